// Stand-in for ADODB (Microsoft ActiveX Data Objects, a COM library) over the Jet stand-in in Jet.cs: the
// Connection, Recordset, Field(s), Command and Parameter(s) members the suite calls, and ADO's enums.
// A Recordset reads its rows when opened; a value set on a field is written back to its row by Update,
// or by moving on, as under ADO's optimistic lock.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.InteropServices;
using Mono.Data.Sqlite;

namespace ADODB
{
    public enum CursorTypeEnum { adOpenUnspecified = -1, adOpenForwardOnly = 0, adOpenKeyset = 1, adOpenDynamic = 2, adOpenStatic = 3 }
    public enum LockTypeEnum { adLockUnspecified = -1, adLockReadOnly = 1, adLockPessimistic = 2, adLockOptimistic = 3, adLockBatchOptimistic = 4 }
    public enum CommandTypeEnum { adCmdUnspecified = -1, adCmdText = 1, adCmdTable = 2, adCmdStoredProc = 4, adCmdUnknown = 8 }
    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1 }
    public enum AffectEnum { adAffectCurrent = 1, adAffectGroup = 2, adAffectAll = 3 }
    public enum EditModeEnum { adEditNone = 0, adEditInProgress = 1, adEditAdd = 2 }
    public enum ParameterDirectionEnum { adParamUnknown = 0, adParamInput = 1, adParamOutput = 2, adParamInputOutput = 3 }
    public enum DataTypeEnum { adEmpty = 0, adSmallInt = 2, adInteger = 3, adSingle = 4, adDouble = 5, adCurrency = 6, adDate = 7, adBoolean = 11, adUnsignedTinyInt = 17, adVarWChar = 202 }

    public class Connection
    {
        internal SqliteConnection Sqlite;

        public string ConnectionString { get; set; } = "";

        public int State { get { return Sqlite == null ? 0 : 1; } }

        /// <summary>
        /// UserID, Password and Options are ignored in this stub; ADO passes the user and password
        /// on to the provider.
        /// </summary>
        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1)
        {
            if (Sqlite != null) throw Jet.Error(3705, "Operation is not allowed when the object is open.");
            if (!string.IsNullOrEmpty(ConnectionString)) this.ConnectionString = ConnectionString;
            Sqlite = Jet.OpenFile(Jet.DataSource(this.ConnectionString), true);
        }

        internal SqliteConnection Open_()
        {
            if (Sqlite == null) throw Jet.Error(3704, "Operation is not allowed when the object is closed.");
            return Sqlite;
        }

        /// <summary>
        /// Returns nothing here and ignores Options, unlike ADO, whose Connection.Execute returns a
        /// Recordset.
        /// </summary>
        public void Execute(string CommandText, [Optional] out object RecordsAffected, int Options = -1)
        {
            using (var cmd = Jet.Command(Open_(), CommandText, null))
                RecordsAffected = cmd.ExecuteNonQuery();
        }

        public void Close()
        {
            if (Sqlite == null) throw Jet.Error(3704, "Operation is not allowed when the object is closed.");
            Sqlite.Dispose();
            Sqlite = null;
        }
    }

    public class Parameter
    {
        public string Name { get; set; }
        public DataTypeEnum Type { get; set; }
        public ParameterDirectionEnum Direction { get; set; }
        public int Size { get; set; }
        public object Value { get; set; }
    }

    public class Parameters : IEnumerable
    {
        internal readonly List<Parameter> List = new List<Parameter>();
        public int Count { get { return List.Count; } }
        /// <summary>
        /// A name that is not in the list gives null in this stub, unlike ADO, which raises error
        /// 3265.
        /// </summary>
        public Parameter this[object Index] { get { return Index is string s ? List.Find(p => string.Equals(p.Name, s, StringComparison.OrdinalIgnoreCase)) : List[Convert.ToInt32(Index)]; } }
        public void Append(object Object) { List.Add((Parameter)Object); }
        public IEnumerator GetEnumerator() { return List.GetEnumerator(); }
        internal List<object> Values() { return List.ConvertAll(p => p.Value); }
    }

    public class Command
    {
        public object ActiveConnection { get; set; }
        public string CommandText { get; set; }
        public CommandTypeEnum CommandType { get; set; } = CommandTypeEnum.adCmdText;
        public Parameters Parameters { get; } = new Parameters();

        public Parameter CreateParameter(string Name = "", DataTypeEnum Type = DataTypeEnum.adEmpty, ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null)
        {
            return new Parameter { Name = Name, Type = Type, Direction = Direction, Size = Size, Value = Value };
        }

        /// <summary>
        /// The Parameters argument and CommandType are ignored: CommandText always runs as SQL with
        /// the appended parameters, and nothing is returned, unlike ADO, where this argument can
        /// supply parameter values and Execute returns a Recordset.
        /// </summary>
        public void Execute([Optional] out object RecordsAffected, [Optional] ref object Parameters, int Options = -1)
        {
            using (var cmd = Jet.Command(((Connection)ActiveConnection).Open_(), CommandText, this.Parameters.Values()))
                RecordsAffected = cmd.ExecuteNonQuery();
        }
    }

    public class Field
    {
        readonly Recordset rs;
        readonly int index;
        internal Field(Recordset rs, int index) { this.rs = rs; this.index = index; }

        public string Name { get { return rs.FieldName(index); } }

        /// <summary>The type Jet gives the column as declared (text, and an expression, as adVarWChar).</summary>
        public DataTypeEnum Type
        {
            get
            {
                var type = rs.Data.Types[index + rs.Offset];
                if (type == typeof(short)) return DataTypeEnum.adSmallInt;
                if (type == typeof(int) || type == typeof(long)) return DataTypeEnum.adInteger;
                if (type == typeof(byte)) return DataTypeEnum.adUnsignedTinyInt;
                if (type == typeof(float)) return DataTypeEnum.adSingle;
                if (type == typeof(double)) return DataTypeEnum.adDouble;
                if (type == typeof(decimal)) return DataTypeEnum.adCurrency;
                if (type == typeof(DateTime)) return DataTypeEnum.adDate;
                if (type == typeof(bool)) return DataTypeEnum.adBoolean;
                return DataTypeEnum.adVarWChar;
            }
        }

        /// <summary>A text column's width as declared ("TEXT (6)" gives 6; Jet's TEXT alone is 255).</summary>
        public int DefinedSize
        {
            get
            {
                var size = System.Text.RegularExpressions.Regex.Match(rs.Data.Declared[index + rs.Offset], @"\(\s*(\d+)");
                return size.Success ? int.Parse(size.Groups[1].Value) : 255;
            }
        }

        public object Value
        {
            get { return rs.Row()[index + rs.Offset]; }
            set { rs.Set(index, value); }
        }
    }

    public class Fields : IEnumerable
    {
        readonly Recordset rs;
        internal Fields(Recordset rs) { this.rs = rs; }
        public int Count { get { return rs.Data.Names.Count - rs.Offset; } }
        /// <summary>
        /// An ordinal is not range-checked here, so a bad number fails only when Name or Value is
        /// used, unlike ADO, which raises error 3265 at once.
        /// </summary>
        public Field this[object Index] { get { return new Field(rs, rs.Ordinal(Index)); } }
        public IEnumerator GetEnumerator()
        {
            for (int i = 0; i < Count; i++) yield return new Field(rs, i);
        }
    }

    public class Recordset
    {
        const string RowId = "__jet_rowid";
        static readonly System.Text.RegularExpressions.Regex SingleTable = new System.Text.RegularExpressions.Regex(
            @"^\s*SELECT\s+\*\s+FROM\s+(\[[^\]]+\]|\w+)(?!\s*,)(?![^\[]*\bJOIN\b)", System.Text.RegularExpressions.RegexOptions.IgnoreCase);

        Connection conn;
        string table;
        int rowIdIndex = -1, pos;
        CursorTypeEnum cursor;
        bool adding;
        readonly HashSet<int> dirty = new HashSet<int>();
        readonly HashSet<int> deleted = new HashSet<int>();
        internal Jet.Result Data;

        public int State { get { return Data == null ? 0 : 1; } }

        public void Open([Optional] object Source, [Optional] object ActiveConnection, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified, LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1)
        {
            if (Data != null) throw Jet.Error(3705, "Operation is not allowed when the object is open.");
            List<object> parameters = null;
            string sql;
            if (Source is Command command)
            {
                sql = command.CommandText;
                parameters = command.Parameters.Values();
                if (ActiveConnection == null || ActiveConnection is Missing) ActiveConnection = command.ActiveConnection;
            }
            else sql = Convert.ToString(Source);
            if (ActiveConnection is string cs) { var c = new Connection(); c.Open(cs); ActiveConnection = c; }
            conn = (Connection)ActiveConnection;
            cursor = CursorType;

            var single = SingleTable.Match(sql);
            // Only SELECT * from one table, opened with an updatable lock, can be changed in this
            // stub; other queries, such as a column list like SELECT a, b FROM t, open read-only
            // and Set raises 3251, while ADO can update such queries.
            table = single.Success && LockType != LockTypeEnum.adLockReadOnly && LockType != LockTypeEnum.adLockUnspecified ? single.Groups[1].Value.Trim('[', ']') : null;
            if (table != null) sql = System.Text.RegularExpressions.Regex.Replace(sql, @"^\s*SELECT\s+\*", "SELECT _rowid_ AS " + RowId + ", *", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
            Data = Jet.Query(conn.Open_(), sql, parameters, RowId);
            rowIdIndex = table != null ? 0 : -1;
            pos = 0;
            adding = false;
            dirty.Clear();
            deleted.Clear();
        }

        Jet.Result Opened()
        {
            if (Data == null) throw Jet.Error(3704, "Operation is not allowed when the object is closed.");
            return Data;
        }

        internal int Offset { get { return rowIdIndex + 1; } }

        internal string FieldName(int index) { return Data.Names[index + Offset]; }

        internal int Ordinal(object index)
        {
            var data = Opened();
            if (!(index is string name)) return Convert.ToInt32(index);
            for (int i = Offset; i < data.Names.Count; i++)
                if (string.Equals(data.Names[i], name, StringComparison.OrdinalIgnoreCase)) return i - Offset;
            int dot = name.IndexOf('.');          // "Calvings.Bull Used": a column of a joined table
            if (dot > 0)
                for (int i = Offset; i < data.Names.Count; i++)
                    if (string.Equals(data.Tables[i], name.Substring(0, dot).Trim('[', ']'), StringComparison.OrdinalIgnoreCase)
                        && string.Equals(data.Names[i], name.Substring(dot + 1).Trim('[', ']'), StringComparison.OrdinalIgnoreCase))
                        return i - Offset;
            throw Jet.Error(3265, "Item cannot be found in the collection corresponding to the requested name or ordinal.");
        }

        internal object[] Row()
        {
            if (EOF) throw Jet.Error(3021, "Either BOF or EOF is True, or the current record has been deleted.");
            return Data.Rows[pos];
        }

        internal void Set(int index, object value)
        {
            Row();
            if (table == null) throw Jet.Error(3251, "Current Recordset does not support updating.");
            var type = Data.Types[index + Offset];
            Data.Rows[pos][index + Offset] = value == null ? DBNull.Value : Jet.Typed(value, type);
            dirty.Add(index + Offset);
        }

        public Fields Fields { get { Opened(); return new Fields(this); } }

        public bool EOF { get { return pos >= Opened().Rows.Count; } }

        public EditModeEnum EditMode { get { Opened(); return adding ? EditModeEnum.adEditAdd : dirty.Count > 0 ? EditModeEnum.adEditInProgress : EditModeEnum.adEditNone; } }

        public int RecordCount
        {
            get
            {
                var data = Opened();
                return cursor == CursorTypeEnum.adOpenForwardOnly || cursor == CursorTypeEnum.adOpenUnspecified ? -1 : data.Rows.Count - deleted.Count;
            }
        }

        public void AddNew()
        {
            var data = Opened();
            if (table == null) throw Jet.Error(3251, "Current Recordset does not support updating.");
            if (dirty.Count > 0) Update();
            var row = new object[data.Names.Count];
            for (int i = 0; i < row.Length; i++) row[i] = DBNull.Value;
            data.Rows.Add(row);
            pos = data.Rows.Count - 1;
            adding = true;
        }

        public void Update()
        {
            Row();
            var row = Data.Rows[pos];
            var values = new List<object>();
            var names = new List<string>();
            foreach (int i in dirty) { names.Add("[" + Data.Names[i] + "]"); values.Add(row[i]); }
            if (adding)
            {
                string sql = names.Count == 0 ? "INSERT INTO [" + table + "] DEFAULT VALUES"
                    : "INSERT INTO [" + table + "] (" + string.Join(",", names) + ") VALUES (" + string.Join(",", names.ConvertAll(n => "?")) + ")";
                using (var cmd = Jet.Command(conn.Open_(), sql, values)) cmd.ExecuteNonQuery();
                using (var cmd = Jet.Command(conn.Open_(), "SELECT last_insert_rowid()", null)) row[rowIdIndex] = cmd.ExecuteScalar();
            }
            else if (names.Count > 0)
            {
                values.Add(row[rowIdIndex]);
                string sql = "UPDATE [" + table + "] SET " + string.Join(",", names.ConvertAll(n => n + " = ?")) + " WHERE _rowid_ = ?";
                using (var cmd = Jet.Command(conn.Open_(), sql, values)) cmd.ExecuteNonQuery();
            }
            dirty.Clear();
            adding = false;
        }

        public void CancelUpdate()
        {
            if (adding) { Data.Rows.RemoveAt(pos); adding = false; }
            else if (dirty.Count > 0 && !EOF)
            {
                var fresh = Jet.Query(conn.Open_(), "SELECT _rowid_ AS " + RowId + ", * FROM [" + table + "] WHERE _rowid_ = ?", new object[] { Data.Rows[pos][rowIdIndex] }, RowId);
                if (fresh.Rows.Count > 0) Data.Rows[pos] = fresh.Rows[0];
            }
            dirty.Clear();
        }

        public void Delete(AffectEnum AffectRecords = AffectEnum.adAffectCurrent)
        {
            Row();
            if (table == null) throw Jet.Error(3251, "Current Recordset does not support updating.");
            using (var cmd = Jet.Command(conn.Open_(), "DELETE FROM [" + table + "] WHERE _rowid_ = ?", new object[] { Data.Rows[pos][rowIdIndex] }))
                cmd.ExecuteNonQuery();
            // The deleted row stays current and readable here until MoveNext skips it, unlike ADO,
            // where reading a deleted current record raises an error.
            deleted.Add(pos);
            dirty.Clear();
        }

        public void MoveNext()
        {
            if (EOF) throw Jet.Error(3021, "Either BOF or EOF is True, or the current record has been deleted.");
            if (dirty.Count > 0 || adding) Update();
            do pos++; while (pos < Data.Rows.Count && deleted.Contains(pos));
        }

        public void Close()
        {
            // Pending edits are dropped without an error in this stub, unlike ADO, which raises an
            // error when Close is called during an edit.
            Opened();
            Data = null;
            dirty.Clear();
            adding = false;
        }
    }
}
