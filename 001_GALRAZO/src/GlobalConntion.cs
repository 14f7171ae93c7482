using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: GlobalConntion
	// Description		: The connections of the open company and the model ("Acc_Model" Jet files, "SQL_Model" SQL Server)
	[Microsoft.VisualBasic.CompilerServices.StandardModule]
	sealed internal class GlobalConntion
	{
		// "Acc_Model" or "SQL_Model", as CompanyInfo.ActiveDatase was last given it.
		public static string KP_Model;
		// The company database (db.dds: CompanyInfo, UserControl, price structures); query type 0.
		public static ADODB.Connection KP_Conn = new ADODB.Connection();
		// The financial year database (db20yy.dds: master1, tran1, ...); query type 1.
		public static ADODB.Connection KP_DBFY_Conn = new ADODB.Connection();
		public static ADODB.Recordset KP_DBFY_Rs = new ADODB.Recordset();
		// The working database of the voucher forms (rows keyed by FormID).
		public static ADODB.Connection KP_Tmp_Conn = new ADODB.Connection();
		// The Nepali calendar database (NepaliDate.dds).
		public static ADODB.Connection KP_Nepali_Conn = new ADODB.Connection();
		// The licence database (TempCOMPSINFO.dds, or COMPSINFO on the server).
		public static ADODB.Connection KP_Licence_Conn = new ADODB.Connection();
		// The server's master database (SQL_Model restore).
		public static ADODB.Connection KP_SysMaster_Conn = new ADODB.Connection();

		// Closes Conn when open, then opens it on ConnString with a client cursor.
		public static void KP_OpenConn(ADODB.Connection Conn, string ConnString)
		{
			if (Conn.State == 1) Conn.Close();
			Conn.CursorLocation = ADODB.CursorLocationEnum.adUseClient;
			Conn.ConnectionString = ConnString;
			Conn.Open();
		}

		// Conn, opened again on its ConnectionString when it was closed.
		public static ADODB.Connection KP_ActiveConn(ADODB.Connection Conn)
		{
			if (Conn.State == 0) Conn.Open();
			return Conn;
		}
	}
}
