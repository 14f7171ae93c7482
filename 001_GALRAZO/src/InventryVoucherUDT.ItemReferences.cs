using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// **Purpose            :The voucher's item references: its form's working VchItemRef rows (FormID)
		//                       become the voucher's saved rows, replacing its earlier ones. A new reference
		//                       (method 1, refcode 0) takes the next refcode; an adjustment against one
		//                       (method 2) is kept with its quantities negative, so that the rows of a
		//                       reference sum to what is still pending on it. A row with no item row (Row No.
		//                       left -1) names the voucher's first line of its item, which the pending loaders read
		//                       (Tran2 srno = ItemSrno). A row with no party takes the voucher's;
		//                       its empty T1..T5 / V1..V6 are kept as "" / 0, as the adjusting forms read them back.
		private void SaveInvVoucherItemRef(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode, string FormID)
		{
			GlobalConstant.KP_Query("Delete From VchItemRef where vchcode = ?", 1, VchCode);
			List<string> Saved = MasterRowIO.ColumnNames(GlobalConstant.KP_Query("Select * From VchItemRef where 1 = 0", 1));
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select * From VchItemRef where FormID = ?", 2, FormID ?? "");
			List<string> Cols = MasterRowIO.ColumnNames(rs);
			while (!rs.EOF)
			{
				double Method = Conversion.Val(Conversions.ToString(MasterRowIO.Column(rs, "method") ?? ""));
				string Names = "";
				string Marks = "";
				List<object> Values = new List<object>();
				foreach (string Col in Cols)
				{
					if (!Saved.Exists(c => string.Equals(c, Col, StringComparison.OrdinalIgnoreCase))) continue;
					object Value = MasterRowIO.Column(rs, Col);
					switch (Col.ToLowerInvariant())
					{
						case "formid": continue;
						case "vchcode": Value = VchCode; break;
						case "vchtype": Value = InventryVchtype; break;
						case "vchno": Value = vchData.Vchno ?? ""; break;
						case "dated": Value = vchData.VchDate; break;
						case "partycode": if (Conversion.Val(Conversions.ToString(Value ?? "")) == 0) Value = vchData.Party; break;
						case "refcode":
							if (Method == 1 && Conversion.Val(Conversions.ToString(Value ?? "")) == 0)
								Value = Conversion.Val(Conversions.ToString(MasterRowIO.Column(GlobalConstant.KP_Query("Select max(refcode) as rc From VchItemRef", 1), "rc") ?? "")) + 1;
							break;
						case "itemsrno":
							if (Conversion.Val(Conversions.ToString(Value ?? "")) < 1) foreach (TranInvBodyDetails L in vchData.GridInfo ?? new TranInvBodyDetails[0])
									if (L.ItemCode != 0 && L.ItemCode == (long)Conversion.Val(Conversions.ToString(MasterRowIO.Column(rs, "ItemCode") ?? ""))) { Value = L.SrNo; break; }
							break;
						case "mainqty": case "altqty": case "subqty":
							double Qty = Math.Abs(Conversion.Val(Conversions.ToString(Value ?? "")));
							Value = Method == 2 ? -Qty : Qty;
							break;
					}
					if (Value == null && Col.Length == 2 && char.IsDigit(Col[1]) && "TtVv".IndexOf(Col[0]) >= 0) Value = char.ToUpper(Col[0]) == 'T' ? (object)"" : 0;
					if (Value == null) continue;
					Names += (Names == "" ? "" : ",") + Col;
					Marks += (Marks == "" ? "?" : ",?");
					Values.Add(Value);
				}
				GlobalConstant.KP_Query("Insert into VchItemRef (" + Names + ") values (" + Marks + ")", 1, Values.ToArray());
				rs.MoveNext();
			}
		}

		// **Purpose            :A saved voucher's item references back as its form's working rows (FormID),
		//                       adjusted quantities shown unsigned as the reference forms enter them, so
		//                       that saving the modified voucher writes them again
		public void LoadInvVoucherItemRef(long VchCode, string FormID)
		{
			GlobalConstant.KP_Query("Delete From VchItemRef where FormID = ?", 2, FormID ?? "");
			MasterRowIO.CopyRows("VchItemRef", "vchcode = ?", VchCode, 1, 2, new Dictionary<string, object> { { "FormID", FormID ?? "" } },
				(Col, Value) => Array.IndexOf(new[] { "mainqty", "altqty", "subqty" }, Col) >= 0 ? Math.Abs(Conversion.Val(Conversions.ToString(Value))) : Value);
		}
	}
}
