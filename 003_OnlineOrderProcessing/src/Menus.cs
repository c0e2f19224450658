/*
 * Builds a menu XML file from database queries, uploads files by FTP, and packs or unpacks zip
 * archives. CreateMenuXMLForMET runs a series of SQL queries through clsCF.dsQueryResult and
 * copies each result's "DataRow" table. It derives a weekday mask for each menu group and expands
 * each modifier builder template row into one row per slot. It then renames columns to short
 * codes, adds a client table, passes the set with a key from GenerateKey(RL_ID) to
 * EncryptTableForMenuXML, and writes it with DataSet.WriteXml. FTPMenuXMLFile uploads a file into
 * a per-location folder that it first tries to create, GetFileList lists a remote folder, and
 * ZipXML and UnZip wrap ZipForge.
 */
using System;
using System.Data;

namespace OnlineOrderProcessing
{
    /// <summary>
    /// The instance fields are scratch state shared between the steps of CreateMenuXMLForMET. The
    /// other public methods use only their parameters, plus clsCF for logging.
    /// </summary>
    public class Menus
    {
        #region Initialization
        //Declaring the String Variables

        string fileName;
        /// <summary>
        /// CreateMenuXMLForMET sets this to the local path it writes. FTPMenuXMLFile and ZipXML
        /// take their own path parameters and do not read this field.
        /// </summary>
        string filePath;

        /// <summary>
        /// Each query string is assigned inside CreateMenuXMLForMET before it is sent, so these
        /// initial values are never used as queries.
        /// </summary>
        private string sqlMenuGroup = "";
        private string sqlMenuItem = "";
        private string sqlMenuMods = "";
        private string sqlPizzaMods = "";
        private string sqlMGS = "";
        private string sqlMi_ModBuilder = "";
        private string sqlModBuilTemp = "";
        private string sqlDbName = "";

        private string sqlModMinMax = "";

        //Declaring the Dataset Variables
        DataSet dsMETXml = null;
        /// <summary>
        /// Scratch holder for each dsQueryResult call. It is set to null once the needed table has
        /// been copied out, and the next query reassigns it.
        /// </summary>
        DataSet dsTemp = null;

        //Declaring the Datatable Variables
        DataTable dtMenuGroup = null;
        /// <summary>
        /// dtModMinMax and dtSqlDbName are not recreated at the start of CreateMenuXMLForMET. When
        /// their queries return no "DataRow" table, they keep whatever an earlier call left, or
        /// null on the first call.
        /// </summary>
        DataTable dtMenuItems = null;
        DataTable dtMenuMods = null;
        DataTable dtPizzaMods = null;
        DataTable dtMainMGS = null;
        DataTable dtMi_ModBuilder = null;
        DataTable dtModBuilTemp = null;
        DataTable dtModMinMax = null;
        DataTable dtSqlDbName = null;

        //Declaring the Classe Variables
        CommonFunctions clsCF = new CommonFunctions();
        /// <summary>
        /// Supplies the POS data startup path and the menu XML encryption step used at the end of
        /// CreateMenuXMLForMET.
        /// </summary>
        PAppOnlineConfiguration.CommonClass1 clsCC = new PAppOnlineConfiguration.CommonClass1();
        /// <summary>
        /// Used only to create the local menu XML folder tree before the file is written; the
        /// configuration lookup uses a separate instance.
        /// </summary>
        clsProcessOnlineOrders objProOnline = new clsProcessOnlineOrders();
        #endregion
        
