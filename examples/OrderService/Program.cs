using System;
using System.Data;
using System.IO;
using OnlineOrderProcessing;
using PAppOnlineConfiguration;

namespace OrderService
{
    /// <summary>
    /// Example: the order service's part. It keeps the Config2 settings, writes this machine's
    /// CONFIG\POSConfigSettings.xml from a plain file, fetches the mapping from the online service,
    /// then hands an order to the POS and prints what comes back.
    /// Usage: OrderService.exe PLAIN_CONFIG.xml ORDER.xml SERVICE_URL USER PASSWORD CLIENT_MACHINE_ID
    /// </summary>
    static class Program
    {
        static void Main(string[] args)
        {
            Config2.UserId = args[3];
            Config2.Password = args[4];
            Config2.ClientMachineId = args[5];
            Config2.SaveConfigSettings();

            CommonClass1 clsCC = new CommonClass1();
            DataSet dsConfig = new DataSet();
            dsConfig.ReadXml(args[0]);
            clsCC.EncryptTable(ref dsConfig);
            Directory.CreateDirectory(Path.Combine(clsCC.GetDataStartupPath(), "CONFIG"));
            dsConfig.WriteXml(Path.Combine(clsCC.GetDataStartupPath(), "CONFIG", "POSConfigSettings.xml"));

            clsProcessOnlineOrders orders = new clsProcessOnlineOrders();
            orders.CreateMappingXMLFolderStructure();
            string mapping = new MappingXML().GetMappingXML(args[2] + "mapping");
            Console.WriteLine("Mapping: " + (mapping == "" ? "new mapping stored" : mapping));
            Console.WriteLine(orders.processCommand(File.ReadAllText(args[1]), args[2] + "orders", "TRUE", "no"));
        }
    }
}
