using System;
using System.Collections.Specialized;
using System.Diagnostics;
using System.IO;
using System.IO.Compression;
using System.Linq;
using PosStandIn;
using Xunit;

namespace OnlineOrderProcessing.Tests
{
    public class SmallCallsTests
    {
        [Fact]
        public void ZipXmlAndUnZipBringTheFileBackByteForByte()
        {
            // The folder ends with a separator because the test builds its paths by plain
            // concatenation.
            string folder = Path.Combine(Path.GetTempPath(), "zip-" + Guid.NewGuid().ToString("N")) + Path.DirectorySeparatorChar;
            Directory.CreateDirectory(folder);
            File.WriteAllText(folder + "MENU_12.xml", "<AM><MG><MGT>Burgers</MGT></MG></AM>");
            Menus menus = new Menus();

            menus.ZipXML("MENU_12", folder, ".xml");
            using (ZipArchive zip = ZipFile.OpenRead(folder + "MENU_12.zip"))
                Assert.Equal(new[] { "MENU_12.xml" }, zip.Entries.Select(e => e.FullName));
            menus.UnZip(folder + "MENU_12.zip", folder + "out");

            Assert.Equal(File.ReadAllBytes(folder + "MENU_12.xml"), File.ReadAllBytes(Path.Combine(folder + "out", "MENU_12.xml")));
        }

        [Fact]
        public void ErrorMessagesFillTheTemplateInOrder()
        {
            ProcessingDetailsMessage messages = new ProcessingDetailsMessage();
            NameValueCollection values = new NameValueCollection { { "id", "55" }, { "other", "7" } };

            // Only the id value is expected in the filled texts; the other value appears in
            // neither.
            Assert.Equal("No Corrosponding Aldelo's MenuItem ID found for selraRo MenuItem ID 55", messages.ErrorMessages(EnumErrorsMessages.Aldelo_MenuItemID_Not_Found, values));
            Assert.Equal("General ErrorType Number : 55", messages.ErrorMessages(EnumErrorsMessages.Mapping_XML_Not_Found, values));
            // Success is expected to give an empty string, whatever the values are.
            Assert.Equal("", messages.ErrorMessages(EnumErrorsMessages.Success, values));
        }

        [Fact]
        public void PosHelpersReachThePos()
        {
            // The Station is used only for the environment variables and home folder it prepares;
            // nothing else is read from it.
            using (new Station())
            {
                CommonFunctions functions = new CommonFunctions();
                functions.PreloadApplication();
                functions.MakeApplicationSilent(true);
                Assert.True(CAPIMethods.Preloaded);
                Assert.True(CAPIMethods.Silent);
                functions.MakeApplicationSilent(false);
                Assert.False(CAPIMethods.Silent);

                Assert.True(functions.UpdateSize());

                Assert.True(functions.IsProcessRunning(Process.GetCurrentProcess().ProcessName));
                Assert.False(functions.IsProcessRunning("no-such-process-here"));

                string text = "Order 1001: 2 x Burger, no onions!";
                // NotEqual only shows that the text is changed. The round trip below is what
                // checks the cipher.
                Assert.NotEqual(text, functions.SimpleCrypt(text));
                Assert.Equal(text, functions.SimpleDCrypt(functions.SimpleCrypt(text)));
            }
        }
    }
}
