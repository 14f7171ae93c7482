// Stand-in part of ADODB: opens a Jet connection string's file as SQLite and turns Jet SQL into SQLite SQL.
// Also used by the System.Data.OleDb stand-in. Yes/no is stored as -1/0, dates as 'yyyy-MM-dd HH:mm:ss' text.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace ADODB
{
    public static class JetSql
    {
        const RegexOptions I = RegexOptions.IgnoreCase | RegexOptions.Singleline;
        static readonly Dictionary<string, string> aliases = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        public static COMException Error(string message, int number) => new COMException(message, number == 0 ? unchecked((int)0x80004005) : unchecked((int)0x800A0000) | number);

        // The Data Source of a Jet/ACE connection string; other providers cannot be reached here.
        public static string DataSource(string connectionString)
        {
            var kv = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (var part in (connectionString ?? "").Split(';'))
            {
                int eq = part.IndexOf('=');
                if (eq > 0) kv[part.Substring(0, eq).Trim()] = part.Substring(eq + 1).Trim().Trim('"', '\'');
            }
            kv.TryGetValue("Provider", out var provider);
            // Real ADO opens a connection through any OLE DB provider, such as SQL Server; here
            // any provider other than Jet or ACE throws the error ADO gives for an unreachable SQL
            // Server instead.
            if (provider == null || !Regex.IsMatch(provider, @"Jet\.OLEDB|ACE\.OLEDB", I))
                throw Error("[DBNETLIB][ConnectionOpen (Connect()).]SQL Server does not exist or access denied.", 0);
            // Jet opens Excel workbooks through its Excel ISAM when Extended Properties names
            // Excel; here such a connection string always throws the error Jet reports when that
            // ISAM is not installed.
            if (kv.TryGetValue("Extended Properties", out var ext) && ext.IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0)
                throw Error("Could not find installable ISAM.", 0);
            return kv.TryGetValue("Data Source", out var source) ? source : "";
        }

        public static SqliteConnection Connect(string connectionString)
        {
            string source = DataSource(connectionString), path = FilePath(source);
            if (path == null || !File.Exists(path)) throw Error($"Could not find file '{source}'.", 0);
            // The file at the Data Source is opened as a SQLite database, so a genuine Access .mdb
            // or .accdb file at that path cannot be read through this connection.
            var c = new SqliteConnection("Data Source=" + path + ";Version=3");
            c.Open();
            return c;
        }

        // A Windows-style path as the program writes it, found on this file system (case-insensitively); null if missing.
        public static string FilePath(string path)
        {
            path = path.Trim().Replace('\\', '/');
            if (path.Length == 0) return null;
            string cur = path.StartsWith("/") ? "/" : Directory.GetCurrentDirectory();
            foreach (var part in path.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries))
            {
                if (part == ".") continue;
                if (part == "..") { cur = Path.GetDirectoryName(cur) ?? cur; continue; }
                if (!Directory.Exists(cur)) return null;
                var entries = Directory.GetFileSystemEntries(cur);
                var hit = entries.FirstOrDefault(e => Path.GetFileName(e) == part)
                       ?? entries.FirstOrDefault(e => string.Equals(Path.GetFileName(e), part, StringComparison.OrdinalIgnoreCase));
                if (hit == null) return null;
                cur = hit;
            }
            return cur;
        }

        // The .NET type Jet gives for a column of this declared type; null for an expression column.
        public static Type ClrType(string decl)
        {
            string d = (decl ?? "").ToUpperInvariant();
            if (d.Length == 0) return null;
            if (Regex.IsMatch(d, "CHAR|TEXT|MEMO|CLOB|STRING")) return typeof(string);
            if (Regex.IsMatch(d, "^(BIT|YESNO|BOOL|LOGICAL)")) return typeof(bool);
            if (Regex.IsMatch(d, "DATE|TIME")) return typeof(DateTime);
            if (Regex.IsMatch(d, "CURRENCY|MONEY|DECIMAL|NUMERIC")) return typeof(decimal);
            if (Regex.IsMatch(d, "TINYINT|BYTE")) return typeof(byte);
            if (Regex.IsMatch(d, "SMALLINT|SHORT")) return typeof(short);
            if (Regex.IsMatch(d, "INT|LONG|COUNTER|AUTOINCREMENT")) return typeof(int);
            if (Regex.IsMatch(d, "REAL|FLOA|DOUB|SINGLE|NUMBER")) return typeof(double);
            return null;
        }

        // A column value as Jet returns it.
        public static object Value(IDataRecord r, int i)
        {
            if (r.IsDBNull(i)) return DBNull.Value;
            var t = ClrType(r.GetDataTypeName(i));
            object v;
            try { v = r.GetValue(i); }
            catch (FormatException)   // date text not in ISO form, e.g. '14-Dec-2026'
            {
                try { return DateTime.TryParse(r.GetString(i), CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, out var d) ? (object)d : r.GetString(i); }
                catch (InvalidCastException) { return DBNull.Value; }
            }
            // An expression column (max(fybegin) ...) has no declared type: text in the stored date form is a date, as Jet gives it.
            if (t == null && v is string ds && Regex.IsMatch(ds, @"^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}$")) return DateTime.ParseExact(ds, "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
            if (t == null) return v is long l ? (l >= int.MinValue && l <= int.MaxValue ? (object)(int)l : (double)l) : v is float f ? (double)f : v;
            if (v.GetType() == t) return v;
            try { return t == typeof(bool) ? Convert.ToBoolean(v) : Convert.ChangeType(v, t, CultureInfo.InvariantCulture); }
            catch (Exception e) when (e is FormatException || e is InvalidCastException || e is OverflowException) { return v; }
        }

        // A .NET value as it is stored.
        public static object ToDb(object v)
        {
            if (v is Field f) v = f.Value;
            switch (v)
            {
                case null: return DBNull.Value;
                case DateTime d: return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
                case bool b: return b ? -1 : 0;
                case decimal m: return (double)m;
                case Enum e: return Convert.ToInt32(e);
                case char ch: return ch.ToString();
                default: return v;
            }
        }

        // Splits off string literals, [names] and #dates# so that rewriting touches code only.
        static readonly Regex lits = new Regex(@"'(?:[^']|'')*'|\[[^\]]*\]|#[^#'\r\n]{1,40}#", RegexOptions.Compiled);

        // Jet SQL to SQLite SQL. Files named by [MS Access;...;DATABASE=path].Table are added to attach (path, alias).
        public static string Translate(string sql, List<KeyValuePair<string, string>> attach = null)
        {
            var kept = new List<string>();
            string code = lits.Replace(sql ?? "", m =>
            {
                string s = m.Value;
                if (s[0] == '#')
                {
                    string body = s.Trim('#').Trim();
                    if (DateTime.TryParse(body, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, out var d) ||   // Jet reads m/d/y
                        DateTime.TryParse(body, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, out d))
                        s = "'" + d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "'";
                }
                else if (s[0] == '[' && s.StartsWith("[MS Access;", StringComparison.OrdinalIgnoreCase))
                {
                    var db = Regex.Match(s, @"DATABASE\s*=\s*([^;\]]*)", I).Groups[1].Value.Trim();
                    lock (aliases)
                        if (!aliases.TryGetValue(db, out var alias)) aliases[db] = alias = "jetfile" + aliases.Count;
                    attach?.Add(new KeyValuePair<string, string>(db, aliases[db]));
                    return aliases[db];
                }
                kept.Add(s);
                return "\u0001" + (kept.Count - 1) + "\u0002";
            });
            code = code.Replace("&", "||");
            code = Regex.Replace(code, @"\btrue\b", "-1", I);
            code = Regex.Replace(code, @"\bfalse\b", "0", I);
            code = Regex.Replace(code, @"\blen\s*\(", "length(", I);
            // Jet's StrComp(a, b, 0): a binary (case-sensitive) comparison giving -1, 0 or 1
            code = Regex.Replace(code, @"\bstrcomp\s*\(\s*([^,()]+?)\s*,\s*([^,()]+?)\s*,\s*0\s*\)", "(($1 > $2 COLLATE BINARY) - ($1 < $2 COLLATE BINARY))", I);
            code = Regex.Replace(code, @"@\w+", "?");   // OleDb names its parameters, Jet binds them by position
            code = code.Replace("/", "*1.0/");   // Jet's / always divides in floating point
            code = Regex.Replace(code, @"^(\s*delete)\s+\*", "$1", I);
            code = Regex.Replace(code, @"^(\s*update\s*)\(\s*([^()\s]+)\s*\)", "$1$2", I);
            // Jet's "UPDATE a x, b y SET x.c = ... WHERE ..." is SQLite's "UPDATE a AS x SET c = ... FROM b AS y WHERE ...".
            var multi = Regex.Match(code, @"^\s*update\s+(\w+)\s+(?:as\s+)?(\w+)\s*,\s*(\w+)\s+(?:as\s+)?(\w+)\s+set\s+(.*?)\s+where\s+(.*)$", I);
            if (multi.Success)
                code = $"UPDATE {multi.Groups[1].Value} AS {multi.Groups[2].Value} SET " + Regex.Replace(multi.Groups[5].Value, @"(^|,)\s*" + multi.Groups[2].Value + @"\.(\w+)\s*=", "$1 $2 =", I) +
                       $" FROM {multi.Groups[3].Value} AS {multi.Groups[4].Value} WHERE {multi.Groups[6].Value}";
            Match top;
            // Jet's TOP n with ORDER BY also returns every row tied with the nth, while the LIMIT
            // n written here stops at exactly n rows.
            while ((top = Regex.Match(code, @"\bselect\s+(distinct\s+)?(top\s+(\d+)\s+)", I)).Success)
            {
                int end = ScopeEnd(code, top.Index + top.Length);
                code = code.Substring(0, end).TrimEnd() + " LIMIT " + top.Groups[3].Value + " " + code.Substring(end);
                code = code.Remove(top.Groups[2].Index, top.Groups[2].Length);
            }
            if (Regex.IsMatch(code, @"^\s*(create|alter)\s+table\b", I))
            {
                code = Regex.Replace(code, @"\b(memo|longtext|longchar)\b", "LONGTEXT COLLATE NOCASE", I);
                code = Regex.Replace(code, @"\b(text|varchar|char|nvarchar)\b(\s*\(\s*\d+\s*\))?", "$1$2 COLLATE NOCASE", I);
                code = Regex.Replace(code, @"\b(yesno|logical|boolean|bit)\b", "BIT DEFAULT 0", I);   // a Jet yes/no is No until set
                code = Regex.Replace(code, @"\b(counter|autoincrement)\b(\s*\(\s*\d+\s*,\s*\d+\s*\))?", Regex.IsMatch(code, @"primary\s+key", I) ? "INTEGER" : "INTEGER PRIMARY KEY AUTOINCREMENT", I);
                code = Regex.Replace(code, @"\blong\b", "INTEGER", I);
                code = Regex.Replace(code, @"\bshort\b", "SMALLINT", I);
                code = Regex.Replace(code, @"\bbyte\b", "TINYINT", I);
                code = Regex.Replace(code, @"\bsingle\b", "REAL", I);
            }
            return Regex.Replace(code, "\u0001(\\d+)\u0002", m => kept[int.Parse(m.Groups[1].Value)]);
        }

        // Where the SELECT starting before i ends: the closing parenthesis of its level, or the end.
        static int ScopeEnd(string s, int i)
        {
            for (int depth = 0; i < s.Length; i++)
            {
                if (s[i] == '(') depth++;
                else if (s[i] == ')' && depth-- == 0) return i;
            }
            int e = s.Length;
            while (e > 0 && (char.IsWhiteSpace(s[e - 1]) || s[e - 1] == ';')) e--;
            return e;
        }

        // The table a plain "SELECT ... FROM table [WHERE ...] [ORDER BY ...]" reads, else null.
        public static string SingleTable(string sql)
        {
            string code = Translate(sql);
            code = lits.Replace(code, m => m.Value[0] == '[' ? m.Value : "''");
            var flat = new StringBuilder();
            int depth = 0;
            foreach (char ch in code) { if (ch == ')') depth--; flat.Append(depth == 0 ? ch : ' '); if (ch == '(') depth++; }
            string f = flat.ToString();
            if (!Regex.IsMatch(f, @"^\s*select\s", I) || Regex.IsMatch(f, @"\bdistinct\b|\bgroup\s+by\b|\bunion\b|\bhaving\b|\binto\b", I)) return null;
            var tableMatch = Regex.Match(f, @"\bfrom\s+(\[[^\]]+\]|\w+)\s*(\s(as\s+)?(?!where\b|order\b|limit\b)\w+\s*)?(\bwhere\b|\border\s+by\b|\blimit\b|$)", I);
            return tableMatch.Success ? tableMatch.Groups[1].Value.Trim('[', ']') : null;
        }

        // A command for Jet SQL on this connection; with withRowId the rowid is selected first.
        public static SqliteCommand Prepare(SqliteConnection db, string sql, IList<object> args = null, bool withRowId = false)
        {
            var attach = new List<KeyValuePair<string, string>>();
            string t = Translate(sql, attach);
            var cmd = db.CreateCommand();
            try
            {
                foreach (var a in attach)
                {
                    cmd.CommandText = "PRAGMA database_list";
                    bool have = false;
                    using (var r = cmd.ExecuteReader()) while (r.Read()) have |= string.Equals(r.GetString(1), a.Value, StringComparison.OrdinalIgnoreCase);
                    if (have) continue;
                    string path = FilePath(a.Key) ?? throw Error($"Could not find file '{a.Key}'.", 0);
                    cmd.CommandText = $"ATTACH DATABASE @p AS {a.Value}";
                    cmd.Parameters.Add(new SqliteParameter("@p", path));
                    cmd.ExecuteNonQuery();
                    cmd.Parameters.Clear();
                }
                // SELECT cols INTO newtable FROM ...: the new table gets the source columns' declared types.
                var into = Regex.Match(t, @"^\s*select\s+(.+?)\s+into\s+(\[[^\]]+\]|\w+)\s+(from\s.*)$", I);
                if (into.Success)
                {
                    string select = "SELECT " + into.Groups[1].Value + " " + into.Groups[3].Value;
                    cmd.CommandText = "SELECT * FROM (" + select + ") LIMIT 0";
                    var cols = new List<string>();
                    using (var r = cmd.ExecuteReader())
                        for (int i = 0; i < r.FieldCount; i++) cols.Add("[" + r.GetName(i) + "] " + r.GetDataTypeName(i));
                    cmd.CommandText = $"CREATE TABLE {into.Groups[2].Value} ({string.Join(", ", cols)})";
                    cmd.ExecuteNonQuery();
                    t = $"INSERT INTO {into.Groups[2].Value} {select}";
                }
            }
            catch (SqliteException e) { cmd.Dispose(); throw Error(e.Message, 0); }
            if (withRowId) t = Regex.Replace(t, @"^\s*select\s", "SELECT rowid AS __rid, ", I);
            cmd.CommandText = t;
            if (args != null) foreach (var a in args) cmd.Parameters.Add(new SqliteParameter { Value = ToDb(a) });
            return cmd;
        }
    }
}