        /*************************************************************************************************************/
        #region Create Menu XML for MET
        public string CreateMenuXMLForMET(ref DataSet ds, string menuVer, string ClientMcId, string ClientUserId, string ClientUserPwd)
        {
            // Any exception is logged and rethrown. Otherwise the string result is the
            // configuration message when location settings cannot be loaded, and "" after the file
            // is written.
            try
            {
                //Creating MenuXMLFile Folder Structure
                objProOnline.CreateMenuXMLFolderStructure();

                // Clears the query text and gives each result table a fresh empty table. A group,
                // item or modifier query that returns no "DataRow" table therefore leaves an empty
                // table, which the loops and Rows.Count checks below simply skip.
                sqlMenuGroup = ""; sqlMenuItem = ""; sqlMenuMods = ""; sqlPizzaMods = ""; sqlMGS = ""; sqlMi_ModBuilder = ""; sqlModBuilTemp = "";
                dtMenuGroup = new DataTable(); dtMenuItems = new DataTable(); dtMenuMods = new DataTable(); dtPizzaMods = new DataTable(); dtMainMGS = new DataTable();
                dtMi_ModBuilder = new DataTable(); dtModBuilTemp = new DataTable();
                // The DataSet name "AM" becomes the root element when WriteXml produces the file.
                dsMETXml = new DataSet("AM"); dsTemp = new System.Data.DataSet();

                // Takes the RowGuid of one StationSettings row; it goes into the output as table
                // PDN with the column DbRowId.
                sqlDbName = "SELECT top 1 RowGuid as DbRowId from StationSettings";
                dsTemp = clsCF.dsQueryResult(sqlDbName);
                // Every query result is read from the table named "DataRow". Copy() detaches it
                // from dsTemp so it can be renamed and later added to dsMETXml, because a table
                // still owned by another DataSet cannot be added to a second one.
                if (dsTemp.Tables.Contains("DataRow"))
                    dtSqlDbName = dsTemp.Tables["DataRow"].Copy();
                dtSqlDbName.TableName = "PosDbName";
                dsTemp = null;

                //Loading MenuGroup
                sqlMenuGroup = "SELECT MENUGROUPID, MENUGROUPTEXT, DISPLAYINDEX, MENUGROUPINACTIVE FROM MENUGROUPS WHERE TAKEOUTNOTAVAIL = 0 OR DELIVERYNOTAVAIL = 0";
                // Schedule rows are fetched only for groups unavailable for neither takeout nor
                // delivery (both flags 0). The group query on the line above keeps groups where
                // either flag is 0.
                sqlMGS = "SELECT MGS.MENUGROUPID, MGS.WEEKDAY FROM (MENUGROUPSCHEDULE MGS INNER JOIN MENUGROUPS MG ON MG.MENUGROUPID = MGS.MENUGROUPID) WHERE MG.TAKEOUTNOTAVAIL = 0 AND MG.DELIVERYNOTAVAIL = 0";
                dsTemp = clsCF.dsQueryResult(sqlMenuGroup);
                // When this table is missing, dtMenuGroup stays the empty table created above, so
                // the mask loop does nothing and no MG table is written.
                if (dsTemp.Tables.Contains("DataRow"))
                {
                    dtMenuGroup = dsTemp.Tables["DataRow"].Copy();
                    dtMenuGroup.TableName = "MENUGROUPS";
                    // ACTIVEONDAYS is filled below with a seven-character weekday mask and is
                    // renamed AOD in the output.
                    dtMenuGroup.Columns.Add("ACTIVEONDAYS", System.Type.GetType("System.String"));
                }
                dsTemp = null;
                dsTemp = clsCF.dsQueryResult(sqlMGS);
                if (dsTemp.Tables.Contains("DataRow"))
                    dtMainMGS = dsTemp.Tables["DataRow"].Copy();
                dsTemp = null;
                /*Finding the Availability of Menugroup based on Weekday*/

                DataTable dtAvai = new DataTable(); string avail = "";
                DataView dvavai = null; DataView dvavaichk = null;
                // Builds each group's mask: for weekday numbers 1 through 7 it appends "1" when
                // the group has a schedule row for that day, and "0" otherwise. For example,
                // schedule rows for weekdays 2 and 6 give "0100010". A group with no schedule
                // rows, or an empty schedule table, gets "1111111".
                foreach (DataRow drOrg in dtMenuGroup.Rows)
                {
                    avail = "";
                    if (dtMainMGS.Rows.Count > 0)
                    {
                        // Filters a copy of the schedule down to this group, sorted by weekday.
                        // The group id is inserted into the filter unquoted.
                        dvavai = new DataView(dtMainMGS.Copy(), "MENUGROUPID=" + drOrg["MENUGROUPID"], "WEEKDAY", DataViewRowState.CurrentRows);
                        dtAvai = dvavai.ToTable();
                        if (dtAvai.Rows.Count > 0)
                        {
                            for (int s = 1; s < 8; s++)
                            {
                                // Checks the single weekday s. Only whether at least one row
                                // matches matters, so duplicate schedule rows for a day still add
                                // a single "1".
                                dvavaichk = new DataView(dtAvai.Copy(), "WEEKDAY=" + s, "WEEKDAY", DataViewRowState.CurrentRows);
                                avail = dvavaichk.ToTable().Rows.Count > 0 ? avail + "1" : avail + "0";
                            }
                            drOrg["ACTIVEONDAYS"] = avail;
                            dtAvai = null; dvavaichk = null; dvavai = null;
                        }
                        else avail = "1111111";
                        drOrg["ACTIVEONDAYS"] = avail;
                        dtAvai = null; dvavaichk = null; dvavai = null;
                    }
                    else avail = "1111111";
                    drOrg["ACTIVEONDAYS"] = avail;
                    dtAvai = null; dvavaichk = null; dvavai = null;
                }

                //Loading MenuItems
                sqlMenuItem = "SELECT MI.MENUITEMID, MI.MENUITEMTEXT, MI.MENUGROUPID, MI.DISPLAYINDEX, MI.DEFAULTUNITPRICE, MI.MENUITEMDESCRIPTION, MI.MENUITEMINACTIVE, MI.PIZZA, MI.MAXQTYINPUTPERITEM, MI.MINIMUMPRICE, MI.MAXIMUMPRICE FROM (MENUITEMS MI INNER JOIN MENUGROUPS MG ON MG.MENUGROUPID = MI.MENUGROUPID) WHERE MI.MENUITEMID NOT IN (SELECT MENUITEMPOPUPHEADERID FROM MENUITEMS WHERE MENUITEMPOPUPHEADERID IS NOT NULL  GROUP BY MENUITEMPOPUPHEADERID) ORDER BY MENUITEMID";
                // The item query leaves out any item that another item names as its
                // MENUITEMPOPUPHEADERID and orders by MENUITEMID. It has no takeout or delivery
                // filter, unlike the modifier query below.
                dsTemp = clsCF.dsQueryResult(sqlMenuItem);
                if (dsTemp.Tables.Contains("DataRow"))
                {
                    dtMenuItems = dsTemp.Tables["DataRow"].Copy();
                    dtMenuItems.TableName = "MENUITEM";
                }
                dsTemp = null;
                //Loading MenuModifiers
                sqlMenuMods = "SELECT MM.MENUMODIFIERID, MM.MENUMODIFIERTEXT, MM.ADDITIONALCOST, MM.MENUMODIFIERINACTIVE, MM.PIZZACRUST, MM.PIZZATOPPING, MI.MENUITEMID, MMP.POPUPSEQUENCEORDER FROM ((MENUMODIFIERS MM INNER JOIN MENUMODIFIERPOPUPS MMP ON MM.MENUMODIFIERID=MMP.MENUMODIFIERID) INNER JOIN MENUITEMS MI ON MMP.MENUITEMID = MI.MENUITEMID) INNER JOIN MENUGROUPS MG ON MG.MENUGROUPID = MI.MENUGROUPID WHERE MI.MENUITEMID NOT IN (SELECT MENUITEMPOPUPHEADERID FROM MENUITEMS WHERE MENUITEMPOPUPHEADERID IS NOT NULL GROUP BY MENUITEMPOPUPHEADERID) AND MG.TAKEOUTNOTAVAIL = 0 AND MG.DELIVERYNOTAVAIL=0 ORDER BY MI.MENUITEMID";

                // Modifier rows come through MENUMODIFIERPOPUPS, so a modifier appears once for
                // each item it pops up for, with that item's MENUITEMID and POPUPSEQUENCEORDER.
                // Popup header items are excluded, and only groups with both availability flags at
                // 0 count.
                dsTemp = clsCF.dsQueryResult(sqlMenuMods);
                if (dsTemp.Tables.Contains("DataRow"))
                {
                    dtMenuMods = dsTemp.Tables["DataRow"].Copy();
                    dtMenuMods.TableName = "MENUADDONOPTION";
                }
                dsTemp = null;

                //Loading PizzaModifiers
                sqlPizzaMods = "SELECT * FROM (SELECT MENUITEMID FROM MENUITEMS WHERE PIZZA = TRUE) MI, (SELECT MENUMODIFIERID, MENUMODIFIERTEXT, ADDITIONALCOST, MENUMODIFIERINACTIVE, PIZZACRUST, PIZZATOPPING FROM MENUMODIFIERS WHERE PIZZACRUST = TRUE OR PIZZATOPPING = TRUE) MM ORDER BY MI.MENUITEMID";
                // This is a cross join: each pizza item is paired with every crust or topping
                // modifier. For example, 3 pizza items and 10 such modifiers give 30 rows.
                dsTemp = clsCF.dsQueryResult(sqlPizzaMods);
                if (dsTemp.Tables.Contains("DataRow"))
                {
                    dtPizzaMods = dsTemp.Tables["DataRow"].Copy();
                    dtPizzaMods.TableName = "PIZZAMODIFIERS";
                }
                dsTemp = null;

                //Loading MBT
                sqlMi_ModBuilder = "SELECT MENUITEMID, MODBUILDERTEMPLATEID FROM MENUITEMS WHERE MODBUILDERTEMPLATEID > 0";

                // Only items whose MODBUILDERTEMPLATEID is above 0 are loaded; each one drives the
                // template expansion below.
                dsTemp = clsCF.dsQueryResult(sqlMi_ModBuilder);
                if (dsTemp.Tables.Contains("DataRow"))
                {
                    dtMi_ModBuilder = dsTemp.Tables["DataRow"].Copy();
                    dtMi_ModBuilder.TableName = "Mi_ModBuilder";
                }
                dsTemp = null;

                // Each template detail row carries up to nine modifier slots: the main modifier
                // plus the NOTYPE, ADDTYPE, EXTRATYPE, LIGHTTYPE, EXCHGTYPE, DOUBLETYPE,
                // TRIPLETYPE and HALFTYPE ids and costs. Each slot is joined to MENUMODIFIERS
                // under its own alias, MM1 to MM9, and the left outer joins keep a detail row even
                // when a slot's id has no match.
                sqlModBuilTemp = "SELECT MBD.MODBUILDERTEMPLATEID AS MODBUILDERTEMPLATEID1, MBD.MODBUILDERTYPE AS MODBUILDERTYPE1, MBD.MODBUILDERTEMPLATEID, MBD.MENUMODIFIERID, MBD.ADDITIONALCOST, MM1.MENUMODIFIERTEXT, MM1.MENUMODIFIERINACTIVE, MM1.PIZZACRUST, MM1.PIZZATOPPING, MBD.DISPLAYINDEX AS DISPLAYINDEX1, MBD.MODBUILDERTEMPLATEID AS MODBUILDERTEMPLATEID2, MBD.MODBUILDERTYPE AS MODBUILDERTYPE2, MBD.NOTYPEMODIFIERID, MBD.NOTYPECOST, MM2.MENUMODIFIERTEXT, MM2.MENUMODIFIERINACTIVE, MM2.PIZZACRUST, MM2.PIZZATOPPING, MBD.DISPLAYINDEX AS DISPLAYINDEX2, MBD.MODBUILDERTEMPLATEID AS MODBUILDERTEMPLATEID3, MBD.MODBUILDERTYPE AS MODBUILDERTYPE3, MBD.ADDTYPEMODIFIERID, MBD.ADDTYPECOST, MM3.MENUMODIFIERTEXT, MM3.MENUMODIFIERINACTIVE, MM3.PIZZACRUST, MM3.PIZZATOPPING, MBD.DISPLAYINDEX AS DISPLAYINDEX3, MBD.MODBUILDERTEMPLATEID AS MODBUILDERTEMPLATEID4, MBD.MODBUILDERTYPE AS MODBUILDERTYPE4, MBD.EXTRATYPEMODIFIERID, MBD.EXTRATYPECOST, MM4.MENUMODIFIERTEXT, MM4.MENUMODIFIERINACTIVE, MM4.PIZZACRUST, MM4.PIZZATOPPING, MBD.DISPLAYINDEX AS DISPLAYINDEX4, MBD.MODBUILDERTEMPLATEID AS MODBUILDERTEMPLATEID5, MBD.MODBUILDERTYPE AS MODBUILDERTYPE5, MBD.LIGHTTYPEMODIFIERID, MBD.LIGHTTYPECOST, MM5.MENUMODIFIERTEXT, MM5.MENUMODIFIERINACTIVE, MM5.PIZZACRUST, MM5.PIZZATOPPING, MBD.DISPLAYINDEX AS DISPLAYINDEX5, MBD.MODBUILDERTEMPLATEID AS MODBUILDERTEMPLATEID6, MBD.MODBUILDERTYPE AS MODBUILDERTYPE6, MBD.EXCHGTYPEMODIFIERID, MBD.EXCHGTYPECOST, MM6.MENUMODIFIERTEXT, MM6.MENUMODIFIERINACTIVE, MM6.PIZZACRUST, MM6.PIZZATOPPING, MBD.DISPLAYINDEX AS DISPLAYINDEX6, MBD.MODBUILDERTEMPLATEID AS MODBUILDERTEMPLATEID7, MBD.MODBUILDERTYPE AS MODBUILDERTYPE7, MBD.DOUBLETYPEMODIFIERID, MBD.DOUBLETYPECOST, MM7.MENUMODIFIERTEXT, MM7.MENUMODIFIERINACTIVE, MM7.PIZZACRUST, MM7.PIZZATOPPING, MBD.DISPLAYINDEX AS DISPLAYINDEX7, MBD.MODBUILDERTEMPLATEID AS MODBUILDERTEMPLATEID8, MBD.MODBUILDERTYPE AS MODBUILDERTYPE8, MBD.TRIPLETYPEMODIFIERID, MBD.TRIPLETYPECOST, MM8.MENUMODIFIERTEXT, MM8.MENUMODIFIERINACTIVE, MM8.PIZZACRUST, MM8.PIZZATOPPING, MBD.DISPLAYINDEX AS DISPLAYINDEX8, MBD.MODBUILDERTEMPLATEID AS MODBUILDERTEMPLATEID9, MBD.MODBUILDERTYPE AS MODBUILDERTYPE9, MBD.HALFTYPEMODIFIERID, MBD.HALFTYPECOST, MM9.MENUMODIFIERTEXT, MM9.MENUMODIFIERINACTIVE, MM9.PIZZACRUST, MM9.PIZZATOPPING, MBD.DISPLAYINDEX AS DISPLAYINDEX9 FROM ((((((((( MODBUILDERDETAILS MBD LEFT OUTER JOIN MENUMODIFIERS MM1 ON MM1.MENUMODIFIERID = MBD.MENUMODIFIERID) LEFT OUTER JOIN MENUMODIFIERS MM2 ON MM2.MENUMODIFIERID = MBD.NOTYPEMODIFIERID) LEFT OUTER JOIN MENUMODIFIERS MM3 ON MM3.MENUMODIFIERID = MBD.ADDTYPEMODIFIERID) LEFT OUTER JOIN MENUMODIFIERS MM4 ON MM4.MENUMODIFIERID = MBD.EXTRATYPEMODIFIERID) LEFT OUTER JOIN MENUMODIFIERS MM5 ON MM5.MENUMODIFIERID = MBD.LIGHTTYPEMODIFIERID) LEFT OUTER JOIN MENUMODIFIERS MM6 ON MM6.MENUMODIFIERID = MBD.EXCHGTYPEMODIFIERID) LEFT OUTER JOIN MENUMODIFIERS MM7 ON MM7.MENUMODIFIERID = MBD.DOUBLETYPEMODIFIERID) LEFT OUTER JOIN MENUMODIFIERS MM8 ON MM8.MENUMODIFIERID = MBD.TRIPLETYPEMODIFIERID) LEFT OUTER JOIN MENUMODIFIERS MM9 ON MM9.MENUMODIFIERID = MBD.HALFTYPEMODIFIERID) ";
                // The alias-qualified names read below, such as "MM1.MENUMODIFIERTEXT", must match
                // the column names this result gets for the repeated modifier columns.
                dsTemp = clsCF.dsQueryResult(sqlModBuilTemp);
                if (dsTemp.Tables.Contains("DataRow"))
                {
                    dtModBuilTemp = dsTemp.Tables["DataRow"].Copy();
                    dtModBuilTemp.TableName = "ModBuilTemp";
                }
                dsTemp = null;

                //Process the MBT
                DataTable dtMBT = new System.Data.DataTable("MODIFIERBUILDERTEMPLATE");
                // Every column of the output table is typed as string, so ids, costs and flags are
                // stored as text. MODBUILDERTEMPLATEID and MODBUILDERTYPE are removed once
                // MINSELECT and MAXSELECT have been filled from them.
                dtMBT.Columns.Add("MENUITEMID", System.Type.GetType("System.String"));
                dtMBT.Columns.Add("MODBUILDERTEMPLATEID", System.Type.GetType("System.String"));
                dtMBT.Columns.Add("MODBUILDERTYPE", System.Type.GetType("System.String"));
                dtMBT.Columns.Add("MENUMODIFIERID", System.Type.GetType("System.String"));
                dtMBT.Columns.Add("ADDITIONALCOST", System.Type.GetType("System.String"));
                dtMBT.Columns.Add("MENUMODIFIERTEXT", System.Type.GetType("System.String"));
                dtMBT.Columns.Add("MENUMODIFIERINACTIVE", System.Type.GetType("System.String"));
                dtMBT.Columns.Add("PIZZACRUST", System.Type.GetType("System.String"));
                dtMBT.Columns.Add("PIZZATOPPING", System.Type.GetType("System.String"));
                dtMBT.Columns.Add("DISPLAYINDEX", System.Type.GetType("System.String"));
                // MINSELECT and MAXSELECT stay empty during expansion and are filled by the
                // template lookup loop further down.
                dtMBT.Columns.Add("MINSELECT", System.Type.GetType("System.String"));
                dtMBT.Columns.Add("MAXSELECT", System.Type.GetType("System.String"));
                // REGULARMODIFIER is "TRUE" only on the slot 1 row, which is the template's main
                // modifier, and "FALSE" on the eight typed slots.
                dtMBT.Columns.Add("REGULARMODIFIER", System.Type.GetType("System.String"));

                DataRow drMBT;
                DataView dvMBT;
                // For each item with a template, every detail row of that template becomes nine
                // output rows, one per slot. For example, an item whose template has 4 detail rows
                // adds 36 rows before empty slots are removed. Items that share a template each
                // get their own copies.
                foreach (DataRow drMi in dtMi_ModBuilder.Rows)
                {
                    if (dtModBuilTemp.Rows.Count > 0)
                    {
                        // Filters a fresh copy of all template details down to the current item's
                        // template id.
                        dvMBT = new System.Data.DataView(dtModBuilTemp.Copy(), "MODBUILDERTEMPLATEID='" + drMi["MODBUILDERTEMPLATEID"] + "'", "", System.Data.DataViewRowState.CurrentRows);
                        DataTable dtRows = new System.Data.DataTable();
                        dtRows = dvMBT.ToTable();
                        foreach (DataRow drRows in dtRows.Rows)
                        {
                            //ModifierDetails for USEMODBUILDERTYPE1
                            drMBT = dtMBT.NewRow();
                            drMBT["MENUITEMID"] = drMi["MENUITEMID"];
                            drMBT["MODBUILDERTEMPLATEID"] = drRows["MODBUILDERTEMPLATEID1"];
                            drMBT["MODBUILDERTYPE"] = drRows["MODBUILDERTYPE1"];
                            drMBT["MENUMODIFIERID"] = drRows["MENUMODIFIERID"];
                            // A null or empty cost becomes "0"; every later slot does the same
                            // with its own cost column.
                            drMBT["ADDITIONALCOST"] = string.IsNullOrEmpty(Convert.ToString(drRows["ADDITIONALCOST"])) ? "0" : drRows["ADDITIONALCOST"];
                            drMBT["MENUMODIFIERTEXT"] = drRows["MM1.MENUMODIFIERTEXT"];
                            // Convert.ToString turns DBNull from an unmatched left join into an
                            // empty string, so a slot without a modifier gets empty flag and index
                            // fields.
                            drMBT["MENUMODIFIERINACTIVE"] = Convert.ToString(drRows["MM1.MENUMODIFIERINACTIVE"]);
                            drMBT["PIZZACRUST"] = Convert.ToString(drRows["MM1.PIZZACRUST"]);
                            drMBT["PIZZATOPPING"] = Convert.ToString(drRows["MM1.PIZZATOPPING"]);
                            drMBT["DISPLAYINDEX"] = Convert.ToString(drRows["DISPLAYINDEX1"]);
                            drMBT["REGULARMODIFIER"] = "TRUE";
                            dtMBT.Rows.Add(drMBT);

                            //ModifierDetails for USEMODBUILDERTYPE2
                            drMBT = dtMBT.NewRow();
                            drMBT["MENUITEMID"] = drMi["MENUITEMID"];
                            drMBT["MODBUILDERTEMPLATEID"] = drRows["MODBUILDERTEMPLATEID2"];
                            drMBT["MODBUILDERTYPE"] = drRows["MODBUILDERTYPE2"];
                            // Slot 2 takes the NOTYPE id and cost. The same pattern repeats for
                            // slots 3 to 9 with the ADDTYPE, EXTRATYPE, LIGHTTYPE, EXCHGTYPE,
                            // DOUBLETYPE, TRIPLETYPE and HALFTYPE columns and the aliases MM3 to
                            // MM9.
                            drMBT["MENUMODIFIERID"] = drRows["NOTYPEMODIFIERID"];
                            drMBT["ADDITIONALCOST"] = string.IsNullOrEmpty(Convert.ToString(drRows["NOTYPECOST"])) ? "0" : drRows["NOTYPECOST"];
                            drMBT["MENUMODIFIERTEXT"] = drRows["MM2.MENUMODIFIERTEXT"];
                            drMBT["MENUMODIFIERINACTIVE"] = Convert.ToString(drRows["MM2.MENUMODIFIERINACTIVE"]);
                            drMBT["PIZZACRUST"] = Convert.ToString(drRows["MM2.PIZZACRUST"]);
                            drMBT["PIZZATOPPING"] = Convert.ToString(drRows["MM2.PIZZATOPPING"]);
                            drMBT["DISPLAYINDEX"] = Convert.ToString(drRows["DISPLAYINDEX2"]);
                            drMBT["REGULARMODIFIER"] = "FALSE";
                            dtMBT.Rows.Add(drMBT);

                            //ModifierDetails for USEMODBUILDERTYPE3
                            drMBT = dtMBT.NewRow();
                            drMBT["MENUITEMID"] = drMi["MENUITEMID"];
                            drMBT["MODBUILDERTEMPLATEID"] = drRows["MODBUILDERTEMPLATEID3"];
                            drMBT["MODBUILDERTYPE"] = drRows["MODBUILDERTYPE3"];
                            drMBT["MENUMODIFIERID"] = drRows["ADDTYPEMODIFIERID"];
                            drMBT["ADDITIONALCOST"] = string.IsNullOrEmpty(Convert.ToString(drRows["ADDTYPECOST"])) ? "0" : drRows["ADDTYPECOST"];
                            drMBT["MENUMODIFIERTEXT"] = drRows["MM3.MENUMODIFIERTEXT"];
                            drMBT["MENUMODIFIERINACTIVE"] = Convert.ToString(drRows["MM3.MENUMODIFIERINACTIVE"]);
                            drMBT["PIZZACRUST"] = Convert.ToString(drRows["MM3.PIZZACRUST"]);
                            drMBT["PIZZATOPPING"] = Convert.ToString(drRows["MM3.PIZZATOPPING"]);
                            drMBT["DISPLAYINDEX"] = Convert.ToString(drRows["DISPLAYINDEX3"]);
                            drMBT["REGULARMODIFIER"] = "FALSE";
                            dtMBT.Rows.Add(drMBT);

                            //ModifierDetails for USEMODBUILDERTYPE4
                            drMBT = dtMBT.NewRow();
                            drMBT["MENUITEMID"] = drMi["MENUITEMID"];
                            drMBT["MODBUILDERTEMPLATEID"] = drRows["MODBUILDERTEMPLATEID4"];
                            drMBT["MODBUILDERTYPE"] = drRows["MODBUILDERTYPE4"];
                            drMBT["MENUMODIFIERID"] = drRows["EXTRATYPEMODIFIERID"];
                            drMBT["ADDITIONALCOST"] = string.IsNullOrEmpty(Convert.ToString(drRows["EXTRATYPECOST"])) ? "0" : drRows["EXTRATYPECOST"];
                            drMBT["MENUMODIFIERTEXT"] = drRows["MM4.MENUMODIFIERTEXT"];
                            drMBT["MENUMODIFIERINACTIVE"] = Convert.ToString(drRows["MM4.MENUMODIFIERINACTIVE"]);
                            drMBT["PIZZACRUST"] = Convert.ToString(drRows["MM4.PIZZACRUST"]);
                            drMBT["PIZZATOPPING"] = Convert.ToString(drRows["MM4.PIZZATOPPING"]);
                            drMBT["DISPLAYINDEX"] = Convert.ToString(drRows["DISPLAYINDEX4"]);
                            drMBT["REGULARMODIFIER"] = "FALSE";
                            dtMBT.Rows.Add(drMBT);

                            //ModifierDetails for USEMODBUILDERTYPE5
                            drMBT = dtMBT.NewRow();
                            drMBT["MENUITEMID"] = drMi["MENUITEMID"];
                            drMBT["MODBUILDERTEMPLATEID"] = drRows["MODBUILDERTEMPLATEID5"];
                            drMBT["MODBUILDERTYPE"] = drRows["MODBUILDERTYPE5"];
                            drMBT["MENUMODIFIERID"] = drRows["LIGHTTYPEMODIFIERID"];
                            drMBT["ADDITIONALCOST"] = string.IsNullOrEmpty(Convert.ToString(drRows["LIGHTTYPECOST"])) ? "0" : drRows["LIGHTTYPECOST"];
                            drMBT["MENUMODIFIERTEXT"] = drRows["MM5.MENUMODIFIERTEXT"];
                            drMBT["MENUMODIFIERINACTIVE"] = Convert.ToString(drRows["MM5.MENUMODIFIERINACTIVE"]);
                            drMBT["PIZZACRUST"] = Convert.ToString(drRows["MM5.PIZZACRUST"]);
                            drMBT["PIZZATOPPING"] = Convert.ToString(drRows["MM5.PIZZATOPPING"]);
                            drMBT["DISPLAYINDEX"] = Convert.ToString(drRows["DISPLAYINDEX5"]);
                            drMBT["REGULARMODIFIER"] = "FALSE";
                            dtMBT.Rows.Add(drMBT);

                            //ModifierDetails for USEMODBUILDERTYPE6
                            drMBT = dtMBT.NewRow();
                            drMBT["MENUITEMID"] = drMi["MENUITEMID"];
                            drMBT["MODBUILDERTEMPLATEID"] = drRows["MODBUILDERTEMPLATEID6"];
                            drMBT["MODBUILDERTYPE"] = drRows["MODBUILDERTYPE6"];
                            drMBT["MENUMODIFIERID"] = drRows["EXCHGTYPEMODIFIERID"];
                            drMBT["ADDITIONALCOST"] = string.IsNullOrEmpty(Convert.ToString(drRows["EXCHGTYPECOST"])) ? "0" : drRows["EXCHGTYPECOST"];
                            drMBT["MENUMODIFIERTEXT"] = drRows["MM6.MENUMODIFIERTEXT"];
                            drMBT["MENUMODIFIERINACTIVE"] = Convert.ToString(drRows["MM6.MENUMODIFIERINACTIVE"]);
                            drMBT["PIZZACRUST"] = Convert.ToString(drRows["MM6.PIZZACRUST"]);
                            drMBT["PIZZATOPPING"] = Convert.ToString(drRows["MM6.PIZZATOPPING"]);
                            drMBT["DISPLAYINDEX"] = Convert.ToString(drRows["DISPLAYINDEX6"]);
                            drMBT["REGULARMODIFIER"] = "FALSE";
                            dtMBT.Rows.Add(drMBT);

                            //ModifierDetails for USEMODBUILDERTYPE7
                            drMBT = dtMBT.NewRow();
                            drMBT["MENUITEMID"] = drMi["MENUITEMID"];
                            drMBT["MODBUILDERTEMPLATEID"] = drRows["MODBUILDERTEMPLATEID7"];
                            drMBT["MODBUILDERTYPE"] = drRows["MODBUILDERTYPE7"];
                            drMBT["MENUMODIFIERID"] = drRows["DOUBLETYPEMODIFIERID"];
                            drMBT["ADDITIONALCOST"] = string.IsNullOrEmpty(Convert.ToString(drRows["DOUBLETYPECOST"])) ? "0" : drRows["DOUBLETYPECOST"];
                            drMBT["MENUMODIFIERTEXT"] = drRows["MM7.MENUMODIFIERTEXT"];
                            drMBT["MENUMODIFIERINACTIVE"] = Convert.ToString(drRows["MM7.MENUMODIFIERINACTIVE"]);
                            drMBT["PIZZACRUST"] = Convert.ToString(drRows["MM7.PIZZACRUST"]);
                            drMBT["PIZZATOPPING"] = Convert.ToString(drRows["MM7.PIZZATOPPING"]);
                            drMBT["DISPLAYINDEX"] = Convert.ToString(drRows["DISPLAYINDEX7"]);
                            drMBT["REGULARMODIFIER"] = "FALSE";
                            dtMBT.Rows.Add(drMBT);

                            //ModifierDetails for USEMODBUILDERTYPE8
                            drMBT = dtMBT.NewRow();
                            drMBT["MENUITEMID"] = drMi["MENUITEMID"];
                            drMBT["MODBUILDERTEMPLATEID"] = drRows["MODBUILDERTEMPLATEID8"];
                            drMBT["MODBUILDERTYPE"] = drRows["MODBUILDERTYPE8"];
                            drMBT["MENUMODIFIERID"] = drRows["TRIPLETYPEMODIFIERID"];
                            drMBT["ADDITIONALCOST"] = string.IsNullOrEmpty(Convert.ToString(drRows["TRIPLETYPECOST"])) ? "0" : drRows["TRIPLETYPECOST"];
                            drMBT["MENUMODIFIERTEXT"] = drRows["MM8.MENUMODIFIERTEXT"];
                            drMBT["MENUMODIFIERINACTIVE"] = Convert.ToString(drRows["MM8.MENUMODIFIERINACTIVE"]);
                            drMBT["PIZZACRUST"] = Convert.ToString(drRows["MM8.PIZZACRUST"]);
                            drMBT["PIZZATOPPING"] = Convert.ToString(drRows["MM8.PIZZATOPPING"]);
                            drMBT["DISPLAYINDEX"] = Convert.ToString(drRows["DISPLAYINDEX8"]);
                            drMBT["REGULARMODIFIER"] = "FALSE";
                            dtMBT.Rows.Add(drMBT);

                            //ModifierDetails for USEMODBUILDERTYPE9
                            drMBT = dtMBT.NewRow();
                            drMBT["MENUITEMID"] = drMi["MENUITEMID"];
                            drMBT["MODBUILDERTEMPLATEID"] = drRows["MODBUILDERTEMPLATEID9"];
                            drMBT["MODBUILDERTYPE"] = drRows["MODBUILDERTYPE9"];
                            drMBT["MENUMODIFIERID"] = drRows["HALFTYPEMODIFIERID"];
                            drMBT["ADDITIONALCOST"] = string.IsNullOrEmpty(Convert.ToString(drRows["HALFTYPECOST"])) ? "0" : drRows["HALFTYPECOST"];
                            drMBT["MENUMODIFIERTEXT"] = drRows["MM9.MENUMODIFIERTEXT"];
                            drMBT["MENUMODIFIERINACTIVE"] = Convert.ToString(drRows["MM9.MENUMODIFIERINACTIVE"]);
                            drMBT["PIZZACRUST"] = Convert.ToString(drRows["MM9.PIZZACRUST"]);
                            drMBT["PIZZATOPPING"] = Convert.ToString(drRows["MM9.PIZZATOPPING"]);
                            drMBT["DISPLAYINDEX"] = Convert.ToString(drRows["DISPLAYINDEX9"]);
                            drMBT["REGULARMODIFIER"] = "FALSE";
                            dtMBT.Rows.Add(drMBT);
                        }
                    }
                }
                dvMBT = null;
                dtAvai = null;

                //Removing those rows having no Modifiers
                dvMBT = new System.Data.DataView(dtMBT.Copy(), "MENUMODIFIERID<>''", "", System.Data.DataViewRowState.CurrentRows);
                dtMBT.Clear();
                // dtMBT is replaced by the filtered copy. ToTable keeps the same column names, so
                // the name-based references below still work.
                dtMBT = dvMBT.ToTable();

                // Selects per-template minimum and maximum selection counts for type numbers 1 to
                // 8. The loop below reaches them by building the column name from each row's
                // MODBUILDERTYPE.
                sqlModMinMax = "SELECT ";
                sqlModMinMax += "MODBUILDERTEMPLATEID, MODBUILDERTEMPLATETEXT, ";
                sqlModMinMax += "USEMODBUILDERTYPE1, TYPE1MINSELECT, TYPE1MAXSELECT, ";
                sqlModMinMax += "USEMODBUILDERTYPE2, TYPE2MINSELECT, TYPE2MAXSELECT, ";
                sqlModMinMax += "USEMODBUILDERTYPE3, TYPE3MINSELECT, TYPE3MAXSELECT,";
                sqlModMinMax += "USEMODBUILDERTYPE4, TYPE4MINSELECT, TYPE4MAXSELECT, ";
                sqlModMinMax += "USEMODBUILDERTYPE5, TYPE5MINSELECT, TYPE5MAXSELECT, ";
                sqlModMinMax += "USEMODBUILDERTYPE6, TYPE6MINSELECT, TYPE6MAXSELECT, ";
                sqlModMinMax += "USEMODBUILDERTYPE7, TYPE7MINSELECT, TYPE7MAXSELECT, ";
                sqlModMinMax += "USEMODBUILDERTYPE8, TYPE8MINSELECT, TYPE8MAXSELECT ";
                sqlModMinMax += "FROM ";
                sqlModMinMax += "MODBUILDERTEMPLATES";

                dsTemp = clsCF.dsQueryResult(sqlModMinMax);
                if (dsTemp.Tables.Contains("DataRow"))
                {
                    dtModMinMax = dsTemp.Tables["DataRow"].Copy();
                    dtModMinMax.TableName = "ModMinMax";
                }
                dsTemp = null;

                Int64 templateId = 0;
                Int64 modType = 0;
                // For each expanded row, finds its template and reads TYPE<n>MINSELECT and
                // TYPE<n>MAXSELECT, where n is the row's MODBUILDERTYPE. For example, type 3 reads
                // TYPE3MINSELECT and TYPE3MAXSELECT. Empty or null values become "0". Both ids
                // must parse as Int64, so an empty or non-numeric value throws and ends in the
                // catch.
                foreach (DataRow dr in dtMBT.Rows)
                {
                    templateId = Int64.Parse(dr["MODBUILDERTEMPLATEID"].ToString());
                    modType = Int64.Parse(dr["MODBUILDERTYPE"].ToString());
                    if (dtModMinMax.Rows.Count > 0)
                    {
                        // Rows[0] is the first template row with that id; the whole template table
                        // is copied again for each row looked up.
                        dvMBT = new DataView(dtModMinMax.Copy(), "MODBUILDERTEMPLATEID=" + templateId, "", DataViewRowState.CurrentRows);
                        DataTable dtR = new DataTable();
                        dtR = dvMBT.ToTable();
                        dr["MINSELECT"] = string.IsNullOrEmpty(Convert.ToString(dtR.Rows[0]["TYPE" + modType + "MINSELECT"])) ? "0" : dtR.Rows[0]["TYPE" + modType + "MINSELECT"];
                        dr["MAXSELECT"] = string.IsNullOrEmpty(Convert.ToString(dtR.Rows[0]["TYPE" + modType + "MAXSELECT"])) ? "0" : dtR.Rows[0]["TYPE" + modType + "MAXSELECT"];
                    }
                }

                dvMBT = null;
                dtAvai = null;

                //Removing the unwanted Columns from MBT
                dtMBT.Columns.Remove("MODBUILDERTEMPLATEID");
                // Together with the line above, this drops the two lookup-only columns so they do
                // not appear in the written XML.
                dtMBT.Columns.Remove("MODBUILDERTYPE");

                //Adding DataTables to DataSet
                if (dtMenuGroup != null && dtMenuGroup.Rows.Count > 0)
                {
                    // Columns are renamed to short codes, which WriteXml emits as the child
                    // element names of each row. A table with no rows is left out of the output
                    // entirely.
                    dtMenuGroup.Columns["MENUGROUPID"].ColumnName = "MGID";
                    dtMenuGroup.Columns["MENUGROUPTEXT"].ColumnName = "MGT";
                    dtMenuGroup.Columns["DISPLAYINDEX"].ColumnName = "DI";
                    dtMenuGroup.Columns["MENUGROUPINACTIVE"].ColumnName = "MGIA";
                    dtMenuGroup.Columns["ACTIVEONDAYS"].ColumnName = "AOD";
                    // The table name becomes the element name of each group row in the XML.
                    dtMenuGroup.TableName = "MG";
                    dsMETXml.Tables.Add(dtMenuGroup);
                }

                // Items get the same treatment. Their MGID holds the same group id as the MG
                // table's MGID.
                if (dtMenuItems != null && dtMenuItems.Rows.Count > 0)
                {
                    dtMenuItems.Columns["MENUITEMID"].ColumnName = "MIID";
                    dtMenuItems.Columns["MENUITEMTEXT"].ColumnName = "MIT";
                    dtMenuItems.Columns["MENUGROUPID"].ColumnName = "MGID";
                    dtMenuItems.Columns["DISPLAYINDEX"].ColumnName = "DI";
                    dtMenuItems.Columns["DEFAULTUNITPRICE"].ColumnName = "DUP";
                    dtMenuItems.Columns["MENUITEMDESCRIPTION"].ColumnName = "MID";
                    dtMenuItems.Columns["MENUITEMINACTIVE"].ColumnName = "MIIA";
                    dtMenuItems.Columns["PIZZA"].ColumnName = "PZA";
                    dtMenuItems.Columns["MAXQTYINPUTPERITEM"].ColumnName = "MQII";
                    dtMenuItems.Columns["MINIMUMPRICE"].ColumnName = "MNP";
                    dtMenuItems.Columns["MAXIMUMPRICE"].ColumnName = "MXP";
                    dtMenuItems.TableName = "MI";
                    dsMETXml.Tables.Add(dtMenuItems);
                }

                // MIID ties each modifier popup row to its item, and POP keeps the popup order.
                if (dtMenuMods != null && dtMenuMods.Rows.Count > 0)
                {
                    dtMenuMods.Columns["MENUMODIFIERID"].ColumnName = "MMID";
                    dtMenuMods.Columns["MENUMODIFIERTEXT"].ColumnName = "MMT";
                    dtMenuMods.Columns["ADDITIONALCOST"].ColumnName = "AC";
                    dtMenuMods.Columns["MENUMODIFIERINACTIVE"].ColumnName = "MMIA";
                    dtMenuMods.Columns["PIZZACRUST"].ColumnName = "PC";
                    dtMenuMods.Columns["PIZZATOPPING"].ColumnName = "PT";
                    dtMenuMods.Columns["MENUITEMID"].ColumnName = "MIID";
                    dtMenuMods.Columns["POPUPSEQUENCEORDER"].ColumnName = "POP";
                    dtMenuMods.TableName = "MM";
                    dsMETXml.Tables.Add(dtMenuMods);
                }

                // Pizza modifier rows keep their crust and topping flags as PC and PT.
                if (dtPizzaMods != null && dtPizzaMods.Rows.Count > 0)
                {
                    dtPizzaMods.Columns["MENUITEMID"].ColumnName = "MIID";
                    dtPizzaMods.Columns["MENUMODIFIERID"].ColumnName = "MMID";
                    dtPizzaMods.Columns["MENUMODIFIERTEXT"].ColumnName = "MMT";
                    dtPizzaMods.Columns["ADDITIONALCOST"].ColumnName = "AC";
                    dtPizzaMods.Columns["MENUMODIFIERINACTIVE"].ColumnName = "MMIA";
                    dtPizzaMods.Columns["PIZZACRUST"].ColumnName = "PC";
                    dtPizzaMods.Columns["PIZZATOPPING"].ColumnName = "PT";
                    dtPizzaMods.TableName = "PM";
                    dsMETXml.Tables.Add(dtPizzaMods);
                }

                // The expanded template rows go out as MBT, with RM carrying the regular-modifier
                // flag and MIS/MXS the selection limits.
                if (dtMBT != null && dtMBT.Rows.Count > 0)
                {
                    dtMBT.Columns["MENUITEMID"].ColumnName = "MIID";
                    dtMBT.Columns["MENUMODIFIERID"].ColumnName = "MMID";
                    dtMBT.Columns["ADDITIONALCOST"].ColumnName = "AC";
                    dtMBT.Columns["MENUMODIFIERTEXT"].ColumnName = "MMT";
                    dtMBT.Columns["MENUMODIFIERINACTIVE"].ColumnName = "MMIA";
                    dtMBT.Columns["PIZZACRUST"].ColumnName = "PC";
                    dtMBT.Columns["PIZZATOPPING"].ColumnName = "PT";
                    dtMBT.Columns["DISPLAYINDEX"].ColumnName = "DI";
                    dtMBT.Columns["MINSELECT"].ColumnName = "MIS";
                    dtMBT.Columns["MAXSELECT"].ColumnName = "MXS";
                    dtMBT.Columns["REGULARMODIFIER"].ColumnName = "RM";
                    dtMBT.TableName = "MBT";
                    dsMETXml.Tables.Add(dtMBT);
                }

                if (dtSqlDbName != null && dtSqlDbName.Rows.Count > 0)
                {
                    // This rename leaves the column name as it was; only the table name changes,
                    // to PDN.
                    dtSqlDbName.Columns["DbRowId"].ColumnName = "DbRowId";
                    dtSqlDbName.TableName = "PDN";
                    dsMETXml.Tables.Add(dtSqlDbName);
                }

                // Loads the online configuration. A null result is logged and its message is
                // returned instead of writing a file.
                clsProcessOnlineOrders obj = new clsProcessOnlineOrders(); string msg = "";
                DataSet dsL = obj.dsOnlineConfig(ref msg);
                if (dsL == null)
                {
                    clsCF.WriteLog(msg);
                    return msg;
                }
                if (dsL.Tables.Count < 0)
                {
                    clsCF.WriteLog(msg); return msg;
                }
                // The first RestLocation row's RL_ID names the file, is appended to the client id
                // and seeds the key. A missing RestLocation table or row throws and is logged by
                // the catch.
                string RestLocId = ""; RestLocId = dsL.Tables["RestLocation"].Rows[0]["RL_ID"].ToString();
                // Today's date is formatted as MM/dd/yyyy, and the slashes are then removed for
                // use in the file name.
                string MENU_CreateDate = DateTime.Now.Date.ToString("MM/dd/yyyy"); ;
                MENU_CreateDate = MENU_CreateDate.Replace("/", "");

                fileName = "";
                // For example, RL_ID 12 and menuVer 3 give MENU_12_<MMddyyyy>_V3.xml. Slashes,
                // spaces and colons left in any part are then turned into underscores.
                fileName = "MENU_" + RestLocId + "_" + MENU_CreateDate + "_V" + menuVer + ".xml";

                fileName = fileName.Replace("/", "_");
                fileName = fileName.Replace(" ", "_");
                fileName = fileName.Replace(":", "_");

                System.IO.StreamWriter writer;
                filePath = "";
                // menuVer is cleared after it has been used in the name. It is a value parameter,
                // so the caller's string is not affected.
                menuVer = "";

                // The file goes under Menu_XML_File\Current_Menu_XML below the POS data startup
                // path. The folder structure call at the top of the method runs before the writer
                // opens this path.
                filePath = clsCC.GetStartupPathForPosData() + "\\Menu_XML_File\\Current_Menu_XML\\" + fileName;

                // Table CC holds one row with the client id (CMI), user id (UI), password (PW),
                // menu file name (MNAM) and an IAR flag fixed to "true".
                DataTable dtCC = new System.Data.DataTable("CC");
                dtCC.Columns.Add("CMI", System.Type.GetType("System.String"));
                dtCC.Columns.Add("UI", System.Type.GetType("System.String"));
                dtCC.Columns.Add("PW", System.Type.GetType("System.String"));
                dtCC.Columns.Add("MNAM", System.Type.GetType("System.String"));
                dtCC.Columns.Add("IAR", System.Type.GetType("System.String"));

                DataRow drCC = dtCC.NewRow();
                // CMI is the client id followed directly by the location id; for example, "AB" and
                // RL_ID 12 give "AB12".
                drCC["CMI"] = ClientMcId.ToString() + RestLocId;
                drCC["UI"] = ClientUserId.ToString();
                drCC["PW"] = ClientUserPwd.ToString();
                drCC["MNAM"] = fileName;
                drCC["IAR"] = "true";
                dtCC.Rows.Add(drCC);
                dsMETXml.Tables.Add(dtCC);
                // The file is created or overwritten here, before the encryption call, but nothing
                // is written to it until WriteXml below.
                writer = new System.IO.StreamWriter(filePath);

                // Every table added so far, including CC, is handed to EncryptTableForMenuXML
                // along with a key from GenerateKey on the integer RL_ID. RL_ID must parse as an
                // int, or this throws.
                clsCC.EncryptTableForMenuXML(ref dsMETXml, clsCF.GenerateKey(int.Parse(dsL.Tables["RestLocation"].Rows[0]["RL_ID"].ToString())));

                // KY is added after the encryption call, so that call never received it.
                // Rows.Add() creates one empty row, which then gets RL_ID as its KID.
                dsMETXml.Tables.Add("KY");
                dsMETXml.Tables["KY"].Columns.Add("KID", System.Type.GetType("System.String"));
                dsMETXml.Tables["KY"].Rows.Add();
                dsMETXml.Tables["KY"].Rows[0]["KID"] = dsL.Tables["RestLocation"].Rows[0]["RL_ID"].ToString();

                // Writes the whole DataSet as XML under the AM root, then closes the file.
                dsMETXml.WriteXml(writer);
                writer.Close();
            }
            catch (Exception ex)
            {
                // Every failure is logged before it propagates, so callers see the exception
                // rather than a message string.
                clsCF.WriteLog(ex);
                throw ex;
            }
            return "";
        }
        #endregion

