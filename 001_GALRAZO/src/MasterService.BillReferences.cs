using System;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class MasterService
	{
		// **Purpose            :Code of the account's bill reference RefNo (the first MasterOpening
		//                       row of that number, as MasterStuctures.GetRefNo2RefCode), 0 if none
		public long GetAdjustment_RefCode(long MasterCode, string RefNo)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select min(x.rowid) as c From MasterOpening as x where x.refno = ? and exists (Select 1 From MasterOpening as m where m.MasterCode = ? and m.refno = ?)", 1, RefNo ?? "", MasterCode, RefNo ?? "");
			return rs.EOF ? 0 : Lng(rs.Fields["c"].Value);
		}

		// **Purpose            :True when the account has a reference on DC's own side to append to
		//                       (voucher VchCode's rows not counted)
		public bool CheckAppend_Ref(long MasterCode, string DC, long VchCode)
		{
			return MasterStuctures.LoadAppendAdjust(null, MasterCode, DC, 0, "", DateTime.MaxValue, true, VchCode, false);
		}

		// **Purpose            :Reference group of the account's reference RefNo (its opening row)
		public long getAdjustmentRefGrp(string RefNo, long MasterCode, long CurrCode)
		{
			ADODB.Recordset rs = GlobalConstant.KP_Query("Select refgrp From MasterOpening where MasterCode = ? and refno = ? and method in ('New Ref.', 'Advance')", 1, MasterCode, RefNo ?? "");
			return rs.EOF ? 0 : Lng(rs.Fields["refgrp"].Value);
		}
	}
}
