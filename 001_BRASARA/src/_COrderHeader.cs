/*
 * Declares a COM interface through which managed code passes a float surcharge waiver value and a
 * bool recalled-order status to the underlying COM object.
 */
namespace BRASARA
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("9DAE1DC8-FDA3-4E39-B6A8-88B37DB85C48"), TypeLibType(0x10d0)]
    public interface _COrderHeader
    {
        [DispId(0x60030055), MethodImpl(MethodImplOptions.InternalCall)]
        void SetSurchargeWaiver([In] float vData);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030056)]
        void SetRecalledOrderStatus([In] bool vData);
    }
}
