// Stand-in for JRO (Microsoft Jet and Replication Objects, a COM library) over the Jet stand-in in Jet.cs:
// JetEngine.CompactDatabase writes a compacted copy of the database (SQLite's VACUUM INTO).
using System.IO;

namespace JRO
{
    public class JetEngine
    {
        /// <summary>Like Jet, fails when the source is missing or the destination already exists.</summary>
        public void CompactDatabase(string SourceConnection, string Destconnection)
        {
            string destination = ADODB.Jet.DataSource(Destconnection);
            if (File.Exists(destination)) throw ADODB.Jet.Error(3204, "Database already exists.");
            using (var source = ADODB.Jet.OpenFile(ADODB.Jet.DataSource(SourceConnection), true))
            using (var cmd = source.CreateCommand())
            {
                cmd.CommandText = "VACUUM INTO ?";
                cmd.Parameters.Add(new Mono.Data.Sqlite.SqliteParameter { Value = destination });
                cmd.ExecuteNonQuery();
            }
        }
    }
}
