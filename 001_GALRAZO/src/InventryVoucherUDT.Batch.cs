using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// Replaces the voucher's rows of Table for the line kind (SrnoColumn the line's SrNo, 1000 on for consumed lines) with
		// what Insert makes of each row that Rows gives of each line's bins and Kept takes, numbered from 1 within its line.
		private static void ReplaceLineBinRows<T>(string Table, string SrnoColumn, long VchCode, int TranType, TranInvBodyDetails[] Lines, Func<udtVchItemMCBin, T[]> Rows, Func<T, bool> Kept, Action<TranInvBodyDetails, udtVchItemMCBin, T, int> Insert)
		{
			GlobalConstant.KP_Query("Delete From " + Table + " where vchcode = ? and " + SrnoColumn + (TranType == 2 ? " > 1000" : " <= 1000"), 1, VchCode);
			foreach (TranInvBodyDetails L in Lines)
			{
				if (L.ItemCode == 0 || L.udtVchItemMCBinRef == null) continue;
				int Srno = 0;
				foreach (udtVchItemMCBin Bin in L.udtVchItemMCBinRef)
				{
					if (Rows(Bin) == null) continue;
					foreach (T Row in Rows(Bin))
					{
						if (!Kept(Row)) continue;
						Srno = Srno + 1;
						Insert(L, Bin, Row, Srno);
					}
				}
			}
		}

		// The batches given for each line on the voucher's batch screens (udtItemBatchRef of the line's bins, as the form
		// gathers them from VchBatchDetails) kept as the line's BatchDetails rows (ItemSrno the line's SrNo, 1000 on for
		// consumed lines), dated and numbered as the voucher, quantities signed as its stock rows (MCBinSign), replacing
		// its earlier rows of that kind.
		private void SaveInvVoucherBatches(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode, int TranType, TranInvBodyDetails[] Lines)
		{
			double Sign = InventryVchRegenrate.MCBinSign(InventryVchtype, TranType);
			ReplaceLineBinRows<udtItemBatch>("BatchDetails", "ItemSrno", VchCode, TranType, Lines, Bin => Bin.udtItemBatchRef, B => !string.IsNullOrEmpty(B.BatchNo), (L, Bin, B, Srno) =>
				GlobalConstant.KP_Query("Insert into BatchDetails (vchcode,Vchtype,Method,VchNo,Dated,ExpDated,MfgDated,BatchNo,BinCode,ItemSrno,Srno,MainQty,MainPrice,AltQty,AltPrice,SubQty,SubPrice,MRP,Narration,ManufactureName,SupplierName,ListPrice,Discount,Markup,GrdPrice,GrdAmount,AutoNo,MasterCode1,MasterCode2,SalePrice1,SalePrice2,SalePrice3,v1,v2,v3,v4,v5) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", 1,
					VchCode, InventryVchtype, B.Method ?? "", vchData.Vchno ?? "", vchData.VchDate, B.ExpDated, B.MfgDated, B.BatchNo, B.BinCode, L.SrNo + (TranType == 2 ? 1000 : 0), Srno,
					Sign * Math.Abs(B.MainQty), B.MainPrice, Sign * Math.Abs(B.AltQty), B.AltPrice, Sign * Math.Abs(B.SubQty), B.SubPrice, B.MRP, B.Narration ?? "",
					Conversion.Val(B.ManufactureName), Conversion.Val(B.SupplierName), B.ListPrice, B.Discount, B.Markup, B.GrdPrice, B.GrdAmount, B.AutoNumber,
					L.MatCentCode, L.ItemCode, B.SalePrice1, B.SalePrice2, B.SalePrice3, B.V1, B.V2, B.V3, B.V4, B.V5));
		}

		// The parameters given for each line (udtItmParameterRef of the line's bins, as the form gathers them from
		// VchItemParameterDetails) kept as the line's ItemParameterDetails rows (ItemSrno the line's SrNo, 1000 on for
		// consumed lines), dated and numbered as the voucher, quantities signed as its stock rows (MCBinSign), replacing
		// its earlier rows of that kind; the parameter stock and reports read them. A row with no quantity is none, nor is
		// one with its first parameter blank (a predefined one not picked: code 0), which gives no parameters: the item's
		// opening parameter rows stop at such a row and the sale's parameter list ends at it.
		private void SaveInvVoucherParameters(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode, int TranType, TranInvBodyDetails[] Lines)
		{
			double Sign = InventryVchRegenrate.MCBinSign(InventryVchtype, TranType);
			ReplaceLineBinRows<udtItmParameter>("ItemParameterDetails", "ItemSrno", VchCode, TranType, Lines, Bin => Bin.udtItmParameterRef,
				P => !(P.MainQty == 0 && P.AltQty == 0 && P.SubQty == 0) && (P.Para1 ?? "") != "" && P.Para1 != "@#@#@#0", (L, Bin, P, Srno) =>
				GlobalConstant.KP_Query("Insert into ItemParameterDetails (vchcode,Vchtype,Rectype,VchNo,VchDate,Dated,ItemCode,MasterCode1,MasterCode2,BinCode,ItemSrno,Srno,MainQty,MainPrice,AltQty,AltPrice,SubQty,SubPrice,MRP,SalePrice1,SalePrice2,SalePrice3,Narration,Para1,Para2,Para3,Para4,Para5,ListPrice,Discount,Markup,Amount,BCN,AutoBCN,LotNo,Supplier,ExpDated,MfgDated,BatchNo,TargetMC,TargetBin,HSNNo,TrackingID,v1,v2,v3,v4,v5) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", 1,
					VchCode, InventryVchtype, P.Rectype, vchData.Vchno ?? "", vchData.VchDate, vchData.VchDate, L.ItemCode, L.MatCentCode, P.MasterCode2, P.BinCode == 0 ? Bin.Bin : P.BinCode, L.SrNo + (TranType == 2 ? 1000 : 0), Srno,
					Sign * Math.Abs(P.MainQty), P.MainPrice, Sign * Math.Abs(P.AltQty), P.AltPrice, Sign * Math.Abs(P.SubQty), P.SubPrice, P.MRP, P.SalePrice1, P.SalePrice2, P.SalePrice3, P.Narration ?? "",
					P.Para1 ?? "", P.Para2 ?? "", P.Para3 ?? "", P.Para4 ?? "", P.Para5 ?? "", P.ListPrice, P.Discount, P.Markup, Math.Abs(P.MainQty) * P.MainPrice, P.BCN ?? "", P.AutoBCN, P.LotNo ?? "",
					Conversion.Val(P.SupplierName), P.ExpiryDate, P.ManuFacDate, P.BatchNo ?? "", P.TargetMcCode, P.TargetBinCode, P.HSNCode ?? "", P.TrackingID ?? "", P.V1, P.V2, P.V3, P.V4, P.V5));
		}

		// The serial numbers of each line (udtItemSRNoRef of the line's bins, as the form gathers them from
		// VchItemSerialNumer) kept as the line's ItemSerialNumer rows (VchItemSN the line's SrNo, 1000 on for consumed
		// lines), a unit each unless the row gives its quantity, signed as the line's stock rows (MCBinSign), replacing
		// its earlier rows of that kind; the serial reports and the sale's pending serials read them.
		private void SaveInvVoucherSerials(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode, int TranType, TranInvBodyDetails[] Lines)
		{
			double Sign = InventryVchRegenrate.MCBinSign(InventryVchtype, TranType);
			ReplaceLineBinRows<udtItemSRNo>("ItemSerialNumer", "VchItemSN", VchCode, TranType, Lines, Bin => Bin.udtItemSRNoRef, S => Conversions.ToString(S.SerialNum ?? "") != "", (L, Bin, S, GridSN) =>
				GlobalConstant.KP_Query("Insert into ItemSerialNumer (vchcode,VchType,VchNo,VchItemSN,Dated,ItemCode,MCCode,BinCode,GridSN,SerialNo,AutoSrNo,MonthVal,WarrantyMonth,MainQty,AltQty,SubQty,MRP,Supplier,SalePrice1,SalePrice2,SalePrice3,V1,V2,V3,V4,V5,Des1,Des2,Des3,Des4,Des5,Des6,Des7,Des8,Des9,Des10,Des11,Des12,Des13,Des14,Des15,Des16,Des17,Des18,Des19,Des20) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", 1,
					VchCode, InventryVchtype, vchData.Vchno ?? "", L.SrNo + (TranType == 2 ? 1000 : 0), vchData.VchDate, L.ItemCode, L.MatCentCode, S.BINCode, GridSN, Conversions.ToString(S.SerialNum), S.AutoSrNo, DateAndTime.Month(vchData.VchDate), S.WarrantyMonth,
					Sign * (S.MainUnit == 0 ? 1 : Math.Abs(S.MainUnit)), Sign * Math.Abs(S.AltUnit), Sign * Math.Abs(S.SubUnit), S.MRP, S.Supplier, S.SalePrice1, S.SalePrice2, S.SalePrice3, S.MainAmount, S.v2, S.v3, S.v4, S.v5,
					S.Desc1 ?? "", S.Desc2 ?? "", S.Desc3 ?? "", S.Desc4 ?? "", S.Desc5 ?? "", S.Desc6 ?? "", S.Desc7 ?? "", S.Desc8 ?? "", S.Desc9 ?? "", S.Desc10 ?? "", S.Desc11 ?? "", S.Desc12 ?? "", S.Desc13 ?? "", S.Desc14 ?? "", S.Desc15 ?? "", S.Desc16 ?? "", S.Desc17 ?? "", S.Desc18 ?? "", S.Desc19 ?? "", S.Desc20 ?? ""));
		}
	}
}
