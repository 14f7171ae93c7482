using System;
using System.Reflection;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// **Purpose            :Saves the consumed-item lines (vchData.GridInfoConsumed) of a voucher
		//                       SaveInvVoucher has saved as its Tran2 rows, TranType 1 as the item
		//                       lines (TranType 2 holds the bill sundries) numbered from 1000 on (SrNo
		//                       + 1000), in the same column layout; earlier consumed lines are replaced
		public void SaveInvVoucherConsumed(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode)
		{
			SaveInvVoucherLines(vchData, InventryVchtype, VchCode, 2, vchData.GridInfoConsumed, null);
		}

		// **Purpose            :Keeps the voucher lines each packing list line packs (its udtPackListRef, read from the
		//                       working tran2Pack rows) as Tran2 rows of TranType 8 in the item lines' layout, with V19 the
		//                       amount and v153 the packing line (1-based), every column given a value, as Modify
		//                       (LoadModify_InvVch_GridInfo_Pack) reads them back; earlier ones are replaced.
		private void SaveInvVoucherPackRefs(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode)
		{
			GlobalConstant.KP_Query("Delete From Tran2 where vchcode = ? and TranType = 8", 1, VchCode);
			string[] Layout = Strings.Split(Tran2ItemLayout + ",V19=Amount,TrackID=TrackID,v153=BillMainQty", ",");
			System.Collections.Generic.List<string> Tran2Columns = MasterRowIO.ColumnNames(GlobalConstant.KP_Query("Select * From Tran2 where 1 = 0", 1));
			foreach (TranInvBodyDetails Line in vchData.GridInfo ?? new TranInvBodyDetails[0])
			{
				if (Line.ItemCode == 0 || Line.udtPackListRef == null) continue;
				foreach (object Ref in Line.udtPackListRef)
				{
					if (!(Ref is udtVchPackListInvBodyDetails) || ((udtVchPackListInvBodyDetails)Ref).ItemCode == 0) continue;
					string Columns = "vchcode,TranType", Marks = "?,?";
					System.Collections.Generic.List<object> Values = new System.Collections.Generic.List<object> { VchCode, 8 };
					foreach (string Pair in Layout)
					{
						string[] Part = Strings.Split(Pair, "=");
						FieldInfo Fld = typeof(TranInvBodyDetails).GetField(Part[1], BindingFlags.Public | BindingFlags.Instance);
						if (Fld == null || !Tran2Columns.Exists(c => string.Equals(c, Part[0], StringComparison.OrdinalIgnoreCase))) continue;
						FieldInfo RefFld = typeof(udtVchPackListInvBodyDetails).GetField(Part[1], BindingFlags.Public | BindingFlags.Instance);
						object Value = RefFld == null ? null : RefFld.GetValue(Ref);
						if (Part[0] == "VchType") Value = InventryVchtype;
						if (Part[0] == "Dated") Value = vchData.VchDate;
						if (Part[0] == "Vchno") Value = vchData.Vchno;
						if (Value == null) Value = Fld.FieldType == typeof(string) ? (object)"" : Fld.FieldType == typeof(DateTime) ? (object)vchData.VchDate : 0;
						if (Value is bool) Value = (bool)Value ? -1 : 0;
						Columns += "," + Part[0];
						Marks += ",?";
						Values.Add(Value);
					}
					GlobalConstant.KP_Query("Insert into Tran2 (" + Columns + ") values (" + Marks + ")", 1, Values.ToArray());
				}
			}
		}

		// The voucher's lines of one kind (TranType 1 items, 2 consumed items: Tran2 TranType 1 rows, consumed from SrNo
		// 1000 on) as Tran2 rows in the column layout Tran2ItemLayout names (only the columns the table has), replacing its earlier lines of that kind;
		// the voucher's stock rows (MasterBinItem) are then posted from its lines, in the bins chosen for them.
		private void SaveInvVoucherLines(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode, int TranType, TranInvBodyDetails[] Lines, IProgress<int> Progress)
		{
			GlobalConstant.KP_Query("Delete From Tran2 where vchcode = ? and TranType = 1 and SrNo " + (TranType == 2 ? "> 1000" : "<= 1000"), 1, VchCode);
			string[] Layout = Strings.Split(Tran2ItemLayout, ",");
			System.Collections.Generic.List<string> Tran2Columns = MasterRowIO.ColumnNames(GlobalConstant.KP_Query("Select * From Tran2 where 1 = 0", 1));
			Lines = Lines ?? new TranInvBodyDetails[0];
			for (int n = 0; n < Lines.Length; n++)
			{
				if (Lines[n].ItemCode == 0) continue;
				object Line = Lines[n];
				string Columns = "vchcode,TranType";
				string Marks = "?,?";
				System.Collections.Generic.List<object> Values = new System.Collections.Generic.List<object> { VchCode, 1 };
				foreach (string Pair in Layout)
				{
					string[] Part = Strings.Split(Pair, "=");
					FieldInfo Fld = typeof(TranInvBodyDetails).GetField(Part[1], BindingFlags.Public | BindingFlags.Instance);
					if (Fld == null || !Tran2Columns.Exists(c => string.Equals(c, Part[0], StringComparison.OrdinalIgnoreCase))) continue;
					object Value = Fld.GetValue(Line);
					if (Value is bool) Value = (bool)Value ? -1 : 0;
					if (Part[0] == "SrNo" && TranType == 2) Value = Lines[n].SrNo + 1000;
					if (Part[0] == "SeriesCode") Value = vchData.SeriesCode;
					if (Part[0] == "VchType") Value = InventryVchtype;
					if (Part[0] == "Dated") Value = vchData.VchDate;
					if (Part[0] == "Vchno") Value = vchData.Vchno ?? "";
					if (Value == null) continue;
					Columns += "," + Part[0];
					Marks += ",?";
					Values.Add(Value);
				}
				GlobalConstant.KP_Query("Insert into Tran2 (" + Columns + ") values (" + Marks + ")", 1, Values.ToArray());
				Progress?.Report((int)((n + 1) * 100L / Lines.Length));
			}
			SaveInvVoucherBins(vchData, InventryVchtype, VchCode, TranType, Lines);
			SaveInvVoucherBatches(vchData, InventryVchtype, VchCode, TranType, Lines);
			SaveInvVoucherSerials(vchData, InventryVchtype, VchCode, TranType, Lines);
			SaveInvVoucherParameters(vchData, InventryVchtype, VchCode, TranType, Lines);
			new InventryVchRegenrate().Regenrate_MCBin(VchCode);
		}
		// **Purpose            :The voucher's consumed-item lines (Tran2 TranType 1 from SrNo 1000 on) as
		//                       SaveInvVoucherConsumed writes them, in SrNo order, read as
		//                       LoadInvVoucherLines reads the item lines
		public void LoadInvVoucherLinesConsumed(long VchCode, ref TranInvBodyDetails[] GridInfoConsumed)
		{
			GridInfoConsumed = LoadInvVoucherLines(VchCode, 2);
		}
	}
}
