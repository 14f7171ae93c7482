using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Stock balances and costing. Stock is read from the posted bin rows (MasterBinItem:
	// MasterCode item, MasterCode1 material centre, MasterCode2 bin, V1/V2/V3 main, alternate and
	// sub quantity, V6 net amount) and, per parameter, batch or lot, from ItemParameterDetails
	// (MainQty, AltQty, SubQty, MainPrice). Quantities are signed: inward positive, outward
	// negative. Only stock vouchers count: purchase, sale and their returns (2, 10, 9, 3) unless
	// Tran1 marks them AdjRecType 25 or 8, and transfers, journals, production, issues, receipts,
	// opening and internal challans (5, 8, 6, 11, 4, 0, 40, 41), as the MRP parameter screen
	// counts them.
	public partial class MasterService
	{
		private const string StockVchCond = " and (VchType in (5,8,6,11,4,0,40,41) or (VchType in (2,10,9,3) and VchCode not in (Select VchCode From Tran1 where AdjRecType in (25,8))))";

		private static string Qty(double Value)
		{
			return Strings.Format(Value, "0.00");
		}

		// Main, alternate and sub stock of an item from MasterBinItem for a filter.
		private double[] BinStock(long ItemCode, string Filter, object Dated, long Vchcode, long Vchcode2)
		{
			string SqlStr = "Select Sum(V1) as M, Sum(V2) as A, Sum(V3) as S From MasterBinItem where MasterCode = " + Conversions.ToString(ItemCode) + Filter + " and Dated <= " + Dt(Dated) + StockVchCond;
			if (Vchcode != 0)
			{
				SqlStr += " and VchCode <> " + Conversions.ToString(Vchcode);
			}
			if (Vchcode2 != 0)
			{
				SqlStr += " and VchCode <> " + Conversions.ToString(Vchcode2);
			}
			ADODB.Recordset rs = Rs(SqlStr);
			if (rs.EOF)
			{
				return new double[3];
			}
			return new double[] { Num(rs.Fields["M"].Value), Num(rs.Fields["A"].Value), Num(rs.Fields["S"].Value) };
		}

		// Balance text with the item's units (Master1 V1 main, V4 alternate, V8 sub unit), e.g.
		// "12.00 Pcs" or "12.00 Pcs, 1.00 Box" when the item has a different alternate unit.
		private string StockText(long ItemCode, double[] Stock)
		{
			ADODB.Recordset rs = Rs("Select V1, V4, V8 From Master1 where Code = " + Conversions.ToString(ItemCode));
			if (rs.EOF)
			{
				return Qty(Stock[0]);
			}
			long MainUnit = Lng(rs.Fields["V1"].Value);
			long AltUnit = Lng(rs.Fields["V4"].Value);
			long SubUnit = Lng(rs.Fields["V8"].Value);
			string Text = Qty(Stock[0]) + " " + MasterCode2Name(MainUnit);
			if (AltUnit != 0 && AltUnit != MainUnit)
			{
				Text += ", " + Qty(Stock[1]) + " " + MasterCode2Name(AltUnit);
			}
			if (SubUnit != 0 && SubUnit != MainUnit && SubUnit != AltUnit)
			{
				Text += ", " + Qty(Stock[2]) + " " + MasterCode2Name(SubUnit);
			}
			return Text;
		}

		// **Purpose            :Stock of an item at a material centre (0 = all) up to a date,
		//                       leaving out the voucher(s) being edited; BinCode (when not 0) narrows it to
		//                       one bin. With Transfer set, the text also shows the stock at the
		//                       other location of a transfer (OtherMC).
		public udtStkBalance GetStk_Balance(object ItemCode, object MCCode, object Dated, object Vchcode = null, object Vchcode2 = null, object BinCode = null, bool Transfer = false, object OtherMC = null)
		{
			udtStkBalance Bal = new udtStkBalance();
			string Filter = Lng(MCCode) == 0 ? "" : " and MasterCode1 = " + Conversions.ToString(Lng(MCCode));
			if (Lng(BinCode) != 0)
			{
				Filter += " and MasterCode2 = " + Conversions.ToString(Lng(BinCode));
			}
			double[] Stock = BinStock(Lng(ItemCode), Filter, Dated, Lng(Vchcode), Lng(Vchcode2));
			Bal.MainStkBalance = Stock[0];
			Bal.AltStkBalance = Stock[1];
			Bal.SubStkBalance = Stock[2];
			Bal.StkBalance = Stock[0];
			Bal.StkBalanceString = StockText(Lng(ItemCode), Stock);
			if (Transfer && Lng(OtherMC) != 0 && Lng(OtherMC) != Lng(MCCode))
			{
				double[] Other = BinStock(Lng(ItemCode), " and MasterCode1 = " + Conversions.ToString(Lng(OtherMC)), Dated, Lng(Vchcode), Lng(Vchcode2));
				Bal.StkBalanceString += " | " + MasterCode2Name(OtherMC) + " : " + StockText(Lng(ItemCode), Other);
			}
			return Bal;
		}

		// **Purpose            :Stock of an item in one bin of a material centre
		public udtBinStkBalance GetBinStk_Balance(object ItemCode, object MCCode, object BinCode, object Dated, object Vchcode = null)
		{
			udtBinStkBalance Bal = new udtBinStkBalance();
			double[] Stock = BinStock(Lng(ItemCode), " and MasterCode1 = " + Conversions.ToString(Lng(MCCode)) + " and MasterCode2 = " + Conversions.ToString(Lng(BinCode)), Dated, Lng(Vchcode), 0);
			Bal.StkBalance = Stock[0];
			Bal.StkBalanceString = StockText(Lng(ItemCode), Stock);
			return Bal;
		}

		// **Purpose            :Stock of an item packed into bundles (the packing screens): the
		//                       item's stock at the material centre
		public udtStkBalanceBudle GetStk_BalanceBudle(object ItemCode, object MCCode, object Dated, object Vchcode = null, object Vchcode2 = null, object BinCode = null)
		{
			udtStkBalanceBudle Bal = new udtStkBalanceBudle();
			udtStkBalance Stk = GetStk_Balance(ItemCode, MCCode, Dated, Vchcode, Vchcode2, BinCode);
			Bal.MainStkBalance = Stk.MainStkBalance;
			Bal.StkBalance = Stk.StkBalance;
			Bal.StkBalanceString = Stk.StkBalanceString;
			return Bal;
		}

		// Filter on the parameter, batch, BCN and lot columns of ItemParameterDetails; blank values
		// add no condition.
		private static string ParaFilter(string[] Paras, string BatchNo, string BCN, string LotNo)
		{
			string Filter = "";
			for (int i = 0; i < 5; i++)
			{
				if (Strings.Len(Strings.Trim(Paras[i])) > 0)
				{
					Filter += " and Para" + Conversions.ToString(i + 1) + " = " + MasterStuctures.KP_StringValue(Paras[i]);
				}
			}
			if (Strings.Len(Strings.Trim(BatchNo)) > 0)
			{
				Filter += " and BatchNo = " + MasterStuctures.KP_StringValue(BatchNo);
			}
			if (Strings.Len(Strings.Trim(BCN)) > 0)
			{
				Filter += " and BCN = " + MasterStuctures.KP_StringValue(BCN);
			}
			if (Strings.Len(Strings.Trim(LotNo)) > 0)
			{
				Filter += " and LotNo = " + MasterStuctures.KP_StringValue(LotNo);
			}
			return Filter;
		}

		private udtParameterStkBalance ParaStock(long ItemCode, string Filter, object Dated, long Vchcode)
		{
			udtParameterStkBalance Bal = new udtParameterStkBalance();
			string SqlStr = "Select Sum(MainQty) as M, Sum(AltQty) as A, Sum(SubQty) as S From ItemParameterDetails where ItemCode = " + Conversions.ToString(ItemCode) + Filter + " and VchDate <= " + Dt(Dated) + StockVchCond;
			if (Vchcode != 0)
			{
				SqlStr += " and VchCode <> " + Conversions.ToString(Vchcode);
			}
			ADODB.Recordset rs = Rs(SqlStr);
			double[] Stock = rs.EOF ? new double[3] : new double[] { Num(rs.Fields["M"].Value), Num(rs.Fields["A"].Value), Num(rs.Fields["S"].Value) };
			Bal.MainStkBalance = Stock[0];
			Bal.AltStkBalance = Stock[1];
			Bal.SubStkBalance = Stock[2];
			Bal.StkBalance = Stock[0];
			Bal.StkBalanceString = StockText(ItemCode, Stock);
			return Bal;
		}

		// **Purpose            :Stock of one parameter combination (and batch, BCN, lot) of an
		//                       item in a material centre and bin (0 = every centre or bin)
		public udtParameterStkBalance GetParameterStk_Balance(object ItemCode, object MCCode, object BinCode, object Dated, string Param1 = "", string Param2 = "", string Param3 = "", string Param4 = "", string Param5 = "", string BatchNo = "", string BCN = "", object Vchcode = null, string LotNo = "")
		{
			string Filter = (Lng(MCCode) == 0 ? "" : " and MasterCode1 = " + Conversions.ToString(Lng(MCCode))) + (Lng(BinCode) == 0 ? "" : " and BinCode = " + Conversions.ToString(Lng(BinCode))) + ParaFilter(new string[] { Param1, Param2, Param3, Param4, Param5 }, BatchNo, BCN, LotNo);
			return ParaStock(Lng(ItemCode), Filter, Dated, Lng(Vchcode));
		}

		// **Purpose            :The same over every material centre and bin; UBCBatch (when not
		//                       blank) narrows it to one barcode batch
		public udtParameterStkBalance GetParameterStk_BalanceWoMCBin(object ItemCode, object Dated, string Param1 = "", string Param2 = "", string Param3 = "", string Param4 = "", string Param5 = "", string BatchNo = "", string UBCBatch = "", object Vchcode = null, string LotNo = "")
		{
			string Filter = ParaFilter(new string[] { Param1, Param2, Param3, Param4, Param5 }, BatchNo, "", LotNo);
			if (Strings.Len(Strings.Trim(UBCBatch)) > 0)
			{
				Filter += " and UBCBatch = " + MasterStuctures.KP_StringValue(UBCBatch);
			}
			return ParaStock(Lng(ItemCode), Filter, Dated, Lng(Vchcode));
		}

		// **Purpose            :Minimum, maximum and reorder levels of an item at a material
		//                       centre (ItemCriticalLevel)
		public udtItemCriticalLevel Get_CriticalLevel(object ItemCode, object MCCode)
		{
			udtItemCriticalLevel Level = new udtItemCriticalLevel();
			ADODB.Recordset rs = Rs("Select MinQty, MaxQty, ReOrdQty From ItemCriticalLevel where Code = " + Conversions.ToString(Lng(ItemCode)) + " and MCCode = " + Conversions.ToString(Lng(MCCode)));
			if (!rs.EOF)
			{
				Level.MinQty = Num(rs.Fields["MinQty"].Value);
				Level.MaxQty = Num(rs.Fields["MaxQty"].Value);
				Level.ReOrdQty = Num(rs.Fields["ReOrdQty"].Value);
			}
			return Level;
		}

		// **Purpose            :True when the item keeps a stock balance (item master B18)
		public bool ItemMasterMaintainStk(object ItemCode)
		{
			return Flag(First("Select B18 From Master1 where Code = " + Conversions.ToString(Lng(ItemCode))));
		}

		// **Purpose            :Weighted average cost of the item's inward stock at a material
		//                       centre up to a date; the item's purchase price when it has none
		public double ItemCosting(object ItemCode, object MCCode, object Dated, object Qty = null, object Vchcode = null, object BinCode = null)
		{
			string SqlStr = "Select Sum(V6) as Amt, Sum(V1) as Q From MasterBinItem where MasterCode = " + Conversions.ToString(Lng(ItemCode)) + (Lng(MCCode) == 0 ? "" : " and MasterCode1 = " + Conversions.ToString(Lng(MCCode))) + " and V1 > 0 and Dated <= " + Dt(Dated) + StockVchCond;
			if (Lng(Vchcode) != 0)
			{
				SqlStr += " and VchCode <> " + Conversions.ToString(Lng(Vchcode));
			}
			if (Lng(BinCode) != 0)
			{
				SqlStr += " and MasterCode2 = " + Conversions.ToString(Lng(BinCode));
			}
			ADODB.Recordset rs = Rs(SqlStr);
			if (!rs.EOF && Num(rs.Fields["Q"].Value) != 0)
			{
				return Math.Abs(Num(rs.Fields["Amt"].Value)) / Num(rs.Fields["Q"].Value);
			}
			return Num(First("Select V22 From Master1 where Code = " + Conversions.ToString(Lng(ItemCode))));
		}

		private double ParaCost(long ItemCode, string Filter, object Dated, long Vchcode)
		{
			string SqlStr = "Select Sum(MainPrice * MainQty) as Amt, Sum(MainQty) as Q From ItemParameterDetails where ItemCode = " + Conversions.ToString(ItemCode) + Filter + " and MainQty > 0 and VchDate <= " + Dt(Dated) + StockVchCond;
			if (Vchcode != 0)
			{
				SqlStr += " and VchCode <> " + Conversions.ToString(Vchcode);
			}
			ADODB.Recordset rs = Rs(SqlStr);
			if (!rs.EOF && Num(rs.Fields["Q"].Value) != 0)
			{
				return Num(rs.Fields["Amt"].Value) / Num(rs.Fields["Q"].Value);
			}
			return 0;
		}

		// **Purpose            :Average inward price of one batch of an item at a material centre
		public double ItemBatchCosting(object ItemCode, object MCCode, object Dated, object Vchcode, string BatchNo, object BinCode = null)
		{
			string Filter = (Lng(MCCode) == 0 ? "" : " and MasterCode1 = " + Conversions.ToString(Lng(MCCode))) + ParaFilter(new string[] { "", "", "", "", "" }, BatchNo, "", "");
			if (Lng(BinCode) != 0)
			{
				Filter += " and BinCode = " + Conversions.ToString(Lng(BinCode));
			}
			return ParaCost(Lng(ItemCode), Filter, Dated, Lng(Vchcode));
		}

		// **Purpose            :Average inward price of one parameter combination of an item;
		//                       Unit 2 or 3 gives it per alternate or sub unit
		public double ItemParamCosting(object ItemCode, object MCCode, object Dated, int Unit, string Param1, string Param2, string Param3, string Param4, string Param5, object Vchcode, string BatchNo = "", string BCN = "", string LotNo = "")
		{
			string Filter = (Lng(MCCode) == 0 ? "" : " and MasterCode1 = " + Conversions.ToString(Lng(MCCode))) + ParaFilter(new string[] { Param1, Param2, Param3, Param4, Param5 }, BatchNo, BCN, LotNo);
			double Price = ParaCost(Lng(ItemCode), Filter, Dated, Lng(Vchcode));
			if (Unit == 2 || Unit == 3)
			{
				ADODB.Recordset rs = Rs("Select Sum(MainQty) as M, Sum(AltQty) as A, Sum(SubQty) as S From ItemParameterDetails where ItemCode = " + Conversions.ToString(Lng(ItemCode)) + Filter + " and MainQty > 0");
				double Other = rs.EOF ? 0 : Num(rs.Fields[Unit == 2 ? "A" : "S"].Value);
				if (Other != 0)
				{
					Price = Price * Num(rs.Fields["M"].Value) / Other;
				}
			}
			return Price;
		}
	}
}
