#pragma warning disable 1591

namespace BRASARA
{

    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.Guid("B2778C5B-5CCE-4921-9ECA-10A1C9223BCA")]
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class COrderHeaderClass : _COrderHeader, COrderHeader
    {
        /// <summary>
        /// The DispId must equal the member id in the type library, because late-bound callers
        /// dispatch by that number. vData is passed by value as a 4-byte float.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809429)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void SetSurchargeWaiver([System.Runtime.InteropServices.InAttribute()] float vData);
        /// <summary>
        /// In COM interop a C# bool is marshaled as a VARIANT_BOOL by default, so true crosses as
        /// -1 and false as 0.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809430)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void SetRecalledOrderStatus([System.Runtime.InteropServices.InAttribute()] bool vData);
    }
}
