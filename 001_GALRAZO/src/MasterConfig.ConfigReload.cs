using System;

namespace GALRAZO
{
	public partial class MasterConfig
	{
		// Reloads the master-side settings (opening fields of the masters, account and item slabs)
		// after the configuration has been saved or a company opened.
		public void LoadConfiguration()
		{
			ConfigurationInfo c = GlobalConstant.c_config;
			GlobalConstant.ConfAccMasterOpnFldVij = c.LoadConfigMasterAccountOpnFld();
			GlobalConstant.ConfItmMasterOpnFldVij = c.LoadConfigMasterItemOpnFld();
			GlobalConstant.ConfMCMasterOpnFldVij = c.LoadConfigMasterMCOpnFld();
			GlobalConstant.ConfContactMasterOpnFldVij = c.LoadConfigMasterContactOpnFld();
			GlobalConstant.ConfAccSlabVij = c.LoadConfigAccountSlab();
			GlobalConstant.ConfItmSlabVij = c.LoadConfigItemSlab();
		}
	}

	public partial class AccountingVoucherUDT
	{
		// Reloads the voucher-side settings (warnings, loyalty points, report font sizes).
		public void LoadConfiguration()
		{
			ConfigurationInfo c = GlobalConstant.c_config;
			GlobalConstant.ConfWarningVij = c.LoadConfigWarningAlarm();
			GlobalConstant.ConfLoyalityPointsVij = c.LoadConfigLoyalityPoint();
			GlobalConstant.ConfReportFontSizeVij = c.LoadConfigReportFontSize();
		}
	}
}
