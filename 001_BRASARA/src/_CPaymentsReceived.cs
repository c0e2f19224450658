/*
 * Declares a COM collection of CPaymentReceived objects. Add returns a CPaymentReceived, Remove
 * deletes an entry, and GetEnumerator lets a managed foreach walk the entries through the COM
 * enumerator.
 */
namespace BRASARA
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("2C168930-6984-4BCC-97D7-F3F28769F41F"), TypeLibType(0x10d0)]
    public interface _CPaymentsReceived : IEnumerable
    {
        /// <summary>
        /// Every argument is passed by reference, so the COM side may write back into the caller's
        /// variables. The trailing optional arguments fall back to empty strings or zero when
        /// omitted; sKey has no declared default.
        /// </summary>
        [DispId(0x60030001), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        CPaymentReceived Add([In, Out] ref EPaymentTypes PaymentType, [In, Out] ref float AmountReceived, [In, Out] ref float AmountPaid, [In, Out] ref float EmployeeComp, 
            [In, Out, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] ref string SupportID,
            [In, Out, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] ref string TroutD, 
            [In, Out, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] ref string LastAction, 
            [In, Out, Optional, DefaultParameterValue(0)] ref int OrderPaymentID, 
            [In, Out, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] ref string CCInfo, 
            [In, Out, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] ref string ReceiptCache, 
            [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string sKey);
        /// <summary>
        /// The index or key is marshaled as a VARIANT, so the caller chooses its type.
        /// </summary>
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In, Out, MarshalAs(UnmanagedType.Struct)] ref object vntIndexKey);
        /// <summary>
        /// DispId -4 is the standard new-enum member. The custom marshaler turns the returned
        /// IEnumVARIANT into an IEnumerator, and the new modifier hides the inherited IEnumerable
        /// method with this one.
        /// </summary>
        [DispId(-4), TypeLibFunc(0x40), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }
}