        /*************************************************************************************************************/
        #region FTPMenuXMLFile
        public string FTPMenuXMLFile(string filePath, string ftpLnks, string ftpUName, string ftpPwd, string RlId)
        {
            // Tries to create the location folder first. MakeDir ignores its own errors, so a
            // folder that already exists does not stop the upload.
            try
            {
                //Creation of Folder based on the FtpDir
                MakeDir(ftpLnks, ftpUName, ftpPwd, RlId);

                System.Net.FtpWebRequest objFTPRequest = default(System.Net.FtpWebRequest);
                System.IO.FileInfo objFile = new System.IO.FileInfo(filePath);
                // ftpLnks is concatenated directly, so it must already end with a slash. With RlId
                // 12, the target folder is ftpLnks + "12/", and the file keeps its local name.
                string ftpDir = ftpLnks + RlId + "/";
                //ftpRLDrectory
                System.Uri urlRLDir = new System.Uri(ftpDir);
                // Adding objFile.Name to the Uri's string form gives the full remote file address
                // for the STOR request.
                objFTPRequest = (System.Net.FtpWebRequest)System.Net.FtpWebRequest.Create(urlRLDir + objFile.Name);
                //Set Credentials 
                objFTPRequest.Credentials = new System.Net.NetworkCredential(ftpUName, ftpPwd);

                //By default KeepAlive is true, where the control connection is not closed
                // after a command is executed.
                objFTPRequest.KeepAlive = false;

                //Set the method of request as STOR
                objFTPRequest.Method = System.Net.WebRequestMethods.Ftp.UploadFile;

                //Set the Data tranfer type as binary
                objFTPRequest.UseBinary = true;

                //Set the content length
                objFTPRequest.ContentLength = objFile.Length;

                //Buffer to store the stream written to FTP Site
                int intBufferSize = 2048;
                // Streams the file in 2048-byte chunks. For example, a 5000-byte file is sent as
                // 2048, 2048 and 904 bytes, and the loop stops when Read returns 0.
                byte[] arrbuff = new byte[intBufferSize];

                //Open the file to be uploaded
                System.IO.FileStream objfileStream = System.IO.File.OpenRead(filePath);

                //Get the stream and write the data to FTP Site
                System.IO.Stream objrequestStream = objFTPRequest.GetRequestStream();

                //Reads the specified bytes from file and write to FTP Site
                int bytesRead = objfileStream.Read(arrbuff, 0, intBufferSize);
                while ((bytesRead != 0))
                {
                    objrequestStream.Write(arrbuff, 0, bytesRead);
                    bytesRead = objfileStream.Read(arrbuff, 0, intBufferSize);
                }

                //Close the Request stream
                objrequestStream.Close();

                objfileStream.Close();
            }
            catch (System.UriFormatException ex)
            {
                // All three catch blocks log and rethrow. The UriFormatException and WebException
                // cases behave the same as the general one.
                clsCF.WriteLog(ex);
                throw ex;
            }
            catch (System.Net.WebException ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }
            return "";
        }

