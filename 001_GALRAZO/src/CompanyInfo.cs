using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: CompanyInfo
	// Description		: Opens and closes the company's databases and loads its CompanyInfo row
	public class CompanyInfo
	{
		public struct udtCompanyInfo
		{
			public string Name, PrintName, ShortName, Country, State;
			public DateTime FYBegin, BooksFrom, FirstFYDate, FYBegin_Roman, BooksFrom_Roman;
			public bool NepaliCompany;
			public string CompanyDateType, CurrSymbol, CurrString, CurrSubString, CurrFont, CurrChar;
			public string Add1, Add2, Add3, Add4, CIN, PAN, TelNo, Email, Fax;
			public bool EnableGST, EnableCess, EnableACess;
			public string GSTIN, TIN, GSTType, CessCaption, ACessCaption, TypeDealer;
			public double TaxRate1, TaxRate2;
			public bool EnableTDS, EnableTCS, EnableTANNo, EnableTDSTCS, EnableSheCess;
			public string PayCategry, CurrFormat, TANNo, TDSCircle;
			public bool UTState;
			public int FYSrNo;
		}

		private long PrintFormatCode;
		private string PrintTitleNo;
		internal int PrintCopyNumber, PrintPageNumber, PrintTotalPages, PageNumber;

		// SysConnString is the company database (db.dds), CompConnString the financial year database,
		// Model "Acc_Model" or "SQL_Model". Both connections are (re)opened on the strings given.
		public void ActiveDatase(string SysConnString, string CompConnString, string Model)
		{
			GlobalConntion.KP_Model = Model;
			GlobalConntion.KP_OpenConn(GlobalConntion.KP_Conn, SysConnString);
			GlobalConntion.KP_OpenConn(GlobalConntion.KP_DBFY_Conn, CompConnString);
			if (Model == "Acc_Model") GlobalConstant.C_DB.TempDatabase(CompConnString);
		}

		// Closes the open company connections and the shared print recordset, releasing the files.
		// They keep their connection strings, so ExecuteQuery opens them again at the next query.
		public void DeActiveDatase()
		{
			if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
			if (GlobalConntion.KP_Conn.State == 1) GlobalConntion.KP_Conn.Close();
			if (GlobalConntion.KP_DBFY_Conn.State == 1) GlobalConntion.KP_DBFY_Conn.Close();
			if (GlobalConntion.KP_Tmp_Conn.State == 1) GlobalConntion.KP_Tmp_Conn.Close();
		}

		// SQL_Model: the server's master database, for ExecuteQuery.RunSysMasterSqlQuery*.
		public void ActiveMasterSYSDatabase(string ConnString)
		{
			GlobalConntion.KP_OpenConn(GlobalConntion.KP_SysMaster_Conn, ConnString);
		}

		// The print run in progress: format, copy title, copy, page and page count.
		public void SetPrintFormatCode(long FormatCode, string TitleNo)
		{
			PrintFormatCode = FormatCode;
			PrintTitleNo = TitleNo;
		}

		public void CurrentPrintCopyNumber(int CopyNumber)
		{
			PrintCopyNumber = CopyNumber;
		}

		public void CurrentPrintPageNumber(int PageNo)
		{
			PrintPageNumber = PageNo;
		}

		public void PrintTotalPagestoPrint(int TotalPages)
		{
			PrintTotalPages = TotalPages;
		}

		public void CurrentPageNumber(int PageNo)
		{
			PageNumber = PageNo;
		}

		// The CompanyInfo row of one financial year (FyNo "FY1", "FY2", ...) of the open company.
		// FirstFYDate is the earliest FYBegin of all its years; the *_Roman dates are left to the caller,
		// which converts a Nepali company's dates.
		public udtCompanyInfo LoadCompanyInfo(string FyNo)
		{
			udtCompanyInfo CI = default(udtCompanyInfo);
			ADODB.Command cmd = new ADODB.Command();
			cmd.ActiveConnection = GlobalConntion.KP_ActiveConn(GlobalConntion.KP_Conn);
			cmd.CommandText = "SELECT * FROM CompanyInfo WHERE FyNo = ?";
			cmd.Parameters.Append(cmd.CreateParameter("FyNo", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 50, FyNo));
			ADODB.Recordset rs = cmd.Execute();
			if (rs.EOF) return CI;
			Func<string, string> S = (f) => Conversions.ToString(Information.IsDBNull(rs.Fields[f].Value) ? "" : rs.Fields[f].Value);
			Func<string, bool> B = (f) => !Information.IsDBNull(rs.Fields[f].Value) && Conversions.ToBoolean(rs.Fields[f].Value);
			Func<string, DateTime> D = (f) => Information.IsDBNull(rs.Fields[f].Value) ? DateTime.MinValue : Conversions.ToDate(rs.Fields[f].Value);
			Func<string, double> N = (f) => Information.IsDBNull(rs.Fields[f].Value) ? 0 : Conversions.ToDouble(rs.Fields[f].Value);
			CI.Name = S("Name"); CI.PrintName = S("PrintName"); CI.ShortName = S("ShortName"); CI.Country = S("Country"); CI.State = S("State");
			CI.FYBegin = D("FYBegin"); CI.BooksFrom = D("BooksFrom");
			CI.CompanyDateType = S("DateType"); CI.NepaliCompany = CI.CompanyDateType == "Nepali Date"; GlobalConstant.NepaliCompanyDate = CI.NepaliCompany;
			CI.CurrSymbol = S("CurrSymbol"); CI.CurrString = S("CurrString"); CI.CurrSubString = S("CurrSubString"); CI.CurrFont = S("CurrFont"); CI.CurrChar = S("CurrChar");
			CI.Add1 = S("Add1"); CI.Add2 = S("Add2"); CI.Add3 = S("Add3"); CI.Add4 = S("Add4");
			CI.CIN = S("CIN"); CI.PAN = S("PAN"); CI.TelNo = S("TelNo"); CI.Email = S("Email"); CI.Fax = S("Fax");
			CI.EnableGST = B("EnableGST"); CI.EnableCess = B("EnableCess"); CI.EnableACess = B("EnableACess");
			CI.GSTIN = S("GSTIN"); CI.TIN = S("TIN"); CI.GSTType = S("GSTType"); CI.CessCaption = S("CessCaption"); CI.ACessCaption = S("ACessCaption"); CI.TypeDealer = S("TypeDealer");
			CI.TaxRate1 = N("TaxRate1"); CI.TaxRate2 = N("TaxRate2");
			CI.EnableTDS = B("EnableTDS"); CI.EnableTCS = B("EnableTCS"); CI.EnableTANNo = B("EnableTANNo"); CI.EnableTDSTCS = B("EnableTTDSTCS"); CI.EnableSheCess = B("EnableSHE");
			CI.PayCategry = S("PayCategory"); CI.CurrFormat = S("CurrFormat"); CI.TANNo = S("TANNo"); CI.TDSCircle = S("TDSCircle");
			CI.UTState = B("UTState");
			CI.FYSrNo = checked((int)N("SrNo"));
			rs = GlobalConntion.KP_Conn.Execute("SELECT min(FYBegin) FROM CompanyInfo");
			CI.FirstFYDate = Information.IsDBNull(rs.Fields[0].Value) ? CI.FYBegin : Conversions.ToDate(rs.Fields[0].Value);
			return CI;
		}
	}
}
