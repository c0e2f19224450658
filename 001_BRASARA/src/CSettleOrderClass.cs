/*
 * Declares a creatable COM coclass that settles an order: loading it by id, taking payments, comps
 * and gratuity, printing receipts and closing the check. Every method is carried out by the COM
 * object behind the Guid. Most getters take no arguments, so their results depend only on state
 * held inside that object between calls. Money values cross the boundary as 4-byte floats. A
 * failing HRESULT from any call reaches managed code as an exception rather than a return value.
 */
#pragma warning disable 1591

namespace BRASARA
{

    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    [System.Runtime.InteropServices.Guid("00486A70-1E2C-44E5-A973-B508A00025BA")]
    [System.Runtime.InteropServices.ComImport()]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class CSettleOrderClass : _CSettleOrder, CSettleOrder
    {
        /// <summary>
        /// Takes no arguments, so the float it returns depends on the object's current state.
        /// FoodStampToggle is the member here that passes a food-stamp flag in.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809344)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern float GetFoodStampsPayable();
        /// <summary>
        /// All eleven arguments are object references passed in and out as IDispatch. Each must be
        /// a COM-visible object exposing IDispatch, or null, and the COM side may replace any of
        /// the caller's variables.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809345)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void Initialize([System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object OrderID, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object OrderType, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object Server, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object Gratuity, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object DeliveryCompLabel, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object DeliveryComp, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object GrossSales, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object TotalDue, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object TotalReceived, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object BalChgDueLabel, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] ref object BalChgDue);
        /// <summary>
        /// bFoodStamp is passed by value as a VARIANT_BOOL. Nothing is returned, so any change this
        /// call makes is visible only through getters such as GetFoodStampsPayable.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809346)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void FoodStampToggle([System.Runtime.InteropServices.InAttribute()] bool bFoodStamp);
        /// <summary>
        /// lOrderID goes in by value as a 32-bit int, matching a COM Long. objEmployeeFile is an
        /// in/out interface reference, so the callee may swap the caller's object. StaffBanking is
        /// optional and defaults to false. The bool result is the only status the caller receives.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809347)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern bool LoadOrder([System.Runtime.InteropServices.InAttribute()] int lOrderID, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.OutAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] ref CEmployeeFile objEmployeeFile, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue(false)] bool StaffBanking);
        /// <summary>
        /// No arguments are passed, so the total depends only on the payments the COM object holds
        /// at the moment of the call.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809349)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern float GetPaymentsTotal();
        /// <summary>
        /// This call takes and returns nothing. A failure on the COM side can reach the caller only
        /// as an exception raised from the HRESULT.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809350)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void ForceSave();
        /// <summary>
        /// This method takes no input, so the receipt work depends solely on the object's current
        /// state.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809351)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void RefreshReceipt();
        /// <summary>
        /// Like RefreshReceipt, it has no parameters and no result, so its effects appear only in
        /// the object's state or on screen.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809352)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void UpdateScreenFields();
        /// <summary>
        /// The bool result is converted from a VARIANT_BOOL, so any nonzero value on the COM side
        /// reads as true.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809354)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern bool GetOrderNeedPrint();
        /// <summary>
        /// Returns a 4-byte float computed on the COM side, the same type used by GetOrderTotal and
        /// GetPaymentsTotal.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809355)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern float GetOrderAmountDue();
        /// <summary>
        /// Unlike the other amount getters, this one returns a BSTR converted to a managed string.
        /// The COM object, not managed code, decides the text format.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809356)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern string GetOrderTaxAmountString();
        /// <summary>
        /// The COrderEntry comes back as an interface pointer wrapped in a runtime callable
        /// wrapper.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809358)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern COrderEntry GetSelectedOrder();
        /// <summary>
        /// Both arguments are optional: sMinGratuity defaults to 0 and bShowClear to true. A bare
        /// MaintainGratuity() call therefore sends (0, true).
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809359)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void MaintainGratuity([System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue(0f)] float sMinGratuity, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue(true)] bool bShowClear);
        /// <summary>
        /// Returns a float and takes no input. SetComplimentaryAmount and ClearComplimentaryAmount
        /// are the members in this class that pass comp amounts in.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809360)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern float GetCurrentCompPayments();
        /// <summary>
        /// nPaymentType and sAmountReceived are required, and the five strings are optional BSTRs
        /// that default to empty. For example, ReceivedPayment(t, 20f) sends szID, szTroutD,
        /// szLastAction, szCCInfo and szReceiptCache all as "". Unlike CPaymentsReceived.Add, every
        /// argument is passed by value, so the caller's variables are never written back.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809361)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern float ReceivedPayment([System.Runtime.InteropServices.InAttribute()] EPaymentTypes nPaymentType, [System.Runtime.InteropServices.InAttribute()] float sAmountReceived, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue("")] string szID, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue("")] string szTroutD, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue("")] string szLastAction, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue("")] string szCCInfo, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue("")] string szReceiptCache);
        /// <summary>
        /// The collection comes back as a CPaymentsReceived interface pointer.
        /// RemovePaymentReceived and ClearPaymentsReceived are this class's own members for
        /// dropping entries.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809362)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern CPaymentsReceived GetPaymentsReceived();
        /// <summary>
        /// lPosition is a plain int, whereas CPaymentsReceived.Remove takes a VARIANT index or key.
        /// The COM object decides whether positions start at 0 or 1.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809363)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void RemovePaymentReceived([System.Runtime.InteropServices.InAttribute()] int lPosition);
        /// <summary>
        /// Returns a 32-bit int, even though the matching setter accepts any VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809364)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int GetCustomerID();
        /// <summary>
        /// lCustomerID is marshaled as a VARIANT, so a boxed int, a string or null can be passed.
        /// Null goes across as an empty VARIANT, and the COM side decides how to convert the value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809365)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void SetCustomerID([System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object lCustomerID);
        /// <summary>
        /// sAmount is passed by value as a 4-byte float.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809366)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void SetComplimentaryAmount([System.Runtime.InteropServices.InAttribute()] float sAmount);
        /// <summary>
        /// Unlike ClearPaymentsReceived, this method also takes an amount, so callers must supply
        /// the value to clear.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809367)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void ClearComplimentaryAmount([System.Runtime.InteropServices.InAttribute()] float sAmount);
        /// <summary>
        /// The bool result is converted from a VARIANT_BOOL, so any nonzero value reads as true.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809368)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern bool HasCompPayments();
        /// <summary>
        /// Takes no position or key, unlike RemovePaymentReceived, which takes one position.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809369)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void ClearPaymentsReceived();
        /// <summary>
        /// chainOrder is a VBA.Collection passed by reference, so the COM side may replace the
        /// caller's collection. lLocale goes in by value.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809370)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void PrintBarReceipt(ref VBA.Collection chainOrder, [System.Runtime.InteropServices.InAttribute()] int lLocale);
        /// <summary>
        /// Shares PrintBarReceipt's parameter list. Only the DispId differs at the COM boundary.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809371)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void PrintKitchenReceipt(ref VBA.Collection chainOrder, [System.Runtime.InteropServices.InAttribute()] int lLocale);
        /// <summary>
        /// All three arguments are optional. A bare call sends (true, true, 1), and
        /// PrintGuestReceipt(false) sends (false, true, 1).
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809372)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern void PrintGuestReceipt([System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue(true)] bool bPackagerToo, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue(true)] bool bDupPrintOK, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue(1)] int lTotalChecks);
        /// <summary>
        /// Payment is a by-ref interface reference without In or Out attributes, so by default it
        /// is marshaled in and back out. The int result returns as a COM Long.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809373)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int RecordPayment(ref CPaymentReceived Payment);
        /// <summary>
        /// bEnableNextSettlement and sChangeDue are required, and the rest default to 0, "" and
        /// false. For example, CloseCheck(true, 2.5f) sends sGratuityDue 0, an empty
        /// szGratuityForEmployee and bNoChangeScreen false. The bool result is the caller's only
        /// status.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809374)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern bool CloseCheck([System.Runtime.InteropServices.InAttribute()] bool bEnableNextSettlement, [System.Runtime.InteropServices.InAttribute()] float sChangeDue, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue(0f)] float sGratuityDue, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue("")] string szGratuityForEmployee, [System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.Optional(), System.Runtime.InteropServices.DefaultParameterValue(false)] bool bNoChangeScreen);
        [System.Runtime.InteropServices.DispId(1610809381)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern bool IsGuestCheckPrinted();
        /// <summary>
        /// Returns a float with no arguments, reading state held in the COM object.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809382)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern float GetEmployeeComp();
        [System.Runtime.InteropServices.DispId(1610809383)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int GetServerID();
        /// <summary>
        /// LoadOrder is the member here that takes an order id. This getter takes none, so it
        /// reports the id the object currently holds.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809384)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern int GetOrderID();
        /// <summary>
        /// szGiftCertificateID goes in as a BSTR, the lookup runs on the COM side, and the answer
        /// arrives as a bool converted from a VARIANT_BOOL.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809385)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern bool GiftCertificateAlreadyInUse([System.Runtime.InteropServices.InAttribute(), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string szGiftCertificateID);
        [System.Runtime.InteropServices.DispId(1610809386)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern float GetOrderTotal();
        [System.Runtime.InteropServices.DispId(1610809387)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern float GetGratuityAmount();
        /// <summary>
        /// The date and time come back as a BSTR rather than a DateTime, so any parsing, and the
        /// format it expects, is left to the caller.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1610809390)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType = System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        public virtual extern string GetOrderDateTime();
    }
}
