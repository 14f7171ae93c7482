/*
 * Builds one company for the whole test run and lets each test reopen it. Create runs once, on the
 * first Open. It writes the Format.dds country and state table. It then has CreateCompDB make the
 * databases in a temporary data folder that is named in the registry only for that call. Finally
 * it keeps the connection strings and seeds the company rows and defaults through Exec. Open later
 * reactivates the company from those kept strings. The one test reads back the seeded rows, then
 * saves an item and a sale and finds them in tran1 and tran2.
 */
using System;
using System.IO;
using Microsoft.Win32;
using Xunit;

namespace GALRAZO.Tests
{
	// One company made as frmCreateCompany makes an Acc_Model company (FY from 01-04-2024, Gujarat,
	// GST regular), shared by the tests; Open() makes it the open company again.
	public static class TestCompany
	{
		/// <summary>
		/// These stay null until Create has run, and Open uses that to build the company only once
		/// per process. The assembly disables parallel tests, so no two tests race here.
		/// </summary>
		static string Sys, Fy;
		/// <summary>
		/// The company database path CreateCompDB reports; the test expects it to end in
		/// db2024.dds, the year file of the 2024 start date.
		/// </summary>
		public static string Path;

		public static string Jet(string path) => "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=" + GlobalConstant.Acc_DB_Password + ";Data source = " + path;

		// A statement as the forms run it; the failure the service keeps in ErrorString fails the test.
		public static void Exec(string Sql, int QueryType = 1)
		{
			// Err comes back empty on success, so the assert's message carries both the error and
			// the statement that caused it.
			int Refresh = 0;
			string Err = "";
			GlobalConstant.C_EQ.RunSqlQueryExecute(ref Sql, ref QueryType, ref Refresh, ref Err);
			Assert.True(Err == "", Err + " <- " + Sql);
		}

		public static ADODB.Recordset Rows(string Sql)
		{
			// This local hides the static Fy connection string; here it is query type 1, the one
			// Exec uses by default.
			int Fy = 1;
			return GlobalConstant.C_EQ.RunSqlQueryReturn(ref Sql, ref Fy);
		}

		public static void Open()
		{
			if (Sys == null) Create();
			// Reopens the company from the two connection strings Create kept, so a test that
			// follows one that switched companies still works on this one.
			GlobalConstant.C_CI.ActiveDatase(Sys, Fy, "Acc_Model");
		}

		static void Create()
		{
			// An exception in a window message's handler: Mono, with no handler, exits the application and closes every
			// open form of the tests' one process, whatever test runs; Windows shows the error and work goes on, as here.
			System.Windows.Forms.Application.ThreadException += (s, e) => Console.Error.WriteLine(e.Exception);
			// Format.dds in the program folder, as CompInfo.CreateFormatDatabase lays it out.
			string Format = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Format.dds");
			// Any Format.dds left from an earlier run is removed, and an empty file takes its
			// place before the connection opens it.
			File.Delete(Format);
			File.WriteAllBytes(Format, new byte[0]);
			ADODB.Connection F = new ADODB.Connection();
			F.Open(Jet(Format));
			F.Execute("CREATE TABLE DefaultSetting ([Code] float, [MasterType] float, [DefaultName] TEXT(50))");
			// Rows with MasterType 1 name countries and those with 2 name states; India and
			// Gujarat are the names looked up later.
			foreach (string Row in new[] { "1, 1, 'India'", "5, 1, 'Nepal'", "28, 2, 'Delhi'", "30, 2, 'Gujarat'", "84, 1, 'Uganda'" })
				F.Execute("INSERT INTO  DefaultSetting (Code,MasterType,DefaultName) VALUES (" + Row + ");");
			F.Close();

			// Eight hex digits of a new GUID give each run its own data folder under the temp
			// path.
			string DataDir = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "DATA" + Guid.NewGuid().ToString("N").Substring(0, 8));
			Directory.CreateDirectory(DataDir);
			// The registry value is set only around ACCDatabase. The finally restores the earlier
			// value, or deletes the value if there was none, even when the creation throws.
			object Was = Registry.GetValue("HKEY_CURRENT_USER\\CybeVia\\", "SetDataDir", null);
			Registry.SetValue("HKEY_CURRENT_USER\\CybeVia\\", "SetDataDir", DataDir);
			CreateCompDB C_DB = GlobalConstant.C_DB;
			try { C_DB.ACCDatabase("01-04-2024"); }
			finally
			{
				if (Was != null) Registry.SetValue("HKEY_CURRENT_USER\\CybeVia\\", "SetDataDir", Was);
				else Registry.CurrentUser.OpenSubKey("CybeVia", true)?.DeleteValue("SetDataDir", false);
			}
			// Captured right after ACCDatabase: these connection strings are what Open reuses for
			// every later test.
			Path = C_DB.CompanyDatabase_path;
			Sys = GlobalConntion.KP_Conn.ConnectionString;
			Fy = GlobalConntion.KP_DBFY_Conn.ConnectionString;

