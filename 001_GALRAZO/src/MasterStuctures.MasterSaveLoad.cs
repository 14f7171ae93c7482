using System;
using System.Reflection;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Saving and deleting Master1 rows, and the master loaders the forms call through
	// MasterStuctures, which read the master through the shared master configuration service.
	sealed internal partial class MasterStuctures
	{
		// A Master1 column of the recordset, or null when the table has no such column.
		private static ADODB.Field MasterColumn(ADODB.Recordset rs, string Name)
		{
			try
			{
				return rs.Fields[Name];
			}
			catch (System.Runtime.InteropServices.COMException)
			{
				return null;
			}
		}

		// **Purpose            :Saves a master (its fields named as the Master1 columns, AliasName
		//                       for Alias) under MasterType: a new row when Code is 0, else the row
		//                       of that code, recorded as CurrentUser's (KP_CheckList). Gives the master's code.
		public static long SaveAllMaster(object Master, long MasterType, string CurrentUser = "")
		{
			long Code = GlobalConstant.KP_LongValue(Conversions.ToString(FieldValue(Master, "Code")));
			ADODB.Command Cmd = new ADODB.Command();
			if (GlobalConntion.KP_DBFY_Conn.State == 0) GlobalConntion.KP_DBFY_Conn.Open();
			Cmd.ActiveConnection = GlobalConntion.KP_DBFY_Conn;
			Cmd.CommandText = "Select * From Master1 where Code = ?";
			Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, Code));
			ADODB.Recordset rs = new ADODB.Recordset();
			rs.Open(Cmd, null, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic);
			bool Added = rs.EOF;
			if (Added) rs.AddNew();
			rs.Fields["MasterType"].Value = MasterType;
			foreach (FieldInfo Fld in Master.GetType().GetFields(BindingFlags.Public | BindingFlags.Instance))
			{
				string Column = Fld.Name == "AliasName" ? "Alias" : Fld.Name;
				if (Column == "Code" || Column == "MasterType") continue;
				object Value = Fld.GetValue(Master);
				ADODB.Field Target = MasterColumn(rs, Column);
				if (ReferenceEquals(Target, null) || (Value == null && Fld.FieldType != typeof(string))) continue;
				Target.Value = Value is bool ? (object)((bool)Value ? -1 : 0) : (Value ?? "");
			}
			rs.Update();
			Code = GlobalConstant.KP_LongValue(Conversions.ToString(rs.Fields["Code"].Value));
			GlobalConstant.KP_CheckList(Code, Added ? 1 : 2, 1, CurrentUser);
			// MC1 (the modules list a master belongs to) is kept in its MasterHelp row.
			object MC1 = FieldValue(Master, "MC1");
			if (MC1 != null)
			{
				ADODB.Recordset rsHelp = GlobalConstant.KP_Query("Select count(*) as n From MasterHelp where Mastercode = ?", 1, Code);
				if (GlobalConstant.KP_LongValue(Conversions.ToString(rsHelp.Fields["n"].Value)) > 0)
					GlobalConstant.KP_Query("Update MasterHelp set MC1 = ? where Mastercode = ?", 1, MC1, Code);
				else
					GlobalConstant.KP_Query("Insert into MasterHelp (Mastercode, Mastertype, MC1) values (?,?,?)", 1, Code, MasterType, MC1);
			}
			// A batch or serial number structure keeps its component rows (up to the first one
			// with no component) in BatchStructure / SerialNumerStructure under its code.
			SaveGridStracture("BatchStructure", Code, FieldValue(Master, "udtItmBatchGridStracture") as udtGridStracture[]);
			SaveGridStracture("SerialNumerStructure", Code, FieldValue(Master, "udtItmSrNoGridStracture") as udtGridStracture[]);
			return Code;
		}
		private static void SaveGridStracture(string Table, long Code, udtGridStracture[] Rows)
		{
			if (Rows == null) return;
			GlobalConstant.KP_Query("Delete From " + Table + " where itemcode = ?", 1, Code);
			for (int i = 0; i < Rows.Length && !string.IsNullOrEmpty(Rows[i].Component); i++)
			{
				GlobalConstant.KP_Query("Insert into " + Table + " (itemcode, Srno, Component, ChrWidth, PadChr, Alignment) values (?,?,?,?,?,?)", 1, Code, i + 1, Rows[i].Component, Rows[i].ChrWidth, Rows[i].PadChr ?? "", Rows[i].Alignment ?? "");
			}
		}
		// The saved rows of a structure in Srno order, with one empty row after the last, the
		// shape the forms build and read back (0 to UBound - 1).
		private static udtGridStracture[] LoadGridStracture(string Table, long Code)
		{
			System.Collections.Generic.List<udtGridStracture> Rows = new System.Collections.Generic.List<udtGridStracture>();
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select * From " + Table + " where itemcode = ? order by Srno", 1, Code);
			while (!rs.EOF)
			{
				udtGridStracture Row = new udtGridStracture();
				Row.Component = Conversions.ToString(rs.Fields["Component"].Value is DBNull ? "" : rs.Fields["Component"].Value);
				Row.ChrWidth = GlobalConstant.KP_DoubleValue(Conversions.ToString(rs.Fields["ChrWidth"].Value is DBNull ? null : rs.Fields["ChrWidth"].Value));
				Row.PadChr = Conversions.ToString(rs.Fields["PadChr"].Value is DBNull ? "" : rs.Fields["PadChr"].Value);
				Row.Alignment = Conversions.ToString(rs.Fields["Alignment"].Value is DBNull ? "" : rs.Fields["Alignment"].Value);
				Rows.Add(Row);
				rs.MoveNext();
			}
			Rows.Add(new udtGridStracture());
			return Rows.ToArray();
		}
		public static udtItemBatchStracture LoadMasterBatchStrature(long MasterCode)
		{
			udtItemBatchStracture Result = new udtItemBatchStracture();
			Result.Code = MasterCode;
			Result.Name = GlobalConstant.C_MS.MasterCode2Name(MasterCode);
			Result.gridSetting = LoadGridStracture("BatchStructure", MasterCode);
			Result.udtItmBatchGridStracture = Result.gridSetting;
			return Result;
		}
		public static udtItemSrNumberStracture LoadMasterSrNumberStrature(long MasterCode)
		{
			udtItemSrNumberStracture Result = new udtItemSrNumberStracture();
			Result.Code = MasterCode;
			Result.Name = GlobalConstant.C_MS.MasterCode2Name(MasterCode);
			Result.gridSetting = LoadGridStracture("SerialNumerStructure", MasterCode);
			Result.udtItmSrNoGridStracture = Result.gridSetting;
			return Result;
		}

		// **Purpose            :Deletes a master (of MasterType when that is not 0) with its opening,
		//                       help, category, alias and tax detail rows
		public static void DeleteMaster(long MasterCode, long MasterType = 0)
		{
			if (MasterType != 0)
			{
				ADODB.Recordset rs = GlobalConstant.KP_Query("Select Code From Master1 where Code = ? and MasterType = ?", 1, MasterCode, MasterType);
				if (rs.EOF) return;
			}
			GlobalConstant.KP_Query("Delete From Master1 where Code = ?", 1, MasterCode);
			foreach (string Table in new string[] { "MasterOpening", "MasterHelp", "MasterCategory", "MasterMultiAlias", "MasterOptional", "MasterSTPTMultiTax", "MasterTDSConfig", "PartyItemCode", "ProcessBomMaster", "MultiCurrency" })
			{
				GlobalConstant.KP_Query("Delete From " + Table + " where " + (Table == "MultiCurrency" ? "Code" : "MasterCode") + " = ?", 1, MasterCode);
			}
		}

		private static object FieldValue(object Source, string Name)
		{
			FieldInfo Fld = Source.GetType().GetField(Name, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
			if (Fld != null) return Fld.GetValue(Source);
			PropertyInfo Prop = Source.GetType().GetProperty(Name, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
			return Prop == null ? null : Prop.GetValue(Source, null);
		}

		// The loaded master copied into this module's structure field by field (same names), so
		// the structure carries the values the configuration service read.
		private static object CopyByName(object Source, Type Target)
		{
			object Result = Activator.CreateInstance(Target);
			if (Source == null) return Result;
			foreach (FieldInfo Fld in Target.GetFields(BindingFlags.Public | BindingFlags.Instance))
			{
				object Value = FieldValue(Source, Fld.Name);
				if (Value == null || Information.IsDBNull(Value)) continue;
				Type T = Fld.FieldType;
				if (Value is string Blank && Blank.Length == 0 && T.IsPrimitive) continue;   // a blank text field leaves a number or flag at 0
				if (T.IsAssignableFrom(Value.GetType()))
					Fld.SetValue(Result, Value);
				else if (T.IsArray && Value is Array Items)
				{
					Array Copy = Array.CreateInstance(T.GetElementType(), Items.Length);
					for (int i = 0; i < Items.Length; i++) Copy.SetValue(CopyByName(Items.GetValue(i), T.GetElementType()), i);
					Fld.SetValue(Result, Copy);
				}
				else if (T.IsValueType && !T.IsPrimitive && !T.IsEnum && T != typeof(DateTime) && T != typeof(decimal))
					Fld.SetValue(Result, CopyByName(Value, T));
				else if (T != typeof(object))
					Fld.SetValue(Result, Conversions.ChangeType(Value, T));
			}
			return Result;
		}

		public static udtMasterItemGrp LoadItemGrpMaster(long MasterCode)
		{
			return (udtMasterItemGrp)CopyByName(MasterConfig.LoadItemGrpMaster(MasterCode), typeof(udtMasterItemGrp));
		}
		public static udtMasterMC LoadMCMaster(long MasterCode)
		{
			return (udtMasterMC)CopyByName(MasterConfig.LoadMCMaster(MasterCode), typeof(udtMasterMC));
		}
		public static udtMasterTaxCategory LoadTaxCategory(long MasterCode, DateTime Dated)
		{
			return (udtMasterTaxCategory)CopyByName(MasterConfig.LoadTaxCategory(MasterCode, Dated), typeof(udtMasterTaxCategory));
		}
		public static udtMasterAcc LoadAccMaster(long MasterCode, long ModVchCode = 0)
		{
			MasterConfig.udtMasterAcc Acc = MasterConfig.LoadAccMaster(MasterCode, ModVchCode);
			udtMasterAcc Master = (udtMasterAcc)CopyByName(Acc, typeof(udtMasterAcc));
			Master.udtAccBudgetTarget = (udtAccBudgetTarget)CopyByName(Acc.udtAccBudgetTarget, typeof(udtAccBudgetTarget));
			return Master;
		}
		public static udtMasterAcc LoadContactMaster(long MasterCode, long ModVchCode = 0)
		{
			return (udtMasterAcc)CopyByName(MasterConfig.LoadContactMaster(MasterCode, ModVchCode), typeof(udtMasterAcc));
		}
		public static udtMasterAccGrp LoadAccGrpMaster(long MasterCode)
		{
			return (udtMasterAccGrp)CopyByName(MasterConfig.LoadAccGrpMaster(MasterCode), typeof(udtMasterAccGrp));
		}
		public static udtMasterProcess LoadProcessMaster(long MasterCode)
		{
			return (udtMasterProcess)CopyByName(MasterConfig.LoadProcessMaster(MasterCode), typeof(udtMasterProcess));
		}
		// The process BOM with its kept rows that name an item as the work order reads them (udtMasterProcessBOMGridDetails):
		// each row of the BOM's master code, its quantity as the main quantity, its mode as a code (1 output, 2 input goods), its working area as a code (1 in-house, 2 outside job work, 3 open area),
		// and an empty row after the last, where the readers stop.
		public static udtMasterProcessBOM LoadProcessBOMMaster(long MasterCode, string FormID)
		{
			MasterConfig.udtMasterProcessBOM Bom = MasterConfig.LoadProcessBOMMaster(MasterCode, FormID);
			udtMasterProcessBOM Master = (udtMasterProcessBOM)CopyByName(Bom, typeof(udtMasterProcessBOM));
			System.Collections.Generic.List<udtMasterProcessBOMGrid> Rows = new System.Collections.Generic.List<udtMasterProcessBOMGrid>();
			foreach (MasterConfig.udtGridDetailsRow R in Bom.udtGridDetails)
			{
				if (R.ItemCode == 0) continue;
				udtMasterProcessBOMGrid Row = (udtMasterProcessBOMGrid)CopyByName(R, typeof(udtMasterProcessBOMGrid));
				Row.MasterCode = MasterCode; Row.MainQty = R.Qty; Row.MC = (long)Conversion.Val(R.MC);
				Row.ModeTypeCode = Array.IndexOf(new string[] { "Output Goods", "Input Goods" }, R.ModeType) + 1;
				Row.WorkAreaCode = Array.IndexOf(new string[] { "In-house", "OS.Job Work", "Open Area" }, R.WorkArea) + 1;
				Rows.Add(Row);
			}
			Rows.Add(new udtMasterProcessBOMGrid());
			Master.udtMasterProcessBOMGridDetails = Rows.ToArray();
			return Master;
		}
		// The item as the item service loads it (its name, with rates for the party, voucher type
		// and date, price list); the one-argument form loads it for a sale (voucher type 9).
		public static udtMasterItem LoadItemMaster(long MasterCode, string ItemName = "", bool LoadRate = false, long Party = 0, long VchType = GlobalConstant.SALE, DateTime VchDate = default(DateTime), int MultiPriceItemList = 0)
		{
			return (udtMasterItem)CopyByName(NewMasterService.LoadItemMaster(MasterCode, ref ItemName, ref LoadRate, ref Party, ref VchType, ref VchDate, ref MultiPriceItemList), typeof(udtMasterItem));
		}

		// **Purpose            :Reloads the inventory configuration into GlobalConstant.ConfInventoryVij
		public static udtConfigInventory LoadConfigInventry(int ConfigType = 1)
		{
			GlobalConstant.ConfInventoryVij = GlobalConstant.c_config.LoadConfigInventory();
			return default(udtConfigInventory);
		}
			// **Purpose            :The finished goods tracked on the pending vouchers (a comma list of
		//                       voucher codes) as item lines: each TrackFinishGoods row gives its
		//                       item and the quantities (v1, v2, v3) summed over its SrNo. The
		//                       working bin and consolidation tables are emptied first.
		public static TranSaleVchHeaderDetails LoadPendingSaleInvVch_ref_TrackFinishGoods(string PencingVchCode, long Vchtype = 0, long CurrentVchcode = 0, long AgainstRefType = 5, string PenSrno = "", string PenRefCode = "", string ParaSrno = "")
		{
			GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchBinItem ");
			GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  PendingConsolidateItem ");
			TranSaleVchHeaderDetails UdtInfo = new TranSaleVchHeaderDetails();
			UdtInfo.GridInfo = new TranInvBodyDetails[1000];
			UdtInfo.GridInfoConsumed = new TranInvBodyDetails[1000];
			UdtInfo.udtTranInvItemRef = null;
			string Codes = "";
			foreach (string Part in Strings.Split(PencingVchCode, ","))
			{
				long Code;
				if (Strings.Trim(Part).Length == 0) continue;
				if (!long.TryParse(Strings.Trim(Part), out Code)) throw new ArgumentException("Invalid voucher code list.", "PencingVchCode");
				Codes += (Codes.Length > 0 ? "," : "") + Conversions.ToString(Code);
			}
			int QueryType = 1;
			string QryString = "select * from TrackFinishGoods where vchcode in ( " + Codes + ") ";
			ADODB.Recordset rsRows = GlobalConstant.C_EQ.RunSqlQueryReturn(ref QryString, ref QueryType);
			int n = 0;
			while (!rsRows.EOF && n < UdtInfo.GridInfo.Length)
			{
				ADODB.Recordset rsSum = GlobalConstant.KP_Query("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where Srno = ?", 1, rsRows.Fields["Srno"].Value);
				UdtInfo.udtTranInvItemRef = new object[1];
				UdtInfo.GridInfo[n].SrNo = GlobalConstant.KP_LongValue(Conversions.ToString(rsRows.Fields["SrNo"].Value));
				UdtInfo.GridInfo[n].ItemCode = GlobalConstant.KP_LongValue(Conversions.ToString(rsRows.Fields["ItemCode"].Value));
				UdtInfo.GridInfo[n].ItemName = GlobalConstant.C_MS.MasterCode2Name(rsRows.Fields["ItemCode"].Value);
				UdtInfo.GridInfo[n].MainQty = GlobalConstant.KP_DoubleValue(Conversions.ToString(rsSum.Fields["mqty"].Value));
				UdtInfo.GridInfo[n].AltQty = GlobalConstant.KP_DoubleValue(Conversions.ToString(rsSum.Fields["aqty"].Value));
				UdtInfo.GridInfo[n].SubQty = GlobalConstant.KP_DoubleValue(Conversions.ToString(rsSum.Fields["sqty"].Value));
				n++;
				rsRows.MoveNext();
			}
			return UdtInfo;
		}
			// **Purpose            :True when the master is blocked (MasterHelp.BlockMaster) for the
		//                       voucher type, i.e. the type is in its blocked list (BlockVchType,
		//                       comma separated codes); BlockMasterRemark gives the block note
		public static bool BlockMasterYesNo(long MasterCode, long Vchtype)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select BlockMaster, BlockVchType From MasterHelp where Mastercode = ?", 1, MasterCode);
			if (rs.EOF || Information.IsDBNull(rs.Fields["BlockMaster"].Value) || !Conversions.ToBoolean(rs.Fields["BlockMaster"].Value)) return false;
			foreach (string Code in Strings.Split(Conversions.ToString(rs.Fields["BlockVchType"].Value), ","))
			{
				if (Strings.Trim(Code) == Conversions.ToString(Vchtype)) return true;
			}
			return false;
		}
		public static string BlockMasterRemark(long MasterCode, long Vchtype)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select BlockNotes From MasterHelp where Mastercode = ?", 1, MasterCode);
			return rs.EOF || Information.IsDBNull(rs.Fields["BlockNotes"].Value) ? "" : Conversions.ToString(rs.Fields["BlockNotes"].Value);
		}

		// **Purpose            :The Dr/Cr side ("D" or "C") of an account group: the group's chain
		//                       up to its primary group decides; assets, expenses and purchase are
		//                       debit, capital, liabilities, loans, income and sale credit
		public static string MasterAccGrpNature(string DatabaseFullPath, string GroupName, int MastType)
		{
			long SubType = 0;
			long Code = GlobalConstant.C_MS.MasterName2Code(GroupName, MastType, ref SubType);
			for (int Depth = 0; Depth < 30 && Code > 0; Depth++)
			{
				switch (Code)
				{
					case 102: case 104: case 105: case 107: case 110: case 122: case 123: case 126:
						return "D";
					case 101: case 103: case 106: case 108: case 124: case 125: case 127:
						return "C";
				}
				ADODB.Recordset rs = GlobalConstant.KP_Query("Select ParentGrp From Master1 where Code = ?", 1, Code);
				Code = rs.EOF ? 0 : GlobalConstant.KP_LongValue(Conversions.ToString(rs.Fields["ParentGrp"].Value));
			}
			return "D";
		}

		// **Purpose            :Where an account group's optional fields come from, its stored choice
		//                       (0 the common account configuration, 1 none, 2 the group's own)
		public static int MasterAccGrpOptional(string DatabaseFullPath, string GroupName, int MastType)
		{
			long SubType = 0;
			object Group = MasterConfig.LoadAccGrpMaster(GlobalConstant.C_MS.MasterName2Code(GroupName, MastType, ref SubType));
			return Conversions.ToInteger(FieldValue(Group, "OptionalFldOption") ?? 0);
		}

		// **Purpose            :True when the item already has the serial number in a saved voucher
		//                       (of that voucher type when given), other than the line itself
		//                       (Vchcode and its item serial ItemGridSrno)
		public static bool IsSerialDuplicate(string SerialNo, long Vchcode, long VchType, long ItemCode, long ItemGridSrno)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select count(*) as n From ItemSerialNumer where ItemCode = ? and SerialNo = ? and (? = 0 or VchType = ?) and not (vchcode = ? and VchItemSN = ?)", 1, ItemCode, SerialNo ?? "", VchType, VchType, Vchcode, ItemGridSrno);
			return !rs.EOF && GlobalConstant.KP_LongValue(Conversions.ToString(rs.Fields["n"].Value)) > 0;
		}
			// A master group's own optional field layout (its Configuration2 rows), as LoadConfigMastOptFld reads it.
		public static udtConfigMasterOpFld[] udtConfigOptFld_MasterConfig = new udtConfigMasterOpFld[21];

		// **Purpose            :Saves one optional field row of a master's layout in Configuration2,
		//                       the table of the common layouts (V1 its
		//                       serial, V2 decimals, V3 field count, T1 maintain data, T2 name, T3
		//                       type), replacing the row of that serial; a row without a serial
		//                       (an empty ConfigDetails) removes the master's whole layout
		public static void SaveConfiguration(ConfigDetails Detail, long MasterCode)
		{
			if (Detail.V1 == 0)
			{
				GlobalConstant.KP_Query("Delete From Configuration2 where MasterCode = ?", 1, MasterCode);
				return;
			}
			GlobalConstant.KP_Query("Delete From Configuration2 where MasterCode = ? and V1 = ?", 1, MasterCode, Detail.V1);
			GlobalConstant.KP_Query("Insert into Configuration2 (MasterCode, MasterType, T1, T2, T3, V1, V2, V3) values (?,?,?,?,?,?,?,?)", 1, MasterCode,
				GlobalConstant.KP_LongValue(Conversions.ToString(Detail.MasterType)), Detail.T1 ?? "", Detail.T2 ?? "", Detail.T3 ?? "", Detail.V1, Detail.V2, Detail.V3);
		}

		// **Purpose            :Loads the optional field layout of a master: 101 to 104 (account,
		//                       item, material centre, contact) refresh the common configurations;
		//                       a group code fills udtConfigOptFld_MasterConfig from its Configuration2 rows
		public static void LoadConfigMastOptFld(long MasterCode)
		{
			switch (MasterCode)
			{
				case 101: GlobalConstant.ConfAccMasterOpnFldVij = GlobalConstant.c_config.LoadConfigMasterAccountOpnFld(); return;
				case 102: GlobalConstant.ConfItmMasterOpnFldVij = GlobalConstant.c_config.LoadConfigMasterItemOpnFld(); return;
				case 103: GlobalConstant.ConfMCMasterOpnFldVij = GlobalConstant.c_config.LoadConfigMasterMCOpnFld(); return;
				case 104: GlobalConstant.ConfContactMasterOpnFldVij = GlobalConstant.c_config.LoadConfigMasterContactOpnFld(); return;
			}
			udtConfigOptFld_MasterConfig = new udtConfigMasterOpFld[21];
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select * From Configuration2 where MasterCode = ? and V1 > 0 order by V1", 1, MasterCode);
			for (int i = 0; !rs.EOF && i < udtConfigOptFld_MasterConfig.Length; i++)
			{
				udtConfigOptFld_MasterConfig[i] = (udtConfigMasterOpFld)MasterRowIO.Fill(new udtConfigMasterOpFld(), rs, "MasterCode=MasterCode,MasterType=MasterType,SrNo=V1,Deci=V2,NoofOptFld=V3,MaitainData=T1,Name=T2,Type=T3");
				rs.MoveNext();
			}
		}

		// **Purpose            :A sale/purchase type's account choice as its list text (the
		//                       positions of the type form's list)
		public static string MasterConstant2StringSTPTType(long AccInfo)
		{
			string[] Texts = { "Fixed Account", "Specify in Voucher", "Tax % Wise" };
			return AccInfo >= 0 && AccInfo < Texts.Length ? Texts[AccInfo] : "";
		}

		// **Purpose            :How many material centres the company has
		public static long GetMCCount()
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select count(*) as n From Master1 where MasterType = ?", 1, GlobalConstant.ConstMasterMC);
			return rs.EOF ? 0 : GlobalConstant.KP_LongValue(Conversions.ToString(rs.Fields["n"].Value));
		}
			// The Master1 row of a code, and a column of it as text or number ("" / 0 when the row or
		// the column is missing or empty).
		private static ADODB.Recordset MasterRow(long MasterCode)
		{
			return GlobalConstant.KP_Query("Select * From Master1 where Code = ?", 1, MasterCode);
		}
		private static string RowText(ADODB.Recordset rs, string Column)
		{
			if (rs.EOF) return "";
			ADODB.Field F = MasterColumn(rs, Column);
			return ReferenceEquals(F, null) || Information.IsDBNull(F.Value) ? "" : Conversions.ToString(F.Value);
		}
		private static double RowNumber(ADODB.Recordset rs, string Column)
		{
			return GlobalConstant.KP_DoubleValue(RowText(rs, Column));
		}

		// **Purpose            :An account category group (113): Name, ParentGrp the group it is
		//                       under, B1 primary, as its form saves it
		public static udtMasterAccCateGrp LoadAccCateGrpMaster(long MasterCode)
		{
			ADODB.Recordset rs = MasterRow(MasterCode);
			udtMasterAccCateGrp M = new udtMasterAccCateGrp();
			M.MasterCode = MasterCode;
			M.Name = RowText(rs, "Name");
			M.UnderGrp = Conversions.ToString((long)RowNumber(rs, "ParentGrp"));
			M.PrimaryGrp = RowNumber(rs, "B1") != 0;
			return M;
		}
		// **Purpose            :A unit conversion (16): V1 main unit, V2 sub unit, V3 factor
		public static udtMasterUnitConver LoadUnitConverMaster(long MasterCode)
		{
			ADODB.Recordset rs = MasterRow(MasterCode);
			udtMasterUnitConver M = new udtMasterUnitConver();
			M.MasterCode = MasterCode;
			M.Name = RowText(rs, "Name");
			M.MainUnit = (long)RowNumber(rs, "V1");
			M.SubUnit = (long)RowNumber(rs, "V2");
			M.ConFactor = RowNumber(rs, "V3");
			return M;
		}
		// **Purpose            :A port code (212): ParentGrp its group, V1 the state, T1 to T4 the
		//                       address, T5 place, T6 pin code
		public static udtMasterPortCode LoadPortCodeMaster(long MasterCode)
		{
			ADODB.Recordset rs = MasterRow(MasterCode);
			udtMasterPortCode M = new udtMasterPortCode();
			M.MasterCode = MasterCode;
			M.Name = RowText(rs, "Name");
			M.AliasName = RowText(rs, "Alias");
			M.PrintName = RowText(rs, "PrintName");
			M.Group = Conversions.ToString((long)RowNumber(rs, "ParentGrp"));
			M.State = Conversions.ToString((long)RowNumber(rs, "V1"));
			M.Add1 = RowText(rs, "T1"); M.Add2 = RowText(rs, "T2"); M.Add3 = RowText(rs, "T3"); M.Add4 = RowText(rs, "T4");
			M.Place = RowText(rs, "T5");
			M.Pincode = RowText(rs, "T6");
			return M;
		}
		// **Purpose            :A print format (105/106): V1 its voucher type, T1 to T5 the copy
		//                       titles, V45 the edition, DefGrp and T100 as saved
		public static udtMasterPrintFormat LoadPrintFormat(long MasterCode)
		{
			ADODB.Recordset rs = MasterRow(MasterCode);
			udtMasterPrintFormat M = new udtMasterPrintFormat();
			M.MasterCode = MasterCode;
			M.SeriesID = MasterCode;
			M.Name = RowText(rs, "Name");
			M.AliasName = RowText(rs, "Alias");
			M.PrintName = RowText(rs, "PrintName");
			M.Vchtype = (long)RowNumber(rs, "V1");
			M.CopyTitle1 = RowText(rs, "T1"); M.CopyTitle2 = RowText(rs, "T2"); M.CopyTitle3 = RowText(rs, "T3");
			M.CopyTitle4 = RowText(rs, "T4"); M.CopyTitle5 = RowText(rs, "T5");
			M.EditionVer = RowNumber(rs, "V45");
			M.DefGrp = RowNumber(rs, "DefGrp");
			M.T100 = RowText(rs, "T100");
			return M;
		}

		// True when some item reference opened (its method 1 row) under the given conditions still
		// has quantity pending: its VchItemRef rows, other than those of the voucher being edited,
		// do not sum to zero (the pending test the pending-order pickers use).
		private static bool HasPendingItemRef(long CurrentVchCode, string Filter, params object[] Values)
		{
			System.Collections.Generic.List<object> Args = new System.Collections.Generic.List<object> { CurrentVchCode, CurrentVchCode };
			Args.AddRange(Values);
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select count(*) as n From VchItemRef as r where r.method = 1 and r.vchcode <> ? and (Select sum(a.MainQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) <> 0" + Filter, 1, Args.ToArray());
			return !rs.EOF && GlobalConstant.KP_LongValue(Conversions.ToString(rs.Fields["n"].Value)) > 0;
		}
		// **Purpose            :Pending indents / transfers of a material centre under the adjust
		//                       rectype (and of the party when one is given)
		public static bool CheckPendingIndent(long MCCode, long VchType, long CurrentVchCode, long AdjRecType, long Party = 0)
		{
			return Party == 0 ? HasPendingItemRef(CurrentVchCode, " and r.MCCode = ? and r.rectype = ?", MCCode, AdjRecType)
				: HasPendingItemRef(CurrentVchCode, " and r.MCCode = ? and r.rectype = ? and r.PartyCode = ?", MCCode, AdjRecType, Party);
		}
		// **Purpose            :Pending production orders of a material centre
		public static bool CheckPendingProductionOrder(long MCCode, long VchType, long CurrentVchCode)
		{
			return HasPendingItemRef(CurrentVchCode, " and r.MCCode = ?", MCCode);
		}
		// **Purpose            :Pending quotations / orders of a party under the adjust rectype,
		//                       opened on or before the voucher date
		public static bool CheckPendingQuation(long Party, long VchType, long CurrentVchCode, long MCCode, DateTime VchDate, long AdjRecType)
		{
			return HasPendingItemRef(CurrentVchCode, " and r.PartyCode = ? and r.rectype = ? and r.Dated <= ?", Party, AdjRecType, VchDate.Date);
		}

		// **Purpose            :True (with the message) when the quantity adjusted against a
		//                       reference is more than is pending on it: the main, alternate or sub
		//                       quantity beyond what its rows in other vouchers leave open (the
		//                       form's own working rows, FormID, are not among the saved rows)
		public static bool CheckVchAdjQty_Excess(ref string Msg, double MQty, double AQty, double SQty, long VchCode, string RefCode, DateTime Dated, string FormID = "")
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select sum(MainQty) as mq, sum(AltQty) as aq, sum(SubQty) as sq, max(Refno) as rn From VchItemRef where refcode = ? and vchcode <> ?", 1, RefCode, VchCode);
			if (rs.EOF) return false;
			double[] Pending = { Math.Abs(Val(rs.Fields["mq"].Value)), Math.Abs(Val(rs.Fields["aq"].Value)), Math.Abs(Val(rs.Fields["sq"].Value)) };
			double[] Adjusted = { Math.Abs(MQty), Math.Abs(AQty), Math.Abs(SQty) };
			for (int i = 0; i < 3; i++)
			{
				if (Adjusted[i] - Pending[i] > 0.0000001)
				{
					Msg = "Excess Quantity Adjusted in Ref. No. " + Conversions.ToString(rs.Fields["rn"].Value is DBNull ? RefCode : rs.Fields["rn"].Value) + " , Pending : " + GlobalConstant.KPQuantityFormat(Pending[i], 2);
					return true;
				}
			}
			return false;
		}
		// **Purpose            :True (with the message) when the reference was opened for another
		//                       party or material centre than the voucher's
		public static bool CheckVchAdjRefMC_Match(ref string Msg, long PartyCode, long MCCode, long VchCode, string RefCode)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select PartyCode, MCCode, Refno From VchItemRef where refcode = ? and method = 1 and vchcode <> ?", 1, RefCode, VchCode);
			if (rs.EOF) return false;
			bool OtherParty = Val(rs.Fields["PartyCode"].Value) != PartyCode;
			bool OtherMC = Val(rs.Fields["MCCode"].Value) != MCCode;
			if (!OtherParty && !OtherMC) return false;
			Msg = "Ref. No. " + Conversions.ToString(rs.Fields["Refno"].Value is DBNull ? RefCode : rs.Fields["Refno"].Value) + " belongs to another " + (OtherParty ? "Party" : "Material Centre");
			return true;
		}
		// **Purpose            :True (with the message) when the party already has a reference of
		//                       this number for the item in another voucher
		public static bool CheckMIRec_RefDuplicate(ref string Msg, long PartyCode, long ItemCode, string RefNo, long VchCode, long RecType = 0)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select count(*) as n From VchItemRef where method = 1 and PartyCode = ? and ItemCode = ? and Refno = ? and vchcode <> ?", 1, PartyCode, ItemCode, RefNo, VchCode);
			if (rs.EOF || Val(rs.Fields["n"].Value) == 0) return false;
			Msg = "Duplicate Ref No : " + RefNo;
			return true;
		}
		private static double Val(object Value)
		{
			return Information.IsDBNull(Value) || Value == null ? 0 : Conversions.ToDouble(Value);
		}

		// **Purpose            :True when a new bill reference number of the account is already a
		//                       reference of that account (an opening one or another voucher's)
		public static bool CheckNew_RefDuplicate(long AccountCode, string RefNo, long VchCode)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select count(*) as n From MasterOpening where MasterCode = ? and refno = ? and Vchcode <> ?", 1, AccountCode, RefNo, VchCode);
			return !rs.EOF && Val(rs.Fields["n"].Value) > 0;
		}
		// **Purpose            :True when a batch number (Kind 1, of the same item) or a barcode
		//                       (Kind 2, of any item) is already in another voucher; while a line is
		//                       typed (not AtSave) the other lines of the form (FormID) count too
		public static bool CheckBCNBatchDuplicate(string Value, long Kind, long VchCode, bool AtSave, long ItemCode, long ItemSrno, string FormID)
		{
			string Column = Kind == 1 ? "BatchNo" : "BCN";
			string ItemFilter = Kind == 1 ? " and ItemCode = " + Conversions.ToString(ItemCode) : "";
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select count(*) as n From VchItemParameterDetails where " + Column + " = ? and VchCode <> ?" + ItemFilter, 1, Value ?? "", VchCode);
			if (!rs.EOF && Val(rs.Fields["n"].Value) > 0) return true;
			if (AtSave || string.IsNullOrEmpty(FormID)) return false;
			ADODB.Connection Conn = GlobalConntion.KP_Tmp_Conn;
			if (Conn.State == 0) Conn.Open();
			ADODB.Command Cmd = new ADODB.Command();
			Cmd.ActiveConnection = Conn;
			Cmd.CommandText = "Select count(*) as n From VchItemParameterDetails where FormID = ? and " + Column + " = ? and ItemSrno <> ?" + ItemFilter;
			foreach (object V in new object[] { FormID, Value ?? "", ItemSrno })
				Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, V));
			rs = Cmd.Execute();
			return !rs.EOF && Val(rs.Fields["n"].Value) > 0;
		}

		// **Purpose            :Saves an inventory voucher (as SaveInvVoucher) with its consumed lines
		//                       and its other fields (OFld as VchOtherInfo OP1 up) and gives its code
		public static long SaveInvTransaction2(TranSaleVchHeaderDetails vchData, long InventryVchtype, IProgress<int> Progress, long VchCode, string FormID)
		{
			InventryVoucherUDT Udt = new InventryVoucherUDT();
			VchCode = Udt.SaveInvVoucher(vchData, InventryVchtype, Progress, VchCode, FormID, DateTime.MinValue, false, false);
			Udt.SaveInvVoucherConsumed(vchData, InventryVchtype, VchCode);
			GlobalConstant.KP_Query("Delete From VchOtherInfo where vchcode = ?", 1, VchCode);
			string[] O = vchData.OFld ?? new string[0];
			object[] Values = new object[21];
			Values[0] = VchCode;
			for (int i = 0; i < 20; i++) Values[i + 1] = i < O.Length ? O[i] ?? "" : "";
			GlobalConstant.KP_Query("Insert into VchOtherInfo (vchcode,OP1,OP2,OP3,OP4,OP5,OP6,OP7,OP8,OP9,OP10,OP11,OP12,OP13,OP14,OP15,OP16,OP17,OP18,OP19,OP20) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", 1, Values);
			return VchCode;
		}

		// **Purpose            :The miscellaneous settings of a settings kind. Of them the forms read
		//                       only the clear/append bill reference setting, which is the account
		//                       configuration's; the second set carries none.
		public static udtConfigMisc3 LoadConfigMiscInfo3(long ConfigType)
		{
			udtConfigMisc3 Misc = new udtConfigMisc3();
			Misc.MaintainClearAppendReference = GlobalConstant.c_config.LoadConfigAccount().udtAccountBillByBillConfigDet.MaintainClearAppendReference;
			return Misc;
		}
		public static udtConfigMisc2 LoadConfigMiscInfo2(long ConfigType)
		{
			return new udtConfigMisc2();
		}

		// **Purpose            :The list kind of a master type (the reverse of MasterString2Constant),
		//                       "" when no list kind has that type
		public static string MasterConstant2String(string MasterType)
		{
			long Type = GlobalConstant.KP_LongValue(MasterType);
			foreach (System.Collections.Generic.KeyValuePair<string, int> Kind in GlobalConstant.ListKindType)
			{
				if (Kind.Value == Type) return Kind.Key;
			}
			return "";
		}

		// **Purpose            :The quantities still pending on the references (PenRefCode, a comma
		//                       list of refcodes) as item lines: each reference's item, material
		//                       centre and voucher come from its opening (method 1) row, the rest
		//                       (units, prices, taxes) from the line of that voucher its ItemSrno
		//                       names, and the quantities are what its rows outside the current voucher leave open.
		public static TranSaleVchHeaderDetails LoadPendingSaleInvVch_ref_Others(string PencingVchCode, long Vchtype = 0, long CurrentVchcode = 0, long AgainstRefType = 5, string PenSrno = "", string PenRefCode = "", string ParaSrno = "", string FormID = "")
		{
			TranSaleVchHeaderDetails UdtInfo = new TranSaleVchHeaderDetails();
			System.Collections.Generic.List<TranInvBodyDetails> Lines = new System.Collections.Generic.List<TranInvBodyDetails>();
			foreach (string Part in Strings.Split(PenRefCode ?? "", ","))
			{
				long RefCode;
				if (!long.TryParse(Strings.Trim(Part), out RefCode) || RefCode < 0) continue;
				ADODB.Recordset rsRef = GlobalConstant.KP_Query("Select * From VchItemRef where refcode = ? and method = 1", 1, RefCode);
				ADODB.Recordset rsQty = GlobalConstant.KP_Query("Select sum(MainQty) as mq, sum(AltQty) as aq, sum(SubQty) as sq From VchItemRef where refcode = ? and vchcode <> ?", 1, RefCode, CurrentVchcode);
				if (rsRef.EOF || rsQty.EOF || Val(rsQty.Fields["mq"].Value) == 0) continue;
				TranInvBodyDetails[] Src = null;
				new InventryVoucherUDT().LoadInvVoucherLines((long)Val(rsRef.Fields["vchcode"].Value), ref Src);
				TranInvBodyDetails Line = Array.Find(Src, l => l.ItemCode != 0 && l.SrNo == (long)Val(rsRef.Fields["ItemSrno"].Value));
				Line.SrNo = Lines.Count + 1;
				Line.ItemCode = (long)Val(rsRef.Fields["ItemCode"].Value);
				Line.ItemName = GlobalConstant.C_MS.MasterCode2Name(Line.ItemCode);
				Line.MatCentCode = (long)Val(rsRef.Fields["MCCode"].Value);
				Line.MatCentName = GlobalConstant.C_MS.MasterCode2Name(Line.MatCentCode);
				Line.VchCode = (long)Val(rsRef.Fields["vchcode"].Value);
				Line.Vchno = Conversions.ToString(rsRef.Fields["vchno"].Value is DBNull ? "" : rsRef.Fields["vchno"].Value);
				Line.MainQty = Math.Abs(Val(rsQty.Fields["mq"].Value));
				Line.AltQty = Math.Abs(Val(rsQty.Fields["aq"].Value));
				Line.SubQty = Math.Abs(Val(rsQty.Fields["sq"].Value));
				Line.NetAmt = Line.AmtBeforeTax = Line.MainQty * Line.NetPriceMU; Line.TaxAmt = 0; // untaxed: the form works the taxes out again for the pending quantity
				Lines.Add(Line);
			}
			UdtInfo.GridInfo = new TranInvBodyDetails[Math.Max(Lines.Count, 1000)];
			Lines.CopyTo(UdtInfo.GridInfo);
			if (Lines.Count > 0) { TranSaleVchHeaderDetails Src = new InventryVoucherUDT().LoadInvVoucher(Lines[0].VchCode); UdtInfo.SalePurType = Src.SalePurType; UdtInfo.MatCent = Src.MatCent; }
			return UdtInfo;
		}
	}
}
