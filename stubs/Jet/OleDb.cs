// Stand-in for the Jet OLE DB provider (System.Data.OleDb with Microsoft.Jet.OLEDB.4.0), which
// Mono cannot provide. OleDbConnection, OleDbCommand and OleDbDataReader keep their names and the
// members the program calls, and hand on to SQLite through Mono.Data.Sqlite: the .mdb file named
// by the Jet connection string is an SQLite database. Jet SQL reads "..." as a string literal;
// SQLite would first try such a text as a column name, so each "..." literal is passed on as a
// '...' literal. Parameters are positional (?), as in OLE DB.
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace Jet.OleDb
{
    public class OleDbConnection
    {
        internal SqliteConnection Sqlite;

        public string ConnectionString { get; set; }

        public void Open()
        {
            Sqlite = Connect(ConnectionString);
            Sqlite.Open();
        }

        public void Close()
        {
            if (Sqlite != null) Sqlite.Close();
            Sqlite = null;
        }

        // The file named by Data Source (quoted or not, with \ separators) as an SQLite
        // connection; like Jet, a missing file is an error, not a new database.
        internal static SqliteConnection Connect(string jetConnectionString)
        {
            var b = new SqliteConnectionStringBuilder();
            b.DataSource = DataSource(jetConnectionString);
            b.FailIfMissing = true;
            return new SqliteConnection(b.ToString());
        }

        internal static string DataSource(string jetConnectionString)
        {
            Match m = Regex.Match(jetConnectionString ?? "", "Data Source\\s*=\\s*(?:\"([^\"]*)\"|([^;]*))", RegexOptions.IgnoreCase);
            string path = m.Groups[1].Success ? m.Groups[1].Value : m.Groups[2].Value.Trim();
            return path.Replace('\\', Path.DirectorySeparatorChar);
        }
    }

    public class OleDbParameterCollection
    {
        internal readonly List<object> Values = new List<object>();

        // OLE DB binds by position; the name is not used.
        public void AddWithValue(string parameterName, object value)
        {
            Values.Add(value);
        }
    }

    public class OleDbCommand
    {
        private readonly string sql;
        private readonly OleDbConnection con;

        public OleDbCommand(string cmdText, OleDbConnection connection)
        {
            sql = cmdText;
            con = connection;
        }

        public OleDbParameterCollection Parameters { get; } = new OleDbParameterCollection();

        public int ExecuteNonQuery()
        {
            using (SqliteCommand cmd = Build()) return cmd.ExecuteNonQuery();
        }

        public OleDbDataReader ExecuteReader()
        {
            return new OleDbDataReader(Build().ExecuteReader());
        }

        private SqliteCommand Build()
        {
            var cmd = new SqliteCommand(JetToSqlite(sql), con.Sqlite);
            foreach (object v in Parameters.Values) cmd.Parameters.Add(new SqliteParameter { Value = v });
            return cmd;
        }

        // Rewrites "..." literals ("" inside stands for ") as '...' literals; '...' literals and
        // [names] are copied unchanged.
        internal static string JetToSqlite(string jet)
        {
            var s = new StringBuilder(jet.Length);
            int i = 0;
            while (i < jet.Length)
            {
                char c = jet[i];
                if (c == '"')
                {
                    s.Append('\'');
                    for (i++; i < jet.Length; i++)
                    {
                        if (jet[i] == '"')
                        {
                            if (i + 1 < jet.Length && jet[i + 1] == '"') i++;
                            else break;
                        }
                        s.Append(jet[i] == '\'' ? "''" : jet[i].ToString());
                    }
                    s.Append('\'');
                    i++;
                }
                else if (c == '\'' || c == '[')
                {
                    int end = jet.IndexOf(c == '[' ? ']' : '\'', i + 1);
                    if (end < 0) end = jet.Length - 1;
                    s.Append(jet, i, end - i + 1);
                    i = end + 1;
                }
                else
                {
                    s.Append(c);
                    i++;
                }
            }
            return s.ToString();
        }
    }

    public class OleDbDataReader
    {
        private readonly SqliteDataReader dr;

        internal OleDbDataReader(SqliteDataReader reader)
        {
            dr = reader;
        }

        public int FieldCount { get { return dr.FieldCount; } }
        public bool Read() { return dr.Read(); }
        public string GetName(int ordinal) { return dr.GetName(ordinal); }
        public object GetValue(int ordinal) { return dr.GetValue(ordinal); }
        public void Close() { dr.Close(); }
    }
}
