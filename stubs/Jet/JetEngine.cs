// Stand-in for JRO (Jet and Replication Objects) JetEngine, used to compact the searches
// database. The database is an SQLite file (see OleDb.cs), so compacting is SQLite's
// VACUUM INTO the target file, which, as with Jet, must not exist yet.
using Jet.OleDb;
using Mono.Data.Sqlite;

namespace JRO
{
    public class JetEngine
    {
        public void CompactDatabase(string SourceConnection, string Destconnection)
        {
            using (SqliteConnection con = OleDbConnection.Connect(SourceConnection))
            {
                con.Open();
                using (var cmd = new SqliteCommand("VACUUM INTO ?", con))
                {
                    cmd.Parameters.Add(new SqliteParameter { Value = OleDbConnection.DataSource(Destconnection) });
                    cmd.ExecuteNonQuery();
                }
            }
        }
    }
}
