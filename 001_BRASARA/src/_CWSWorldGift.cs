/*
 * Declares a COM interface so managed code can call an external gift-card and loyalty component
 * through a runtime callable wrapper, and no logic runs in managed code. Every call passes a clerk
 * number, a track2 string and a card number, with the strings marshaled as BSTRs. Most calls also
 * pass either a money amount as a double or a point count as an int. Each method ends with a
 * by-reference message string that the component may overwrite and the caller reads afterwards.
 * The four value-changing calls return a bool, while Balance returns a double.
 */
namespace BRASARA {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// ComImport tells the runtime that the component defines this type, so casting a COM object to
    /// it queries for this GUID and throws InvalidCastException if the object does not support it.
    /// The GUID, the TypeLibType flags and every DispId must stay identical to the component's type
    /// library, or calls bind to the wrong member or fail.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("5A2FBD6D-2C96-4F37-B63C-74DDF8D32017")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(4304)]
    public interface _CWSWorldGift {
        
        /// <summary>
        /// Because PreserveSig is absent, a failing HRESULT from the component becomes a
        /// COMException rather than a false return, so callers need to handle both. The bool comes
        /// back as a VARIANT_BOOL. For a ComImport interface, the declaration order of methods sets
        /// the vtable slots, so reordering or inserting members misroutes early-bound calls. The
        /// amount crosses as a double with no rounding or range check here.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        bool GiftCardAddValue(
                    [System.Runtime.InteropServices.In()] 
                    int clerkNumber, 
                    [System.Runtime.InteropServices.In()] 
                    double amount, 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string track2, 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string cardNumber, 
                    [System.Runtime.InteropServices.Optional()] 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.Out()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    ref string szErrorMessage);
        
        /// <summary>
        /// Takes exactly the same parameter list and marshaling as GiftCardAddValue, so a call can
        /// easily go to the wrong one of the two. The double amount is passed through unchanged,
        /// and nothing on this side checks the value.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        bool GiftCardRedeemValue(
                    [System.Runtime.InteropServices.In()] 
                    int clerkNumber, 
                    [System.Runtime.InteropServices.In()] 
                    double amount, 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string track2, 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string cardNumber, 
                    [System.Runtime.InteropServices.Optional()] 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.Out()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    ref string szErrorMessage);
        
        /// <summary>
        /// Points cross as a 32-bit int, so any fractional value must be converted by the caller
        /// before the call. Values above int.MaxValue cannot be expressed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        bool LoyaltyAddPoints(
                    [System.Runtime.InteropServices.In()] 
                    int clerkNumber, 
                    [System.Runtime.InteropServices.In()] 
                    int points, 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string track2, 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string cardNumber, 
                    [System.Runtime.InteropServices.Optional()] 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.Out()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    ref string szErrorMessage);
        
        /// <summary>
        /// Mirrors LoyaltyAddPoints in parameters and marshaling. Only the DispId and the vtable
        /// slot tell the two calls apart.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        bool LoyaltyRedeemPoints(
                    [System.Runtime.InteropServices.In()] 
                    int clerkNumber, 
                    [System.Runtime.InteropServices.In()] 
                    int points, 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string track2, 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string cardNumber, 
                    [System.Runtime.InteropServices.Optional()] 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.Out()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    ref string szErrorMessage);
        
        /// <summary>
        /// Returns a double instead of a success flag, so the result does not show whether the
        /// lookup failed. A failure can only appear through a COMException or through text the
        /// component writes into szErrorMessage. Because the message is In/Out, whatever string the
        /// caller passes in is sent to the component too.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(1610809350)]
        double Balance(
                    [System.Runtime.InteropServices.In()] 
                    int clerkNumber, 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string track2, 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string cardNumber, 
                    [System.Runtime.InteropServices.Optional()] 
                    [System.Runtime.InteropServices.In()] 
                    [System.Runtime.InteropServices.Out()] 
                    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    ref string szErrorMessage);
    }
}
