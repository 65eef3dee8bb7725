// Stand-in for SQL Server Management Objects (namespaces Microsoft.SqlServer.Management.Smo and
// .Common; assemblies Microsoft.SqlServer.Smo and Microsoft.SqlServer.ConnectionInfo), holding only the
// members the program calls: list a database's tables, and create or alter a table with its columns,
// defaults and primary key.
// Why not the served package Microsoft.SqlServer.SqlManagementObjects: it manages a live SQL Server
// (there is none here) and its ServerConnection takes a Microsoft.Data.SqlClient connection, while the
// program passes a System.Data.SqlClient one. Here the SQL databases are SQLite files (see
// stubs/SqlServerCe): the connection's "Data Source" names the file (name.sdf), and the work is done
// on that file through Mono.Data.Sqlite. SQLite cannot change a column or a key in place, so Alter and
// Index.Drop rebuild the table (new table, copy of the rows, swap) in one transaction.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.Common;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.SqlServer.Management.Common;
using Mono.Data.Sqlite;

namespace Microsoft.SqlServer.Management.Common
{
    public class ServerConnection
    {
        public ServerConnection(SqlConnection sqlConnection) { ConnectionString = sqlConnection.ConnectionString; }

        public string ConnectionString { get; private set; }

        /// <summary>The SQLite file the connection string names.</summary>
        internal string File
        {
            get
            {
                var builder = new DbConnectionStringBuilder { ConnectionString = ConnectionString };
                foreach (string key in new[] { "Data Source", "AttachDbFilename", "Initial Catalog", "Database" })
                    if (builder.ContainsKey(key) && Convert.ToString(builder[key]).EndsWith(".sdf", StringComparison.OrdinalIgnoreCase))
                        return Convert.ToString(builder[key]).Trim('\'', '"');
                throw new InvalidOperationException("The connection string names no database file (Data Source=<name>.sdf): " + ConnectionString);
            }
        }
    }
}

namespace Microsoft.SqlServer.Management.Smo
{
    public class Server
    {
        public Server(ServerConnection serverConnection) { Databases = new DatabaseCollection(serverConnection); }

        public DatabaseCollection Databases { get; private set; }
    }

    /// <summary>
    /// Any name gives a Database on the connection's file, with no lookup by name. SMO's indexer
    /// looks the name up among the server's databases and gives null for one it lacks.
    /// </summary>
    public class DatabaseCollection
    {
        readonly ServerConnection connection;

        internal DatabaseCollection(ServerConnection connection) { this.connection = connection; }

        /// <summary>The database in the connection's file.</summary>
        public Database this[string name] { get { return new Database(name, connection.File); } }
    }

    public class Database
    {
        internal readonly string File;

        internal Database(string name, string file) { Name = name; File = file; }

        public string Name { get; private set; }

        public TableCollection Tables { get { return new TableCollection(this); } }

        internal T Run<T>(Func<SqliteConnection, T> work)
        {
            if (!System.IO.File.Exists(File)) throw new System.IO.FileNotFoundException("No database file " + File, File);
            using (var connection = new SqliteConnection("Data Source=" + File + ";Version=3;Default Timeout=30"))
            {
                connection.Open();
                return work(connection);
            }
        }

        internal static void Execute(SqliteConnection connection, string sql)
        {
            using (var command = connection.CreateCommand()) { command.CommandText = sql; command.ExecuteNonQuery(); }
        }

        internal static List<object[]> Query(SqliteConnection connection, string sql, params object[] values)
        {
            var rows = new List<object[]>();
            using (var command = connection.CreateCommand())
            {
                command.CommandText = sql;
                foreach (object value in values) command.Parameters.Add(new SqliteParameter { Value = value });
                using (var reader = command.ExecuteReader())
                    while (reader.Read())
                    {
                        var row = new object[reader.FieldCount];
                        reader.GetValues(row);
                        rows.Add(row);
                    }
            }
            return rows;
        }
    }

