/*
 * Turns one online order, given as DataSets, into a saved point-of-sale order through late-bound
 * COM calls, then reports the outcome through processCommand. The entry method maps online item
 * and add-on IDs to POS IDs via the POSMapping table and resolves pizza-position and option
 * modifiers against the database. It then inserts pizza-position header rows and feeds items,
 * notes and modifiers to the order-entry object before saving. The mapping steps rewrite the
 * caller's order DataSet in place and cache IDs in the caller's configuration DataSet, and later
 * steps read both, so their order matters. Results come back as "Success" or "Failed" strings.
 */
using System;
using System.Windows.Forms;
using System.Data;
using System.Collections.Specialized;
using System.Security.Cryptography;
using System.Reflection;
using System.Data.Odbc;
using System.Configuration;

namespace OnlineOrderProcessing
{
    /// <summary>
    /// Instance fields carry the state of the order in progress and are overwritten by each call to
    /// the entry method. menuItemId, ds, dtFilter and dvFilter are reused across its steps rather
    /// than passed along.
    /// </summary>
    public class Orders
    {
        NameValueCollection nvc = new NameValueCollection();
        /// <summary>
        /// Used only where a newly resolved pizza-position modifier ID is written back to the
        /// configuration file, through EncryptTable and GetDataStartupPath.
        /// </summary>
        PAppOnlineConfiguration.CommonClass1 clsCC = new PAppOnlineConfiguration.CommonClass1();
        CommonFunctions clsCF = new CommonFunctions();
        /// <summary>
        /// Created at the start of each entry call and set to null in its finally block. Every
        /// outcome report to PostUrl goes through its processCommand with a code (24, 28 or 30),
        /// the online order ID and a status string.
        /// </summary>
        PAppOnlineConfiguration.PCLCMD_setPOSMessages objPCL;
        /// <summary>
        /// Set per item by the item loop. After the loop, menuItemId still holds the last item's
        /// POS ID, which the special-instructions fallback uses to borrow a category and group.
        /// </summary>
        string orderItemId;
        string finalMess;
        short menuItemId;
        float OrderQty;
        /// <summary>
        /// Working copy of the order for reads of the Order row. It is replaced by a copy of the
        /// mapped order once ID mapping succeeds.
        /// </summary>
        DataSet ds;
        /// <summary>
        /// Copy of the configuration that goes through EncryptTable and is written to disk, so the
        /// caller's dsConfig keeps plain values in memory.
        /// </summary>
        DataSet dsConCopy;
        /// <summary>
        /// Filtered add-ons of the item being added, rebuilt on each pass of the item loop.
        /// </summary>
        DataTable dtFilter;
        DataView dvFilter;

