/*
 * Declares a COM interface that reads the CCNum and CCExp values of a received payment; each is
 * returned as a BSTR and reaches managed code as a string.
 */
namespace BRASARA
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("CDF71EB0-F1E9-4295-8B20-26CA455102E0"), TypeLibType(0x10d0)]
    public interface _CPaymentReceived
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000a)] [return: MarshalAs(UnmanagedType.BStr)]
        string GetCCNum();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000b)] [return: MarshalAs(UnmanagedType.BStr)]
        string GetCCExp();
    }
}
