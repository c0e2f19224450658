/*
 * Declares the COM interface for settling an order: loading it, taking and removing payments,
 * handling gratuity, complimentary and food-stamp amounts, printing receipts and closing the
 * check. The runtime forwards each call to the COM object by its dispatch ID, so no behavior lives
 * in managed code. Money values cross as single-precision float, text as BSTR, and bool as the COM
 * boolean type. GetPaymentsReceived and RecordPayment use the same CPaymentsReceived and
 * CPaymentReceived types as the payments collection.
 */
namespace BRASARA
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using VBA;

    /// <summary>
    /// The Guid is the interface ID the runtime queries for when a COM object is cast to this type,
    /// so a wrong value makes the cast fail. TypeLibType 0x10d0 combines the hidden, dual,
    /// nonextensible and dispatchable flags.
    /// </summary>
    [ComImport, Guid("9A643934-0EA3-4547-86FA-8D8FF759E2CB"), TypeLibType(0x10d0)]
    public interface _CSettleOrder
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030000)]
        float GetFoodStampsPayable();
        /// <summary>
        /// All eleven arguments are passed by reference and marshaled as IDispatch, and none is
        /// optional. Each must therefore be an object the runtime can expose through IDispatch, and
        /// the COM side may replace any of them.
        /// </summary>
        [DispId(0x60030001), MethodImpl(MethodImplOptions.InternalCall)]
        void Initialize([In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object OrderID, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object OrderType, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object Server, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object Gratuity, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object DeliveryCompLabel, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object DeliveryComp, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object GrossSales, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object TotalDue, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object TotalReceived, [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object BalChgDueLabel, [MarshalAs(UnmanagedType.IDispatch), In, Out] ref object BalChgDue);
        [DispId(0x60030002), MethodImpl(MethodImplOptions.InternalCall)]
        void FoodStampToggle([In] bool bFoodStamp);
        /// <summary>
        /// objEmployeeFile is passed by reference, so the COM side may replace the caller's
        /// instance. StaffBanking is false when omitted.
        /// </summary>
        [DispId(0x60030003), MethodImpl(MethodImplOptions.InternalCall)]
        bool LoadOrder([In] int lOrderID, [In, Out, MarshalAs(UnmanagedType.Interface)] ref CEmployeeFile objEmployeeFile, [In, Optional, DefaultParameterValue(false)] bool StaffBanking);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030005)]
        float GetPaymentsTotal();
        [DispId(0x60030006), MethodImpl(MethodImplOptions.InternalCall)]
        void ForceSave();
        [DispId(0x60030007), MethodImpl(MethodImplOptions.InternalCall)]
        void RefreshReceipt();
        [DispId(0x60030008), MethodImpl(MethodImplOptions.InternalCall)]
        void UpdateScreenFields();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000a)]
        bool GetOrderNeedPrint();
        [DispId(0x6003000b), MethodImpl(MethodImplOptions.InternalCall)]
        float GetOrderAmountDue();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000c)] [return: MarshalAs(UnmanagedType.BStr)]
        string GetOrderTaxAmountString();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000e)] [return: MarshalAs(UnmanagedType.Interface)]
        COrderEntry GetSelectedOrder();
        /// <summary>
        /// Omitting both arguments passes a minimum gratuity of 0 and true for bShowClear.
        /// </summary>
        [DispId(0x6003000f), MethodImpl(MethodImplOptions.InternalCall)]
        void MaintainGratuity([In, Optional, DefaultParameterValue(0f)] float sMinGratuity, [In, Optional, DefaultParameterValue(true)] bool bShowClear);
        [DispId(0x60030010), MethodImpl(MethodImplOptions.InternalCall)]
        float GetCurrentCompPayments();
        /// <summary>
        /// Only the payment type and amount are required. The five strings default to empty and are
        /// passed by value, unlike the by-reference arguments of the collection's Add.
        /// </summary>
        [DispId(0x60030011), MethodImpl(MethodImplOptions.InternalCall)]
        float ReceivedPayment([In] EPaymentTypes nPaymentType, [In] float sAmountReceived, [MarshalAs(UnmanagedType.BStr), In, Optional, DefaultParameterValue("")] string szID, [Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr), In] string szTroutD, [Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr), In] string szLastAction, [Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr), In] string szCCInfo, [MarshalAs(UnmanagedType.BStr), In, Optional, DefaultParameterValue("")] string szReceiptCache);
        [DispId(0x60030012), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)]
        CPaymentsReceived GetPaymentsReceived();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030013)]
        void RemovePaymentReceived([In] int lPosition);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030014)]
        int GetCustomerID();
        /// <summary>
        /// The ID is taken as a VARIANT even though GetCustomerID returns an int, so any type the
        /// COM side accepts can be passed.
        /// </summary>
        [DispId(0x60030015), MethodImpl(MethodImplOptions.InternalCall)]
        void SetCustomerID([MarshalAs(UnmanagedType.Struct), In] object lCustomerID);
        [DispId(0x60030016), MethodImpl(MethodImplOptions.InternalCall)]
        void SetComplimentaryAmount([In] float sAmount);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030017)]
        void ClearComplimentaryAmount([In] float sAmount);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030018)]
        bool HasCompPayments();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030019)]
        void ClearPaymentsReceived();
        /// <summary>
        /// chainOrder is a VBA Collection passed by reference, so the COM side may replace it.
        /// PrintKitchenReceipt takes the same pair of arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003001a)]
        void PrintBarReceipt([In, Out, MarshalAs(UnmanagedType.Interface)] ref Collection chainOrder, [In] int lLocale);
        [DispId(0x6003001b), MethodImpl(MethodImplOptions.InternalCall)]
        void PrintKitchenReceipt([In, Out, MarshalAs(UnmanagedType.Interface)] ref Collection chainOrder, [In] int lLocale);
        /// <summary>
        /// A call with no arguments passes true, true and a check count of 1.
        /// </summary>
        [DispId(0x6003001c), MethodImpl(MethodImplOptions.InternalCall)]
        void PrintGuestReceipt([In, Optional, DefaultParameterValue(true)] bool bPackagerToo, [Optional, DefaultParameterValue(true), In] bool bDupPrintOK, [Optional, DefaultParameterValue(1), In] int lTotalChecks);
        /// <summary>
        /// Payment is passed by reference, so after the call the caller's variable may refer to a
        /// different CPaymentReceived.
        /// </summary>
        [DispId(0x6003001d), MethodImpl(MethodImplOptions.InternalCall)]
        int RecordPayment([In, Out, MarshalAs(UnmanagedType.Interface)] ref CPaymentReceived Payment);
        /// <summary>
        /// Only bEnableNextSettlement and sChangeDue are required. Omitted arguments pass a
        /// gratuity of 0, an empty employee string and false for bNoChangeScreen.
        /// </summary>
        [DispId(0x6003001e), MethodImpl(MethodImplOptions.InternalCall)]
        bool CloseCheck([In] bool bEnableNextSettlement, [In] float sChangeDue, [In, Optional, DefaultParameterValue(0f)] float sGratuityDue, [Optional, DefaultParameterValue(""), In, MarshalAs(UnmanagedType.BStr)] string szGratuityForEmployee, [In, Optional, DefaultParameterValue(false)] bool bNoChangeScreen);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030025)]
        bool IsGuestCheckPrinted();
        [DispId(0x60030026), MethodImpl(MethodImplOptions.InternalCall)]
        float GetEmployeeComp();
        [DispId(0x60030027), MethodImpl(MethodImplOptions.InternalCall)]
        int GetServerID();
        [DispId(0x60030028), MethodImpl(MethodImplOptions.InternalCall)]
        int GetOrderID();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030029)]
        bool GiftCertificateAlreadyInUse([MarshalAs(UnmanagedType.BStr), In] string szGiftCertificateID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002a)]
        float GetOrderTotal();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003002b)]
        float GetGratuityAmount();
        /// <summary>
        /// The date and time come back as a BSTR string, so any parsing is left to the caller.
        /// </summary>
        [DispId(0x6003002e), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)]
        string GetOrderDateTime();
    }
}
