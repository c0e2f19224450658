/*
 * Declares a creatable COM collection of received payments. Add takes amounts and optional details
 * and returns a CPaymentReceived, Remove takes a VARIANT index or key, and GetEnumerator exposes
 * the entries. Because the class also implements IEnumerable, a managed foreach goes through the
 * COM enumerator published under the standard new-enum DispId. All work runs inside the COM object
 * behind the Guid.
 */
#pragma warning disable 1591

namespace BRASARA
{

    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.Guid("A86DCCAB-ADF5-41D6-BF08-9369EF563AFC")]
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class CPaymentsReceivedClass : _CPaymentsReceived, CPaymentsReceived, System.Collections.IEnumerable
    {
        /// <summary>
        /// Every parameter is ref, so callers pass variables and the COM side may write values back
        /// into them. PaymentType and the three floats are required. When omitted, SupportID,
        /// TroutD, LastAction, CCInfo and ReceiptCache default to an empty string and
        /// OrderPaymentID defaults to 0. sKey is optional but, unlike the others, declares no
        /// default value. Strings cross as BSTRs, and the result returns as an interface pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809345)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern CPaymentReceived Add(ref EPaymentTypes PaymentType, ref float AmountReceived, ref float AmountPaid, ref float EmployeeComp, [System.Runtime.InteropServices.OptionalAttribute(), System.Runtime.InteropServices.DefaultParameterValue(""), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string SupportID, [System.Runtime.InteropServices.OptionalAttribute(), System.Runtime.InteropServices.DefaultParameterValue(""), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string TroutD, [System.Runtime.InteropServices.OptionalAttribute(), System.Runtime.InteropServices.DefaultParameterValue(""), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string LastAction, [System.Runtime.InteropServices.OptionalAttribute(), System.Runtime.InteropServices.DefaultParameterValue(0)] ref int OrderPaymentID, [System.Runtime.InteropServices.OptionalAttribute(), System.Runtime.InteropServices.DefaultParameterValue(""), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string CCInfo, [System.Runtime.InteropServices.OptionalAttribute(), System.Runtime.InteropServices.DefaultParameterValue(""), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string ReceiptCache, [System.Runtime.InteropServices.OptionalAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string sKey);
        /// <summary>
        /// vntIndexKey is marshaled in and out by reference as a VARIANT, so it can carry any type
        /// a VARIANT holds. The COM object decides which kinds it accepts and may overwrite the
        /// caller's variable.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809346)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void Remove([System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object vntIndexKey);
        /// <summary>
        /// DispId -4 is the standard COM new-enum member, and FRestricted keeps it hidden from
        /// macro-language clients. The custom marshaler wraps the returned IEnumVARIANT as an
        /// IEnumerator, which is what lets foreach work over this class. Each item it yields
        /// arrives as an object.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-4)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", MarshalCookie = "")]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }
}
