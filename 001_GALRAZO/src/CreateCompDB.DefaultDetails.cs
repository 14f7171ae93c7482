using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class CreateCompDB
	{
		// "Name1..10" stands for Name1 to Name10 (with the start's width, "Process_01..30" gives
		// Process_01 ...), a suffix may follow ("Disc1..5_Amt").
		private static List<string> KP_Expand(string List)
		{
			List<string> All = new List<string>();
			foreach (string Item in List.Split(','))
			{
				Match m = Regex.Match(Item, "^(.*?)(\\d+)\\.\\.(\\d+)(.*)$");
				if (!m.Success) { All.Add(Item); continue; }
				for (int n = int.Parse(m.Groups[2].Value); n <= int.Parse(m.Groups[3].Value); n++) All.Add(m.Groups[1].Value + n.ToString(new string('0', m.Groups[2].Value.Length)) + m.Groups[4].Value);
			}
			return All;
		}

		// A master and its block record (frmMasterBlock lists the masters through MasterHelp), for
		// masters made after InsertDefaultMasterHelp has run.
		private static object KP_MasterWithHelp(string Columns, params object[] Values)
		{
			KP_InsertRow("Master1", Columns, Values);
			object Code = KP_Conn("Master1").Execute("SELECT MAX(Code) FROM Master1").Fields[0].Value;
			KP_InsertRow("MasterHelp", "[mastercode],[Mastertype]", Code, Values[Array.IndexOf(Columns.Split(','), "[MasterType]")]);
			return Code;
		}

		// The series the pre-defined voucher series codes name (InsertDefaultMaster).
		private static IEnumerable<int> KP_AllSeries()
		{
			foreach (int[] Series in new int[][] { KP_MainSeries, KP_OpeningSeries })
			{
				for (int i = 0; i < Series.Length; i += 2) yield return Series[i];
			}
		}

		// Whether a series may pick item information into its description (AddDesType 0) and
		// additional (1) fields: off for every series, so frmFeatureOption finds no series using it.
		public void InsertDefaultMasterAddFldDesc()
		{
			foreach (int Code in KP_AllSeries())
			{
				for (int Type = 0; Type <= 1; Type++) KP_InsertRow("MasterAddFldDesc", "[mastercode],[AddDesType],[PickItemInfo]", Code, Type, 0);
			}
		}

		// GST rates (IGST %) of the default tax categories, the multi-tax rows and the rate rows.
		private static readonly double[] KP_GSTRates = { 0, 5, 12, 18, 28 };

		// The tax % wise rows (frmSaleType2's grid: goods, CGST/SGST/IGST %, accounts) of the
		// multi-tax default sale and purchase types, one per GST rate: sales and output tax
		// accounts for sale types, purchase and input tax accounts for purchase types.
		public void InsertDefaultMasterSTPTMultiTax()
		{
			for (int t = 0; t < KP_STPTs.Length; t += 4)
			{
				if ((int) KP_STPTs[t + 1] != GlobalConstant.STPTTaxationType_MultiTaxVchWise) continue;
				for (int Side = 0; Side <= 1; Side++)
				{
					bool Local = (int) KP_STPTs[t + 2] == GlobalConstant.STPTTypesRegion_Local;
					int[] Acc = Side == 0 ? new int[] { 4, 1118, 1117, 1119, 1120, 1121 } : new int[] { 5, 1113, 1112, 1114, 1115, 1116 };
					for (int r = 0; r < KP_GSTRates.Length; r++)
					{
						double Rate = KP_GSTRates[r];
						KP_InsertRow("MasterSTPTMultiTax", "[MasterCode],[SrNo],[TaxType],[CGST],[SGST],[IGST],[Type],[SaleAcc],[CGSTAcc],[SGSTAcc],[IGSTAcc],[CessAcc],[ACessAcc]",
							(Side == 0 ? 1183 : 1205) + t / 4, r + 1, "Goods", Local ? Rate / 2 : 0, Local ? Rate / 2 : 0, Local ? 0 : Rate, "Taxable", Acc[0], Local ? Acc[1] : 0, Local ? Acc[2] : 0, Local ? 0 : Acc[3], Acc[4], Acc[5]);
					}
				}
			}
		}

		// The side panels of the inventory vouchers (frmInventryVch, seriessideways by series and
		// type: 0 previous bill, 1 party): particular (a field of OtherFunctionInfo types 2000/2001)
		// and caption, for every pre-defined series.
		private static readonly object[] KP_SideWays = { 0, "Voucher_Number", "Bill No.", 0, "Voucher_Date", "Bill Date", 0, "Amount_Grand_Total", "Bill Amount", 1, "Party_Balance", "Balance", 1, "Party_Credit_Limit", "Credit Limit", 1, "Party_GSTNo", "GSTIN", 1, "Party_Mobile_Number", "Mobile No." };

		public void InsertDefaultMaster_SeriesSideWays()
		{
			foreach (int Code in KP_AllSeries())
			{
				for (int i = 0; i < KP_SideWays.Length; i += 3) KP_InsertRow("SeriesSideWays", "[code],[srno],[caption],[particular],[sidewaytype]", Code, i / 3 + 1, KP_SideWays[i + 2], KP_SideWays[i + 1], KP_SideWays[i]);
			}
		}

		// The print fields (the invoice and register format screens' list, PrintFuntions' methods)
		// by title, with the sections of a format where each may be placed.
		private const string KP_PrintFields = "Account_Credit_Amount,Account_Debit_Amount,Account_Name,Additional_Cess_Value_Invoice,Amount_Grand_Total,Amount_Grand_Total_In_Words,Amount_Grand_Total_In_Words_Line1,Amount_Grand_Total_In_Words_Line2,Amount_In_Words,Amount_In_Words_Line1,Amount_In_Words_Line2,Consumed_Amount_In_Words,Credit_Amount_Grand_Total,Debit_Amount_Grand_Total,Discount1..5_Amt_Grand_Total,Markup1..3_Amt_Grand_Total,BS_Alias,BS_Amount,BS_Basis,BS_CalculatedOn,BS_Name,BS_Narration,BS_Percentage,BS_Print_Name,BS_SubTotal,BS_Type_Add_Less,Bill_By_Bill_ReferanceNo,Bill_Refernces_Continuous_Adjusted,Bill_Refernces_Continuous_New,CGST_Value_Invoice,Cess_Value_Invoice,Commission_Amount,Company_Add_Line,Company_CIN,Company_Country,Company_Currency_Char,Company_Currency_Font,Company_Currency_String,Company_Currency_Sub_String,Company_Currency_Symbol,Company_DL_Number,Company_DL_Number_2,Company_Email,Company_GST_Number,Company_Mobile_Number,Company_Name,Company_PAN,Company_Payer_Catogery,Company_Print_Name,Company_Short_Name,Company_State,Company_TAN_Number,Company_TDS_Circle,Company_Tel_Number,Company_Type_of_Dealer,Creation_Date,Creation_Time,Due_Date,E_Way_BillDate,E_Way_BillNo,GR_Date,GR_No,GST_Value_Invoice,IGST_Value_Invoice,Invoice_Copy_Type,Invoice_Description,Invoice_Heading,Item_Alias_First,Item_Amount_First,Item_Grand_Total,Item_Group_Alias_First,Item_Group_First,Item_SrNo,Item_Name,Item_Print_Name,Item_Alias,Item_HSN_Code,Item_Qty_Main_Unit,Item_Main_Unit,Item_Price,Item_Amount_Before_Tax,Item_IGST_Amount,Item_CGST_Amount,Item_SGST_Amount,Item_Amount,Item_Name_First,Item_Opt_Field1..4_First,Item_Opt_Field1..6,Item_Price_First,Item_Print_Name_First,Item_Qty_Alt_Unit_First,Item_Qty_Main_Unit_First,Item_Qty_Sub_Unit_First,Location_Add1..4,Location_Alias,Location_Group,Location_Name,Location_Optional_Field1..20,Location_Print_Name,Location_Stock_Account,Multiple_Disc1..5_Amt_Grand_Total,Multiple_Disc_Amt_Grand_Total,Multiple_Markup1..5_Amt_Grand_Total,Multiple_Markup_Amt_Grand_Total,Narration1,Narration2,Org_Purchase_BillDate,Org_Purchase_BillNo,Party_AadharNo,Party_Add_Line,Party_Alias,Party_Balance,Party_Balance_In_Words,Party_Bank_Account_Number,Party_Bank_Branch,Party_Bank_IFSC_Code,Party_Bank_Name,Party_City,Party_Contact_Person,Party_Country,Party_Credit_Balance_Available,Party_Credit_Days_Purchase,Party_Credit_Days_Sale,Party_Credit_Limit,Party_DLNo,Party_DLNo2,Party_Distance,Party_Email,Party_GSTNo,Party_Group,Party_Group_Alias,Party_IEC_Code,Party_IT_PAN,Party_IT_Ward,Party_Image,Party_Mobile_Number,Party_Name,Party_Note1..10,Party_Optional_Field1..20,Party_PIN_Code,Party_Payee_Catogery,Party_Previous_Balance,Party_Previous_Balance_In_Words,Party_Print_Name,Party_Shipping_Add_Line,Party_Shipping_City,Party_Shipping_Country,Party_Shipping_Mobile_Number,Party_Shipping_State,Party_Shipping_Tel_Number,Party_SkypeID,Party_State,Party_State_Code,Party_Station_of_Delivery,Party_TINNo,Party_Tel_Number,Party_Transport,Party_Type_of_Dealer_GST,Party_Website,Place_Of_Supply,Printing_Date,Printing_Time,Quantity_Grand_Total_Alt_Unit,Quantity_Grand_Total_Main_Unit,Quantity_Grand_Total_Sub_Unit,SGST_Value_Invoice,Sale_Purchase_Type,Salesman_Add1..4,Salesman_Alias,Salesman_Commission_Mode,Salesman_Commission_Perc,Salesman_Email,Salesman_MobileNo,Salesman_Name,Salesman_Print_Name,Salesman_TelNo,Station_of_Transport,Stock_Updation_Date,Taxable_Value_Invoice,Total_No_of_Items,Total_No_of_Unique_Items,Transaction_Currency,Transaction_Currency_Con_Factor,Transaction_Currency_Symbol,Transport,User_Name_Current,User_Name_Vch_Created,Vch_Approved_By,Vch_Audited_By,Vch_Notes1..10,Vch_Opt_Field1,Vch_Series,Voucher_Date,Voucher_Number,Vouhcer_Type";

		// Title by the field's prefix (FrmComposite reads 'Item', 'Account', 'Company Fields').
		private static readonly string[] KP_PrintTitles = { "Company_", "Company Fields", "Party_", "Account", "Account_", "Account", "Item_", "Item", "Location_", "Material Centre", "Salesman_", "Salesman", "BS_", "Bill Sundry" };

		public void InsertDefaultMaster_PrintCategory()
		{
			foreach (string Field in KP_Expand(KP_PrintFields))
			{
				string Title = "Voucher";
				for (int i = 0; i < KP_PrintTitles.Length; i += 2)
				{
					if (Field.StartsWith(KP_PrintTitles[i])) Title = KP_PrintTitles[i + 1];
				}
				bool Sundry = Title == "Bill Sundry";
				bool ItemLine = (Title == "Item" || Field.StartsWith("Account_")) && !Field.EndsWith("_First") && !Field.Contains("Grand_Total");
				bool Total = !Sundry && Regex.IsMatch(Field, "Grand_Total|_Value_Invoice|^Total_No|^Amount_|^Consumed_");
				bool Head = !Sundry && !ItemLine && !Total;
				KP_InsertRow("PrintCategory", "[Title],[FieldName],[Header],[SubHeader],[ItemDetails],[SubTotal],[GrandTotal],[CarryOver],[BroughtDown],[BillSundry],[Footer]", Title, Field, Head, Head, ItemLine, Total, Total, Total, Total, Sundry, Head || Total);
			}
			foreach (string Field in KP_ChequeFields.Split(',')) KP_InsertRow("PrintCategory", "[Title],[FieldName]", "Cheque_Printing", Field);
		}

		// The TDS/TCS categories (master type 201) the party TDS/TCS screen names, u/s 194Q and
		// u/s 206C (1H), each from DateLiteral (the financial year's first day as an SQL date
		// literal) with a rate row per payee category of frmTDS_TCS (in its list order): 0.1% above
		// the 50,00,000 threshold, 5% (194Q) / 1% (206C) without PAN.
		public void InsertDefaultTDS_Config(string DateLiteral)
		{
			object[] Sections = { "TDS on Pymt./Purc. u/s 194Q", "194Q", 5.0, "TCS on Rcpt./Sale u/s 206C (1H)", "206C", 1.0 };
			for (int s = 0; s < Sections.Length; s += 3)
			{
				object Code = KP_MasterWithHelp("[MasterType],[Name],[PrintName],[T1]", GlobalConstant.ConstMasterTDSTCS, Sections[s], Sections[s], Sections[s + 1]);
				for (int Payee = 0; Payee < 12; Payee++)
				{
					ADODB.Command Cmd = new ADODB.Command();
					Cmd.ActiveConnection = KP_Conn("MasterTDSConfig");
					Cmd.CommandText = "INSERT INTO MasterTDSConfig ([MasterCode],[SrNo],[Dated],[PayeeCategory],[ThresholdLimit],[TDSWithPan],[TDSWithoutPan]) VALUES (?,?," + DateLiteral + ",?,?,?,?)";
					foreach (object Value in new object[] { Code, Payee + 1, Payee, 5000000, 0.1, Sections[s + 2] })
					{
						Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, Value));
					}
					Cmd.Execute();
				}
			}
		}

		// The GST tax categories (master type 25: V2 IGST %, V3 CGST %, V4 SGST %), one per GST
		// rate above 0 (the 0% category is 403, made with the other masters); non-GST companies
		// drop them (frmCreateCompany keeps 403 only).
		public void InsertDefaultMasterGST()
		{
			for (int r = 1; r < KP_GSTRates.Length; r++)
			{
				string Name = "GST " + KP_GSTRates[r] + "%";
				KP_MasterWithHelp("[MasterType],[Name],[PrintName],[V2],[V3],[V4]", GlobalConstant.ConstMasterTaxCategory, Name, Name, KP_GSTRates[r], KP_GSTRates[r] / 2, KP_GSTRates[r] / 2);
			}
		}

		// The field names the import screens offer (OtherFunctionInfo: type, title, fields): the
		// account (2) and item (6) fields of the Excel import, group (1, 5), parameter (1803) and job
		// card (1805, 1806) fields, the accounting voucher fields (1804), the voucher import's header
		// and item fields (by title), and the fields the voucher side panels show (2000 previous bill,
		// 2001 party).
		private static readonly string[] KP_OtherFunctions = {
			"2", "Account", "Aadhaar_No,Alias,Annual_Depriciation_Rate,Add1..4,Bank_Number,Bank_Branch,Bank_Name,Credit_Days_For_Purchase,Credit_Days_For_Sale,Default_Purchase_Type,Default_Sale_Type,Distance,Drug_Licence_Number1..2,Group,GST_Category,GSTIN/UIN,Half_Yearly_Rate,HSN_Code,IT_PAN,ITC_Eligibility,Maximum_Credit_Limit,Mode_Of_Transport,Name,Notes_1..10,Op_Balance_as_per_Company_Act,Op_Balance_In_Default_Currency,Opening_Balance,Opening_Balance_Type,Optional_Fields_1..20,Payee_Category,Pincode,Previous_Year_Balance,Print_Name,TIN/CST_No,Transport,Type_of_Dealer,Ward",
			"6", "Item", "Alias,Alternate_Unit,Alternate_Unit_Conversion_Factor,Alternate_Unit_Conversion_Type,Alternate_Unit_Minimum_Sale_Price,Alternate_Unit_MRP,Alternate_Unit_Opening_Stock,Alternate_Unit_Purchase_Price,Alternate_Unit_Sales_Price,Category1..2,Description1..10,Group,HSN_Code,Main_Unit,Main_Unit_MRP,Main_Unit_Opening_Stock,Main_Unit_Opening_Stock_Value,Main_Unit_Purchase_Price,Main_Unit_Sales_Price,Name,Notes1..2,Optional_Field1..20,Print_Name,Purchase_Discount,Purchase_Discount_Compound,Purchase_Markup,Purchase_Markup_Compound,Purchase_Price_Applied_On,Sale_Discount,Sale_Markup,Sale_Markup_Compound,Sales_Price_Applied_On,Specify_Default_MC,Specify_Default_Vendor,Specify_Purchase_Account,Specify_Sales_Account,Sub_Unit,Sub_Unit_Conversion_Factor,Sub_Unit_Conversion_Type,Sub_Unit_Minimum_Sale_Price,Sub_Unit_MRP,Sub_Unit_Opening_Stock,Sub_Unit_Purchase_Price,Sub_Unit_Sales_Price,Tax_Category,Type_of_Items",
			"1", "Account Group", "Name,Alias,Under_Group",
			"5", "Item Group", "Name,Alias,Under_Group",
			"1803", "Item Parameter", "Item_Name,Location,Group",
			"1805", "Job Card", "Item_Name,Main_Unit,Alt_Unit,Sub_Unit",
			"1806", "Job Card Reference", "Item_Name,Party_Name,Group,Under_Group,Main_Unit,Alt_Unit,Sub_Unit",
			"1804", "Acc Vch", "Voucher_Date,Voucher_Series",
			"1804", "Journal Acc Vch", "Voucher_Date,Voucher_Series",
			"1800", "Header Field", "Job_ID,Location,Mode_Voucher,Org_Purchase_BillDate,Org_Purchase_BillNo,Original_Purchase_GoodsDesc,Party,Sale_Purchase_Type,Series,Settelment_Account1..10,Settelment_Account_Cash,Settelment_Account_Cheque,Settelment_Account_Party,Settelment_Amount1..10,Settelment_CashAmount,Settelment_Chq_Amount,Settelment_Narration1..10,Tax_Category,Voucher_Date,Voucher_Number",
			"1800", "Item Field", "Amount_Before_Tax_Total,Current_Process,Discount_Percentage1,Item,Item_Group,Item_Net_Value,List_Price,Nett_Price_After_Discount,Param1..5_Name,Param_Amount,Param_HSNNo,Param_ListPrice,Param_LotNo,Param_MRP,Param_Price,Param_Qty_Alt,Param_Qty_Main,Param_Qty_Sub,Param_SalesPrice1..3,Param_Supplier,Param_TrackingID,Process_01..30,Quantity_Alt_Unit,Quantity_Main_Unit,Quantity_Sub_Unit,Tax_Category,TrackingID,UBC_No,Unit_Alt,Unit_Main,Unit_Sub",
			"2000", "Previous Bill", "Voucher_Number,Voucher_Date,Vch_Series,Sale_Purchase_Type,Amount_Grand_Total,Taxable_Value_Invoice,Total_No_of_Items",
			"2001", "Party", "Party_Balance,Party_Previous_Balance,Party_Credit_Limit,Party_Credit_Balance_Available,Party_Credit_Days_Sale,Party_Credit_Days_Purchase,Party_GSTNo,Party_Mobile_Number,Party_Tel_Number,Party_City,Party_State,Party_Group,Party_Type_of_Dealer_GST"
		};

		public void InsertDefaultMaster_OtherFunctionInfo()
		{
			for (int i = 0; i < KP_OtherFunctions.Length; i += 3)
			{
				foreach (string Field in KP_Expand(KP_OtherFunctions[i + 2])) KP_InsertRow("OtherFunctionInfo", "[type],[Title],[fieldname]", int.Parse(KP_OtherFunctions[i]), KP_OtherFunctions[i + 1], Field);
			}
		}

		// The steps of the default discount (501) and markup (526) structures that every series
		// starts with (frmCreateCompany sets series V23 = 501, V60 = 526): one step, a percentage
		// (nature 0) of the item price (ValueCalOn 0), posted to no account, not affecting the cost
		// of goods.
		public void InsertDefaultMaster_DisStructure()
		{
			object[] Steps = { 501, "Discount", 526, "Markup" };
			for (int i = 0; i < Steps.Length; i += 2)
			{
				KP_InsertRow("DisStructure", "[mastercode],[srno],[discaption],[naturedisc],[ValueCalOn],[accpost],[accheadpost],[AffectCostGoods]", Steps[i], 1, Steps[i + 1], 0, 0, 0, 0, 0);
			}
		}

		// The master menu (frmMasterAltF3): name, tag its EnterClick opens, least edition that has
		// it (the features frmFeatureOption turns off below STANDARD_Edition need it, multi-godown
		// and unit conversion need Basic_Edition).
		private static readonly object[] KP_MasterMenu = {
			"Account", "AccAdd", 0, "Account Group", "AccGrpAdd", 0, "Item", "ItemAdd", 0, "Item Group", "ItemGrpAdd", 0,
			"Material Center", "MCAdd", 1, "Material Center Group", "MCGrpAdd", 1, "Unit", "UnitAdd", 0, "Unit Conversion", "UnitConAdd", 1,
			"Bill Sundry", "BSAdd", 0, "Sale Type", "STAdd", 0, "Purchase Type", "PTAdd", 0, "Tax Category", "TCAdd", 0,
			"Account Category", "ACAdd", 2, "Account Category Group", "ACGrpAdd", 2, "Item Category", "ICAdd", 2, "Item Category Group", "ICGrpAdd", 2,
			"Salesman", "SalesmanAdd", 2, "Discount Structure", "DisStructureAdd", 0, "Markup Structure", "MarkupStructureAdd", 0, "Standard Narration", "StdNarrAdd", 0,
			"Contact", "ContactAdd", 2, "Contact Group", "ContactGrpAdd", 2, "Currency", "CurrencyAdd", 2, "Currency Coversion", "CurrencyCoversion", 2,
			"State", "StateAdd", 0, "City", "CityAdd", 0, "Country", "CountryAdd", 0, "Transport", "TransportAdd", 0 };

		public void InsertDefaultMaster_Edition()
		{
			for (int i = 0; i < KP_MasterMenu.Length; i += 3)
			{
				KP_InsertRow("Setting", "[SrNo],[EditionType],[Name],[NodeID],[TagName]", i / 3 + 1, KP_MasterMenu[i + 2], KP_MasterMenu[i], GlobalConstant.TreeMaster, KP_MasterMenu[i + 1]);
			}
		}
	}
}
