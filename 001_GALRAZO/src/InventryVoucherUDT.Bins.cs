using System;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// The bins chosen for each line on the voucher's bin screen (udtVchItemMCBinRef, its rows at the line's
		// material centre) posted as the line's MasterBinItem rows (MCSrNo the line's SrNo, 1000 on for consumed
		// lines), signed as Regenrate_MCBin signs them, which then keeps them when they hold the line's quantity.
		private void SaveInvVoucherBins(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode, int TranType, TranInvBodyDetails[] Lines)
		{
			double Sign = InventryVchRegenrate.MCBinSign(InventryVchtype, TranType);
			foreach (TranInvBodyDetails L in Lines)
			{
				if (L.ItemCode == 0 || L.udtVchItemMCBinRef == null) continue;
				udtVchItemMCBin[] Bins = Array.FindAll(L.udtVchItemMCBinRef, b => b.Bin != 0 && b.MCCode == L.MatCentCode);
				if (Bins.Length == 0) continue;
				long MCSrNo = L.SrNo + (TranType == 2 ? 1000 : 0);
				GlobalConstant.KP_Query("Delete From MasterBinItem where vchcode = ? and MCSrNo = ?", 1, VchCode, MCSrNo);
				for (int i = 0; i < Bins.Length; i++)
				{
					GlobalConstant.KP_Query("Insert into MasterBinItem (vchcode,vchtype,VchNo,Dated,MasterCode,MCSrNo,SrNo,MasterCode1,MasterCode2,TargetBin,V1,V2,V3,V4,V5,V6,BranchCode,Rectype) values (?,?,?,?,?,?,?,?,?,?,?,?,?,0,0,0,0,0)", 1,
						VchCode, InventryVchtype, vchData.Vchno ?? "", vchData.VchDate, L.ItemCode, MCSrNo, i + 1, L.MatCentCode, Bins[i].Bin, Bins[i].TargetBin, Sign * Math.Abs(Bins[i].MainQty), Sign * Math.Abs(Bins[i].AltQty), Sign * Math.Abs(Bins[i].SubQty));
				}
			}
		}
	}
}
