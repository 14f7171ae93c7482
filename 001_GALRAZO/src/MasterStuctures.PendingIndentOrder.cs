using System;

namespace GALRAZO
{
	sealed internal partial class MasterStuctures
	{
		// **Purpose            :Pending orders / indents of any party under the adjust rectype, opened
		//                       on or before the voucher date (stock transfer and issue against order)
		public static bool CheckPendingOrder_Stk_Indent(long VchType, long CurrentVchCode, DateTime VchDate, long AdjRecType)
		{
			return HasPendingItemRef(CurrentVchCode, " and r.rectype = ? and r.Dated <= ?", AdjRecType, VchDate.Date);
		}
	}
}
