// Stand-in for the Microsoft Jet 4.0 engine (reached through ADODB, ADOX, JRO and OLE DB) over SQLite through
// Mono.Data.Sqlite: a Jet .MDB path is an SQLite file at that path. This part holds what the four libraries
// share: the file named by a Jet connection string, Jet's error numbers, the translation of the Jet SQL the
// suite writes, and reading rows back typed as the columns are declared.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace ADODB
{
    internal static class Jet
    {
        /// <summary>The file named by "Data Source=" in a Jet connection string, with '\' as '/' on Unix.</summary>
        internal static string DataSource(string connectionString)
        {
            foreach (var part in (connectionString ?? "").Split(';'))
            {
                int eq = part.IndexOf('=');
                if (eq > 0 && string.Equals(part.Substring(0, eq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase))
                    return LocalPath(part.Substring(eq + 1).Trim().Trim('"'));
            }
            return LocalPath((connectionString ?? "").Trim());
        }

        internal static string LocalPath(string path)
        {
            return Path.DirectorySeparatorChar == '/' ? path.Replace('\\', '/') : path;
        }

        /// <summary>Jet's run-time errors reach VB's Err.Number as 0x800A0000 + number.</summary>
        internal static COMException Error(int number, string message)
        {
            return new COMException(message, unchecked((int)0x800A0000) | number);
        }

        internal static SqliteConnection OpenFile(string path, bool mustExist)
        {
            if (mustExist && !File.Exists(path))
                throw Error(3024, "Could not find file '" + path + "'.");
            var conn = new SqliteConnection("Data Source=" + path + ";Version=3;");
            conn.Open();
            return conn;
        }

        internal static SqliteCommand Command(SqliteConnection conn, string jetSql, IList<object> parameters)
        {
            var cmd = conn.CreateCommand();
            cmd.CommandText = Translate(jetSql);
            if (parameters != null)
                foreach (var value in parameters)
                    cmd.Parameters.Add(new SqliteParameter { Value = ToStored(value) });
            return cmd;
        }

        /// <summary>A value as it is stored: dates as ISO text (which sorts and compares as dates), Jet's True as -1.</summary>
        internal static object ToStored(object value)
        {
            if (value == null || value is System.Reflection.Missing) return DBNull.Value;
            if (value is DateTime d) return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
            if (value is bool b) return b ? -1L : 0L;
            return value;
        }

        // ---- SQL ------------------------------------------------------------------------------------------

        static readonly Regex DeleteStar = new Regex(@"^\s*DELETE\s+\*\s+FROM\b", RegexOptions.IgnoreCase);
        static readonly Regex CreateIndex = new Regex(@"^\s*CREATE\s+(UNIQUE\s+)?INDEX\s+(\[[^\]]+\]|\w+)\s+ON\s+(\[[^\]]+\]|\w+)(.*?)(\s+WITH\s+(PRIMARY|DISALLOW\s+NULL|IGNORE\s+NULL)\s*)?$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
        static readonly Regex DropIndex = new Regex(@"^\s*DROP\s+INDEX\s+(\[[^\]]+\]|\w+)\s+ON\s+(\[[^\]]+\]|\w+)\s*$", RegexOptions.IgnoreCase);
        static readonly Regex TableDdl = new Regex(@"^\s*(CREATE|ALTER)\s+TABLE\b", RegexOptions.IgnoreCase);
        static readonly Regex TextType = new Regex(@"\b(TEXT|CHAR|VARCHAR)\b(\s*\(\s*\d+\s*\))?", RegexOptions.IgnoreCase);
        static readonly Regex MemoType = new Regex(@"\bMEMO\b", RegexOptions.IgnoreCase);
        static readonly Regex LenFunction = new Regex(@"\bLen\s*\(", RegexOptions.IgnoreCase);

        static string Bare(string name) { return name.Trim('[', ']'); }

        /// <summary>
        /// Jet SQL to SQLite: #date# literals become ISO text, DELETE * FROM loses its *, index names (per table in
        /// Jet, per database in SQLite) get the table's name in front, text columns compare without case as in
        /// Jet, and Len() becomes length(). Quoted text and [names] are left as written.
        /// </summary>
        internal static string Translate(string sql)
        {
            var m = CreateIndex.Match(sql);
            if (m.Success)
                return "CREATE " + m.Groups[1].Value + "INDEX [" + Bare(m.Groups[3].Value) + " " + Bare(m.Groups[2].Value) + "] ON " + m.Groups[3].Value + m.Groups[4].Value;
            m = DropIndex.Match(sql);
            if (m.Success)
                return "DROP INDEX [" + Bare(m.Groups[2].Value) + " " + Bare(m.Groups[1].Value) + "]";
            sql = DeleteStar.Replace(sql, "DELETE FROM");
            bool ddl = TableDdl.IsMatch(sql);

            var output = new StringBuilder();
            int i = 0, start = 0;
            while (i < sql.Length)
            {
                char c = sql[i];
                char close = c == '\'' ? '\'' : c == '"' ? '"' : c == '[' ? ']' : c == '#' ? '#' : '\0';
                if (close == '\0') { i++; continue; }
                output.Append(Code(sql.Substring(start, i - start), ddl));
                int j = sql.IndexOf(close, i + 1);
                while (j >= 0 && close != ']' && close != '#' && j + 1 < sql.Length && sql[j + 1] == close)
                    j = sql.IndexOf(close, j + 2);        // '' inside a quoted string
                if (j < 0) j = sql.Length - 1;
                string token = sql.Substring(i, j - i + 1);
                output.Append(c == '#' ? "'" + DateLiteral(token.Trim('#')).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "'" : token);
                i = start = j + 1;
            }
            output.Append(Code(sql.Substring(start), ddl));
            return output.ToString();
        }

        static string Code(string code, bool ddl)
        {
            code = LenFunction.Replace(code, "length(");
            if (ddl)
            {
                code = MemoType.Replace(code, "LONGTEXT COLLATE NOCASE");
                code = TextType.Replace(code, "$0 COLLATE NOCASE");
            }
            return code;
        }

        static readonly string[] MonthFirst = { "M/d/yyyy", "M/d/yyyy H:mm:ss", "M/d/yyyy H:mm", "M/d/yyyy h:mm:ss tt", "M/d/yy" };
        static readonly string[] DayFirst = { "d/M/yyyy", "d/M/yyyy H:mm:ss", "d/M/yyyy H:mm", "d/M/yy" };
        static readonly string[] Iso = { "yyyy-M-d", "yyyy-M-d H:mm:ss", "yyyy/M/d", "yyyy/M/d H:mm:ss" };

        /// <summary>A Jet date literal: month first, or day first when month first cannot be, or year first.</summary>
        internal static DateTime DateLiteral(string text)
        {
            text = text.Trim();
            string slashes = text.Replace('-', '/').Replace('.', '/');
            var inv = CultureInfo.InvariantCulture;
            DateTime d;
            if (DateTime.TryParseExact(slashes, MonthFirst, inv, DateTimeStyles.AllowWhiteSpaces, out d)) return d;
            if (DateTime.TryParseExact(slashes, DayFirst, inv, DateTimeStyles.AllowWhiteSpaces, out d)) return d;
            if (DateTime.TryParseExact(text, Iso, inv, DateTimeStyles.AllowWhiteSpaces, out d)) return d;
            if (DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, out d)) return d;
            throw Error(3075, "Syntax error in date in query expression '#" + text + "#'.");
        }

        // ---- Values -------------------------------------------------------------------------------------

        /// <summary>The .NET type Jet gives a column of this declared type; null when undeclared (an expression).</summary>
        internal static Type DeclaredType(string declared)
        {
            string d = (declared ?? "").ToUpperInvariant();
            int p = d.IndexOf('(');
            if (p >= 0) d = d.Substring(0, p);
            switch (d.Trim())
            {
                case "": return null;
                case "SHORT": case "SMALLINT": case "INTEGER2": return typeof(short);
                case "INTEGER": case "LONG": case "INT": case "INTEGER4": case "COUNTER": case "AUTOINCREMENT": return typeof(int);
                case "BYTE": case "TINYINT": return typeof(byte);
                case "SINGLE": case "REAL": return typeof(float);
                case "DOUBLE": case "FLOAT": case "NUMBER": return typeof(double);
                case "CURRENCY": case "MONEY": case "DECIMAL": case "NUMERIC": return typeof(decimal);
                case "DATETIME": case "DATE": case "TIME": return typeof(DateTime);
                case "BIT": case "YESNO": case "LOGICAL": case "BOOLEAN": return typeof(bool);
                default: return typeof(string);
            }
        }

        /// <summary>A stored value as the declared type gives it; a value that will not convert is left as stored.</summary>
        internal static object Typed(object raw, Type type)
        {
            if (raw == null || raw is DBNull) return DBNull.Value;
            if (type == null)
                return raw is long l && l >= int.MinValue && l <= int.MaxValue ? (object)(int)l : raw;
            if (type.IsInstanceOfType(raw)) return raw;
            try
            {
                if (type == typeof(DateTime))
                    return raw is string s ? DateLiteral(s) : Convert.ToDateTime(raw, CultureInfo.InvariantCulture);
                if (type == typeof(bool))
                    return Convert.ToDouble(raw, CultureInfo.InvariantCulture) != 0;
                if (type == typeof(string))
                    return Convert.ToString(raw, CultureInfo.InvariantCulture);
                return Convert.ChangeType(raw, type, CultureInfo.InvariantCulture);
            }
            catch (Exception e) when (e is FormatException || e is InvalidCastException || e is OverflowException || e is COMException)
            {
                return raw;
            }
        }

        /// <summary>The rows of a query, each value typed by its column's declared type.</summary>
        internal sealed class Result
        {
            internal readonly List<string> Names = new List<string>();
            internal readonly List<string> Tables = new List<string>();
            internal readonly List<Type> Types = new List<Type>();
            internal readonly List<string> Declared = new List<string>();
            internal readonly List<object[]> Rows = new List<object[]>();
        }

        /// <summary>Text Jet would have read as a date on writing it is read here: Mono's ISO-only parse gives way.</summary>
        static object Raw(SqliteDataReader reader, int i)
        {
            try { return reader.GetValue(i); }
            catch (FormatException) { return reader.GetString(i); }
        }

        internal static Result Query(SqliteConnection conn, string jetSql, IList<object> parameters, string rowIdColumn)
        {
            var result = new Result();
            using (var cmd = Command(conn, jetSql, parameters))
            using (var reader = cmd.ExecuteReader())
            {
                System.Data.DataTable schema = null;
                try { schema = reader.GetSchemaTable(); } catch (Exception) { }
                for (int i = 0; i < reader.FieldCount; i++)
                {
                    result.Names.Add(reader.GetName(i));
                    result.Types.Add(reader.GetName(i) == rowIdColumn ? typeof(long) : DeclaredType(reader.GetDataTypeName(i)));
                    result.Declared.Add(reader.GetDataTypeName(i) ?? "");
                    result.Tables.Add(schema != null && i < schema.Rows.Count && schema.Columns.Contains("BaseTableName")
                        ? Convert.ToString(schema.Rows[i]["BaseTableName"]) : "");
                }
                while (reader.Read())
                {
                    var row = new object[reader.FieldCount];
                    for (int i = 0; i < row.Length; i++)
                        row[i] = Typed(reader.IsDBNull(i) ? DBNull.Value : Raw(reader, i), result.Types[i]);
                    result.Rows.Add(row);
                }
            }
            return result;
        }
    }
}
