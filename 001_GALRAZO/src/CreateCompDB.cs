using System;
using System.Collections.Generic;
using System.IO;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;

namespace GALRAZO
{
	// Class Name		: CreateCompDB
	// Description		: Creates a company's databases (Jet files under the data directory, or SQL Server
	//					  databases), their tables, and the rows a new company starts with. The company
	//					  database (db.dds) holds the tables read with query type 0, the financial year
	//					  database (dbYYYY.dds) all the others; see KP_Tables.
	public partial class CreateCompDB
	{
		private const string KP_JetProvider = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=" + GlobalConstant.Acc_DB_Password + ";Data Source=";

		// The financial year file of the company made last, e.g. ...\COMP0003\db2026.dds; its folder
		// also holds the company file db.dds.
		public string CompanyDatabase_path = "";

		private static Dictionary<string, List<string[]>> KP_TableColumns;

		private static string KP_Registry(string Name)
		{
			return Conversions.ToString(Registry.GetValue("HKEY_CURRENT_USER\\CybeVia\\", Name, null));
		}

		private static string KP_SqlConnString(string Database)
		{
			return "Provider=SQLOLEDB; Data Source=" + KP_Registry("SetServer") + " ; Initial Catalog=" + Database + "; User ID=" + KP_Registry("SetUser") + "; Password=" + KP_Registry("SetPassword") + "; Trusted_Connection=no";
		}

		// Each table as "Name(Column [TYPE],...)", TYPE TEXT(255) when left out and "V1..70 DOUBLE"
		// standing for V1 to V70; the leading digit is the database: 0 company, 1 financial year, 2 both.
		private static Dictionary<string, List<string[]>> KP_Columns()
		{
			if (KP_TableColumns != null) return KP_TableColumns;
			Dictionary<string, List<string[]>> Tables = new Dictionary<string, List<string[]>>(StringComparer.OrdinalIgnoreCase);
			foreach (string Def in KP_Tables)
			{
				int i = Def.IndexOf('(');
				List<string[]> Cols = new List<string[]>();
				Cols.Add(new string[] { Def.Substring(0, 1), Def.Substring(2, i - 2) });
				foreach (string Item in Def.Substring(i + 1, Def.Length - i - 2).Split(','))
				{
					int s = Item.IndexOf(' ');
					string Name = s < 0 ? Item : Item.Substring(0, s);
					string Type = s < 0 ? "TEXT(255)" : Item.Substring(s + 1);
					Match m = Regex.Match(Name, "^(.*?)(\\d+)\\.\\.(\\d+)$");
					if (m.Success)
					{
						for (int n = int.Parse(m.Groups[2].Value); n <= int.Parse(m.Groups[3].Value); n++) Cols.Add(new string[] { m.Groups[1].Value + n, Type });
					}
					else
					{
						Cols.Add(new string[] { Name, Type });
					}
				}
				Tables[Def.Substring(2, i - 2)] = Cols;
			}
			KP_TableColumns = Tables;
			return Tables;
		}

		// Jet type names as SQL Server declares them.
		private static string KP_SqlType(string JetType)
		{
			switch (Regex.Replace(JetType, "[( ].*", "").ToUpper())
			{
				case "TEXT": return "NVARCHAR" + JetType.Substring(4);
				case "MEMO": return "NVARCHAR(MAX)";
				case "LONG": case "INTEGER": return "INT";
				case "SHORT": return "SMALLINT";
				case "BYTE": return "TINYINT";
				case "DOUBLE": return "FLOAT" + JetType.Substring(6);
				case "SINGLE": return "REAL";
				case "CURRENCY": return "MONEY";
				case "YESNO": return "BIT";
				case "COUNTER": return "INT IDENTITY(1,1)";
				default: return JetType;
			}
		}

