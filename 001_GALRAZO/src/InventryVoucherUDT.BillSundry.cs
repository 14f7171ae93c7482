using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// **Purpose            :Saves the voucher's bill sundries (vchData.GridBSInfo) as its Tran2 rows of
		//                       TranType 2, in the layout the regenerate engine and the voucher loaders read:
		//                       Mastercode1 the sundry, V3 its amount (a subtractive one negative), V4 its
		//                       account, V6 the amount it is worked on, V7 its rate, V13 how it is fed, V21 its
		//                       party account; the voucher's earlier sundry lines are replaced
		private void SaveInvVoucherBSundry(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode)
		{
			GlobalConstant.KP_Query("Delete From Tran2 where vchcode = ? and TranType = 2", 1, VchCode);
			int SrNo = 0;
			foreach (TranInvBSundry B in vchData.GridBSInfo ?? new TranInvBSundry[0])
			{
				if (B.BSCode == 0) continue;
				double Sign = Conversion.Val(Conversions.ToString(B.BSType ?? "")) == GlobalConstant.BSType_Subtractive ? -1 : 1;
				GlobalConstant.KP_Query("Insert into Tran2 (vchcode,TranType,SrNo,VchType,SeriesCode,Dated,Vchno,Mastercode1,V3,V4,V6,V7,V13,V21) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?)", 1,
					VchCode, 2, ++SrNo, InventryVchtype, vchData.SeriesCode, vchData.VchDate, vchData.Vchno ?? "", B.BSCode, Sign * Math.Abs(B.Amount),
					Conversion.Val(Conversions.ToString(B.AccountPost ?? "")), B.Calculate, B.Percentage, Conversion.Val(Conversions.ToString(B.BSPerRs ?? "")), Conversion.Val(Conversions.ToString(B.AccountPartyPost ?? "")));
			}
		}

		// **Purpose            :The voucher's bill sundries (Tran2, TranType 2) in SrNo order as
		//                       SaveInvVoucherBSundry writes them, amounts as the grid shows them (without
		//                       sign), with the sundry's name, type and whether it affects accounts from its master
		public void LoadInvVoucherBSundry(long VchCode, ref TranInvBSundry[] GridBSInfo)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select * From Tran2 where vchcode = ? and TranType = 2 order by SrNo", 1, VchCode);
			GridBSInfo = new TranInvBSundry[rs.RecordCount + 1];
			for (int n = 0; !rs.EOF; n++, rs.MoveNext())
			{
				Func<string, double> V = c => rs.Fields[c].Value is DBNull ? 0 : Conversions.ToDouble(rs.Fields[c].Value);
				TranInvBSundry B = default(TranInvBSundry);
				B.VchCode = VchCode; B.TranType = 2; B.SrNo = (long)V("SrNo"); B.VchType = (long)V("VchType"); B.SeriesCode = (long)V("SeriesCode");
				B.BSCode = (long)V("Mastercode1"); B.Amount = Math.Abs(V("V3")); B.AccountPost = V("V4"); B.Calculate = V("V6"); B.Percentage = V("V7"); B.BSPerRs = V("V13"); B.AccountPartyPost = V("V21");
				MasterConfig.udtMasterBillSundry M = MasterConfig.LoadBSundryMaster(B.BSCode);
				B.BSundryName = GlobalConstant.C_MS.MasterCode2Name(B.BSCode); B.BSType = M.Type; B.BS_NonAffectiveNature = M.SaleAffectAccounting ? "1" : "0";
				GridBSInfo[n] = B;
			}
		}
	}
}
