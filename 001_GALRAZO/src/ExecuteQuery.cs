using System;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: ExecuteQuery
	// Description		: Runs SQL on the open databases. QueryType 0 is the company database (db.dds),
	//					  any other value the financial year database. A connection closed by
	//					  CompanyInfo.DeActiveDatase opens again on its ConnectionString at the next query.
	public class ExecuteQuery
	{
		private static ADODB.Connection KP_Company(int QueryType)
		{
			return QueryType == 0 ? GlobalConntion.KP_Conn : GlobalConntion.KP_DBFY_Conn;
		}

		// A row-returning query: the recordset is open on its rows, with a client cursor.
		private static ADODB.Recordset KP_Return(ADODB.Connection Conn, string SqlQuery)
		{
			ADODB.Recordset rs = new ADODB.Recordset();
			rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient;
			rs.Open(SqlQuery, GlobalConntion.KP_ActiveConn(Conn), ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic);
			return rs;
		}

		// A statement: a failure does not raise; its message goes to ErrorString and Nothing is returned.
		// A row-returning statement gives its rows (Connection.Execute).
		private static ADODB.Recordset KP_Execute(ADODB.Connection Conn, string SqlQuery, ref string ErrorString)
		{
			Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
			ADODB.Recordset functionReturnValue = null;
			try
			{
				functionReturnValue = GlobalConntion.KP_ActiveConn(Conn).Execute(SqlQuery);
			}
			catch (Exception exc)
			{
				Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(exc);
				ErrorString = exc.Message;
				Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
			}
			return functionReturnValue;
		}

		// RefreshSql is passed as 0 by every caller and changes nothing.
		public ADODB.Recordset RunSqlQueryExecute(ref string SqlQuery, [Optional, DefaultParameterValue(1)] ref int QueryType, [Optional, DefaultParameterValue(0)] ref int RefreshSql, [Optional, DefaultParameterValue("")] ref string ErrorString)
		{
			return KP_Execute(KP_Company(QueryType), SqlQuery, ref ErrorString);
		}

		public ADODB.Recordset RunSqlQueryReturn(ref string SqlQuery, [Optional, DefaultParameterValue(1)] ref int QueryType)
		{
			return KP_Return(KP_Company(QueryType), SqlQuery);
		}

		// The working database of the voucher forms. Just_InsertQuery changes nothing: a SELECT still gives its rows.
		public ADODB.Recordset RunTmpSqlQueryExecute(string SqlQuery, int Just_InsertQuery = 0)
		{
			string ErrorString = "";
			return KP_Execute(GlobalConntion.KP_Tmp_Conn, SqlQuery, ref ErrorString);
		}

		public ADODB.Recordset RunTmpSqlQueryReturn(string SqlQuery, int QueryType = 1)
		{
			return KP_Return(GlobalConntion.KP_Tmp_Conn, SqlQuery);
		}

		public ADODB.Recordset RunNepaliSqlQueryReturn(string SqlQuery, int QueryType = 1)
		{
			// The calendar table ships with the program; every date box reads it, so it is opened on first use.
			if (string.IsNullOrEmpty(GlobalConntion.KP_Nepali_Conn.ConnectionString)) GlobalConstant.C_DB.NepaliDatabase();
			return KP_Return(GlobalConntion.KP_Nepali_Conn, SqlQuery);
		}

		public ADODB.Recordset RunTmpLicenseSqlQueryExecute(string SqlQuery, int QueryType = 1)
		{
			string ErrorString = "";
			return KP_Execute(GlobalConntion.KP_Licence_Conn, SqlQuery, ref ErrorString);
		}

		public ADODB.Recordset RunTmpLicenseSqlQueryReturn(string SqlQuery, int QueryType = 1)
		{
			return KP_Return(GlobalConntion.KP_Licence_Conn, SqlQuery);
		}

		// SQL_Model: the licence rows in the server's COMPSINFO database.
		public void Save_SqlLicenceFile(string SqlQuery)
		{
			string ErrorString = "";
			KP_Execute(GlobalConntion.KP_Licence_Conn, SqlQuery, ref ErrorString);
		}

		// SQL_Model: the server's master database, as CompanyInfo.ActiveMasterSYSDatabase opened it.
		public void RunSysMasterSqlQuery(string SqlQuery)
		{
			string ErrorString = "";
			KP_Execute(GlobalConntion.KP_SysMaster_Conn, SqlQuery, ref ErrorString);
		}

		public ADODB.Recordset RunSysMasterSqlQueryReturn(string SqlQuery)
		{
			return KP_Return(GlobalConntion.KP_SysMaster_Conn, SqlQuery);
		}
	}
}
