// Stand-in for SQL Server Compact 3.5 (assembly and namespace System.Data.SqlServerCe), which is Windows
// only. The database file named by "Data Source" (a .sdf path) is a SQLite file, opened through
// Mono.Data.Sqlite. It serves the program's own calls (SqlCeEngine.CreateDatabase, SqlCeConnection
// Open/Close, SqlCeCommand.ExecuteNonQuery) and LINQ to SQL in its SQL CE mode (a data source ending
// in .sdf), which finds the provider under the invariant name "System.Data.SqlServerCe.3.5" (a
// DbProviderFactories entry in the program's .config names SqlCeProviderFactory) and reads rows
// through the type named SqlCeDataReader. The SQL Server dialect LINQ to SQL writes is brought to
// SQLite's: "[dbo]." is dropped and "SELECT TOP (n) ..." becomes "SELECT ... LIMIT n".
// SQLite locks the whole file: while a reader is still open on one connection, a write through
// another connection to the same file waits (30 s) and then fails; reads that have finished hold nothing.
using System.Data.Common;
using System.Globalization;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace System.Data.SqlServerCe
{
    public sealed class SqlCeProviderFactory : DbProviderFactory
    {
        public static readonly SqlCeProviderFactory Instance = new SqlCeProviderFactory();

        public override DbConnection CreateConnection() { return new SqlCeConnection(); }
        public override DbCommand CreateCommand() { return new SqlCeCommand(); }
    }

    /// <summary>Creates the database file named by a connection string.</summary>
    public sealed class SqlCeEngine : IDisposable
    {
        readonly string connectionString;

        public SqlCeEngine(string connectionString) { this.connectionString = connectionString; }

        /// <summary>Creates an empty database; as in SQL Server Compact, it fails if the file exists.</summary>
        public void CreateDatabase()
        {
            string file = SqlCeConnection.FileOf(connectionString);
            // Here the error is an IOException, where SQL Server Compact throws a SqlCeException.
            if (File.Exists(file)) throw new IOException("The database file already exists: " + file);
            string folder = Path.GetDirectoryName(Path.GetFullPath(file));
            if (!Directory.Exists(folder)) Directory.CreateDirectory(folder);
            using (var connection = new SqliteConnection(SqlCeConnection.SqliteString(file, false))) connection.Open();
        }

        public void Dispose() { }
    }

    public sealed class SqlCeConnection : DbConnection
    {
        string connectionString = "";
        internal readonly SqliteConnection Inner = new SqliteConnection();

        public SqlCeConnection() { }
        public SqlCeConnection(string connectionString) { ConnectionString = connectionString; }

        /// <summary>The file a SQL CE connection string names ("Data Source", quotes allowed), with '\' as '/' on Unix.</summary>
        internal static string FileOf(string connectionString)
        {
            var builder = new DbConnectionStringBuilder { ConnectionString = connectionString };
            foreach (string key in new[] { "Data Source", "DataSource", "Initial Catalog", "Database" })
                if (builder.ContainsKey(key))
                {
                    string file = Convert.ToString(builder[key]).Trim().Trim('\'', '"');
                    return Path.DirectorySeparatorChar == '/' ? file.Replace('\\', '/') : file;
                }
            throw new ArgumentException("The connection string names no Data Source: " + connectionString);
        }

        internal static string SqliteString(string file, bool failIfMissing = true)
        {
            return new DbConnectionStringBuilder { { "Data Source", file }, { "Version", 3 }, { "BinaryGUID", true },
                { "Default Timeout", 30 }, { "FailIfMissing", failIfMissing } }.ConnectionString;
        }

        public override string ConnectionString
        {
            get { return connectionString; }
            set
            {
                connectionString = value ?? "";
                Inner.ConnectionString = connectionString.Length == 0 ? "" : SqliteString(FileOf(connectionString));
            }
        }

        public override string Database { get { return connectionString.Length == 0 ? "" : FileOf(connectionString); } }
        public override string DataSource { get { return Database; } }
        /// <summary>
        /// A fixed string here, whereas SQL Server Compact reports the version of its engine.
        /// </summary>
        public override string ServerVersion { get { return "3.5.8080.0"; } }
        public override ConnectionState State { get { return Inner.State; } }

        public override void Open()
        {
            // A missing file gives FileNotFoundException here, where SQL Server Compact throws a
            // SqlCeException.
            if (!File.Exists(Database))
                throw new FileNotFoundException("The database file cannot be found: " + Database, Database);
            Inner.Open();
            OnStateChange(new StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open));
        }

        public override void Close()
        {
            if (Inner.State == ConnectionState.Closed) return;
            Inner.Close();
            OnStateChange(new StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed));
        }

        public override void ChangeDatabase(string databaseName) { throw new NotSupportedException(); }

        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel)
        {
            // SQLite transactions are serializable; any level asked for is served by one.
            return new SqlCeTransaction(this, Inner.BeginTransaction(), isolationLevel);
        }

        protected override DbCommand CreateDbCommand() { return new SqlCeCommand { Connection = this }; }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { Close(); Inner.Dispose(); }
            base.Dispose(disposing);
        }
    }

    /// <summary>
    /// There is no Dispose override, and DbTransaction's own Dispose does nothing. So disposing an
    /// uncommitted transaction rolls nothing back here, while SQL Server Compact rolls it back on
    /// Dispose.
    /// </summary>
    public sealed class SqlCeTransaction : DbTransaction
    {
        readonly SqlCeConnection connection;
        readonly IsolationLevel level;
        internal readonly SqliteTransaction Inner;

        internal SqlCeTransaction(SqlCeConnection connection, SqliteTransaction inner, IsolationLevel level)
        {
            this.connection = connection; Inner = inner; this.level = level;
        }

        protected override DbConnection DbConnection { get { return connection; } }
        public override IsolationLevel IsolationLevel { get { return level; } }
        public override void Commit() { Inner.Commit(); }
        public override void Rollback() { Inner.Rollback(); }
    }

    public sealed class SqlCeCommand : DbCommand
    {
        readonly SqliteCommand inner = new SqliteCommand();
        SqlCeConnection connection;
        SqlCeTransaction transaction;

        public SqlCeCommand() { }
        public SqlCeCommand(string commandText) { CommandText = commandText; }
        public SqlCeCommand(string commandText, SqlCeConnection connection) { CommandText = commandText; Connection = connection; }

        public override string CommandText { get; set; }
        public override int CommandTimeout { get { return inner.CommandTimeout; } set { inner.CommandTimeout = value; } }
        public override CommandType CommandType { get { return inner.CommandType; } set { inner.CommandType = value; } }
        public override bool DesignTimeVisible { get; set; }
        public override UpdateRowSource UpdatedRowSource { get; set; }

        public new SqlCeConnection Connection
        {
            get { return connection; }
            set { connection = value; inner.Connection = value == null ? null : value.Inner; }
        }

        protected override DbConnection DbConnection
        {
            get { return connection; }
            set { Connection = (SqlCeConnection)value; }
        }

        protected override DbTransaction DbTransaction
        {
            get { return transaction; }
            set { transaction = (SqlCeTransaction)value; inner.Transaction = transaction == null ? null : transaction.Inner; }
        }

        protected override DbParameterCollection DbParameterCollection { get { return inner.Parameters; } }

        protected override DbParameter CreateDbParameter() { return inner.CreateParameter(); }

        public override int ExecuteNonQuery() { Prepare(); return inner.ExecuteNonQuery(); }

        public override object ExecuteScalar() { Prepare(); return inner.ExecuteScalar(); }

        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior)
        {
            Prepare();
            return new SqlCeDataReader(inner.ExecuteReader(behavior));
        }

        /// <summary>
        /// CommandText reaches the SQLite command only here, and each Execute method calls this
        /// first. So Prepare only rewrites the text and compiles nothing, unlike SQL Server
        /// Compact's Prepare.
        /// </summary>
        public override void Prepare() { inner.CommandText = SqlText.ToSqlite(CommandText); }

        public override void Cancel() { inner.Cancel(); }
    }

    /// <summary>Reads rows; the typed getters convert what SQLite stored to the type asked for.</summary>
    public sealed class SqlCeDataReader : DbDataReader
    {
        readonly SqliteDataReader inner;

        internal SqlCeDataReader(SqliteDataReader inner) { this.inner = inner; }

        public override int Depth { get { return inner.Depth; } }
        public override int FieldCount { get { return inner.FieldCount; } }
        public override bool HasRows { get { return inner.HasRows; } }
        public override bool IsClosed { get { return inner.IsClosed; } }
        public override int RecordsAffected { get { return inner.RecordsAffected; } }
        public override object this[int ordinal] { get { return GetValue(ordinal); } }
        public override object this[string name] { get { return GetValue(GetOrdinal(name)); } }

        public override bool Read() { return inner.Read(); }
        public override bool NextResult() { return inner.NextResult(); }
        public override void Close() { inner.Close(); }
        public override string GetName(int ordinal) { return inner.GetName(ordinal); }
        public override int GetOrdinal(string name) { return inner.GetOrdinal(name); }
        public override string GetDataTypeName(int ordinal) { return inner.GetDataTypeName(ordinal); }
        public override Type GetFieldType(int ordinal) { return inner.GetFieldType(ordinal); }
        public override bool IsDBNull(int ordinal) { return inner.IsDBNull(ordinal); }
        public override object GetValue(int ordinal) { return inner.GetValue(ordinal); }
        public override int GetValues(object[] values) { return inner.GetValues(values); }
        public override DataTable GetSchemaTable() { return inner.GetSchemaTable(); }
        public override Collections.IEnumerator GetEnumerator() { return new DbEnumerator(this); }

        /// <summary>
        /// Convert.ChangeType turns, for example, a stored text "12" into 12 for GetInt32, where
        /// SQL Server Compact's typed getters throw InvalidCastException when the column's type
        /// does not match.
        /// </summary>
        T As<T>(int ordinal) { return (T)Convert.ChangeType(inner.GetValue(ordinal), typeof(T), CultureInfo.InvariantCulture); }

        public override bool GetBoolean(int ordinal) { return As<long>(ordinal) != 0; }
        public override byte GetByte(int ordinal) { return As<byte>(ordinal); }
        public override char GetChar(int ordinal) { return GetString(ordinal)[0]; }
        public override short GetInt16(int ordinal) { return As<short>(ordinal); }
        public override int GetInt32(int ordinal) { return As<int>(ordinal); }
        public override long GetInt64(int ordinal) { return As<long>(ordinal); }
        public override float GetFloat(int ordinal) { return As<float>(ordinal); }
        public override double GetDouble(int ordinal) { return As<double>(ordinal); }
        public override decimal GetDecimal(int ordinal) { return As<decimal>(ordinal); }
        public override string GetString(int ordinal) { return Convert.ToString(inner.GetValue(ordinal), CultureInfo.InvariantCulture); }

        public override DateTime GetDateTime(int ordinal)
        {
            object value = inner.GetValue(ordinal);
            return value is DateTime ? (DateTime)value : DateTime.Parse(Convert.ToString(value, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture);
        }

        public override Guid GetGuid(int ordinal)
        {
            object value = inner.GetValue(ordinal);
            if (value is Guid) return (Guid)value;
            byte[] bytes = value as byte[];
            return bytes != null ? new Guid(bytes) : new Guid(Convert.ToString(value, CultureInfo.InvariantCulture));
        }

        public override long GetBytes(int ordinal, long dataOffset, byte[] buffer, int bufferOffset, int length)
        {
            return inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length);
        }

        public override long GetChars(int ordinal, long dataOffset, char[] buffer, int bufferOffset, int length)
        {
            return inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length);
        }
    }

    /// <summary>Brings the SQL Server text LINQ to SQL writes to SQLite's dialect.</summary>
    static class SqlText
    {
        static readonly Regex Dbo = new Regex(@"\[dbo\]\.", RegexOptions.IgnoreCase);
        static readonly Regex Top = new Regex(@"\bSELECT(\s+DISTINCT)?\s+TOP\s*\(([^()]*)\)\s*", RegexOptions.IgnoreCase);

        internal static string ToSqlite(string sql)
        {
            if (string.IsNullOrEmpty(sql)) return sql;
            sql = Dbo.Replace(sql, "");
            Match top;
            while ((top = Top.Match(sql)).Success)
            {
                string count = top.Groups[2].Value;
                sql = sql.Substring(0, top.Index) + "SELECT" + top.Groups[1].Value + " " + sql.Substring(top.Index + top.Length);
                int end = EndOfSelect(sql, top.Index + 6);
                sql = sql.Substring(0, end) + " LIMIT " + count + sql.Substring(end);
            }
            return sql;
        }

        // The end of the SELECT that starts at 'from': the closing bracket of the enclosing
        // sub-query, a statement-ending ';', or the end of the text; quoted text is skipped.
        static int EndOfSelect(string sql, int from)
        {
            int depth = 0;
            for (int i = from; i < sql.Length; i++)
            {
                char c = sql[i];
                if (c == '\'' || c == '[' || c == '"')
                {
                    char close = c == '[' ? ']' : c;
                    i = sql.IndexOf(close, i + 1);
                    if (i < 0) return sql.Length;
                }
                else if (c == '(') depth++;
                else if (c == ')') { if (depth == 0) return i; depth--; }
                else if (c == ';' && depth == 0) return i;
            }
            return sql.Length;
        }
    }
}
