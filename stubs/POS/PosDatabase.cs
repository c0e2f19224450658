// Stand-in for the POS program: its data sit in the SQLite file that the POS_DATABASE setting
// (an environment variable) names, made from PosSchema.sql; receipts are printed as text files
// into the folder that POS_PRINTER_DIR names.
using System;
using System.Data;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace PosStandIn
{
    internal static class PosDatabase
    {
        private static readonly Regex SelectTop = new Regex(@"^\s*SELECT\s+TOP\s+(\d+)\s", RegexOptions.IgnoreCase);
        private static readonly Regex AlterColumn = new Regex(@"^\s*ALTER\s+TABLE\s+(\w+)\s+ALTER\s+COLUMN\s+(\w+)\s", RegexOptions.IgnoreCase);

        /// <summary>
        /// A missing database file means the POS is not there: opening it fails.
        /// </summary>
        public static SqliteConnection Open()
        {
            SqliteConnection connection = new SqliteConnection("Data Source=" + Environment.GetEnvironmentVariable("POS_DATABASE") + ";Version=3;FailIfMissing=True");
            connection.Open();
            // Result columns are then named by their text in the SELECT, such as MM1.MENUMODIFIERTEXT.
            Execute(connection, "PRAGMA short_column_names=OFF; PRAGMA full_column_names=OFF;");
            return connection;
        }

        /// <summary>
        /// The POS's SQL dialect takes "SELECT TOP n"; SQLite takes "LIMIT n". SQLite has no column
        /// sizes, so "ALTER TABLE t ALTER COLUMN c type" only checks that the column is there.
        /// </summary>
        public static string Translate(string sql)
        {
            Match alter = AlterColumn.Match(sql);
            if (alter.Success)
                return "SELECT " + alter.Groups[2].Value + " FROM " + alter.Groups[1].Value + " LIMIT 0";
            Match top = SelectTop.Match(sql);
            return top.Success ? "SELECT " + sql.Substring(top.Length) + " LIMIT " + top.Groups[1].Value : sql;
        }

        public static int Execute(SqliteConnection connection, string sql, params object[] values)
        {
            using (SqliteCommand command = Command(connection, sql, values))
                return command.ExecuteNonQuery();
        }

        public static DataTable Query(SqliteConnection connection, string sql, params object[] values)
        {
            DataTable table = new DataTable();
            using (SqliteCommand command = Command(connection, sql, values))
            using (IDataReader reader = command.ExecuteReader())
                table.Load(reader);
            return table;
        }

        /// <summary>
        /// Values stand for @p0, @p1... in the SQL.
        /// </summary>
        public static SqliteCommand Command(SqliteConnection connection, string sql, params object[] values)
        {
            SqliteCommand command = connection.CreateCommand();
            command.CommandText = sql;
            for (int i = 0; i < values.Length; i++)
                command.Parameters.Add(new SqliteParameter("@p" + i, values[i]));
            return command;
        }
    }
}