		// Makes on Conn every table of database Db ("0" company, "1" financial year). In the temporary
		// database (Tmp) PreDefineParameter has FormID before its columns: frmParameterPreDefine's inserts name none.
		private static void KP_CreateTables(ADODB.Connection Conn, string Db, bool SqlServer, bool Tmp = false)
		{
			foreach (KeyValuePair<string, List<string[]>> Table in KP_Columns())
			{
				if (Table.Value[0][0] != Db && Table.Value[0][0] != "2") continue;
				string Sql = Tmp && Table.Key == "PreDefineParameter" ? "[FormID] TEXT(255)" : "";
				for (int i = 1; i < Table.Value.Count; i++)
				{
					Sql += (Sql != "" ? ", [" : "[") + Table.Value[i][0] + "] " + (SqlServer ? KP_SqlType(Table.Value[i][1]) : Table.Value[i][1]);
				}
				Conn.Execute("CREATE TABLE [" + Table.Key + "] (" + Sql + ")");
			}
		}

		private static void KP_CreateAccess(string FullPath)
		{
			object Made = new ADOX.Catalog().Create(KP_JetProvider + FullPath);
			if (Made is ADODB.Connection) ((ADODB.Connection) Made).Close();
		}

		// The connection that holds Table in the open company.
		private static ADODB.Connection KP_Conn(string Table)
		{
			ADODB.Connection Conn = KP_Columns()[Table][0][0] == "0" ? GlobalConntion.KP_Conn : GlobalConntion.KP_DBFY_Conn;
			if (Conn.State == 0) Conn.Open();
			return Conn;
		}

