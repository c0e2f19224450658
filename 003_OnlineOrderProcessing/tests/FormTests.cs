/*
 * These tests drive frmMenuFTP through its private controls, read by reflection, inside a
 * disposable Station that provides a home folder and, unless withSettings is false, settings. They
 * check that showing the form makes the working folders, that creating the menu XML backs up the
 * old file, writes an encrypted new version and bumps the stored version number, that a failure
 * marks the status label red, and that uploads and listings reach the FTP server named by the
 * FTP_TEST_DIR and FTP_TEST_PORT environment variables.
 */
using System;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using PAppOnlineConfiguration;
using Xunit;

namespace OnlineOrderProcessing.Tests
{
    public class FormTests
    {
        /// <summary>
        /// Reads a private instance field by name, so a renamed control gives a null FieldInfo and
        /// a NullReferenceException, and a wrong T gives an InvalidCastException.
        /// </summary>
        private static T Control<T>(frmMenuFTP form, string name)
        {
            return (T)typeof(frmMenuFTP).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
        }

        /// <summary>
        /// Builds Home\Menu_XML_File\folder, where folder is one of Current_Menu_XML or
        /// Back_Up_Old_Menu_XML.
        /// </summary>
        private static string MenuFolder(Station station, string folder)
        {
            return Path.Combine(station.Home, "Menu_XML_File", folder);
        }

        [Fact]
        public void LoadMakesTheFoldersAndCancelCloses()
        {
            using (Station station = new Station(withSettings: false))
            {
                frmMenuFTP form = new frmMenuFTP();
                // Show raises the form's Load event, so the folders are checked only after it.
                form.Show();
                Assert.Equal("Menu - FTP Form", form.Text);
                foreach (string folder in new[] { "CONFIG", "DATA", "ORDER" })
                    Assert.True(Directory.Exists(Path.Combine(station.Home, folder)), folder);

                Control<Button>(form, "btnCancel").PerformClick();
                // Closing a form shown modelessly disposes it, so IsDisposed proves Cancel closed
                // the form.
                Assert.True(form.IsDisposed);
            }
        }

        [Fact]
        public void GenerateMenuXmlWritesTheEncryptedMenuAndMovesTheOldOne()
        {
            using (Station station = new Station())
            {
                new clsProcessOnlineOrders().CreateMenuXMLFolderStructure();
                // A V0 file for restaurant 12 must be moved to the backup folder and replaced by
                // V1, one version higher.
                File.WriteAllText(Path.Combine(MenuFolder(station, "Current_Menu_XML"), "MENU_12_01012026_V0.xml"), "<AM />");
                // A non-ASCII menu text checks that the text survives encryption and decryption
                // unchanged.
                station.Pos("UPDATE MENUITEMS SET MENUITEMTEXT = 'Crème Burger' WHERE MENUITEMID = 1");

                frmMenuFTP form = new frmMenuFTP();
                form.Show();
                Control<Button>(form, "btnCreateMenuxml").PerformClick();
                form.Close();

                Assert.True(File.Exists(Path.Combine(MenuFolder(station, "Back_Up_Old_Menu_XML"), "MENU_12_01012026_V0.xml")));
                // The new name takes today's date as two-digit month, two-digit day and four-digit
                // year, plus the next version.
                string name = "MENU_12_" + DateTime.Now.ToString("MMddyyyy") + "_V1.xml";
                // Only the new file may remain in the current folder.
                Assert.Equal(new[] { name }, Directory.GetFiles(MenuFolder(station, "Current_Menu_XML")).Select(Path.GetFileName));
                string message = "";
                Assert.Equal("1", new clsProcessOnlineOrders().dsOnlineConfig(ref message).Tables["MenuXmlVersionNumber"].Rows[0]["MenuXmlVersion"]);

                DataSet menu = new DataSet();
                menu.ReadXml(Path.Combine(MenuFolder(station, "Current_Menu_XML"), name));
                // Cells are decrypted with the key made from 12, the same number that appears in
                // the file name and in KID.
                string key = new CommonFunctions().GenerateKey(12);
                Func<string, int, string, string> cell = (table, row, column) => CommonClass2.DecryptString128Bit(menu.Tables[table].Rows[row][column].ToString(), key);
                Assert.Equal("Burgers", cell("MG", 0, "MGT"));
                Assert.Equal("1111100", cell("MG", 0, "AOD"));
                Assert.Equal("1111111", cell("MG", 1, "AOD"));
                Assert.Equal("Crème Burger", cell("MI", 0, "MIT"));
                Assert.Equal("8.5", cell("MI", 0, "DUP"));
                Assert.Equal(new[] { "Cheese", "Bacon", "Pepperoni" }, Enumerable.Range(0, 3).Select(r => cell("MM", r, "MMT")));
                // Only the row count of PM is checked, not its contents.
                Assert.Equal(4, menu.Tables["PM"].Rows.Count);
                Assert.Equal(new[] { "Pepperoni", "No Pepperoni", "Extra Pepperoni" }, Enumerable.Range(0, 3).Select(r => cell("MBT", r, "MMT")));
                Assert.Equal("3", cell("MBT", 2, "MXS"));
                Assert.Equal("{5B0E7C2A-3F4D-4C8E-9A61-2D7F1E0B9C33}", cell("PDN", 0, "DbRowId"));
                Assert.Equal("machine112", cell("CC", 0, "CMI"));
                Assert.Equal("user1", cell("CC", 0, "UI"));
                // KID is compared as stored, without decryption.
                Assert.Equal("12", menu.Tables["KY"].Rows[0]["KID"]);
            }
        }

