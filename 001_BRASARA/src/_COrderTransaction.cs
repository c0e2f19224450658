/*
 * Declares one COM method that returns recipe IDs as a VBA Collection, which is marshaled as an
 * interface pointer rather than a managed list.
 */
namespace BRASARA
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    [ComImport, TypeLibType(0x10d0), Guid("BB9792D9-52AD-4C81-A87A-50CD94F99886")]
    public interface _COrderTransaction
    {
        [DispId(0x60030088), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        Collection GetRecipeIDCollection();
    }
}