    /// <summary>
    /// Each indexer access and each enumeration reads the file again and builds a new Table, so
    /// changes made on one Table object do not show through another. SMO's collection keeps and
    /// returns the same cached object.
    /// </summary>
    public class TableCollection : IEnumerable
    {
        readonly Database database;

        internal TableCollection(Database database) { this.database = database; }

        List<string> Names()
        {
            return database.Run(c => Database.Query(c, "SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite!_%' ESCAPE '!' ORDER BY name")
                                     .Select(r => (string)r[0]).ToList());
        }

        /// <summary>Table names compare without regard to case, as in SQL Server's usual collation.</summary>
        public bool Contains(string name) { return Names().Any(n => string.Equals(n, name, StringComparison.OrdinalIgnoreCase)); }

        public Table this[string name]
        {
            get
            {
                string found = Names().FirstOrDefault(n => string.Equals(n, name, StringComparison.OrdinalIgnoreCase));
                return found == null ? null : Table.Load(database, found);
            }
        }

        public IEnumerator GetEnumerator() { return Names().Select(n => Table.Load(database, n)).GetEnumerator(); }
    }

    public class Table
    {
        internal readonly Database Parent;

        public Table(Database database, string name)
        {
            Parent = database; Name = name;
            Columns = new ColumnCollection(); Indexes = new IndexCollection();
        }

        public string Name { get; private set; }
        public ColumnCollection Columns { get; private set; }
        public IndexCollection Indexes { get; private set; }

        /// <summary>Reads a table's columns, defaults and primary key back from the file.</summary>
        internal static Table Load(Database database, string name)
        {
            var table = new Table(database, name);
            database.Run(c =>
            {
                string sql = (string)Database.Query(c, "SELECT sql FROM sqlite_master WHERE type = 'table' AND name = ?", name)[0][0];
                Match key = Regex.Match(sql, @"CONSTRAINT\s+\[([^\]]+)\]\s+PRIMARY\s+KEY", RegexOptions.IgnoreCase);
                // When the stored CREATE text names no key constraint, the key's name here is made
                // up as PK_ plus the table name rather than read from the file.
                var primaryKey = new Index(table, key.Success ? key.Groups[1].Value : "PK_" + name) { IndexKeyType = IndexKeyType.DriPrimaryKey };
                // table_info rows: cid, name, type, notnull, dflt_value, pk (place in the key, 0 if none)
                List<object[]> rows = Database.Query(c, "PRAGMA table_info(" + Quote(name) + ")");
                foreach (object[] row in rows)
                {
                    var column = new Column(table, (string)row[1], DataType.Parse(Convert.ToString(row[2]))) { Nullable = Convert.ToInt64(row[3]) == 0 };
                    if (!(row[4] is DBNull)) column.AddDefaultConstraint().Text = Convert.ToString(row[4]);
                    table.Columns.Add(column);
                }
                foreach (object[] row in rows.Where(r => Convert.ToInt64(r[5]) > 0).OrderBy(r => Convert.ToInt64(r[5])))
                    primaryKey.IndexedColumns.Add(new IndexedColumn(primaryKey, (string)row[1]));
                if (primaryKey.IndexedColumns.Count > 0) table.Indexes.Add(primaryKey);
                return 0;
            });
            return table;
        }

        public void Create() { Parent.Run(c => { Database.Execute(c, CreateSql(Name)); return 0; }); }

        /// <summary>Brings the table in the file to these columns and keys, keeping its rows.</summary>
        public void Alter()
        {
            // This also runs on a Table built with new Table(...), replacing the file's table with
            // that object's columns, and a column that object lacks is dropped with its data.
            // SMO's Alter needs a table that already exists and drops a column only through
            // Column.Drop.
            Parent.Run(c =>
            {
                var existing = Database.Query(c, "PRAGMA table_info(" + Quote(Name) + ")").Select(r => (string)r[1]).ToList();
                string kept = string.Join(", ", Columns.Where(col => existing.Contains(col.Name, StringComparer.OrdinalIgnoreCase)).Select(col => Quote(col.Name)));
                string rebuilt = Name + "__altered";
                using (var transaction = c.BeginTransaction())
                {
                    Database.Execute(c, CreateSql(rebuilt));
                    Database.Execute(c, "INSERT INTO " + Quote(rebuilt) + " (" + kept + ") SELECT " + kept + " FROM " + Quote(Name));
                    Database.Execute(c, "DROP TABLE " + Quote(Name));
                    Database.Execute(c, "ALTER TABLE " + Quote(rebuilt) + " RENAME TO " + Quote(Name));
                    transaction.Commit();
                }
                return 0;
            });
        }