        #region FTP MakeDir
        /// <summary>
        /// Sends an FTP MKD for ftpLnks + dirName. Any failure is swallowed after closing whatever
        /// was opened, so callers never learn whether the folder was created.
        /// </summary>
        private void MakeDir(string ftpLnks, string ftpUName, string ftpPwd, string dirName)
        {
            System.Net.FtpWebResponse response = null;
            System.IO.Stream ftpStream = null;
            try
            {
                // No slash is inserted between the base and the folder name, so ftpLnks must
                // already end with one, as in FTPMenuXMLFile.
                System.Net.FtpWebRequest reqFTP = (System.Net.FtpWebRequest)System.Net.FtpWebRequest.Create(new System.Uri(ftpLnks + dirName));
                reqFTP.Method = System.Net.WebRequestMethods.Ftp.MakeDirectory;
                reqFTP.UseBinary = true;
                reqFTP.Credentials = new System.Net.NetworkCredential(ftpUName, ftpPwd);
                response = (System.Net.FtpWebResponse)reqFTP.GetResponse();
                ftpStream = response.GetResponseStream();
                ftpStream.Close();
                response.Close();
            }
            catch (Exception)
            {
                // A folder that is already there ends here too.
                if ((ftpStream != null))
                {
                    ftpStream.Close();
                }
                if ((response != null))
                {
                    response.Close();
                }
            }
        }
        #endregion

