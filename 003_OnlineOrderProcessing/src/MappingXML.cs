/*
 * Fetches a mapping XML from a server and stores it encrypted on local disk when the reply carries
 * a usable POSMapping table. GetMappingXML loads the online configuration, then calls
 * GetMappingXMLVersion to build a request describing the locally stored version, posts it, renames
 * the reply's tables and writes them out. GetMappingXMLVersion reads dsConfiguration when it has
 * to create a default file, so it depends on GetMappingXML having filled that field first. The
 * result is an empty string when a file was saved, "NOCHANGE" when nothing was saved, and
 * otherwise an error or response text.
 */
using System;
using System.IO;
using System.Windows.Forms;
using System.Data;
using System.Text;
using System.Xml;
using SynXML;

namespace OnlineOrderProcessing
{
    public class MappingXML
    {
        /// <summary>
        /// Kept as a field so the XmlException handler can return the raw server reply that failed
        /// to parse.
        /// </summary>
        string stResXML = string.Empty;
        /// <summary>
        /// Filled in GetMappingXML and read by GetMappingXMLVersion for RL_ID when no local mapping
        /// file exists yet.
        /// </summary>
        DataSet dsConfiguration;
        String message = ""; 
        CommonFunctions clsCF = new CommonFunctions();
        PAppOnlineConfiguration.CommonClass1 clsCC = new PAppOnlineConfiguration.CommonClass1(); 
        clsProcessOnlineOrders objProcess = new clsProcessOnlineOrders();
        /// <summary>
        /// To Get New Mapping XML File.
        /// </summary>
        /// <returns>string</returns>
        public string GetMappingXML(string MappingXmlUrl)
        {
            
            try
            {
                message = string.Empty; 
                // message is passed by ref; when no configuration comes back, that text is logged
                // and returned to the caller.
                dsConfiguration = objProcess.dsOnlineConfig(ref message);
                if (dsConfiguration == null)
                {
                    clsCF.WriteLog(message);
                    return message;
                }
                else
                {
                    if (dsConfiguration.Tables.Count < 0)
                    {
                        clsCF.WriteLog(message);
                        return message;
                    }
                }

                string curMappingXml = GetMappingXMLVersion();
                // The request body is the single-row POSMapping XML from GetMappingXMLVersion; the
                // reply is read below as three unnamed tables.
                stResXML = Transform.PostXML(MappingXmlUrl, curMappingXml);
                
                if (!string.IsNullOrEmpty(stResXML))
                {
                    DataSet dsMappingXML = new DataSet("MappingXML");
                    UTF8Encoding encode = new UTF8Encoding();
                    // A reply that is not valid XML makes ReadXml throw XmlException, so the
                    // caller gets the reply text itself back.
                    MemoryStream xmlReadStream1 = new MemoryStream(encode.GetBytes(stResXML));
                    dsMappingXML.ReadXml(xmlReadStream1);

                    // ReadXml names unnamed tables Table, Table1 and Table2 in document order; if
                    // one is missing, the indexer yields null and the general handler returns that
                    // exception's message.
                    dsMappingXML.Tables["Table"].TableName = "IMEntityMapping";
                    dsMappingXML.Tables["Table1"].TableName = "POSEntityMapping";
                    dsMappingXML.Tables["Table2"].TableName = "POSMapping";
                   
                    // The stored file is replaced only when POSMapping has a VERSION column and at
                    // least one row; otherwise control falls through to "NOCHANGE".
                    if (dsMappingXML.Tables["POSMapping"].Columns.Contains("VERSION"))
                    {
                        if (dsMappingXML.Tables["POSMapping"].Rows.Count > 0)
                        {
                            // Contents are encrypted before writing, and GetMappingXMLVersion
                            // decrypts them after reading the file back.
                            clsCC.EncryptTable(ref dsMappingXML);
                            dsMappingXML.WriteXml(clsCC.GetStartupPathForPosData() + "\\Mapping_XML_File\\Current_Mapping_XML\\MappingXML.xml");
                            return "";
                        }
                    }
                }
            }
            catch (UnauthorizedAccessException uex)
            {
                // Shows a dialog, then returns the exception text like the other handlers.
                MessageBox.Show("Application does not have write permission. Please enable write permission to c:/iM360 folder, its sub-folders and files.", "Permission Issue", MessageBoxButtons.OK);
                return uex.Message; 
            }
            catch (XmlException)
            {
                return stResXML;
            
            }
            catch (Exception Ex)
            {
                return Ex.Message;
            }
            return "NOCHANGE";
        }

