/*
 * Takes one online order as XML and turns it into a POS order, reporting each outcome to a log
 * and, through a status post to PostUrl, back to the sender. processCommand first loads and
 * decrypts the settings with dsOnlineConfig, makes sure the mapping and log folders exist, and
 * reads the mapping file through DecryptTable; if either the settings or the mapping are missing,
 * it stops. A resend of an order already recorded in OrderInfo is only printed again. Otherwise
 * the service type picks a branch that records the zip code and the customer, keyed by phone
 * number. The payment id is then mapped to a payment type, and the order is handed on with the
 * stored customer id. Each path returns a string such as "Success", "Failed",
 * "PrintFailedOnResend", a config message, or the result of the order insert.
 */
using System;
using System.Linq;
using System.Text;
using System.Data;
using System.Windows.Forms;
using System.IO;
using System.Reflection;
using CustomMessageBox;

using PAppOnlineConfiguration;

namespace OnlineOrderProcessing
{
    /// <summary>
    /// The working DataSets, the decrypt key and the customer id live in fields that each
    /// processCommand call overwrites. Calls on one instance therefore depend on running one at a
    /// time.
    /// </summary>
    public class clsProcessOnlineOrders
    {
        /// <summary>
        /// Holds the parsed incoming order. processCommand replaces it at the start of each call
        /// and sets it to null in its finally block.
        /// </summary>
        DataSet ds;
        /// <summary>
        /// Holds the decrypted mapping table read from MappingXML.xml; it is passed unchanged to
        /// the order insert.
        /// </summary>
        DataSet dsMapXml;
        DataSet dsSave;
        /// <summary>
        /// Holds a copy of the decrypted settings. It is passed to the resend print and the order
        /// insert, so both see the same values.
        /// </summary>
        DataSet dsConfiguration;
        /// <summary>
        /// Holds the settings read by dsOnlineConfig, decrypted in place cell by cell before being
        /// returned.
        /// </summary>
        DataSet dsConfig;
        System.Text.UTF8Encoding enc;
        /// <summary>
        /// Holds the POS customer id found for the order's phone number. Because it is a 16-bit
        /// value, ids above 32767 cannot be stored and make the parse throw.
        /// </summary>
        Int16 newCustID;
        /// <summary>
        /// Holds the serial number of drive C, which is the key used to decrypt every settings
        /// value.
        /// </summary>
        string decryptKey;

        /// <summary>
        /// These helpers are created once per instance and reused by every call; failures from them
        /// come back as non-empty strings or as exceptions.
        /// </summary>
        Customer objCust = new Customer();
        ZipCodes objZip = new ZipCodes();
        Orders objOrders = new Orders();
        CommonFunctions clsCF = new CommonFunctions();
        CommonClass1 clsCC = new CommonClass1();
        PCLCMD_setPOSMessages objPCL = new PCLCMD_setPOSMessages();
        
        /// <summary>
        /// Receives the reason text from dsOnlineConfig by ref. processCommand returns it unchanged
        /// when the settings cannot be loaded.
        /// </summary>
        string message = "";


        public clsProcessOnlineOrders()
        {
        }

