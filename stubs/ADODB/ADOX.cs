// Stand-in for ADOX (Microsoft ADO Extensions for DDL and Security, a COM library) over the Jet stand-in in
// Jet.cs: Catalog.Create makes the new, empty database file (an SQLite file at the Jet path).
using System.IO;

namespace ADOX
{
    public class Catalog
    {
        public object ActiveConnection { get; set; }

        /// <summary>Like Jet, fails when the file already exists; returns the open connection to the new file.</summary>
        public object Create(string ConnectString)
        {
            string path = ADODB.Jet.DataSource(ConnectString);
            if (File.Exists(path)) throw ADODB.Jet.Error(3204, "Database already exists.");
            ADODB.Jet.OpenFile(path, false).Dispose();
            var connection = new ADODB.Connection();
            connection.Open(ConnectString);
            ActiveConnection = connection;
            return connection;
        }
    }
}