        /// <summary>
        /// Builds, saves and reports one POS order. It picks the employee and works out the order
        /// and hold times from the due type. It then starts the order with fees, tip, name,
        /// customer, status and times, maps item and add-on IDs, adds items with notes and
        /// modifiers in silent mode, adds order-level special instructions, applies discounts and
        /// saves. It returns "Success" only after SaveOrder returns true, the result is reported
        /// and the OrderInfo row is written. Mapping failures, unsupported due types, a false save
        /// and caught exceptions are reported and return "Failed".
        /// </summary>
        public string talsaTiaAldeloNewOrder(string PostUrl,
            Int16 newCustID, BRASARA.EOrderType eOrderType, BRASARA.EPaymentTypes ePayType,
            DataSet dsOrderDetails, DataSet dsConfig, DataSet dsMappingXML, string AutoConfirm, string SplInstrIncreased)
        {
            // Lets the finally block turn silent mode off only when this call turned it on. It
            // stays false on the early returns before the item loop.
            bool isSilent = false;
            try
            {
                #region Local Variables
                object oe;
                string splInstruction = "";
                int empId = 0;
                int custPriceIndicator = 0;
                float mfusPrice = 0;
                string dueInfo = "", dueInfoDate = "", holdOrderInfoDateAndTime = "";
                double Delay = 0;
                DateTime tempDateTime;
                float srvcFee = 0;
                float surChgFee = 0;
                #endregion Local Variable Declaration End

                #region Convert EnumTypes

                // Most steps below are late-bound InvokeMember calls on this object with
                // positional arguments. Return values are read only from MenuItemIncrement,
                // GetLastTransactionIndex, SaveOrder, GetOrderID and GetOrderHeader; the rest are
                // ignored.
                oe = CommonFunctions.InstantiateCOMObject("BRASARA.COrderEntry", null);
                #endregion

                finalMess = "";
                string NotifyMess = "";

                objPCL = new PAppOnlineConfiguration.PCLCMD_setPOSMessages();
                ds = new DataSet();
                // Reads of the Order row use this copy. The mapping steps further down edit
                // dsOrderDetails itself and then refresh ds from it.
                ds = dsOrderDetails.Copy();

                clsCF.DoAldeloValidations(ds);

                #region Setting Payment Type Of Order
                // Chooses the employee ID passed to NewOrder and to both discount calls. The five
                // POS credit-card payment types use OnlinePaidEmployeeID only when the order's
                // ValidationAtSite reads "true" in any case, and OnlineEmployeeID otherwise.
                // ptOnlyCreditCard and ptCreditCardCash use OnlineEmployeeID, and every other type
                // keeps empId at 0. Convert.ToInt16 throws for a value outside -32768 to 32767,
                // which ends in the catch below.
                if (ePayType == BRASARA.EPaymentTypes.ptPOSCreditCard || ePayType == BRASARA.EPaymentTypes.ptPOSCreditCardCash ||
                    ePayType == BRASARA.EPaymentTypes.ptPOSCreditCardCheck || ePayType == BRASARA.EPaymentTypes.ptOnlyPOSCreditCardCheck ||
                    ePayType == BRASARA.EPaymentTypes.ptOnlyPOSCreditCard)
                {
                    if (ds.Tables["Order"].Columns.Contains("ValidationAtSite") && !string.IsNullOrEmpty(Convert.ToString(ds.Tables["Order"].Rows[0]["ValidationAtSite"])))
                    {
                        if (ds.Tables["Order"].Rows[0]["ValidationAtSite"].ToString().ToLower().Equals("true"))
                        {
                            empId = Convert.ToInt16(dsConfig.Tables["EmployeeFiles"].Rows[0]["OnlinePaidEmployeeID"].ToString());
                        }
                        else
                        {
                            empId = Convert.ToInt16(dsConfig.Tables["EmployeeFiles"].Rows[0]["OnlineEmployeeID"].ToString());
                        }
                    }
                    else
                    {
                        empId = Convert.ToInt16(dsConfig.Tables["EmployeeFiles"].Rows[0]["OnlineEmployeeID"].ToString());
                    }
                }
                else
                {
                    if (ePayType == BRASARA.EPaymentTypes.ptOnlyCreditCard || ePayType == BRASARA.EPaymentTypes.ptCreditCardCash)
                    {
                        empId = Convert.ToInt16(dsConfig.Tables["EmployeeFiles"].Rows[0]["OnlineEmployeeID"].ToString());
                    }
                }
                #endregion

                // A CustomerPrice of -1 makes every item go in with price -1 instead of its
                // UnitPrice. Any other value passes the online UnitPrice.
                custPriceIndicator = Convert.ToInt16(dsConfig.Tables["PriceIndicator"].Rows[0]["CustomerPrice"].ToString());

                mfusPrice = 0;

                #region Fetching Due Info
                dueInfo = "";
                dueInfoDate = "";
                holdOrderInfoDateAndTime = "";

                // Without a due column, dueInfo stays empty, which matches none of the three
                // supported values and fails the order below.
                if (ds.Tables["Order"].Columns.Contains("due"))
                    dueInfo = ds.Tables["Order"].Rows[0]["due"].ToString().ToUpper();

                // ASAP and LATER TODAY both stamp the order with the current time; only ASAP
                // leaves the hold time empty.
                if (dueInfo.ToUpper() == "ASAP")
                {
                    dueInfoDate = DateTime.Now.ToString("MM/dd/yyyy h:mm:s tt");
                    holdOrderInfoDateAndTime = "";
                }
                else
                {
                    if (dueInfo.ToUpper() == "LATER TODAY")
                    {
                        dueInfoDate = DateTime.Now.ToString("MM/dd/yyyy h:mm:s tt");

                        // With a non-empty Delay, the hold time is the due date and time minus
                        // Delay minutes, written in the current culture's default DateTime format.
                        // For example, 6:30 PM with Delay 20 gives 6:10 PM. Without a Delay, the
                        // stored date and time strings are joined by a space and passed unchanged.
                        if (dsConfig.Tables.Contains("DueOrder") && !string.IsNullOrEmpty(Convert.ToString(dsConfig.Tables["DueOrder"].Rows[0]["Delay"])))
                        {
                            Delay = Convert.ToDouble(dsConfig.Tables["DueOrder"].Rows[0]["Delay"]);
                            tempDateTime = Convert.ToDateTime(ds.Tables["Order"].Rows[0]["DueOnDateforRest"].ToString() + " " + ds.Tables["Order"].Rows[0]["DueOnTimeforRest"].ToString());
                            holdOrderInfoDateAndTime = Convert.ToString(tempDateTime.AddMinutes(-Delay));
                        }
                        else
                        {
                            holdOrderInfoDateAndTime = ds.Tables["Order"].Rows[0]["DueOnDateforRest"].ToString() + " " + ds.Tables["Order"].Rows[0]["DueOnTimeforRest"].ToString();
                        }

                    }
                    else
                    {
                        if (dueInfo.ToUpper() == "FUTURE ORDER")
                        {
                            // Unlike the other types, the order date here is the due date alone,
                            // without a time.
                            dueInfoDate = ds.Tables["Order"].Rows[0]["DueOnDateforRest"].ToString();

                            if (dsConfig.Tables.Contains("DueOrder") && !string.IsNullOrEmpty(Convert.ToString(dsConfig.Tables["DueOrder"].Rows[0]["Delay"])))
                            {
                                Delay = Convert.ToDouble(dsConfig.Tables["DueOrder"].Rows[0]["Delay"]);
                                tempDateTime = Convert.ToDateTime(ds.Tables["Order"].Rows[0]["DueOnDateforRest"].ToString() + " " + ds.Tables["Order"].Rows[0]["DueOnTimeforRest"].ToString());
                                holdOrderInfoDateAndTime = Convert.ToString(tempDateTime.AddMinutes(-Delay));
                            }
                            else
                            {
                                holdOrderInfoDateAndTime = ds.Tables["Order"].Rows[0]["DueOnDateforRest"].ToString() + " " + ds.Tables["Order"].Rows[0]["DueOnTimeforRest"].ToString();
                            }
                        }
                        else
                        {
                            // Any other due value, including an empty one, is reported with code
                            // 30 and returns before NewOrder is called.
                            NotifyMess = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because Due On : " + dueInfo.ToUpper() + " : Is Not Supported";
                            objPCL.processCommand(PostUrl, 30,
                              NotifyMess, long.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                            clsCF.WriteLog(NotifyMess);
                            return "Failed";
                        }
                    }
                }
                #endregion Fetch Due Info End

                #region Fetching RestSrvcFee And SurChgAmt

                // SurChgAmt is read only when RestSrvcFee exists. An order with a surcharge column
                // but no service fee column goes in with both at 0.
                if (ds.Tables["Order"].Columns.Contains("RestSrvcFee"))
                {
                    srvcFee = float.Parse(ds.Tables["Order"].Rows[0]["RestSrvcFee"].ToString());
                    // The surcharge is read from SurChgAmt, and is 0 when the order has none.
                    surChgFee = ds.Tables["Order"].Columns.Contains("SurChgAmt") ? float.Parse(ds.Tables["Order"].Rows[0]["SurChgAmt"].ToString()) : 0;
                }
                else
                {
                    srvcFee = 0;
                    surChgFee = 0;
                }
                #endregion

                // Arguments are positional: eOrderType first, empId second, newCustID fifth, the
                // service fee sixth and the surcharge seventh. The return value is not checked.
                Object[] params_NewOrder = new object[9] { eOrderType, empId, false, 0, newCustID,srvcFee,surChgFee,"","" };
                object Call_NewOrder = oe.GetType().InvokeMember("NewOrder", BindingFlags.InvokeMethod, null, oe, params_NewOrder);

                // Passed as the last argument of every MenuItemIncrement call, including the one
                // for the special-instructions item.
                Object outTran = CommonFunctions.InstantiateCOMObject("BRASARA.COrderTransaction", null);

                if (ds.Tables["Order"].Columns.Contains("TipAmt"))
                {
                    // The TipAmt cell goes to the COM call as it is, without parsing.
                    Object[] params_SetCashGratuity = new Object[1] { ds.Tables["Order"].Rows[0]["TipAmt"] };
                    object Call_SetCashGratuity = oe.GetType().InvokeMember("SetCashGratuity", BindingFlags.InvokeMethod, null, oe, params_SetCashGratuity);
                }

                // Only an explicit "false" in any case names the order by its confirmation code;
                // for code AB12 the name is "[Online] [Conf Code: AB12]". An empty or other
                // AutoConfirm value makes no SetSpecificCustomerName call.
                if (!string.IsNullOrEmpty(AutoConfirm) && AutoConfirm.ToUpper() == "FALSE")
                {
                    if (ds.Tables["Order"].Columns.Contains("ConfirmationCode"))
                    {
                        string custName = "[Online] [Conf Code: " + ds.Tables["Order"].Rows[0]["ConfirmationCode"] + "]";

                        Object[] params_SetSpecificCustomerName = new object[1] { custName };
                        object Call_SetSpecificCustomerName = oe.GetType().InvokeMember("SetSpecificCustomerName", BindingFlags.InvokeMethod, null, oe, params_SetSpecificCustomerName);
                    }
                }

                Object[] params_SetCustomerID = new object[1] { newCustID };
                object Call_SetCustomerID = oe.GetType().InvokeMember("SetCustomerID", BindingFlags.InvokeMethod, null, oe, params_SetCustomerID);


                // Status, order time and hold time are set after the customer. The two times are
                // the strings built in the due-info block.
                Object[] params_SetOrderStatus = new object[1] { BRASARA.EOrderStatus.osXMLDelayedOrder };
                object Call_SetOrderStatus = oe.GetType().InvokeMember("SetOrderStatus", BindingFlags.InvokeMethod, null, oe, params_SetOrderStatus);
                
                Object[] params_SetOrderDateTime = new object[1] { dueInfoDate };
                object Call_SetOrderDateTime = oe.GetType().InvokeMember("SetOrderDateTime", BindingFlags.InvokeMethod, null, oe, params_SetOrderDateTime);

                Object[] params_SetHoldOrderInfo = new object[1] { holdOrderInfoDateAndTime };
                object Call_SetHoldOrderInfo = oe.GetType().InvokeMember("SetHoldOrderInfo", BindingFlags.InvokeMethod, null, oe, params_SetHoldOrderInfo);

                #region Replacing MenuItemID & MenuAddOnOptionId

                // The mapping rewrites MenuItemId in dsOrderDetails, not in ds. NewOrder has
                // already run by now, but on a mapping failure SaveOrder is never called.
                string itemMappingError = GetAldeloMenuItemIds(ref dsOrderDetails, ref dsMappingXML);
                if (itemMappingError != "")
                {
                    objPCL.processCommand(PostUrl, 24,
                        itemMappingError, long.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                    clsCF.WriteLog(itemMappingError);
                    finalMess = "Failed";
                    return finalMess;
                }


                // Keep these three steps in this order. Add-on mapping looks up the parent item's
                // price by its already mapped POS ID, and it caches pizza-position modifier IDs in
                // dsConfig that InsertRowInMenuModifier then copies into its header rows. Header
                // insertion runs before the add-on error check, so it also runs on orders that
                // then fail.
                string addOnMappingError = GetAldeloMenuAddOnOptionId(ref dsOrderDetails, ref dsMappingXML, dsConfig);
                InsertRowInMenuModifier(ref dsOrderDetails, dsConfig);
                if (addOnMappingError != "")
                {
                    objPCL.processCommand(PostUrl, 24,
                        addOnMappingError, long.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                    clsCF.WriteLog(addOnMappingError);
                    finalMess = "Failed";
                    return finalMess;
                }
                // ds is refreshed from the mapped dsOrderDetails, so the Order reads below see the
                // same data the item loop uses.
                ds = null;
                ds = dsOrderDetails.Copy();
                #endregion

                // The POS is kept silent while items, notes and modifiers are added. The finally
                // block turns it back on when an exception ends the item loop.
                clsCF.MakeApplicationSilent(true);
                isSilent = true;

                #region Increment MenuItems and MenuAddOnOptions

                // Order-level special instructions are added inside this block too, so an order
                // without an OrderItem table gets none.
                if (dsOrderDetails.Tables.Contains("OrderItem"))
                {
                    foreach (DataRow dr in dsOrderDetails.Tables["OrderItem"].Rows)
                    {
                        orderItemId = dr["OrderItemId"].ToString();
                        // The mapped POS ID must parse as a short. A larger value throws and ends
                        // in the catch, and the finally block then resets silent mode.
                        menuItemId = short.Parse(dr["MenuItemId"].ToString());
                        OrderQty = float.Parse(dr["OrderQty"].ToString());
                        
                        // UnitPrice is parsed as a float only when CustomerPrice isn't -1.
                        if (custPriceIndicator == -1)
                            mfusPrice = -1;
                        else
                            mfusPrice = float.Parse(dr["UnitPrice"].ToString());

                        // With SplInstrIncreased "yes" in any case, a note of 255 characters or
                        // more becomes its first 251 characters plus "...", 254 in all. Otherwise
                        // a note of 40 or more becomes its first 36 plus "...", 39 in all, so a
                        // 50-character note ends up 39 characters long.
                        if (dsOrderDetails.Tables["OrderItem"].Columns.Contains("SpecialInstructions"))
                        {
                            splInstruction = dr["SpecialInstructions"].ToString();
                            if (SplInstrIncreased.ToLower() == "yes")
                            {
                                if (splInstruction.Length >= 255)
                                {
                                    splInstruction = splInstruction.Substring(0, 251);
                                    splInstruction += "...";
                                }
                            }
                            else
                            {
                                if (splInstruction.Length >= 40)
                                {
                                    splInstruction = splInstruction.Substring(0, 36);
                                    splInstruction += "...";
                                }
                            }
                        }

                        // The person's name is appended after the first cut, and the result is cut
                        // again by the same rule. A 30-character note, ": " and a 12-character
                        // name make 44 characters, which become 39. Without a SpecialInstructions
                        // column the name alone is the note.
                        if (dsOrderDetails.Tables["OrderItem"].Columns.Contains("NameOfThePerson"))
                        {
                            if (dsOrderDetails.Tables["OrderItem"].Columns.Contains("SpecialInstructions"))
                                splInstruction = splInstruction + ": " + dr["NameOfThePerson"].ToString();
                            else
                                splInstruction = dr["NameOfThePerson"].ToString();

                            if (SplInstrIncreased.ToLower() == "yes")
                            {
                                if (splInstruction.Length >= 255)
                                {
                                    splInstruction = splInstruction.Substring(0, 251);
                                    splInstruction += "...";
                                }
                            }
                            else
                            {
                                if (splInstruction.Length >= 40)
                                {
                                    splInstruction = splInstruction.Substring(0, 36);
                                    splInstruction += "...";
                                }
                            }
                        }

                        // The POS item ID goes first, OrderQty fourth and the price eighth. The
                        // result is parsed with bool.Parse, so it must print as "True" or "False".
                        Object[] params_MenuItemIncrement = new object[9] { menuItemId, 0, false, OrderQty, true,"",0,mfusPrice, outTran };
                        object Call_MenuItemIncrement = oe.GetType().InvokeMember("MenuItemIncrement", BindingFlags.InvokeMethod, null, oe, params_MenuItemIncrement);

                        // A false increment adds nothing else for this item. After a true one, the
                        // note goes on whatever index GetLastTransactionIndex reports, and
                        // SetShortNote is called even when the note is empty.
                        if (bool.Parse(Call_MenuItemIncrement.ToString()))
                        {
                            Object[] params_GetLastTransactionIndex = new object[0] { };
                            object Call_GetLastTransactionIndex = oe.GetType().InvokeMember("GetLastTransactionIndex", BindingFlags.InvokeMethod, null, oe, params_GetLastTransactionIndex);

                            Object[] params_SetShortNote = new object[2] { int.Parse(Call_GetLastTransactionIndex.ToString()), splInstruction };
                            object Call_SetShortNote = oe.GetType().InvokeMember("SetShortNote", BindingFlags.InvokeMethod, null, oe, params_SetShortNote);

                            Object[] params_UpdateGuestReceipt = new object[0] { };
                            object Call_UpdateGuestReceipt = oe.GetType().InvokeMember("UpdateGuestReceipt", BindingFlags.InvokeMethod, null, oe, params_UpdateGuestReceipt);
                        }

                        // A failed increment adds no modifiers, since the last transaction is
                        // then the previous item's.
                        if (bool.Parse(Call_MenuItemIncrement.ToString()) && dsOrderDetails.Tables.Contains("MenuAddOnOption"))
                        {
                            // Copying and filtering keep the table's row order, so this item's
                            // add-ons come in the order InsertRowInMenuModifier left them, with
                            // header rows where that method placed them.
                            dtFilter = dsOrderDetails.Tables["MenuAddOnOption"].Copy();
                            dvFilter = new DataView(dtFilter, "OrderItemId='" + orderItemId + "'", "", DataViewRowState.CurrentRows);
                            dtFilter = null;
                            dtFilter = dvFilter.ToTable();

                            foreach (DataRow drAddonOption in dtFilter.Rows)
                            {
                                // Empty IDs are skipped. They come from header rows whose
                                // configured position ID is empty, and from add-ons the mapping
                                // left without an ID, such as a default add-on PrintDefault
                                // rejected or an option modifier that could not be resolved.
                                if (!string.IsNullOrEmpty(drAddonOption["MenuAddOnOptionId"].ToString()))
                                {
                                    //for modifier
                                    Object[] params_GetLastTransactionIndex1 = new object[0] { };
                                    object Call_GetLastTransactionIndex1 = oe.GetType().InvokeMember("GetLastTransactionIndex", BindingFlags.InvokeMethod, null, oe, params_GetLastTransactionIndex1);

                                    
                                    // The index is fetched again before each modifier. The ID must
                                    // parse as an int, and an empty AddOnOptionAmt is sent as
                                    // "0.00", any other value as its string.
                                    Object[] params_AddModifierToTransaction = new object[4] { int.Parse(Call_GetLastTransactionIndex1.ToString()),
                                             int.Parse(drAddonOption["MenuAddOnOptionId"].ToString()), 
                                             string.IsNullOrEmpty(Convert.ToString(drAddonOption["AddOnOptionAmt"])) ? "0.00" : drAddonOption["AddOnOptionAmt"].ToString(),
                                             false
                                             };
                                    object Call_AddModifierToTransaction = oe.GetType().InvokeMember("AddModifierToTransaction", BindingFlags.InvokeMethod, null, oe, params_AddModifierToTransaction);

                                    Object[] params_UpdateGuestReceipt1 = new object[0] { };
                                    object Call_UpdateGuestReceipt1 = oe.GetType().InvokeMember("UpdateGuestReceipt", BindingFlags.InvokeMethod, null, oe, params_UpdateGuestReceipt1);
                                }
                            }
                        }
                    }//foreach item End


                    string specialInstructions = string.Empty;

                    // The order note starts from the Order row's SpecialInstructions when that
                    // column exists, and stays empty otherwise.
                    if (ds.Tables["Order"].Columns.Contains("SpecialInstructions"))
                    {
                        specialInstructions = ds.Tables["Order"].Rows[0]["SpecialInstructions"].ToString();
                    }

                    // A LookupPaymentTypeId of "11" appends "HA#:" and CCNumber with no separator,
                    // so the note can be non-empty even without SpecialInstructions.
                    if (Convert.ToString(ds.Tables["Order"].Rows[0]["LookupPaymentTypeId"]).Equals("11"))
                    {
                        specialInstructions = specialInstructions + "HA#:" + ds.Tables["Order"].Rows[0]["CCNumber"].ToString();
                    }

                    if (!string.IsNullOrEmpty(specialInstructions))
                    {
                        // Each pass looks up the *SPECIAL INSTRUCTIONS* menu item. When it is
                        // found, the note goes on it and the loop ends. When it is not found, the
                        // item is created in the category and group of the last ordered item and
                        // the lookup runs again. If that last item lacks either ID, the loop logs
                        // and ends with no note added.
                        while (true)
                        {
                            string sql_SplInstr = "Select MenuItemID from MenuItems where MenuItemText = '*SPECIAL INSTRUCTIONS*'";
                            DataSet ds_Special = clsCF.dsQueryResult(sql_SplInstr);
                            // A result with no tables counts as no match. When several items share
                            // the text, the first row's ID is used.
                            if (ds_Special.Tables.Count > 0)
                            {
                                string sysItemID = ds_Special.Tables["DataRow"].Rows[0]["MenuItemID"].ToString();
                                // The order note is cut by the same 254-or-39-character rule as
                                // the item notes.
                                if (SplInstrIncreased.ToLower() == "yes")
                                {
                                    if (specialInstructions.Length >= 255)
                                    {
                                        specialInstructions = specialInstructions.Substring(0, 251);
                                        specialInstructions += "...";
                                    }
                                }
                                else
                                {
                                    if (specialInstructions.Length >= 40)
                                    {
                                        specialInstructions = specialInstructions.Substring(0, 36);
                                        specialInstructions += "...";
                                    }
                                }
                                AddSpecialInstructions(specialInstructions, Convert.ToInt32(sysItemID), oe, outTran);
                                break;
                            }
                            else
                            {
                                // menuItemId is the field left by the item loop, so the new item
                                // borrows the last item's category and group.
                                string query = "Select * from MenuItems where MenuItemID=" + menuItemId;
                                DataSet dsCatGroup = clsCF.dsQueryResult(query);
                                if (string.IsNullOrEmpty(Convert.ToString(dsCatGroup.Tables["DataRow"].Rows[0]["MenuGroupID"]))
                                    || string.IsNullOrEmpty(Convert.ToString(dsCatGroup.Tables["DataRow"].Rows[0]["MenuCategoryID"])))
                                {
                                    clsCF.WriteLog("Error insterting special instructions menu item");
                                    break;
                                }

                                // The new row gets fixed values for its other columns and a fresh
                                // upper-case GUID as RowGUID. The next pass of the loop reads its
                                // ID back.
                                sql_SplInstr = "insert into MenuItems(MenuItemText, MenuCategoryID, MenuGroupID, DisplayIndex, DefaultUnitPrice, MenuItemNotification, MenuItemInActive, MenuItemType, RowGUID)"
                                               + "values('*SPECIAL INSTRUCTIONS*',"
                                               + Convert.ToInt32(dsCatGroup.Tables["DataRow"].Rows[0]["MenuCategoryID"])
                                               + ","
                                               + Convert.ToInt32(dsCatGroup.Tables["DataRow"].Rows[0]["MenuGroupID"])
                                               + ",-1, 0, '1', true, '1','"
                                               + Guid.NewGuid().ToString().ToUpper() + "')";
                                clsCF.InsertQuery(sql_SplInstr);
                            }
                        }
                    }
                }

                // Normal path out of silent mode. The finally block covers the exception path, and
                // setting isSilent to false stops it from turning silent mode off a second time.
                clsCF.MakeApplicationSilent(false);
                isSilent = false;
                #endregion Increment Done

                #region Decrement Discount and Coupon Amount

                // DiscountAmt and CouponAmt each make their own SetCashDiscountAmount call with
                // empId, discount first, both parsed as decimal. An order with both columns sends
                // two calls.
                if (ds.Tables["Order"].Columns.Contains("DiscountAmt"))
                {
                    Object[] params_SetCashDiscountAmount_Full = new object[2] { decimal.Parse(ds.Tables["Order"].Rows[0]["DiscountAmt"].ToString()), empId };
                    object Call_SetCashDiscountAmount_Full = oe.GetType().InvokeMember("SetCashDiscountAmount", BindingFlags.InvokeMethod, null, oe, params_SetCashDiscountAmount_Full);

                }
                if (ds.Tables["Order"].Columns.Contains("CouponAmt"))
                {
                    Object[] params_SetCashDiscountAmount_Full = new object[2] { decimal.Parse(ds.Tables["Order"].Rows[0]["CouponAmt"].ToString()), empId };
                    object Call_SetCashDiscountAmount_Full = oe.GetType().InvokeMember("SetCashDiscountAmount", BindingFlags.InvokeMethod, null, oe, params_SetCashDiscountAmount_Full);
                }

                #endregion

                bool displayPayment = false;

                // SaveOrder gets the string "false" and displayPayment (false) as its two
                // arguments.
                Object[] params_SaveOrder = new object[] { "false", displayPayment };
                // Only a successful save goes on to recall, print and report. A failed save is
                // reported to the online service below and returns "Failed".
                object Call_SaveOrder = oe.GetType().InvokeMember("SaveOrder", BindingFlags.InvokeMethod, null, oe, params_SaveOrder);

                if (bool.Parse(Call_SaveOrder.ToString()) == true)
                {
                    Object[] params_GetOrderID = new object[0] { };
                    object Call_GetOrderID = oe.GetType().InvokeMember("GetOrderID", BindingFlags.InvokeMethod, null, oe, params_GetOrderID);

                    // POSOrderId is static on CommonFunctions, so it keeps the last saved order's
                    // ID for any code that reads it later. The message and the OrderInfo row below
                    // both use it.
                    CommonFunctions.POSOrderId = Convert.ToString(Call_GetOrderID);

                    // The saved order is recalled by its new ID before PrintAllReceipt is given
                    // the order-entry object.
                    Object[] params_RecallOrder = new object[4] { Call_GetOrderID, false, true, false };
                    object Call_RecallOrder = oe.GetType().InvokeMember("RecallOrder", BindingFlags.InvokeMethod, null, oe, params_RecallOrder);

                    clsCF.PrintAllReceipt(dsConfig, eOrderType,oe);

                    object[] parameter = new object[0] { };
                    object ho = null;
                    ho = CommonFunctions.InstantiateCOMObject("BRASARA.COrderHeader", null);
                    // The header returned by GetOrderHeader supplies AmountDue, which is read as a
                    // property and reported in the success message.
                    ho = oe.GetType().InvokeMember("GetOrderHeader", BindingFlags.InvokeMethod, null, oe, parameter);
                    object amtDue = ho.GetType().InvokeMember("AmountDue", BindingFlags.GetProperty, null, ho, null);
                    string amountDue = Convert.ToString(amtDue);

                    string Message = "POS Message : Order Saved Successfully for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Bearing POS Order ID : " + CommonFunctions.POSOrderId + " with Total Order Amount of : " + amountDue;

                    string flagConfirm = "";
                    // flagConfirm is "Success" when AutoConfirm is null, empty or "true" in any
                    // case, and "Notify" for anything else, "false" included. The same value is
                    // sent with code 28 and stored as the OrderInfo status.
                    if ((string.IsNullOrEmpty(AutoConfirm)) || ((AutoConfirm.ToUpper() == "TRUE") && !string.IsNullOrEmpty(AutoConfirm)))
                        flagConfirm = "Success";
                    else
                        flagConfirm = "Notify";

                    objPCL.processCommand(PostUrl, 28,
                        Message, long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()), flagConfirm, "");

                    // Text values have single quotes doubled. PosOrderId goes in unquoted, and
                    // RecievedOn is DateTime.Now in the current culture's default format.
                    clsCF.dsQueryResultWithConStr("Insert into OrderInfo (OnlineOrderId, OnlineOrderNumber, PosOrderId, RecievedOn, Status, SendType) values('"
                                                    + dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString().Replace("'", "''")
                                                    + "','"
                                                    + dsOrderDetails.Tables["Order"].Rows[0]["OrderNumber"].ToString().Replace("'", "''")
                                                    + "', "
                                                    + CommonFunctions.POSOrderId
                                                    + ", '"
                                                    + DateTime.Now
                                                    + "','"
                                                    + flagConfirm
                                                    + "','"
                                                    + dsOrderDetails.Tables["Order"].Rows[0]["SendType"].ToString().Replace("'", "''")
                                                    + "')");

                    clsCF.WriteLog(Message);

                    finalMess = "Success";
                    return finalMess;
                }

                // Reached only when SaveOrder returns false. The failure is reported with code 30
                // and logged, and control falls out of the try to the final return.
                NotifyMess = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because The POS Did Not Save It.";
                objPCL.processCommand(PostUrl, 30,
                  NotifyMess, long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                clsCF.WriteLog(NotifyMess);
            }
            catch (Exception e) // a system error 
            {
                string NotifyMess;
                // An exception whose source is BRASARA is reported as the POS not running. Any other
                // exception is reported with its message.
                if (e.Source.ToUpper() == "BRASARA")
                {
                    NotifyMess = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because POS Is Not Running At The Restaurant End.";
                    objPCL.processCommand(PostUrl, 30,
                      NotifyMess, long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                    // This branch returns before the shared WriteLog below, so each exception is
                    // logged once either way.
                    clsCF.WriteLog(e);
                    finalMess = "Failed";
                    return finalMess;
                }
                else
                {
                    // The exception message is sent as part of the failure report. Control then
                    // drops to the shared logging and return.
                    NotifyMess = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because Of Following Exception : " + e.Message;
                    objPCL.processCommand(PostUrl, 30,
                      NotifyMess, long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                }

                clsCF.WriteLog(e);
                finalMess = "Failed";


                return finalMess;
            }
            finally
            {
                // Runs after every return above, the catch's included, so objPCL is cleared and
                // silent mode reset on every way out.
                objPCL = null;
                if (isSilent)
                    clsCF.MakeApplicationSilent(false);
            }
            // Reached only after SaveOrder returned false.
            return "Failed";
        }
        /// <summary>
        /// Adds the special-instructions menu item with quantity 0.0 and price 0.0 and puts the
        /// text on it as a short note. It uses the same increment, note and receipt-update sequence
        /// as ordinary items. A false MenuItemIncrement leaves the order without the note and
        /// reports nothing to the caller.
        /// </summary>
        public void AddSpecialInstructions(string splInstructions, int mItemId, object oe, object outTran)
        {
            //for special instructions
            Object[] params_MenuItemIncrementSPL = new object[9] { mItemId, 0, false, 0.0, true,"",0,0.0,outTran };
            object Call_MenuItemIncrementSPL = oe.GetType().InvokeMember("MenuItemIncrement", BindingFlags.InvokeMethod, null, oe, params_MenuItemIncrementSPL);

            if (bool.Parse(Call_MenuItemIncrementSPL.ToString()))
            {
                Object[] params_GetLastTransactionIndexSPL = new object[0] { };
                object Call_GetLastTransactionIndexSPL = oe.GetType().InvokeMember("GetLastTransactionIndex", BindingFlags.InvokeMethod, null, oe, params_GetLastTransactionIndexSPL);

                Object[] params_SetShortNoteSPL = new object[2] { int.Parse(Call_GetLastTransactionIndexSPL.ToString()), splInstructions };
                object Call_SetShortNoteSPL = oe.GetType().InvokeMember("SetShortNote", BindingFlags.InvokeMethod, null, oe, params_SetShortNoteSPL);


                Object[] params_UpdateGuestReceiptSPL = new object[0] { };
                object Call_UpdateGuestReceiptSPL = oe.GetType().InvokeMember("UpdateGuestReceipt", BindingFlags.InvokeMethod, null, oe, params_UpdateGuestReceiptSPL);
            }
        } 

        /// <summary>
        /// Replaces each order item's online MenuItemId with its POS ID, in place in
        /// dsOrderDetails, using POSMapping rows of type 2 for the same portion. It returns an
        /// empty string when every item maps or there is no OrderItem table. Otherwise it returns
        /// the failure message for the first item that doesn't map, and items before it keep their
        /// new IDs. Because it overwrites the ID it matches on, it must run once per order, and
        /// GetPriceOfMenuItem depends on it having run. Exceptions are logged and rethrown.
        /// </summary>
        public string GetAldeloMenuItemIds(ref DataSet dsOrderDetails, ref DataSet dsMappingXML)
        {
            try
            {
                string strError = "";
                DataRow dr = null;
                if (dsOrderDetails.Tables.Contains("OrderItem"))
                {
                    foreach (DataRow dr3 in dsOrderDetails.Tables["OrderItem"].Rows)
                    {
                        dr = dr3;
                        // IM_ENTITY_ID and IM_PORTION_ID are compared as quoted strings. When
                        // several rows match, only the first counts.
                        DataView dvFilter = new DataView(dsMappingXML.Tables["POSMapping"].Copy(), "IM_ENTITY_ID = '" + dr["MenuItemId"] + "' AND IM_TYPE_ID = 2 AND POS_TYPE_ID = 2 AND IM_PORTION_ID = '" + dr["LookupPortionId"] + "'", "", DataViewRowState.CurrentRows);
                        DataTable dtFilter = new DataTable();
                        dtFilter = dvFilter.ToTable();

                        if (dtFilter.Rows.Count > 0)
                        {
                            if (!string.IsNullOrEmpty(Convert.ToString(dtFilter.Rows[0]["POS_ENTITY_ID"])))
                            {
                                // For example, a row with online MenuItemId 1500 whose mapping row
                                // has POS_ENTITY_ID 42 leaves with MenuItemId 42.
                                dr["MenuItemId"] = dtFilter.Rows[0]["POS_ENTITY_ID"];
                                strError = "";
                            }
                            else
                            {
                                // A matching row with an empty POS_ENTITY_ID fails the order the
                                // same way as no match.
                                strError = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because POS MenuItemID could not be found for selraRo MenuItemID : " + dr["MenuItemId"].ToString() + " In Mapping Table.";
                                return strError;
                            }
                        }
                        else
                        {
                            strError = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because POS MenuItemID could not be found for selraRo MenuItemID : " + dr["MenuItemId"].ToString() + " In Mapping Table.";
                            return strError;
                        }

                    }
                }
                return strError;
            }
            catch (Exception Ex)
            {
                clsCF.WriteLog(Ex);
                throw Ex;
            }
        }

        /// <summary>
        /// Replaces each add-on's online MenuAddOnOptionId with a POS modifier ID, in place. A
        /// single mapping row gives the ID directly or through an option-label lookup. Several rows
        /// are narrowed by the parent item's price, and pizza-position labels then make sure the
        /// matching position modifier ID is cached in dsConfig and saved to the configuration file.
        /// An ID left empty makes the item loop skip the add-on. Returns an empty string on
        /// success, otherwise the first failure message; earlier rows stay rewritten. Exceptions
        /// are logged and rethrown.
        /// </summary>
        public string GetAldeloMenuAddOnOptionId(ref DataSet dsOrderDetails, ref DataSet dsMappingXML, DataSet dsConfig)
        {
            try
            {
                string strError = "";
                string strCatName = "";
                int iModifierId = -1;
                DataRow dr = null;
                if (dsOrderDetails.Tables.Contains("MenuAddOnOption"))
                {
                    foreach (DataRow dr2 in dsOrderDetails.Tables["MenuAddOnOption"].Rows)
                    {
                        dr = dr2;

                        // Add-ons map through rows with IM_TYPE_ID 3 and POS_TYPE_ID 3. The number
                        // of matches picks one of the two paths below.
                        DataView dvFilter = new DataView(dsMappingXML.Tables["POSMapping"].Copy(), "IM_ENTITY_ID = '" + dr["MenuAddOnOptionId"] + "'" + " AND IM_TYPE_ID = 3 AND POS_TYPE_ID = 3", "", DataViewRowState.CurrentRows);
                        DataTable dtFilter = new DataTable();
                        dtFilter = dvFilter.ToTable();

                        if (dtFilter.Rows.Count > 0)
                        {
                            if (dtFilter.Rows.Count == 1)
                            {
                                if (!string.IsNullOrEmpty(Convert.ToString(dtFilter.Rows[0]["POS_ENTITY_ID"])))
                                {
                                    string tempModifierId = string.Empty;
                                    string strLabel = null;
                                    // When PrintDefault returns false, tempModifierId stays empty
                                    // and the add-on's ID becomes empty. When it returns true with
                                    // a name, that name replaces Label1.
                                    bool blnIsFull = PrintDefault(dsConfig, dr, out strLabel);

                                    if (blnIsFull)
                                    {
                                        if (!string.IsNullOrEmpty(strLabel))
                                        {
                                            // Adding Label1 affects the whole table.
                                            // InsertRowInMenuModifier, which runs next, then takes
                                            // its Label1 branch unless a Label column exists.
                                            if (!dr.Table.Columns.Contains("Label1"))
                                                dr.Table.Columns.Add("Label1", System.Type.GetType("System.String"));

                                            dr["Label1"] = strLabel;
                                        }
                                        // Unlike the multi-row path, pizza-position words are not
                                        // filtered out here. Label1 "Extra" with Label2 "Cheese"
                                        // is looked up as "Extra Cheese". With neither label set,
                                        // the mapped POS ID is used unchanged.
                                        if (dr.Table.Columns.Contains("Label1") && (Convert.ToString(dr["Label1"]) != string.Empty) && dr.Table.Columns.Contains("Label2") && (Convert.ToString(dr["Label2"]) != string.Empty))
                                        {
                                            tempModifierId = GetMenuModifierIdForOptionModifier(int.Parse(dtFilter.Rows[0]["POS_ENTITY_ID"].ToString()), dr["Label1"].ToString() + " " + dr["Label2"].ToString(), dsOrderDetails);
                                        }
                                        else if (dr.Table.Columns.Contains("Label1") && (Convert.ToString(dr["Label1"]) != string.Empty))
                                        {
                                            tempModifierId = GetMenuModifierIdForOptionModifier(int.Parse(dtFilter.Rows[0]["POS_ENTITY_ID"].ToString()), dr["Label1"].ToString(), dsOrderDetails);
                                        }
                                        else if (dr.Table.Columns.Contains("Label2") && (Convert.ToString(dr["Label2"]) != string.Empty))
                                        {
                                            tempModifierId = GetMenuModifierIdForOptionModifier(int.Parse(dtFilter.Rows[0]["POS_ENTITY_ID"].ToString()), dr["Label2"].ToString(), dsOrderDetails);
                                        }
                                        else
                                        {
                                            tempModifierId = Convert.ToString(dtFilter.Rows[0]["POS_ENTITY_ID"]);
                                        }
                                    }

                                    dr["MenuAddOnOptionId"] = tempModifierId;
                                    strError = "";
                                }
                                else
                                {
                                    strError = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because POS ModifierId could not be found for selraRo MenuAddOnOptionId : " + dr["MenuAddOnOptionId"].ToString() + " In Mapping Table.";
                                    return strError;
                                }
                            }
                            else if (dtFilter.Rows.Count > 1)
                            {
                                //for all item-specific modifiers
                                DataTable tempMapping = dsMappingXML.Tables["POSMapping"].Copy();
                                // The parent item's IM_PRICE, from GetPriceOfMenuItem, narrows the
                                // item-specific rows, and that lookup matches on the already
                                // mapped item ID. Only the first remaining row is read.
                                dvFilter = new DataView(tempMapping, "IM_ENTITY_ID = '"
                                    + dr["MenuAddOnOptionId"] + "'"
                                    + " AND IM_TYPE_ID = 3 AND POS_TYPE_ID = 3 AND IM_PRICE='"
                                    + GetPriceOfMenuItem(dsOrderDetails, dsMappingXML, dr["OrderItemId"].ToString()) + "'",
                                    "", DataViewRowState.CurrentRows);

                                dtFilter = new DataTable();
                                dtFilter = dvFilter.ToTable();

                                if (!string.IsNullOrEmpty(Convert.ToString(dtFilter.Rows[0]["ADD_ON_MAPPING_TYPE"])))
                                {
                                    // An empty POS_ENTITY_ID on the chosen row fails the order.
                                    if (string.IsNullOrEmpty(Convert.ToString(dtFilter.Rows[0]["POS_ENTITY_ID"])))
                                    {
                                        strError = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because POS ModifierId could not be found for selraRo MenuAddOnOptionId : " + dr["MenuAddOnOptionId"].ToString() + " In Mapping Table.";
                                        return strError;
                                    }

                                    // Only one position is handled per row, checked in the order
                                    // full, left, right. Label must equal the phrase exactly in
                                    // any case, while Label1 and Label2 only need to contain the
                                    // word. This block only makes sure the position's modifier ID
                                    // is cached; it doesn't change this row's ID.
                                    if ((dr.Table.Columns.Contains("Label") && dr["Label"].ToString().ToLower().Equals("full"))
                                        || (dr.Table.Columns.Contains("Label1") && dr["Label1"].ToString().ToLower().Contains("full"))
                                        || (dr.Table.Columns.Contains("Label2") && dr["Label2"].ToString().ToLower().Contains("full")))
                                    {
                                        //for Entire Pizza
                                        if (string.IsNullOrEmpty(Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["EntirePizzaModId"])))
                                        {
                                            //for modifier Id is null
                                            string sqlQuery = @"SELECT MENUMODIFIERID FROM MENUMODIFIERS WHERE MENUMODIFIERTEXT = '"
                                                + dsConfig.Tables["ModifierSettings"].Rows[0]["EntirePizzaModText"] + @"'";
                                            // The configured EntirePizzaModText is tried first,
                                            // then the fixed text below. The first ID found is
                                            // stored in dsConfig, so later rows, and later calls
                                            // given the same dsConfig, skip these queries.
                                            string result = Convert.ToString(clsCF.ReturnVal(sqlQuery, 0));
                                            if (!string.IsNullOrEmpty(result))
                                            {
                                                dsConfig.Tables["ModifierSettings"].Rows[0]["EntirePizzaModId"] = result;
                                                dsConCopy = new DataSet();
                                                // The in-memory dsConfig keeps the plain ID. The
                                                // copy goes through EncryptTable and overwrites
                                                // POSConfigSettings.xml in the CONFIG folder under
                                                // GetDataStartupPath.
                                                dsConCopy = dsConfig.Copy();

                                                clsCC.EncryptTable(ref dsConCopy);
                                                dsConCopy.WriteXml(clsCC.GetDataStartupPath() + @"CONFIG\POSConfigSettings.xml");
                                            }
                                            else
                                            {
                                                sqlQuery = "SELECT MENUMODIFIERID FROM MENUMODIFIERS WHERE MENUMODIFIERTEXT = '=== Entire Pizza ==='";
                                                result = Convert.ToString(clsCF.ReturnVal(sqlQuery, 0));

                                                if (!string.IsNullOrEmpty(result))
                                                {
                                                    dsConfig.Tables["ModifierSettings"].Rows[0]["EntirePizzaModId"] = result;
                                                    dsConCopy = new DataSet();
                                                    dsConCopy = dsConfig.Copy();

                                                    clsCC.EncryptTable(ref dsConCopy);
                                                    dsConCopy.WriteXml(clsCC.GetDataStartupPath() + @"CONFIG\POSConfigSettings.xml");
                                                }
                                                else
                                                {
                                                    // When neither text is found, the failure message
                                                    // names the label that matched, picked in the same
                                                    // order as the check above.
                                                    string tempModifierText = string.Empty;
                                                    if (dr.Table.Columns.Contains("Label") && dr["Label"].ToString().ToLower().Equals("full"))
                                                        tempModifierText = dr["Label"].ToString();
                                                    else if (dr.Table.Columns.Contains("Label1") && dr["Label1"].ToString().ToLower().Contains("full"))
                                                        tempModifierText = dr["Label1"].ToString();
                                                    else if (dr.Table.Columns.Contains("Label2") && dr["Label2"].ToString().ToLower().Contains("full"))
                                                        tempModifierText = dr["Label2"].ToString();

                                                    strError = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because POS ModifierId could not be found for selraRo : " + tempModifierText + " In MenuModifiers Table.";
                                                    return strError;
                                                }
                                            }
                                        }
                                    }
                                    else if ((dr.Table.Columns.Contains("Label") && dr["Label"].ToString().ToLower().Equals("left half"))
                                        || (dr.Table.Columns.Contains("Label1") && dr["Label1"].ToString().ToLower().Contains("left"))
                                        || (dr.Table.Columns.Contains("Label2") && dr["Label2"].ToString().ToLower().Contains("left")))
                                    {
                                        //for left pizza
                                        if (string.IsNullOrEmpty(Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["FirstHalfModId"])))
                                        {
                                            //for modifier Id is null
                                            string sqlQuery = @"SELECT MENUMODIFIERID FROM MENUMODIFIERS WHERE MENUMODIFIERTEXT = '"
                                                + dsConfig.Tables["ModifierSettings"].Rows[0]["FirstHalfModText"] + @"'";
                                            // Same lookup for the left half: the configured
                                            // FirstHalfModText first, then the fixed text, caching
                                            // the first ID found in FirstHalfModId.
                                            string result = Convert.ToString(clsCF.ReturnVal(sqlQuery, 0));

                                            if (!string.IsNullOrEmpty(result))
                                            {
                                                dsConfig.Tables["ModifierSettings"].Rows[0]["FirstHalfModId"] = result;

                                                dsConCopy = new DataSet();
                                                dsConCopy = dsConfig.Copy();

                                                clsCC.EncryptTable(ref dsConCopy);
                                                dsConCopy.WriteXml(clsCC.GetDataStartupPath() + @"CONFIG\POSConfigSettings.xml");
                                            }
                                            else
                                            {
                                                sqlQuery = "SELECT MENUMODIFIERID FROM MENUMODIFIERS WHERE MENUMODIFIERTEXT = '=== 1st Half ==='";
                                                result = Convert.ToString(clsCF.ReturnVal(sqlQuery, 0));

                                                if (!string.IsNullOrEmpty(result))
                                                {
                                                    dsConfig.Tables["ModifierSettings"].Rows[0]["FirstHalfModId"] = result;
                                                    dsConCopy = new DataSet();
                                                    dsConCopy = dsConfig.Copy();

                                                    clsCC.EncryptTable(ref dsConCopy);
                                                    dsConCopy.WriteXml(clsCC.GetDataStartupPath() + @"CONFIG\POSConfigSettings.xml");
                                                }
                                                else
                                                {
                                                    string tempModifierText = string.Empty;

                                                    if (dr.Table.Columns.Contains("Label") && dr["Label"].ToString().ToLower().Equals("left half"))
                                                        tempModifierText = dr["Label"].ToString();
                                                    else if (dr.Table.Columns.Contains("Label1") && dr["Label1"].ToString().ToLower().Contains("left"))
                                                        tempModifierText = dr["Label1"].ToString();
                                                    else if (dr.Table.Columns.Contains("Label2") && dr["Label2"].ToString().ToLower().Contains("left"))
                                                        tempModifierText = dr["Label2"].ToString();

                                                    strError = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because POS ModifierId could not be found for selraRo : " + tempModifierText + " In MenuModifiers Table.";
                                                    return strError;
                                                }
                                            }
                                        }
                                    }
                                    else if ((dr.Table.Columns.Contains("Label") && dr["Label"].ToString().ToLower().Equals("right half"))
                                        || (dr.Table.Columns.Contains("Label1") && dr["Label1"].ToString().ToLower().Contains("right"))
                                        || (dr.Table.Columns.Contains("Label2") && dr["Label2"].ToString().ToLower().Contains("right")))
                                    {
                                        //for right pizza
                                        if (string.IsNullOrEmpty(Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["SecondHalfModId"])))
                                        {
                                            //modifier Id is null
                                            string sqlQuery = @"SELECT MENUMODIFIERID FROM MENUMODIFIERS WHERE MENUMODIFIERTEXT = '"
                                                + dsConfig.Tables["ModifierSettings"].Rows[0]["SecondHalfModText"] + @"'";
                                            // Same lookup for the right half, using
                                            // SecondHalfModText and caching SecondHalfModId.
                                            string result = Convert.ToString(clsCF.ReturnVal(sqlQuery, 0));

                                            if (!string.IsNullOrEmpty(result))
                                            {
                                                dsConfig.Tables["ModifierSettings"].Rows[0]["SecondHalfModId"] = result;
                                                dsConCopy = new DataSet();
                                                dsConCopy = dsConfig.Copy();

                                                clsCC.EncryptTable(ref dsConCopy);
                                                dsConCopy.WriteXml(clsCC.GetDataStartupPath() + @"CONFIG\POSConfigSettings.xml");
                                            }
                                            else
                                            {
                                                sqlQuery = "SELECT MENUMODIFIERID FROM MENUMODIFIERS WHERE MENUMODIFIERTEXT = '=== 2nd Half ==='";
                                                result = Convert.ToString(clsCF.ReturnVal(sqlQuery, 0));

                                                if (!string.IsNullOrEmpty(result))
                                                {
                                                    dsConfig.Tables["ModifierSettings"].Rows[0]["SecondHalfModId"] = result;
                                                    dsConCopy = new DataSet();
                                                    dsConCopy = dsConfig.Copy();

                                                    clsCC.EncryptTable(ref dsConCopy);
                                                    dsConCopy.WriteXml(clsCC.GetDataStartupPath() + @"CONFIG\POSConfigSettings.xml");
                                                }
                                                else
                                                {
                                                    string tempModifierText = string.Empty;
                                                    if (dr.Table.Columns.Contains("Label") && dr["Label"].ToString().ToLower().Equals("right half"))
                                                        tempModifierText = dr["Label"].ToString();
                                                    else if (dr.Table.Columns.Contains("Label1") && dr["Label1"].ToString().ToLower().Contains("right"))
                                                        tempModifierText = dr["Label1"].ToString();
                                                    else if (dr.Table.Columns.Contains("Label2") && dr["Label2"].ToString().ToLower().Contains("right"))
                                                        tempModifierText = dr["Label2"].ToString();

                                                    strError = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because POS ModifierId could not be found for selraRo : " + tempModifierText + " In MenuModifiers Table.";
                                                    return strError;
                                                }
                                            }
                                        }
                                    }

                                    // Labels with pizza-position words are left out here. Label1
                                    // "Left Half" with Label2 "Extra" is looked up as "Extra". If
                                    // both labels are position words or empty, the mapped POS ID
                                    // is used unchanged.
                                    string tempModifierId = string.Empty;
                                    if ((dr.Table.Columns.Contains("Label1") && Convert.ToString(dr["Label1"]) != string.Empty && !HasPizzaModifiers(dr["Label1"].ToString())) && (dr.Table.Columns.Contains("Label2") && Convert.ToString(dr["Label2"]) != string.Empty && !HasPizzaModifiers(dr["Label2"].ToString())))
                                        tempModifierId = GetMenuModifierIdForOptionModifier(int.Parse(dtFilter.Rows[0]["POS_ENTITY_ID"].ToString()), dr["Label1"].ToString() + " " + dr["Label2"].ToString(), dsOrderDetails);
                                    else if ((dr.Table.Columns.Contains("Label1") && Convert.ToString(dr["Label1"]) != string.Empty && !HasPizzaModifiers(dr["Label1"].ToString())))
                                        tempModifierId = GetMenuModifierIdForOptionModifier(int.Parse(dtFilter.Rows[0]["POS_ENTITY_ID"].ToString()), dr["Label1"].ToString(), dsOrderDetails);
                                    else if ((dr.Table.Columns.Contains("Label2") && Convert.ToString(dr["Label2"]) != string.Empty && !HasPizzaModifiers(dr["Label2"].ToString())))
                                        tempModifierId = GetMenuModifierIdForOptionModifier(int.Parse(dtFilter.Rows[0]["POS_ENTITY_ID"].ToString()), dr["Label2"].ToString(), dsOrderDetails);
                                    else
                                        tempModifierId = Convert.ToString(dtFilter.Rows[0]["POS_ENTITY_ID"]);

                                    dr["MenuAddOnOptionId"] = tempModifierId;
                                    strError = "";
                                }
                                else
                                {
                                    // Without a mapping type the add-on would keep its online ID.
                                    strError = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because POS ModifierId could not be found for selraRo MenuAddOnOptionId : " + dr["MenuAddOnOptionId"].ToString() + " In Mapping Table.";
                                    return strError;
                                }
                            }
                        }
                        else
                        {
                            // No mapping row exists for the add-on at all.
                            strError = "POS Message : Order could not be saved for Online Order Id : " + long.Parse(dsOrderDetails.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because POS ModifierId could not be found for selraRo MenuAddOnOptionId : " + dr["MenuAddOnOptionId"].ToString() + " In Mapping Table.";
                            return strError;
                        }
                    }
                }
                return strError;
            }
            catch (UnauthorizedAccessException Ex)
            {
                clsCF.WriteLog(Ex);
                throw Ex;
            }
            catch (Exception Ex)
            {
                clsCF.WriteLog(Ex);
                throw Ex;
            }
        }

        /// <summary>
        /// Finds the mapped price of an order item. It reads the item's MenuItemId and
        /// LookupPortionId and looks for a type 2 POSMapping row whose POS_ENTITY_ID equals that
        /// ID, so the item IDs must already be mapped. It returns IM_PRICE of the first match as a
        /// string. It returns an empty string when there is no OrderItem table, when either value
        /// is empty or when nothing matches.
        /// </summary>
        public string GetPriceOfMenuItem(DataSet dsOrderDetails, DataSet dsMappingXML, string OrderItemId)
        {
            try
            {
                if (dsOrderDetails.Tables.Contains("OrderItem"))
                {
                    // The item with this OrderItemId must exist, since row 0 of the filtered table
                    // is read directly.
                    DataView dvFilter1 = new DataView(dsOrderDetails.Tables["OrderItem"].Copy(), "OrderItemId ='" + OrderItemId + "'", null, DataViewRowState.CurrentRows);
                    DataTable dtFilter1 = new DataTable();
                    dtFilter1 = dvFilter1.ToTable();

                    if (!string.IsNullOrEmpty(Convert.ToString(dtFilter1.Rows[0]["MenuItemId"]))
                        && !string.IsNullOrEmpty(Convert.ToString(dtFilter1.Rows[0]["LookupPortionId"])))
                    {
                        // For example, an item with MenuItemId 42 and portion 2 finds the row that
                        // maps to POS ID 42 with portion 2. If several online items map there, the
                        // first row's price is used.
                        DataView dvFilter = new DataView(dsMappingXML.Tables["POSMapping"].Copy(), "POS_ENTITY_ID = '" + dtFilter1.Rows[0]["MenuItemId"] + "' AND IM_TYPE_ID = 2 AND POS_TYPE_ID = 2 AND IM_PORTION_ID = '" + dtFilter1.Rows[0]["LookupPortionId"] + "'", "", DataViewRowState.CurrentRows);
                        DataTable dtFilter = new DataTable();
                        dtFilter = dvFilter.ToTable();

                        if (dtFilter.Rows.Count > 0)
                        {
                            return Convert.ToString(dtFilter.Rows[0]["IM_PRICE"]);
                        }
                        else
                            return "";
                    }
                }
                return "";
            }
            catch (Exception Ex)
            {
                clsCF.WriteLog(Ex);
                throw Ex;
            }
        }

        /// <summary>
        /// Inserts a header row into MenuAddOnOption ahead of each run of add-ons that share a
        /// pizza-position label and order item. The header carries the position's modifier ID from
        /// dsConfig and amount 0. The table is first re-sorted by label and OrderItemId so that
        /// each run is contiguous. A Label column is used on its own; otherwise Label1 and then
        /// Label2 each get a pass when present. This must run after the add-on mapping, which fills
        /// the position IDs it reads.
        /// </summary>
        private void InsertRowInMenuModifier(ref DataSet dsOrderDetails, DataSet dsConfig)
        {
            string modifierId = string.Empty;
            string label = string.Empty;
            string itemId = string.Empty;

            if (dsOrderDetails.Tables.Contains("MenuAddOnOption"))
            {
                if (dsOrderDetails.Tables["MenuAddOnOption"].Columns.Contains("Label"))
                {
                    DataTable tempDt1;
                    // Clearing the original and merging the sorted copy back leaves dt.Rows sorted
                    // by label, then by OrderItemId.
                    DataView tempDv1 = new DataView(dsOrderDetails.Tables["MenuAddOnOption"].Copy(), null, "Label, OrderItemId", DataViewRowState.CurrentRows);
                    tempDt1 = new DataTable();
                    tempDt1 = tempDv1.ToTable();

                    dsOrderDetails.Tables["MenuAddOnOption"].Clear();
                    dsOrderDetails.Tables["MenuAddOnOption"].Merge(tempDt1);

                    DataTable dt = dsOrderDetails.Tables["MenuAddOnOption"];

                    // count1 follows the growing row count, and i steps past each inserted header
                    // so the row that triggered it isn't seen again.
                    int count1 = dt.Rows.Count;

                    for (int i = 0; i < count1; i++)
                    {
                        if (!string.IsNullOrEmpty(Convert.ToString(dt.Rows[i]["Label"])))
                        {
                            // label and itemId hold the last label and item that got a header. A
                            // run of rows with the same label and item gets only one header row,
                            // the one at its start, and it carries that run's OrderItemId.
                            if (!label.Equals(dt.Rows[i]["Label"]) || !itemId.Equals(dt.Rows[i]["OrderItemId"]))
                            {
                                label = Convert.ToString(dt.Rows[i]["Label"]);
                                itemId = Convert.ToString(dt.Rows[i]["OrderItemId"]);

                                // A label with none of the three words gets an empty header,
                                // which the item loop skips.
                                if (Convert.ToString(dt.Rows[i]["Label"]).ToLower().Contains("full"))
                                    modifierId = Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["EntirePizzaModId"]);
                                else if (Convert.ToString(dt.Rows[i]["Label"]).ToLower().Contains("right half"))
                                    modifierId = Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["SecondHalfModId"]);
                                else if (Convert.ToString(dt.Rows[i]["Label"]).ToLower().Contains("left half"))
                                    modifierId = Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["FirstHalfModId"]);
                                else
                                    modifierId = string.Empty;

                                DataRow newdr = dt.NewRow();
                                newdr["MenuAddOnOptionId"] = modifierId;
                                newdr["AddOnOptionAmt"] = "0";
                                newdr["OrderItemId"] = Convert.ToString(dt.Rows[i]["OrderItemId"]);

                                // With rows A (Full, item 1), B (Full, item 1) and C (Left Half,
                                // item 1), a header goes in at 0 and B is skipped as part of the
                                // same run. A second header goes in before C, giving H1, A, B, H2,
                                // C.
                                dt.Rows.InsertAt(newdr, i);
                                count1 = dt.Rows.Count;
                                i++;
                            }
                        }
                    }
                }
                else
                {
                    // Without a Label column, Label1 and Label2 each get a pass. Only labels with
                    // a pizza-position word start a run, so one of the three branches below always
                    // sets modifierId.
                    if (dsOrderDetails.Tables["MenuAddOnOption"].Columns.Contains("Label1"))
                    {
                        DataTable tempDt1;
                        DataView tempDv1 = new DataView(dsOrderDetails.Tables["MenuAddOnOption"].Copy(), null, "Label1, OrderItemId", DataViewRowState.CurrentRows);
                        tempDt1 = new DataTable();
                        tempDt1 = tempDv1.ToTable();
                        label = string.Empty;

                        dsOrderDetails.Tables["MenuAddOnOption"].Clear();
                        dsOrderDetails.Tables["MenuAddOnOption"].Merge(tempDt1);

                        DataTable dt = dsOrderDetails.Tables["MenuAddOnOption"];

                        int count1 = dt.Rows.Count;

                        for (int i = 0; i < count1; i++)
                        {
                            if (!string.IsNullOrEmpty(Convert.ToString(dt.Rows[i]["Label1"])) && HasPizzaModifiers(dt.Rows[i]["Label1"].ToString()))
                            {
                                if (!label.Equals(dt.Rows[i]["Label1"]) || !itemId.Equals(dt.Rows[i]["OrderItemId"]))
                                {
                                    label = Convert.ToString(dt.Rows[i]["Label1"]);
                                    itemId = Convert.ToString(dt.Rows[i]["OrderItemId"]);
                                    if (Convert.ToString(dt.Rows[i]["Label1"]).ToLower().Contains("full"))
                                        modifierId = Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["EntirePizzaModId"]);
                                    else if (Convert.ToString(dt.Rows[i]["Label1"]).ToLower().Contains("right"))
                                        modifierId = Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["SecondHalfModId"]);
                                    else if (Convert.ToString(dt.Rows[i]["Label1"]).ToLower().Contains("left"))
                                        modifierId = Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["FirstHalfModId"]);

                                    DataRow newdr = dt.NewRow();
                                    newdr["MenuAddOnOptionId"] = modifierId;
                                    newdr["AddOnOptionAmt"] = "0";
                                    newdr["OrderItemId"] = Convert.ToString(dt.Rows[i]["OrderItemId"]);
                                    // The header keeps Label1 and Label2, so the Label2 pass sorts
                                    // it next to rows sharing its Label2. It has no
                                    // MenuItemAddOnId, so that pass never starts a run from it.
                                    newdr["Label1"] = label;

                                    if (dt.Columns.Contains("Label2"))
                                    {
                                        newdr["Label2"] = dt.Rows[i]["Label2"];
                                    }

                                    dt.Rows.InsertAt(newdr, i);
                                    count1 = dt.Rows.Count;
                                    i++;
                                }
                            }
                        }
                    }

