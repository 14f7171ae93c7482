using System;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: MasterService
	// Description		: Lookups between master names and codes (Master1 and the parameter,
	//					  blend and user tables), master flags, and the stock and account balances
	//					  that the voucher screens read. The shared instance is GlobalConstant.C_MS.
	public partial class MasterService
	{
		public enum MasterType
		{
			Account = 2,
			Item = 6,
			ItemMaster = 6,
			BillSundry = 9,
			Sale_Type = 13,
			Purchase_Type = 14,
			BOMMaster = 15
		}

		public enum MasterNames
		{
			Process = 206
		}

		// Batch date format setting: 0 shows full dates (dd-MM-yyyy)
		public enum enmPriceFormat
		{
			PriceFormat = 0
		}

		public struct udtStkBalance
		{
			public double StkBalance;
			public string StkBalanceString;
			public double MainStkBalance;
			public double AltStkBalance;
			public double SubStkBalance;
		}

		public struct udtStkBalanceBudle
		{
			public double StkBalance;
			public string StkBalanceString;
			public double MainStkBalance;
		}

		public struct udtParameterStkBalance
		{
			public double StkBalance;
			public string StkBalanceString;
			public double MainStkBalance;
			public double AltStkBalance;
			public double SubStkBalance;
		}

		public struct udtBinStkBalance
		{
			public double StkBalance;
			public string StkBalanceString;
		}

		public struct udtAccBalance
		{
			public double AccountBalance;
			public double AccountCurrencyBalance;
			public double NetSaleBalance;
		}

		public struct udtDiscountMarkupAccounts
		{
			public string[] AccountHeadPost;
		}

		public struct udtVchSetting
		{
			public string VchNo;
			public long AutoVchNo;
		}

		public struct udtTDSTCSConfig
		{
			public double TDSWithPANPer;
			public double TDSWithoutPANPer;
		}

		public struct udtItemCriticalLevel
		{
			public double MinQty;
			public double MaxQty;
			public double ReOrdQty;
		}

		// Prefix the screens put before a code stored in a text column (parameters, optional
		// fields), e.g. "@#@#@#12".
		private const string CodePrefix = "@#@#@#";

		// **Purpose            :Runs a select on the company database and returns its rows
		private ADODB.Recordset Rs(string SqlStr)
		{
			int QType = 1;
			return GlobalConstant.C_EQ.RunSqlQueryReturn(ref SqlStr, ref QType);
		}

		// **Purpose            :Runs an action query on the company database
		private void Exec(string SqlStr)
		{
			int QType = 1;
			int Refresh = 0;
			string Err = "";
			GlobalConstant.C_EQ.RunSqlQueryExecute(ref SqlStr, ref QType, ref Refresh, ref Err);
		}

		// **Purpose            :First column of the first row, or Nothing when there is no row
		private object First(string SqlStr)
		{
			ADODB.Recordset mrecord = Rs(SqlStr);
			if (mrecord == null || mrecord.EOF)
			{
				return null;
			}
			return mrecord.Fields[0].Value;
		}

		private static bool IsNothing(object Value)
		{
			return Value == null || Information.IsDBNull(Value);
		}

		// A null or DBNull value counts as 0; text is read as VB's Val reads it.
		private static double Num(object Value)
		{
			if (IsNothing(Value))
			{
				return 0;
			}
			if (Value is string)
			{
				return Conversion.Val((string)Value);
			}
			return Conversions.ToDouble(Value);
		}

		private static long Lng(object Value)
		{
			return checked((long)Math.Round(Num(Value)));
		}

		private static string Str(object Value)
		{
			return IsNothing(Value) ? "" : Conversions.ToString(Value);
		}

		private static bool Flag(object Value)
		{
			return !IsNothing(Value) && Num(Value) != 0;
		}

		private static string Dt(object Dated)
		{
			DateTime d = AnyDate(Dated);
			return MasterStuctures.KP_DateQry(ref d, 0);
		}

		// **Purpose            :Master code of a name within a master type
		// **Arguments          :Name, master type (0 = any type), and (when not 0) the V1 the row
		//                       must carry: the voucher type of a series (21) or print format (105)
		// **Return value       :Code, or 0 when there is no such master
		public long MasterName2Code(string P_MastName, [Optional, DefaultParameterValue(0)] int P_MastType, [Optional, DefaultParameterValue(0L)] ref long SubType)
		{
			string MQry = "Select Code From Master1 where Name = " + "'" + P_MastName + "'";
			if (P_MastType != 0)
			{
				MQry += " and MasterType = " + Conversions.ToString(P_MastType);
			}
			if (SubType != 0)
			{
				MQry += " and V1 = " + Conversions.ToString(SubType);
			}
			return Lng(First(MQry));
		}

		public string MasterCode2Name(object P_MastCode)
		{
			return Str(First("Select Name From Master1 where Code = " + Conversions.ToString(Lng(P_MastCode))));
		}

		public string MasterCode2Alias(object P_MastCode)
		{
			return Str(First("Select Alias From Master1 where Code = " + Conversions.ToString(Lng(P_MastCode))));
		}

		// **Purpose            :Name of the master that already carries this alias in the type, its
		//                       own or one of its multiple aliases (an item's barcodes, MasterMultiAlias)
		public string MasterAlias2Name(string P_Alias, int P_MastType, long SubType = 0)
		{
			string MQry = "Select Name From Master1 where Alias = " + "'" + P_Alias + "'" + " and MasterType = " + Conversions.ToString(P_MastType);
			if (SubType != 0)
			{
				MQry += " and V1 = " + Conversions.ToString(SubType);
			}
			string Name = Str(First(MQry));
			if (Name.Length > 0) return Name;
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select m.Name From MasterMultiAlias a inner join Master1 m on m.Code = a.MasterCode where a.Name = ? and m.MasterType = ?", 1, P_Alias.Replace("''", "'"), P_MastType);
			return rs.EOF ? "" : Str(rs.Fields["Name"].Value);
		}

		public long MasterCode2ParGrpCode(object P_MastCode)
		{
			return Lng(First("Select ParentGrp From Master1 where Code = " + Conversions.ToString(Lng(P_MastCode))));
		}

		// **Purpose            :True when the master is marked deactivated (b44)
		public bool IsMasterDeactivate(object P_MastCode)
		{
			return Flag(First("Select b44 From Master1 where Code = " + Conversions.ToString(Lng(P_MastCode))));
		}

		// **Purpose            :Series code from its name within a voucher type
		public long MasterSeriesName2Code(string P_SeriesName, int P_VchType)
		{
			long SubType = P_VchType;
			return MasterName2Code(P_SeriesName, (int)GlobalConstant.MasterType.Voucher_Series, ref SubType);
		}

		// **Purpose            :Code of a series or print format from "TAG-Name", where TAG is
		//                       the alias the series tree shows, e.g. "SV-Cash"
		public long MasterSeriesIDName2Code(string P_IDName, int P_MastType)
		{
			string Tag = P_IDName;
			string Name = "";
			int Pos = Strings.InStr(P_IDName, "-");
			if (Pos > 0)
			{
				Tag = Strings.Left(P_IDName, Pos - 1);
				Name = Strings.Mid(P_IDName, Pos + 1);
			}
			return Lng(First("Select Code From Master1 where MasterType = " + Conversions.ToString(P_MastType) + " and Alias = " + "'" + Tag + "'" + " and Name = " + "'" + Name + "'"));
		}

		// **Purpose            :A bill-of-material (15) or process BOM (208) by name or alias
		public long MasterBOMName2Code(string P_BOMName, int P_MastType = 0)
		{
			string TypeCond = P_MastType == 0 ? "MasterType in (" + Conversions.ToString(GlobalConstant.ConstMasterBOM) + "," + Conversions.ToString(GlobalConstant.ConstMasterProcessBOM) + ")" : "MasterType = " + Conversions.ToString(P_MastType);
			string Key = "'" + P_BOMName + "'";
			return Lng(First("Select Code From Master1 where " + TypeCond + " and (Name = " + Key + " or Alias = " + Key + ")"));
		}

		// **Purpose            :As above, the voucher forms' form: P_MastType (0 for either kind) comes back as the
		//                       BOM's master type (15 a BOM, 208 a process BOM), 0 when none has the name
		public long MasterBOMName2Code(string P_BOMName, ref long P_MastType)
		{
			long Code = MasterBOMName2Code(P_BOMName, checked((int)P_MastType));
			P_MastType = Code == 0 ? 0 : Lng(Value("Select MasterType From Master1 where Code = ?", Code));
			return Code;
		}

		// **Purpose            :A blend master header (BlendMaster Type 0) by name or alias
		public long BlendMasterName2Code(string P_Name)
		{
			string Key = "'" + P_Name + "'";
			return Lng(First("Select Code From BlendMaster where Type = 0 and (Name = " + Key + " or Alias = " + Key + ")"));
		}

		public string BlendMasterCode2Name(object P_Code)
		{
			return Str(First("Select Name From BlendMaster where Type = 0 and Code = " + Conversions.ToString(Lng(P_Code))));
		}

		// **Purpose            :The default bin of a material centre: the bin (130) that carries
		//                       the centre's own name
		public long MasterMC2BinDefCode(object P_MCCode)
		{
			return Lng(First("Select Code From Master1 where MasterType = " + Conversions.ToString(GlobalConstant.ConstMasterBin) + " and Name = (Select Name From Master1 where Code = " + Conversions.ToString(Lng(P_MCCode)) + ")"));
		}

		// **Purpose            :The material centre a bin is under (its ParentGrp)
		public long MasterBin2Def_MC_Code(object P_BinCode)
		{
			return Lng(First("Select ParentGrp From Master1 where MasterType = " + Conversions.ToString(GlobalConstant.ConstMasterBin) + " and Code = " + Conversions.ToString(Lng(P_BinCode))));
		}

		// **Purpose            :The GST state code number kept on a state master (V1)
		public long MasterState2StateCode(string P_StateName, int P_MastType)
		{
			return Lng(First("Select V1 From Master1 where Name = " + "'" + P_StateName + "'" + " and MasterType = " + Conversions.ToString(P_MastType)));
		}

		// **Purpose            :A stored optional field value: "@#@#@#code" shows the master's
		//                       name, any other text shows as it is
		public string MasterOptFldCode2Name(object P_Value)
		{
			string Value = Str(P_Value);
			if (Strings.Left(Value, 6) == CodePrefix)
			{
				return MasterCode2Name(Strings.Mid(Value, 7));
			}
			return Value;
		}

		// **Purpose            :Code of a predefined parameter value (PreDefineParameter) for the
		//                       parameter number and item group (-1 = the common list)
		public long MasterParaName2Code(string P_ParaName, int P_ParaSrNo, long P_ItemCode = 0, long GrpCode = -1)
		{
			return Lng(First("Select MasterCode From PreDefineParameter where ParameterSrno = " + Conversions.ToString(P_ParaSrNo) + " and ItemGrpCode = " + Conversions.ToString(GrpCode) + " and Name = " + "'" + P_ParaName + "'"));
		}

		public string MasterCode2ParaName(object P_ParaCode)
		{
			return Str(First("Select Name From PreDefineParameter where MasterCode = " + Conversions.ToString(Lng(P_ParaCode))));
		}

		// **Purpose            :A stored parameter value: "@#@#@#code" shows the predefined
		//                       name, free text shows as it is
		public string MasterParameterCode2Name(object P_Value)
		{
			string Value = Str(P_Value);
			if (Strings.Left(Value, 6) == CodePrefix)
			{
				return MasterCode2ParaName(Strings.Mid(Value, 7));
			}
			return Value;
		}

		// **Purpose            :Next free predefined parameter code
		public long ParaMaxCode()
		{
			return Lng(First("Select Max(MasterCode) From PreDefineParameter")) + 1;
		}

		public void DeleteParameter(long ParaMasterCode)
		{
			Exec("Delete From PreDefineParameter where MasterCode = " + Conversions.ToString(ParaMasterCode));
		}

		public string UserCode2Name(object P_UserCode)
		{
			return Str(First("Select [Name] From UserControl where SrNo = " + Conversions.ToString(Lng(P_UserCode))));
		}

		public long UserName2Code(string P_UserName)
		{
			return Lng(First("Select SrNo From UserControl where [Name] = " + "'" + P_UserName + "'"));
		}

		// **Purpose            :A date as the SQL date literal the database expects
		public string getLongDate(object Dated)
		{
			return Dt(Dated);
		}

		public string getDate(object Dated)
		{
			return Dt(Dated);
		}
	}
}
