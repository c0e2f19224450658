using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Mono.Data.Sqlite;
using Xunit;

namespace OnlineOrderProcessing.Tests
{
    public class OrderTests
    {
        /// <summary>
        /// The sample order with some of its Order fields or its first item changed.
        /// </summary>
        private static string Order(string serviceId, string sendType = "new", string paymentId = "1", string firstItem = "501")
        {
            XDocument order = XDocument.Load(Station.Data("order.xml"));
            XElement header = order.Root.Element("Order");
            header.Element("LookupRestServiceId").Value = serviceId;
            header.Element("SendType").Value = sendType;
            header.Element("LookupPaymentTypeId").Value = paymentId;
            order.Root.Element("OrderItem").Element("MenuItemId").Value = firstItem;
            return order.ToString();
        }

        private static void FetchMapping(Station station)
        {
            File.Copy(Station.Data("mapping.reply.xml"), Path.Combine(station.ServiceFolder, "mapping.reply.xml"));
            new clsProcessOnlineOrders().CreateMappingXMLFolderStructure();
            // An empty result is what storing a new mapping gives, as in MappingTests, so the
            // calls after this run with the mapping in place.
            Assert.Equal("", new MappingXML().GetMappingXML(station.ServiceUrl + "mapping"));
        }

        private static XElement LastPosted(Station station)
        {
            // Posted is oldest first, so the last entry is the confirmation of the most recent
            // processCommand call.
            return XDocument.Parse(station.Posted().Last()).Root;
        }

        private static DataTable OrderInfo(Station station)
        {
            // Station creates its mapping database at the home folder's root and deletes DATA, so
            // this copy under DATA can only come from the code under test.
            using (SqliteConnection connection = new SqliteConnection("Data Source=" + Path.Combine(station.Home, "DATA", "OnlineOrderMappingDb.mdb") + ";Version=3"))
            {
                connection.Open();
                SqliteCommand command = connection.CreateCommand();
                command.CommandText = "SELECT * FROM OrderInfo";
                DataTable table = new DataTable();
                table.Load(command.ExecuteReader());
                return table;
            }
        }

        private static string[] Printed(Station station)
        {
            // Sorted by name, so the array comparisons do not depend on the order in which the
            // file system lists the files.
            return Directory.GetFiles(Path.Combine(station.Folder, "printer")).Select(Path.GetFileName).OrderBy(n => n).ToArray();
        }