        /// <summary>
        /// Method Adds An Online Order To The POS Till
        /// </summary>
        /// <param name="strXML">string</param>
        /// <returns>string</returns>
        public string processCommand(string strXML,string PostUrl,string AutoConfirm, string SplInstrIncreased)
        {
            // A fresh DataSet per call, so tables from an earlier order never mix into ReadXml's
            // inferred schema.
            ds = new DataSet();
            string msg = "";
            string shipToTelephone = "";
            string strErrorMessage = "";
       
            try
            {
                    // Failure here yields null plus a reason in message. Copy() duplicates both
                    // the schema and the rows, and this assignment replaces the empty DataSet that
                    // dsOnlineConfig itself put in dsConfiguration.
                    DataSet configResult = dsOnlineConfig(ref message);
                    dsConfiguration = configResult == null ? null : configResult.Copy();

                    // Without settings nothing can be posted or inserted, so the reason is logged
                    // and returned as the result.
                    if (dsConfiguration == null)
                    {
                        clsCF.WriteLog(message);
                        return message;
                    }
                                            
                    if (dsConfiguration.Tables.Count < 0)
                    {
                        clsCF.WriteLog(message);
                        return message;
                    }

                    enc = new System.Text.UTF8Encoding();

                    // The XML is encoded as UTF-8 before parsing, so accented letters stay as sent.
                    MemoryStream stream = new MemoryStream(enc.GetBytes(strXML));

                    // ReadXml infers tables from element names. The rest of the method expects a
                    // table named "Order" whose first row carries OrderId, LookupRestServiceId,
                    // SendType and the payment fields. Malformed XML throws and ends in the
                    // general catch with "Failed".
                    ds.ReadXml(stream);

                    // Both return values are ignored. If the folders cannot be created, the
                    // mapping file check below fails and the order is rejected through the
                    // missing-mapping path.
                    CreateMappingXMLFolderStructure();
                    CreateLogFileFolder();
                    
                    dsMapXml = new DataSet("GetMappingIds");
                    // The mapping file must already exist under the POS data path; this method
                    // never creates it, only its folders.
                    if (File.Exists(clsCC.GetStartupPathForPosData() + "\\Mapping_XML_File\\Current_Mapping_XML\\MappingXML.xml"))
                    {
                        dsMapXml.ReadXml(clsCC.GetStartupPathForPosData() + "\\Mapping_XML_File\\Current_Mapping_XML\\MappingXML.xml");

                        //call Decrypt functions
                        clsCC.DecryptTable(ref dsMapXml);
                    }
                    else
                    {
                        //Log FileNotFound Exception
                        msg = "POS Message : Order could not be saved for Online Order Id : " + Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Because Mapping XML was not found.";
                        // OrderId is parsed as a 64-bit integer for the status post. A non-numeric
                        // id throws here and the call ends in the general catch instead.
                        objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.MENU_MAPPING_NOT_FOUND, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                        clsCF.WriteLog(msg);
                        return "Failed";
                    }

                    // Runs on the live order before it is copied, so any changes it makes to ds
                    // also appear in ds1.
                    clsCF.DoAldeloValidations(ds);
                        
                    // The copy survives the finally block that clears ds. The resend check, the
                    // service and payment lookups and the order insert read from it, while the zip
                    // code and customer calls get ds.
                    DataSet ds1 = ds.Copy();
                    
                    // When the XML produced no tables, this block is skipped and the empty msg is
                    // logged and returned.
                    if (ds != null && ds.Tables.Count > 0)
                    {
                        dsSave = new System.Data.DataSet();
                        DataSet dsInfo = new DataSet();
                        // Selects the branch below: "2" is handled as dine-in, "1" as delivery,
                        // and any other value is rejected as unsupported.
                        string lookupOrderTypeId = ds1.Tables["Order"].Rows[0]["LookupRestServiceId"].ToString();

                        // The SendType comparison ignores case, so "Resend" and "RESEND" also take
                        // this path.
                        if(ds1.Tables["Order"].Rows[0]["SendType"].ToString().ToLower().Equals("resend"))
                        {
                        
                            // Single quotes in the online id are doubled for the SQL literal; for
                            // example, O'12 becomes O''12.
                            dsInfo = clsCF.dsQueryResultWithConStr("select POSOrderId from OrderInfo where OnlineOrderId='"+ ds1.Tables["Order"].Rows[0]["OrderId"].ToString().Replace("'", "''") +"'");

                            // Only a resend that already has a POS order is reprinted. A resend
                            // with no OrderInfo row falls through and is created as a new order,
                            // like a first send.
                            if (dsInfo.Tables.Count > 0 && dsInfo.Tables["Table"].Rows.Count > 0)
                            {
                                 // Returns the order total as text, or "Failed" when printing did
                                 // not succeed; that text is used in the log and decides the
                                 // return value.
                                 string strTotalOrderAmt = clsCF.PrintOrderForResend(Convert.ToString(dsInfo.Tables[0].Rows[0]["POSOrderId"]), lookupOrderTypeId, dsConfiguration, Convert.ToString(ds1.Tables["Order"].Rows[0]["ConfirmationCode"]), AutoConfirm);

                                 string logMessage = string.Empty;

                                 if (strTotalOrderAmt != "Failed")
                                     logMessage = "POS Message : Order Saved Successfully for Online Order Id : " + Int64.Parse(ds1.Tables["Order"].Rows[0]["OrderId"].ToString()) + " Bearing POS Order ID : " + Convert.ToString(dsInfo.Tables[0].Rows[0]["POSOrderId"])
                                         + " with Total Order Amount of : " + strTotalOrderAmt;
                                 else
                                     logMessage = "Failed to print resend order in Aldelo.";
                                 clsCF.WriteLog(logMessage);
                                 string strMethodCalledFrom = "";
                                 // An empty or missing AutoConfirm counts as true. For example,
                                 // "true" gives "Success", while "false" or "no" gives "Notify" as
                                 // the status label sent with the post.
                                 if ((string.IsNullOrEmpty(AutoConfirm)) || (AutoConfirm.ToUpper() == "TRUE"))
                                     strMethodCalledFrom = "Success";
                                 else
                                     strMethodCalledFrom = "Notify";

                                 // The post is sent whether or not printing worked; only the
                                 // message text and the return value differ.
                                 objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.ADELO_ORDER_RESENT, logMessage, Int64.Parse(ds1.Tables["Order"].Rows[0]["OrderId"].ToString()), strMethodCalledFrom, "");

                                 if (strTotalOrderAmt != "Failed")
                                     return "Success";
                                 else
                                     return "PrintFailedOnResend";

                            }
                        
                        
                        }
                        
                        
                        // Starts at the enum's default value; each supported branch below sets it,
                        // and every other case returns before it is used.
                        BRASARA.EOrderType OrderType = new BRASARA.EOrderType();

                        // Read from the first table of the raw order and passed to the customer
                        // insert or update in the same argument position in both branches.
                        string createdOnDateTime = ds.Tables[0].Rows[0]["CreatedOn"].ToString();

                        if (lookupOrderTypeId == "2")
                        {
                            // This branch alone records the zip code, the address and the delivery
                            // instructions with the customer.
                            OrderType = BRASARA.EOrderType.DineIn;
                             
                            //do it for dine in now
                            #region Dine In

                            if (ds.Tables["Order"].Columns.Contains("DeliveryZIP")) //	ZipCode	ORD_DELV_ZIP_TXT
                            {
                                // A zip code that is not yet known is inserted, and a known one is
                                // updated. In both cases a non-empty returned string means failure
                                // and stops the order.
                                if (!objZip.CheckZipCode(ds.Tables["Order"].Rows[0]["DeliveryZIP"].ToString()))//insert zipCode
                                {
                                        if (objZip.InsertNewZipCode(ds) != "")
                                        {//Log ZipCodeInsertionCode

                                            //If Failed Log POS Message In Till
                                            msg = "POS Message : Unable To Insert New ZipCode For The OrderId : " + ds.Tables["Order"].Rows[0]["OrderId"].ToString();
                                            objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.INSERT_NEW_ZIPCODE_FAILED, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                                            clsCF.WriteLog(msg);
                                            return "Failed";
                                        }
                                }
                                else
                                {//	UpdateZipCode
                                    // msg briefly holds the update error text, then is replaced by
                                    // the POS message; the update failure is reported with the
                                    // same status as an insert failure.
                                    msg = objZip.UpdateZipCode(ds);
                                    if (msg != "")
                                    {//Log UpdateZipCodeEx
                                        //If Failed Log POS Message In Till
                                        msg = "POS Message : Unable To Insert New ZipCode For The OrderId : " + ds.Tables["Order"].Rows[0]["OrderId"].ToString();
                                        objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.INSERT_NEW_ZIPCODE_FAILED, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                                        clsCF.WriteLog(msg);
                                        return "Failed";
                                    }
                                }
                            
                            }
                            else
                            {
                                // An order without a DeliveryZIP column cannot be handled in this
                                // branch, so it is rejected with the MENU_MAPPING_NOT_FOUND
                                // status.
                                msg = "POS Message : Zip Code Not Found In The Order For The OrderId : " + ds.Tables["Order"].Rows[0]["OrderId"].ToString() + ". Please Check The Area.";
                                objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.MENU_MAPPING_NOT_FOUND, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                                clsCF.WriteLog(msg);
                                return "Failed";
                            }

                            if (ds.Tables["Order"].Columns.Contains("DeliveryTelephone")) //ShipToTelephone	ORD_DELV_PHN_TXT
                            {
                                // Dashes are removed so that the phone matches the stored key; for
                                // example, "12-34-56" becomes "123456". The stripped value is the
                                // key for the customer check, insert, update and id lookup.
                                shipToTelephone = ds.Tables["Order"].Rows[0]["DeliveryTelephone"].ToString().Replace("-", "");
                                
                                string Instructions = string.Empty;
                                
                                // Instructions are read only when all three address columns are
                                // present; otherwise the customer is saved with an empty
                                // instruction text.
                                if (ds.Tables["Order"].Columns.Contains("DelveryAddr1") && ds.Tables["Order"].Columns.Contains("DeliveryAddr2") && ds.Tables["Order"].Columns.Contains("DeliveryCity"))
                                {
                                    if (ds.Tables["Order"].Columns.Contains("DeliveryInstructions"))
                                    {//ShipToInstructions	ORD_DELV_INST_TXT
                                        Instructions = ds.Tables["Order"].Rows[0]["DeliveryInstructions"].ToString();
                                    }
                                }

                                // Values shorter than 254 characters pass unchanged. A
                                // 300-character value is cut to 243 characters and the
                                // 20-character marker is appended, giving 263 characters.
                                if (createdOnDateTime.Length < 254)
                                {
                                    // Do nothing
                                }
                                else
                                {
                                    createdOnDateTime = createdOnDateTime.Substring(0, 243);
                                    createdOnDateTime += "...INSTR TOO LONG...";
                                }

                                // Same cut as above: 254 characters or more become the first 243
                                // plus the 20-character marker.
                                if (Instructions.Length < 254)
                                {
                                    // Do nothing
                                }
                                else
                                {
                                    Instructions = Instructions.Substring(0, 243);
                                    Instructions += "...INSTR TOO LONG...";
                                }

                                string address = "";

                                // Convert.ToString turns a DBNull cell into an empty string, so a
                                // missing second line leaves just the first line instead of a
                                // trailing comma.
                                if (string.IsNullOrEmpty(Convert.ToString(ds.Tables["Order"].Rows[0]["DeliveryAddr2"])))
                                {
                                    address = ds.Tables["Order"].Rows[0]["DelveryAddr1"].ToString();
                                }
                                else
                                {
                                    address = ds.Tables["Order"].Rows[0]["DelveryAddr1"].ToString() + ", " + ds.Tables["Order"].Rows[0]["DeliveryAddr2"].ToString();
                                }

                                if (address.Length < 30)
                                {
                                    // Do nothing
                                }
                                else
                                {
                                    address = address.Substring(0, 29);
                                }

                                // A phone number that is not yet known creates a customer, and a
                                // known one has its details overwritten. Either way, the customer
                                // id is then looked up by the same phone number.
                                if (!objCust.CheckCustomer(shipToTelephone))//insert customer
                                {
                                    if (objCust.InsertNewCustomer(ds, lookupOrderTypeId, shipToTelephone, address, Instructions, createdOnDateTime) != "")
                                    {//InsertCustomerEx
                                        //If Failed Log POS Message In Till
                                        msg = "POS Message : Unable To Insert New Customer For The OrderId : " + ds.Tables["Order"].Rows[0]["OrderId"].ToString();
                                        objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.INSERT_NEW_CUSTOMER, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                                        clsCF.WriteLog(msg);
                                        return "Failed";
                                    }
                                }
                                else
                                {
                                    //update customer's Address
                                    msg = objCust.UpdateCustomerAddress(ds, lookupOrderTypeId, shipToTelephone, address, Instructions, createdOnDateTime);
                                    if (msg != "")
                                    {//LogUpdateCustomerEx
                                        //If Failed Log POS Message In Till
                                        msg = "POS Message : Unable To Update Customer Address For The OrderId : " + ds.Tables["Order"].Rows[0]["OrderId"].ToString();
                                        objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.UPDATE_OLD_CUSTOMER_ADDRESS_AND_RESET_COUNT, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                                        clsCF.WriteLog(msg);
                                        return "Failed";
                                    }
                                }
                                // The id text is parsed into a 16-bit value. An empty, non-numeric
                                // or larger-than-32767 id throws, and the order ends in the
                                // general catch with "Failed".
                                newCustID = Int16.Parse(objCust.GetNewCustId(shipToTelephone));
                            }
                            else
                            {
                                // Without a DeliveryTelephone column no customer can be keyed, so
                                // the order is rejected before any customer is written.
                                msg = "POS Message : Customer Details Not Found In The Order For The OrderId : " + ds.Tables["Order"].Rows[0]["OrderId"].ToString();
                                clsCF.WriteLog(msg);

                                objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.MENU_MAPPING_NOT_FOUND, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");

                                return "Failed";
                            }

                            #endregion Dine In End

                        }
                        else if (lookupOrderTypeId == "1")
                        {
                            // Unlike the branch above, this one never checks the zip code and
                            // passes a null address and empty instructions to the customer calls.
                            OrderType = BRASARA.EOrderType.Delivery;

                            #region Delivery

                            if (ds.Tables["Order"].Columns.Contains("DeliveryTelephone")) //ShipToTelephone	ORD_DELV_PHN_TXT
                            {
                                shipToTelephone = ds.Tables["Order"].Rows[0]["DeliveryTelephone"].ToString().Replace("-", "");

                                if (createdOnDateTime.Length < 254)
                                {
                                    // Do nothing
                                }
                                else
                                {
                                    createdOnDateTime = createdOnDateTime.Substring(0, 243);
                                    createdOnDateTime += "...INSTR TOO LONG...";
                                }
                                
                                if (!objCust.CheckCustomer(shipToTelephone))
                                {
                                    // A non-empty string from the insert signals failure; the
                                    // order stops with the INSERT_NEW_CUSTOMER status.
                                    if (objCust.InsertNewCustomer(ds, lookupOrderTypeId, shipToTelephone, null, String.Empty, createdOnDateTime) != "")
                                    {//InsertCustomerEx
                                        //If Failed Log POS Message In Till
                                        msg = "POS Message : Unable To Insert New Customer For The OrderId : " + ds.Tables["Order"].Rows[0]["OrderId"].ToString();
                                        objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.INSERT_NEW_CUSTOMER, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                                        clsCF.WriteLog(msg);
                                        return "Failed";
                                    }
                                }
                                else
                                {
                                    //update customer's Address
                                    msg = objCust.UpdateCustomerAddress(ds, lookupOrderTypeId, shipToTelephone, null, String.Empty, createdOnDateTime);
                                    if (msg != "")
                                    {//LogUpdateCustomerEx
                                        //If Failed Log POS Message In Till
                                        msg = "POS Message : Unable To Updadte Customer Address For The OrderId : " + ds.Tables["Order"].Rows[0]["OrderId"].ToString();
                                        objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.UPDATE_OLD_CUSTOMER_ADDRESS_AND_RESET_COUNT, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                                        clsCF.WriteLog(msg);
                                        return "Failed";
                                    }
                                }
                                // Same 16-bit parse as the other branch: an id that is out of
                                // range or not a number ends in the general catch.
                                newCustID = Int16.Parse(objCust.GetNewCustId(shipToTelephone));
                            }
                            else
                            {
                                msg = "POS Message : Customer Details Not Found In The Order For The OrderId : " + ds.Tables["Order"].Rows[0]["OrderId"].ToString();
                                clsCF.WriteLog(msg);
                                objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.MENU_MAPPING_NOT_FOUND, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                                return "Failed";
                            }

                            #endregion End Delivery

                        }
                        else
                        {
                            // Any service id other than "1" or "2" is reported with its
                            // RestService text and stops the order before the payment is looked
                            // up.
                            msg = "POS Message : Service Type " + lookupOrderTypeId + " : " + ds1.Tables["Order"].Rows[0]["RestService"].ToString() +" Not Supported In The Order For The OrderId : " + ds.Tables["Order"].Rows[0]["OrderId"].ToString();
                            clsCF.WriteLog(msg);
                            objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.FAILED_ADELO_ORDER_INSERTION, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                            return "Failed";
                        }

                        // The payment id is matched as exact text, so " 1" or "01" fall through to
                        // the unsupported case. Both "3" and "13" map to credit.
                        string lookupPaymentTypeID = ds1.Tables["Order"].Rows[0]["LookupPaymentTypeId"].ToString();

                        BRASARA.EPaymentTypes PaymentType = new BRASARA.EPaymentTypes();

                        if (lookupPaymentTypeID == "1")//Cash
                        {
                            PaymentType = BRASARA.EPaymentTypes.Cash;
                        }
                        else if (lookupPaymentTypeID == "2")//Free
                        {
                            PaymentType = BRASARA.EPaymentTypes.PAID_BY_FREE;
                        }
                        else if (lookupPaymentTypeID == "3" || lookupPaymentTypeID == "13") //credit card
                        {
                            PaymentType = BRASARA.EPaymentTypes.PAID_BY_CREDIT;
                        }
                        else if (lookupPaymentTypeID == "4")//Privilege Card
                        {
                            PaymentType = BRASARA.EPaymentTypes.PAID_BY_PRIVELEGE_CARD;
                        }
                        else if (lookupPaymentTypeID == "5")//Third Party Card
                        {
                            PaymentType = BRASARA.EPaymentTypes.PAID_BY_GOODWILL;
                        }
                        else if (lookupPaymentTypeID == "11")//On Account
                        {
                            // On-account orders, id "11", are recorded with the Check payment
                            // type.
                            PaymentType = BRASARA.EPaymentTypes.Check;
                        }
                        else
                        {
                            // Unsupported payment ids stop the order here; the customer and zip
                            // code changes made above stay in place.
                            msg = "POS Message : Payment Type " + lookupPaymentTypeID + " : " + ds1.Tables["Order"].Rows[0]["PaymentType"].ToString() + " Not Supported In The Order For The OrderId : " + ds.Tables["Order"].Rows[0]["OrderId"].ToString();
                            clsCF.WriteLog(msg);
                            objPCL.processCommand(PostUrl, (UInt32)PCLCMD_setPOSMessages.MessageSendingStatus.PAYMENT_TYPE_SELECTION_FAILED, msg, Int64.Parse(ds.Tables["Order"].Rows[0]["OrderId"].ToString()), "Failed", "");
                            return "Failed";
                        }                        

                        // Receives the copied order, the settings, the decrypted mapping and the
                        // stored customer id. The two flags are passed through unchanged, and its
                        // result text becomes this method's return value.
                        msg = objOrders.talsaTiaAldeloNewOrder(PostUrl,newCustID, OrderType, PaymentType, ds1, dsConfiguration, dsMapXml, AutoConfirm, SplInstrIncreased);

                    }
                
                // Logged whatever the insert returned, whether success text or an error.
                clsCF.WriteLog(msg);
                return msg;
            }
            catch (TargetInvocationException e1)
            {
                // A TargetInvocationException wraps an exception thrown inside a method invoked
                // through reflection. Here it is reported as a connection problem, both in the log
                // and on screen.
                clsCF.WriteLog(e1);
                clsCF.WriteLog("Problems connecting to Aldelo. Possible Solution: REPAIR Aldelo POS installation in Control Panel to address this issue.");
                clsCF.ShowPOSMessage("Problems connecting to Aldelo. Possible Solution: REPAIR Aldelo POS installation in Control Panel to address this issue.");

                return "Failed";
            }
            catch (Exception es)
            {
                clsCF.WriteLog(es);
                return "Failed";
            }
            finally
            {
                // Clears the parsed order so it is not held between calls; the copy in ds1 and the
                // field DataSets other than ds are kept.
                ds = null;
            }
        }