		// INSERT with the values as parameters.
		private static void KP_Insert(string Table, string Columns, params object[] Values)
		{
			ADODB.Command Cmd = new ADODB.Command();
			Cmd.ActiveConnection = KP_Conn(Table);
			string Marks = "";
			foreach (object Value in Values)
			{
				Marks += Marks.Length == 0 ? "?" : ",?";
				Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, Value));
			}
			Cmd.CommandText = "INSERT INTO [" + Table + "] (" + Columns + ") VALUES (" + Marks + ")";
			Cmd.Execute();
		}

		// A row whose Columns take Values and every other column its empty value (0, False, ''),
		// so that readers converting a field never meet Null. Dates stay Null.
		private static void KP_InsertRow(string Table, string Columns, params object[] Values)
		{
			List<string> Given = new List<string>(Columns.ToLower().Replace("[", "").Replace("]", "").Split(','));
			List<object> All = new List<object>(Values);
			string Names = Columns;
			List<string[]> Cols = KP_Columns()[Table];
			for (int i = 1; i < Cols.Count; i++)
			{
				string Type = Cols[i][1].ToUpper();
				if (Given.Contains(Cols[i][0].ToLower()) || Type == "COUNTER" || Type == "DATETIME") continue;
				Names += ",[" + Cols[i][0] + "]";
				All.Add(Type.StartsWith("TEXT") || Type == "MEMO" ? (object) "" : Type == "YESNO" ? (object) false : 0);
			}
			KP_Insert(Table, Names, All.ToArray());
		}

		// The voucher forms' working tables (ExecuteQuery.RunTmpSql*): a new Tmp.dds beside the open
		// financial year's file, with the year's tables, on GlobalConntion.KP_Tmp_Conn.
		internal void TempDatabase(string CompConnString)
		{
			string YearPath = System.Text.RegularExpressions.Regex.Match(CompConnString, @"Data Source\s*=\s*([^;]+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Groups[1].Value.Trim();
			string TmpPath = YearPath.Substring(0, YearPath.LastIndexOfAny(new[] { '\\', '/' }) + 1) + "Tmp.dds";
			if (GlobalConntion.KP_Tmp_Conn.State == 1) GlobalConntion.KP_Tmp_Conn.Close();
			if (File.Exists(TmpPath.Replace('\\', Path.DirectorySeparatorChar))) File.Delete(TmpPath.Replace('\\', Path.DirectorySeparatorChar));
			KP_CreateAccess(TmpPath);
			GlobalConntion.KP_OpenConn(GlobalConntion.KP_Tmp_Conn, KP_JetProvider + TmpPath);
			KP_CreateTables(GlobalConntion.KP_Tmp_Conn, "1", false, true);
		}

		// Acc_Model: the folder COMPnnnn (next free number) in the data directory, with db.dds and the
		// financial year file db<year of FYBegin>.dds, both with their tables; the company is then open.
		public void ACCDatabase(string FYBegin)
		{
			string DataDir = KP_Registry("SetDataDir");
			int Last = 0;
			foreach (string Folder in Directory.GetDirectories(DataDir, "COMP*"))
			{
				Last = Math.Max(Last, (int) Conversion.Val(Path.GetFileName(Folder).Substring(4)));
			}
			string CompDir = Path.Combine(DataDir, "COMP" + (Last + 1).ToString("0000"));
			Directory.CreateDirectory(CompDir);
			string SysPath = Path.Combine(CompDir, "db.dds");
			CompanyDatabase_path = Path.Combine(CompDir, "db" + Strings.Right(FYBegin, 4) + ".dds");
			KP_CreateAccess(SysPath);
			KP_CreateAccess(CompanyDatabase_path);
			GlobalConstant.C_CI.ActiveDatase(KP_JetProvider + SysPath, KP_JetProvider + CompanyDatabase_path, "Acc_Model");
			KP_CreateTables(GlobalConntion.KP_Conn, "0", false);
			KP_CreateTables(GlobalConntion.KP_DBFY_Conn, "1", false);
		}

		// SQL_Model: the next name DollarCompnnnn_db (see SQLDatabaseMax), that is the company
		// database, and DollarCompnnnn_db<year> the financial year database.
		public void SQLDatabase(string FYBegin)
		{
			string Name = SQLDatabaseMax();
			string FYName = Name + Strings.Right(FYBegin, 4);
			ADODB.Connection Master = new ADODB.Connection();
			Master.Open(KP_SqlConnString("master"));
			Master.Execute("CREATE DATABASE [" + Name + "]");
			Master.Execute("CREATE DATABASE [" + FYName + "]");
			Master.Close();
			CompanyDatabase_path = FYName;
			GlobalConstant.C_CI.ActiveDatase(KP_SqlConnString(Name), KP_SqlConnString(FYName), "SQL_Model");
			KP_CreateTables(GlobalConntion.KP_Conn, "0", true);
			KP_CreateTables(GlobalConntion.KP_DBFY_Conn, "1", true);
		}

		// The name for a new company database on the server: DollarComp followed by the number after
		// the highest of the DollarComp..._db databases, four digits, and _db.
		public string SQLDatabaseMax()
		{
			ADODB.Connection Master = new ADODB.Connection();
			Master.Open(KP_SqlConnString("master"));
			ADODB.Recordset Rs = Master.Execute("select name from master.sys.databases where name like 'DollarComp%_db'");
			int Last = 0;
			while (!Rs.EOF)
			{
				string Name = Conversions.ToString(Rs.Fields["name"].Value);
				Last = Math.Max(Last, (int) Conversion.Val(Name.Substring(10, Name.Length - 13)));
				Rs.MoveNext();
			}
			Master.Close();
			return "DollarComp" + (Last + 1).ToString("0000") + "_db";
		}

		// The licence file TempFilePath.dds (path given without extension): made with its licinfo table
		// when missing, and opened for ExecuteQuery.RunTmpLicenseSql*.
		public void TempLicenceDatabase(string TempFilePath)
		{
			string FullPath = TempFilePath + ".dds";
			if (!File.Exists(FullPath))
			{
				KP_CreateAccess(FullPath);
				GlobalConntion.KP_OpenConn(GlobalConntion.KP_Licence_Conn, KP_JetProvider + FullPath);
				GlobalConntion.KP_Licence_Conn.Execute("CREATE TABLE licinfo ([licenseinfo] MEMO, [licenseinfo2] TEXT(50))");
				return;
			}
			GlobalConntion.KP_OpenConn(GlobalConntion.KP_Licence_Conn, KP_JetProvider + FullPath);
		}

		// SQL_Model: the server's COMPSINFO database with its info and licinfo tables, made when
		// missing, and opened for ExecuteQuery.Save_SqlLicenceFile.
		public void TempSqlLicenceDatabase()
		{
			ADODB.Connection Master = new ADODB.Connection();
			Master.Open(KP_SqlConnString("master"));
			ADODB.Recordset Rs = Master.Execute("select name from master.sys.databases where name = 'COMPSINFO'");
			bool Found = !Rs.EOF;
			if (!Found) Master.Execute("CREATE DATABASE COMPSINFO");
			Master.Close();
			GlobalConntion.KP_OpenConn(GlobalConntion.KP_Licence_Conn, KP_SqlConnString("COMPSINFO"));
			if (Found) return;
			GlobalConntion.KP_Licence_Conn.Execute("CREATE TABLE info ([Signature] NVARCHAR(MAX))");
			GlobalConntion.KP_Licence_Conn.Execute("CREATE TABLE licinfo ([licenseinfo] NVARCHAR(MAX), [licenseinfo2] VARCHAR(50))");
		}

		// Opens the Nepali calendar (NepaliDate.dds in the program folder) for
		// ExecuteQuery.RunNepaliSqlQueryReturn. With a TmpName the instance works on its own copy,
		// TmpName + "NepaliDate.dds" in the temporary folder.
		public void NepaliDatabase(string TmpName = "")
		{
			string FullPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NepaliDate.dds");
			if (TmpName.Length > 0)
			{
				string Copy = Path.Combine(Path.GetTempPath(), TmpName + "NepaliDate.dds");
				if (GlobalConntion.KP_Nepali_Conn.State == 1) GlobalConntion.KP_Nepali_Conn.Close();
				File.Copy(FullPath, Copy, true);
				FullPath = Copy;
			}
			GlobalConntion.KP_OpenConn(GlobalConntion.KP_Nepali_Conn, KP_JetProvider + FullPath);
		}

		private const string KP_NepaliColumns = "[RomanDate] DATETIME, [NepaliDay] DOUBLE, [NepaliMonth] DOUBLE, [NepaliYear] DOUBLE";

		// A Nepal company keeps its own Nepalidate table: the calendar rows are copied into the
		// financial year file.
		public void NepalidateAcess()
		{
			ADODB.Connection Conn = KP_Conn("Tran1");
			Conn.Execute("CREATE TABLE Nepalidate (" + KP_NepaliColumns + ")");
			Conn.Execute("INSERT INTO Nepalidate SELECT RomanDate, NepaliDay, NepaliMonth, NepaliYear FROM [MS Access;PWD=" + GlobalConstant.Acc_DB_Password + ";DATABASE=" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NepaliDate.dds") + "].Nepalidate");
		}

		// SQL_Model: the same copy, row by row from NepaliDate.dds into the financial year database.
		public void NepalidateSql()
		{
			ADODB.Connection Conn = KP_Conn("Tran1");
			Conn.Execute("CREATE TABLE Nepalidate (" + KP_NepaliColumns.Replace("DOUBLE", "FLOAT") + ")");
			ADODB.Connection Calendar = new ADODB.Connection();
			Calendar.Open(KP_JetProvider + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NepaliDate.dds"));
			ADODB.Recordset Rs = Calendar.Execute("SELECT RomanDate, NepaliDay, NepaliMonth, NepaliYear FROM Nepalidate");
			while (!Rs.EOF)
			{
				ADODB.Command Cmd = new ADODB.Command();
				Cmd.ActiveConnection = Conn;
				Cmd.CommandText = "INSERT INTO Nepalidate (RomanDate, NepaliDay, NepaliMonth, NepaliYear) VALUES (?,?,?,?)";
				for (int i = 0; i < 4; i++) Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, Rs.Fields[i].Value));
				Cmd.Execute();
				Rs.MoveNext();
			}
			Calendar.Close();
		}
	}
}
