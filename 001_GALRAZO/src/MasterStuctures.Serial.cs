using System;

namespace GALRAZO
{
	sealed internal partial class MasterStuctures
	{
		// The serial-number settings a voucher line's serial screen reads (the working MasterSerialNumer rows of FormID:
		// serial type, structure, starting number), in place of the form's earlier rows: the company's own settings
		// (MasterSerialNumer of the company). No item keeps settings of its own, so ItemCode's item takes the company's.
		public static void GetItmSrnoDetails(long ItemCode, string FormID)
		{
			GlobalConstant.KP_Query("Delete From MasterSerialNumer where FormID = ?", 2, FormID);
			ADODB.Recordset Rs = GlobalConstant.KP_Query("Select InstallationMonth, ItemSerialType, PurchaseMonth, RenumberFrequency, SaleMonth, startingNumber, structureName, TrackInstallation, TrackPurchase, TrackSale From MasterSerialNumer", 1);
			for (; !Rs.EOF; Rs.MoveNext())
			{
				GlobalConstant.KP_Query("Insert into MasterSerialNumer (FormID, InstallationMonth, ItemSerialType, PurchaseMonth, RenumberFrequency, SaleMonth, startingNumber, structureName, TrackInstallation, TrackPurchase, TrackSale) values (?,?,?,?,?,?,?,?,?,?,?)", 2,
					FormID, Rs.Fields["InstallationMonth"].Value, Rs.Fields["ItemSerialType"].Value, Rs.Fields["PurchaseMonth"].Value, Rs.Fields["RenumberFrequency"].Value, Rs.Fields["SaleMonth"].Value,
					Rs.Fields["startingNumber"].Value, Rs.Fields["structureName"].Value, Rs.Fields["TrackInstallation"].Value, Rs.Fields["TrackPurchase"].Value, Rs.Fields["TrackSale"].Value);
			}
		}
	}
}
