/*
 * Declares a COM interface bound by its Guid. Connect takes a BSTR path and returns a bool, and
 * three void methods with no arguments follow. With no InterfaceType attribute the interface is
 * dual, so calls bind by declaration order, and reordering the members breaks them.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Interface _CAFID
    /// </summary>
    [ComImport]
    [TypeLibType(4304)]
    [Guid("8589B974-A2E4-46BE-9183-3EDD76A71894")]
    public interface _CAFID
    {
        // Methods 
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809346)]
        bool Connect([In, MarshalAs(UnmanagedType.BStr)] string szFingerDBPath);
        
        /// <summary>
        /// StartCapturing, StopCapturing and ProcessFingerprint return nothing, so none of them
        /// reports an outcome to the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809347)]
        void StartCapturing();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809348)]
        void StopCapturing();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809349)]
        void ProcessFingerprint();
    }
}
