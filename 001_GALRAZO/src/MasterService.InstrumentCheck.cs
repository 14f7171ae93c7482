using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class MasterService
	{
		// True when another saved voucher (not CurrentVchCode) has an account line with this
		// instrument (Tran2 account lines: v4 instrument type, t2 instrument number); VchNo and
		// VchDate get that voucher's number and date.
		public bool IsInstrumentExist(long InstType, object InstNo, ref string VchNo, ref string VchDate, long CurrentVchCode)
		{
			string No = Strings.Trim(Conversions.ToString(InstNo ?? ""));
			if (No.Length == 0) return false;
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select vchno, dated From Tran2 Where trantype = 0 And v4 = ? And t2 = ? And vchcode <> ? Order By dated", 1, InstType, No, CurrentVchCode);
			if (rs.EOF) return false;
			VchNo = Conversions.ToString(rs.Fields["vchno"].Value is DBNull ? "" : rs.Fields["vchno"].Value);
			VchDate = rs.Fields["dated"].Value is DBNull ? "" : Strings.Format(Conversions.ToDate(rs.Fields["dated"].Value), "dd-MM-yyyy");
			return true;
		}
	}
}
