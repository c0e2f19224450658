/*
 * Declares three COM coclass wrappers whose members have no managed bodies. Each extern member is
 * forwarded by the runtime to the registered COM object, so all behaviour lives in that component.
 * Creating one with new activates the COM class whose CLSID is the Guid attribute, which
 * FCanCreate permits. ClassInterfaceType.None means no class interface is generated, so callers
 * reach members through the implemented interfaces. Strings cross the boundary as BSTRs, and each
 * member carries a DispId for late-bound dispatch.
 */
namespace BRASARA
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;


    #region Class [CGiftCardParserClass]
    /// <summary>
    /// With ComImport and this Guid, new CGiftCardParserClass() asks COM for the registered class,
    /// and construction throws a COMException if the class is not registered.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("9D532D6E-2986-4C73-A2E1-8570373BBFE4")]
    [ComImport()]
    public class CGiftCardParserClass : _CGiftCardParser, CGiftCardParser
    {
        #region Methods
        /// <summary>
        /// The DispIds in this class run consecutively from 0x6003000E. They must match the
        /// component's ids, or late-bound calls through IDispatch reach a different member.
        /// </summary>
        [DispId(0x6003000E)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void ReadTrack([In, MarshalAs(UnmanagedType.BStr)] string szTrackData);

        [DispId(0x6003000F)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual bool ParseTrack([In, MarshalAs(UnmanagedType.BStr)] string giftCardTrack);

        [DispId(0x60030010)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual bool ParseTrackIncremental([In, MarshalAs(UnmanagedType.BStr)] string partialMSR);

        [DispId(0x60030011)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void ClearMSRBuffer();

        #endregion
    }
    #endregion

    #region Class [CGiftResponseClass]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("A92F9399-C93C-4271-87E2-B1C2AAB7F44C")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    public class CGiftResponseClass : _CGiftResponse, CGiftResponse
    {
        #region Methods
        /// <summary>
        /// The argument is marshaled as a BSTR, so a managed null arrives as a null BSTR.
        /// </summary>
        [DispId(0x60030000)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual bool FromXml([In, MarshalAs(UnmanagedType.BStr)] string xmlResponseData);

        /// <summary>
        /// The marshaler copies the returned BSTR into a managed string and frees the native copy.
        /// </summary>
        [DispId(0x60030001)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetResultString();

        [DispId(0x60030002)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public extern virtual string GetResponseOriginString();
        #endregion
    }
    #endregion

    #region Class [CMenuItemClass]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("C96952EF-32B4-4E43-8922-6363F6142488")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComImport()]
    public class CMenuItemClass : _CMenuItem, CMenuItem
    {
        #region Properties
        /// <summary>
        /// This property and the explicit accessors below share DispId 0x68030031, so both routes
        /// dispatch to the same COM member.
        /// </summary>
        [DispId(0x68030031)]
        public extern virtual EMenuItemTypes MenuItemTypes
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        /// <summary>
        /// These explicit implementations satisfy the _CMenuItem accessor methods. The setter takes
        /// an int, so callers through that interface pass the enum's underlying value.
        /// </summary>
        [DispId(0x68030031), MethodImpl(MethodImplOptions.InternalCall)]
        extern EMenuItemTypes _CMenuItem.get_MenuItemTypes();
        [DispId(0x68030031), MethodImpl(MethodImplOptions.InternalCall)]
        extern void _CMenuItem.set_MenuItemTypes([In] int p0);
        #endregion

        #region Methods
        /// <summary>
        /// Saving and reloading are separate COM calls. Whatever is kept between them is held by
        /// the COM object, since this wrapper declares no fields.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030038)]
        public extern virtual void SaveDefaultUnitPrice();

        [DispId(0x60030039)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void ReloadSavedDefaultUnitPrice();

        [DispId(0x6003003A)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void SetModThreshold([In, MarshalAs(UnmanagedType.BStr)] string szValue);

        [DispId(0x6003003B)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual void SetAlsoPrints([In, MarshalAs(UnmanagedType.BStr)] string szValue);

        [DispId(0x6003003C)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual string GetLastAlsoPrint();

        [DispId(0x6003003D)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public extern virtual bool GetAlsoPrints();
        #endregion
    }
    #endregion
}
