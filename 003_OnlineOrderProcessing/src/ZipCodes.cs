/*
 * Checks, adds and updates rows of the ZIP code table keyed by ZipCode, building SQL text with
 * single quotes doubled by SqlSafe and running it through CommonFunctions. Insert and update read
 * DeliveryZIP, DeliveryCity, DeliveryState and RestLocationId from the first row of the first
 * table in the given DataSet. Errors are logged and rethrown.
 */
using System;
using System.Data;

namespace OnlineOrderProcessing
{
    public class ZipCodes
    {
        private string sqlStr = "";
        CommonFunctions clsCF = new CommonFunctions();

        private static string SqlSafe(object value)
        {
            return Convert.ToString(value).Replace("'", "''");
        }

        public bool CheckZipCode(string zipCode)
        {
            try
            {
                sqlStr = ""; 
                sqlStr = "Select * from ZipCodes where ZipCode = '" + SqlSafe(zipCode) + "'";
                // A ZIP counts as known whenever ReturnVal's result for the lookup is non-empty as
                // text.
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
        /// Adds a row with a new braced, upper-case RowGUID. The result of InsertQuery is not read,
        /// and the method returns the empty string on every path that does not throw.
        /// </summary>
        public string InsertNewZipCode(DataSet ds)
        {
            try
            {
                sqlStr = "";
                sqlStr = "Insert into Zipcodes (ZipCode, City, State, StoreNumber, RowGUID) Values ('"
                    + SqlSafe(ds.Tables[0].Rows[0]["DeliveryZIP"]) + "','"
                    + SqlSafe(ds.Tables[0].Rows[0]["DeliveryCity"]) + "','"
                    + SqlSafe(ds.Tables[0].Rows[0]["DeliveryState"]) + "','"
                    + SqlSafe(ds.Tables[0].Rows[0]["RestLocationId"]) + "','{" + Guid.NewGuid().ToString().ToUpper() + "}')";
                clsCF.InsertQuery(sqlStr);
                sqlStr = "";
                return "";
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }            
        }
        /// <summary>
        /// Overwrites City, State and StoreNumber on every row whose ZipCode equals the DataSet's
        /// DeliveryZIP. The ZIP itself is not changed, and "" is returned.
        /// </summary>
        public string UpdateZipCode(DataSet ds)
        {
            try
            {
                sqlStr = "";
                sqlStr = "Update Zipcodes set City='" + SqlSafe(ds.Tables[0].Rows[0]["DeliveryCity"])
                    + "', State='" + SqlSafe(ds.Tables[0].Rows[0]["DeliveryState"])
                    + "', StoreNumber='" + SqlSafe(ds.Tables[0].Rows[0]["RestLocationId"])
                    + "' Where ZipCode='" + SqlSafe(ds.Tables[0].Rows[0]["DeliveryZIP"]) + "'";
                clsCF.InsertQuery(sqlStr);
                sqlStr = "";
                return "";
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }            
        }
    }
}