        #region Functions

        /// <summary>
        /// Loads the settings XML and decrypts every value. It returns null, with message set, when
        /// the disk serial cannot be read, or when reading throws, which is also logged.
        /// </summary>
        public DataSet dsOnlineConfig(ref string message)
        {
            try
            {
                // Both DataSets are replaced on every call, so settings from an earlier call do
                // not linger if this one fails.
                dsConfig = new DataSet();
                dsConfiguration = new DataSet();

                // A missing or malformed file throws and is handled by the catch, which sets the
                // FTP message and returns null.
                dsConfig.ReadXml(clsCC.GetDataStartupPath() + "CONFIG\\POSConfigSettings.xml");

                if (dsConfig == null)
                {
                    message = "Config Settings Not Found. Please FTP the Menu Details First.";
                    clsCF.WriteLog(message);
                    return null;
                }

                // The serial of drive C is the decrypt key, so settings encrypted on one machine
                // decrypt with that machine's serial number.
                decryptKey = clsCC.GetHardDiskSerialNo("C");

                if (!string.IsNullOrEmpty(decryptKey))
                {
                    //then Decrypt each value
                    foreach (DataTable dt in dsConfig.Tables)
                    {
                        foreach (DataRow row in dt.Rows)
                        {
                            foreach (DataColumn column in dt.Columns)
                            {
                                // Every cell, whatever its column type, is converted to text,
                                // decrypted and written back in place, so the returned DataSet
                                // holds decrypted values.
                                row[column] = clsCC.DecryptString128Bit(row[column].ToString(), decryptKey);
                            }
                        }
                    }
                }
                else
                {
                    message = "Unable To Get Hard Disk Serial Number";
                    clsCF.WriteLog(message);
                    return null;
                }

            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
                message = "Config Settings Not Found. Please FTP the Menu Details First.";
                return null;
            }

            return dsConfig;
        }

