using System;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// Tran1 columns of an inventory voucher and the header fields SaveInvVoucher writes them from.
		private const string Tran1HeaderMap =
			"VchCode=vchcode,VchType=vchtype,SeriesCode=seriescode,VchDate=dated,Vchno=VchNo,AutoVchNo=AutoVchNo,VchAmount=amount,Narr1=Narration1," +
			"Narr2=Narration2,CancelVch=Cancelled,Rectype=RecType,RectypeAdjustID=AdjRecType,MatIssRecType=MatIssRecType,ExternalVchCode=ExternalVchCode," +
			"Type=type,T1=t1,T3=t3,Party=v1,MatCent=v2,SalePurType=v3,CurrencyCode=v23,ItemMultiPriceLst=v25,Party2=v38,JobCardProcess=v39,PackStatus=PackStatus";

		// **Purpose            :A saved inventory voucher's header read back from Tran1 as
		//                       SaveInvVoucher writes it, with its series, party and material centre
		//                       names; an unknown code gives an empty header
		public TranSaleVchHeaderDetails LoadInvVoucher(long VchCode)
		{
			TranSaleVchHeaderDetails H = (TranSaleVchHeaderDetails)MasterRowIO.FillFirst(new TranSaleVchHeaderDetails(), GlobalConstant.KP_Query("Select * From Tran1 where vchcode = ?", 1, VchCode), Tran1HeaderMap);
			H.SeriesName = GlobalConstant.C_MS.MasterCode2Name(H.SeriesCode);
			H.PartyName = GlobalConstant.C_MS.MasterCode2Name(H.Party);
			H.MatCentName = GlobalConstant.C_MS.MasterCode2Name(H.MatCent);
			LoadJobCardHeader(ref H);
			return H;
		}

		// **Purpose            :The voucher's item lines (Tran2, TranType 1) in SrNo order, read with
		//                       the column layout SaveInvVoucher writes, with item, material centre
		//                       and unit names; GridInfo gets one entry per line (at least 1000 slots,
		//                       as the voucher grids index it)
		public void LoadInvVoucherLines(long VchCode, ref TranInvBodyDetails[] GridInfo)
		{
			GridInfo = LoadInvVoucherLines(VchCode, 1);
		}

		// The voucher's Tran2 lines of one kind (1 items, 2 consumed items: TranType 1 from SrNo 1000 on), with their unit names.
		private TranInvBodyDetails[] LoadInvVoucherLines(long VchCode, int TranType)
		{
			System.Text.StringBuilder Map = new System.Text.StringBuilder("VchCode=vchcode,TranType=TranType");
			foreach (string Pair in Tran2ItemLayout.Split(','))
			{
				string[] Part = Pair.Split('=');
				Map.Append(",").Append(Part[1]).Append("=").Append(Part[0]);
			}
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select * From Tran2 where vchcode = ? and TranType = 1 and SrNo " + (TranType == 2 ? "> 1000" : "<= 1000") + " order by SrNo", 1, VchCode);
			System.Collections.Generic.List<TranInvBodyDetails> Lines = new System.Collections.Generic.List<TranInvBodyDetails>();
			while (!rs.EOF)
			{
				TranInvBodyDetails L = (TranInvBodyDetails)MasterRowIO.Fill(new TranInvBodyDetails(), rs, Map.ToString());
				if (TranType == 2) { L.TranType = 2; L.SrNo -= 1000; }
				L.ItemName = GlobalConstant.C_MS.MasterCode2Name(L.ItemCode);
				L.MatCentName = GlobalConstant.C_MS.MasterCode2Name(L.MatCentCode);
				L.MainUnitName = GlobalConstant.C_MS.MasterCode2Name(L.MainUnit); L.AltUnitName = GlobalConstant.C_MS.MasterCode2Name(L.AltUnit); L.SubUnitName = GlobalConstant.C_MS.MasterCode2Name(L.SubUnit); L.GrdTag_UnitName = GlobalConstant.C_MS.MasterCode2Name(L.GrdTag_Unit); L.PerUnitSelectionName = GlobalConstant.C_MS.MasterCode2Name(L.PerUnitSelection);
				Lines.Add(L);
				rs.MoveNext();
			}
			TranInvBodyDetails[] Grid = new TranInvBodyDetails[Math.Max(Lines.Count, 1000)];
			Lines.CopyTo(Grid);
			return Grid;
		}
	}
}
