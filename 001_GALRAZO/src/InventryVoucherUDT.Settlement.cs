using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// The voucher's settlement (vchData.udtVchSettlementDet, as the settlement dialog fills it): its Settlement row,
		// each mode's account and amount (cash, cards 1 to 10, cheque, party), which the settlement reports read; a
		// voucher settled in no mode keeps none. An earlier row of the voucher is replaced.
		private void SaveInvVoucherSettlement(TranSaleVchHeaderDetails vchData, long VchCode)
		{
			GlobalConstant.KP_Query("Delete From Settlement where Vchcode = ?", 1, VchCode);
			udtVchSettlement S = vchData.udtVchSettlementDet;
			string[] Accs = { S.AccountCash, S.AccountCard1, S.AccountCard2, S.AccountCard3, S.AccountCard4, S.AccountCard5, S.AccountCard6, S.AccountCard7, S.AccountCard8, S.AccountCard9, S.AccountCard10, S.AccountCheque, S.AccountParty };
			double[] Amts = { S.AmtCash, S.AmtCard1, S.AmtCard2, S.AmtCard3, S.AmtCard4, S.AmtCard5, S.AmtCard6, S.AmtCard7, S.AmtCard8, S.AmtCard9, S.AmtCard10, S.AmtCheque, S.AmtParty };
			string[] Cols = { "Cash", "Card1", "Card2", "Card3", "Card4", "Card5", "Card6", "Card7", "Card8", "Card9", "Card10", "Cheque", "Party" };
			double Total = 0;
			foreach (double Amt in Amts) Total += System.Math.Abs(Amt);
			if (Total == 0) return;
			string Columns = "Vchcode", Marks = "?";
			System.Collections.Generic.List<object> Values = new System.Collections.Generic.List<object> { VchCode };
			for (int i = 0; i < Cols.Length; i++)
			{
				Columns += "," + Cols[i] + "Acc," + Cols[i] + "Amt";
				Marks += ",?,?";
				Values.Add(Conversion.Val(Accs[i] ?? ""));
				Values.Add(Amts[i]);
			}
			GlobalConstant.KP_Query("Insert into Settlement (" + Columns + ") values (" + Marks + ")", 1, Values.ToArray());
		}
	}
}