        /// <summary>
        /// Method Creates Mapping XML Folder Structure In
        /// The Aldelo POS Directory
        /// </summary>
        /// <returns>string</returns>
        public string CreateMappingXMLFolderStructure()
        {
            try
            {
                // Directory.CreateDirectory also creates any missing parent folders, so
                // Mapping_XML_File is created along with its first subfolder. The existence checks
                // make repeated calls harmless.
                if (!Directory.Exists(clsCC.GetStartupPathForPosData() + "\\Mapping_XML_File\\Current_Mapping_XML"))
                {
                    Directory.CreateDirectory(clsCC.GetStartupPathForPosData() + "\\Mapping_XML_File\\Current_Mapping_XML");
                }
                // The backup folder sits beside the current mapping folder under the same parent.
                if (!Directory.Exists(clsCC.GetStartupPathForPosData() + "\\Mapping_XML_File\\Back_Up_Old_Mapping_XML"))
                {
                    Directory.CreateDirectory(clsCC.GetStartupPathForPosData() + "\\Mapping_XML_File\\Back_Up_Old_Mapping_XML");
                }
                // Any I/O or permission error is caught and logged, and the caller gets "Failed".
                return "Success";
            }
            catch (Exception ex)
            {
                //Log This Exception
                clsCF.WriteLog(ex);
                return "Failed";
            }
        }

