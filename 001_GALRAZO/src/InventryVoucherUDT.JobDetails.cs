using System;
using System.Collections.Generic;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// **Purpose            :The voucher's job-work details: its form's working VchJobDetails rows (FormID),
		//                       as the job work forms write them for each line (the job worker in MasterCode2,
		//                       the quantities in V1..V20), become the voucher's saved rows, replacing its
		//                       earlier ones
		public void SaveInvVoucherJobDetails(long VchCode, string FormID)
		{
			GlobalConstant.KP_Query("Delete From VchJobDetails where vchcode = ?", 1, VchCode);
			List<string> Saved = MasterRowIO.ColumnNames(GlobalConstant.KP_Query("Select * From VchJobDetails where 1 = 0", 1));
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select * From VchJobDetails where FormID = ?", 2, FormID ?? "");
			List<string> Cols = MasterRowIO.ColumnNames(rs);
			while (!rs.EOF)
			{
				string Names = "vchcode";
				string Marks = "?";
				List<object> Values = new List<object> { VchCode };
				foreach (string Col in Cols)
				{
					object Value = MasterRowIO.Column(rs, Col);
					if (Value == null || string.Equals(Col, "FormID", StringComparison.OrdinalIgnoreCase) || string.Equals(Col, "vchcode", StringComparison.OrdinalIgnoreCase) || !Saved.Exists(c => string.Equals(c, Col, StringComparison.OrdinalIgnoreCase))) continue;
					Names += "," + Col;
					Marks += ",?";
					Values.Add(Value);
				}
				GlobalConstant.KP_Query("Insert into VchJobDetails (" + Names + ") values (" + Marks + ")", 1, Values.ToArray());
				rs.MoveNext();
			}
		}
	}
}