                    // This pass re-sorts the whole table by Label2, headers from the Label1 pass
                    // included. label is reset for it, but itemId carries over from the last pass.
                    if (dsOrderDetails.Tables["MenuAddOnOption"].Columns.Contains("Label2"))
                    {
                        DataTable tempDt1;
                        DataView tempDv1 = new DataView(dsOrderDetails.Tables["MenuAddOnOption"].Copy(), null, "Label2, OrderItemId", DataViewRowState.CurrentRows);
                        tempDt1 = new DataTable();
                        tempDt1 = tempDv1.ToTable();
                        label = string.Empty;

                        dsOrderDetails.Tables["MenuAddOnOption"].Clear();
                        dsOrderDetails.Tables["MenuAddOnOption"].Merge(tempDt1);

                        DataTable dt = dsOrderDetails.Tables["MenuAddOnOption"];

                        int count1 = dt.Rows.Count;

                        for (int i = 0; i < count1; i++)
                        {
                            // Rows without a MenuItemAddOnId, such as headers from the Label1
                            // pass, never start a run here.
                            if (!string.IsNullOrEmpty(Convert.ToString(dt.Rows[i]["MenuItemAddOnId"])))
                            {
                                if (!string.IsNullOrEmpty(Convert.ToString(dt.Rows[i]["Label2"])) && HasPizzaModifiers(dt.Rows[i]["Label2"].ToString()))
                                {
                                    if (!label.Equals(dt.Rows[i]["Label2"]) || !itemId.Equals(dt.Rows[i]["OrderItemId"]))
                                    {
                                        label = Convert.ToString(dt.Rows[i]["Label2"]);
                                        itemId = Convert.ToString(dt.Rows[i]["OrderItemId"]);
                                        if (Convert.ToString(dt.Rows[i]["Label2"]).ToLower().Contains("full"))
                                            modifierId = Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["EntirePizzaModId"]);
                                        else if (Convert.ToString(dt.Rows[i]["Label2"]).ToLower().Contains("right"))
                                            modifierId = Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["SecondHalfModId"]);
                                        else if (Convert.ToString(dt.Rows[i]["Label2"]).ToLower().Contains("left"))
                                            modifierId = Convert.ToString(dsConfig.Tables["ModifierSettings"].Rows[0]["FirstHalfModId"]);

                                        DataRow newdr = dt.NewRow();
                                        newdr["MenuAddOnOptionId"] = modifierId;
                                        newdr["AddOnOptionAmt"] = "0";
                                        newdr["OrderItemId"] = Convert.ToString(dt.Rows[i]["OrderItemId"]);

                                        dt.Rows.InsertAt(newdr, i);
                                        count1 = dt.Rows.Count;
                                        i++;
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Turns a POS modifier ID and an option label into the ID of the labelled variant. It
        /// first checks ModBuilderDetails for a column matching the label. Failing that, it builds
        /// the text label, space, modifier text, cuts it to 24 characters and returns the ID of the
        /// MenuModifiers row with that text, inserting the row when none exists. It returns an
        /// empty string when the modifier has no text or the insert and re-read find nothing, and
        /// the caller then stores that empty ID.
        /// </summary>
        private string GetMenuModifierIdForOptionModifier(int MenuModifierId, string optionModifierLabel, DataSet dsOrderDetails)
        {
            string sql = string.Empty;
            string result = string.Empty;

            string mappedModifierid = string.Empty;

            DataSet ds1 = null;
            //query modbuildrdetails with menumodifierid
            sql = "SELECT * FROM ModBuilderDetails WHERE MenuModifierID=" + MenuModifierId;
            ds1 = clsCF.dsQueryResult(sql);

            // The builder row is read only when the query returns a DataRow table with rows, and
            // only its first row is used.
            if (ds1.Tables.Contains("DataRow") && ds1.Tables["DataRow"].Rows.Count > 0)
            {
                // The match is exact and case-sensitive. "Extra" reads ExtraTypeModifierID, but
                // "extra" or a combined label such as "Extra Cheese" matches no case and falls
                // through to the text lookup.
                switch (optionModifierLabel)
                {
                    case "Add":
                        mappedModifierid = Convert.ToString(ds1.Tables["DataRow"].Rows[0]["AddTypeModifierID"]);
                        break;
                    case "No":
                        mappedModifierid = Convert.ToString(ds1.Tables["DataRow"].Rows[0]["NoTypeModifierID"]);
                        break;
                    case "Half":
                        mappedModifierid = Convert.ToString(ds1.Tables["DataRow"].Rows[0]["HalfTypeModifierID"]);
                        break;
                    case "Extra":
                        mappedModifierid = Convert.ToString(ds1.Tables["DataRow"].Rows[0]["ExtraTypeModifierID"]);
                        break;
                    case "x2":
                        mappedModifierid = Convert.ToString(ds1.Tables["DataRow"].Rows[0]["DoubleTypeModifierID"]);
                        break;
                    case "x3":
                        mappedModifierid = Convert.ToString(ds1.Tables["DataRow"].Rows[0]["TripleTypeModifierID"]);
                        break;
                }
            }

            // An empty column value also falls through to the text lookup.
            if (!string.IsNullOrEmpty(mappedModifierid))
                return mappedModifierid;

            sql = "SELECT MenuModifierText FROM MenuModifiers WHERE MenuModifierID=" + MenuModifierId;
            // An empty text for the modifier skips straight to the empty return at the end.
            result = Convert.ToString(clsCF.ReturnVal(sql, 0));

            if (!string.IsNullOrEmpty(result))
            {
                //query from menumodifiers
                string originalModifierText = optionModifierLabel + " " + result;
                string modifierText = originalModifierText;

                // For example, "Extra" and "Green Bell Peppers Diced" make 30 characters, which
                // are cut to "Extra Green Bell Peppers". Validate gets the Order table along with
                // both texts.
                if (originalModifierText.Length > 24)
                {
                    modifierText = originalModifierText.Substring(0, 24);

                    // Log a message
                    clsCF.Validate(dsOrderDetails.Tables["Order"], "MenuModifierText", originalModifierText, modifierText);
                }

                // Quotes in the text are doubled, and the first matching row is used.
                sql = "SELECT MenuModifierID, AdditionalCost FROM MenuModifiers WHERE MenuModifierText='" + modifierText.Replace("'", "''") + "'";
                ds1 = clsCF.dsQueryResult(sql);

                if (ds1.Tables.Contains("DataRow") && ds1.Tables["DataRow"].Rows.Count > 0)
                {
                    return Convert.ToString(ds1.Tables["DataRow"].Rows[0]["MenuModifierID"]);
                }
                else //if query result is null
                {
                    // New modifiers are created with MenuModifierInActive and ShowCaption set to
                    // true and a fresh upper-case GUID.
                    sql = "INSERT into MenuModifiers (MenuModifierText, MenuModifierInActive, ShowCaption, RowGUID) values ('" + modifierText.Replace("'", "''") + "', true, true, '" + Guid.NewGuid().ToString().ToUpper() + "')";
                    result = Convert.ToString(clsCF.InsertQuery(sql));

                    // A result of "0" from InsertQuery skips the re-read, and the method returns
                    // an empty string.
                    if (result != "0")
                    {
                        sql = "SELECT MenuModifierID, AdditionalCost FROM MenuModifiers WHERE MenuModifierText='" + modifierText.Replace("'", "''") + "'";
                        ds1 = clsCF.dsQueryResult(sql);

                        if (ds1.Tables.Contains("DataRow") && ds1.Tables["DataRow"].Rows.Count > 0)
                        {
                            return Convert.ToString(ds1.Tables["DataRow"].Rows[0]["MenuModifierID"]);
                        }
                    }
                }
            }

            // Reached only with mappedModifierid empty, since a non-empty one was returned above.
            return mappedModifierid;
        }

        /// <summary>
        /// True when the label contains "full", "right" or "left" in any case, as a substring.
        /// "Left Half" and "FULL" count, as would any word containing them, while "Extra" does not.
        /// </summary>
        private bool HasPizzaModifiers(string imLabel)
        {
            if (((imLabel.ToLower().Contains("full") || (imLabel.ToLower().Contains("right"))) || imLabel.ToLower().Contains("left")))
                return true;

            return false;
        }

        /// <summary>
        /// Decides whether an add-on is kept and which configured prefix, if any, names it.
        /// Non-default add-ons are always kept with a null name. A default add-on takes the first
        /// PrintDefaultModifier entry its AddOnOptionName starts with, compared in any case. It is
        /// kept when ModifierSettings has no PrintDefault column or its value isn't 1; with
        /// PrintDefault 1 it is kept only when a prefix matched. With "No,Extra", PrintDefault 1
        /// and default "Extra Cheese", it returns true with the name "Extra"; "Cheese" alone
        /// returns false.
        /// </summary>
        private bool PrintDefault(DataSet dsConfig, DataRow drOrder, out string defaultModifierName)
        {
            bool d1 = false;
            int len = -1;
            defaultModifierName = null;

            string defaultvalue = drOrder["AddOnOptionDefault"].ToString();

            if (defaultvalue.ToLower() == "true")
            {
                // Entries are not trimmed, so in "No, Extra" the second entry is " Extra" and
                // matches no name that starts with "Extra". An empty entry matches every name. The
                // setting must exist whenever a default add-on arrives.
                string modifiername = ConfigurationSettings.AppSettings["PrintDefaultModifier"];
                string[] divmodifier = modifiername.Split(',');

                foreach (string val in divmodifier)
                {
                    if (drOrder["AddOnOptionName"].ToString().ToLower().StartsWith(val.ToLower()))
                    {
                        // The entry's own case is kept, so "extra" in the setting becomes Label1
                        // "extra", which then misses the case-sensitive ModBuilderDetails match.
                        defaultModifierName = val;
                        break;
                    }
                }
                //Read modifier configuration and check printdefault condition            
                if (dsConfig.Tables["ModifierSettings"].Columns.Contains("PrintDefault"))
                    len = Convert.ToInt32(dsConfig.Tables["ModifierSettings"].Rows[0]["PrintDefault"].ToString());

                // len stays -1 when the PrintDefault column is missing, which keeps every default
                // add-on.
                if (len == 1)
                {
                    if (!string.IsNullOrEmpty(defaultModifierName))
                    {
                        d1 = true;
                    }
                }
                else
                    d1 = true;
            }
            else
                d1 = true;

            return d1;
        }
    }
}
