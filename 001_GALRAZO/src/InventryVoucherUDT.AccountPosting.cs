using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// **Purpose            :Posts a saved sale, purchase or return voucher to its accounts as Tran2
		//                       rows of TranType 0 (Amount Dr positive, V3 Dr negative, as SaveAccVoucher
		//                       writes them), replacing the voucher's earlier account lines. Each item
		//                       line posts its taxes (IGST/CGST/SGST, cess, additional cess), each rounded to the
		//                       paisa as the bill shows it, to its tax accounts and the rest of its net amount
		//                       (NetAmt holds the rounded taxes, as the regenerate engine takes v45 = v11 - taxes)
		//                       to its sale/purchase account;
		//                       an account left 0 on the line is the sale/purchase type's. A bill sundry
		//                       that affects accounts posts its amount to its account, an additive one on
		//                       the goods side and a subtractive one on the party side; one not adjusted
		//                       in the party amount posts it back on the other side to its party account.
		//                       The party takes the total on its side: Dr in a sale or purchase return, Cr
		//                       in a purchase or sale return, less what its settlement posts off it. With Accounting in
		//                       Pure Inventory Vouchers on for it, a material issue to a party posts as a sale (party Dr) and a
		//                       material receipt as a purchase (party Cr), their lines to the stock accounts the voucher gives them
		//                       (MC_Setting). Other voucher types post nothing. Line
		//                       discount/markup accounts and foreign-currency amounts are not posted.
		// **Purpose            :House Keeping > Regenerate Dual Voucher: a saved voucher's account postings made again,
		//                       as its save posts them, from its header (its sale / purchase type), item lines, bill sundries and settlement.
		public void RegenrateVchAccounts(long VchCode)
		{
			TranSaleVchHeaderDetails Vch = LoadInvVoucher(VchCode);
			LoadInvVoucherLines(VchCode, ref Vch.GridInfo);
			LoadInvVoucherBSundry(VchCode, ref Vch.GridBSInfo);
			SaveInvVoucherAccounts(Vch, Vch.VchType, VchCode);
		}

		private void SaveInvVoucherAccounts(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode)
		{
			GlobalConstant.KP_Query("Delete From Tran2 where vchcode = ? and TranType = 0", 1, VchCode);
			double PartySide;
			ConfigurationInfo.udtInventoryConfiguration Inv = GlobalConstant.ConfInventoryVij;
			if (InventryVchtype == GlobalConstant.SALE || InventryVchtype == GlobalConstant.PURCHASE_RETURN || (InventryVchtype == GlobalConstant.MATERIAL_ISSUE && Inv.AccountingPureInventoryVch && Inv.udtInvPureInventoryDet.EnablePureInvMatIssue)) PartySide = 1;
			else if (InventryVchtype == GlobalConstant.PURCHASE || InventryVchtype == GlobalConstant.SALE_RETURN || ((InventryVchtype == GlobalConstant.MATERIAL_RECEIPT || InventryVchtype == 39) && Inv.AccountingPureInventoryVch && Inv.udtInvPureInventoryDet.EnablePureInvMatRece)) PartySide = -1;
			else return;
			long SType = (long)Conversion.Val(vchData.SalePurType ?? "");
			MasterConfig.udtMasterSalePurchaseType Types = MasterConfig.LoadSaleTypeMaster(SType);
			// Account code -> amount in party-side sign (positive on the goods side), in first-use order.
			List<long> Accounts = new List<long>();
			Dictionary<long, double> Amounts = new Dictionary<long, double>();
			Action<object, double, double> Post = (Acc, Fallback, Amt) =>
			{
				long Code = (long)Conversion.Val(Conversions.ToString(Acc ?? ""));
				if (Code == 0) Code = (long)Fallback;
				if (Code == 0 || Amt == 0) return;
				if (!Amounts.ContainsKey(Code)) { Accounts.Add(Code); Amounts[Code] = 0; }
				Amounts[Code] += Amt;
			};
			foreach (TranInvBodyDetails L in vchData.GridInfo ?? new TranInvBodyDetails[0])
			{
				if (L.ItemCode == 0) continue;
				double Rate = L.IGSTPer != 0 ? L.IGSTPer : L.CGSTPer + L.SGSTPer;
				double[] Tax = Array.ConvertAll(new[] { L.IGSTAmt, L.CGSTAmt, L.SGSTAmt, L.CessIGSTAmt, L.ACessIGSTAmt }, A => Math.Round(A, 2, MidpointRounding.AwayFromZero));
				double Goods = L.NetAmt - (Tax[0] + Tax[1] + Tax[2] + Tax[3] + Tax[4]);
				Post(L.AccPostName, Conversion.Val(L.AccPostName ?? "") == 0 && Goods != 0 ? MasterConfig.LoadSaleTypeItmVchMaster(SType, Rate).GoodsAcc : 0, Goods);
				Post(L.AccPostTax_IGST, Types.TaxAccIGST, Tax[0]);
				Post(L.AccPostTax_CGST, Types.TaxAccCGST, Tax[1]);
				Post(L.AccPostTax_SGST, Types.TaxAccSGST, Tax[2]);
				Post(L.AccPostTaxableNameCess, Types.TaxAccCess, Tax[3]);
				Post(L.AccPostTaxableNameACess, Types.TaxAccAddcess, Tax[4]);
			}
			bool SaleSide = InventryVchtype == GlobalConstant.SALE || InventryVchtype == GlobalConstant.SALE_RETURN;
			foreach (TranInvBSundry B in vchData.GridBSInfo ?? new TranInvBSundry[0])
			{
				if (B.BSCode == 0 || B.BS_NonAffectiveNature == "0") continue;
				double Amt = (Conversion.Val(Conversions.ToString(B.BSType ?? "")) == GlobalConstant.BSType_Subtractive ? -1 : 1) * Math.Abs(B.Amount);
				// Its accounts as the bill sundry form sets AccountPost / AccountPartyPost from the master: adjusted in the
				// sale amount the goods account, else the master's account when specified there, else the voucher's; not
				// adjusted in the party amount, it goes on the party's side to its party account instead of the party.
				MasterConfig.udtMasterBillSundry M = MasterConfig.LoadBSundryMaster(B.BSCode);
				if (SaleSide ? M.SaleAdjustInAmt : M.PurAdjustInAmt) Post(Types.GoodsAcc, 0, Amt);
				// A GST or cess one left without an account goes to the sale / purchase type's account for that tax.
				else Post(SaleSide ? (M.SaleSpcAccHere ? M.SaleAccHeadPost : B.AccountPost) : (M.PurSpcAccHere ? M.PurAccHeadPost : B.AccountPost), M.Nature >= GlobalConstant.BSNature_CGST && M.Nature <= GlobalConstant.BSNature_AddCessonGST ? new[] { Types.TaxAccCGST, Types.TaxAccSGST, Types.TaxAccIGST, Types.TaxAccCess, Types.TaxAccAddcess }[(int) M.Nature - GlobalConstant.BSNature_CGST] : 0, Amt);
				if (SaleSide ? !M.SaleAdjustPartyAmt : !M.PurAdjustPartyAmt)
					Post(SaleSide ? (M.SaleSpcPartyHere ? M.SalePartyHeadPost : B.AccountPartyPost) : (M.PurSpcPartyHere ? M.PurPartyHeadPost : B.AccountPartyPost), 0, -Amt);
			}
			double Total = 0;
			foreach (long Code in Accounts) Total += Math.Round(Amounts[Code], 2);
			Total = Math.Round(Total, 2);
			if (vchData.Party == 0 || Total == 0) return;
			int SrNo = 0;
			Action<long, double> Line = (Code, Amount) =>
			{
				SrNo++;
				GlobalConstant.KP_Query("Insert into Tran2 (vchcode,TranType,SrNo,VchType,SeriesCode,dated,Vchno,mastercode1,Amount,V3) values (?,?,?,?,?,?,?,?,?,?)", 1,
					VchCode, 0, SrNo, InventryVchtype, vchData.SeriesCode, vchData.VchDate, vchData.Vchno ?? "", Code, Amount, -Amount);
			};
			Line(vchData.Party, PartySide * Total);
			foreach (long Code in Accounts)
			{
				double Amount = Math.Round(Amounts[Code], 2);
				if (Amount != 0) Line(Code, -PartySide * Amount);
			}
			// Each amount the voucher's Settlement row settles (cash, cards, cheque, another party's account) comes off the
			// party onto its account: a sale's party is credited it and the settlement account debited.
			ADODB.Recordset St = GlobalConstant.KP_Query("Select * From Settlement where Vchcode = ?", 1, VchCode);
			if (!St.EOF) foreach (string C in new[] { "Cash", "Card1", "Card2", "Card3", "Card4", "Card5", "Card6", "Card7", "Card8", "Card9", "Card10", "Cheque", "Party" })
			{
				long Code = (long)Conversion.Val(Conversions.ToString(St.Fields[C + "Acc"].Value));
				double Amt = Math.Round(Conversion.Val(Conversions.ToString(St.Fields[C + "Amt"].Value)), 2);
				if (Code == 0 || Code == vchData.Party || Amt == 0) continue;
				Line(vchData.Party, -PartySide * Amt);
				Line(Code, PartySide * Amt);
			}
		}
	}
}
