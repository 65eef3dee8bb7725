// Stand-in for the System.Data.OleDb members the suite calls on Jet files (Mono's OleDb throws
// NotImplementedException), over the Jet stand-in in Jet.cs. The namespace is OleDb at the root, so the callers'
// "OleDb.OleDbConnection" finds it before the System.Data.OleDb they import (names in the enclosing
// namespaces come before imports in Visual Basic); a file that imports System.Data.OleDb and writes
// "OleDbConnection" alone imports OleDb instead.
using System;
using System.Data;
using Mono.Data.Sqlite;

namespace OleDb
{
    public class OleDbConnection : IDisposable
    {
        internal SqliteConnection Sqlite;
        public string ConnectionString { get; set; }

        public OleDbConnection(string connectionString) { ConnectionString = connectionString; }

        public void Open() { Sqlite = ADODB.Jet.OpenFile(ADODB.Jet.DataSource(ConnectionString), true); }

        public void Close()
        {
            if (Sqlite != null) Sqlite.Dispose();
            Sqlite = null;
        }

        public void Dispose() { Close(); }

        /// <summary>"Tables": TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, TABLE_TYPE; restrictions name and type.</summary>
        public DataTable GetSchema(string collectionName, string[] restrictionValues)
        {
            if (!string.Equals(collectionName, "Tables", StringComparison.OrdinalIgnoreCase))
                throw new ArgumentException("The requested collection (" + collectionName + ") is not defined.");
            var table = new DataTable("Tables");
            foreach (var column in new[] { "TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE" })
                table.Columns.Add(column, typeof(string));
            string name = restrictionValues != null && restrictionValues.Length > 2 ? restrictionValues[2] : null;
            string type = restrictionValues != null && restrictionValues.Length > 3 ? restrictionValues[3] : null;
            var rows = ADODB.Jet.Query(Sqlite, "SELECT name, CASE type WHEN 'view' THEN 'VIEW' ELSE 'TABLE' END FROM sqlite_master"
                + " WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%' AND (? IS NULL OR name = ? COLLATE NOCASE)"
                + " AND (? IS NULL OR ? = CASE type WHEN 'view' THEN 'VIEW' ELSE 'TABLE' END) ORDER BY name",
                new object[] { name, name, type, type }, null);
            foreach (var row in rows.Rows) table.Rows.Add(null, null, row[0], row[1]);
            return table;
        }
    }

    public class OleDbDataAdapter
    {
        readonly string select;
        readonly OleDbConnection connection;

        public OleDbDataAdapter(string selectCommandText, OleDbConnection selectConnection)
        {
            select = selectCommandText;
            connection = selectConnection;
        }

        /// <summary>Adds the query's columns (typed as declared) and rows; returns the number of rows.</summary>
        public int Fill(DataTable dataTable)
        {
            var result = ADODB.Jet.Query(connection.Sqlite, select, null, null);
            for (int i = 0; i < result.Names.Count; i++)
                if (!dataTable.Columns.Contains(result.Names[i]))
                    dataTable.Columns.Add(result.Names[i], result.Types[i] ?? typeof(object));
            foreach (var row in result.Rows)
            {
                var dataRow = dataTable.NewRow();
                for (int i = 0; i < row.Length; i++) dataRow[result.Names[i]] = row[i];
                dataTable.Rows.Add(dataRow);
            }
            return result.Rows.Count;
        }
    }
}
