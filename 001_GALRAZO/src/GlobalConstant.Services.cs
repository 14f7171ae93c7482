namespace GALRAZO
{
	sealed internal partial class GlobalConstant
	{
		// Shared master services the forms reach as C_NMS and C_MConfig (C_Config is c_config).
		public static NewMasterService C_NMS = new NewMasterService();
		public static MasterConfig C_MConfig = new MasterConfig();

		// MasterType of each settings row in Configuration2 (its MasterCode is the same number).
		public const int TypeConfigAcc = 1;
		public const int TypeConfigDefaultInfo = 2;
		public const int TypeConfigGeneral = 3;
		public const int TypeConfigGSTInfo = 4;
		public const int TypeConfigTDSTCS = 5;
		public const int TypeConfigInventory = 6;

		// Item description lines of a voucher series (frmConfigVchDesc2); same layout as the additional fields.
		public struct udtMConfigDesFld
		{
			public ConfigurationInfo.udtMConfigAddFldRowSet[] AFields;
			public double BlankDefValue;
			public string FormulaString;
			public string FormulaString2;
			public string FormulaString3;
			public string FormulaStringThrough;
			public string FormulaStringThrough2;
			public string FormulaStringThrough3;
			public long MasterCode;
			public string NoofAddFld;
			public double NoofFormula;
			public bool ShowInItmMaster;
			public bool SpcFormula;
		}
		public static udtMConfigDesFld udtMasterConfigDesFld;

		// Automatic account/contact creation of a voucher series (frmAccCreationConfig).
		public struct udtMConfigAccCreationRow
		{
			public string Caption;
			public double CharSize;
			public string MapWith;
			public long MasterType;
			public string NatureValue;
			public long SrNo;
		}
		public struct udtMConfigAccCreation
		{
			public udtMConfigAccCreationRow[] AccCreationFields;
			public string AliasFormulaString;
			public bool EnableCopyAliasMob;
			public bool EnableSettlementInfo;
			public double FormCreation;
			public string FormulaString;
			public double KeyField;
			public long MasterCode;
			public double MasterCreated;
			public double MasterGroup;
			public double NumberOtherFields;
			public string PrintFormulaString;
			public string Seprater;
		}
		public static udtMConfigAccCreation udtMConfigAccCreationFld;
	}
}