        /// <summary>
        /// Creates the current and backup folders for menu XML under the POS data path, in the same
        /// way as the mapping folders; it returns "Success", or "Failed" after logging any error.
        /// </summary>
        public string CreateMenuXMLFolderStructure()
        {
            try
            {
                if (!Directory.Exists(clsCC.GetStartupPathForPosData() + "\\Menu_XML_File\\Current_Menu_XML"))
                {
                    Directory.CreateDirectory(clsCC.GetStartupPathForPosData() + "\\Menu_XML_File\\Current_Menu_XML");
                }
                if (!Directory.Exists(clsCC.GetStartupPathForPosData() + "\\Menu_XML_File\\Back_Up_Old_Menu_XML"))
                {
                    Directory.CreateDirectory(clsCC.GetStartupPathForPosData() + "\\Menu_XML_File\\Back_Up_Old_Menu_XML");
                }
                return "Success";
            }
            catch (Exception ex)
            {
                //Log This Exception
                clsCF.WriteLog(ex);
                return "Failed";
            }
        }

        /// <summary>
        /// Creates the current and backup folders for order XML under the POS data path; it returns
        /// "Success", or "Failed" after logging any error.
        /// </summary>
        public string CreateOrderXMLFolderStructure()
        {
            try
            {
                if (!Directory.Exists(clsCC.GetStartupPathForPosData() + "\\Order_XML_File\\Current_Order_XML"))
                {
                    Directory.CreateDirectory(clsCC.GetStartupPathForPosData() + "\\Order_XML_File\\Current_Order_XML");
                }
                if (!Directory.Exists(clsCC.GetStartupPathForPosData() + "\\Order_XML_File\\Back_Up_Old_Order_XML"))
                {
                    Directory.CreateDirectory(clsCC.GetStartupPathForPosData() + "\\Order_XML_File\\Back_Up_Old_Order_XML");
                }
                return "Success";
            }
            catch (Exception ex)
            {
                //Log This Exception
                clsCF.WriteLog(ex);
                return "Failed";
            }
        }

        
        /// <summary>
        /// Method Creates Log File Folder For The Aldelo POS Directory
        /// </summary>
        /// <returns>string</returns>
        public string CreateLogFileFolder()
        {
            try
            {
                // The folder is created first, because the StreamWriter below cannot create a
                // missing directory.
                if (!Directory.Exists(clsCC.GetStartupPathForPosData() + "\\LogFile"))
                {
                    Directory.CreateDirectory(clsCC.GetStartupPathForPosData() + "\\LogFile");
                }

                // An empty log file is created and closed immediately so that the append below
                // always has a file to open.
                if (!File.Exists(clsCC.GetStartupPathForPosData() + "\\LogFile\\LogFile.txt"))
                {
                    TextWriter tw1 = new StreamWriter(clsCC.GetStartupPathForPosData() + "\\LogFile\\LogFile.txt");
                    tw1.Close();
                }

                // Appends in ASCII.
                StreamWriter sw = new StreamWriter(clsCC.GetStartupPathForPosData() + "\\LogFile\\LogFile.txt", true, System.Text.Encoding.ASCII);
                sw.WriteLine("Windows Service Started On : " + DateTime.Now);
                sw.Close();
                return "Success";
            }
            catch (UnauthorizedAccessException ex)
            {
                // A permission error shows a modal dialog that waits for OK and is not written to
                // the log; other errors are logged instead.
                MessageBox.Show("Application does not have write permission. Please enable write permission to c:/alroNex folder, its sub-folders and files.", "Permission Issue", MessageBoxButtons.OK);
                return "Failed";
            }
            catch (Exception ex)
            {
                //Log This Exception
                clsCF.WriteLog(ex);
                return "Failed";
            }
        }        

        #endregion Functions End

    }
}