        string CreateSql(string tableName)
        {
            var parts = Columns.Select(col => Quote(col.Name) + " " + col.DataType.SqlText + (col.Nullable ? "" : " NOT NULL")
                                              + (col.DefaultConstraint == null ? "" : " DEFAULT (" + col.DefaultConstraint.Text + ")")).ToList();
            foreach (Index index in Indexes.Where(i => i.IndexKeyType == IndexKeyType.DriPrimaryKey))
                parts.Add("CONSTRAINT " + Quote(index.Name) + " PRIMARY KEY (" + string.Join(", ", index.IndexedColumns.Select(ic => Quote(ic.Name))) + ")");
            return "CREATE TABLE " + Quote(tableName) + " (" + string.Join(", ", parts) + ")";
        }

        internal static string Quote(string name) { return "[" + name.Replace("]", "]]") + "]"; }
    }

    public class Column
    {
        public Column(Table table, string name, DataType dataType)
        {
            Parent = table; Name = name; DataType = dataType; Nullable = true;
        }

        public Table Parent { get; private set; }
        public string Name { get; private set; }
        public DataType DataType { get; set; }
        public bool Nullable { get; set; }
        public DefaultConstraint DefaultConstraint { get; private set; }

        public DefaultConstraint AddDefaultConstraint()
        {
            DefaultConstraint = new DefaultConstraint();
            return DefaultConstraint;
        }
    }

    public class DefaultConstraint
    {
        /// <summary>The default's SQL expression, e.g. 0, '' or '1901-01-01'.</summary>
        public string Text { get; set; }
    }

    public class ColumnCollection : IEnumerable<Column>
    {
        readonly List<Column> items = new List<Column>();

