/*
 * Declares the managed view of a COM interface, so .NET code can call an unmanaged order-entry
 * object whose members take order IDs, transaction indexes, menu item IDs, discounts, gratuities,
 * taxes, seats and printer settings. The interface has no managed body. Each call goes through the
 * runtime's COM interop, which marshals every argument according to its attributes and turns a
 * failing HRESULT into a thrown exception. Parameters passed as ref interface, IDispatch or
 * VARIANT are marshaled both ways, so the callee can replace what the caller passed. Callers must
 * read those variables again after the call. Any state shared between calls, such as the current
 * order and its lines, lives in the COM object behind this interface and not in managed code.
 */
namespace BRASARA {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    /// The GUID is the interface ID the runtime sends to QueryInterface when a COM object is cast
    /// to this type. It must match the IID in the component's type library, or the cast throws
    /// InvalidCastException. ComImport marks the interface as already defined in COM, and the
    /// TypeLibType flags are copied as a raw short value.
    /// </summary>
    [GuidAttribute("27411AA4-772E-446C-97FF-806C70DAC268")]
    [ComImportAttribute()]
    [TypeLibTypeAttribute(((short)(4304)))]
    public interface _COrderEntry {
        
        /// <summary>
        /// The runtime binds each method of a ComImport interface to a vtable slot by its position
        /// in declaration order. Members must stay in exactly the type library's order: inserting,
        /// removing or reordering one sends every later call to the wrong native method. No
        /// InterfaceType attribute is given, so calls bind early through the vtable, and the
        /// DispIds matter only to late-bound IDispatch callers. bool parameters on COM interop
        /// methods marshal as VARIANT_BOOL by default.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809344)]
        void SetNarrowReceipt([InAttribute()] bool vData);
        
