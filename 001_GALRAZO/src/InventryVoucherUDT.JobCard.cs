using System;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// **Purpose            :A job card's (voucher type 42) own header, which frmJobCardCreation hands
		//                       in the voucher's spare members, kept in Tran1 beside the header
		//                       SaveInvVoucher writes: the item to produce (CashReturn) in v5, where the
		//                       job card references read it, its main, alternate and sub quantities
		//                       (udtSalesman.CommissionAmt1..3) in v6..v8 and their units
		//                       (udtSalesman.Mode1, STPTSaleAccount, CashCreditOption) in v9..v11, the
		//                       job card's type (TenderCash) in v12 and whether parameters are entered
		//                       (udtSalesman.SpecifySalesman1) in v13
		private void SaveJobCardHeader(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode)
		{
			if (InventryVchtype != GlobalConstant.Job_Card_No) return;
			GlobalConstant.KP_Query("Update Tran1 set v5 = ?, v6 = ?, v7 = ?, v8 = ?, v9 = ?, v10 = ?, v11 = ?, v12 = ?, v13 = ? where vchcode = ?", 1,
				GlobalConstant.KP_LongValue(vchData.CashReturn ?? ""), vchData.udtSalesman.CommissionAmt1, vchData.udtSalesman.CommissionAmt2, vchData.udtSalesman.CommissionAmt3,
				vchData.udtSalesman.Mode1, vchData.STPTSaleAccount, Conversions.ToDouble(vchData.CashCreditOption), Conversions.ToDouble(vchData.TenderCash),
				vchData.udtSalesman.SpecifySalesman1 ? -1 : 0, VchCode);
		}

		// The job card's own header as SaveJobCardHeader keeps it, read back into the members frmJobCardCreation's Modify reads.
		private void LoadJobCardHeader(ref TranSaleVchHeaderDetails H)
		{
			if (H.VchType != GlobalConstant.Job_Card_No) return;
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select v5, v6, v7, v8, v9, v10, v11, v12, v13 From Tran1 where vchcode = ?", 1, H.VchCode);
			if (rs.EOF) return;
			H.CashReturn = Conversions.ToString(Conversions.ToLong(JobCardValue(rs, "v5")));
			H.udtSalesman.CommissionAmt1 = JobCardValue(rs, "v6");
			H.udtSalesman.CommissionAmt2 = JobCardValue(rs, "v7");
			H.udtSalesman.CommissionAmt3 = JobCardValue(rs, "v8");
			H.udtSalesman.Mode1 = Conversions.ToLong(JobCardValue(rs, "v9"));
			H.STPTSaleAccount = Conversions.ToLong(JobCardValue(rs, "v10"));
			H.CashCreditOption = Conversions.ToLong(JobCardValue(rs, "v11"));
			H.TenderCash = JobCardValue(rs, "v12");
			H.udtSalesman.SpecifySalesman1 = JobCardValue(rs, "v13") != 0;
		}

		private static double JobCardValue(ADODB.Recordset rs, string Column)
		{
			object Value = rs.Fields[Column].Value;
			return Value == null || Value is DBNull ? 0 : Conversions.ToDouble(Value);
		}
	}
}
