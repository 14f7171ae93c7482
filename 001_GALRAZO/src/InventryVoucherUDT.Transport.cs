using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// **Purpose            :The voucher's transport details: its form's working VchTransport row (FormID,
		//                       as the transport dialog writes it) becomes the voucher's saved row, replacing
		//                       its earlier one, with the voucher's code, type and number; the e-way bill and
		//                       e-invoice screens read it by vchcode.
		private void SaveInvVoucherTransport(TranSaleVchHeaderDetails vchData, long InventryVchtype, long VchCode, string FormID)
		{
			GlobalConstant.KP_Query("Delete From VchTransport where vchcode = ?", 1, VchCode);
			List<string> Saved = MasterRowIO.ColumnNames(GlobalConstant.KP_Query("Select * From VchTransport where 1 = 0", 1));
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select * From VchTransport where FormID = ?", 2, FormID ?? "");
			List<string> Cols = MasterRowIO.ColumnNames(rs);
			while (!rs.EOF)
			{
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
					}
					if (Value == null) continue;
					Names += (Names == "" ? "" : ",") + Col;
					Marks += (Marks == "" ? "?" : ",?");
					Values.Add(Value);
				}
				GlobalConstant.KP_Query("Insert into VchTransport (" + Names + ") values (" + Marks + ")", 1, Values.ToArray());
				rs.MoveNext();
			}
		}

		// **Purpose            :A saved voucher's transport details back as its form's working row (FormID),
		//                       so that the transport dialog shows them and saving the modified voucher
		//                       writes them again
		public void LoadInvVoucherTransport(long VchCode, string FormID)
		{
			GlobalConstant.KP_Query("Delete From VchTransport where FormID = ?", 2, FormID ?? "");
			List<string> Working = MasterRowIO.ColumnNames(GlobalConstant.KP_Query("Select * From VchTransport where 1 = 0", 2));
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select * From VchTransport where vchcode = ?", 1, VchCode);
			List<string> Cols = MasterRowIO.ColumnNames(rs);
			while (!rs.EOF)
			{
				string Names = "FormID";
				string Marks = "?";
				List<object> Values = new List<object> { FormID ?? "" };
				foreach (string Col in Cols)
				{
					object Value = MasterRowIO.Column(rs, Col);
					if (Value == null || string.Equals(Col, "FormID", StringComparison.OrdinalIgnoreCase) || !Working.Exists(c => string.Equals(c, Col, StringComparison.OrdinalIgnoreCase))) continue;
					Names += "," + Col;
					Marks += ",?";
					Values.Add(Value);
				}
				GlobalConstant.KP_Query("Insert into VchTransport (" + Names + ") values (" + Marks + ")", 2, Values.ToArray());
				rs.MoveNext();
			}
		}
	}
}