        [Fact]
        public void GenerateMenuXmlWithoutSettingsTurnsTheLabelRed()
        {
            using (Station station = new Station(withSettings: false))
            {
                Directory.Delete(Path.Combine(station.Home, "LogFile"), true);
                frmMenuFTP form = new frmMenuFTP();
                form.Show();
                Control<Button>(form, "btnCreateMenuxml").PerformClick();
                Label status = Control<Label>(form, "lblStatus");
                // The failure shows on lblStatus with a red back colour, even though the LogFile
                // folder was deleted just before.
                Assert.Equal("Menu XML Creation Failed. Watch the Log file for details.", status.Text);
                Assert.Equal(Color.Red, status.BackColor);
                form.Close();
            }
        }

        [Fact]
        public void ExportPosMenuUploadsThePreselectedFileIntoTheRestaurantFolder()
        {
            using (Station station = new Station())
            {
                new clsProcessOnlineOrders().CreateMenuXMLFolderStructure();
                string ftp = Environment.GetEnvironmentVariable("FTP_TEST_DIR");
                // The form is built with the server URL, user, password and restaurant number 12.
                frmMenuFTP form = new frmMenuFTP("ftp://127.0.0.1:" + Environment.GetEnvironmentVariable("FTP_TEST_PORT") + "/", "bridge", "bridgepw", "12");
                form.Show();
                TabControl tabs = Control<TabControl>(form, "tbMenuFTP");
                Label status = Control<Label>(form, "lblStatus1");

                tabs.SelectedIndex = 1;
                Control<Button>(form, "btnUpload").PerformClick();
                // With no menu file in the current folder, Upload only prompts for a file.
                Assert.Equal("Please Select A Menu XML File First", status.Text);

                string menuFile = Path.Combine(MenuFolder(station, "Current_Menu_XML"), "MENU_12_12152026_V4.xml");
                File.WriteAllText(menuFile, "<AM><KY><KID>12</KID></KY></AM>");
                // Leaving tab 1 and selecting it again makes the form pick up the file just
                // written, which lblFilePath then shows.
                tabs.SelectedIndex = 0;
                tabs.SelectedIndex = 1;
                Assert.EndsWith("MENU_12_12152026_V4.xml", Control<Label>(form, "lblFilePath").Text);

                Control<Button>(form, "btnUpload").PerformClick();
                Assert.Equal("File Uploaded On Server. Thank You.", status.Text);
                Assert.Equal(Color.Green, status.BackColor);
                // The upload lands in a subfolder named after the restaurant number, with the
                // local file's exact content.
                Assert.Equal(File.ReadAllText(menuFile), File.ReadAllText(Path.Combine(ftp, "12", "MENU_12_12152026_V4.xml")));
                form.Close();
            }
        }

        [Fact]
        public void GetFileListNamesTheFilesOfAnFtpFolder()
        {
            string folder = Path.Combine(Environment.GetEnvironmentVariable("FTP_TEST_DIR"), "listing");
            Directory.CreateDirectory(folder);
            File.WriteAllText(Path.Combine(folder, "a.xml"), "a");
            File.WriteAllText(Path.Combine(folder, "b.xml"), "b");

            string[] names = new Menus().GetFileList("ftp://127.0.0.1:" + Environment.GetEnvironmentVariable("FTP_TEST_PORT") + "/listing", "bridge", "bridgepw", "listing");

            // Listing order is not fixed, so names are stripped of any path and sorted before
            // comparing.
            Assert.Equal(new[] { "a.xml", "b.xml" }, names.Select(Path.GetFileName).OrderBy(n => n));
        }
    }
}
