/*
 * Declares managed views of COM interfaces for payment response objects, an employee record, a
 * gift card track parser and a menu item, so that .NET code can call into a COM component through
 * runtime callable wrappers. Each interface carries a fixed Guid that must match the COM type, and
 * each member carries a DispId that identifies it to the component. No logic runs here: every
 * method is marked InternalCall, so the runtime forwards each call to the COM object and marshals
 * strings as BSTRs.
 */
namespace BRASARA
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Because the interface is imported, the runtime calls its members by slot in declaration
    /// order, so adding, removing or reordering members here would route calls to the wrong COM
    /// method.
    /// </summary>
    [Guid("6DB2765B-2409-44B4-8F43-00CC4C059211"), TypeLibType(0x10d0)]
    [ComImport]
    public interface _CBatchResponse
    {
        /// <summary>
        /// FromXml, GetResultString and GetResponseOriginString appear with the same DispIds on the
        /// credit and gift response interfaces too.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030000)]
        bool FromXml([In, MarshalAs(UnmanagedType.BStr)] string xmlResponseData);
        [DispId(0x60030001), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetResultString();
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetResponseOriginString();
    }

    [Guid("6FF8CF60-1060-4D5C-A9B9-28319E4F86C5"), TypeLibType(0x10d0)]
    [ComImport]
    public interface _CCreditResponse
    {
        [DispId(0x60030000), MethodImpl(MethodImplOptions.InternalCall)]
        bool FromXml([In, MarshalAs(UnmanagedType.BStr)] string xmlResponseData);
        [DispId(0x60030001), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetResultString();
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetResponseOriginString();
        /// <summary>
        /// Only the credit response adds the AVS and CVV result strings, at the DispIds that follow
        /// the three shared ones.
        /// </summary>
        [DispId(0x60030003), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetAVSResponseString();
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x60030004), MethodImpl(MethodImplOptions.InternalCall)]
        string GetCVVResponseString();
    }

    [Guid("8051E443-A8B9-43CD-BD89-34967A83DD86"), TypeLibType(0x10d0)]
    [ComImport]
    public interface _CEmployeeFile
    {
        /// <summary>
        /// When a managed caller omits bAutoMulti, the C# default of true is passed to the COM
        /// object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002a)]
        bool LoadData([In] int lEmployeeID, [In] bool bAutoMulti = true);
        [DispId(0x6003002b), MethodImpl(MethodImplOptions.InternalCall)]
        void SetSecondaryLanguageTag([In] bool bSecLang);
        /// <summary>
        /// The adRes.ELangID value crosses to COM as its underlying integer.
        /// </summary>
        [DispId(0x6003002c), MethodImpl(MethodImplOptions.InternalCall)]
        void SetUserLocale([In] adRes.ELangID lLangID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002d)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetEmployeeFullName();
    }

    [Guid("F74F0E15-7D6D-40E5-8780-4F8EC2902DDD"), TypeLibType(0x10d0)]
    [ComImport]
    public interface _CGiftCardParser
    {
        /// <summary>
        /// Each parser method hands its string to the COM object, and any buffer that
        /// ClearMSRBuffer empties is held there, not in managed code.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000e)]
        void ReadTrack([In, MarshalAs(UnmanagedType.BStr)] string szTrackData);
        [DispId(0x6003000f), MethodImpl(MethodImplOptions.InternalCall)]
        bool ParseTrack([In, MarshalAs(UnmanagedType.BStr)] string giftCardTrack);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030010)]
        bool ParseTrackIncremental([In, MarshalAs(UnmanagedType.BStr)] string partialMSR);
        [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall)]
        void ClearMSRBuffer();
    }

    [ComImport, Guid("33B42561-0536-43BD-A75B-AD97220E909E"), TypeLibType(0x10d0)]
    public interface _CGiftResponse
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030000)]
        bool FromXml([MarshalAs(UnmanagedType.BStr), In] string xmlResponseData);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030001)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetResultString();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030002)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetResponseOriginString();
    }

    [Guid("716FF129-2C38-4903-A61C-31BD57A5FF97"), TypeLibType(0x10d0), ComImport]
    public interface _CMenuItem
    {
        /// <summary>
        /// The getter and setter share DispId 0x68030031 and form one COM property; the getter
        /// returns EMenuItemTypes, but the setter takes a plain int, so callers cast the enum when
        /// they assign it.
        /// </summary>
        [DispId(0x68030031), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        EMenuItemTypes get_MenuItemTypes();
        [DispId(0x68030031), MethodImpl(MethodImplOptions.InternalCall), SpecialName]
        void set_MenuItemTypes([In] int p0);
        /// <summary>
        /// The interface holds no state, so the price saved here and restored by
        /// ReloadSavedDefaultUnitPrice lives in the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030038)]
        void SaveDefaultUnitPrice();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030039)]
        void ReloadSavedDefaultUnitPrice();
        /// <summary>
        /// SetModThreshold and SetAlsoPrints both take their values as BSTR strings, so any
        /// conversion of those values happens on the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003a)]
        void SetModThreshold([MarshalAs(UnmanagedType.BStr), In] string szValue);
        [DispId(0x6003003b), MethodImpl(MethodImplOptions.InternalCall)]
        void SetAlsoPrints([MarshalAs(UnmanagedType.BStr), In] string szValue);
        [DispId(0x6003003c), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetLastAlsoPrint();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003003d)]
        bool GetAlsoPrints();
    }
}
