/*
 * Declares a creatable COM coclass for order transactions. Its single method is carried out by the
 * COM object behind the Guid, not by managed code.
 */
#pragma warning disable 1591

namespace BRASARA
{

    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.Guid("7CF6DB98-E1C3-48E3-8484-6A9806C21913")]
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class COrderTransactionClass : _COrderTransaction, COrderTransaction
    {
        /// <summary>
        /// The VBA.Collection comes back as a COM interface pointer wrapped in a runtime callable
        /// wrapper, so all of its members are reached through COM.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809480)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern VBA.Collection GetRecipeIDCollection();
    }
}
