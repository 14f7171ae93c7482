using System;
using Microsoft.VisualBasic;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// The batches given for each line on the voucher's batch screens (udtItemBatchRef of the line's bins, as the form
		// gathers them from VchBatchDetails) kept as the line's BatchDetails rows (ItemSrno the line's SrNo, 1000 on for
		// consumed lines), dated and numbered as the voucher, quantities signed as its stock rows (MCBinSign), replacing
		// its earlier rows of that kind.
		private void SaveInvVoucherBatches(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode, int TranType, TranInvBodyDetails[] Lines)
		{
			double Sign = InventryVchRegenrate.MCBinSign(InventryVchtype, TranType);
			GlobalConstant.KP_Query("Delete From BatchDetails where vchcode = ? and ItemSrno " + (TranType == 2 ? "> 1000" : "<= 1000"), 1, VchCode);
			foreach (TranInvBodyDetails L in Lines)
			{
				if (L.ItemCode == 0 || L.udtVchItemMCBinRef == null) continue;
				int Srno = 0;
				foreach (udtVchItemMCBin Bin in L.udtVchItemMCBinRef)
				{
					if (Bin.udtItemBatchRef == null) continue;
					foreach (udtItemBatch B in Bin.udtItemBatchRef)
					{
						if (string.IsNullOrEmpty(B.BatchNo)) continue;
						Srno = Srno + 1;
						GlobalConstant.KP_Query("Insert into BatchDetails (vchcode,Vchtype,Method,VchNo,Dated,ExpDated,MfgDated,BatchNo,BinCode,ItemSrno,Srno,MainQty,MainPrice,AltQty,AltPrice,SubQty,SubPrice,MRP,Narration,ManufactureName,SupplierName,ListPrice,Discount,Markup,GrdPrice,GrdAmount,AutoNo,MasterCode1,MasterCode2,SalePrice1,SalePrice2,SalePrice3,v1,v2,v3,v4,v5) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", 1,
							VchCode, InventryVchtype, B.Method ?? "", vchData.Vchno ?? "", vchData.VchDate, B.ExpDated, B.MfgDated, B.BatchNo, B.BinCode, L.SrNo + (TranType == 2 ? 1000 : 0), Srno,
							Sign * Math.Abs(B.MainQty), B.MainPrice, Sign * Math.Abs(B.AltQty), B.AltPrice, Sign * Math.Abs(B.SubQty), B.SubPrice, B.MRP, B.Narration ?? "",
							Conversion.Val(B.ManufactureName), Conversion.Val(B.SupplierName), B.ListPrice, B.Discount, B.Markup, B.GrdPrice, B.GrdAmount, B.AutoNumber,
							L.MatCentCode, L.ItemCode, B.SalePrice1, B.SalePrice2, B.SalePrice3, B.V1, B.V2, B.V3, B.V4, B.V5);
					}
				}
			}
		}
	}
}