        public void Add(Column column) { items.Add(column); }
        public bool Contains(string name) { return items.Any(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase)); }
        public Column this[string name] { get { return items.FirstOrDefault(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase)); } }

        public IEnumerator<Column> GetEnumerator() { return items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return items.GetEnumerator(); }
    }

    public enum IndexKeyType
    {
        None = 0,
        DriPrimaryKey = 1,
    }

    public class Index
    {
        public Index(Table table, string name)
        {
            Parent = table; Name = name; IndexedColumns = new IndexedColumnCollection();
        }

        public Table Parent { get; private set; }
        public string Name { get; private set; }
        public IndexKeyType IndexKeyType { get; set; }
        public IndexedColumnCollection IndexedColumns { get; private set; }

        /// <summary>Drops the index at once, as SMO does: the table is rebuilt without it.</summary>
        public void Drop()
        {
            // Parent.Alter rewrites the whole table from its current Columns and Indexes, so
            // column changes not yet altered are applied together with the drop. SMO's Index.Drop
            // removes the key alone.
            Parent.Indexes.Remove(this);
            Parent.Alter();
        }
    }

    public class IndexCollection : IEnumerable<Index>
    {
        readonly List<Index> items = new List<Index>();

        public void Add(Index index) { items.Add(index); }
        public Index this[int index] { get { return items[index]; } }
        internal void Remove(Index index) { items.Remove(index); }

        public IEnumerator<Index> GetEnumerator() { return items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return items.GetEnumerator(); }
    }

    public class IndexedColumn
    {
        public IndexedColumn(Index index, string name) { Parent = index; Name = name; }

        public Index Parent { get; private set; }
        public string Name { get; private set; }
    }

    public class IndexedColumnCollection : IEnumerable<IndexedColumn>
    {
        readonly List<IndexedColumn> items = new List<IndexedColumn>();

        public int Count { get { return items.Count; } }
        public void Add(IndexedColumn column) { items.Add(column); }

        public IEnumerator<IndexedColumn> GetEnumerator() { return items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return items.GetEnumerator(); }
    }

    public enum SqlDataType
    {
        Bit, Char, Date, DateTime, Decimal, Int, Money, NChar, Numeric, NVarChar, NVarCharMax, Other,
    }

    /// <summary>A column type. As in SMO, Decimal and Numeric take the scale first, then the precision.</summary>
    public class DataType
    {
        DataType(SqlDataType type, int maximumLength = 0, int precision = 0, int scale = 0, string text = null)
        {
            SqlDataType = type; MaximumLength = maximumLength; NumericPrecision = precision; NumericScale = scale; other = text;
        }

        readonly string other;

        public SqlDataType SqlDataType { get; private set; }
        public int MaximumLength { get; set; }
        public int NumericPrecision { get; private set; }
        public int NumericScale { get; private set; }

        public static DataType Bit { get { return new DataType(SqlDataType.Bit); } }
        public static DataType Date { get { return new DataType(SqlDataType.Date); } }
        public static DataType DateTime { get { return new DataType(SqlDataType.DateTime); } }
        public static DataType Int { get { return new DataType(SqlDataType.Int); } }
        public static DataType Money { get { return new DataType(SqlDataType.Money); } }
        public static DataType NVarCharMax { get { return new DataType(SqlDataType.NVarCharMax, -1); } }
        public static DataType Char(int maxLength) { return new DataType(SqlDataType.Char, maxLength); }
        public static DataType NChar(int maxLength) { return new DataType(SqlDataType.NChar, maxLength); }
        public static DataType NVarChar(int maxLength) { return new DataType(SqlDataType.NVarChar, maxLength); }
        public static DataType Decimal(int scale, int precision) { return new DataType(SqlDataType.Decimal, 0, precision, scale); }
        public static DataType Numeric(int scale, int precision) { return new DataType(SqlDataType.Numeric, 0, precision, scale); }

        internal string SqlText
        {
            get
            {
                switch (SqlDataType)
                {
                    case SqlDataType.Char: case SqlDataType.NChar: case SqlDataType.NVarChar:
                        return SqlDataType.ToString().ToLowerInvariant() + "(" + MaximumLength + ")";
                    case SqlDataType.NVarCharMax: return "nvarchar(max)";
                    case SqlDataType.Decimal: case SqlDataType.Numeric:
                        return SqlDataType.ToString().ToLowerInvariant() + "(" + NumericPrecision + "," + NumericScale + ")";
                    case SqlDataType.Other: return other;
                    default: return SqlDataType.ToString().ToLowerInvariant();
                }
            }
        }

        /// <summary>The type from a declared column type such as "nvarchar(20)" or "decimal(9,2)".</summary>
        internal static DataType Parse(string declared)
        {
            Match m = Regex.Match(declared, @"^\s*(\w+)\s*(?:\(\s*(\w+)\s*(?:,\s*(\d+)\s*)?\))?", RegexOptions.IgnoreCase);
            string name = m.Groups[1].Value;
            string size = m.Groups[2].Value;
            int number = int.TryParse(size, out number) ? number : 0;
            int second = m.Groups[3].Success ? int.Parse(m.Groups[3].Value) : 0;
            SqlDataType type;
            if (!Enum.TryParse(name, true, out type) || type == SqlDataType.Other || type == SqlDataType.NVarCharMax)
                return new DataType(SqlDataType.Other, text: declared);
            if (type == SqlDataType.NVarChar && size.Equals("max", StringComparison.OrdinalIgnoreCase)) return NVarCharMax;
            bool numeric = type == SqlDataType.Decimal || type == SqlDataType.Numeric;
            return numeric ? new DataType(type, 0, number, second) : new DataType(type, number);
        }
    }
}
