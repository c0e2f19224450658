/*
 * Declares a creatable COM coclass for system information. Its one member, OpenWMI, runs inside
 * the COM object and reports its outcome as a bool.
 */
#pragma warning disable 1591

namespace BRASARA
{

    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.Guid("B9229EB1-63CC-4FF6-A29E-AECA9647B2EF")]
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class CSystemInfoClass : _CSystemInfo, CSystemInfo
    {
        /// <summary>
        /// The bool result is the caller's only success signal. A failing HRESULT from the COM side
        /// surfaces as an exception instead.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809365)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern bool OpenWMI();
    }
}
