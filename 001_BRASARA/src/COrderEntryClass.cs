/*
 * Binds a COM component into managed code so that C# can create it and call it like an ordinary
 * object: each method hands its call, with the arguments converted to COM types, to the component
 * behind a runtime-callable wrapper. The managed side declares no fields and keeps no state.
 * Anything one call sets and a later call reads lives inside the COM object, so two wrapper
 * instances never share data unless one is handed to the other. Results come back in three ways:
 * return values, parameters passed by ref, and COM objects returned as further wrappers. Nothing
 * on this side checks the order in which methods are called.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;
using System.Security.Permissions;

namespace BRASARA
{
  /// <summary>
  /// Coclass-backed interface: because of the CoClass attribute, writing "new COrderEntry()" in C#
  /// creates a COrderEntryClass instance. The GUID must stay identical to the one registered in the
  /// type library, or activation and casting fail.
  /// </summary>
  [
    ComImport,
    CoClass(typeof(COrderEntryClass)),
    TypeLibType(4162),
    Guid("B7E65C15-9A98-4121-BB29-35BD1F3A50B6")
  ]
  public interface COrderEntry : _COrderEntry
  {
  }

  /// <summary>
  /// The runtime-callable wrapper class for the coclass. ClassInterface None means it exposes no
  /// interface generated from this class, only the imported ones. The GUID must match the
  /// registered CLSID or creation fails.
  /// </summary>
  [
    ComImport,
    TypeLibType(TypeLibTypeFlags.FCanCreate),
    ClassInterface(ClassInterfaceType.None),
    Guid("91A9DA22-2E77-4CDA-90CE-62175DB79B78")
  ]
  public class COrderEntryClass : _COrderEntry, COrderEntry
  {
    #region Methods
    /// <summary>
    /// Every member is an InternalCall extern: the runtime forwards it to the COM object, so there
    /// is no managed body. Each signature and DispId must mirror the matching _COrderEntry member
    /// exactly.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809344)]
    public virtual extern void SetNarrowReceipt([In] bool vData);
    /// <summary>
    /// The DispIds here run 1610809345 and 1610809346, then jump to 1610809349. No member in this
    /// class uses the skipped values, and the gaps recur further down. A value must not be reused
    /// or renumbered to close a gap unless the type library itself assigns it.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809345)]
    public virtual extern void SetPrintOrderEndFooterOn();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809346)]
    public virtual extern void RemovePrintOrderEndFooterOn();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809349)]
    public virtual extern void RefreshMenuItems();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809350)]
    public virtual extern void ClearSeniatData();
    /// <summary>
    /// All four parameters are strings. The compiler therefore cannot catch two arguments passed in
    /// the wrong positions, so named arguments are the safer way to call this method. Each string
    /// is copied into a BSTR for the duration of the call.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809351)]
    public virtual extern void SetSeniatData(
      [In, MarshalAs(UnmanagedType.BStr)] string customerName,
      [In, MarshalAs(UnmanagedType.BStr)] string customerID,
      [In, MarshalAs(UnmanagedType.BStr)] string customerAddress,
      [In, MarshalAs(UnmanagedType.BStr)] string customerTelephone);
    /// <summary>
    /// The four ref objects are passed as IDispatch pointers, so each one must be a COM-visible
    /// object that exposes IDispatch. Because they are ref, the component may swap any of them for
    /// another object, and after the call the caller's variable holds whatever came back.
    /// UseSecLang is the only argument that can be omitted.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809355)]
    public virtual extern void Initialize(
      [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object Receipt,
      [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object SubTotal,
      [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object SalesTax,
      [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object AmountDue,
      [In] bool UseSecLang = false);
    /// <summary>
    /// Only the first three arguments are required. C# copies default values into each call site at
    /// compile time, so a changed default reaches callers only once they are rebuilt. For example,
    /// NewOrder(type, 12, false) also sends a table ID of 0, a customer ID of 0, a delivery charge
    /// of 0, a delivery comp of 0 and the two string defaults. EOrderType crosses the boundary as
    /// its underlying integer value.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809356)]
    public virtual extern void NewOrder(
      [In] EOrderType OrderType,
      [In] int employeeID,
      [In] bool bUseSecLang,
      [In] int DineInTableID = 0,
      [In] int customerID = 0,
      [In] float DeliveryCharge = 0,
      [In] float DeliveryComp = 0,
      [In, MarshalAs(UnmanagedType.BStr)] string BarTabName = "",
      [In, MarshalAs(UnmanagedType.BStr)] string szGuestNumber = "");
    /// <summary>
    /// The percentage travels as text, whereas SetGratuityPercent further down takes an int. The
    /// caller formats the number, and the managed side does no parsing or validation of it.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809357)]
    public virtual extern void SetAutoGratuity(
      [In, MarshalAs(UnmanagedType.BStr)] string szGratuityPercent);
    /// <summary>
    /// The ref interface parameter is marshalled in both directions: the component receives the
    /// caller's collection pointer and may hand back a different one, which then replaces the
    /// caller's reference. The returned enum arrives as its underlying integer.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809358)]
    public virtual extern ETransactionStatus GetOldOETransactionStatus(
      [In, Out, MarshalAs(UnmanagedType.Interface)] ref COrderTransactions oldTrans,
      [In] int lOrderTransactionID);
    /// <summary>
    /// Takes another instance of this same interface by reference, which lets one order-entry
    /// wrapper be handed to another. If the component replaces the reference, the caller's variable
    /// then points at the returned object.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809359)]
    public virtual extern void SetLCSNeedNotify([In] bool bNotify,
                                                [In, Out, MarshalAs(UnmanagedType.Interface)] ref COrderEntry oldOE);
    /// <summary>
    /// The bool result is one failure channel. The other is an error HRESULT from the component,
    /// which the interop layer turns into a thrown exception rather than a false return. In COM
    /// interop methods, bool parameters and results are marshalled as VARIANT_BOOL by default, so
    /// no MarshalAs is needed on them.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809360)]
    public virtual extern bool RecallOrder([In] int lOrderID,
                                           [In] bool bUseSecLang,
                                           [In] bool LoadTransactions = true,
                                           [In] bool bRePrintVoidItem = false);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809361)]
    public virtual extern int GetActiveOrderedItemsCount();
    /// <summary>
    /// The returned collection is a runtime-callable wrapper around the component's object. If the
    /// component returns a null pointer, the result is null, so callers that go on to iterate it
    /// need a null check.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809364)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern COrderTransactions GetCompactTransactions([In] bool bScreenOnly = false);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809365)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern COrderTransactions GetCompactTransactionsOnNoCostMods();
    /// <summary>
    /// A plain ref float without MarshalAs crosses as a 4-byte single in both directions. The
    /// caller's value goes in, and whatever the component leaves in it overwrites the caller's
    /// variable after the call.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809366)]
    public virtual extern void FoodStampsToggle(
      [In] bool bFoodStamp,
      [In, Out] ref float sFoodStampsPayable);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809368)]
    public virtual extern bool isAutoPriceItemDiscountable(
      [In, MarshalAs(UnmanagedType.BStr)] string szAutoPriceText);
    /// <summary>
    /// Only ToPrinter is required. The explicit Optional and DefaultParameterValue attributes
    /// produce the same metadata that "= value" does elsewhere in this class. The two ref
    /// parameters can carry values back out. When a caller omits them, the compiler passes a
    /// temporary holding the default (0f and false), and anything the component writes to that
    /// temporary is lost. The returned BSTR is copied into a managed string and then freed by the
    /// marshaller.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809369)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetGuestReceipt(
      [In] bool ToPrinter,
      [In, Optional, DefaultParameterValue(false)] bool ScreenOutputUseSecLang,
      [In, Optional, DefaultParameterValue(false)] bool bForPackagerOnly,
      [In, Optional, DefaultParameterValue(false)] bool bShowFoodStamps,
      [In, Out, Optional, DefaultParameterValue(0f)] ref float sFoodStampsPayable,
      [In, Optional, DefaultParameterValue(false)] bool bClearFoodStamps,
      [In, Optional, DefaultParameterValue(1)] int lTotalChecks,
      [In, Optional, DefaultParameterValue(false)] bool bDoNotCombine,
      [In, Optional, DefaultParameterValue(CmUtils.ESmallPrinters.CMSLIP1)] CmUtils.ESmallPrinters lPrinterType,
      [In, Out, Optional, DefaultParameterValue(false)] ref bool bNeedPrintLogoSeparate);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809375)]
    public virtual extern int GetFacturaNumber();
    /// <summary>
    /// Omitting both arguments sends bDoNotCombine false and lCopies 1. PrintPackagerReceipt below
    /// takes no arguments at all and has its own DispId, so the two calls are not interchangeable.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809376)]
    public virtual extern void OutputPackagerReceipt([In] bool bDoNotCombine = false,
                                                     [In] int lCopies = 1);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809379)]
    public virtual extern void DisplayGuestReceipt([In] bool bUseSecLang,
                                                   [In] bool SelectLastChar = true,
                                                   [In] bool bNoValidate = false);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809380)]
    public virtual extern void PrintPackagerReceipt();
    /// <summary>
    /// Methods are matched to the interface by signature, so the marshalling attributes here must
    /// stay identical to those in _COrderEntry.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809381)]
    public virtual extern void ClearFacturaNumber();
    /// <summary>
    /// PrintGuestReceipt() with no arguments sends true, true and 1, so a caller that wants either
    /// flag off must say so explicitly.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809382)]
    public virtual extern void PrintGuestReceipt([In] bool bPackagerToo = true,
                                                 [In] bool bDupPrintOK = true,
                                                 [In] int lTotalChecks = 1);
    /// <summary>
    /// The collection is the VBA library's Collection type, so the caller must create or obtain one
    /// through that library. Because the parameter is ref, the component may replace it. Here
    /// bDefaultPrint is a plain input with a default.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809392)]
    public virtual extern void PrintKitchenReceipt([In, Out, MarshalAs(UnmanagedType.Interface)] ref VBA.Collection ChainedOrders,
                                                   [In] int nLocaleID,
                                                   [In] bool bDefaultPrint = false);
    /// <summary>
    /// Unlike the kitchen variant above, bDefaultPrint here is an optional ref bool. A caller that
    /// wants to see a value written back must pass a variable. If it is omitted, false is sent and
    /// anything written back is discarded.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809393)]
    public virtual extern void PrintBarReceipt(
      [In, Out, MarshalAs(UnmanagedType.Interface)] ref VBA.Collection ChainedOrders,
      [In] int nLocaleID, [In, Out, Optional, DefaultParameterValue(false)] ref bool bDefaultPrint);
    /// <summary>
    /// The timestamp travels as text in both directions through SetTimeStamp and GetTimeStamp. The
    /// managed side neither parses nor checks its format.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809395)]
    public virtual extern void SetTimeStamp([In, MarshalAs(UnmanagedType.BStr)] string vValue);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809396)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetTimeStamp();
    /// <summary>
    /// As in the interface, the result has two channels: the return value and bTimeStampFailure.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809399)]
    public virtual extern bool SaveOrder([In, Optional, DefaultParameterValue(true)] bool bShowWait, [In, Out, Optional, DefaultParameterValue(false)] ref bool bTimeStampFailure);
    /// <summary>
    /// For the ref string, the current text goes in as a BSTR, and a new managed string is built
    /// from whatever BSTR the component leaves there. lJumpMenuGroupID is optional but has no
    /// DefaultParameterValue, unlike most optional parameters in this class.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809400)]
    public virtual extern bool IsTopLevelMenuItem(
      [In] int lMenuItemID,
      [In] bool bSecLangText,
      [In, Out, MarshalAs(UnmanagedType.BStr)] ref string szMenuItemText,
      [In, Out, Optional] ref int lJumpMenuGroupID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809401)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern CMenuItem GetMenuItemObject([In] int lMenuItemID);
    /// <summary>
    /// Omitting the optional arguments sends a quantity of 1, true for the modifier popup, an empty
    /// seat number, an index of 0 and a price of -1f. sQuantity and oTransOut are ref, so they can
    /// carry a changed quantity and a transaction object back out. IDispatchConstant marks
    /// oTransOut's omitted default as a null dispatch pointer, and a caller must pass a variable to
    /// receive that object.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809403)]
    public virtual extern bool MenuItemIncrement([In] int lMenuItemID,
                                                 [In] int nLocaleID, [In] bool bUseSecLang,
                                                 [In, Out, Optional, DefaultParameterValue(1f)] ref float sQuantity,
                                                 [In, Optional, DefaultParameterValue(true)] bool bDoModifierPopup,
                                                 [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string szSeatNumber,
                                                 [In, Optional, DefaultParameterValue(0)] int ReOrderItemTransactionIndex,
                                                 [In, Optional, DefaultParameterValue(-1f)] float sCustomPrice,
                                                 [In, Out, Optional, MarshalAs(UnmanagedType.Interface), IDispatchConstant] ref COrderTransaction oTransOut);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809405)]
    public virtual extern float GetTotalModifierCosts(
      [In, Out, MarshalAs(UnmanagedType.Interface)] ref COrderTransaction Transaction);
    /// <summary>
    /// Here sQuantity is a plain input, unlike the ref quantity on MenuItemIncrement, so no changed
    /// quantity can come back. For example, MenuItemDecrement(id, locale) sends quantity 1, an
    /// empty seat, 0, true, false, 0 and 0 for the remaining parameters.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809407)]
    public virtual extern bool MenuItemDecrement([In] int lMenuItemID, [In] int nLocaleID,
                                                 [In] float sQuantity = 1,
                                                 [In, MarshalAs(UnmanagedType.BStr)] string szSeatNumber = "",
                                                 [In] int lMassReduceTransactionIndex = 0,
                                                 [In] bool bVoidLine = true,
                                                 [In] bool bSilentDelete = false,
                                                 [In] int lSilentDeleteEmployeeID = 0,
                                                 [In] int lOrderTransactionID = 0);
    /// <summary>
    /// The command object is handed over as an IDispatch pointer. Because it is ref, the caller's
    /// variable may afterwards refer to a different object than the one passed in.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809409)]
    public virtual extern bool DisplayOrderedIndicator(
      [In] int lMenuItemID,
      [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object cmdMenuItem);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809410)]
    public virtual extern bool IsNewMenuItemOrdered(
      [In] int lMenuItemID, [In] int lOrderTransID);
    /// <summary>
    /// The ID parameter is both input and output. Passing a variable lets the caller read back what
    /// the component stores there. When it is omitted, 0 is sent and the result is discarded.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809411)]
    public virtual extern bool IsMenuItemOrdered(
      [In] int lMenuItemID,
      [In, Out, Optional, DefaultParameterValue(0)] ref int lOrderTransactionID);
    /// <summary>
    /// The list is passed as an IDispatch pointer rather than a typed interface, so the component
    /// reaches it through dispatch calls. The last two flags default to false.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809412)]
    public virtual extern bool ListOrderedItems(
      [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object lstList,
      [In] bool bUseSecLang, [In] bool bSelLastActiveItem, [In] bool bUseOrderTransactionID = false, [In] bool bShowHoldInfo = false);
    /// <summary>
    /// szText goes in as a BSTR and comes back as a new managed string, so the caller's variable
    /// may hold different text after the call.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809413)]
    public virtual extern bool IsOrderedItemVoided([In, Out, MarshalAs(UnmanagedType.BStr)] ref string szText,
                                                   [In] bool bFindVoided = true);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809414)]
    public virtual extern bool IsOrderTransactionsClear();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809416)]
    public virtual extern int GetLastTransactionIndex();
    /// <summary>
    /// The transaction is addressed by position, while the modifier cost is sent as preformatted
    /// text. sendIPPacket defaults to false in this method and in both of the removal methods that
    /// follow.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809417)]
    public virtual extern void AddModifierToTransaction([In] int nTransactionIndex,
                                                        [In] int lModifierID,
                                                        [In, MarshalAs(UnmanagedType.BStr)] string szModifierCost,
                                                        [In] bool sendIPPacket = false);
    /// <summary>
    /// lModIndexCount is a 16-bit short, so only values from -32768 to 32767 fit. An int variable
    /// needs an explicit cast, and a value outside that range changes when cast in an unchecked
    /// context.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809418)]
    public virtual extern void RemoveModifierFromTransaction(
      [In] int nTransactionIndex,
      [In] short lModIndexCount, [In] bool sendIPPacket = false);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809419)]
    public virtual extern void RemoveAllModifiers([In] int lTransIndex, [In] int lOffset);
    /// <summary>
    /// Removes by modifier ID, whereas RemoveModifierFromTransaction above takes a short count or
    /// index. The two methods address modifiers differently and have different DispIds.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809420)]
    public virtual extern void RemoveModifierFromTransactionByModifierID(
      [In] int nTransactionIndex,
      [In] int lModifierID, [In] bool sendIPPacket = false);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809421)]
    public virtual extern void ClearRecalledStatus();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809422)]
    public virtual extern void ListTransactionModifiers(
      [In] int nTransactionIndex,
      [In] bool bUseSecLang,
      [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object lstList);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809424)]
    public virtual extern int GetTotalModifiersForCurrentTransaction([In] int lTransactionIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809425)]
    public virtual extern bool IsModifierInUse([In] int lTransactionIndex,
                                               [In] int lModifierID);
    /// <summary>
    /// SetHoldOrderInfo takes only the text, while SetHoldItemInfo below also takes a transaction
    /// index. Both send the hold time as a string.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809426)]
    public virtual extern void SetHoldOrderInfo([In, MarshalAs(UnmanagedType.BStr)] string szHoldUntilTime);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809427)]
    public virtual extern void SetShortNote([In] int lTransactionIndex,
                                            [In, MarshalAs(UnmanagedType.BStr)] string szShortNote);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809428)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetShortNote([In] int lTransactionIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809429)]
    public virtual extern void SetHoldItemInfo([In] int lTransactionIndex, [In, MarshalAs(UnmanagedType.BStr)] string szHoldUntilTime);
    /// <summary>
    /// bFullDateTime defaults to false. GetOrderHoldInfo further down is a separate member with its
    /// own DispId, so the two names must not be treated as aliases.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809430)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetHoldOrderInfo([In] bool bFullDateTime = false);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809431)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetHoldItemInfo([In] int lTransactionIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809432)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetOrderDateTime();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809433)]
    public virtual extern int GetCustomerID();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809434)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetCustomerPhoneNumber();
    /// <summary>
    /// Returns EOrderType, whereas SetDefaultOEType further down takes EOrderTypeNew, a different
    /// enum. A value of one cannot be passed as the other without an explicit cast.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809435)]
    public virtual extern EOrderType GetOrderType();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809436)]
    public virtual extern int GetOrderID();
    /// <summary>
    /// Both flags are required; neither has a default.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809437)]
    public virtual extern int chainOrder([In] bool bUseSecLang, [In] bool bDoNotClearAutoTip);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809438)]
    public virtual extern void DuplicateItems([In] int lOrderID,
                                              [In] int nLocaleID, [In] bool bUseSecLang);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809439)]
    public virtual extern void SetOrderID([In] int lOrderID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809440)]
    public virtual extern void ClearDeliveryCharge();
    /// <summary>
    /// Unlike NewOrder, every field except the order type is passed as text, and all of them
    /// default. Named arguments are the practical way to set one field, for example
    /// UpdateOrderInfo(type, szCustomerID: "42"). Renaming a parameter here would break callers
    /// that use named arguments.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809441)]
    public virtual extern void UpdateOrderInfo(
      [In] EOrderType nOrderType,
      [In, MarshalAs(UnmanagedType.BStr)] string szDineInTableID = "",
      [In, MarshalAs(UnmanagedType.BStr)] string szCustomerID = "",
      [In, MarshalAs(UnmanagedType.BStr)] string szDeliveryCharge = "",
      [In, MarshalAs(UnmanagedType.BStr)] string szDeliveryComp = "",
      [In, MarshalAs(UnmanagedType.BStr)] string szBarTabName = "",
      [In, MarshalAs(UnmanagedType.BStr)] string szGuestNumber = "");
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809442)]
    public virtual extern void UpdateOrderTypePrices();
    /// <summary>
    /// The transaction wrapper goes in by ref alongside a float price, so the caller's reference
    /// may be replaced when the call returns.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809443)]
    public virtual extern void RefreshTransPrice(
      [In, Out, MarshalAs(UnmanagedType.Interface)] ref COrderTransaction oTrans,
      [In] float sCustomPrice);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809444)]
    public virtual extern void SetOrderDiscount([In] int lDiscountID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809445)]
    public virtual extern void RemoveOrderDiscount();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809446)]
    public virtual extern void SetItemBarcodeDiscount([In] int lDiscountID, [In] int lDiscountMenuItemID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809447)]
    public virtual extern void SetItemDiscount([In] int lDiscountID,
                                               [In] int nTransactionIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809448)]
    public virtual extern void RemoveItemDiscount([In] int nTransactionIndex);
    /// <summary>
    /// The amount goes in as a float with an approving employee ID. GetCashDiscountAmount below
    /// returns the amount as a string and GetCashDiscountEmpID returns the ID as an int, so a round
    /// trip changes the type.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809449)]
    public virtual extern void SetCashDiscountAmount([In] float sDiscountAmount, [In] int lApprovalEmployeeID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809450)]
    public virtual extern void RemoveCashDiscountAmount();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809451)]
    public virtual extern float GetAmountDue();
    /// <summary>
    /// Discounts are set with int IDs, but this getter and GetItemDiscountID return strings. A
    /// caller comparing them must convert, and the format of the returned text is decided by the
    /// component.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809452)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetOrderDiscountID();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809453)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetItemDiscountID([In] int lTransactionIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809454)]
    public virtual extern int GetCashDiscountEmpID();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809455)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetCashDiscountAmount();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809456)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetSurchargeID();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809457)]
    public virtual extern void SetSurcharge([In] int lSurchargeID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809458)]
    public virtual extern void RemoveSurcharge();
    /// <summary>
    /// Three of the four arguments are ref interface pointers. After the call, any of the split
    /// list, the unassigned transactions or the guest collection may refer to objects the component
    /// substituted.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809459)]
    public virtual extern void PerformSplitOrders(
      [In, Out, MarshalAs(UnmanagedType.Interface)] ref CListItems colSplitOrders,
      [In, Out, MarshalAs(UnmanagedType.Interface)] ref COrderTransactions objUnassignedTransactions,
      [In] bool bUseSecLang,
      [In, Out, MarshalAs(UnmanagedType.Interface)] ref VBA.Collection oGuests);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809462)]
    public virtual extern void UpdateEmployeeInfo([In] int lEmployeeID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809463)]
    public virtual extern void CombineOrder([In] int lCombinedFromOrderID, [In] int lEmployeeID);
    /// <summary>
    /// Has the same (int, float) shape as UpdateNewItemPrice further down, so swapping the two
    /// calls still compiles. Their DispIds differ, and so do the calls the component receives.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809464)]
    public virtual extern void AdjustItemPrice([In] int lTransactionIndex, [In] float sNewUnitPrice);
    /// <summary>
    /// GetLatestOrderStatus and GetOrderStatus are separate calls with distinct DispIds, and
    /// nothing on this side keeps their results in step.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809465)]
    public virtual extern EOrderStatus GetLatestOrderStatus();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809466)]
    public virtual extern EOrderStatus GetOrderStatus();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809467)]
    public virtual extern int GetEmployeeID();
    /// <summary>
    /// The gratuity percentage comes back as a string but is set through SetGratuityPercent with an
    /// int. The cash gratuity is likewise set as a float and read back as a string.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809468)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetGratuityPercent();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809469)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetCashGratuity();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809470)]
    public virtual extern float GetAllocatedGratuityAmt();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809471)]
    public virtual extern void SetGratuityPercent([In] int lPercent);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809472)]
    public virtual extern void RemoveGratuityPercent();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809473)]
    public virtual extern void SetCashGratuity([In] float sCashGratuity);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809474)]
    public virtual extern void RemoveCashGratuity();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809475)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetEmployeeName();
    /// <summary>
    /// The delivery charge and comp come back as text, while UpdateDeliveryCharge and
    /// GetOldDeliveryCharge further down use float. Callers mixing these calls must convert between
    /// the two.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809476)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetDeliveryCharge();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809477)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetDeliveryComp();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809478)]
    public virtual extern float GetCompableSubTotal();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809479)]
    public virtual extern float GetSubTotal();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809480)]
    public virtual extern void SetOrderStatus([In] EOrderStatus nOrderStatus);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809481)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetDriverEmployeeID();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809482)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetDriverDepartureTime();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809483)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetDriverArrivalTime();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809484)]
    public virtual extern void SetCustomerCredit([In] int lCreditID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809485)]
    public virtual extern void ClearCustomerCredit();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809486)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetCustomerCreditID();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809487)]
    public virtual extern float GetLiquorTaxRate();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809488)]
    public virtual extern float GetGSTTaxRate();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809489)]
    public virtual extern float GetLiquorTaxAmount();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809490)]
    public virtual extern float GetGSTAmountUsed();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809491)]
    public virtual extern bool GetBarTabPreAuthed();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809492)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetBarTabName();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809493)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetServerBankID();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809494)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetGuestNumber();
    /// <summary>
    /// Both flags are required.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809495)]
    public virtual extern void ClearOrder([In] bool bUseSecLang, [In] bool bSelLastChar);
    /// <summary>
    /// The result is a VBA Collection, so its items are read by index through that library's
    /// interface, and its indexes start at 1, not 0.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809496)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern VBA.Collection GetActiveOrderTransactionIndexes();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809497)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetTransactionMenuText(
      [In] int lIndex,
      [In] bool bUseSecLang,
      [In] bool bShowModifiers = false);
    /// <summary>
    /// Omitting the last two arguments sends a quantity of 1 and false for bOrderChild.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809498)]
    public virtual extern bool ReOrderItem([In] int lTransactionIndex, [In] float sCustomQty = 1, [In] bool bOrderChild = false);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809499)]
    public virtual extern void ReduceItem([In] int lTransactionIndex, [In] bool bClearAll = false);
    /// <summary>
    /// GetOrderTransactionsCollection and GetOrderTransactionObject both return COrderTransactions
    /// but have different DispIds. They are distinct calls, and this code does not show whether
    /// they return the same object.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809501)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern COrderTransactions GetOrderTransactionsCollection();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809502)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern COrderTransactions GetOrderTransactionObject();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809504)]
    public virtual extern void SplitItemQty([In] int lTransIndex, [In] int lNewSplitQty,
                                            [In] bool bAfter = true);
    /// <summary>
    /// Both parameters are optional ref interfaces without a DefaultParameterValue.
    /// IDispatchConstant marks their omitted default as a null dispatch pointer. Any object the
    /// component writes into them reaches the caller only when a variable is passed.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809505)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern COrderTransactions GetEachOrderedItem(
      [In, Out, Optional, MarshalAs(UnmanagedType.Interface), IDispatchConstant] ref COrderTransactions oSubjectTransactions,
      [In, Out, Optional, MarshalAs(UnmanagedType.Interface), IDispatchConstant] ref COrderTransaction oSingleTransaction);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809506)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetMenuItemText([In] int lMenuItemID);
    /// <summary>
    /// Both arguments are ref interface pointers, so the caller's references to the source
    /// transaction and the target collection may be replaced on return.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809507)]
    public virtual extern void AddOrderTransaction([In, Out, MarshalAs(UnmanagedType.Interface)] ref COrderTransaction TransactionFrom,
                                                   [In, Out, MarshalAs(UnmanagedType.Interface)] ref COrderTransactions TransactionTo);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809508)]
    public virtual extern void SetSpecificCustomerName([In, MarshalAs(UnmanagedType.BStr)] string szName);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809509)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetSpecificCustomerName();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809510)]
    public virtual extern int GetTotalModifiersByTransIndex([In] int lTransIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809511)]
    public virtual extern int GetOrderTransactionsCount();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809512)]
    public virtual extern bool VoidBlankOrderAfterSplit([In] int lEmployeeID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809513)]
    public virtual extern bool IsTransactionAlreadySaved([In] int lTransactionIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809514)]
    public virtual extern bool IsTableHibachi();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809515)]
    public virtual extern void SetDineInTableID([In] int lTableID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809516)]
    public virtual extern int GetDineInTableID();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809517)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetDineInTableName();
    /// <summary>
    /// Unlike most methods here, the quantity comes before the transaction index. Because an int
    /// converts implicitly to float, UpdateItemQty(5, 2) compiles and sends quantity 5 for index 2,
    /// so swapped arguments go unnoticed at compile time.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809518)]
    public virtual extern void UpdateItemQty([In] float sQty, [In] int lTransactionIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809519)]
    public virtual extern bool DeleteOrderedItem([In] int lTransactionIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809520)]
    public virtual extern void UpdateNewItemPrice([In] int lTransactionIndex, [In] float sNewPrice);
    /// <summary>
    /// The seat number travels as text and is keyed by transaction index. GetSeatNumber below reads
    /// it back the same way.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809521)]
    public virtual extern void SetSeatNumber([In] int lTransactionIndex, [In, MarshalAs(UnmanagedType.BStr)] string szSeatNumber);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809522)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetSeatNumber([In] int lTransactionIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809523)]
    public virtual extern bool IsLastEntryBarItem();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809524)]
    public virtual extern EModifierTypes GetDefaultModifierType();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809525)]
    public virtual extern bool HasSubItemOrdered(
      [In] int lTopLevelMenuItem);
    /// <summary>
    /// The default must match the interface declaration exactly, so both places must change
    /// together.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809526)]
    public virtual extern int GetButtonColor(
      [In] int lMenuItemID, [In] int lDefaultColor = -2147483633);
    /// <summary>
    /// The enum here is EOrderTypeNew, not the EOrderType used by NewOrder and GetOrderType.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809527)]
    public virtual extern void SetDefaultOEType([In] EOrderTypeNew lDefaultOEType, [In] int lDefaultEmpID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809528)]
    public virtual extern void PrepareSameNewOrder([In] bool bUseSecLang);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809529)]
    public virtual extern void UpdateOrderDateTimeEx();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809530)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetSelectedModifiers(
      [In] int lTransactionIndex,
      [In] bool bUseSecLang);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809531)]
    public virtual extern bool IsMenuItemValid([In] int lMenuItemID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809532)]
    public virtual extern bool IsGuestCheckPrinted();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809533)]
    public virtual extern void MakeOrderTaxExempt([In] bool bUpdateReceipt = true);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809534)]
    public virtual extern void MakeOrderNonTaxExempt([In] bool bUpdateReceipt = true);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809535)]
    public virtual extern bool HasSalesTaxGSTTax();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809537)]
    public virtual extern void SetGuestCheckPrintedStatus([In] bool vData);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809538)]
    public virtual extern bool OrderNeedPrint();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809539)]
    public virtual extern bool GetOrderAlreadyPrinted();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809540)]
    public virtual extern void SetBarTabPreAuth([In] bool bBarTabPreAuth);
    /// <summary>
    /// A DateTime argument is marshalled as an OLE Automation DATE, a double. GetOrderDateTime
    /// above returns a string instead, so reading the value back requires parsing.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809541)]
    public virtual extern void SetOrderDateTime([In] DateTime vData);
    /// <summary>
    /// Unlike the other setters, this one returns a value: a VARIANT converted to a managed object.
    /// An empty VARIANT arrives as null, so the result needs a type check before use.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809542)]
    [return: MarshalAs(UnmanagedType.Struct)]
    public virtual extern Object SetOrderAlreadyPrinted([In] bool bPrinted);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809543)]
    public virtual extern void UpdateDeliveryCharge([In] float sChange);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809544)]
    public virtual extern float GetOldDeliveryCharge();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809545)]
    public virtual extern int GetTotalItemsCount();
    /// <summary>
    /// Returns an int, while the two methods after it take float quantities.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809546)]
    public virtual extern int PastriesTax2ExemptLogic();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809547)]
    public virtual extern void MakeTransPSTNotTaxed([In] float sTotalPastryQty);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809548)]
    public virtual extern void MakeTransPSTTaxable([In] float sPastriesQty);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809549)]
    public virtual extern bool TransactionHasDiscount();
    /// <summary>
    /// PerformEvenSplit takes only a check count. PerformSpecificAmountSplit further down takes a
    /// float percentage and also returns a guest count through its ref int.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809551)]
    public virtual extern void PerformEvenSplit([In] int lTotalChecks);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809552)]
    public virtual extern EHBStyles GetHBStyle();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809553)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetHBBridgeTo();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809554)]
    public virtual extern int GetHBBridgeSeats();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809555)]
    public virtual extern int GetHBLeftSeats();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809556)]
    public virtual extern int GetHBTopSeats();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809557)]
    public virtual extern int GetHBBottomSeats();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809558)]
    public virtual extern int GetHBRightSeats();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809559)]
    public virtual extern bool GetHBBridgedStatus();
    /// <summary>
    /// Has the same single-int signature as SetCustomerID below but a different DispId, so choosing
    /// between the two is a decision about which call the component receives.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809560)]
    public virtual extern void SetCustomerIDNoVIPDiscount([In] int lCustomerID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809561)]
    public virtual extern void SetCustomerID([In] int lCustomerID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809562)]
    public virtual extern bool OrderHasNegativeUnitPrice();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809563)]
    public virtual extern void PrintPizzaLabels([In] bool bReprint = false);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809568)]
    public virtual extern bool HasPizzaLabels();
    /// <summary>
    /// lOrigGuestCount is both input and output. The caller's value goes in, and the component's
    /// value replaces it on return.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809569)]
    public virtual extern void PerformSpecificAmountSplit([In] float sSplitPercent, [In] bool bCreateAsNew, [In, Out] ref int lOrigGuestCount);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809570)]
    public virtual extern bool OrderHasNoSeatAssigned();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809571)]
    public virtual extern void SetBarTabName([In, MarshalAs(UnmanagedType.BStr)] string szName);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809572)]
    public virtual extern void RushOrder();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809573)]
    public virtual extern void FireTable();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809574)]
    public virtual extern bool GetFiredStatus();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809576)]
    public virtual extern int GetTableMaxGuests();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809577)]
    public virtual extern void AddDBLTRPAdditionalToExtPrice([In] float sAdditional);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809578)]
    public virtual extern void SetGuestNumber([In, MarshalAs(UnmanagedType.BStr)] string szValue);
    /// <summary>
    /// Returns the same CListItems type that PerformSplitOrders takes by ref, as a wrapper that is
    /// null if the component returns no object.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809579)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern CListItems LoadOrderedItems();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809580)]
    public virtual extern int GetTransactionID([In] int lTransactionIndex);
    /// <summary>
    /// Besides the returned collection, this call can report through five ref parameters: three int
    /// indexes, the SmartPrinting flag and the collection passed in. The caller must supply
    /// variables for all of them.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809585)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern COrderTransactions GetGroupedFireHoldTransactions(
      [In, Out, MarshalAs(UnmanagedType.Interface)] ref COrderTransactions colTrans,
      [In] bool barChit,
      [In] int lLangID,
      [In] bool bUse2Lines,
      [In] bool bUseSecLang,
      [In, Out] ref int lFireIndex,
      [In, Out] ref int lHoldIndex,
      [In, Out] ref int lVoidIndex,
      [In, Out] ref bool SmartPrinting);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809586)]
    public virtual extern bool DrinkPolicySatisfied();
    /// <summary>
    /// Both arrays cross as VARIANTs. A managed array placed in the object is marshalled as a
    /// SAFEARRAY inside the VARIANT, and the component's replacement value comes back in the same
    /// variables.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809588)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern VBA.Collection GetPerSeatOrderTransactions([In, Out, MarshalAs(UnmanagedType.Struct)] ref object vSeatArray, [In, Out, MarshalAs(UnmanagedType.Struct)] ref object vPercentArray);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809590)]
    public virtual extern void UpdateGuestReceipt();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809591)]
    public virtual extern int GetTransWithModTemplateCount();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809592)]
    public virtual extern void MoveTransToLastPosition([In] int lOrigTransIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809593)]
    public virtual extern bool BarTabPreAuthLimitReached();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809594)]
    public virtual extern bool IsOrderChanged();
    /// <summary>
    /// tabPanel and tabIndex are optional ref parameters without declared defaults, while lstList
    /// and totalLabel are required dispatch objects.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809595)]
    public virtual extern void ListOrderedItemsPPC(
      [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object lstList,
      [In, Out, MarshalAs(UnmanagedType.IDispatch)] ref object totalLabel,
      [In, Out, Optional, MarshalAs(UnmanagedType.IDispatch)] ref object tabPanel,
      [In, Out, Optional] ref int tabIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809596)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetOrderedItemDetail([In] int lTransactionIndex);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809597)]
    public virtual extern void UpdateDineInTable([In, MarshalAs(UnmanagedType.BStr)] string szDineInTableID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809598)]
    public virtual extern void UpdateDineInGuests([In, MarshalAs(UnmanagedType.BStr)] string szGuests);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809599)]
    public virtual extern void UpdateCustomerName([In, MarshalAs(UnmanagedType.BStr)] string szName);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809600)]
    public virtual extern void UpdateServerEmployeeID([In] int lEmployeeID);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809601)]
    [return: MarshalAs(UnmanagedType.BStr)]
    public virtual extern string GetOrderHoldInfo();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809602)]
    public virtual extern void RecalcAllLineTotalAndTaxes();
    /// <summary>
    /// The pager number is set as an int, removed with RemovePagerNumber and read back with
    /// GetPagerNumber.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809603)]
    public virtual extern void SetPagerNumber([In] int lPagerNumber);
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809604)]
    public virtual extern void RemovePagerNumber();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809605)]
    public virtual extern int GetPagerNumber();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809606)]
    public virtual extern void DoPagingLogic();
    /// <summary>
    /// Returns the order header as a separate COM wrapper. It is null if the component returns no
    /// object.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809611)]
    [return: MarshalAs(UnmanagedType.Interface)]
    public virtual extern COrderHeader GetOrderHeader();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809613)]
    public virtual extern bool IsAutoGratuity();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809614)]
    public virtual extern void ClearAutoGratuityTag();
    /// <summary>
    /// The reroute number is read and written as a plain int pair, GetRerouteNumber and
    /// SetRerouteNumber, with consecutive DispIds.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809615)]
    public virtual extern int GetRerouteNumber();
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809616)]
    public virtual extern void SetRerouteNumber([In] int lRerouteNumber);
    /// <summary>
    /// Adding a member means appending it to both the interface and this class, in type library
    /// order, with a matching DispId.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall), DispId(1610809617)]
    public virtual extern bool HasNewItems();
    #endregion
  }
}
