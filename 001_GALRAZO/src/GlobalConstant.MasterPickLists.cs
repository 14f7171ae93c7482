using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// The pick lists of the lookup boxes (fetchListFY), master navigation and usage checks, and the
	// Nepali date conversions.
	sealed internal partial class GlobalConstant
	{
		// Master1 type of each list kind. A kind ending in "All" or starting with "Mod" also lists
		// deactivated masters (b44); the others list only the active ones.
		internal static readonly Dictionary<string, int> ListKindType = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase)
		{
			{"Account", ConstMasterAcc}, {"ModAccount", ConstMasterAcc}, {"AccountGrp", ConstMasterAccGrp}, {"Item", ConstMasterItem}, {"ModItem", ConstMasterItem},
			{"ItemGrp", ConstMasterItemGrp}, {"ChequeFormatName", 1106}, {"Unit", ConstMasterUnit}, {"UnitCover", 16}, {"BSundry", ConstMasterBSundry}, {"MC", ConstMasterMC}, {"MCGrp", ConstMasterMCGrp},
			{"CostCenter", ConstMasterCostCenter}, {"CostCenterGrp", ConstMasterCostCenterGrp}, {"Currency", ConstMasterCurrency}, {"Currency_BaseHide", ConstMasterCurrency}, {"Sale_Type", ConstMasterSale_Type},
			{"Sale_Type_All", ConstMasterSale_Type}, {"Purc_Type", ConstMasterPurc_Type}, {"Purc_Type_All", ConstMasterPurc_Type}, {"TaxCategory", ConstMasterTaxCategory},
			{"AccCategory", ConstMasterAccCategory}, {"ItemCategoryBoth", ConstMasterItemCategoryBoth}, {"ItemGrpCategory", (int)MasterType.ItemCategoryGroup}, {"AccGrpCategory", 113}, {"SalesMan", ConstMasterSaleMan},
			{"SalesMan1", ConstMasterSaleMan}, {"SalesMan2", ConstMasterSaleMan}, {"SalesMan3", ConstMasterSaleMan}, {"TDS_TCS", ConstMasterTDSTCS}, {"Contact", ConstMasterContact},
			{"ContactGrp", ConstMasterContactGrp}, {"BOM", ConstMasterBOM}, {"ProcessMaster", ConstMasterProcessMaster}, {"ProcessCategory", ConstMasterProcessCategory},
			{"ProcessBOM", ConstMasterProcessBOM}, {"Worker", ConstMasterWorker}, {"WorkerGroup", ConstMasterWorkerGroup}, {"Machine", ConstMasterMachine},
			{"DiscountStruct", ConstDisStructure}, {"MarkupStruct", ConstMarkupStructure}, {"ItemDiscount", ConstDisStructure}, {"ItemMarkup", ConstMarkupStructure}, {"Country", ConstMasterCountry}, {"State", ConstMasterState}, {"City", ConstDefF3City},
			{"Transport", ConstTransport}, {"Bin", ConstMasterBin}, {"Series", (int)MasterType.Voucher_Series}, {"AllSeries", (int)MasterType.Voucher_Series}, {"BankCashAcc", ConstMasterAcc},
			{"BankCashVchAcc", ConstMasterAcc}, {"AccountingVchPartyList", ConstMasterAcc}, {"AccountSalePurchase", ConstMasterAcc}, {"RevenueGrpAcc", ConstMasterAcc}, {"TDSDutiesTaxesAccount", ConstMasterAcc},
			{"AccountSundryDrCr", ConstMasterAcc}, {"AccUdrStkGrp", ConstMasterAcc}, {"AccWOStkGrp", ConstMasterAcc}, {"BudgetAccGrp", ConstMasterAccGrp}, {"TargetAccGrp", ConstMasterAccGrp}, {"RepAccountGrp", ConstMasterAccGrp},
			{"RefGrp", (int)MasterType.RefGrp}, {"Department", 112}, {"TradeType", 111}, {"VchBOMProcessList", ConstMasterBOM}, {"ItemPacking", ConstMasterItem}, {"ItemWithoutPacking", ConstMasterItem}, {"ItemBundle", ConstMasterItem}
		};
		// Account lists limited to the accounts under these groups (and their sub-groups): cash and
		// bank, revenue accounts, duties & taxes, sundry debtors and creditors, stock-in-hand.
		private static readonly Dictionary<string, string> ListKindGroups = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
		{
			{"BankCashAcc", "111,112,128"}, {"BankCashVchAcc", "111,112,128"}, {"RevenueGrpAcc", "109"},
			{"TDSDutiesTaxesAccount", "118"}, {"AccountSundryDrCr", "116,117"}, {"AccUdrStkGrp", "115"}
		};
		// First code of each block of 20 optional-field masters (the voucher optional field form's
		// table: Sale_OF1 is 1001, Acc_OF1 1121, ...); the n-th field is that code + n - 1.
		private static readonly Dictionary<string, int> ListOFBase = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase)
		{
			{"Sale_OF", 1001}, {"Purchase_OF", 1021}, {"Purchase_Return_OF", 1041}, {"Sale_Return_OF", 1061}, {"Receipt_OF", 1081}, {"Acc_Contact", 1101},
			{"Acc_OF", 1121}, {"Itm_OF", 1141}, {"MC_OF", 1161}, {"Contact_OF", 1181}, {"Payment_OF", 1201}, {"Journal_OF", 1221}, {"Contra_OF", 1241},
			{"Cr_Note_OF", 1261}, {"Dr_Note_OF", 1281}, {"Material_Receipt_OF", 1301}, {"Material_Issue_OF", 1321}, {"Sale_Order_OF", 1341},
			{"Open_Sale_Order_OF", 1361}, {"Purchase_Order_OF", 1381}, {"Open_Purchase_Order_OF", 1401}, {"Stock_Journal_OF", 1421}, {"Stock_Transfer_OF", 1441},
			{"Sale_Quotation_OF", 1461}, {"Purchase_Quotation_OF", 1481}, {"Work_Order_OF", 1541}, {"Unassemble_OF", 1561}, {"Gate_Pass_Out_OF", 1581},
			{"Gate_Pass_In_OF", 1601}, {"QC_Material_In_OF", 1621}, {"QC_Material_Out_OF", 1641}, {"Production_OF", 1661}, {"Pstk_Verification_OF", 1681},
			{"Packing_List_OF", 1701}, {"Purchase_Requisition_OF", 1721}, {"Indent_OF", 1741}
		};
		// Voucher type (Master1.V1) of the print formats of each voucher: type 105, or 106 for the
		// "...Acc" (accounting style) formats.
		private static readonly Dictionary<string, int> ListPrintVchType = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase)
		{
			{"Purchase", PURCHASE}, {"SaleReturn", SALE_RETURN}, {"MaterialReceipt", MATERIAL_RECEIPT}, {"StockTransfer", STOCK_TRANSFER}, {"Production", PRODUCTION},
			{"Unassemble", UNASSEMBLE}, {"StaockJournal", STOCK_JOURNAL}, {"Sale", SALE}, {"PurchaseReturn", PURCHASE_RETURN}, {"MaterialIssue", MATERIAL_ISSUE},
			{"SaleOrder", SALE_ORDER}, {"PurchaseOrder", PURCHASE_ORDER}, {"Receipt", RECEIPT}, {"Contra", CONTRA}, {"JOURNAL", JOURNAL}, {"DrNote", DR_NOTE},
			{"CrNote", CR_NOTE}, {"Payment", PAYMENT}, {"SaleQuotation", SALE_QUOTATION}, {"PurchaseQuotation", PURCHASE_QUOTATION}, {"GatePassIN", GATE_PASS_IN},
			{"GatePassOut", GATE_PASS_OUT}, {"WorkOrder", WORK_ORDER}, {"Indent", INDENT}, {"PurchaseRequisition", PURCHASE_REQUISITION},
			{"QCMaterialIn", QCMATERIAL_IN}, {"QCMaterialOut", QCMATERIAL_OUT}, {"PackingList", PACKING_LIST}, {"PStk_Verification", PSTK_VERIFICATION},
			{"OpenSalesOrder", 37}, {"OpenPurchaseOrder", 38}
		};

		// Runs SQL with ? placeholders and their values on a database (QueryType 0 the company, -1 the Nepali
		// calendar, 2 the working (temporary) database, otherwise the financial year database); a statement
		// gives a closed recordset.
		internal static ADODB.Recordset KP_Query(string SqlQuery, int QueryType, params object[] Values)
		{
			return KP_Query(QueryType == 0 ? GlobalConntion.KP_Conn : QueryType == -1 ? GlobalConntion.KP_Nepali_Conn : QueryType == 2 ? GlobalConntion.KP_Tmp_Conn : GlobalConntion.KP_DBFY_Conn, SqlQuery, Values);
		}

		// The same on a connection of the caller's (another company's year database, opened by GlobalConntion.KP_OpenConn).
		internal static ADODB.Recordset KP_Query(ADODB.Connection Conn, string SqlQuery, params object[] Values)
		{
			if (Conn.State == 0) Conn.Open();
			ADODB.Command Cmd = new ADODB.Command();
			Cmd.ActiveConnection = Conn;
			Cmd.CommandText = SqlQuery;
			foreach (object Value in Values)
			{
				Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, Value));
			}
			return Cmd.Execute();
		}

		// With the data audit trail on (EnableDataCheckList), records that UserName added (Method 1) or modified (2) the
		// master (Type 1) or voucher (Type 2) of Code: the CheckList row the forms' "Added By / Modify By" line and the
		// history list read.
		internal static void KP_CheckList(long Code, int Method, int Type, string UserName)
		{
			if (!ConfGeneralVij.EnableDataCheckList) return;
			DateTime Now = DateAndTime.Now;
			KP_Query("Insert into CheckList (vchcode, entrydate, entrydate1, method, type, username) values (?,?,?,?,?,?)", 1, Code, Now, Now, Method, Type, UserName ?? "");
		}

		// The Master1 type of a list kind, 0 when the kind is not a Master1 list.
		private static int ListKind2MasterType(string ListKind, out string PrintVch)
		{
			PrintVch = "";
			int Type;
			if (ListKindType.TryGetValue(ListKind, out Type)) return Type;
			if (Strings.Left(ListKind, 11) == "PrintFormat")
			{
				string Vch = Strings.Mid(ListKind, 12);
				bool Acc = Vch.EndsWith("Acc", StringComparison.Ordinal) && !ListPrintVchType.ContainsKey(Vch);
				if (Acc) Vch = Strings.Left(Vch, Vch.Length - 3);
				if (!ListPrintVchType.ContainsKey(Vch)) return 0;
				PrintVch = Conversions.ToString(ListPrintVchType[Vch]);
				return Acc ? 106 : 105;
			}
			int Cut = ListKind.Length;
			while (Cut > 0 && char.IsDigit(ListKind[Cut - 1])) Cut--;
			if (Cut < ListKind.Length && ListOFBase.TryGetValue(ListKind.Substring(0, Cut), out Type))
			{
				int Slot = Conversions.ToInteger(ListKind.Substring(Cut));
				if (Slot >= 1 && Slot <= 20) return Type + Slot - 1;
			}
			return 0;
		}

		// The names of a list kind in name order; ListCode is the voucher type for Series and
		// AllSeries and the item group (-1 the common list) for Parameter1 to Parameter5.
		private static List<string> ListKindNames(string ListKind, long ListCode)
		{
			List<string> Names = new List<string>();
			ADODB.Recordset rs;
			if (ListKind.StartsWith("Parameter", StringComparison.OrdinalIgnoreCase) && ListKind.Length == 10 && char.IsDigit(ListKind[9]))
			{
				rs = KP_Query("Select Name From PreDefineParameter where ParameterSrno = ? and ItemGrpCode = ? order by Name", 1, Conversions.ToInteger(ListKind.Substring(9)), ListCode);
			}
			else if (ListKind == "UserNames")
			{
				rs = KP_Query("Select Name From UserControl order by Name", 0);
			}
			else if (ListKind == "BlendMaster")
			{
				rs = KP_Query("Select Name From BlendMaster where Type = 0 order by Name", 1);
			}
			else
			{
				string PrintVch;
				int Type = ListKind2MasterType(ListKind, out PrintVch);
				if (Type == 0) return Names;
				string Sql = "Select Name From Master1 where MasterType = ?";
				List<object> Values = new List<object> { Type };
				bool AllMasters = ListKind.EndsWith("All", StringComparison.OrdinalIgnoreCase) || ListKind.StartsWith("Mod", StringComparison.Ordinal) || ListKind.StartsWith("All", StringComparison.Ordinal);
				if (!AllMasters) Sql += " and (b44 is null or b44 = 0)";
				if (PrintVch.Length > 0) { Sql += " and V1 = ?"; Values.Add(Conversions.ToInteger(PrintVch)); }
				if (Type == (int)MasterType.Voucher_Series) { Sql += " and V1 = ?"; Values.Add(ListCode); }
				string Groups;
				if (ListKindGroups.TryGetValue(ListKind, out Groups))
				{
					Sql += " and ParentGrp in (" + C_MS.getAllUnderGrp(Groups) + ")";
				}
				// AccWOStkGrp (a location's account for inventory voucher postings): the accounts outside Stock-in-hand.
				if (string.Equals(ListKind, "AccWOStkGrp", StringComparison.OrdinalIgnoreCase)) foreach (string Grp in C_MS.getAllUnderGrp(ListKindGroups["AccUdrStkGrp"]).Split(',')) { Sql += " and ParentGrp <> ?"; Values.Add(Conversions.ToLong(Grp)); }
				// Packing materials: the items of Type of Items Packing Material, which the item form keeps as its place
				// in that list (after General and, with bundles on, Bundle); ItemWithoutPacking the other items; ItemBundle the
				// items of Type Bundle (second in the list, offered only with bundles on).
				if (string.Equals(ListKind, "ItemPacking", StringComparison.OrdinalIgnoreCase)) { Sql += " and V45 = ?"; Values.Add(ConfInventoryVij.EnableBundle ? 2 : 1); }
				if (string.Equals(ListKind, "ItemWithoutPacking", StringComparison.OrdinalIgnoreCase)) { Sql += " and (V45 is null or V45 <> ?)"; Values.Add(ConfInventoryVij.EnableBundle ? 2 : 1); }
				if (string.Equals(ListKind, "ItemBundle", StringComparison.OrdinalIgnoreCase)) { Sql += " and V45 = ?"; Values.Add(ConfInventoryVij.EnableBundle ? 1 : -1); }
				rs = KP_Query(Sql + " order by Name", 1, Values.ToArray());
			}
			while (!rs.EOF)
			{
				if (!Information.IsDBNull(rs.Fields["Name"].Value)) Names.Add(Conversions.ToString(rs.Fields["Name"].Value));
				rs.MoveNext();
			}
			return Names;
		}

		// **Purpose            :Fills a lookup list with the names of the list kind and highlights the
		//                       first one starting with SearchText (none when nothing matches). The
		//                       typed key (KeyAscii) is already part of SearchText.
		public static void fetchListFY(System.Windows.Forms.ListBox ListName, string SearchText, string ListKind, int KeyAscii = 0, long ListCode = 0)
		{
			ListName.BeginUpdate();
			ListName.Items.Clear();
			foreach (string Name in ListKindNames(ListKind, ListCode))
			{
				ListName.Items.Add(Name);
			}
			ListName.EndUpdate();
			ListName.SelectedIndex = ListName.FindString(SearchText ?? "");
		}

		// **Purpose            :The country and state lists, loaded the same way as fetchListFY
		public static void fetchListLoad(System.Windows.Forms.ListBox ListName, string SearchText, string ListKind, int KeyAscii = 0)
		{
			fetchListFY(ListName, SearchText, ListKind, KeyAscii, 0);
		}

		// **Purpose            :The master type a new master is created under from a list kind (the
		//                       F3 new master of an optional field list), 0 when there is none; a
		//                       party dealer type gives its stored code (KP_DealerTypes)
		public static long MasterString2Constant(string ListKind)
		{
			string PrintVch;
			int Dealer = Array.IndexOf(KP_DealerTypes, ListKind);
			return Dealer >= 0 ? Dealer : ListKind2MasterType(ListKind, out PrintVch);
		}

		// **Purpose            :The name before (LoadPrvMasterCode) or after (LoadNextMasterCode)
		//                       MasterName in name order among the masters of its type. The type is
		//                       the named master's own, else the list kind's. With no name the
		//                       previous is the last; with none before/after the name comes back.
		public static string LoadPrvMasterCode(string MasterName, string ListKind)
		{
			return NeighbourMaster(MasterName, ListKind, true);
		}
		public static string LoadNextMasterCode(string MasterName, string ListKind)
		{
			return NeighbourMaster(MasterName, ListKind, false);
		}
		private static string NeighbourMaster(string MasterName, string ListKind, bool Previous)
		{
			string PrintVch;
			long Type = ListKind2MasterType(ListKind, out PrintVch);
			MasterName = MasterName ?? "";
			if (MasterName.Length > 0)
			{
				ADODB.Recordset rsType = KP_Query("Select MasterType From Master1 where Name = ? order by (case when MasterType = ? then 0 else 1 end)", 1, MasterName, Type);
				if (!rsType.EOF) Type = KP_LongValue(Conversions.ToString(rsType.Fields["MasterType"].Value));
			}
			ADODB.Recordset rs;
			if (MasterName.Length == 0)
				rs = KP_Query("Select max(Name) as nm From Master1 where MasterType = ?", 1, Type);
			else if (Previous)
				rs = KP_Query("Select max(Name) as nm From Master1 where MasterType = ? and Name < ?", 1, Type, MasterName);
			else
				rs = KP_Query("Select min(Name) as nm From Master1 where MasterType = ? and Name > ?", 1, Type, MasterName);
			if (rs.EOF || Information.IsDBNull(rs.Fields["nm"].Value)) return MasterName;
			return Conversions.ToString(rs.Fields["nm"].Value);
		}

		// **Purpose            :Why a master can not be deleted: the masters under it (a worker group's
		//                       workers keep it in V2, its groups in V1), the items and
		//                       accounts whose fields hold it (units, tax category, accounts, MC,
		//                       structures, categories; state, city, country, sale/purchase type),
		//                       the vouchers and voucher lines that use it; "" when it is used nowhere
		public static string GetMasterExistInMaster(long MasterCode)
		{
			string[,] Checks =
			{
				{"Select count(*) as n From Master1 where (ParentGrp = ? and Code <> ?)", "masters under it"},
				{"Select count(*) as n From Master1 where (MasterType = 210 and V2 = ?) or (MasterType = 209 and V1 = ?)", "workers and groups under it"},
				{"Select count(*) as n From Master1 where MasterType = 6 and (V1 = ? or V4 = ? or V8 = ? or V34 = ? or V35 = ? or V36 = ? or V37 = ? or V40 = ? or V49 = ? or V50 = ? or V51 = ? or V52 = ? or V46 = ? or V47 = ?)", "items"},
				{"Select count(*) as n From Master1 where MasterType = 2 and (V2 = ? or V5 = ? or V9 = ? or V10 = ? or V18 = ? or V21 = ? or V22 = ? or V23 = ? or V45 = ?)", "accounts"},
				{"Select count(*) as n From Tran1 where (v1 = ? or v2 = ? or v3 = ? or v23 = ? or v38 = ? or v39 = ? or SeriesCode = ?)", "vouchers"},
				{"Select count(*) as n From Tran2 where (ItemCode = ? or MatCentCode = ? or mastercode1 = ? or mastercode2 = ? or V4 = ? or V7 = ? or V10 = ? or V20 = ?)", "voucher entries"}
			};
			string Used = "";
			for (int i = 0; i <= Checks.GetUpperBound(0); i++)
			{
				int Marks = Checks[i, 0].Split('?').Length - 1;
				object[] Values = new object[Marks];
				for (int k = 0; k < Marks; k++) Values[k] = MasterCode;
				ADODB.Recordset rs = KP_Query(Checks[i, 0], 1, Values);
				long Count = rs.EOF ? 0 : KP_LongValue(Conversions.ToString(rs.Fields["n"].Value));
				if (Count > 0) Used += (Used.Length > 0 ? ", " : "") + Conversions.ToString(Count) + " " + Checks[i, 1];
			}
			return Used.Length == 0 ? "" : "Can't Delete. Master is in use (" + Used + ").";
		}

		// **Purpose            :Nepali and Roman (AD) dates through the Nepalidate table of the Nepali
		//                       date database. A Nepali date is written dd-MM-yyyy; a date that is not
		//                       in the table gives "" (or DateTime.MinValue). The RomanNepali pair
		//                       (SetDate_2_RomanNepali, SetDateString_2_RomanDate) writes and reads a
		//                       date in the open company's calendar: plain dd-MM-yyyy unless it keeps
		//                       Nepali dates (NepaliCompanyDate, set as its CompanyInfo loads).
		internal static bool NepaliCompanyDate;
		private static ADODB.Recordset NepaliRow(DateTime RomanDate)
		{
			if (string.IsNullOrEmpty(GlobalConntion.KP_Nepali_Conn.ConnectionString)) C_DB.NepaliDatabase();
			return KP_Query("SELECT * FROM Nepalidate where RomanDate = ?", -1, RomanDate.Date);
		}
		private static string NepaliText(ADODB.Recordset rs)
		{
			if (rs.EOF) return "";
			return Strings.Format(Conversions.ToInteger(rs.Fields["NepaliDay"].Value), "00") + "-" + Strings.Format(Conversions.ToInteger(rs.Fields["NepaliMonth"].Value), "00") + "-" + Conversions.ToString(Conversions.ToInteger(rs.Fields["NepaliYear"].Value));
		}
		public static string SetRomanDate_2_NepaliDate(DateTime RomanDate)
		{
			return NepaliText(NepaliRow(RomanDate));
		}
		public static string SetDate_2_RomanNepali(object RomanDate)
		{
			if (Information.IsDBNull(RomanDate) || RomanDate == null || !Information.IsDate(RomanDate)) return "";
			if (!NepaliCompanyDate) return Strings.Format(Conversions.ToDate(RomanDate), "dd-MM-yyyy");
			return NepaliText(NepaliRow(Conversions.ToDate(RomanDate)));
		}
		// A Roman date (or one typed dd-MM-yyyy) as its Nepali date text.
		public static string SetDateString_2_NepaliDateString(object DateString)
		{
			DateTime Roman = DateString is DateTime ? (DateTime)DateString : SetDateString_2_DateDDMM(Conversions.ToString(DateString));
			return DateTime.Compare(Roman, DateTime.MinValue) == 0 ? "" : NepaliText(NepaliRow(Roman));
		}
		// A Nepali date typed dd-MM-yyyy as its Roman date.
		public static DateTime SetDateString_2_RomanDate(object NepaliDateString)
		{
			if (!NepaliCompanyDate) return SetDateString_2_DateDDMM(Conversions.ToString(NepaliDateString));
			string[] Parts = Strings.Split(Strings.Replace(Strings.Replace(Strings.Trim(Conversions.ToString(NepaliDateString)), "/", "-"), ".", "-"), "-");
			if (Parts.Length != 3 || !Information.IsNumeric(Parts[0]) || !Information.IsNumeric(Parts[1]) || !Information.IsNumeric(Parts[2])) return DateTime.MinValue;
			ADODB.Recordset rs = KP_Query("SELECT RomanDate FROM Nepalidate where NepaliDay = ? and NepaliMonth = ? and NepaliYear = ?", -1, Conversions.ToInteger(Parts[0]), Conversions.ToInteger(Parts[1]), Conversions.ToInteger(Parts[2]));
			if (rs.EOF || Information.IsDBNull(rs.Fields["RomanDate"].Value)) return DateTime.MinValue;
			return Conversions.ToDate(rs.Fields["RomanDate"].Value);
		}
		// A Nepali date typed dd-MM-yyyy as its Roman date in dd-MMM-yyyy, for queries and CDate.
		public static string SetDateString_2_QryDDMM(string NepaliDateString)
		{
			DateTime Roman = SetDateString_2_RomanDate(NepaliDateString);
			return DateTime.Compare(Roman, DateTime.MinValue) == 0 ? "" : Strings.Format(Roman, "dd-MMM-yyyy");
		}
			// **Purpose            :The MRPs allotted to a voucher grid row (its item serial number) in the
		//                       working MRP-wise table, each with its main quantity, e.g.
		//                       "MRP 120.00 (5), 110.00 (2)"; "" when the row has none
		public static string GetGridMRP(long ItemSrno)
		{
			ADODB.Connection Conn = GlobalConntion.KP_Tmp_Conn;
			if (Conn.State == 0) Conn.Open();
			ADODB.Command Cmd = new ADODB.Command();
			Cmd.ActiveConnection = Conn;
			Cmd.CommandText = "Select MRP, sum(MainQty) as Qty From VchItemMRPWiseDetails where ItemSrno = ? group by MRP order by MRP desc";
			Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, ItemSrno));
			ADODB.Recordset rs = Cmd.Execute();
			string Text = "";
			while (!rs.EOF)
			{
				Text += (Text.Length > 0 ? ", " : "MRP ") + KPCurrencyFormat(rs.Fields["MRP"].Value, 2) + " (" + KPQuantityFormat(rs.Fields["Qty"].Value, 2) + ")";
				rs.MoveNext();
			}
			return Text;
		}

		// **Purpose            :Gives a grid control (its Grid) exactly RowCount rows, adding or
		//                       removing rows at the end, and numbers the row headers from 1
		public static void GridRemoveAdd(object KpGrid, double RowCount)
		{
			System.Windows.Forms.DataGridView Grid = (System.Windows.Forms.DataGridView)((System.Windows.Forms.Control)KpGrid).Controls["Grid"];
			int Rows = (int)Math.Max(0, Math.Floor(RowCount));
			int NewRow = Grid.AllowUserToAddRows ? 1 : 0;
			while (Grid.Rows.Count - NewRow > Rows) Grid.Rows.RemoveAt(Grid.Rows.Count - NewRow - 1);
			while (Grid.Rows.Count - NewRow < Rows) Grid.Rows.Add();
			foreach (System.Windows.Forms.DataGridViewRow Row in Grid.Rows)
			{
				Row.HeaderCell.Value = Conversions.ToString(Row.Index + 1);
			}
		}
			// **Purpose            :The item list of a voucher grid row: the list opens on the row's
		//                       item (GridListName) rather than on the typed text
		public static void LoadNextListGrid_Item(System.Windows.Forms.ListBox ListName, string GridListName, string ListKind, int KeyAscii = 0)
		{
			fetchListFY(ListName, GridListName, ListKind, KeyAscii, 0);
		}
	}
}
