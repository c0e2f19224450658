/*
 * Declares a creatable COM coclass for a single received payment, exposing two string getters
 * whose bodies run in the COM object. CPaymentReceived is the interface that CPaymentsReceived.Add
 * returns and CSettleOrder.RecordPayment takes.
 */
#pragma warning disable 1591

namespace BRASARA
{

    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.Guid("97EDBCFA-CB05-4B74-B276-F3F4644C5811")]
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class CPaymentReceivedClass : _CPaymentReceived, CPaymentReceived
    {
        /// <summary>
        /// The marshaler turns the returned BSTR into a managed string and then frees the COM-side
        /// buffer. No argument is passed, so the result depends only on what the COM object holds.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809354)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern string GetCCNum();
        /// <summary>
        /// This getter uses the same BSTR return marshaling as GetCCNum. Like GetCCNum, it takes no
        /// input.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809355)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern string GetCCExp();
    }
}