        /// <summary>
        /// Takes no arguments and returns void, so success shows only as the absence of an
        /// exception. A failing HRESULT from the component surfaces as a COMException or a mapped
        /// .NET exception.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809345)]
        void SetPrintOrderEndFooterOn();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809346)]
        void RemovePrintOrderEndFooterOn();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809349)]
        void RefreshMenuItems();
        
        /// <summary>
        /// The clear call takes nothing. The paired SetSeniatData below supplies all four values
        /// together in one call.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809350)]
        void ClearSeniatData();
        
        /// <summary>
        /// Each of the four strings is copied into a new BSTR for the call and passed by value. The
        /// callee cannot change the caller's strings. All four arguments are required, with no
        /// defaults.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809351)]
        void SetSeniatData(
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string customerName, 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string customerID, 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string customerAddress, 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string customerTelephone);
        
        /// <summary>
        /// The four [In, Out] ref object arguments marshal as IDispatch pointers. The caller must
        /// pass objects that can be exposed through IDispatch, or marshaling fails before the call.
        /// After the call, each variable holds whatever the callee left in that slot, which may be
        /// a different object. UseSecLang is optional and defaults to false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809355)]
        void Initialize(
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.IDispatch)] ref object Receipt, 
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.IDispatch)] ref object SubTotal, 
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.IDispatch)] ref object SalesTax, 
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.IDispatch)] ref object AmountDue, [InAttribute()] 
                        bool UseSecLang = false);
        
        /// <summary>
        /// OrderType crosses as the enum's integer value. The six trailing optional parameters
        /// default to 0, 0, 0F, 0F, "" and "". Defaults are compiled into each call site, so
        /// changing one here takes effect only when callers are rebuilt. Named arguments choose
        /// which defaults to override. For example, NewOrder(t, emp, false, customerID: 12) still
        /// sends DineInTableID 0, DeliveryCharge 0F and two empty strings.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809356)]
        void NewOrder(
                        [InAttribute()] EOrderType OrderType, 
                        [InAttribute()] int employeeID, 
                        [InAttribute()] bool bUseSecLang, 
                        [InAttribute()] int DineInTableID = 0, 
                        [InAttribute()] int customerID = 0, 
                        [InAttribute()] float DeliveryCharge = 0F, 
                        [InAttribute()] float DeliveryComp = 0F, 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string BarTabName = "", 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szGuestNumber = "");
        
        /// <summary>
        /// The percent crosses as a BSTR, so the caller formats it as text. By contrast,
        /// SetGratuityPercent takes an int and GetGratuityPercent returns a string.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809357)]
        void SetAutoGratuity(
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szGratuityPercent);
        
        /// <summary>
        /// oldTrans is an [In, Out] interface pointer. The callee may replace the object the
        /// caller's variable refers to. The result is an ETransactionStatus passed as its integer
        /// value.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809358)]
        ETransactionStatus GetOldOETransactionStatus(
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref COrderTransactions oldTrans, 
                        [InAttribute()] int lOrderTransactionID);
        
        /// <summary>
        /// Another COrderEntry is passed by ref as an interface pointer in both directions. After
        /// the call, the caller's variable may refer to a different object or to none.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809359)]
        void SetLCSNeedNotify(
                        [InAttribute()] bool bNotify, 
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref COrderEntry oldOE);
        
        /// <summary>
        /// The bool result is the method's retval, unwrapped from the HRESULT signature. A failing
        /// HRESULT throws instead of returning false. LoadTransactions defaults to true and
        /// bRePrintVoidItem to false, so RecallOrder(id, false) is RecallOrder(id, false, true,
        /// false).
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809360)]
        bool RecallOrder(
                        [InAttribute()] int lOrderID, 
                        [InAttribute()] bool bUseSecLang, 
                        [InAttribute()] bool LoadTransactions = true, 
                        [InAttribute()] bool bRePrintVoidItem = false);
        
        /// <summary>
        /// The count crosses as a 32-bit int.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809361)]
        int GetActiveOrderedItemsCount();
        
        /// <summary>
        /// The returned interface pointer is wrapped in a runtime callable wrapper. The wrapper
        /// keeps the native object alive until it is collected or released with
        /// Marshal.ReleaseComObject. The same holds for every interface this type returns.
        /// bScreenOnly defaults to false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809364)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        COrderTransactions GetCompactTransactions([InAttribute()] bool bScreenOnly = false);
        
        /// <summary>
        /// Takes no arguments, unlike GetCompactTransactions above, and returns another
        /// COrderTransactions wrapper.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809365)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        COrderTransactions GetCompactTransactionsOnNoCostMods();
        
        /// <summary>
        /// sFoodStampsPayable is an [In, Out] ref float. The caller's value is sent in and the
        /// callee's value is copied back, so the argument must be a variable. That variable holds
        /// the callee's value after the call.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809366)]
        void FoodStampsToggle(
                        [InAttribute()] bool bFoodStamp, 
                        [InAttribute(), OutAttribute()] ref float sFoodStampsPayable);
        
        /// <summary>
        /// The text crosses as a BSTR. The bool result is the retval of the HRESULT signature.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809368)]
        bool isAutoPriceItemDiscountable([InAttribute()]
            [MarshalAsAttribute(UnmanagedType.BStr)] string szAutoPriceText);
        
        /// <summary>
        /// Nine optional parameters follow ToPrinter. Two of them are ref: sFoodStampsPayable
        /// defaults to 0F and bNeedPrintLogoSeparate to false. For methods on ComImport interfaces,
        /// C# lets callers omit ref arguments and leave out the ref keyword. The compiler then
        /// passes a temporary whose written-back value is discarded, so pass a variable whenever
        /// the output matters. lTotalChecks defaults to 1, and lPrinterType defaults to the zero
        /// value of CmUtils.ESmallPrinters. The BSTR result is copied into a managed string.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809369)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetGuestReceipt(
                        [InAttribute()] bool ToPrinter, 
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(false)] bool ScreenOutputUseSecLang, 
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(false)] bool bForPackagerOnly, 
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(false)] bool bShowFoodStamps, 
                        [InAttribute(), OutAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(0F)] ref float sFoodStampsPayable, 
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(false)] bool bClearFoodStamps, 
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(1)] int lTotalChecks, 
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(false)] bool bDoNotCombine, 
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(default(CmUtils.ESmallPrinters))] CmUtils.ESmallPrinters lPrinterType, 
                        [InAttribute(), OutAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(false)] ref bool bNeedPrintLogoSeparate);
        
        /// <summary>
        /// Returns a plain int. ClearFacturaNumber, declared further down, takes no arguments.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809375)]
        int GetFacturaNumber();
        
        /// <summary>
        /// A bare OutputPackagerReceipt() sends bDoNotCombine false and lCopies 1.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809376)]
        void OutputPackagerReceipt(
                        [InAttribute()] bool bDoNotCombine = false, 
                        [InAttribute()] int lCopies = 1);
        
        /// <summary>
        /// Only bUseSecLang is required. SelectLastChar defaults to true and bNoValidate to false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809379)]
        void DisplayGuestReceipt(
                        [InAttribute()] bool bUseSecLang, 
                        [InAttribute()] bool SelectLastChar = true, 
                        [InAttribute()] bool bNoValidate = false);
        
        /// <summary>
        /// Takes no arguments. This differs from OutputPackagerReceipt above, which takes a copy
        /// count and a combine flag.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809380)]
        void PrintPackagerReceipt();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809381)]
        void ClearFacturaNumber();
        
        /// <summary>
        /// A bare PrintGuestReceipt() is compiled as PrintGuestReceipt(true, true, 1). lTotalChecks
        /// is an int, so passing 0 or a negative count is not stopped on the managed side.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809382)]
        void PrintGuestReceipt(
                        [InAttribute()] bool bPackagerToo = true, 
                        [InAttribute()] bool bDupPrintOK = true, 
                        [InAttribute()] int lTotalChecks = 1);
        
        /// <summary>
        /// ChainedOrders is a VBA.Collection passed by ref in both directions. The callee may hand
        /// back a different collection. Here bDefaultPrint is a plain by-value bool with default
        /// false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809392)]
        void PrintKitchenReceipt(
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref VBA.Collection ChainedOrders, 
                        [InAttribute()] int nLocaleID, 
                        [InAttribute()] bool bDefaultPrint = false);
        
        /// <summary>
        /// This has the same shape as PrintKitchenReceipt, except bDefaultPrint is an optional [In,
        /// Out] ref bool. A caller that needs the written-back flag must pass a variable. A caller
        /// that omits it gets false sent and the result discarded.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809393)]
        void PrintBarReceipt(
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref VBA.Collection ChainedOrders, 
                        [InAttribute()] int nLocaleID, 
                        [InAttribute(), OutAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(false)] ref bool bDefaultPrint);
        
        /// <summary>
        /// The time stamp is set and read back only as a BSTR, never as a DateTime. This differs
        /// from SetOrderDateTime, which takes a DateTime.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809395)]
        void SetTimeStamp([InAttribute()]
            [MarshalAsAttribute(UnmanagedType.BStr)] string vValue);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809396)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetTimeStamp();
        
        /// <summary>
        /// bShowWait defaults to true. bTimeStampFailure is an optional [In, Out] ref bool
        /// defaulting to false, so a caller sees the callee's value only if it passes a variable.
        /// The bool result is the retval. A failing HRESULT throws rather than returning false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809399)]
        bool SaveOrder(
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(true)] bool bShowWait, 
                        [InAttribute(), OutAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(false)] ref bool bTimeStampFailure);
        
        /// <summary>
        /// szMenuItemText is an [In, Out] BSTR: the caller's string goes in and is replaced by
        /// whatever the callee leaves. lJumpMenuGroupID is Optional with no DefaultParameterValue.
        /// A C# caller that omits it sends default(int), which is 0, and never sees the value
        /// written back.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809400)]
        bool IsTopLevelMenuItem(
                        [InAttribute()] int lMenuItemID, 
                        [InAttribute()] bool bSecLangText, 
                        [InAttribute(), OutAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] ref string szMenuItemText, 
                        [InAttribute(), OutAttribute(), OptionalAttribute()] ref int lJumpMenuGroupID);
        
        /// <summary>
        /// Returns a CMenuItem interface wrapped in a runtime callable wrapper for the given int
        /// ID.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809401)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        CMenuItem GetMenuItemObject([InAttribute()] int lMenuItemID);
        
        /// <summary>
        /// This has the most optional parameters in the interface. sQuantity is an [In, Out] ref
        /// float defaulting to 1F, and oTransOut is an optional [In, Out] interface pointer. A call
        /// of MenuItemIncrement(id, locale, false) sends quantity 1, bDoModifierPopup true, an
        /// empty seat string, ReOrderItemTransactionIndex 0 and sCustomPrice -1F. It discards any
        /// quantity or transaction the callee writes back. Pass variables for sQuantity and
        /// oTransOut to read them.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809403)]
        bool MenuItemIncrement(
                        [InAttribute()] int lMenuItemID, 
                        [InAttribute()] int nLocaleID, 
                        [InAttribute()] bool bUseSecLang, 
                        [InAttribute(), OutAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(1F)] ref float sQuantity, 
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(true)] bool bDoModifierPopup, 
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute("")]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szSeatNumber, 
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(0)] int ReOrderItemTransactionIndex, 
                        [InAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(-1F)] float sCustomPrice, 
                        [InAttribute(), OutAttribute(), OptionalAttribute()]
                        [MarshalAsAttribute(UnmanagedType.Interface)]
                        [IDispatchConstant()] ref COrderTransaction oTransOut);
        
        /// <summary>
        /// Transaction is passed by ref in both directions even though the result is a float. The
        /// caller's reference may point to a different object afterwards.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809405)]
        float GetTotalModifierCosts(
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref COrderTransaction Transaction);
        
        /// <summary>
        /// Here sQuantity is by value with default 1F, whereas MenuItemIncrement takes it by ref.
        /// The caller gets no quantity back. lMassReduceTransactionIndex, lSilentDeleteEmployeeID
        /// and lOrderTransactionID are all int, so swapped positional arguments still compile.
        /// Named arguments keep them apart. A bare call sends 1F, "", 0, true, false, 0, 0.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809407)]
        bool MenuItemDecrement(
                        [InAttribute()] int lMenuItemID, 
                        [InAttribute()] int nLocaleID, 
                        [InAttribute()] float sQuantity = 1F, 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szSeatNumber = "", 
                        [InAttribute()] int lMassReduceTransactionIndex = 0, 
                        [InAttribute()] bool bVoidLine = true, 
                        [InAttribute()] bool bSilentDelete = false, 
                        [InAttribute()] int lSilentDeleteEmployeeID = 0, 
                        [InAttribute()] int lOrderTransactionID = 0);
        
        /// <summary>
        /// cmdMenuItem is an [In, Out] ref object marshaled as IDispatch. It must be exposable
        /// through IDispatch, and it may be replaced by the callee.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809409)]
        bool DisplayOrderedIndicator(
                        [InAttribute()] int lMenuItemID, 
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.IDispatch)] ref object cmdMenuItem);
        
        /// <summary>
        /// Both IDs are int and are passed by value. Only the bool result comes back.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809410)]
        bool IsNewMenuItemOrdered(
                        [InAttribute()] int lMenuItemID, 
                        [InAttribute()] int lOrderTransID);
        
        /// <summary>
        /// lOrderTransactionID is an optional [In, Out] ref int defaulting to 0. Callers that need
        /// the written-back transaction ID must pass a variable.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809411)]
        bool IsMenuItemOrdered(
                        [InAttribute()] int lMenuItemID, 
                        [InAttribute(), OutAttribute(), OptionalAttribute(), DefaultParameterValueAttribute(0)] ref int lOrderTransactionID);
        
        /// <summary>
        /// lstList comes first and crosses as IDispatch in both directions. bUseOrderTransactionID
        /// and bShowHoldInfo default to false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809412)]
        bool ListOrderedItems(
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.IDispatch)] ref object lstList, 
                        [InAttribute()] bool bUseSecLang, 
                        [InAttribute()] bool bSelLastActiveItem, 
                        [InAttribute()] bool bUseOrderTransactionID = false, 
                        [InAttribute()] bool bShowHoldInfo = false);
        
        /// <summary>
        /// szText is an [In, Out] BSTR, so its content after the call is whatever the callee wrote.
        /// bFindVoided defaults to true.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809413)]
        bool IsOrderedItemVoided(
                        [InAttribute(), OutAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] ref string szText, 
                        [InAttribute()] bool bFindVoided = true);
        
        /// <summary>
        /// Takes no arguments. The bool result is the retval of the HRESULT signature.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809414)]
        bool IsOrderTransactionsClear();
        
        /// <summary>
        /// The index crosses as a 32-bit int. The modifier and transaction methods below take such
        /// indexes as their first argument.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809416)]
        int GetLastTransactionIndex();
        
        /// <summary>
        /// The modifier cost crosses as text, not as a float. Formatting a number with ToString
        /// uses the current culture, so 1.5 becomes "1,5" under a comma-decimal culture.
        /// sendIPPacket defaults to false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809417)]
        void AddModifierToTransaction(
                        [InAttribute()] int nTransactionIndex, 
                        [InAttribute()] int lModifierID, 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szModifierCost, 
                        [InAttribute()] bool sendIPPacket = false);
        
        /// <summary>
        /// lModIndexCount is a 16-bit short, unlike the int indexes elsewhere, so an int variable
        /// needs an explicit cast. In unchecked code the cast wraps: (short)40000 gives -25536. In
        /// a checked context it throws OverflowException.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809418)]
        void RemoveModifierFromTransaction(
                        [InAttribute()] int nTransactionIndex, 
                        [InAttribute()] short lModIndexCount, 
                        [InAttribute()] bool sendIPPacket = false);
        
        /// <summary>
        /// Both arguments are required ints, and there is no sendIPPacket flag. This differs from
        /// the single-modifier removal methods around it.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809419)]
        void RemoveAllModifiers(
                        [InAttribute()] int lTransIndex, 
                        [InAttribute()] int lOffset);
        
        /// <summary>
        /// This has the same shape as RemoveModifierFromTransaction, but the second argument is an
        /// int modifier ID rather than a short count.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809420)]
        void RemoveModifierFromTransactionByModifierID(
                        [InAttribute()] int nTransactionIndex, 
                        [InAttribute()] int lModifierID, 
                        [InAttribute()] bool sendIPPacket = false);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809421)]
        void ClearRecalledStatus();
        
        /// <summary>
        /// lstList is the last parameter here, while ListOrderedItems puts it first. Both cross as
        /// IDispatch in both directions.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809422)]
        void ListTransactionModifiers(
                        [InAttribute()] int nTransactionIndex, 
                        [InAttribute()] bool bUseSecLang, 
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.IDispatch)] ref object lstList);
        
        /// <summary>
        /// This is keyed by transaction index. GetTotalModifiersByTransIndex further down has the
        /// same int-in, int-out shape.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809424)]
        int GetTotalModifiersForCurrentTransaction([InAttribute()] int lTransactionIndex);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809425)]
        bool IsModifierInUse(
                        [InAttribute()] int lTransactionIndex, 
                        [InAttribute()] int lModifierID);
        
        /// <summary>
        /// The hold time crosses as a string, not a DateTime, so its format is up to the caller.
        /// GetHoldOrderInfo reads it back with bFullDateTime defaulting to false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809426)]
        void SetHoldOrderInfo([InAttribute()]
            [MarshalAsAttribute(UnmanagedType.BStr)] string szHoldUntilTime);
        
        /// <summary>
        /// The note is stored against a transaction index. GetShortNote reads it back for the same
        /// index as a BSTR.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809427)]
        void SetShortNote(
                        [InAttribute()] int lTransactionIndex, 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szShortNote);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809428)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetShortNote([InAttribute()] int lTransactionIndex);
        
        /// <summary>
        /// This is the per-line version of SetHoldOrderInfo, keyed by transaction index, with the
        /// time again passed as a string.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809429)]
        void SetHoldItemInfo(
                        [InAttribute()] int lTransactionIndex, 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szHoldUntilTime);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809430)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetHoldOrderInfo([InAttribute()] bool bFullDateTime = false);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809431)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetHoldItemInfo([InAttribute()] int lTransactionIndex);
        
        /// <summary>
        /// The order date and time come back as a string. SetOrderDateTime further down takes a
        /// DateTime instead.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809432)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetOrderDateTime();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809433)]
        int GetCustomerID();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809434)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetCustomerPhoneNumber();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809435)]
        EOrderType GetOrderType();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809436)]
        int GetOrderID();
        
        /// <summary>
        /// Both bools are required. The result is a plain int.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809437)]
        int chainOrder(
                        [InAttribute()] bool bUseSecLang, 
                        [InAttribute()] bool bDoNotClearAutoTip);
        
        /// <summary>
        /// All three arguments are required and passed by value.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809438)]
        void DuplicateItems(
                        [InAttribute()] int lOrderID, 
                        [InAttribute()] int nLocaleID, 
                        [InAttribute()] bool bUseSecLang);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809439)]
        void SetOrderID([InAttribute()] int lOrderID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809440)]
        void ClearDeliveryCharge();
        
        /// <summary>
        /// Unlike NewOrder, the table ID, customer ID, delivery charge, delivery comp, tab name and
        /// guest number all cross here as strings with "" defaults. A delivery charge given to
        /// NewOrder as 2.5F must be passed here as text such as "2.5". Only nOrderType is required.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809441)]
        void UpdateOrderInfo(
                        [InAttribute()] EOrderType nOrderType, 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szDineInTableID = "", 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szCustomerID = "", 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szDeliveryCharge = "", 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szDeliveryComp = "", 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szBarTabName = "", 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szGuestNumber = "");
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809442)]
        void UpdateOrderTypePrices();
        
        /// <summary>
        /// oTrans is [In, Out] by ref, so the caller's reference can be replaced. sCustomPrice is a
        /// by-value float.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809443)]
        void RefreshTransPrice(
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref COrderTransaction oTrans, 
                        [InAttribute()] float sCustomPrice);
        
        /// <summary>
        /// The discount is selected by an int ID. GetOrderDiscountID reads it back as a string.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809444)]
        void SetOrderDiscount([InAttribute()] int lDiscountID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809445)]
        void RemoveOrderDiscount();
        
        /// <summary>
        /// Both IDs are ints with no defaults. Swapped positional arguments compile silently.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809446)]
        void SetItemBarcodeDiscount(
                        [InAttribute()] int lDiscountID, 
                        [InAttribute()] int lDiscountMenuItemID);
        
        /// <summary>
        /// The discount ID comes first and the transaction index second. This is the reverse of the
        /// index-first order used by AdjustItemPrice and SetShortNote.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809447)]
        void SetItemDiscount(
                        [InAttribute()] int lDiscountID, 
                        [InAttribute()] int nTransactionIndex);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809448)]
        void RemoveItemDiscount([InAttribute()] int nTransactionIndex);
        
        /// <summary>
        /// The amount goes in as a float with an approval employee ID. GetCashDiscountAmount
        /// returns a string and GetCashDiscountEmpID an int, so the read side has different types
        /// from the write side.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809449)]
        void SetCashDiscountAmount(
                        [InAttribute()] float sDiscountAmount, 
                        [InAttribute()] int lApprovalEmployeeID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809450)]
        void RemoveCashDiscountAmount();
        
        /// <summary>
        /// The result is a 32-bit float with about seven significant digits, so 0.1F is stored as
        /// roughly 0.100000001. Sums should be compared with a tolerance or rounded, not tested for
        /// exact equality.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809451)]
        float GetAmountDue();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809452)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetOrderDiscountID();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809453)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetItemDiscountID([InAttribute()] int lTransactionIndex);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809454)]
        int GetCashDiscountEmpID();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809455)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetCashDiscountAmount();
        
        /// <summary>
        /// The surcharge ID comes back as a string, while SetSurcharge below takes an int.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809456)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetSurchargeID();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809457)]
        void SetSurcharge([InAttribute()] int lSurchargeID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809458)]
        void RemoveSurcharge();
        
        /// <summary>
        /// colSplitOrders, objUnassignedTransactions and oGuests are all [In, Out] interface
        /// pointers by ref. After the call, each caller variable may refer to a different object
        /// than was passed.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809459)]
        void PerformSplitOrders(
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref CListItems colSplitOrders, 
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref COrderTransactions objUnassignedTransactions, 
                        [InAttribute()] bool bUseSecLang, 
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref VBA.Collection oGuests);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809462)]
        void UpdateEmployeeInfo([InAttribute()] int lEmployeeID);
        
        /// <summary>
        /// Both ints are required. Their order, source order then employee, is not checked by the
        /// compiler.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809463)]
        void CombineOrder(
                        [InAttribute()] int lCombinedFromOrderID, 
                        [InAttribute()] int lEmployeeID);
        
        /// <summary>
        /// The new unit price is a by-value float for the line at lTransactionIndex.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809464)]
        void AdjustItemPrice(
                        [InAttribute()] int lTransactionIndex, 
                        [InAttribute()] float sNewUnitPrice);
        
        /// <summary>
        /// Both status getters return EOrderStatus as its integer value through separate DispIds.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809465)]
        EOrderStatus GetLatestOrderStatus();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809466)]
        EOrderStatus GetOrderStatus();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809467)]
        int GetEmployeeID();
        
        /// <summary>
        /// The gratuity percent and cash gratuity come back as strings. GetAllocatedGratuityAmt
        /// returns a float.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809468)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetGratuityPercent();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809469)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetCashGratuity();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809470)]
        float GetAllocatedGratuityAmt();
        
        /// <summary>
        /// The percent is an int here, so a fractional percent cannot be passed through this
        /// method. SetAutoGratuity takes its percent as a string.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809471)]
        void SetGratuityPercent([InAttribute()] int lPercent);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809472)]
        void RemoveGratuityPercent();
        
        /// <summary>
        /// The cash gratuity is a float. GetCashGratuity returns it as a string.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809473)]
        void SetCashGratuity([InAttribute()] float sCashGratuity);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809474)]
        void RemoveCashGratuity();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809475)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetEmployeeName();
        
        /// <summary>
        /// Both delivery getters return strings, although NewOrder takes the same values as floats.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809476)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetDeliveryCharge();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809477)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetDeliveryComp();
        
        /// <summary>
        /// Both subtotals are 32-bit floats, subject to the same rounding as GetAmountDue.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809478)]
        float GetCompableSubTotal();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809479)]
        float GetSubTotal();
        
        /// <summary>
        /// The status crosses as the enum's integer value, so any int cast to EOrderStatus is
        /// passed unchecked.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809480)]
        void SetOrderStatus([InAttribute()] EOrderStatus nOrderStatus);
        
        /// <summary>
        /// The driver ID and the two driver times all come back as strings.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809481)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetDriverEmployeeID();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809482)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetDriverDepartureTime();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809483)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetDriverArrivalTime();
        
        /// <summary>
        /// The credit is set by an int ID and read back by GetCustomerCreditID as a string.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809484)]
        void SetCustomerCredit([InAttribute()] int lCreditID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809485)]
        void ClearCustomerCredit();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809486)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetCustomerCreditID();
        
        /// <summary>
        /// Tax rates and amounts come back as floats, with the usual single-precision rounding.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809487)]
        float GetLiquorTaxRate();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809488)]
        float GetGSTTaxRate();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809489)]
        float GetLiquorTaxAmount();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809490)]
        float GetGSTAmountUsed();
        
        /// <summary>
        /// The pre-auth flag is read here and written by SetBarTabPreAuth further down.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809491)]
        bool GetBarTabPreAuthed();
        
        /// <summary>
        /// The tab name, server bank ID and guest number all come back as BSTRs copied into managed
        /// strings.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809492)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetBarTabName();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809493)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetServerBankID();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809494)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetGuestNumber();
        
        /// <summary>
        /// Both bools are required, with no defaults.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809495)]
        void ClearOrder(
                        [InAttribute()] bool bUseSecLang, 
                        [InAttribute()] bool bSelLastChar);
        
        /// <summary>
        /// A VBA.Collection is 1-based, so the first entry is Item(1), not Item(0).
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809496)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        VBA.Collection GetActiveOrderTransactionIndexes();
        
        /// <summary>
        /// bShowModifiers defaults to false. lIndex is a transaction index like the
        /// lTransactionIndex parameters elsewhere.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809497)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetTransactionMenuText(
                        [InAttribute()] int lIndex, 
                        [InAttribute()] bool bUseSecLang, 
                        [InAttribute()] bool bShowModifiers = false);
        
        /// <summary>
        /// sCustomQty defaults to 1F and bOrderChild to false, so ReOrderItem(i) reorders with
        /// quantity 1.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809498)]
        bool ReOrderItem(
                        [InAttribute()] int lTransactionIndex, 
                        [InAttribute()] float sCustomQty = 1F, 
                        [InAttribute()] bool bOrderChild = false);
        
        /// <summary>
        /// bClearAll defaults to false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809499)]
        void ReduceItem(
                        [InAttribute()] int lTransactionIndex, 
                        [InAttribute()] bool bClearAll = false);
        
        /// <summary>
        /// These two getters both return COrderTransactions through different DispIds. Each result
        /// is a separate runtime callable wrapper.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809501)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        COrderTransactions GetOrderTransactionsCollection();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809502)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        COrderTransactions GetOrderTransactionObject();
        
        /// <summary>
        /// lNewSplitQty is an int, although quantities elsewhere are floats. bAfter defaults to
        /// true.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809504)]
        void SplitItemQty(
                        [InAttribute()] int lTransIndex, 
                        [InAttribute()] int lNewSplitQty, 
                        [InAttribute()] bool bAfter = true);
        
        /// <summary>
        /// Both parameters are optional [In, Out] interface pointers. When a caller omits them, the
        /// compiler supplies the defaults and discards anything the callee writes back.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809505)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        COrderTransactions GetEachOrderedItem(
                        [InAttribute(), OutAttribute(), OptionalAttribute()]
                        [MarshalAsAttribute(UnmanagedType.Interface)]
                        [IDispatchConstant()] ref COrderTransactions oSubjectTransactions, 
                        [InAttribute(), OutAttribute(), OptionalAttribute()]
                        [MarshalAsAttribute(UnmanagedType.Interface)]
                        [IDispatchConstant()] ref COrderTransaction oSingleTransaction);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809506)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetMenuItemText([InAttribute()] int lMenuItemID);
        
        /// <summary>
        /// Both arguments are [In, Out] by ref, so either caller reference may be replaced after
        /// the call.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809507)]
        void AddOrderTransaction(
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref COrderTransaction TransactionFrom, 
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref COrderTransactions TransactionTo);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809508)]
        void SetSpecificCustomerName([InAttribute()]
            [MarshalAsAttribute(UnmanagedType.BStr)] string szName);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809509)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetSpecificCustomerName();
        
        /// <summary>
        /// This has the same int-in, int-out shape as GetTotalModifiersForCurrentTransaction above.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809510)]
        int GetTotalModifiersByTransIndex([InAttribute()] int lTransIndex);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809511)]
        int GetOrderTransactionsCount();
        
        /// <summary>
        /// The employee ID is required. The bool result is the retval.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809512)]
        bool VoidBlankOrderAfterSplit([InAttribute()] int lEmployeeID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809513)]
        bool IsTransactionAlreadySaved([InAttribute()] int lTransactionIndex);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809514)]
        bool IsTableHibachi();
        
        /// <summary>
        /// The table ID is set as an int here, while UpdateDineInTable takes it as a string.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809515)]
        void SetDineInTableID([InAttribute()] int lTableID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809516)]
        int GetDineInTableID();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809517)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetDineInTableName();
        
        /// <summary>
        /// The quantity comes first and the index second, the reverse of AdjustItemPrice. An int
        /// converts implicitly to float, so UpdateItemQty(3, 2) compiles and means quantity 3 at
        /// index 2, not the other way round.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809518)]
        void UpdateItemQty(
                        [InAttribute()] float sQty, 
                        [InAttribute()] int lTransactionIndex);
        
        /// <summary>
        /// The index crosses as an int. A failing HRESULT throws rather than returning false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809519)]
        bool DeleteOrderedItem([InAttribute()] int lTransactionIndex);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809520)]
        void UpdateNewItemPrice(
                        [InAttribute()] int lTransactionIndex, 
                        [InAttribute()] float sNewPrice);
        
        /// <summary>
        /// The seat number is a string here, matching MenuItemIncrement's szSeatNumber.
        /// GetSeatNumber reads it back for the same index.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809521)]
        void SetSeatNumber(
                        [InAttribute()] int lTransactionIndex, 
                        [InAttribute()]
                        [MarshalAsAttribute(UnmanagedType.BStr)] string szSeatNumber);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809522)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetSeatNumber([InAttribute()] int lTransactionIndex);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809523)]
        bool IsLastEntryBarItem();
        
        /// <summary>
        /// The result is an EModifierTypes passed as its integer value.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809524)]
        EModifierTypes GetDefaultModifierType();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809525)]
        bool HasSubItemOrdered([InAttribute()] int lTopLevelMenuItem);
        
        /// <summary>
        /// lDefaultColor defaults to a fixed negative constant that is compiled into callers that
        /// omit it. Its value is sent unchanged through the int.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809526)]
        int GetButtonColor(
                        [InAttribute()] int lMenuItemID, 
                        [InAttribute()] int lDefaultColor = -2147483633);
        
        /// <summary>
        /// lDefaultOEType is an EOrderTypeNew, a different enum type from the EOrderType taken by
        /// NewOrder. An EOrderType value needs an explicit cast to be passed here.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809527)]
        void SetDefaultOEType(
                        [InAttribute()] EOrderTypeNew lDefaultOEType, 
                        [InAttribute()] int lDefaultEmpID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809528)]
        void PrepareSameNewOrder([InAttribute()] bool bUseSecLang);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809529)]
        void UpdateOrderDateTimeEx();
        
        /// <summary>
        /// Returns the modifiers of one line as a single BSTR.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809530)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetSelectedModifiers(
                        [InAttribute()] int lTransactionIndex, 
                        [InAttribute()] bool bUseSecLang);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809531)]
        bool IsMenuItemValid([InAttribute()] int lMenuItemID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809532)]
        bool IsGuestCheckPrinted();
        
        /// <summary>
        /// The tax-exempt pair both default bUpdateReceipt to true.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809533)]
        void MakeOrderTaxExempt([InAttribute()] bool bUpdateReceipt = true);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809534)]
        void MakeOrderNonTaxExempt([InAttribute()] bool bUpdateReceipt = true);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809535)]
        bool HasSalesTaxGSTTax();
        
        /// <summary>
        /// The printed flag has two setters. This one takes a bool and returns nothing.
        /// SetOrderAlreadyPrinted further down returns a VARIANT.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809537)]
        void SetGuestCheckPrintedStatus([InAttribute()] bool vData);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809538)]
        bool OrderNeedPrint();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809539)]
        bool GetOrderAlreadyPrinted();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809540)]
        void SetBarTabPreAuth([InAttribute()] bool bBarTabPreAuth);
        
        /// <summary>
        /// A DateTime marshals as an OLE Automation DATE, a double count of days. Its Kind is not
        /// carried, and sub-millisecond precision is lost.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809541)]
        void SetOrderDateTime([InAttribute()] System.DateTime vData);
        
        /// <summary>
        /// Although named as a setter, this returns a VARIANT marshaled to object. A VT_EMPTY
        /// result arrives as null, so callers must check for null before using the value.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809542)]
        [return: MarshalAsAttribute(UnmanagedType.Struct)]
        object SetOrderAlreadyPrinted([InAttribute()] bool bPrinted);
        
        /// <summary>
        /// sChange is a float passed by value. GetOldDeliveryCharge returns a float, unlike
        /// GetDeliveryCharge, which returns a string.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809543)]
        void UpdateDeliveryCharge([InAttribute()] float sChange);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809544)]
        float GetOldDeliveryCharge();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809545)]
        int GetTotalItemsCount();
        
        /// <summary>
        /// Returns a plain int from a call with no arguments.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809546)]
        int PastriesTax2ExemptLogic();
        
        /// <summary>
        /// Both pastry calls take a float quantity by value.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809547)]
        void MakeTransPSTNotTaxed([InAttribute()] float sTotalPastryQty);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809548)]
        void MakeTransPSTTaxable([InAttribute()] float sPastriesQty);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809549)]
        bool TransactionHasDiscount();
        
        /// <summary>
        /// lTotalChecks is an int passed by value. Zero or negative counts are not checked on the
        /// managed side.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809551)]
        void PerformEvenSplit([InAttribute()] int lTotalChecks);
        
        /// <summary>
        /// The style comes back as an EHBStyles value. The following getters return the seat counts
        /// as ints and the bridge target as a string.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809552)]
        EHBStyles GetHBStyle();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809553)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetHBBridgeTo();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809554)]
        int GetHBBridgeSeats();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809555)]
        int GetHBLeftSeats();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809556)]
        int GetHBTopSeats();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809557)]
        int GetHBBottomSeats();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809558)]
        int GetHBRightSeats();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809559)]
        bool GetHBBridgedStatus();
        
        /// <summary>
        /// Both customer setters take an int ID. They differ only in which of the two methods is
        /// called.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809560)]
        void SetCustomerIDNoVIPDiscount([InAttribute()] int lCustomerID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809561)]
        void SetCustomerID([InAttribute()] int lCustomerID);
        
        /// <summary>
        /// Takes no arguments. The bool result is the retval.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809562)]
        bool OrderHasNegativeUnitPrice();
        
        /// <summary>
        /// bReprint defaults to false.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809563)]
        void PrintPizzaLabels([InAttribute()] bool bReprint = false);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809568)]
        bool HasPizzaLabels();
        
        /// <summary>
        /// sSplitPercent is a float. lOrigGuestCount is an [In, Out] ref int, so it must be a
        /// variable and holds the callee's value afterwards.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809569)]
        void PerformSpecificAmountSplit(
                        [InAttribute()] float sSplitPercent, 
                        [InAttribute()] bool bCreateAsNew, 
                        [InAttribute(), OutAttribute()] ref int lOrigGuestCount);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809570)]
        bool OrderHasNoSeatAssigned();
        
        /// <summary>
        /// The tab name is set as a BSTR. GetBarTabName reads it back.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809571)]
        void SetBarTabName([InAttribute()]
            [MarshalAsAttribute(UnmanagedType.BStr)] string szName);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809572)]
        void RushOrder();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809573)]
        void FireTable();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809574)]
        bool GetFiredStatus();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809576)]
        int GetTableMaxGuests();
        
        /// <summary>
        /// The amount is a by-value float.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809577)]
        void AddDBLTRPAdditionalToExtPrice([InAttribute()] float sAdditional);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809578)]
        void SetGuestNumber([InAttribute()]
            [MarshalAsAttribute(UnmanagedType.BStr)] string szValue);
        
        /// <summary>
        /// Returns a CListItems interface. This is the same type that PerformSplitOrders takes by
        /// ref.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809579)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        CListItems LoadOrderedItems();
        
        /// <summary>
        /// Maps a transaction index to an int transaction ID. Other methods take one or the other,
        /// so the two are not interchangeable arguments.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809580)]
        int GetTransactionID([InAttribute()] int lTransactionIndex);
        
        /// <summary>
        /// colTrans is [In, Out] by ref. lFireIndex, lHoldIndex, lVoidIndex and SmartPrinting are
        /// required [In, Out] refs, so each must be a variable. Each holds the callee's value after
        /// the call. The result is a separate COrderTransactions wrapper from colTrans.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809585)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        COrderTransactions GetGroupedFireHoldTransactions(
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.Interface)] ref COrderTransactions colTrans, 
                        [InAttribute()] bool barChit, 
                        [InAttribute()] int lLangID, 
                        [InAttribute()] bool bUse2Lines, 
                        [InAttribute()] bool bUseSecLang, 
                        [InAttribute(), OutAttribute()] ref int lFireIndex, 
                        [InAttribute(), OutAttribute()] ref int lHoldIndex, 
                        [InAttribute(), OutAttribute()] ref int lVoidIndex, 
                        [InAttribute(), OutAttribute()] ref bool SmartPrinting);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809586)]
        bool DrinkPolicySatisfied();
        
        /// <summary>
        /// Both arguments are VARIANTs by ref. A managed array stored in the object crosses as a
        /// SAFEARRAY inside the VARIANT; for example, an int[] becomes VT_ARRAY|VT_I4. The callee
        /// may replace either one with a different value.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809588)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        VBA.Collection GetPerSeatOrderTransactions(
                        [InAttribute(), OutAttribute()]
                        [MarshalAsAttribute(UnmanagedType.Struct)] ref object vSeatArray, 
                        [InAttribute(), OutAttribute()]
                        [MarshalAsAttribute(UnmanagedType.Struct)] ref object vPercentArray);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809590)]
        void UpdateGuestReceipt();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809591)]
        int GetTransWithModTemplateCount();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809592)]
        void MoveTransToLastPosition([InAttribute()] int lOrigTransIndex);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809593)]
        bool BarTabPreAuthLimitReached();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809594)]
        bool IsOrderChanged();
        
        /// <summary>
        /// lstList and totalLabel are required IDispatch refs. tabPanel and tabIndex are optional,
        /// and an omitted tabIndex sends default(int), which is 0.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809595)]
        void ListOrderedItemsPPC(
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.IDispatch)] ref object lstList, 
                        [InAttribute(), OutAttribute(), MarshalAsAttribute(UnmanagedType.IDispatch)] ref object totalLabel, 
                        [InAttribute(), OutAttribute(), OptionalAttribute(), MarshalAsAttribute(UnmanagedType.IDispatch)] ref object tabPanel, 
                        [InAttribute(), OutAttribute(), OptionalAttribute()] ref int tabIndex);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809596)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetOrderedItemDetail([InAttribute()] int lTransactionIndex);
        
        /// <summary>
        /// The table, guests and customer name are all passed as strings, and the server employee
        /// ID as an int.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809597)]
        void UpdateDineInTable([InAttribute()]
            [MarshalAsAttribute(UnmanagedType.BStr)] string szDineInTableID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809598)]
        void UpdateDineInGuests([InAttribute()]
            [MarshalAsAttribute(UnmanagedType.BStr)] string szGuests);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809599)]
        void UpdateCustomerName([InAttribute()]
            [MarshalAsAttribute(UnmanagedType.BStr)] string szName);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809600)]
        void UpdateServerEmployeeID([InAttribute()] int lEmployeeID);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809601)]
        [return: MarshalAsAttribute(UnmanagedType.BStr)]
        string GetOrderHoldInfo();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809602)]
        void RecalcAllLineTotalAndTaxes();
        
        /// <summary>
        /// The pager number is an int. It is set, cleared and read through the three methods that
        /// follow.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809603)]
        void SetPagerNumber([InAttribute()] int lPagerNumber);
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809604)]
        void RemovePagerNumber();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809605)]
        int GetPagerNumber();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809606)]
        void DoPagingLogic();
        
        /// <summary>
        /// Returns the header as a COrderHeader interface wrapped in a runtime callable wrapper.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809611)]
        [return: MarshalAsAttribute(UnmanagedType.Interface)]
        COrderHeader GetOrderHeader();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809613)]
        bool IsAutoGratuity();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809614)]
        void ClearAutoGratuityTag();
        
        /// <summary>
        /// The reroute number is an int, set and read back through the next two methods.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809615)]
        int GetRerouteNumber();
        
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809616)]
        void SetRerouteNumber([InAttribute()] int lRerouteNumber);
        
        /// <summary>
        /// This is the last vtable slot declared here. Any member appended below it must match the
        /// next slot in the type library's order.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispIdAttribute(1610809617)]
        bool HasNewItems();
    }
}