        [Fact]
        public void NewOrderWithAddressGoesIntoThePosAndAResendReprintsIt()
        {
            using (Station station = new Station())
            {
                FetchMapping(station);

                Assert.Equal("Success", new clsProcessOnlineOrders().processCommand(Order("2"), station.ServiceUrl + "orders", "TRUE", "no"));

                // The LEFT JOIN keeps items that have no modifier, and their Modifier column then
                // prints empty. Ordering by TransactionIndex makes the rows follow the order's
                // item order.
                DataTable lines = station.Pos("SELECT T.MenuItemID AS Item, T.Quantity AS Qty, T.ShortNote AS Note, M.MenuModifierID AS Modifier FROM OrderTransactions T LEFT JOIN OrderTransactionModifiers M ON M.OrderID = T.OrderID AND M.TransactionIndex = T.TransactionIndex ORDER BY T.TransactionIndex");
                // Each row reads Item|Qty|Note|Modifier. The third line, item 3 with quantity 0
                // and only a note, is expected to be the special instructions item checked below.
                Assert.Equal(new[] { "1|2|No onions|1", "2|1||3", "3|0|Extra napkins|" },
                    lines.Rows.Cast<DataRow>().Select(r => r["Item"] + "|" + r["Qty"] + "|" + r["Note"] + "|" + r["Modifier"]));
                Assert.Equal("*SPECIAL INSTRUCTIONS*", station.Pos("SELECT MENUITEMTEXT FROM MENUITEMS WHERE MENUITEMID = 3").Rows[0][0]);
                DataRow customer = station.Pos("SELECT * FROM CustomerFiles").Rows.Cast<DataRow>().Single();
                Assert.Equal("Ann Smith|5551234567|1 Main St, Apt 2|62701", customer["CustomerName"] + "|" + customer["PhoneNumber"] + "|" + customer["DeliveryAddress"] + "|" + customer["ZipCode"]);
                Assert.Equal("Springfield", station.Pos("SELECT City FROM ZipCodes WHERE ZipCode = '62701'").Rows[0][0]);
                DataRow info = OrderInfo(station).Rows.Cast<DataRow>().Single();
                Assert.Equal("1001|A-1001|1|Success", info["OnlineOrderId"] + "|" + info["OnlineOrderNumber"] + "|" + info["PosOrderId"] + "|" + info["Status"]);
                XElement posted = LastPosted(station);
                Assert.Equal("Success", posted.Element("Data").Element("ConfirmStatus").Value);
                // Error number 28 is expected even on success, and its description carries the POS
                // order id and the total.
                Assert.Equal("28", posted.Element("Error").Element("ErrorNumber").Value);
                Assert.EndsWith("with Total Order Amount of : 32.25", posted.Element("Error").Element("ErrorDescription").Value);
                Assert.Equal(new[] { "1-Guest-1.txt", "1-Kitchen-1.txt", "1-PizzaLabels-1.txt" }, Printed(station));

                // A resend of the same online order is expected to leave a single order header and
                // to print a second guest copy, 1-Guest-2.txt.
                Assert.Equal("Success", new clsProcessOnlineOrders().processCommand(Order("2", "resend"), station.ServiceUrl + "orders", "TRUE", "no"));
                Assert.Equal(1L, station.Pos("SELECT COUNT(*) FROM OrderHeaders").Rows[0][0]);
                Assert.Contains("1-Guest-2.txt", Printed(station));
                Assert.EndsWith("Bearing POS Order ID : 1 with Total Order Amount of : 32.25", LastPosted(station).Element("Error").Element("ErrorDescription").Value);
            }
        }

        [Fact]
        public void NewOrderForServiceOneStoresTheCustomerByNameAndPrintsThePackager()
        {
            using (Station station = new Station())
            {
                FetchMapping(station);

                // With service id 1 instead of 2, the customer is expected to have no delivery
                // address or zip code, and a packager ticket is printed.
                Assert.Equal("Success", new clsProcessOnlineOrders().processCommand(Order("1"), station.ServiceUrl + "orders", "TRUE", "no"));

                DataRow customer = station.Pos("SELECT * FROM CustomerFiles").Rows.Cast<DataRow>().Single();
                Assert.Equal("Ann Smith", customer["CustomerName"]);
                Assert.Equal(DBNull.Value, customer["DeliveryAddress"]);
                Assert.Equal(0, station.Pos("SELECT * FROM ZipCodes").Rows.Count);
                Assert.Contains("1-Packager-1.txt", Printed(station));
                Assert.Equal("Success", LastPosted(station).Element("Data").Element("ConfirmStatus").Value);
            }
        }