        /// <summary>
        /// To Get MappingXML File Version.
        /// </summary>
        /// <returns>string.</returns>
        public string GetMappingXMLVersion()
        {
            try
            {
                string strReqXML;
                DataSet dsMappingXML = new DataSet();
                string strQuery = string.Empty;
                // RowGuid of the first StationSettings row is sent to the server as DbRowId.
                strQuery = "SELECT top 1 RowGuid as DbRowId from StationSettings";
                string mRowId = string.Empty;
                DataSet dsResult = new DataSet();
                dsResult = clsCF.dsQueryResult(strQuery);
                // Without a DataRow table, an empty string is returned and posted as the request
                // body; with one, row 0 is assumed to exist.
                if (dsResult.Tables.Contains("DataRow"))
                    mRowId = Convert.ToString(dsResult.Tables["DataRow"].Rows[0]["DbRowId"]);
                else
                    return "";
                dsResult = null;
                // On first run a default file with VERSION 0 is written, so the read that follows
                // always has a file to load.
                if (!File.Exists(clsCC.GetStartupPathForPosData() + "\\Mapping_XML_File\\Current_Mapping_XML\\MappingXML.xml"))
                {
                    DataSet dsDefaultMapping = new DataSet();
                    dsDefaultMapping.Tables.Add("POSMapping");
                    dsDefaultMapping.Tables["POSMapping"].Columns.Add("VERSION", Type.GetType("System.String"));
                    dsDefaultMapping.Tables["POSMapping"].Columns.Add("RL_ID", Type.GetType("System.String"));
                    dsDefaultMapping.Tables["POSMapping"].Columns.Add("DbRowId", Type.GetType("System.String"));
                    dsDefaultMapping.Tables["POSMapping"].Rows.Add();
                    dsDefaultMapping.Tables["POSMapping"].Rows[0]["VERSION"] = 0;
                    dsDefaultMapping.Tables["POSMapping"].Rows[0]["RL_ID"] = dsConfiguration.Tables["RestLocation"].Rows[0]["RL_ID"];
                    dsDefaultMapping.Tables["POSMapping"].Rows[0]["DbRowId"] = mRowId;
                    clsCC.EncryptTable(ref dsDefaultMapping);
                    dsDefaultMapping.WriteXml(clsCC.GetStartupPathForPosData() + "\\Mapping_XML_File\\Current_Mapping_XML\\MappingXML.xml");
                }
                dsMappingXML.ReadXml(clsCC.GetStartupPathForPosData() + "\\Mapping_XML_File\\Current_Mapping_XML\\MappingXML.xml");
                clsCC.DecryptTable(ref dsMappingXML);
                //Creating new mapping xml dataset to communicate to server.

                DataSet dsPOSMappingVersion = new DataSet();
                dsPOSMappingVersion.Tables.Add("POSMapping");
                dsPOSMappingVersion.Tables["POSMapping"].Columns.Add("VERSION", Type.GetType("System.String"));
                dsPOSMappingVersion.Tables["POSMapping"].Columns.Add("RL_ID", Type.GetType("System.String"));
                dsPOSMappingVersion.Tables["POSMapping"].Columns.Add("DbRowId", Type.GetType("System.String"));
                dsPOSMappingVersion.Tables["POSMapping"].Rows.Add();
                dsPOSMappingVersion.Tables["POSMapping"].Rows[0]["VERSION"] = dsMappingXML.Tables["POSMapping"].Rows[0]["VERSION"];
                dsPOSMappingVersion.Tables["POSMapping"].Rows[0]["RL_ID"] = dsMappingXML.Tables["POSMapping"].Rows[0]["RL_ID"];
                dsPOSMappingVersion.Tables["POSMapping"].Rows[0]["DbRowId"] = mRowId;
                // GetXml serializes the one-row dataset to the string posted by GetMappingXML.
                strReqXML = dsPOSMappingVersion.GetXml();
                return strReqXML;
            }
            catch (Exception Ex)
            {
                // Rethrown so GetMappingXML's general handler turns the failure into a returned
                // message.
                throw Ex;
            }
        }
    }
}