			DateTime FYBegin = new DateTime(2024, 4, 1);
			// Written with query type 0, unlike most statements here. FyNo 'FY1' is the key
			// LoadCompanyInfo is called with. KP_DateQry takes the date by ref; a set date such as
			// 01-04-2024 is quoted as is.
			Exec("Insert into CompanyInfo  ([Name],[PrintName],[ShortName],[Country],[State],[FYBegin],[BooksFrom],[CurrSymbol], [CurrString], [CurrSubString] ,[CurrFont] , [CurrChar], [Add1], [Add2], [Add3], [Add4] , [CIN] ,[PAN], [TelNo] , [Email] , [Fax] , [EnableGST] , [EnableCess] , [EnableACess] , [GSTIN] , [GSTType] , [CessCaption] ,[ACessCaption] , [TypeDealer]  , [TaxRate1]  , [TaxRate2], [EnableTDS] , [EnableTCS] , [EnableTANNo] , [EnableTTDSTCS]  , [EnableSHE]  , [PayCategory] ,[CurrFormat], [TANNo] , [TDSCircle],[LockUser],[UTState],[FyNo],[SrNo],[DateType],[NepaliFyDate],[NepaliBooksDate],[TIN])"
				+ " Values  ('Shree Traders','Shree Traders','ST','India','Gujarat'," + MasterStuctures.KP_DateQry(ref FYBegin, 0) + "," + MasterStuctures.KP_DateQry(ref FYBegin, 0) + ",'Rs.', 'Rupees', 'Paise' ,'' , '', 'Main Road', '', '', '' , '' ,'', '' , '' , '' , True ,  False , False , '24AAAAA0000A1Z5', 'GST' , '' ,'' , 'Regular'  , 0  , 0 , False , False, 0 , 0 , False, '' , '99,99,99,99,99,99,999.99' , '' , '','X1',False,'FY1',1,'Roman Date','','','')", 0);
			// One column only, so the values are given without column names.
			Exec("Insert into LockUser Values ('X2' )");
			Exec("Insert into Release  ([CurrentMajor],[CurrentMinnor],[CurrentBuild],[CurrentRevision] ) Values  (1,0,0,0)", 0);
			// The default masters go in before the name lookups further down, which expect India
			// (type 55) and Gujarat (type 56) to be present.
			C_DB.InsertDefaultMaster(false, "GST");
			C_DB.InsertDefaultMasterAddFldDesc();
			C_DB.InsertDefaultVchMastCaption();
			C_DB.InsertDefaultMasterSTPTMultiTax();
			C_DB.InsertDefaultColumnConfig();
			C_DB.InsertDefaultSeriesConfig();
			C_DB.InsertDefaultMasterHelp();
			C_DB.InsertDefaultMaster_SeriesSideWays();
			C_DB.InsertAccItemListConfig();
			C_DB.InsertDefaultMaster_Configuration2();
			C_DB.InsertDefaultMaster_PrintCategory();
			C_DB.InsertDefaultTDS_Config("#01-Apr-2024#");
			C_DB.InsertDefaultMasterGST();
			C_DB.InsertDefaultMaster_OtherFunctionInfo();
			C_DB.InsertDefaultMaster_Config();
			C_DB.InsertDefaultMaster_GridSetting(-10, 0);
			// 218 + 40 is 258, the code of series "Main" under voucher type 9 that the sale tests
			// use.
			C_DB.InsertDefaultMaster_GridSetting(218 + 40, 9);
			C_DB.InsertDefaultMaster_DisStructure();
			C_DB.InsertDefaultMaster_Edition();
			MasterService C_MS = GlobalConstant.C_MS;
			// One SubType variable is passed by ref to both lookups; its value is not used
			// afterwards.
			long SubType = 0, Country = C_MS.MasterName2Code("India", 55, ref SubType), State = C_MS.MasterName2Code("Gujarat", 56, ref SubType);
			C_DB.UpdateCompanyDefaultState(Country, State);
			Exec("insert into Config (MasterCode,MasterType) values (8,8) ");
			// Sets the state and country columns of every account master except code 1083, the
			// Cash account.
			Exec("UPDATE Master1 SET  V18 = 1284,V19=" + State + ",V20=" + Country + ",V21 = 1284,V22=" + State + ",V23=" + Country + " ,V2=" + Country + ",V15=" + Country + ",V10=" + State + ",V14=" + State + " where Code <>  1083  and MasterType =  2");
			// The row the test reads back: V5 holds the country (1000 for India) and T3 holds
			// 'Paise'.
			Exec("UPDATE Configuration2 SET  MasterCode = 2 , MasterType = 2 , B1 = False , v1 = 0, v2 = 0, v3 = 0, v4 = 0,[V5] =" + Country + " ,[V6] = " + State + " ,V7=2,v8=0,[T1] = 'Rs.' ,[T2] = 'Rupees' ,[T3] ='Paise',[T4] ='' ,[T5] ='',[T6] =''    where mastercode =  2 and MasterType =  2 ");
			// T3 here receives the same GSTIN that the CompanyInfo row holds.
			Exec("UPDATE Configuration2 SET  MasterCode = 4 , MasterType = 4 ,B1 = True,B2 = False,B3 = False,B4 = 0,V1 = 0,V2 = 0,T1 = '',T2 = '',T3 ='24AAAAA0000A1Z5' where MasterCode = 4 and MasterType = 4 ");
			Exec("UPDATE Config SET  MasterCode = 6 , MasterType = 6  , t2 = '',t4 = 0, t3 = '', t5 = 'Main Road',t6 = '',t7 = '',t8 = '', t23 = 'Main Road', t24 = '', t25 = '', t26 = '' , b1 = False, b2 = False , v1 = " + State + "  where mastercode =  6 ");
			Exec("UPDATE Config SET  MasterCode = 2 , MasterType = 2 ,v17 = 1,v18 = 1,v23 = 1,v24 = 1,v52=-1,v53=-1 where mastercode = 2 ");
			Exec("UPDATE master1 SET  V60=526,V23 =501 ,B17 = False  where mastertype=21");
			Exec("UPDATE Config SET  B41=True,B97=True   where mastercode =  7 ");
			Exec("UPDATE SeriesConfig SET  B85=True,B86=True,B88=False,B31=True,B32=True,B33=True,B34=True,V15=1 ");
		}
	}

	/// <summary>
	/// Checks that the company built by TestCompany reads back as the forms expect, and that a
	/// master and a sales voucher written through the program's save calls land in Master1, tran1
	/// and tran2.
	/// </summary>
	public class CompanyDatabaseTests
	{
		[Fact]
		public void NewCompany_TakesTheMasterAndSalesVoucherRowsTheFormsWrite()
		{
			TestCompany.Open();
			// What frmOpenComp reads back of the creation.
			CompanyInfo.udtCompanyInfo CI = GlobalConstant.C_CI.LoadCompanyInfo("FY1");
			Assert.Equal("Shree Traders", CI.Name);
			Assert.True(CI.EnableGST);
			Assert.Equal(new DateTime(2024, 4, 1), CI.FYBegin);
			Assert.EndsWith("db2024.dds", TestCompany.Path);
			long SubType = 0;
			// India's code, 1000, is the value the Configuration2 check below expects in V5.
			Assert.Equal(1000, GlobalConstant.C_MS.MasterName2Code("India", 55, ref SubType));
			ADODB.Recordset rs = TestCompany.Rows("SELECT V5, V6, T3 FROM Configuration2 where MasterCode = 2 and MasterType = 2");
			Assert.Equal(1, rs.RecordCount);
			Assert.Equal(1000.0, Convert.ToDouble(rs.Fields["V5"].Value));
			Assert.Equal("Paise", rs.Fields["T3"].Value);
			// Each series has its print/e-mail format row, which frmConfigEmail updates and the series settings read.
			GlobalConstant.KP_Query("UPDATE SeriesConfig2 SET v12=2,v13=5,b21=True where Code = 258", 1);
			// The assert expects 2, the value written to v12 just above.
			Assert.Equal(2, Convert.ToInt32(GlobalConstant.c_config.LoadVoucherSeriesConfig(258).udtConfigPrtEMail.NoOfFormat));

			// An item as the Excel import saves one (frmImportExcelAccount.CreateItemMaster), sold in a
			// sales voucher (type 9, series "Main") as SaveInvVoucher writes it, read back as
			// frmJobCardCreation reads a voucher's lines.
			GlobalConstant.MasterDetails Item = default(GlobalConstant.MasterDetails);
			Item.AliasName = ""; Item.Name = "Steel Rod"; Item.PrintName = "Steel Rod";
			Item.V1 = 1149; Item.V4 = 1149; Item.V8 = 1149; Item.V5 = 1; Item.V9 = 1; Item.V34 = 4; Item.V35 = 5; Item.V36 = 201; Item.V40 = 403; Item.T6 = "0.00";
			// SaveAllMaster with type 6 returns the new item's code, and the next line checks that
			// a name lookup under type 6 finds the same code.
			long ItemCode = MasterStuctures.SaveAllMaster(Item, 6);
			Assert.Equal(ItemCode, GlobalConstant.C_MS.MasterName2Code("Steel Rod", 6, ref SubType));
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = default(InventryVoucherUDT.TranSaleVchHeaderDetails);
			Vch.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 9);
			Vch.VchDate = new DateTime(2024, 5, 10);
			// The voucher number is right-aligned in 20 characters, so "1" becomes 19 spaces and a
			// 1.
			Vch.Vchno = "1".PadLeft(20, ' ');
			// 1083 is the Cash account, and the tran1 check below expects it back in v1.
			Vch.Party = 1083;
			Vch.MatCent = 201;
			Vch.VchAmount = 1180;
			Vch.GridInfo = new InventryVoucherUDT.TranInvBodyDetails[1];
			Vch.GridInfo[0].ItemCode = ItemCode;
			Vch.GridInfo[0].MatCentCode = 201;
			Vch.GridInfo[0].SrNo = 1;
			Vch.GridInfo[0].MainQty = 10;
			Vch.GridInfo[0].NetAmt = 1180;
			// Code 0 makes a new voucher; a code above zero means the save succeeded.
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, 0, "F1", new DateTime(2024, 4, 1), false, false);
			Assert.True(VchCode > 0);
			// The subquery turns each tran2 line's mastercode1 into the item name; the first row
			// read is SrNo 1.
			rs = TestCompany.Rows("SELECT (select name from master1 where code=tran2.mastercode1) as nm FROM tran2 where  vchcode = " + VchCode + " order by srno ");
			Assert.Equal("Steel Rod", rs.Fields["nm"].Value);
			rs = TestCompany.Rows("Select top 1 dated,vchno,v1 from tran1 where Vchcode = " + VchCode + " and [VchType] = 9 and  [SeriesCode] = 258 order by vchcode desc");
			Assert.Equal(new DateTime(2024, 5, 10), Convert.ToDateTime(rs.Fields["dated"].Value));
			Assert.Equal(1083.0, Convert.ToDouble(rs.Fields["v1"].Value));
		}
	}
}