        [Fact]
        public void NameFeesAndPizzaSidesReachThePosAsSent()
        {
            using (Station station = new Station())
            {
                FetchMapping(station);
                DataSet config = new DataSet();
                config.ReadXml(Station.Data("POSConfigSettings.plain.xml"));
                // Sets EntirePizzaModId to 6 in a re-encrypted copy that is written over the one
                // Station wrote. The 6 then shows up in the modifier rows checked at the end.
                config.Tables["ModifierSettings"].Rows[0]["EntirePizzaModId"] = "6";
                new PAppOnlineConfiguration.CommonClass1().EncryptTable(ref config);
                config.WriteXml(Path.Combine(station.Home, "CONFIG", "POSConfigSettings.xml"));
                XDocument order = XDocument.Parse(Order("2"));
                XElement header = order.Root.Element("Order");
                header.Element("DeliveryName").Value = "Zoë Müller";
                // This is expected back as 55512345678901. The dashes go, which leaves
                // 555123456789012 (15 digits), and only the first 14 digits are kept.
                header.Element("DeliveryTelephone").Value = "555-123-4567-89012";
                header.Add(new XElement("RestSrvcFee", "1.00"), new XElement("SurChgAmt", "0.50"));
                foreach (XElement addOn in order.Root.Elements("MenuAddOnOption"))
                    addOn.Add(new XElement("Label", "Full"));

                Assert.Equal("Success", new clsProcessOnlineOrders().processCommand(order.ToString(), station.ServiceUrl + "orders", "TRUE", "no"));

                DataRow customer = station.Pos("SELECT * FROM CustomerFiles").Rows.Cast<DataRow>().Single();
                Assert.Equal("Zoë Müller|55512345678901", customer["CustomerName"] + "|" + customer["PhoneNumber"]);
                DataRow fees = station.Pos("SELECT ServiceCharge, Surcharge FROM OrderHeaders").Rows[0];
                // The fees come back as numbers, so 1.00 and 0.50 read as 1 and 0.5.
                Assert.Equal("1|0.5", fees["ServiceCharge"] + "|" + fees["Surcharge"]);
                // Ordering by rowid gives insertion order. Each item's own modifier (1 and 3, as
                // in the first test) is expected to follow a row with modifier 6 for the Full
                // label.
                Assert.Equal(new[] { "1:6", "1:1", "2:6", "2:3" }, station.Pos("SELECT TransactionIndex, MenuModifierID FROM OrderTransactionModifiers ORDER BY rowid")
                    .Rows.Cast<DataRow>().Select(r => r[0] + ":" + r[1]));
            }
        }

        [Fact]
        public void OrdersThatCannotBeEnteredFailAndTellTheService()
        {
            using (Station station = new Station())
            {
                // FetchMapping has not run yet, so the first call is expected to fail for a
                // missing mapping. The cases after it run with the mapping present.
                string url = station.ServiceUrl + "orders";
                Assert.Equal("Failed", new clsProcessOnlineOrders().processCommand(Order("2"), url, "TRUE", "no"));
                Assert.Equal("24", LastPosted(station).Element("Error").Element("ErrorNumber").Value);
                Assert.EndsWith("Because Mapping XML was not found.", LastPosted(station).Element("Error").Element("ErrorDescription").Value);

                FetchMapping(station);
                // Each case changes one thing in an order that otherwise goes through: service id
                // 3, then payment type 99, then menu item 999, then a POS without its modifier
                // table.
                Assert.Equal("Failed", new clsProcessOnlineOrders().processCommand(Order("3"), url, "TRUE", "no"));
                Assert.Equal("30", LastPosted(station).Element("Error").Element("ErrorNumber").Value);

                Assert.Equal("Failed", new clsProcessOnlineOrders().processCommand(Order("2", paymentId: "99"), url, "TRUE", "no"));
                Assert.Equal("29", LastPosted(station).Element("Error").Element("ErrorNumber").Value);

                Assert.Equal("Failed", new clsProcessOnlineOrders().processCommand(Order("2", firstItem: "999"), url, "TRUE", "no"));
                Assert.Equal("24", LastPosted(station).Element("Error").Element("ErrorNumber").Value);
                Assert.Contains("MenuItemID : 999 In Mapping Table", LastPosted(station).Element("Error").Element("ErrorDescription").Value);

                // Pos runs any SQL, including this DROP, and then returns an empty table. The
                // order entry that follows is expected to report error 30.
                station.Pos("DROP TABLE OrderTransactionModifiers");
                Assert.Equal("Failed", new clsProcessOnlineOrders().processCommand(Order("2"), url, "TRUE", "no"));
                Assert.Equal("30", LastPosted(station).Element("Error").Element("ErrorNumber").Value);

                Assert.Equal("Failed", LastPosted(station).Element("Data").Element("ConfirmStatus").Value);
                // None of the failed attempts, the last one included, may leave an order header
                // behind.
                Assert.Equal(0, station.Pos("SELECT * FROM OrderHeaders").Rows.Count);
            }
        }
    }
}
