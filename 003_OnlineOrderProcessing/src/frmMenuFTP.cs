/*
 * A Windows Forms dialog with two tabs: one builds a new menu XML file, and the other sends a
 * chosen menu XML file to a server by FTP. On load, if the POS settings file is missing, it
 * creates the working folders. Generating a menu reads the online configuration, raises the stored
 * menu version by one and saves the settings back encrypted. It then moves the current menu files
 * to a backup folder and has Menus write the new file under that version. The FTP tab keeps the
 * file to send in lblFilePath, either picked in a dialog or the first XML file found in the
 * current-menu folder, and the upload passes it along with the FTP values given to the
 * constructor.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

using System.IO;

namespace OnlineOrderProcessing
{
    /// <summary>
    /// Success is 0 and each error kind sits at its own thousand, so the codes 1001, 2001, 3001 and
    /// 4001 stay apart.
    /// </summary>
    public enum EnumErrorsMessages
    {
        Success = 0,
        Aldelo_MenuItemID_Not_Found = 1001,
        Aldelo_MenuModifierID_Not_Found = 2001,
        Credit_Card_Info_Not_Correct = 3001,
        Mapping_XML_Not_Found = 4001
    }

    public class frmMenuFTP : Form
    {
        private TabControl tbMenuFTP;
        private TabPage tbMenu;
        private TabPage tabFTP;
        private Button btnCreateMenuxml;
        private Button btnSelectXML;
        private Label lblFilePath;
        private Button btnUpload;
        private Label lblStatus;
        private Label lblStatus1;
        private Button btnCancel;

        private IContainer components = null;

        /// <summary>
        /// Helper objects made once per form and shared by every handler below.
        /// </summary>
        CommonFunctions clsCF = new CommonFunctions();
        PAppOnlineConfiguration.CommonClass1 clsCC = new PAppOnlineConfiguration.CommonClass1();
        clsProcessOnlineOrders objProOnline = new clsProcessOnlineOrders();

        /// <summary>
        /// Replaced with fresh instances on each click of the generate button.
        /// </summary>
        DataSet ds;
        DataSet dsConfig;

        Menus objmenu;

        /// <summary>
        /// Set only by the four-argument constructor; with the parameterless one these stay null
        /// and are passed to FTPMenuXMLFile as null.
        /// </summary>
        string ftpLnks;
        string ftpUName;
        string ftpPwd;
        string RlId;

        public frmMenuFTP()
        {
            InitializeComponent();
        }
        public frmMenuFTP(string ftpLink,string ftpUserName,string ftpPassword,string RL_ID)
        {
            InitializeComponent();
            ftpLnks = ftpLink;
            ftpUName = ftpUserName;
            ftpPwd = ftpPassword;
            RlId = RL_ID;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.tbMenuFTP = new TabControl();
            this.tbMenu = new TabPage();
            this.lblStatus = new Label();
            this.btnCreateMenuxml = new Button();
            this.tabFTP = new TabPage();
            this.lblStatus1 = new Label();
            this.btnUpload = new Button();
            this.lblFilePath = new Label();
            this.btnSelectXML = new Button();
            this.btnCancel = new Button();
            this.tbMenuFTP.SuspendLayout();
            this.tbMenu.SuspendLayout();
            this.tabFTP.SuspendLayout();
            this.SuspendLayout();
            // 
            // tbMenuFTP
            // 
            this.tbMenuFTP.Anchor = ((AnchorStyles)((((AnchorStyles.Top | AnchorStyles.Bottom) | AnchorStyles.Left) | AnchorStyles.Right)));
            this.tbMenuFTP.Controls.Add(this.tbMenu);
            this.tbMenuFTP.Controls.Add(this.tabFTP);
            this.tbMenuFTP.Location = new Point(-1, 0);
            this.tbMenuFTP.Name = "tbMenuFTP";
            this.tbMenuFTP.SelectedIndex = 0;
            this.tbMenuFTP.Size = new Size(630, 198);
            this.tbMenuFTP.TabIndex = 0;
            this.tbMenuFTP.SelectedIndexChanged += new EventHandler(this.tbMenuFTP_SelectedIndexChanged);
            // 
            // tbMenu
            // 
            this.tbMenu.BackColor = Color.White;
            this.tbMenu.Controls.Add(this.lblStatus);
            this.tbMenu.Controls.Add(this.btnCreateMenuxml);
            this.tbMenu.Location = new Point(4, 22);
            this.tbMenu.Name = "tbMenu";
            this.tbMenu.Padding = new Padding(3);
            this.tbMenu.Size = new Size(622, 172);
            this.tbMenu.TabIndex = 0;
            this.tbMenu.Text = "Create Menu XML";
            // 
            // lblStatus
            // 
            this.lblStatus.BackColor = Color.Silver;
            this.lblStatus.BorderStyle = BorderStyle.FixedSingle;
            this.lblStatus.Location = new Point(3, 143);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new Size(616, 26);
            this.lblStatus.TabIndex = 5;
            this.lblStatus.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // btnCreateMenuxml
            // 
            this.btnCreateMenuxml.BackColor = Color.Silver;
            this.btnCreateMenuxml.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.btnCreateMenuxml.Location = new Point(35, 18);
            this.btnCreateMenuxml.Name = "btnCreateMenuxml";
            this.btnCreateMenuxml.Size = new Size(549, 86);
            this.btnCreateMenuxml.TabIndex = 0;
            this.btnCreateMenuxml.Text = "&Generate Menu XML.";
            this.btnCreateMenuxml.UseVisualStyleBackColor = false;
            this.btnCreateMenuxml.Click += new EventHandler(this.btnCreateMenuxml_Click);
            // 
            // tabFTP
            // 
            this.tabFTP.BackColor = Color.White;
            this.tabFTP.Controls.Add(this.lblStatus1);
            this.tabFTP.Controls.Add(this.btnUpload);
            this.tabFTP.Controls.Add(this.lblFilePath);
            this.tabFTP.Controls.Add(this.btnSelectXML);
            this.tabFTP.Location = new Point(4, 22);
            this.tabFTP.Name = "tabFTP";
            this.tabFTP.Padding = new Padding(3);
            this.tabFTP.Size = new Size(622, 245);
            this.tabFTP.TabIndex = 1;
            this.tabFTP.Text = "FTP Menu To Server";
            // 
            // lblStatus1
            // 
            this.lblStatus1.BackColor = Color.Silver;
            this.lblStatus1.BorderStyle = BorderStyle.FixedSingle;
            this.lblStatus1.Location = new Point(3, 143);
            this.lblStatus1.Name = "lblStatus1";
            this.lblStatus1.Size = new Size(616, 26);
            this.lblStatus1.TabIndex = 4;
            this.lblStatus1.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // btnUpload
            // 
            this.btnUpload.BackColor = Color.Silver;
            this.btnUpload.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.btnUpload.Location = new Point(486, 93);
            this.btnUpload.Name = "btnUpload";
            this.btnUpload.Size = new Size(133, 26);
            this.btnUpload.TabIndex = 3;
            this.btnUpload.Text = "&Export POS Menu";
            this.btnUpload.UseVisualStyleBackColor = false;
            this.btnUpload.Click += new EventHandler(this.btnUpload_Click);
            // 
            // lblFilePath
            // 
            this.lblFilePath.BackColor = Color.Silver;
            this.lblFilePath.BorderStyle = BorderStyle.FixedSingle;
            this.lblFilePath.Location = new Point(3, 32);
            this.lblFilePath.Name = "lblFilePath";
            this.lblFilePath.Size = new Size(616, 58);
            this.lblFilePath.TabIndex = 2;
            this.lblFilePath.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // btnSelectXML
            // 
            this.btnSelectXML.BackColor = Color.Silver;
            this.btnSelectXML.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.btnSelectXML.Location = new Point(3, 3);
            this.btnSelectXML.Name = "btnSelectXML";
            this.btnSelectXML.Size = new Size(220, 26);
            this.btnSelectXML.TabIndex = 1;
            this.btnSelectXML.Text = "Click To Select POS Menu";
            this.btnSelectXML.UseVisualStyleBackColor = false;
            this.btnSelectXML.Click += new EventHandler(this.btnSelectXML_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.DialogResult = DialogResult.Cancel;
            this.btnCancel.Location = new Point(656, 3);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new Size(75, 23);
            this.btnCancel.TabIndex = 6;
            this.btnCancel.Text = "&Cancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new EventHandler(this.btnCancel_Click);
            // 
            // frmMenuFTP
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.ClientSize = new Size(627, 198);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.tbMenuFTP);
            this.FormBorderStyle = FormBorderStyle.Fixed3D;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmMenuFTP";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Menu - FTP Form";
            this.Load += new EventHandler(this.frmMenuFTP_Load);
            this.tbMenuFTP.ResumeLayout(false);
            this.tbMenu.ResumeLayout(false);
            this.tabFTP.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// The folder name is added straight onto GetDataStartupPath with no separator, so the
        /// result lands inside that path only when the path ends with one.
        /// </summary>
        private void CreateFolderForConfigSettings()
        {
            DirectoryInfo oDIr = new DirectoryInfo(clsCC.GetDataStartupPath() + "CONFIG");

            try
            {
                if (!oDIr.Exists)
                    oDIr.Create();
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
            }
            finally
            {
                oDIr = null;
            }
        }
        /// <summary>
        /// Like the CONFIG helper, a failure is logged and swallowed, so the load handler goes on
        /// to the next folder.
        /// </summary>
        private void CreateDataDirectory()
        {
            try
            {
                if (!Directory.Exists(clsCC.GetDataStartupPath() + "DATA"))
                {
                    Directory.CreateDirectory(clsCC.GetDataStartupPath() + "DATA");
                }
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
            }
        }
        /// <summary>
        /// ORDER is placed under the data-files path, a different root from the CONFIG and DATA
        /// folders.
        /// </summary>
        private void CreateDirectoryForOrders()
        {
            try
            {
                if (!Directory.Exists(clsCC.GetStartupPathForDataFiles() + "ORDER"))
                {
                    Directory.CreateDirectory(clsCC.GetStartupPathForDataFiles() + "ORDER");
                }
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
            }
        }

        /// <summary>
        /// Clears both status labels back to blank silver and prepares folders on first run; the
        /// finally block always restores the arrow cursor.
        /// </summary>
        private void frmMenuFTP_Load(object sender, EventArgs e)
        {
            try
            {
                this.Cursor = Cursors.WaitCursor;

                lblFilePath.Text = "";
                lblStatus1.Text = "";
                lblStatus.Text = "";
                lblStatus.BackColor = Color.Silver;
                lblStatus1.BackColor = Color.Silver;

                // Only when the settings file is absent are the CONFIG, DATA, ORDER and LogFile
                // folders created; each helper logs its own failure instead of throwing.
                if (!File.Exists(clsCC.GetDataStartupPath() + "\\CONFIG\\POSConfigSettings.xml"))
                {
                    CreateFolderForConfigSettings();
                    CreateDataDirectory();
                    CreateDirectoryForOrders();
                    objProOnline.CreateLogFileFolder();
                }
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
            }
            finally
            {
                this.Cursor = Cursors.Arrow;
            }
        }

        /// <summary>
        /// The steps run in a fixed order: read config, bump version, save config, back up old
        /// menus, build the new menu. A throw at any step skips the rest.
        /// </summary>
        private void btnCreateMenuxml_Click(object sender, EventArgs e)
        {
            try
            {
                this.Cursor = Cursors.WaitCursor;

                lblFilePath.Text = "";
                lblStatus1.Text = "";
                lblStatus.Text = "";
                lblStatus.BackColor = Color.Silver;
                lblStatus1.BackColor = Color.Silver;

                {
                    ds = new DataSet();
                    objmenu = new Menus();
                    dsConfig = new DataSet();

                    string errorMessage = "";

                    // errorMessage is filled by reference, but its value is not checked here; only
                    // an exception stops the flow.
                    dsConfig = objProOnline.dsOnlineConfig(ref errorMessage);

                    // Parsed as long from row 0 of the MenuXmlVersionNumber table; a missing
                    // table, an empty table or a non-numeric value throws here, before anything is
                    // written, and the handler below turns the label red.
                    long menuVersion = long.Parse(dsConfig.Tables["MenuXmlVersionNumber"].Rows[0]["MenuXmlVersion"].ToString());

                    // For example, a stored "41" becomes 42. That value is written back as "42"
                    // and also labels the new menu file.
                    menuVersion++;

                    dsConfig.Tables["MenuXmlVersionNumber"].Rows[0]["MenuXmlVersion"] = menuVersion.ToString();

                    // EncryptTable changes dsConfig in place through ref before WriteXml, so the
                    // saved settings file holds the encrypted form.
                    clsCC.EncryptTable(ref dsConfig);

                    // The new version is saved before the menu is built, so if a later step
                    // throws, the raised number stays on disk.
                    dsConfig.WriteXml(clsCC.GetDataStartupPath() + "CONFIG\\POSConfigSettings.xml");

                    // Old menu files leave Current_Menu_XML before the new one is built, and the
                    // FTP tab fills its path from that folder.
                    clsCF.MoveFiles(clsCC.GetStartupPathForPosData() + "\\Menu_XML_File\\Current_Menu_XML", clsCC.GetStartupPathForPosData() + "\\Menu_XML_File\\Back_Up_Old_Menu_XML");

                    // The menu file carries the client machine id, user id and password of the
                    // Config2 settings, loaded from their own file.
                    DataSet dsSettings = new DataSet();
                    dsSettings.ReadXml(clsCC.GetDataStartupPath() + "Config2\\ConfigSettings.xml");
                    PAppOnlineConfiguration.Config2.Fill(dsSettings);
                    objmenu.CreateMenuXMLForMET(ref ds, menuVersion.ToString(), PAppOnlineConfiguration.Config2.ClientMachineId, PAppOnlineConfiguration.Config2.UserId, PAppOnlineConfiguration.Config2.Password);

                    menuVersion = 0;
                }
            }
            catch (System.Reflection.TargetInvocationException ex)
            {
                clsCF.WriteLog(ex);
                clsCF.ShowPOSMessage("POS not started!");
            }
            catch (Exception ex)
            {
                lblStatus.BackColor = Color.Red;
                lblStatus.ForeColor = Color.White;
                lblStatus.Text = "Menu XML Creation Failed. Watch the Log file for details.";
                clsCF.WriteLog(ex);
            }
            finally
            {
                this.Cursor = Cursors.Arrow;
            }
        }

        /// <summary>
        /// Picking a file puts its full path in the label. Cancelling falls back to the first XML
        /// file in the current-menu folder.
        /// </summary>
        private void btnSelectXML_Click(object sender, EventArgs e)
        {
            try
            {
                lblFilePath.Text = "";
                lblStatus1.Text = "";
                lblStatus.Text = "";
                lblStatus.BackColor = Color.Silver;
                lblStatus1.BackColor = Color.Silver;

                OpenFileDialog fDialog = new OpenFileDialog();
                fDialog.Title = "Select Menu XML File";
                fDialog.Filter = "XML Files|*.xml";
                fDialog.Multiselect = false;
           
                DialogResult MSGCheckResult;
                fDialog.InitialDirectory = clsCC.GetStartupPathForPosData() + "\\Menu_XML_File\\Current_Menu_XML";
                 
                 MSGCheckResult = fDialog.ShowDialog();  
               
                if (MSGCheckResult == DialogResult.OK)     
                {
                    lblFilePath.Text = fDialog.FileName;
                }
                else
                {
                    DisplayMenuFile(clsCC.GetStartupPathForPosData() + "\\Menu_XML_File\\Current_Menu_XML");
                }
                
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
            }
        }
        private void btnUpload_Click(object sender, EventArgs e)
        {
            try
            {
                this.Cursor = Cursors.WaitCursor;
  
                objmenu = new Menus();

                // A blank path stops here before any FTP call, and the same warning text is
                // written to the log.
                if (lblFilePath.Text.Trim() == "")
                {
                    lblStatus1.BackColor = Color.Red;
                    lblStatus1.ForeColor = Color.White;
                    lblStatus1.Text = "Please Select A Menu XML File First";
                    clsCF.WriteLog(lblStatus1.Text);

                    return;
                }
                                
                // An empty return string means success and any other text means failure. The
                // returned text is not shown; only a fixed message is.
                String str = objmenu.FTPMenuXMLFile(lblFilePath.Text.Trim(), ftpLnks, ftpUName, ftpPwd, RlId);

                if (str == "")
                {
                    lblStatus1.BackColor = Color.Green;
                    lblStatus1.ForeColor = Color.White;
                    lblStatus1.Text = "File Uploaded On Server. Thank You.";
                }
                else
                {
                    lblStatus1.BackColor = Color.Red;
                    lblStatus1.ForeColor = Color.White;
                    lblStatus1.Text = "File Upload Failed. Watch the Log file for details.";

                    clsCF.WriteLog(lblStatus1.Text);
                }

            }
            catch (Exception ex)
            {
                lblStatus1.BackColor = Color.Red;
                lblStatus1.ForeColor = Color.White;
                lblStatus1.Text = "File Upload Failed Due To Connection Problem. Watch the Log file for details. Try Again Later.";
                
                clsCF.WriteLog(ex);
            }
            finally 
            {
                this.Cursor = Cursors.Arrow;
            }
        }

        /// <summary>
        /// Switching tabs clears both tabs' labels and refills the path from the current-menu
        /// folder, so a file picked earlier by hand is replaced.
        /// </summary>
        private void tbMenuFTP_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                lblFilePath.Text = "";
                lblStatus1.Text = "";
                lblStatus.Text = "";
                lblStatus.BackColor = Color.Silver;
                lblStatus1.BackColor = Color.Silver;

                DisplayMenuFile(clsCC.GetStartupPathForPosData() + "\\Menu_XML_File\\Current_Menu_XML");
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
            }
            finally
            {
                this.Cursor = Cursors.Arrow;
            }
        }

        /// <summary>
        /// btnCancel is the form's CancelButton, so pressing Escape also closes the form through
        /// this handler.
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// With several XML files, whichever one GetFiles lists first is chosen. With none, the
        /// label is left as the caller set it. A missing folder throws inside the try and is only
        /// logged.
        /// </summary>
        private void DisplayMenuFile(String SourcePath)
        {
            try
            {
                 DirectoryInfo dir = new DirectoryInfo(SourcePath);

                FileInfo[] fList = dir.GetFiles("*.xml");

                // The file's name alone follows, so the result reads as folder, backslash, name.
                if (fList.Length > 0)
                    lblFilePath.Text = SourcePath + @"\" + fList[0].Name;
            }
            catch (Exception ex)
            {
                clsCF.WriteLog(ex);
            }
        }
    }

    /// <summary>
    /// Fixed option words; X2 and X3 use a lowercase "x" in their values.
    /// </summary>
    public static class OptionModifier
    {
        public const string ADD = "Add";
        public const string NO = "No";
        public const string HALF = "Half";
        public const string EXTRA = "Extra";
        public const string X2 = "x2";
        public const string X3 = "x3";
    }
}
