// Stand-in for the POS program's API object (ProgId BRASARA.CAPIMethods): runs the code's SQL on
// the stand-in's database and keeps the application's preload and silent state.
using System;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml;
using System.Xml.Linq;
using Mono.Data.Sqlite;

namespace PosStandIn
{
    [ProgId("BRASARA.CAPIMethods")]
    public class CAPIMethods
    {
        public static bool Preloaded { get; private set; }
        public static bool Silent { get; private set; }

        public void PreloadApplication()
        {
            Preloaded = true;
        }

        public void MakeApplicationSilent(bool silent)
        {
            Silent = silent;
        }

        /// <summary>
        /// Returns the number of rows the statement changed.
        /// </summary>
        public int ExecuteSQL(string sql)
        {
            using (SqliteConnection connection = PosDatabase.Open())
                return PosDatabase.Execute(connection, PosDatabase.Translate(sql));
        }

        /// <summary>
        /// The result as XML: one DataTable element, then a DataRow element a row with an element
        /// for every column (empty for NULL). A column is named by its bare name, or by
        /// alias.column where two result columns share the bare name.
        /// </summary>
        public string ExecuteGetXmlReturnStr(string sql)
        {
            using (SqliteConnection connection = PosDatabase.Open())
            using (SqliteCommand command = PosDatabase.Command(connection, PosDatabase.Translate(sql)))
            using (SqliteDataReader reader = command.ExecuteReader())
            {
                string[] texts = Enumerable.Range(0, reader.FieldCount).Select(reader.GetName).ToArray();
                string[] bare = texts.Select(t => t.Substring(t.LastIndexOf('.') + 1)).ToArray();
                string[] names = texts.Select((t, i) => bare.Count(b => string.Equals(b, bare[i], StringComparison.OrdinalIgnoreCase)) > 1 ? t : bare[i]).ToArray();

                XElement result = new XElement("Result", new XElement("DataTable", new XAttribute("Columns", names.Length)));
                while (reader.Read())
                {
                    XElement row = new XElement("DataRow");
                    for (int i = 0; i < names.Length; i++)
                        row.Add(new XElement(XmlConvert.EncodeLocalName(names[i]), reader.IsDBNull(i) ? "" : Convert.ToString(reader.GetValue(i), CultureInfo.InvariantCulture)));
                    result.Add(row);
                }
                return result.ToString();
            }
        }
    }
}
