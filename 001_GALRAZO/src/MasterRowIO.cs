using System;
using System.Collections.Generic;
using System.Globalization;
using System.Reflection;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: MasterRowIO
	// Description		: Copies a stored row into a structure and back. A map lists "field path=column"
	//					  pairs, e.g. "Nature=V1,udtInvBatchDet.MaintainBatch=B12"; nested structures are
	//					  reached through the dotted path.
	[Microsoft.VisualBasic.CompilerServices.StandardModule]
	sealed internal class MasterRowIO
	{
		// The column's value, or null when the row has no such column or the value is Null.
		internal static object Column(ADODB.Recordset rs, string Col)
		{
			try
			{
				object V = rs.Fields[Col].Value;
				return (V is DBNull) ? null : V;
			}
			catch (Exception)
			{
				return null;
			}
		}

		internal static List<string> ColumnNames(ADODB.Recordset rs)
		{
			List<string> Names = new List<string>();
			try
			{
				for (int i = 0; ; i++)
					Names.Add(rs.Fields[i].Name);
			}
			catch (Exception)
			{
			}
			return Names;
		}

		// The rows of Table that Where picks (its one value Key) in the database of kind From copied into the one of kind
		// To (KP_Query's kinds: 1 the company's, 2 the working one), each column that the target table also holds: Set's
		// columns take the values given, Value (the column's lower-case name and its value) may give another, a column
		// with no value is left out, and the source's FormID is not copied.
		internal static void CopyRows(string Table, string Where, object Key, int From, int To, Dictionary<string, object> Set, Func<string, object, object> Value = null)
		{
			List<string> Target = ColumnNames(GlobalConstant.KP_Query("Select * From " + Table + " where 1 = 0", To));
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select * From " + Table + " where " + Where, From, Key);
			List<string> Cols = ColumnNames(rs);
			for (; !rs.EOF; rs.MoveNext())
			{
				List<string> Names = new List<string>(Set.Keys);
				List<object> Values = new List<object>(Set.Values);
				foreach (string Col in Cols)
				{
					object V = Column(rs, Col);
					if (V == null || string.Equals(Col, "FormID", StringComparison.OrdinalIgnoreCase) || Names.Exists(n => string.Equals(n, Col, StringComparison.OrdinalIgnoreCase)) || !Target.Exists(c => string.Equals(c, Col, StringComparison.OrdinalIgnoreCase))) continue;
					Names.Add(Col);
					Values.Add(Value == null ? V : Value(Col.ToLowerInvariant(), V));
				}
				GlobalConstant.KP_Query("Insert into " + Table + " (" + string.Join(",", Names) + ") values (" + string.Join(",", Names.ConvertAll(n => "?")) + ")", To, Values.ToArray());
			}
		}

		internal static object Convert(object V, Type T)
		{
			if (T == typeof(bool)) return Conversions.ToBoolean(V);
			if (T == typeof(double)) return Conversions.ToDouble(V);
			if (T == typeof(long)) return Conversions.ToLong(V);
			if (T == typeof(int)) return Conversions.ToInteger(V);
			if (T == typeof(string)) return Conversions.ToString(V);
			if (T == typeof(DateTime)) return Conversions.ToDate(V);
			return V;
		}

		// Sets one field of the boxed structure; a null value leaves the field as it is.
		internal static void SetPath(ref object Box, string Path, object V)
		{
			if (V == null) return;
			int Dot = Path.IndexOf('.');
			FieldInfo F = Box.GetType().GetField(Dot < 0 ? Path : Path.Substring(0, Dot));
			if (F == null) return;
			if (Dot < 0)
			{
				try { F.SetValue(Box, Convert(V, F.FieldType)); }
				catch (Exception) { }
				return;
			}
			object Inner = F.GetValue(Box);
			SetPath(ref Inner, Path.Substring(Dot + 1), V);
			F.SetValue(Box, Inner);
		}

		internal static object GetPath(object Box, string Path, out Type T)
		{
			T = null;
			foreach (string Part in Path.Split('.'))
			{
				FieldInfo F = Box?.GetType().GetField(Part);
				if (F == null) return null;
				T = F.FieldType;
				Box = F.GetValue(Box);
			}
			return Box;
		}

		internal static IEnumerable<string[]> Pairs(string Map)
		{
			foreach (string P in Map.Split(','))
				if (P.Contains("="))
					yield return P.Split('=');
		}

		// Copies the current row of rs into the structure; returns the filled (boxed) structure.
		internal static object Fill(object Box, ADODB.Recordset rs, string Map)
		{
			foreach (string[] P in Pairs(Map))
				SetPath(ref Box, P[0], Column(rs, P[1]));
			return Box;
		}

		// As Fill, for the first row of rs; with no row the structure comes back unchanged.
		internal static object FillFirst(object Box, ADODB.Recordset rs, string Map)
		{
			if (rs == null || rs.EOF) return Box;
			return Fill(Box, rs, Map);
		}

		// The value as SQL text: flags as -1/0, text and dates quoted, numbers in invariant form.
		internal static string Literal(object V, Type T)
		{
			if (T == typeof(bool)) return Conversions.ToBoolean(V) ? "-1" : "0";
			if (T == typeof(string)) return MasterStuctures.KP_StringValue(Conversions.ToString(V));
			if (T == typeof(DateTime))
			{
				DateTime D = (V == null) ? DateTime.MinValue : (DateTime)V;
				return MasterStuctures.KP_DateQry(ref D, 0);
			}
			if (V == null) return "0";
			return System.Convert.ToDouble(V, CultureInfo.InvariantCulture).ToString("R", CultureInfo.InvariantCulture);
		}

		// "column = value" pairs of the map, read from the structure.
		internal static List<string[]> Values(object Box, string Map)
		{
			List<string[]> L = new List<string[]>();
			foreach (string[] P in Pairs(Map))
			{
				object V = GetPath(Box, P[0], out Type T);
				if (T != null)
					L.Add(new string[] { P[1], Literal(V, T) });
			}
			return L;
		}

		// Detail rows of a master (e.g. a sale type's tax rows): every row of Table whose KeyCol is
		// Key, in Order, each filled through Map.
		internal static T[] LoadRows<T>(string Table, string KeyCol, long Key, string Map, string Order, string Filter = "") where T : new()
		{
			string Sql = "SELECT * FROM " + Table + " where " + KeyCol + " = " + Conversions.ToString(Key) + Filter + " order by " + Order;
			int QType = 1;
			ADODB.Recordset rs = GlobalConstant.C_EQ.RunSqlQueryReturn(ref Sql, ref QType);
			List<T> Rows = new List<T>();
			while (rs != null && !rs.EOF)
			{
				Rows.Add((T)Fill(new T(), rs, Map));
				rs.MoveNext();
			}
			return Rows.ToArray();
		}

		// Replaces the detail rows of Key in Table with Rows (null rows array: all removed).
		internal static void SaveRows(string Table, string KeyCol, long Key, Array Rows, string Map)
		{
			int QType = 1, Refresh = 0;
			string Err = "";
			string Sql = "Delete from " + Table + " where " + KeyCol + " = " + Conversions.ToString(Key);
			GlobalConstant.C_EQ.RunSqlQueryExecute(ref Sql, ref QType, ref Refresh, ref Err);
			if (Rows == null) return;
			foreach (object Row in Rows)
			{
				string Names = KeyCol, Vals = Conversions.ToString(Key);
				foreach (string[] V in Values(Row, Map))
				{
					Names += "," + V[0];
					Vals += "," + V[1];
				}
				Sql = "INSERT INTO " + Table + " (" + Names + ") VALUES (" + Vals + ")";
				GlobalConstant.C_EQ.RunSqlQueryExecute(ref Sql, ref QType, ref Refresh, ref Err);
			}
		}

		// Copies the fields of one structure into the same-named fields of another type.
		internal static object CopyByName(object From, Type To)
		{
			object Box = Activator.CreateInstance(To);
			foreach (FieldInfo F in From.GetType().GetFields())
			{
				FieldInfo T = To.GetField(F.Name);
				object V = F.GetValue(From);
				if (T == null || V == null) continue;
				try { T.SetValue(Box, T.FieldType.IsAssignableFrom(F.FieldType) ? V : Convert(V, T.FieldType)); }
				catch (Exception) { }
			}
			return Box;
		}
	}
}
