using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	// Class Name		: AccountingVoucherUDT
	// Description		: The accounting voucher forms' header and line structures (TranHeaderDetails,
	//				  TranAccBodyDetails), the same types as MasterStuctures' through InventryVoucherUDT.
	public partial class AccountingVoucherUDT : InventryVoucherUDT
	{
		private const string MapAccHeader = "SeriesCode=seriescode,VchDate=dated,Vchno=VchNo,AutoVchNo=AutoVchNo,amount=amount,Narr1=Narration1,Narr2=Narration2,CurrencyCode=v23,CurrencyRate=v24,T15=t15,V15=v15,GstNature=t2,PDCType=v16,PDCDate=StkUpdateDated";
		private const string MapAccLine = "Mastercode1=mastercode1,Narration=t1,T2=t2,V4=v4,V9=v9,Saleman1=Saleman1,Saleman2=Saleman2,Saleman3=Saleman3,SalemanMode1=SalemanMode1,SalemanMode2=SalemanMode2,SalemanMode3=SalemanMode3," +
			"SalemanPer1=SalemanPer1,SalemanPer2=SalemanPer2,SalemanPer3=SalemanPer3,SalemanAmt1=SalemanAmt1,SalemanAmt2=SalemanAmt2,SalemanAmt3=SalemanAmt3,SpcSalemanApplied1=SpcSalemanApplied1,SpcSalemanApplied2=SpcSalemanApplied2,SpcSalemanApplied3=SpcSalemanApplied3";
		private const string MapAccRef = "MasterCode=MasterCode,SrNo=SrNo,RefNo=refno,Amount=Amount,Dated=Dated,DueDate=duedate,Method=method,Narration=Narration,OrgnalBillAmt=OrginalBillAmt,RefGrp=refgrp,MiltiCurrAmt=multiamount,MultiCur=currcode,CurrencyCode=currcode,CurrencyRate=CurrRate,DefCurrencyAmt=DefCurrAmt";

		// **Purpose            :A saved accounting voucher, for copying or duplicating it on the form:
		//                       its Tran1 header, its account lines (Tran2 rows of TranType 0; a
		//                       positive Amount is a debit, a negative one a credit), the bill
		//                       references of each line (MasterOpening, AccountRow the 1-based line of
		//                       its account), each line's cost centre allocations (TranCostCenter) and the optional fields (VchOtherInfo OP1 to OP20).
		public TranHeaderDetails LoadCopDupVch(long VchCode)
		{
			TranHeaderDetails Vch = (TranHeaderDetails)MasterRowIO.FillFirst(new TranHeaderDetails(), GlobalConstant.KP_Query("Select * From Tran1 where vchcode = ?", 1, VchCode), MapAccHeader);
			Vch.GridInfo = new List<TranAccBodyDetails>();
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select * From Tran2 where vchcode = ? and trantype = 0 order by SrNo", 1, VchCode);
			while (!rs.EOF)
			{
				TranAccBodyDetails Line = (TranAccBodyDetails)MasterRowIO.Fill(new TranAccBodyDetails(), rs, MapAccLine);
				// A line in a foreign currency shows its own amount (NetAmt_MultiCurr), not the rupee value posted.
				double Amount = GlobalConstant.KP_DoubleValue(Conversions.ToString(MasterRowIO.Column(rs, "NetAmt_MultiCurr")));
				if (Amount == 0) Amount = GlobalConstant.KP_DoubleValue(Conversions.ToString(MasterRowIO.Column(rs, "Amount")));
				Line.DC_Nature = Amount < 0 ? 2 : 1;
				if (Amount < 0) Line.CreditAmt = -Amount; else Line.DebitAmt = Amount;
				List<udtCostCentreAlloc> CCs = new List<udtCostCentreAlloc>();
				ADODB.Recordset cc = GlobalConstant.KP_Query("Select MasterCode2, Amount From TranCostCenter where vchcode = ? and SrNo = ?", 1, VchCode, MasterRowIO.Column(rs, "SrNo"));
				for (; !cc.EOF; cc.MoveNext()) CCs.Add(new udtCostCentreAlloc { CostCentre = GlobalConstant.KP_LongValue(Conversions.ToString(cc.Fields["MasterCode2"].Value)), Amount = GlobalConstant.KP_DoubleValue(Conversions.ToString(cc.Fields["Amount"].Value)) });
				Line.CCInfo = CCs.ToArray();
				Vch.GridInfo.Add(Line);
				rs.MoveNext();
			}
			// The forms walk rows 0 to 99 up to the first with DC_Nature 0.
			while (Vch.GridInfo.Count < 100) Vch.GridInfo.Add(new TranAccBodyDetails());
			List<udtMasterOpn> Refs = new List<udtMasterOpn>();
			rs = GlobalConstant.KP_Query("Select * From MasterOpening where Vchcode = ? order by MasterCode, SrNo", 1, VchCode);
			while (!rs.EOF)
			{
				udtMasterOpn Ref = (udtMasterOpn)MasterRowIO.Fill(new udtMasterOpn(), rs, MapAccRef);
				Ref.DC_Nature = GlobalConstant.MasterDrCr2Code(Conversions.ToString(MasterRowIO.Column(rs, "dc") ?? ""));
				Ref.AccountRow = Vch.GridInfo.FindIndex(l => l.Mastercode1 == Ref.MasterCode) + 1;
				Refs.Add(Ref);
				rs.MoveNext();
			}
			Vch.OpnInfo = Refs.ToArray();
			Vch.OFld = new string[21];
			rs = GlobalConstant.KP_Query("Select * From VchOtherInfo where vchcode = ?", 1, VchCode);
			for (int i = 0; i < 20; i++)
			{
				Vch.OFld[i] = rs.EOF ? "" : Conversions.ToString(MasterRowIO.Column(rs, "OP" + Conversions.ToString(i + 1)) ?? "");
			}
			return Vch;
		}
	}
}
