using System;
using System.Collections.Generic;
using System.IO;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class CreateCompDB
	{
		// The pre-defined voucher series (master type 21, V1 the voucher type): code, voucher type.
		// "Main" for each voucher type, "Opening" for the pending-order vouchers. Each numbers its
		// vouchers yearly (V6 = 2), the voucher configuration screen's default.
		private static readonly int[] KP_MainSeries = { 251, 2, 252, 3, 253, 4, 254, 5, 255, 6, 256, 7, 257, 8, 258, 9, 259, 10, 260, 11, 261, 12, 262, 13, 263, 14, 264, 15, 265, 16, 266, 17, 267, 18, 268, 19, 269, 26, 270, 27, 1285, 28, 1286, 29, 1287, 30, 1288, 31, 1292, 35, 1293, 36, 1444, 39, 1452, 40, 1453, 41, 1454, 42 };
		// Each series' Alias (the series tag the configuration forms read), by voucher type.
		private static readonly string[] KP_SeriesAlias = ",,PURC,SLRT,MRNT,STTF,PROD,UNAS,SJRL,SALE,PRRT,DLNT,SLOD,PUOD,RCPT,CNTR,JRNL,DRNT,CRNT,PYMT,,,,,,,SLQT,PRQT,GTIN,GTOT,WKOD,INDT,,,,PKLT,PHST,,,JWTR,ICIS,ICRT,JBCD".Split(',');
		private static readonly int[] KP_OpeningSeries = { 1374, 4, 1291, 11, 1289, 12, 1290, 13, 1375, 26, 1485, 27, 1486, 28, 1487, 29, 1490, 30, 1488, 31, 1491, 40, 1489, 42 };

		// Voucher captions read by loadData2 (MasterType 21, in SrNo order): voucher type, name.
		private static readonly object[] KP_VchCaptions = { 26, "Sale Quotation", 12, "Open Sales Order", 12, "Sale Order", 11, "Delivery Note", 9, "Sales", 3, "Sale Return", 27, "Purchase Quotation", 13, "Open Purchase Order", 13, "Purchase Order", 4, "Material Receipt Note", 39, "Job Work Transfer", 2, "Purchase", 10, "Purchase Return", 32, "Purchase Requisition", 14, "Receipt", 19, "Payment", 16, "Journal", 15, "Contra", 17, "Debit Note", 18, "Credit Note", 5, "Stock Transfer", 8, "Stock Journal", 6, "Production", 7, "Unassemble", 36, "Physical Stock Tracking", 35, "Packing List", 28, "Gate Pass In", 29, "Gate Pass Out", 33, "QC Material In", 34, "QC Material Out", 31, "Indent", 30, "Work Order", 42, "Job Card", 40, "Internal Challan Issue", 41, "Internal Challan Receipt" };

		// The item grid's columns as frmInventryVch reads them from GridSetting (GridID GrdTag_ + name), each at its default index (0-89; the form's own Bill quantity columns follow at 90).
		private static readonly string[] KP_GridIDs = "ItmName,Alias,AccountPost,PriceCategory,ItemGRP,MC,ItemAddFld1,ItemAddFld2,ItemAddFld3,ItemMRP,Qty,Unit,MainQty,MainUnit,FreeMU,ListPriceMU,ConFAU,ConFTypeAU,AltQty,AltUnit,FreeAU,ListPriceAU,ConFSU,ConFTypeSU,SubQty,SubUnit,FreeSU,ListPriceSU,ListPriceAllUnit,RatePerUnit,BCN,Para1,Para2,Para3,Para4,Para5,Discount1,DisAmt1,Discount2,DisAmt2,Discount3,DisAmt3,Discount4,DisAmt4,Discount5,DisAmt5,TotalDis,AfterDiscount,Markup1,MarkAmt1,Markup2,MarkAmt2,Markup3,MarkAmt3,Markup4,MarkAmt4,Markup5,MarkAmt5,TotalMrk,PerUnitSelection,NetPriceAllUnit,NetPriceMU,NetPriceAU,NetPriceSU,AmtBeforTax,IGSTPer,IGSTAmt,CessIGSTPer,CessIGSTAmt,ACessIGSTPer,ACessIGSTAmt,CGSTPer,CGSTAmt,SGSTPer,SGSTAmt,TaxPer,TaxType,TaxAmt,NetAmt,HSNCode,NotionalPer,NotionalAmt,DisStructure,MarkStructure,FreeQty,FreeUnit,ItemMasterAlias,ItemSrno,ItemMultiPriceLst,ItemMultiPriceName".Split(',');

		// The packing list's grid columns (GridID GrdTag_ + name), in FrmPackLstGridConfig's order.
		private static readonly string[] KP_PackGridIDs = "ItemName,Qty,Unit,PackingNo,Marka,PackedQty,PackedUnit,AltQty,AltUnit,AltConUnit,AltConFactor,SubQty,SubUnit,SubConUnit,SubConFactor,GrossWeight,Value,Remarks,Desc1,Desc2,Desc3,Desc4,Desc5,Desc6,Desc7,Desc8,Desc9,Desc10,Desc11,Desc12,Desc13,Desc14,Desc15,Desc16,Desc17,Desc18,Desc19,Desc20".Split(',');

		// The item list's fields (frmAccItemList.LoadItemMaster); Name is shown, the others are offered.
		private const string KP_ItemListFields = "Name,Alias,Print_Name,Under_Group,Alternate_Unit,Applied_On_Sub_Price,Category1,Category2,Conversion_Factor_Alternate,Conversion_Type_Alternate,Converstion_Factor_Packing,Converstion_Factor_Sub,Converstion_Type_Sub,Description1,Description10,Description2,Description3,Description4,Description5,Description6,Description7,Description8,Description9,Expiry_Days,Freeze_MC,HSN_GST_Code,Main_Unit,MC_Name,Minimum_Aliternate_Price,Minimum_Main_Price,Minimum_Sub_Price,MRP_Alternate,MRP_Main,MRP_Sub,Note1,Note2,Opening_Balance_Alternate,Opening_Balance_Main,Opening_Balance_Sub,Opening_Stock_Value_Main,Option_Field1,Option_Field10,Option_Field11,Option_Field12,Option_Field13,Option_Field14,Option_Field15,Option_Field16,Option_Field17,Option_Field18,Option_Field19,Option_Field2,Option_Field20,Option_Field3,Option_Field4,Option_Field5,Option_Field6,Option_Field7,Option_Field8,Option_Field9,Packing_Unit,Pick_Item_Info,Purchase_Account_Name,Purchase_Applied_On_Price,Purchase_Compound_Discount,Purchase_Compound_Markup,Purchase_Default_Unit,Purchase_Discount,Purchase_Markup,Purchase_Notional_Value,Purchase_Price_Allternate,Purchase_Price_Main,Purchase_Price_Packing,Purchase_Price_Sub,Purchase_Specify_Discount,Purchase_Specify_Markup,Sale_Account_Name,Sale_Applied_On_Price,Sale_Compound_Discount,Sale_Compound_Markup,Sale_Default_Unit,Sale_Discount,Sale_Markup,Sale_Notional_Value,Sale_Price_Alternate,Sale_Price_Main,Sale_Price_Packing,Sale_Price_Sub,Sale_Specify_Discount,Sale_Specify_Markup,SaleMan_Applied_On1,SaleMan_Applied_On2,SaleMan_Applied_On3,SaleMan_Commission,Saleman_Commission1,Saleman_Commission2,Saleman_Commission3,SaleMan_Mode,SaleMan_Mode1,SaleMan_Mode2,SaleMan_Mode3,SaleMan_Name1,SaleMan_Name2,SaleMan_Name3,Self_Price_Alternate,Self_Price_Main,Self_Price_Sub,Stock_Valuation,Sub_Unit,Tax_Category,Tax_Type_Name,Type_Of_Item,Vendor_Name";

		// The account groups (type 1): code, name, parent (0 primary, B5 set); credit limit (T2) 0, as the group form saves it. The code reads 111 cash-in-hand,
		// 112 bank, 115 stock-in-hand, 116 sundry debtors, 117 sundry creditors, 118 duties & taxes,
		// 122/123 expenses, 124/125 income, 126 purchase, 127 sale, 128 bank O/D by code.
		private static readonly object[] KP_AccGroups = {
			101, "Capital Account", 0, 102, "Current Assets", 0, 103, "Current Liabilities", 0, 104, "Fixed Assets", 0, 105, "Investments", 0,
			106, "Loans (Liability)", 0, 107, "Pre-Operative Expenses", 0, 108, "Profit & Loss", 0, 109, "Revenue Accounts", 0, 110, "Suspense Account", 0,
			111, "Cash-in-hand", 102, 112, "Bank Accounts", 102, 113, "Loans & Advances (Asset)", 102, 114, "Securities & Deposits (Asset)", 102,
			115, "Stock-in-hand", 102, 116, "Sundry Debtors", 102, 117, "Sundry Creditors", 103, 118, "Duties & Taxes", 103,
			119, "Provisions/Expenses Payable", 103, 120, "Reserves & Surplus", 101, 121, "Secured Loans", 106, 122, "Expenses (Direct/Mfg.)", 109,
			123, "Expenses (Indirect/Admn.)", 109, 124, "Income (Direct/Opr.)", 109, 125, "Income (Indirect)", 109, 126, "Purchase", 109, 127, "Sale", 109,
			128, "Bank O/D Account", 106, 129, "Unsecured Loans", 106 };

		// The accounts (type 2) the code names by code: 4 and 5 the sale and purchase types' and
		// items' default accounts, 3 the stock account (under stock-in-hand) the location and item group
		// forms default to by name, 1083 the one frmCreateCompany addresses apart, the GST input and
		// output accounts the VAT set-up renames or deletes (1112-1121) and the RCM accounts of
		// frmRCMPayableVch (1122-1129, captions from its labels). "SGST" reads "UTGST" in a Union
		// Territory. None names a state (V10 0, as the account form saves a blank state).
		private static readonly object[] KP_Accounts = {
			3, "Stock", 115, 4, "Sales", 127, 5, "Purchase", 126, 1083, "Cash", 111,
			1112, "SGST Input", 118, 1113, "CGST Input", 118, 1114, "IGST Input", 118, 1115, "Cess on GST Input", 118, 1116, "Add. Cess on GST Input", 118,
			1117, "SGST Output", 118, 1118, "CGST Output", 118, 1119, "IGST Output", 118, 1120, "Cess on GST Output", 118, 1121, "Add. Cess on GST Output", 118,
			1122, "SGST Payable (RCM)", 118, 1123, "CGST Payable (RCM)", 118, 1124, "IGST Payable (RCM)", 118, 1125, "Cess Payable (RCM)", 118,
			1126, "SGST Input Available (RCM)", 118, 1127, "CGST Input Available (RCM)", 118, 1128, "IGST Input Available (RCM)", 118, 1129, "Cess Input Available (RCM)", 118 };

		// The bill sundries (type 9, V9 the BSNature) the voucher code puts in by code: 1162 CGST,
		// 1163 SGST, 1164 IGST, 1165 cess, 1167 additional cess, 1408 TCS.
		private static readonly object[] KP_BSundries = { 1162, "CGST", 4, 1163, "SGST", 5, 1164, "IGST", 6, 1165, "Cess on GST", 7, 1167, "Add. Cess on GST", 8, 1408, "TCS", 20 };

		// The sale types (13, from code 1183) and purchase types (14, from 1205): name, TaxType
		// (STPTTaxationType_), Region (STPTTypesRegion_), tax inclusive; all of type of transaction "Others", rates and cess 0 as frmSaleType2 saves them. The voucher looks up
		// "I/GST-Exempt" by name; 1193 and 1215 (the eleventh) are the ones a non-GST company keeps.
		private static readonly object[] KP_STPTs = {
			"L/GST-ItemWise", 2, 0, false, "I/GST-ItemWise", 2, 1, false, "L/GST-TaxIncl.", 2, 0, true, "I/GST-TaxIncl.", 2, 1, true,
			"L/GST-MultiRate", 1, 0, false, "I/GST-MultiRate", 1, 1, false, "L/GST-Exempt", 3, 0, false, "I/GST-Exempt", 3, 1, false,
			"L/GST-Nil Rated", 7, 0, false, "I/GST-Nil Rated", 7, 1, false, "Non-GST", 4, 0, false };

		// GST state code of each default state (the state master's V1, which the GSTIN, GST return and
		// e-way state lookups read).
		private const string KP_StateGSTCodes = "Jammu and Kashmir=1,Himachal Pradesh=2,Punjab=3,Chandigarh=4,Uttarakhand=5,Haryana=6,Delhi=7,Rajasthan=8,Uttar Pradesh=9,Bihar=10,Sikkim=11,Arunachal Pradesh=12,Nagaland=13,Manipur=14,Mizoram=15,Tripura=16,Meghalaya=17,Assam=18,West Bengal=19,Jharkhand=20,Odisha=21,Chhattisgarh=22,Madhya Pradesh=23,Gujarat=24,Daman and Diu=25,Dadra and Nagar Haveli=26,Maharashtra=27,Karnataka=29,Goa=30,Lakshadweep=31,Kerala=32,Tamil Nadu=33,Puducherry=34,Andaman and Nicobar Islands=35,Telangana=36,Andhra Pradesh=37,Ladakh=38";

		private static void KP_Master(int Code, int Type, object Name, params object[] More)
		{
			List<object> Values = new List<object> { Code, Type, Name, Name };
			string Columns = "[Code],[MasterType],[Name],[PrintName]";
			for (int i = 0; i < More.Length; i += 2)
			{
				Columns += ",[" + More[i] + "]";
				Values.Add(More[i + 1]);
			}
			KP_InsertRow("Master1", Columns, Values.ToArray());
		}

		// The masters every company starts with: the voucher series; the countries (type 55) and
		// states (type 56) listed in Format.dds (DefaultSetting types 1 and 2) in the program folder,
		// coded from 1000 on (India 1000, as frmCreateCompany assumes); the account groups, accounts,
		// bill sundries, sale and purchase types above; the material centre 201, unit 1149, city 1284
		// ("Default City"), tax category 403 and discount/markup structures 501/526 the code uses by
		// code. UTState names the state tax UTGST; a VAT company (GSTType) also gets the VAT bill
		// sundry 1467 and the two VAT rate categories 1470/1471 that frmCreateCompany names.
		public void InsertDefaultMaster(bool UTState, string GSTType)
		{
			for (int i = 0; i < KP_MainSeries.Length; i += 2)
			{
				KP_InsertRow("Master1", "[Code],[MasterType],[Name],[PrintName],[V1],[Alias],[V6]", KP_MainSeries[i], (int) GlobalConstant.MasterType.Voucher_Series, "Main", "Main", KP_MainSeries[i + 1], KP_SeriesAlias[KP_MainSeries[i + 1]], 2);
			}
			for (int i = 0; i < KP_OpeningSeries.Length; i += 2)
			{
				KP_InsertRow("Master1", "[Code],[MasterType],[Name],[PrintName],[V1],[Alias],[V6]", KP_OpeningSeries[i], (int) GlobalConstant.MasterType.Voucher_Series, "Opening", "Opening", KP_OpeningSeries[i + 1], KP_SeriesAlias[KP_OpeningSeries[i + 1]], 2);
			}
			for (int i = 0; i < KP_AccGroups.Length; i += 3) KP_Master((int) KP_AccGroups[i], GlobalConstant.ConstMasterAccGrp, KP_AccGroups[i + 1], "ParentGrp", KP_AccGroups[i + 2], "B5", (int) KP_AccGroups[i + 2] == 0, "T2", "0");
			for (int i = 0; i < KP_Accounts.Length; i += 3)
			{
				string Name = (string) KP_Accounts[i + 1];
				KP_Master((int) KP_Accounts[i], GlobalConstant.ConstMasterAcc, UTState ? Name.Replace("SGST", "UTGST") : Name, "ParentGrp", KP_Accounts[i + 2], "V10", 0);
			}
			for (int i = 0; i < KP_BSundries.Length; i += 3)
			{
				string Name = (string) KP_BSundries[i + 1];
				// The GST and cess ones are fed as a percentage of the taxable amount and affect the accounts of sales and
				// purchases, adjusted in the party's amount (its account is the type's for that tax).
				bool Tax = (int) KP_BSundries[i + 2] != GlobalConstant.BSNature_TCS;
				KP_Master((int) KP_BSundries[i], GlobalConstant.ConstMasterBSundry, UTState && Name == "SGST" ? "UTGST" : Name, "V9", KP_BSundries[i + 2], "V6", Tax ? GlobalConstant.BSFedAs_Percentage : 0, "V7", Tax ? GlobalConstant.BSPerAppOn_TaxableAmount : 0, "B34", Tax, "B35", Tax, "B41", Tax, "B42", Tax);
			}
			for (int i = 0; i < KP_STPTs.Length; i += 4)
			{
				KP_Master(1183 + i / 4, GlobalConstant.ConstMasterSale_Type, KP_STPTs[i], "V4", KP_STPTs[i + 1], "V3", 4, "V5", KP_STPTs[i + 2], "B8", KP_STPTs[i + 3], "V9", 1118, "V12", 1117, "V11", 1119, "V10", 1120, "V8", 1121, "V15", GlobalConstant.STPTTypeTrans_Others, "T1", "0", "T2", "0", "T3", "0", "T4", "0", "T6", "0", "T7", "0");
				KP_Master(1205 + i / 4, GlobalConstant.ConstMasterPurc_Type, KP_STPTs[i], "V4", KP_STPTs[i + 1], "V3", 5, "V5", KP_STPTs[i + 2], "B8", KP_STPTs[i + 3], "V9", 1113, "V12", 1112, "V11", 1114, "V10", 1115, "V8", 1116, "V15", GlobalConstant.STPTTypeTrans_Others, "T1", "0", "T2", "0", "T3", "0", "T4", "0", "T6", "0", "T7", "0");
			}
			// "General": the item group and location group the import form offers by default; Main Store sits in it,
			// with the Stock account as its stock account (V8), as the location form saves a new one.
			KP_Master(130, GlobalConstant.ConstMasterItemGrp, "General", "B16", true);
			KP_Master(202, GlobalConstant.ConstMasterMCGrp, "General", "B1", true);
			KP_Master(201, GlobalConstant.ConstMasterMC, "Main Store", "ParentGrp", 202, "V8", 3);
			KP_Master(1149, GlobalConstant.ConstMasterUnit, "Pcs.");
			KP_Master(1284, GlobalConstant.ConstDefF3City, "Default City");
			KP_Master(403, GlobalConstant.ConstMasterTaxCategory, "Exempt");
			// Their one step (DisStructure) is their count of steps (MaxNo, T1), as the structure master keeps it.
			KP_Master(501, GlobalConstant.ConstDisStructure, "Default Discount", "T1", "1");
			KP_Master(526, GlobalConstant.ConstMarkupStructure, "Default Markup", "T1", "1");
			// The home currency 1391 the vouchers name by code; frmCreateCompany gives it the company's currency names.
			KP_Master(1391, GlobalConstant.ConstMasterCurrency, "Rs.");
			// The salesman types (types 117-119, one a salesman slot) whose codes the voucher salesman dialogs require of a slot's salesman (1387-1389).
			for (int i = 0; i < 3; i++) KP_Master(1387 + i, 117 + i, "Salesman " + (i + 1));
			// The manufacturing masters the forms fill in by code: the process 1443 a BOM and a job card start with, worker group 1447
			// and labour account 1450 (a new worker's group and default account), the default worker 1448 and machine 1449 (the
			// process BOM's and work order's rows).
			KP_Master(1443, GlobalConstant.ConstMasterProcessMaster, "Default Process", "V3", 201);
			KP_Master(1447, GlobalConstant.ConstMasterWorkerGroup, "General", "B1", true);
			KP_Master(1450, GlobalConstant.ConstMasterAcc, "Labour Charges", "ParentGrp", 122, "V10", 0);
			KP_Master(1448, GlobalConstant.ConstMasterWorker, "Default Worker", "V1", 1450, "V2", 1447);
			KP_Master(1449, GlobalConstant.ConstMasterMachine, "Default Machine", "V1", 201);
			if (GSTType == "VAT")
			{
				KP_Master(1467, GlobalConstant.ConstMasterBSundry, "VAT", "V9", GlobalConstant.BSNature_VAT);
				KP_Master(1470, GlobalConstant.ConstMasterTaxCategory, "Tax Rate 1");
				KP_Master(1471, GlobalConstant.ConstMasterTaxCategory, "Tax Rate 2");
			}
			// The countries and states last: one whose 999 + code another default master holds already
			// (the later countries reach the Cash account's 1083) takes the next free code after all.
			ADODB.Connection Format = new ADODB.Connection();
			Format.Open(KP_JetProvider + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Format.dds"));
			ADODB.Recordset Rs = Format.Execute("SELECT Code, MasterType, DefaultName FROM DefaultSetting WHERE MasterType IN (1,2) ORDER BY Code");
			while (!Rs.EOF)
			{
				int Type = Conversions.ToInteger(Rs.Fields["MasterType"].Value) == 1 ? GlobalConstant.ConstMasterCountry : GlobalConstant.ConstMasterState;
				int Code = 999 + Conversions.ToInteger(Rs.Fields["Code"].Value);
				if (!KP_Conn("Master1").Execute("SELECT Code FROM Master1 WHERE Code = " + Code).EOF)
					Code = 1 + Conversions.ToInteger(KP_Conn("Master1").Execute("SELECT MAX(Code) FROM Master1").Fields[0].Value);
				string Name = Conversions.ToString(Rs.Fields["DefaultName"].Value);
				int At = ("," + KP_StateGSTCodes).IndexOf("," + Name + "=", StringComparison.Ordinal);
				if (Type == GlobalConstant.ConstMasterState && At >= 0)
					KP_Master(Code, Type, Name, "V1", Conversions.ToInteger(KP_StateGSTCodes.Substring(At + Name.Length + 1).Split(',')[0]));
				else
					KP_Master(Code, Type, Name);
				Rs.MoveNext();
			}
			Format.Close();
		}

		// The block and deactivate record of every master made so far, none blocked: frmMasterBlock
		// lists the masters through these rows and updates them in place.
		public void InsertDefaultMasterHelp()
		{
			ADODB.Recordset Rs = KP_Conn("Master1").Execute("SELECT Code, MasterType FROM Master1 ORDER BY Code");
			while (!Rs.EOF)
			{
				KP_InsertRow("MasterHelp", "[mastercode],[Mastertype]", Rs.Fields["Code"].Value, Rs.Fields["MasterType"].Value);
				Rs.MoveNext();
			}
		}

		public void InsertDefaultVchMastCaption()
		{
			for (int i = 0; i < KP_VchCaptions.Length; i += 2)
			{
				KP_InsertRow("VchMasterCaption", "[Vchtype],[MasterType],[SrNo],[DefaultName],[B1],[FullName],[ShortName]", KP_VchCaptions[i], (int) GlobalConstant.MasterType.Voucher_Series, i / 2 + 1, KP_VchCaptions[i + 1], false, KP_VchCaptions[i + 1], KP_VchCaptions[i + 1]);
			}
		}

		// One configuration row for each pre-defined series: 10 item rows, 5 bill sundry rows and 23-pixel
		// headers shown, the grid setting screen's defaults.
		public void InsertDefaultSeriesConfig()
		{
			foreach (int[] Series in new int[][] { KP_MainSeries, KP_OpeningSeries })
			{
				for (int i = 0; i < Series.Length; i += 2) KP_InsertRow("SeriesConfig", "[Code],[V30],[V31],[V32]", Series[i], 10, 5, 23);
				// the print and e-mail format rows that the series' print settings update; a series starts
				// with one print format (v1), its voucher type's Standard document format (v2)
				for (int i = 0; i < Series.Length; i += 2)
				{
					int At = Array.IndexOf(KP_StdDocFormats, Series[i + 1]);
					KP_InsertRow("SeriesConfig2", "[Code],[v1],[v2]", Series[i], At < 0 ? 0 : 1, At < 0 ? 0 : KP_StdDocFormats[At - 1]);
				}
			}
		}

		// The Configuration2 rows (MasterCode, MasterType) that the configuration screens update.
		public void InsertDefaultMaster_Configuration2()
		{
			int[] Rows = { 1, 1, 2, 2, 3, 3, 4, 4, 5, 5, 6, 4, 6, 5, 6, 6, 8, 5, 8, 6, 8, 7, 8, 8 };
			for (int i = 0; i < Rows.Length; i += 2) KP_InsertRow("Configuration2", "[MasterCode],[MasterType]", Rows[i], Rows[i + 1]);
		}

		// The Config rows that company creation and the option screens update (8 is added by the form),
		// the OtherConfig row (type 1) the feature and salesman options update, then the Standard print formats.
		public void InsertDefaultMaster_Config()
		{
			foreach (int Code in new int[] { 1, 2, 5, 6, 7, 10, 103 }) KP_InsertRow("Config", "[MasterCode],[MasterType]", Code, Code);
			KP_InsertRow("OtherConfig", "[type]", 1);
			InsertDefaultMaster_StandardPrint();
		}

		// Font settings of the batch, serial number and parameter grids: size 9 and type 0 (bold),
		// the values the grids use when no row is stored.
		public void InsertDefaultColumnConfig()
		{
			foreach (string Grid in new string[] { "Batch", "SerialNo", "Parameter" })
			{
				foreach (string Side in new string[] { "_Opn", "_In", "_Out" })
				{
					KP_Insert("ColumnConfig", "[type],[width],[tagname],[srno]", Grid + Side, 9, "Grid_Font_Size", -3);
					KP_Insert("ColumnConfig", "[type],[width],[tagname],[srno]", Grid + Side, 0, "Grid_Font_Type", -4);
				}
			}
		}

		// The item master list (type 6): Name shown (list 2), every other field offered (list 1).
		public void InsertAccItemListConfig()
		{
			string[] Fields = KP_ItemListFields.Split(',');
			KP_Insert("AccItemListConfig", "[srno],[fieldname],[list],[type]", 1, Fields[0], 2, GlobalConstant.ConstMasterItem);
			for (int i = 1; i < Fields.Length; i++) KP_Insert("AccItemListConfig", "[srno],[fieldname],[list],[type]", i, Fields[i], 1, GlobalConstant.ConstMasterItem);
		}

		// The item grid layout of series SeriesCode (voucher type VchType): every column in order,
		// captioned by its name in words ("ListPriceMU" gives "List Price MU"; the additional fields "Item AdFld1" to
		// "Item AdFld3", the captions the grid setting screens offer them by, under the series' field names); item name, quantity,
		// unit, price and amount shown, with FldType 1 (typed, Enter stops there); the others 0 (not typed).
		// A packing list's series (VchType 35) gets the packing list's own columns (frmVchPackingList.gridcon,
		// FrmPackLstGridConfig): the packing material, its quantity and unit, and the goods packed.
		public void InsertDefaultMaster_GridSetting(int SeriesCode, int VchType)
		{
			string[] GridIDs = VchType == GlobalConstant.PACKING_LIST ? KP_PackGridIDs : KP_GridIDs;
			string Shown = VchType == GlobalConstant.PACKING_LIST ? ",ItemName,Qty,Unit,PackedQty,PackedUnit," : ",ItmName,Qty,Unit,ListPriceAllUnit,NetAmt,";
			for (int i = 0; i < GridIDs.Length; i++)
			{
				int Width = GridIDs[i] == "ItmName" || GridIDs[i] == "ItemName" ? 300 : 100;
				KP_InsertRow("GridSetting", "[SeriesCode],[SrNo],[GridID],[Caption],[width],[Visible],[Defwidth],[DefSeq],[FldType]", SeriesCode, i, "GrdTag_" + GridIDs[i], GridIDs[i].StartsWith("ItemAddFld") ? "Item AdFld" + GridIDs[i].Substring(10) : System.Text.RegularExpressions.Regex.Replace(GridIDs[i], "(?<=[a-z0-9])(?=[A-Z])", " "), Width, Shown.Contains("," + GridIDs[i] + ","), Width, i, Shown.Contains("," + GridIDs[i] + ",") ? 1 : 0);
			}
		}

		// The company's country and state as the default of the general configuration (2, 2).
		public void UpdateCompanyDefaultState(long CountryCode, long StateCode)
		{
			ADODB.Command Cmd = new ADODB.Command();
			Cmd.ActiveConnection = KP_Conn("Configuration2");
			Cmd.CommandText = "UPDATE Configuration2 SET V5 = ?, V6 = ? WHERE MasterCode = 2 AND MasterType = 2";
			Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, CountryCode));
			Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, StateCode));
			Cmd.Execute();
		}
	}
}
