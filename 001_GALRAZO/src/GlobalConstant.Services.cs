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
	}
}
