using System.Data;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using PAppOnlineConfiguration;
using Xunit;

namespace OnlineOrderProcessing.Tests
{
    public class MappingTests
    {
        [Fact]
        public void GetMappingXmlStoresANewerMappingEncryptedAndOtherwiseReportsNoChange()
        {
            using (Station station = new Station())
            {
                // The reply gets a non-ASCII name, so the ü has to survive encryption and
                // decryption to pass the check below.
                File.WriteAllText(Path.Combine(station.ServiceFolder, "mapping.reply.xml"), File.ReadAllText(Station.Data("mapping.reply.xml")).Replace("<IM_ENTITY_NAME>Burger", "<IM_ENTITY_NAME>Bürger"));
                new clsProcessOnlineOrders().CreateMappingXMLFolderStructure();
                string file = Path.Combine(station.Home, "Mapping_XML_File", "Current_Mapping_XML", "MappingXML.xml");

                Assert.Equal("", new MappingXML().GetMappingXML(station.ServiceUrl + "mapping"));

                XElement request = XDocument.Parse(station.Posted().Single()).Root.Element("POSMapping");
                Assert.Equal("0|12|{5B0E7C2A-3F4D-4C8E-9A61-2D7F1E0B9C33}", request.Element("VERSION").Value + "|" + request.Element("RL_ID").Value + "|" + request.Element("DbRowId").Value);
                string stored = File.ReadAllText(file);
                Assert.DoesNotContain("Burger", stored);
                DataSet mapping = new DataSet();
                mapping.ReadXml(file);
                new CommonClass1().DecryptTable(ref mapping);
                Assert.Equal(new[] { "IMEntityMapping", "POSEntityMapping", "POSMapping" }, mapping.Tables.Cast<DataTable>().Select(t => t.TableName));
                Assert.Equal("3", mapping.Tables["POSMapping"].Rows[0]["VERSION"]);
                Assert.Equal("Bürger", mapping.Tables["IMEntityMapping"].Rows[0]["IM_ENTITY_NAME"]);

                Assert.Equal("NOCHANGE", new MappingXML().GetMappingXML(station.ServiceUrl + "mapping"));
                Assert.Equal("3", XDocument.Parse(station.Posted().Last()).Root.Element("POSMapping").Element("VERSION").Value);
                Assert.Equal(stored, File.ReadAllText(file));

                File.WriteAllText(Path.Combine(station.ServiceFolder, "broken.reply.xml"), "Service is down");
                Assert.Equal("Service is down", new MappingXML().GetMappingXML(station.ServiceUrl + "broken"));
            }
        }
    }
}
