/*
 * Declares the COM interface through which managed code places order, settlement, query, modifier
 * and gift-card calls on the component. Objects pass between its methods by type: a COrderEntry
 * from GetOrderByID fits the by-ref OE of PrepareOrderEntryObject and SaveOrder. The CSettleOrder
 * from GetSettlementObject is the by-ref first argument of SettlementReceivePayment and
 * ReceivePaymentOnEDCGiftCard, so the callee may replace the caller's reference. With no
 * InterfaceType attribute the interface is dual, so calls bind by declaration order as well as by
 * DispId, and reordering members shifts every later call.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Interface _CAPIMethods
    /// </summary>
    [ComImport]
    [TypeLibType(4304)]
    [Guid("467D0D9A-AFE4-480C-BA7F-853EFE5D30D2")]
    public interface _CAPIMethods
    {
        // Methods 
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809344)]
        void MakeApplicationSilent([In] bool bMakeSilent);
        
        /// <summary>
        /// Getter paired with MakeApplicationSilent; both carry the flag as a COM bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809345)]
        bool GetApplicationSilent();
        
        /// <summary>
        /// Takes and returns nothing, so the caller gets no outcome back from it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809347)]
        void PreloadApplication();
        
        /// <summary>
        /// OE is passed by ref, so read the caller's variable after the call, since the component
        /// may hand back a different object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809348)]
        void PrepareOrderEntryObject([In, Out, MarshalAs(UnmanagedType.Interface)] ref COrderEntry OE);
        
        /// <summary>
        /// Also takes OE by ref, so the same rule applies as for PrepareOrderEntryObject.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809349)]
        void SaveOrder([In, Out, MarshalAs(UnmanagedType.Interface)] ref COrderEntry OE);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809350)]
        [return: MarshalAs(UnmanagedType.Interface)]
        COrderEntry GetOrderByID([In] int lOrderID);
        
        /// <summary>
        /// The result is a VBA.Collection, whose items are late-bound and indexed from 1, not 0.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809351)]
        [return: MarshalAs(UnmanagedType.Interface)]
        VBA.Collection GetOpenOrdersByTable([In] int lDineInTableID);
        
        /// <summary>
        /// Returns the CSettleOrder that SettlementReceivePayment and ReceivePaymentOnEDCGiftCard
        /// take. empFile is passed by ref and can be replaced.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809352)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CSettleOrder GetSettlementObject([In] int lOrderID, [In, Out, MarshalAs(UnmanagedType.Interface)] ref CEmployeeFile empFile, [In] bool StaffBanking);
        
        /// <summary>
        /// Amounts travel as single-precision float, so 19.99 arrives as about 19.9899998.
        /// szPaymentSpecificIDKey has a default, so callers may omit it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809353)]
        float SettlementReceivePayment([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSettleOrder settle, [In] EPaymentTypes lPaymentType, [In] float sAmountReceived, [In, MarshalAs(UnmanagedType.BStr)] string szPaymentSpecificIDKey = "");
        
        /// <summary>
        /// ExecuteSQL, ExecuteGetXmlReturn, ExecuteGetXmlReturnStr and OpenDataTable each take one
        /// SQL string. They differ only in result form: an int, an adXml.CXML, a BSTR or a
        /// CDataTableEx.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809354)]
        int ExecuteSQL([In, MarshalAs(UnmanagedType.BStr)] string szSQL);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809355)]
        [return: MarshalAs(UnmanagedType.Interface)]
        adXml.CXML ExecuteGetXmlReturn([In, MarshalAs(UnmanagedType.BStr)] string szSQL);
        
        /// <summary>
        /// Takes the same input as ExecuteGetXmlReturn but returns a BSTR, so no adXml object is
        /// needed to read the result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809356)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ExecuteGetXmlReturnStr([In, MarshalAs(UnmanagedType.BStr)] string szSQL);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809357)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CDataTableEx OpenDataTable([In, MarshalAs(UnmanagedType.BStr)] string szSQL);
        
        /// <summary>
        /// empFile is passed by ref, as in GetSettlementObject, and the bool is the only outcome
        /// returned.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809358)]
        bool StaffBankOpen([In, Out, MarshalAs(UnmanagedType.Interface)] ref CEmployeeFile empFile);
        
        /// <summary>
        /// Takes three independent bool flags; the signature accepts any mix of them, including all
        /// false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809359)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetHQExport([In] bool bMenu, [In] bool bInventory, [In] bool bEmployees);
        
        /// <summary>
        /// Takes only a file path as a BSTR and returns nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809360)]
        void ImportData([In, MarshalAs(UnmanagedType.BStr)] string szFilePath);
        
        /// <summary>
        /// bNoCreateNew defaults to false, so a call that gives only the name passes false to the
        /// component.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809361)]
        int GetDoubleModifierID([In, MarshalAs(UnmanagedType.BStr)] string szModifierName, [In] bool bNoCreateNew = false);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809362)]
        int GetTripleModifierID([In, MarshalAs(UnmanagedType.BStr)] string szModifierName, [In] bool bNoCreateNew = false);
        
        /// <summary>
        /// The ByModID variants take an int modifier ID instead of a name, with the same optional
        /// bNoCreateNew defaulting to false.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809363)]
        int GetDoubleModifierIDByModID([In] int lModifierID, [In] bool bNoCreateNew = false);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809364)]
        int GetTripleModifierIDByModID([In] int lModifierID, [In] bool bNoCreateNew = false);
        
        /// <summary>
        /// Returns a VARIANT marshalled to object, so the component decides the runtime type. Check
        /// it before casting, for example to int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809365)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetModifierIDFromText([In, MarshalAs(UnmanagedType.BStr)] string szText);
        
        /// <summary>
        /// The whole, first-half and second-half names come from three getters that take no
        /// arguments and each return a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809366)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetPizzaPortionWholeName();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809367)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetPizzaPortion1stHalfName();
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809368)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetPizzaPortion2ndHalfName();
        
        /// <summary>
        /// Returns the identifier as a string, not as a System.Guid.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809369)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string CreateGlobalGUID();
        
        /// <summary>
        /// Takes msr and accountNo as separate BSTRs plus an employee ID, and returns an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809370)]
        int GetGiftCardIDFromLocalSystem([In, MarshalAs(UnmanagedType.BStr)] string msr, [In, MarshalAs(UnmanagedType.BStr)] string accountNo, [In] int employeeID);
        
        /// <summary>
        /// Unlike the CWSWorldGiftClass methods, errorMessage here is not optional, so a string
        /// variable must be supplied. tender goes in as a float and a float comes back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809371)]
        float ReceivePaymentOnEDCGiftCard([In, Out, MarshalAs(UnmanagedType.Interface)] ref CSettleOrder settle, [In, MarshalAs(UnmanagedType.BStr)] string msr, [In, MarshalAs(UnmanagedType.BStr)] string accountNo, [In] float tender, [In] int employeeID, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string errorMessage);
    }
}
