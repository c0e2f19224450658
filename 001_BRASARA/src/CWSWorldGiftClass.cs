/*
 * Binds managed code to a COM class by its Guid. Creating it with new creates the COM object, and
 * each extern method has no managed body, so the runtime forwards every call to that object. All
 * five methods take a clerk number, track2 and cardNumber as BSTRs, and an optional by-ref
 * szErrorMessage that the component may overwrite in the caller's variable. Amounts travel as
 * double and points as int, and each DispId must stay as declared.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Class CWSWorldGiftClass
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("55885FD0-E511-45C2-85D2-6AE2076C8FD8")]
    [TypeLibType(2)]
    [ComImport]
    public class CWSWorldGiftClass : _CWSWorldGift, CWSWorldGift
    {
        // Methods 
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809346)]
        public virtual extern bool GiftCardAddValue([In] int clerkNumber, [In] double amount, [In, MarshalAs(UnmanagedType.BStr)] string track2, [In, MarshalAs(UnmanagedType.BStr)] string cardNumber, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string szErrorMessage);
        
        /// <summary>
        /// Has the same parameter layout as GiftCardAddValue, so only the method name and DispId
        /// separate an add from a redeem.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809347)]
        public virtual extern bool GiftCardRedeemValue([In] int clerkNumber, [In] double amount, [In, MarshalAs(UnmanagedType.BStr)] string track2, [In, MarshalAs(UnmanagedType.BStr)] string cardNumber, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string szErrorMessage);
        
        /// <summary>
        /// Takes an int points count where the gift-card methods take a double amount, so a double
        /// such as 2.5 needs an explicit cast, which truncates it to 2.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809348)]
        public virtual extern bool LoyaltyAddPoints([In] int clerkNumber, [In] int points, [In, MarshalAs(UnmanagedType.BStr)] string track2, [In, MarshalAs(UnmanagedType.BStr)] string cardNumber, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string szErrorMessage);
        
        /// <summary>
        /// Its parameters match LoyaltyAddPoints exactly, so swapping the two calls still compiles
        /// without error.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809349)]
        public virtual extern bool LoyaltyRedeemPoints([In] int clerkNumber, [In] int points, [In, MarshalAs(UnmanagedType.BStr)] string track2, [In, MarshalAs(UnmanagedType.BStr)] string cardNumber, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string szErrorMessage);
        
        /// <summary>
        /// Takes no amount and returns a double instead of a bool, so the value itself is the
        /// result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809350)]
        public virtual extern double Balance([In] int clerkNumber, [In, MarshalAs(UnmanagedType.BStr)] string track2, [In, MarshalAs(UnmanagedType.BStr)] string cardNumber, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string szErrorMessage);
    }
}
