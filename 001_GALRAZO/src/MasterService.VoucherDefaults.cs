using System;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class MasterService
	{
		// First column of the first row of a query with parameters (null when no row).
		private static object Value(string SqlStr, params object[] Values)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query(SqlStr, 1, Values);
			return (rs == null || rs.EOF) ? null : MasterRowIO.Column(rs, rs.Fields[0].Name);
		}

		// Voucher types whose goods go to the sale account (sales, sale return, sale order, sale
		// quotation); every other inventory voucher takes the purchase account.
		private static bool IsSaleSide(object VchType)
		{
			long T = Lng(VchType);
			return T == GlobalConstant.SALE || T == GlobalConstant.SALE_RETURN || T == GlobalConstant.SALE_ORDER || T == GlobalConstant.SALE_QUOTATION;
		}

		// The tax rate of a line: its IGST, or CGST + SGST for a local line.
		private static double LineTaxRate(object IGSTPer, object CGSTPer, object SGSTPer)
		{
			double IGST = Conversions.ToDouble(IGSTPer ?? 0);
			return IGST != 0 ? IGST : Conversions.ToDouble(CGSTPer ?? 0) + Conversions.ToDouble(SGSTPer ?? 0);
		}

		// **Purpose            :Name of the sale/purchase account an item line posts to, from where the
		//                       inventory setting "Tag Sale/Purc. account with" says it is kept:
		//                       0 the sale/purchase type (its account for the line's tax rate), 1 the
		//                       item, 2 the item group, 3 the material centre
		public string GetSalePurchaseAccFromConfig(object ItemCode, object ItemGrp, object SaleType, object MCCode, object TagSalePurAcc, object IGSTPer, object CGSTPer, object SGSTPer, object VchType)
		{
			bool Sale = IsSaleSide(VchType);
			double Acc = 0;
			switch (Lng(TagSalePurAcc))
			{
				case 0:
					Acc = MasterConfig.LoadSaleTypeItmVchMaster(Lng(SaleType), LineTaxRate(IGSTPer, CGSTPer, SGSTPer)).GoodsAcc;
					break;
				case 1:
					Acc = Conversions.ToDouble(Value("Select " + (Sale ? "V34" : "V35") + " From Master1 where Code = ?", Lng(ItemCode)) ?? 0);
					break;
				case 2:
					MasterConfig.udtMasterItemGrp Grp = MasterConfig.LoadItemGrpMaster(Lng(ItemGrp));
					Acc = Sale ? Grp.SaleAcc : Grp.PurAcc;
					break;
				case 3:
					MasterConfig.udtMasterMC MC = MasterConfig.LoadMCMaster(Lng(MCCode));
					Acc = Sale ? MC.SalesAcc : MC.PurcAcc;
					break;
			}
			return MasterCode2Name(Acc);
		}

		// **Purpose            :Name of the stock account a pure-inventory item line posts to, from
		//                       where "Tag stock account with" says it is kept: 1 the item group,
		//                       2 the material centre, 3 the item's tax category
		public string GetPureAccMCAccFromConfig(object ItemCode, object ItemGrp, object SaleType, object MCCode, object TagStkAccWith, object IGSTPer, object CGSTPer, object SGSTPer, object VchType)
		{
			double Acc = 0;
			switch (Lng(TagStkAccWith))
			{
				case 1:
					Acc = MasterConfig.LoadItemGrpMaster(Lng(ItemGrp)).StkAcc;
					break;
				case 2:
					Acc = MasterConfig.LoadMCMaster(Lng(MCCode)).StockAccount;
					break;
				case 3:
					Acc = MasterConfig.LoadTaxCategory(Lng(Value("Select V40 From Master1 where Code = ?", Lng(ItemCode)))).StockAccount;
					break;
			}
			return MasterCode2Name(Acc);
		}
		// **Purpose            :Rates of a TDS/TCS master for a payee category: its latest
		//                       MasterTDSConfig row of that category
		public udtTDSTCSConfig GetTDSTCSDetails(object TDSMaster, object PayeeCategory)
		{
			return (udtTDSTCSConfig)MasterRowIO.FillFirst(new udtTDSTCSConfig(), GlobalConstant.KP_Query("Select * From MasterTDSConfig where MasterCode = ? and PayeeCategory = ? order by Dated desc", 1, Lng(TDSMaster), Lng(PayeeCategory)), "TDSWithPANPer=TDSWithPan,TDSWithoutPANPer=TDSWithoutPan");
		}

		private long GrpCode(string GrpName, int MastType)
		{
			long Sub = 0;
			return MasterName2Code(GrpName, MastType, ref Sub);
		}

		// The five discount (V22-V26) or markup (V27-V31) values of the item's latest voucher line
		// (Tran2 item lines, TranType 1), of the party's vouchers when Party is not 0, joined as
		// "d1+d2+d3+d4+d5"; Default when the item has no such line.
		private string LastLineValues(object Party, object ItemCode, string Default, int FirstCol)
		{
			string Cols = "";
			for (int i = 0; i < 5; i++)
				Cols += (i == 0 ? "" : ", ") + "V" + Conversions.ToString(FirstCol + i);
			string SqlStr = "Select top 1 " + Cols + " From Tran2 where TranType = 1 and Mastercode1 = ?" + (Lng(Party) != 0 ? " and V150 = ?" : "") + " order by Dated desc, VchCode desc";
			ADODB.Recordset rs = Lng(Party) != 0 ? GlobalConstant.KP_Query(SqlStr, 1, Lng(ItemCode), Lng(Party)) : GlobalConstant.KP_Query(SqlStr, 1, Lng(ItemCode));
			if (rs == null || rs.EOF) return Default;
			string Result = "";
			for (int i = 0; i < 5; i++)
				Result += (i == 0 ? "" : "+") + Conversions.ToString(Conversions.ToDouble(MasterRowIO.Column(rs, "V" + Conversions.ToString(FirstCol + i)) ?? 0));
			return Result;
		}

		// **Purpose            :Discounts / markups of the item's last voucher line for this party
		//                       (Party) or for any party (Any), else the given default string
		public string GetLastVchPartyItemDiscount(object Party, object ItemCode, string Default) => LastLineValues(Party, ItemCode, Default, 22);
		public string GetLastVchAnyItemDiscount(object Party, object ItemCode, string Default) => LastLineValues(0, ItemCode, Default, 22);
		public string GetLastVchPartyItemMarkup(object Party, object ItemCode, string Default) => LastLineValues(Party, ItemCode, Default, 27);
		public string GetLastVchAnyItemMarkup(object Party, object ItemCode, string Default) => LastLineValues(0, ItemCode, Default, 27);

		// **Purpose            :Name of the account on the second line of the latest voucher of
		//                       the type whose first line has this account ("" when none)
		public string GetSecondLineAccount2(object VchType, object FirstAcc)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select top 1 t.VchCode, t.SrNo From Tran2 as t where t.VchType = ? and t.MasterCode1 = ? and t.SrNo = (Select Min(SrNo) From Tran2 where VchCode = t.VchCode) order by t.Dated desc, t.VchCode desc", 1, Lng(VchType), Lng(FirstAcc));
			if (rs == null || rs.EOF) return "";
			return MasterCode2Name(Value("Select top 1 MasterCode1 From Tran2 where VchCode = ? and SrNo > ? order by SrNo", Lng(rs.Fields["VchCode"].Value), Lng(rs.Fields["SrNo"].Value)));
		}

		// **Purpose            :TDS/TCS category (master) an account is tagged with (V45, as the
		//                       account master saves it)
		public long MasterCode2TDSAccount(object AccCode)
		{
			return Lng(Value("Select V45 From Master1 where Code = ?", Lng(AccCode)));
		}

		// **Purpose            :Name of the tax category of the named item group
		public string MasterItmGrpCateory(string GrpName, int MastType)
		{
			return MasterCode2Name(MasterConfig.LoadItemGrpMaster(GrpCode(GrpName, MastType)).TaxCate);
		}

		// **Purpose            :HSN code of the named item group ("" when none)
		public string MasterItmGrpHSNCode(string GrpName, int MastType)
		{
			return MasterConfig.LoadItemGrpMaster(GrpCode(GrpName, MastType)).HSNCode ?? "";
		}

		// Item groups (5) and material centres (11) carry a bill reference group and credit days.
		private static bool IsMC(object Code) => Lng(Value("Select MasterType From Master1 where Code = ?", Lng(Code))) == GlobalConstant.ConstMasterMC;

		// **Purpose            :Code of the bill reference group of an item group or material centre
		public long MasterCode2RefGrp(object Code)
		{
			return Lng(IsMC(Code) ? MasterConfig.LoadMCMaster(Lng(Code)).BillRefGrpName : MasterConfig.LoadItemGrpMaster(Lng(Code)).BillRefGrpName);
		}

		// **Purpose            :Credit days of an item group or material centre for the voucher type
		//                       (sale days on the sale side, purchase days otherwise)
		public double MasterCode2RefGrpSaleLimit(object Code, object VchType)
		{
			bool Sale = IsSaleSide(VchType);
			if (IsMC(Code))
			{
				MasterConfig.udtMasterMC MC = MasterConfig.LoadMCMaster(Lng(Code));
				return Sale ? MC.CreditSale : MC.CreditPur;
			}
			MasterConfig.udtMasterItemGrp Grp = MasterConfig.LoadItemGrpMaster(Lng(Code));
			return Sale ? Grp.CreditSale : Grp.CreditPur;
		}
	}
}
