/*
 * Provides shared helpers for the online-order bridge to the Aldelo POS. Most database work goes
 * through CallCOMMethod, which creates a late-bound BRASARA.CAPIMethods object for each call and
 * invokes one method by name; query results come back as XML strings that StringToDataset turns
 * into DataSets. Failures are written to a text log under the POS data path, and helpers differ in
 * whether they rethrow, return the exception object, or return a marker string. Incoming order
 * data is trimmed and stripped of certain characters by DoAldeloValidations before it reaches the
 * POS, and PrintOrderForResend recalls a saved order and reprints its receipts.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using System.Xml;
using System.IO;
using System.Windows.Forms;
using System.Data.Odbc;
using System.Reflection;
using System.Diagnostics;
using CustomMessageBox;

namespace OnlineOrderProcessing
{
    /// <summary>
    /// Holds no state between calls apart from the static order id; each COM call creates its own
    /// object, so instances can be created freely, as InstantiateCOMObject does just to log.
    /// </summary>
    public class CommonFunctions
    {
        /// <summary>
        /// Static, so the last order id set by PrintOrderForResend is visible through every
        /// instance.
        /// </summary>
        private static string m_POSOrderId;
        /// <summary>
        /// Replaced with a new encoder on each StringToDataset call.
        /// </summary>
        UTF8Encoding enc;
        public static string POSOrderId
        {
            get { return CommonFunctions.m_POSOrderId; }
            set { CommonFunctions.m_POSOrderId = value; }
        }

        /// <summary>
        /// Supplies the POS data folder used for the log file and the startup path used for the
        /// mapping database.
        /// </summary>
        PAppOnlineConfiguration.CommonClass1 clsCC = new PAppOnlineConfiguration.CommonClass1();

        public void ShowPOSMessage(string message)
        {
            MyMessageBox.ShowBox(message, "POS Settings Message");
        }
        public DataSet StringToDataset(string strXML)
        {
            try
            {
                // UTF-8 keeps accented names as the POS sent them.
                enc = new UTF8Encoding();

                // The string is turned into UTF-8 bytes so the XmlReader reads a byte stream
                // rather than the string itself.
                MemoryStream strm = new MemoryStream(enc.GetBytes(strXML));
                DataSet ds = new DataSet();
                XmlReaderSettings settings = new XmlReaderSettings();
                // With DTDs ignored and no resolver, the reader does not fetch external entities
                // or process document type declarations in the returned XML.
                settings.DtdProcessing = DtdProcessing.Ignore;
                settings.XmlResolver = null;
                ds.ReadXml(XmlReader.Create(strm, settings));
                // On a parse failure the error is logged and null is returned, so callers that go
                // straight to ds.Tables get a NullReferenceException.
                return ds;
            }
            catch (Exception ex) { WriteLog(ex); return null; }
        }
        
        public void PreloadApplication()
        {
            // Like MakeApplicationSilent, this goes through CallCOMMethod, so a COM failure is
            // logged and rethrown to the caller.
            CallCOMMethod("BRASARA.CAPIMethods", "PreloadApplication", null);
        }
        public void MakeApplicationSilent(bool silent)
        {
            CallCOMMethod("BRASARA.CAPIMethods", "MakeApplicationSilent", new object[] { silent });
        }
        public static object InstantiateCOMObject(string comProgID, object[] oParams)
        {
            try
            {
                // oParams is not passed on; the object is created from its ProgID alone, and a
                // failure is logged through a throwaway instance because this method is static.
                object objCOMObject = Microsoft.VisualBasic.Interaction.CreateObject(comProgID);
                return objCOMObject;
            }
            catch (Exception ex) { CommonFunctions cf = new CommonFunctions(); cf.WriteLog(ex); throw ex; }
        }

        public object CallCOMMethod(string comProgID, string comMethodName, object[] oParams)
        {
            try
            {
                // A new COM object is created on every call, so no state carries over between
                // calls to the POS.
                object objCOMObject = Microsoft.VisualBasic.Interaction.CreateObject(comProgID);
                object x = objCOMObject.GetType().InvokeMember(comMethodName, BindingFlags.InvokeMethod, null, objCOMObject, oParams);
                return x;
            }
            catch (Exception ex)
            {
                WriteLog(ex);
                // Every COM failure adds this hint to the log after the exception itself, then the
                // exception is rethrown.
                WriteLog("Problems connecting to Aldelo. Possible Solution: REPAIR Aldelo POS installation in Control Panel to address this issue.");
                throw ex;
            }
        }
        public string MoveFiles(string SourcePath, string DestinationPath)
        {
            try
            {
                // Only files directly in SourcePath are moved; subfolders stay where they are.
                DirectoryInfo di = new DirectoryInfo(SourcePath);
                FileInfo[] Files = di.GetFiles();
                foreach (FileInfo f in Files)
                {
                    // A failure on one file stops the loop, and files moved before it stay moved;
                    // the error text is returned instead of thrown.
                    f.MoveTo(DestinationPath + "\\" + f.Name);
                }

                // An empty string signals success, so callers compare the result against "" rather
                // than catch.
                return "";
            }
            catch (Exception exp)
            {
                WriteLog(exp);
                return exp.Message;
            }
        }


        public object InsertQuery(string DmlQry)
        {
            Object s = "";
            try
            {
                // Whatever ExecuteSQL returns is passed back unchanged.
                s = CallCOMMethod("BRASARA.CAPIMethods", "ExecuteSQL", new object[] { DmlQry });
                return s;
            }
            catch (Exception ex)
            {
                WriteLog(ex);
                // The exception is returned as the result rather than thrown, so callers such as
                // UpdateSize test the result with "is Exception"; it is also logged twice, once
                // here and once in CallCOMMethod.
                return ex;
            }
        }
        /// <summary>
        /// Runs against the local mapping database (SQLite through ODBC), not the POS. The MDB
        /// files are moved into place first so the query reads the current copy.
        /// </summary>
        public DataSet dsQueryResultWithConStr(string DmlQry)
        {
            try
            {
                clsCC.MoveMDBFiles();
                DataSet ds = new DataSet();
               
                string connectionstring=string.Empty;
                connectionstring = "Driver={SQLite3};Database=" + Path.Combine(clsCC.GetDataStartupPath() + "DATA", "OnlineOrderMappingDb.mdb");

                // Fill opens the ODBC connection itself and closes it again when done.
                OdbcDataAdapter adap = new OdbcDataAdapter(DmlQry, connectionstring);
                adap.Fill(ds);

                connectionstring = string.Empty;
                adap = null;
                return ds;
            }
            catch (Exception ex)
            {
                WriteLog(ex);
                throw ex;
            }
        }
        public object ReturnVal(string DmlQry, int intColNo)
        {
            Object s = "";
            try
            {
                // The POS returns the result as an XML string, expected to hold a DataRow table
                // with one row per record.
                object result = CallCOMMethod("BRASARA.CAPIMethods", "ExecuteGetXmlReturnStr", new object[] { DmlQry });
                DataSet dsResult = new DataSet();
                dsResult = StringToDataset(result.ToString());
                // If there is no DataRow table, s keeps its initial empty string, the same as an
                // empty result.
                if (dsResult.Tables.Contains("DataRow"))
                {
                    if (dsResult.Tables.Count > 0)
                    {
                        // Only the first row is read; intColNo 0 gives the first column of that
                        // row, and an index past the last column throws, so the exception is
                        // returned.
                        if (dsResult.Tables["DataRow"].Rows.Count > 0)
                            s = dsResult.Tables["DataRow"].Rows[0][intColNo];
                        else
                            s = "";
                    }
                    else
                        s = "";
                }

                dsResult = null;
                return s;
            }
            catch (Exception ex)
            {
                WriteLog(ex);
                // As in InsertQuery, errors come back as the exception object, not as a throw.
                return ex;
            }
        }

        public DataSet dsQueryResult(string DmlQry)
        {
            try
            {
                object result = CallCOMMethod("BRASARA.CAPIMethods", "ExecuteGetXmlReturnStr", new object[] { DmlQry });
                DataSet ds = new DataSet();
                ds = StringToDataset(Convert.ToString(result));
                // The DataTable table is removed so only the data tables remain; Remove throws if
                // that table is missing, and the error is then logged and rethrown.
                ds.Tables.Remove("DataTable");
                return ds;
            }
            catch (Exception ex)
            {
                WriteLog(ex);
                throw ex;
            }
        }

        public void WriteLog(Exception e)
        {
            FileStream fs = null;
            StreamWriter txtWriter = null;
            // The LogFile folder must already exist under the POS data path; File.Create does not
            // create missing folders and would throw here.
            Boolean isExist = File.Exists(clsCC.GetStartupPathForPosData() + "\\LogFile\\LogFile.txt");
            if (!isExist)
                fs = File.Create(clsCC.GetStartupPathForPosData() + "\\LogFile\\LogFile.txt");
            else
                txtWriter = File.AppendText(clsCC.GetStartupPathForPosData() + "\\LogFile\\LogFile.txt");

            // When the file was just created the writer wraps that new stream; otherwise
            // AppendText has already opened the file for appending.
            txtWriter = txtWriter == null ? new StreamWriter(fs) : txtWriter;

            txtWriter.WriteLine("\n**************************************");
            txtWriter.WriteLine(DateTime.Now.ToString());
            txtWriter.WriteLine("\n" + e.Message);
            txtWriter.WriteLine("\nStack Trace:");
            txtWriter.WriteLine("\n" + e.StackTrace);
            txtWriter.WriteLine("\nSource : " + e.Source);

            // Closing the writer also closes the stream beneath it, so the later fs.Close has
            // nothing left to release.
            txtWriter.Close();

            isExist = fs != null;
            if (isExist)
                fs.Close();
        }

        /// <summary>
        /// Same file handling as the exception overload, but writes only the timestamp and the
        /// message.
        /// </summary>
        public void WriteLog(string msg)
        {
            FileStream fs = null;
            StreamWriter txtWriter = null;
            Boolean isExist = File.Exists(clsCC.GetStartupPathForPosData() + "\\LogFile\\LogFile.txt");
            if (!isExist)
                fs = File.Create(clsCC.GetStartupPathForPosData() + "\\LogFile\\LogFile.txt");
            else
                txtWriter = File.AppendText(clsCC.GetStartupPathForPosData() + "\\LogFile\\LogFile.txt");

            txtWriter = txtWriter == null ? new StreamWriter(fs) : txtWriter;

            txtWriter.WriteLine("\n**************************************");
            txtWriter.WriteLine(DateTime.Now.ToString());
            txtWriter.WriteLine("\n" + msg);
            txtWriter.Close();

            isExist = fs != null;
            if (isExist)
                fs.Close();
        }
        public string SimpleCrypt(string Text)
        {
            string Txt = "";

            // Code points below 128 are raised by 128 and those above 128 are lowered by 128, so
            // 'A' (65) becomes 193; a character exactly at 128 is dropped.
            for (int I = 0; I < Text.Length; I++)
            {
                if (char.ConvertToUtf32(Text, I) < 128)
                {
                    Txt += char.ConvertFromUtf32(char.ConvertToUtf32(Text, I) + 128);
                }
                else
                {
                    if (char.ConvertToUtf32(Text, I) > 128)
                    {
                        Txt += char.ConvertFromUtf32(char.ConvertToUtf32(Text, I) - 128);
                    }
                }
            }
            return Txt;
        }

        /// <summary>
        /// Applies the same mapping as SimpleCrypt, so running either one twice restores characters
        /// from 1 to 127 and from 129 to 255.
        /// </summary>
        public string SimpleDCrypt(string Text)
        {
            string Txt = "";

            for (int I = 0; I < Text.Length; I++)
            {
                if (char.ConvertToUtf32(Text, I) > 128)
                {
                    Txt += char.ConvertFromUtf32(char.ConvertToUtf32(Text, I) - 128);
                }
                else
                {
                    if (char.ConvertToUtf32(Text, I) < 128)
                    {
                        Txt += char.ConvertFromUtf32(char.ConvertToUtf32(Text, I) + 128);
                    }
                }
            }
            return Txt;
        }


        public string PrintOrderForResend(string posOrderId, string eOrderType, DataSet dsConfig, string confCode, string autoConfirm)
        {
            try
            {
                //Instantiate Aldelo COM 
                POSOrderId = posOrderId;
                // The order id is stored in the static property before the COM calls start, so it
                // is set even if a later step fails.
                object objOrderEntry = InstantiateCOMObject("BRASARA.COrderEntry", null);
                //Call Recall Order.
                object[] args = { int.Parse(posOrderId), false, true, false };
                object result = objOrderEntry.GetType().InvokeMember("RecallOrder", BindingFlags.InvokeMethod, null, objOrderEntry, args);

                // Only an autoConfirm of "false", in any letter case, relabels the order; confCode
                // "A12" becomes "[Online] [Conf Code: A12]" as the customer name, and the order is
                // saved before printing.
                if (!(string.IsNullOrEmpty(autoConfirm)) && autoConfirm.ToUpper() == "FALSE")
                {
                    confCode = "[Online] [Conf Code: " + confCode + "]";
                    args = new object[] { confCode };
                    object r1 = objOrderEntry.GetType().InvokeMember("SetSpecificCustomerName", BindingFlags.InvokeMethod, null, objOrderEntry, args);
                    bool bForceSave = false;
                    args = new object[] { "false", bForceSave};
                    object r2 = objOrderEntry.GetType().InvokeMember("SaveOrder", BindingFlags.InvokeMethod, null, objOrderEntry, args);
                }

                //Print receipt for Resend.

                BRASARA.EOrderType orderType = eOrderType.Equals("2") ? BRASARA.EOrderType.Delivery : BRASARA.EOrderType.TakeOut;

                PrintAllReceipt(dsConfig, orderType, objOrderEntry);

                //Get  Order Header Bill Info.
                object[] argsOH = { };
                // The header object created here is replaced by the one GetOrderHeader returns,
                // which belongs to the recalled order.
                object objOrderHeader = InstantiateCOMObject("BRASARA.COrderHeader", null);
                objOrderHeader = objOrderEntry.GetType().InvokeMember("GetOrderHeader", BindingFlags.InvokeMethod, null, objOrderEntry, argsOH);
                object r = objOrderHeader.GetType().InvokeMember("AmountDue", BindingFlags.GetProperty, null, objOrderHeader, null);
                string amountDue = Convert.ToString(r);

                // The amount due is returned as text, so callers tell success from failure by the
                // literal "Failed".
                return amountDue;
            }
            catch (Exception ex)
            {
                // Only the message is logged here, without the stack trace the exception overload
                // would add.
                WriteLog(ex.Message);
                return "Failed";
            }
        }
        /// <summary>
        /// Prints in a fixed order: guest receipt, then the packager label when enabled for the
        /// order type, then the kitchen receipt, then pizza labels.
        /// </summary>
        public void PrintAllReceipt(DataSet dsConfig, BRASARA.EOrderType eOrderType, object oe)
        {
            /* Print All Receipt */
            object[] args;
            object result;

            args = new object[] { true, false, 1 };
            result = oe.GetType().InvokeMember("PrintGuestReceipt", BindingFlags.InvokeMethod, null, oe, args);

            /* Print Packager Label */
            if (eOrderType.Equals(BRASARA.EOrderType.Delivery))
            {
                // A stored value of "-1" in the first PackagerPrinting row turns the label on; a
                // missing table or row throws to the caller, before the kitchen receipt is
                // printed.
                if (Convert.ToString(dsConfig.Tables["PackagerPrinting"].Rows[0]["PackagerForDelivery"]).ToLower().Equals("-1"))
                {
                    PrintPackager(oe);
                }
            }
            else if (eOrderType.Equals(BRASARA.EOrderType.TakeOut))
            {
                if (Convert.ToString(dsConfig.Tables["PackagerPrinting"].Rows[0]["PackagerForPickup"]).ToLower().Equals("-1"))
                {
                    PrintPackager(oe);
                }
            }

            //Print Kitchen
            args = new object[] { null, 0, true };
            result = oe.GetType().InvokeMember("PrintKitchenReceipt", BindingFlags.InvokeMethod, null, oe, args);

            /* Print Pizza Labels */
            args = new object[] { true };
            result = oe.GetType().InvokeMember("PrintPizzaLabels", BindingFlags.InvokeMethod, null, oe, args);
        }

        private void PrintPackager(object oe)
        {
            /* Print package labes */
            object[] args;
            object result;
            args = new object[] { };
            result = oe.GetType().InvokeMember("PrintPackagerReceipt", BindingFlags.InvokeMethod, null, oe, args);
        }

        /// <summary>
        /// The id is multiplied by 541 and placed between fixed markers, so keyId 3 gives
        /// "$;?1623#~?".
        /// </summary>
        public string GenerateKey(int keyId)
        {
            String strKey = "$;?" + Convert.ToString(keyId * 541) + "#~?";
            return strKey;
        }
        public bool IsProcessRunning(string name)
        {
            // The name is matched without the ".exe" extension, and a process of that name in any
            // session counts.
            Process[] ProcessList = Process.GetProcessesByName(name);
            if (ProcessList.Length > 0)
                return true;
            else
                return false;
        }
        /// <summary>
        /// Only writes a log entry describing the truncation; neither the table nor the values are
        /// changed, and DtOrder needs at least one row with OrderId and OrderNumber columns or this
        /// throws.
        /// </summary>
        public void Validate(DataTable DtOrder, string FieldName, string OldText, string NewText)
        {
            string Log;
            Log = "POS Message : " + FieldName + " field size is too long!!! Field value: " + OldText + ", After truncating, Field value:"
                + NewText + ", in the Aldelo. Order Id: " + "" + DtOrder.Rows[0]["OrderId"] + ". Order Number: " + "" + DtOrder.Rows[0]["OrderNumber"];
            WriteLog(Log);
        }

        private string applyFilter(int fType, string inString, int sLen)
        {
            // Characters found in the chosen list are removed, not kept; type 1 turns "O'Brien,
            // J." into "OBrien J".
            string strAllowedNumLText = @".!@#$%^&*(){}\[]_+<>?/""~`-=:;',";
            // Type 2 also removes letters and spaces, so "(555) 123-4567" becomes "5551234567".
            string strAllowedNumPText = @".!@#$%^&*(){}\[]_+<>?/""~`-=:;',abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ ";
            string strAllowedPText = @"!#$%^&*(){}\[]_+<>?/""~`-=:;',";
            string strAllowedLText = @".!@$%^&*(){}\[]_+<>?/""~`-=:;',";
            string strDone = "";

            // The loop stops once strDone holds sLen characters, so sLen 28 gives up to 28.
            if (fType == 1)
                for (int i = 0; i < inString.Length && strDone.Length < sLen; i++)
                {
                    if (strAllowedNumLText.IndexOf(inString[i]) < 0)
                        strDone = strDone + inString[i];
                }

            else if (fType == 2)
                for (int i = 0; i < inString.Length && strDone.Length < sLen; i++)
                {
                    if (strAllowedNumPText.IndexOf(inString[i]) < 0)
                        strDone = strDone + inString[i];
                }

            else if (fType == 3)
                for (int i = 0; i < inString.Length && strDone.Length < sLen; i++)
                {
                    if (strAllowedPText.IndexOf(inString[i]) < 0)
                        strDone = strDone + inString[i];
                }

            else if (fType == 4)
                for (int i = 0; i < inString.Length && strDone.Length < sLen; i++)
                {
                    if (strAllowedLText.IndexOf(inString[i]) < 0)
                        strDone = strDone + inString[i];
                }
                //No filtration
            else
                for (int i = 0; i < inString.Length && strDone.Length < sLen; i++)
                {
                    // Any fType other than 1 to 4 keeps every character and only cuts the text to
                    // sLen.
                    strDone = strDone + inString[i];
                }
            return strDone;
        }
        public void DoAldeloValidations(DataSet dSet)
        {
            // Only the first Order row is cleaned; an Order table with no rows throws here.
            if (dSet.Tables["Order"] != null)
            {
                DataRow dRow = dSet.Tables["Order"].Rows[0];
                // Each column is checked first, so fields missing from the incoming XML are
                // skipped; a DBNull value becomes an empty string after filtering.
                if (dRow.Table.Columns.Contains("DeliveryName"))
                    dRow["DeliveryName"] = applyFilter(1, dRow["DeliveryName"].ToString(), 28);
                if (dRow.Table.Columns.Contains("SpecialInstructions"))
                    dRow["SpecialInstructions"] = applyFilter(1, dRow["SpecialInstructions"].ToString(), 255);
                // Phone fields are cut to 14 characters and lose punctuation, letters and spaces.
                if (dRow.Table.Columns.Contains("DeliveryTelephone"))
                    dRow["DeliveryTelephone"] = applyFilter(2, dRow["DeliveryTelephone"].ToString(), 14);
                if (dRow.Table.Columns.Contains("DeliveryInstructions"))
                    dRow["DeliveryInstructions"] = applyFilter(1, dRow["DeliveryInstructions"].ToString(), 255);
                // Address lines use type 3, which keeps periods and at signs that type 1 would
                // remove.
                if (dRow.Table.Columns.Contains("Addr1"))
                    dRow["Addr1"] = applyFilter(3, dRow["Addr1"].ToString(), 28);
                if (dRow.Table.Columns.Contains("Addr2"))
                    dRow["Addr2"] = applyFilter(3, dRow["Addr2"].ToString(), 28);
                if (dRow.Table.Columns.Contains("City"))
                    dRow["City"] = applyFilter(1, dRow["City"].ToString(), 28);
                if (dRow.Table.Columns.Contains("ZIP"))
                    dRow["ZIP"] = applyFilter(2, dRow["ZIP"].ToString(), 28);
                if (dRow.Table.Columns.Contains("RestTelephone"))
                    dRow["RestTelephone"] = applyFilter(2, dRow["RestTelephone"].ToString(), 28);
                if (dRow.Table.Columns.Contains("FName"))
                    dRow["FName"] = applyFilter(1, dRow["FName"].ToString(), 28);
                if (dRow.Table.Columns.Contains("LName"))
                    dRow["LName"] = applyFilter(1, dRow["LName"].ToString(), 28);
                if (dRow.Table.Columns.Contains("Telephone"))
                    dRow["Telephone"] = applyFilter(2, dRow["Telephone"].ToString(), 14);
            }

            // Every item row is cleaned, unlike Order, where only the first row is.
            if (dSet.Tables["OrderItem"] != null)
            {
                foreach (DataRow dRow in dSet.Tables["OrderItem"].Rows)
                {
                    if (dRow.Table.Columns.Contains("SpecialInstructions"))
                        dRow["SpecialInstructions"] = applyFilter(1, dRow["SpecialInstructions"].ToString(), 255);
                }
            }
        }
        /// <summary>
        /// Widens the POS ShortNote column to 255 characters. InsertQuery returns errors rather
        /// than throwing, so a returned exception gives false, as the catch here does.
        /// </summary>
        public bool UpdateSize()
        {
            try
            {
                object s = InsertQuery("ALTER TABLE OrderTransactions ALTER COLUMN ShortNote TEXT(255)");
                return !(s is Exception);
            }
            catch (Exception ex) { WriteLog(ex); return false; }
        }
    }
}
