/*
 * Looks up, adds and updates rows in the CustomerFiles table keyed by phone number, building each
 * SQL statement as text and running it through a CommonFunctions instance. Every value put into a
 * statement first passes through SqlSafe. The insert and update methods read the customer's
 * details from the first row of the first table in the given DataSet, and choose columns by
 * restServiceId: "2" writes the delivery name, address and ZIP, while "1" writes first and last
 * name only. The sqlStr field is shared by all methods and is reset to empty after a statement
 * runs.
 */
using System;
using System.Data;

namespace OnlineOrderProcessing
{
    public class Customer
    {
        private string sqlStr = "";
        CommonFunctions clsCF = new CommonFunctions();
        /// <summary>
        /// Holds the last CustomerId read by GetNewCustId; only that method writes it.
        /// </summary>
        private string newCustId;

        /// <summary>
        /// Converts the value to a string and doubles each single quote, so O'Brien becomes
        /// O''Brien and the quoted literal does not end early; a null object turns into the empty
        /// string.
        /// </summary>
        private static string SqlSafe(object value)
        {
            return Convert.ToString(value).Replace("'", "''");
        }

        public bool CheckCustomer(string PhoneNumber)
        {
            try
            {
                sqlStr = "";
                sqlStr = "Select * from CustomerFiles where PhoneNumber = '" + SqlSafe(PhoneNumber) + "'";
                // A phone number counts as present whenever ReturnVal's result for the lookup is
                // non-empty as text; an empty result means no row has that number.
                if (clsCF.ReturnVal(sqlStr, 1).ToString() == "")
                    return false;
                return true;
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }            
        }
        /// <summary>
        /// Builds one INSERT with a new RowGUID, and returns "0" when InsertQuery's result reads
        /// "0", otherwise the empty string; errors are logged and rethrown. Only restServiceId "1"
        /// and "2" build a statement here. dateAccountInstructions always goes to CustomerNotes,
        /// and delInstr to DeliveryRemarks.
        /// </summary>
        public string InsertNewCustomer(DataSet ds, string restServiceId, string TelPhn
            , string delAdd, string delInstr, string dateAccountInstructions)
        {
            try
            {
                if(restServiceId == "2")
                {
                    sqlStr = "";
                    // When delInstr is null or empty, DeliveryRemarks is left out of the column
                    // list, so the insert gives no value for it.
                    if (string.IsNullOrEmpty(delInstr))
                    {
                        // Service "2" stores the delivery address and ZIP with the row's
                        // DeliveryName. The GUID is upper-cased and wrapped in braces, in the form
                        // {XXXXXXXX-XXXX-XXXX-XXXX-XXXXXXXXXXXX}.
                        sqlStr = "Insert into CustomerFiles "
                        + " (CustomerName, CustomerNotes, DeliveryAddress, ZipCode, PhoneNumber, StoreNumber, EmailAddress, RowGUID) Values ('"
                        + SqlSafe(ds.Tables[0].Rows[0]["DeliveryName"]) + "','"
                        + SqlSafe(dateAccountInstructions) + "','"
                        + SqlSafe(delAdd) + "','"
                        + SqlSafe(ds.Tables[0].Rows[0]["DeliveryZIP"]) + "','"
                        + SqlSafe(TelPhn) + "','"
                        + SqlSafe(ds.Tables[0].Rows[0]["RestLocationId"]) + "','"
                        + SqlSafe(ds.Tables[0].Rows[0]["eMail"]) + "','{" + Guid.NewGuid().ToString().ToUpper() + "}')";
                    }
                    else
                    {
                        sqlStr = "Insert into CustomerFiles "
                        + " (CustomerName, CustomerNotes, DeliveryAddress, ZipCode, PhoneNumber, DeliveryRemarks, StoreNumber, EmailAddress, RowGUID) Values ('"
                        + SqlSafe(ds.Tables[0].Rows[0]["DeliveryName"]) + "','"
                        + SqlSafe(dateAccountInstructions) + "','"
                        + SqlSafe(delAdd) + "','"
                        + SqlSafe(ds.Tables[0].Rows[0]["DeliveryZIP"]) + "','"
                        + SqlSafe(TelPhn) + "','"
                        + SqlSafe(delInstr) + "','"
                        + SqlSafe(ds.Tables[0].Rows[0]["RestLocationId"]) + "','"
                        + SqlSafe(ds.Tables[0].Rows[0]["eMail"]) + "','{" + Guid.NewGuid().ToString().ToUpper() + "}')";
                    }
                    
                }
                else if (restServiceId == "1")
                {
                    sqlStr = "";
                    if (string.IsNullOrEmpty(delInstr))
                    {

                        // Service "1" stores no address or ZIP; the name is FName and LName joined
                        // by one space, so Ann and Lee give "Ann Lee".
                        sqlStr = "Insert into CustomerFiles "
                        + " (CustomerName, CustomerNotes, PhoneNumber, StoreNumber, EmailAddress, RowGUID) Values ('"
                        + SqlSafe(ds.Tables[0].Rows[0]["FName"]) + " " + SqlSafe(ds.Tables[0].Rows[0]["LName"]) + "','"
                        + SqlSafe(dateAccountInstructions) + "','"
                        + SqlSafe(TelPhn) + "','"
                        + SqlSafe(ds.Tables[0].Rows[0]["RestLocationId"]) + "','"
                        + SqlSafe(ds.Tables[0].Rows[0]["eMail"]) + "','{" + Guid.NewGuid().ToString().ToUpper() + "}')";

                    }
                    else
                    {
                        sqlStr = "Insert into CustomerFiles "
                        + " (CustomerName, CustomerNotes, PhoneNumber, DeliveryRemarks, StoreNumber, EmailAddress, RowGUID) Values ('"
                        + SqlSafe(ds.Tables[0].Rows[0]["FName"]) + " " + SqlSafe(ds.Tables[0].Rows[0]["LName"]) + "','"
                        + SqlSafe(dateAccountInstructions) + "','"
                        + SqlSafe(TelPhn) + "','"
                        + SqlSafe(delInstr) + "','"
                        + SqlSafe(ds.Tables[0].Rows[0]["RestLocationId"]) + "','"
                        + SqlSafe(ds.Tables[0].Rows[0]["eMail"]) + "','{" + Guid.NewGuid().ToString().ToUpper() + "}')";
                    }
                    
                }
                // The result is compared as text, so any value other than "0", including a null
                // result converted to "", leads to an empty return.
                string strResult = Convert.ToString(clsCF.InsertQuery(sqlStr));

                sqlStr = "";                
                if (strResult == "0")
                    return strResult;
                else
                    return "";
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }
            
        }
        /// <summary>
        /// Reads the CustomerId stored for a phone number, so it yields a value only once a row
        /// exists, for example after InsertNewCustomer; returns "" when the lookup gives nothing.
        /// The value is also kept in newCustId.
        /// </summary>
        public string GetNewCustId(string PhoneNumber)
        {
            try
            {
                sqlStr = "";
                sqlStr = "Select CustomerId from CustomerFiles where PhoneNumber = '" + SqlSafe(PhoneNumber) + "'";
                newCustId = clsCF.ReturnVal(sqlStr, 0).ToString();
                if (newCustId == "")
                    return "";
                else
                    return newCustId;
            }
            
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }
        }
        /// <summary>
        /// Rewrites every customer row whose PhoneNumber matches, choosing columns by restServiceId
        /// as InsertNewCustomer does. Returns "0" on a "0" result and "" otherwise. Unlike the
        /// other methods, a failure is logged and its message is returned instead of thrown, so
        /// callers must tell "0", "" and an error text apart.
        /// </summary>
        public string UpdateCustomerAddress(DataSet ds, string restServiceId, string PhoneNumber, string delAdd
            , string delInstr, string dateAccountInstructions)
        {
            try
            {                
                if(restServiceId == "2")
                {
                    sqlStr = "";
                    // With no delInstr, DeliveryRemarks is not in the SET list, so remarks saved
                    // earlier stay as they are.
                    if(string.IsNullOrEmpty(delInstr))
                    {
                        sqlStr = "Update CustomerFiles set CustomerName='" + SqlSafe(ds.Tables[0].Rows[0]["DeliveryName"])
                    + "', DeliveryAddress='" + SqlSafe(delAdd)
                    + "', ZipCode='" + SqlSafe(ds.Tables[0].Rows[0]["DeliveryZIP"])
                    + "', StoreNumber='" + SqlSafe(ds.Tables[0].Rows[0]["RestLocationId"])
                    + "', CustomerNotes='" + SqlSafe(dateAccountInstructions)
                    + "', EmailAddress='" + SqlSafe(ds.Tables[0].Rows[0]["eMail"])
                    + "' where PhoneNumber = '" + SqlSafe(PhoneNumber) + "'";
                    }
                    else
                    {
                        sqlStr = "Update CustomerFiles set CustomerName='" + SqlSafe(ds.Tables[0].Rows[0]["DeliveryName"])
                     + "', DeliveryAddress='" + SqlSafe(delAdd)
                     + "', ZipCode='" + SqlSafe(ds.Tables[0].Rows[0]["DeliveryZIP"])
                     + "', StoreNumber='" + SqlSafe(ds.Tables[0].Rows[0]["RestLocationId"])
                     + "', DeliveryRemarks='" + SqlSafe(delInstr)
                     + "', CustomerNotes='" + SqlSafe(dateAccountInstructions)
                     + "', EmailAddress='" + SqlSafe(ds.Tables[0].Rows[0]["eMail"])
                     + "' where PhoneNumber = '" + SqlSafe(PhoneNumber) + "'";
                    }
                }
                else if (restServiceId == "1")
                {
                    sqlStr = "";
                    if (string.IsNullOrEmpty(delInstr))
                    {
                        // Service "1" leaves DeliveryAddress and ZipCode untouched.
                        sqlStr = "Update CustomerFiles set CustomerName='" + SqlSafe(ds.Tables[0].Rows[0]["FName"]) + " " + SqlSafe(ds.Tables[0].Rows[0]["LName"])
                        + "', StoreNumber='" + SqlSafe(ds.Tables[0].Rows[0]["RestLocationId"])
                        + "', CustomerNotes='" + SqlSafe(dateAccountInstructions)
                        + "', EmailAddress='" + SqlSafe(ds.Tables[0].Rows[0]["eMail"])
                    + "' where PhoneNumber = '" + SqlSafe(PhoneNumber) + "'";
                    }
                    else
                    {
                        sqlStr = "Update CustomerFiles set CustomerName='" + SqlSafe(ds.Tables[0].Rows[0]["FName"]) + " " + SqlSafe(ds.Tables[0].Rows[0]["LName"])
                   + "', StoreNumber='" + SqlSafe(ds.Tables[0].Rows[0]["RestLocationId"])
                   + "', CustomerNotes='" + SqlSafe(dateAccountInstructions)
                   + "', DeliveryRemarks='" + SqlSafe(delInstr)
                   + "', EmailAddress='" + SqlSafe(ds.Tables[0].Rows[0]["eMail"])
                    + "' where PhoneNumber = '" + SqlSafe(PhoneNumber) + "'";
                    }
                    
                }
                string strResult = Convert.ToString(clsCF.InsertQuery(sqlStr));
                sqlStr = "";   
                if (strResult == "0")
                    return strResult;
                else
                    return "";
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
                return ex.Message;
            }
        }
    }
}
