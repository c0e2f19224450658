using System;
using System.Data;
using System.IO;
using Mono.Data.Sqlite;
using OnlineServiceStandIn;
using PAppOnlineConfiguration;

namespace OnlineOrderProcessing.Tests
{
    /// <summary>
    /// A fresh station in the test folder: the POS stand-in with the sample menu, the settings
    /// written for this machine, and the online service stand-in on loopback.
    /// </summary>
    public sealed class Station : IDisposable
    {
        private static int nextPort = 18080;
        public readonly string Folder = Path.Combine(Path.GetTempPath(), "station-" + Guid.NewGuid().ToString("N"));
        public readonly string ServiceFolder;
        public readonly string ServiceUrl;
        public readonly string Home = new CommonClass1().GetDataStartupPath();
        private readonly OnlineService service;

        public Station(bool withSettings = true)
        {
            // Clears what an earlier station or run left in the shared home folder, so no mapping,
            // configuration or order data carries over.
            foreach (string dir in new[] { "CONFIG", "Config2", "DATA", "ORDER", "LogFile", "Mapping_XML_File", "Menu_XML_File" })
                if (Directory.Exists(Path.Combine(Home, dir)))
                    Directory.Delete(Path.Combine(Home, dir), true);
            Directory.CreateDirectory(Path.Combine(Home, "LogFile"));

            // File.Delete does nothing when the file is absent, so the first run needs no check.
            File.Delete(Path.Combine(Home, "OnlineOrderMappingDb.mdb"));
            MakeDatabase(Path.Combine(Home, "OnlineOrderMappingDb.mdb"), "OnlineOrderMappingDb.sql");

            Directory.CreateDirectory(Folder);
            Environment.SetEnvironmentVariable("POS_DATABASE", Path.Combine(Folder, "pos.db"));
            Environment.SetEnvironmentVariable("POS_PRINTER_DIR", Path.Combine(Folder, "printer"));
            MakeDatabase(Path.Combine(Folder, "pos.db"), "PosSchema.sql", "sample-menu.sql");

            // Station(false) leaves no new Config2 values and no POSConfigSettings.xml, since
            // CONFIG was deleted above.
            if (withSettings)
            {
                Config2.UserId = "user1";
                Config2.Password = "pass1";
                Config2.ClientMachineId = "machine1";
                Config2.SaveConfigSettings();
                DataSet config = new DataSet();
                config.ReadXml(Data("POSConfigSettings.plain.xml"));
                new CommonClass1().EncryptTable(ref config);
                Directory.CreateDirectory(Path.Combine(Home, "CONFIG"));
                config.WriteXml(Path.Combine(Home, "CONFIG", "POSConfigSettings.xml"));
            }

            ServiceFolder = Path.Combine(Folder, "service");
            int port = nextPort++;
            service = new OnlineService(port, ServiceFolder);
            ServiceUrl = "http://127.0.0.1:" + port + "/";
        }

        private static void MakeDatabase(string path, params string[] scripts)
        {
            using (SqliteConnection connection = new SqliteConnection("Data Source=" + path + ";Version=3"))
            {
                connection.Open();
                SqliteCommand command = connection.CreateCommand();
                // The scripts run as one command in the given order, so the schema exists before
                // the sample menu fills it.
                command.CommandText = string.Concat(Array.ConvertAll(scripts, s => File.ReadAllText(Data(s))));
                command.ExecuteNonQuery();
            }
        }

        public static string Data(string name)
        {
            return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name);
        }

        /// <summary>
        /// The POS data, as a table, for a query of the test's own.
        /// </summary>
        public DataTable Pos(string sql)
        {
            // This goes by the environment variable rather than by Folder, so it reads the
            // database of the most recently constructed station.
            using (SqliteConnection connection = new SqliteConnection("Data Source=" + Environment.GetEnvironmentVariable("POS_DATABASE") + ";Version=3"))
            {
                connection.Open();
                SqliteCommand command = connection.CreateCommand();
                command.CommandText = sql;
                DataTable table = new DataTable();
                table.Load(command.ExecuteReader());
                return table;
            }
        }

        /// <summary>
        /// The XML documents posted to the online service, oldest first.
        /// </summary>
        public string[] Posted()
        {
            string[] files = Directory.GetFiles(ServiceFolder, "posted-*");
            Array.Sort(files);
            return Array.ConvertAll(files, File.ReadAllText);
        }

        public void Dispose()
        {
            // Only the listener is stopped. The temp folder and the home files stay on disk until
            // the next station clears home.
            service.Stop();
        }
    }
}
