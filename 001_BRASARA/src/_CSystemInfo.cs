/*
 * Declares one COM method, OpenWMI, whose bool result is marshaled from the COM boolean type.
 */
namespace BRASARA
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, TypeLibType(0x10d0), Guid("FA5BA3C8-FCC8-4B16-AB7D-7619ABDA57A8")]
    public interface _CSystemInfo
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030015)]
        bool OpenWMI();
    }
}