        #region GetFileList
        /// <summary>
        /// Returns the names from an FTP NLST of ftpLnks + "/", one per array element, or null on
        /// any failure.
        /// </summary>
        public string[] GetFileList(string ftpLnks, string ftpUName, string ftpPwd, string dirName)
        {
            System.Text.StringBuilder result = new System.Text.StringBuilder();
            System.Net.WebResponse response = null;
            System.IO.StreamReader reader = null;
            try
            {
                System.Uri urlDir = new System.Uri(ftpLnks + "/");
                System.Net.FtpWebRequest reqFTP;

                reqFTP = (System.Net.FtpWebRequest)System.Net.FtpWebRequest.Create(urlDir);
                reqFTP.UseBinary = true;
                reqFTP.Credentials = new System.Net.NetworkCredential(ftpUName, ftpPwd);
                reqFTP.Method = System.Net.WebRequestMethods.Ftp.ListDirectory;

                // The proxy is disabled, the control connection closes after the command, and
                // active mode is used. In active mode the server must be able to connect back to
                // this machine for the data channel.
                reqFTP.Proxy = null;
                reqFTP.KeepAlive = false;
                reqFTP.UsePassive = false;

                response = reqFTP.GetResponse();
                reader = new System.IO.StreamReader(response.GetResponseStream());
                string line = reader.ReadLine();

                // Joins the listing lines with "\n". For example, lines a and b build "a\nb\n",
                // which is trimmed to "a\nb" and split into two names.
                while ((line != null))
                {
                    result.Append(line);
                    result.Append("\n");
                    line = reader.ReadLine();
                }

                // Removing the trailing separator keeps the split from producing an empty last
                // name. With an empty listing there is no "\n", so LastIndexOf returns -1, Remove
                // throws, and the method ends in the catch and returns null.
                result.Remove(result.ToString().LastIndexOf('\n'), 1);

                reader.Close();
                response.Close();
                return result.ToString().Split('\n');
            }
            catch (System.Exception)
            {
                // Closes whatever was opened and reports failure as null instead of throwing.
                if (reader != null)
                    reader.Close();
                if (response != null)
                    response.Close();

                return null;
            }
        }
        #endregion
        #endregion

