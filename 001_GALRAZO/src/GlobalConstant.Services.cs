namespace GALRAZO
{
	sealed internal partial class GlobalConstant
	{
		// Shared master services the forms reach as C_NMS and C_MConfig (C_Config is c_config).
		public static NewMasterService C_NMS = new NewMasterService();
		public static MasterConfig C_MConfig = new MasterConfig();
	}
}
