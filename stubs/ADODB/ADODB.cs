// Stand-in for the ADODB COM library (ADO 2.8 with the Jet provider) over SQLite through
// Mono.Data.Sqlite: a Jet file (.dds) is a SQLite file at the same path, Jet SQL is translated by JetSql.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic.CompilerServices;
using Mono.Data.Sqlite;

namespace ADODB
{
    public enum CursorLocationEnum { adUseNone = 1, adUseServer = 2, adUseClient = 3 }
    public enum CursorTypeEnum { adOpenUnspecified = -1, adOpenForwardOnly = 0, adOpenKeyset = 1, adOpenDynamic = 2, adOpenStatic = 3 }
    public enum LockTypeEnum { adLockUnspecified = -1, adLockReadOnly = 1, adLockPessimistic = 2, adLockOptimistic = 3, adLockBatchOptimistic = 4 }
    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1 }
    public enum DataTypeEnum { adVarWChar = 202 }
    public enum ParameterDirectionEnum { adParamInput = 1 }

    public class Connection
    {
        internal SqliteConnection Db;
        public string ConnectionString { get; set; } = "";
        /// <summary>
        /// Stored but never read in this stub, unlike ADO, where a client-side cursor location
        /// changes how recordsets are fetched and what they support.
        /// </summary>
        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;
        public int State => Db == null ? 0 : 1;

        /// <summary>
        /// UserID, Password and Options are ignored here, unlike ADO, which passes the user name
        /// and password to the provider.
        /// </summary>
        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1)
        {
            if (Db != null) throw JetSql.Error("Operation is not allowed when the object is open.", 3705);
            if (!string.IsNullOrEmpty(ConnectionString)) this.ConnectionString = ConnectionString;
            Db = JetSql.Connect(this.ConnectionString);
        }

        public void Close()
        {
            if (Db == null) throw JetSql.Error("Operation is not allowed when the object is closed.", 3704);
            Db.Dispose(); Db = null;
        }

        // ADO's transaction on the connection: SQLite's own, over every statement the connection runs.
        public int BeginTrans() { Run("BEGIN"); return 1; }
        public void CommitTrans() => Run("COMMIT");
        public void RollbackTrans() => Run("ROLLBACK");

        private void Run(string Sql)
        {
            if (Db == null) throw JetSql.Error("Operation is not allowed when the object is closed.", 3704);
            using (var Cmd = new SqliteCommand(Sql, Db)) Cmd.ExecuteNonQuery();
        }

        public Recordset Execute(string CommandText) => Execute(CommandText, out _);

        public Recordset Execute(string CommandText, out object RecordsAffected, int Options = -1)
        {
            if (Db == null) throw JetSql.Error("Operation is not allowed when the object is closed.", 3704);
            var rs = new Recordset();
            RecordsAffected = rs.Load(this, CommandText, null, false);
            return rs;
        }
    }

    public class Parameter
    {
        public object Value { get; set; }
    }

    public class Parameters
    {
        internal readonly List<Parameter> Items = new List<Parameter>();
        public void Append(object Object) => Items.Add((Parameter)Object);
    }

    public class Command
    {
        public Connection ActiveConnection { get; set; }
        public string CommandText { get; set; } = "";
        public Parameters Parameters { get; } = new Parameters();

        /// <summary>
        /// Only Value is kept in this stub; Name, Type, Direction and Size are ignored, unlike ADO,
        /// whose Parameter keeps each of them and uses them when binding.
        /// </summary>
        public Parameter CreateParameter(string Name = "", DataTypeEnum Type = 0, ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null)
            => new Parameter { Value = Value };

        public Recordset Execute()
        {
            var rs = new Recordset();
            rs.Load(ActiveConnection, CommandText, Parameters.Items.Select(p => p.Value).ToList(), false);
            return rs;
        }
    }

    // Value behaves as the field's value where Visual Basic converts it (rs!Name used as a value).
    public class Field : IConvertible
    {
        readonly Recordset rs; readonly int col;
        internal Field(Recordset rs, int col) { this.rs = rs; this.col = col; }
        public string Name => rs.Names[col];
        public object Value
        {
            get => rs.Current()[col];
            set => rs.Set(col, value);
        }
        public override string ToString() => Convert.ToString(Value);
        // Operators for Visual Basic's late-bound arithmetic and comparisons on rs!Name; they act on Value.
        static object V(object o) => o is Field f ? f.Value : o;
        public static object operator ==(Field a, Field b) => Operators.CompareObjectEqual(V(a), V(b), false); public static object operator ==(Field a, object b) => Operators.CompareObjectEqual(V(a), V(b), false); public static object operator ==(object a, Field b) => Operators.CompareObjectEqual(V(a), V(b), false);
        public static object operator !=(Field a, Field b) => Operators.CompareObjectNotEqual(V(a), V(b), false); public static object operator !=(Field a, object b) => Operators.CompareObjectNotEqual(V(a), V(b), false); public static object operator !=(object a, Field b) => Operators.CompareObjectNotEqual(V(a), V(b), false);
        public static object operator <(Field a, Field b) => Operators.CompareObjectLess(V(a), V(b), false); public static object operator <(Field a, object b) => Operators.CompareObjectLess(V(a), V(b), false); public static object operator <(object a, Field b) => Operators.CompareObjectLess(V(a), V(b), false);
        public static object operator >(Field a, Field b) => Operators.CompareObjectGreater(V(a), V(b), false); public static object operator >(Field a, object b) => Operators.CompareObjectGreater(V(a), V(b), false); public static object operator >(object a, Field b) => Operators.CompareObjectGreater(V(a), V(b), false);
        public static object operator <=(Field a, Field b) => Operators.CompareObjectLessEqual(V(a), V(b), false); public static object operator <=(Field a, object b) => Operators.CompareObjectLessEqual(V(a), V(b), false); public static object operator <=(object a, Field b) => Operators.CompareObjectLessEqual(V(a), V(b), false);
        public static object operator >=(Field a, Field b) => Operators.CompareObjectGreaterEqual(V(a), V(b), false); public static object operator >=(Field a, object b) => Operators.CompareObjectGreaterEqual(V(a), V(b), false); public static object operator >=(object a, Field b) => Operators.CompareObjectGreaterEqual(V(a), V(b), false);
        public static object operator +(Field a, Field b) => Operators.AddObject(V(a), V(b)); public static object operator +(Field a, object b) => Operators.AddObject(V(a), V(b)); public static object operator +(object a, Field b) => Operators.AddObject(V(a), V(b));
        public static object operator -(Field a, Field b) => Operators.SubtractObject(V(a), V(b)); public static object operator -(Field a, object b) => Operators.SubtractObject(V(a), V(b)); public static object operator -(object a, Field b) => Operators.SubtractObject(V(a), V(b));
        public static object operator *(Field a, Field b) => Operators.MultiplyObject(V(a), V(b)); public static object operator *(Field a, object b) => Operators.MultiplyObject(V(a), V(b)); public static object operator *(object a, Field b) => Operators.MultiplyObject(V(a), V(b));
        public static object operator /(Field a, Field b) => Operators.DivideObject(V(a), V(b)); public static object operator /(Field a, object b) => Operators.DivideObject(V(a), V(b)); public static object operator /(object a, Field b) => Operators.DivideObject(V(a), V(b));
        public override bool Equals(object o) => ReferenceEquals(this, o);
        public override int GetHashCode() => base.GetHashCode();
        TypeCode IConvertible.GetTypeCode() => Convert.GetTypeCode(Value);
        bool IConvertible.ToBoolean(IFormatProvider p) => Convert.ToBoolean(Value, p);
        byte IConvertible.ToByte(IFormatProvider p) => Convert.ToByte(Value, p);
        char IConvertible.ToChar(IFormatProvider p) => Convert.ToChar(Value, p);
        DateTime IConvertible.ToDateTime(IFormatProvider p) => Convert.ToDateTime(Value, p);
        decimal IConvertible.ToDecimal(IFormatProvider p) => Convert.ToDecimal(Value, p);
        double IConvertible.ToDouble(IFormatProvider p) => Convert.ToDouble(Value, p);
        short IConvertible.ToInt16(IFormatProvider p) => Convert.ToInt16(Value, p);
        int IConvertible.ToInt32(IFormatProvider p) => Convert.ToInt32(Value, p);
        long IConvertible.ToInt64(IFormatProvider p) => Convert.ToInt64(Value, p);
        sbyte IConvertible.ToSByte(IFormatProvider p) => Convert.ToSByte(Value, p);
        float IConvertible.ToSingle(IFormatProvider p) => Convert.ToSingle(Value, p);
        string IConvertible.ToString(IFormatProvider p) => Convert.ToString(Value, p);
        object IConvertible.ToType(Type t, IFormatProvider p) => Convert.ChangeType(Value, t, p);
        ushort IConvertible.ToUInt16(IFormatProvider p) => Convert.ToUInt16(Value, p);
        uint IConvertible.ToUInt32(IFormatProvider p) => Convert.ToUInt32(Value, p);
        ulong IConvertible.ToUInt64(IFormatProvider p) => Convert.ToUInt64(Value, p);
    }

    public class Fields
    {
        readonly Recordset rs;
        internal Fields(Recordset rs) { this.rs = rs; }
        public Field this[object Index]
        {
            get
            {
                // A name given twice (a table's column by "*" and a computed column named as it) is the computed one, as Jet
                // names the table's column after its table there.
                int i = Index is string s ? rs.Names.FindLastIndex(n => string.Equals(n, s, StringComparison.OrdinalIgnoreCase))
                                          : Convert.ToInt32(Index, CultureInfo.InvariantCulture);
                if (i < 0 || i >= rs.Names.Count)
                    throw JetSql.Error("Item cannot be found in the collection corresponding to the requested name or ordinal.", 3265);
                return new Field(rs, i);
            }
        }
    }

    // Rows are read into memory when opened; a recordset over one table writes AddNew/edits back on Update.
    public class Recordset
    {
        internal List<string> Names = new List<string>();
        internal List<Type> Types = new List<Type>();
        List<object[]> rows = new List<object[]>();
        List<long> ids = new List<long>();
        HashSet<int> dirty = new HashSet<int>();
        int pos; bool open, adding;
        string table; SqliteConnection db; Connection own;

        public Recordset() { Fields = new Fields(this); }
        public Fields Fields { get; }
        // Object, so that Visual Basic converts rs!Name / rs("Name") to the value at run time (through Field's IConvertible).
        public object this[object Index] => Fields[Index];
        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;
        public int State => open ? 1 : 0;
        /// <summary>
        /// Always gives the number of rows read, unlike ADO, where a forward-only server-side
        /// cursor reports -1.
        /// </summary>
        public int RecordCount => Need().rows.Count;
        public bool EOF => Need().pos >= rows.Count;

        public void Open(object Source = null, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified,
                         LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1)
        {
            if (open) throw JetSql.Error("Operation is not allowed when the object is open.", 3705);
            List<object> args = null;
            if (Source is Command cmd) { args = cmd.Parameters.Items.Select(p => p.Value).ToList(); ActiveConnection = ActiveConnection ?? cmd.ActiveConnection; Source = cmd.CommandText; }
            if (ActiveConnection is System.Reflection.Missing) ActiveConnection = null;
            Connection conn = ActiveConnection as Connection;
            if (ActiveConnection is string cs) { conn = own = new Connection(); conn.Open(cs); }
            if (conn == null) throw JetSql.Error("The connection cannot be used to perform this operation. It is either closed or invalid in this context.", 3709);
            // CursorType is ignored here, and any lock type but adLockReadOnly makes the recordset
            // updatable, including adLockUnspecified. ADO opens a recordset read-only when no lock
            // type is given.
            Load(conn, Convert.ToString(Source), args, LockType != LockTypeEnum.adLockReadOnly);
        }

        // Runs the statement; a row-returning one leaves the recordset open. Gives the rows affected.
        internal int Load(Connection conn, string sql, List<object> args, bool updatable)
        {
            if (conn?.Db == null) throw JetSql.Error("Operation is not allowed when the object is closed.", 3704);
            db = conn.Db;
            table = updatable ? JetSql.SingleTable(sql) : null;
            try
            {
                using (var cmd = JetSql.Prepare(db, sql, args, table != null))
                using (var r = cmd.ExecuteReader())
                {
                    if (r.FieldCount == 0) { table = null; return r.RecordsAffected; }
                    int first = table != null ? 1 : 0;
                    for (int i = first; i < r.FieldCount; i++) { Names.Add(r.GetName(i)); Types.Add(JetSql.ClrType(r.GetDataTypeName(i))); }
                    while (r.Read())
                    {
                        var row = new object[Names.Count];
                        for (int i = 0; i < row.Length; i++) row[i] = JetSql.Value(r, i + first);
                        rows.Add(row);
                        if (first == 1) ids.Add(r.IsDBNull(0) ? throw new InvalidOperationException() : r.GetInt64(0));
                    }
                }
            }
            catch (Exception e) when (table != null && (e is SqliteException || e is InvalidOperationException))   // an aggregate over no rows has no rowid
            {
                Names.Clear(); Types.Clear(); rows.Clear(); ids.Clear();
                return Load(conn, sql, args, false);   // a view or a source without rowid: read-only
            }
            catch (SqliteException e) { throw JetSql.Error(e.Message, 0); }
            open = true; pos = 0;
            return -1;
        }

        Recordset Need()
        {
            if (!open) throw JetSql.Error("Operation is not allowed when the object is closed.", 3704);
            return this;
        }

        internal object[] Current()
        {
            if (Need().pos >= rows.Count) throw JetSql.Error("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.", 3021);
            return rows[pos];
        }

        internal void Set(int col, object value)
        {
            var row = Current();
            value = value is Field f ? f.Value : value ?? DBNull.Value;
            if (value != DBNull.Value && Types[col] != null)
                try { value = Types[col] == typeof(bool) ? Convert.ToBoolean(value) : Convert.ChangeType(value, Types[col], CultureInfo.CurrentCulture); }
                catch (Exception e) when (e is FormatException || e is InvalidCastException || e is OverflowException)
                { throw JetSql.Error("Multiple-step operation generated errors. Check each status value.", 3640); }
            row[col] = value;
            dirty.Add(col);
        }

        public void MoveNext()
        {
            if (Need().pos >= rows.Count) throw JetSql.Error("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.", 3021);
            pos++;
        }

        /// <summary>
        /// Moves back to the first row in memory, even where ADO would refuse or run the query
        /// again for a forward-only cursor.
        /// </summary>
        public void MoveFirst() { Need().pos = 0; }

        /// <summary>
        /// Whether a row can be added depends only on whether the query reads one table with
        /// rowids, not on the cursor or lock type as in ADO.
        /// </summary>
        public void AddNew()
        {
            Need();
            if (table == null) throw JetSql.Error("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.", 3251);
            rows.Add(Enumerable.Repeat((object)DBNull.Value, Names.Count).ToArray());
            ids.Add(0); pos = rows.Count - 1; adding = true; dirty.Clear();
        }

        public void Update()
        {
            var row = Current();
            if (table == null) throw JetSql.Error("Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.", 3251);
            var cols = dirty.OrderBy(c => c).ToList();
            using (var cmd = db.CreateCommand())
            {
                if (adding)
                    cmd.CommandText = cols.Count == 0 ? $"INSERT INTO [{table}] DEFAULT VALUES"
                        : $"INSERT INTO [{table}] ({string.Join(",", cols.Select(c => "[" + Names[c] + "]"))}) VALUES ({string.Join(",", cols.Select(c => "?"))})";
                else if (cols.Count > 0)
                    cmd.CommandText = $"UPDATE [{table}] SET {string.Join(",", cols.Select(c => "[" + Names[c] + "]=?"))} WHERE rowid=?";
                else return;
                foreach (var c in cols) cmd.Parameters.Add(new SqliteParameter { Value = JetSql.ToDb(row[c]) });
                if (!adding) cmd.Parameters.Add(new SqliteParameter { Value = ids[pos] });
                try { cmd.ExecuteNonQuery(); } catch (SqliteException e) { throw JetSql.Error(e.Message, 0); }
                if (adding)
                {
                    // Read the new row back so that defaults and AutoNumber values show, as Jet does.
                    cmd.Parameters.Clear();
                    cmd.CommandText = $"SELECT {string.Join(",", Names.Select(n => "[" + n + "]"))}, rowid FROM [{table}] WHERE rowid=last_insert_rowid()";
                    using (var r = cmd.ExecuteReader())
                        if (r.Read()) { for (int i = 0; i < row.Length; i++) row[i] = JetSql.Value(r, i); ids[pos] = r.GetInt64(row.Length); }
                }
            }
            adding = false; dirty.Clear();
        }

        public void Close()
        {
            Need();
            open = adding = false; Names.Clear(); Types.Clear(); rows.Clear(); ids.Clear(); dirty.Clear(); table = null; db = null;
            if (own != null) { own.Close(); own = null; }
        }
    }
}