        /*************************************************************************************************************/

        #region ZipXML
        public string ZipXML(string zipFileNameWithoutExt, string FilePath, string Extention)
        {
            // Packs a single file into a new zip in the same folder. Returns "" on success; errors
            // are logged and rethrown.
            try
            {
                ComponentAce.Compression.ZipForge.ZipForge czip = new ComponentAce.Compression.ZipForge.ZipForge();

                // FilePath is concatenated directly, so it must end with a path separator. For
                // example, the name MENU_12 and Extention ".xml" put FilePath + "MENU_12.xml" into
                // FilePath + "MENU_12.zip".
                czip.FileName = FilePath + zipFileNameWithoutExt + ".zip";

                // FileMode.Create starts a new archive and replaces any existing zip of the same
                // name.
                czip.OpenArchive(System.IO.FileMode.Create);

                // Stored paths are taken relative to BaseDir, so the entry is saved without the
                // FilePath folders.
                czip.BaseDir = FilePath;

                czip.AddFiles(FilePath + zipFileNameWithoutExt + Extention);

                czip.CloseArchive();
            }
            catch (System.Exception ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }
            return "";
        }
        #endregion
        /*************************************************************************************************************/
        #region Un-Zip File
        public string UnZip(string FilePath, string DestinationPath)
        {
            // ZipForge archiver errors are logged and rethrown, like any other exception; the
            // method returns "" only when extraction succeeded.
            ComponentAce.Compression.ZipForge.ZipForge czip = new ComponentAce.Compression.ZipForge.ZipForge();
            try
            {
                // FileMode.Open below needs an archive that already exists at FilePath.
                czip.FileName = FilePath;

                czip.OpenArchive(System.IO.FileMode.Open);

                // Extraction goes under DestinationPath, and the pattern "*.*" matches every
                // entry.
                czip.BaseDir = DestinationPath;

                czip.ExtractFiles("*.*");

                czip.CloseArchive();
            }
            catch (ComponentAce.Compression.Archiver.ArchiverException ex)
            {
                clsCF.WriteLog(ex);
                throw ex;
            }
            // Reaching this line means the archive was opened, extracted and closed without an
            // archiver error.
            return "";
        }
        #endregion



    }
}
