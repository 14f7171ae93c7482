using System;

namespace GALRAZO
{
	sealed internal partial class MasterStuctures
	{
		// **Purpose            :Pending challans of a party under the adjust rectype, of one material
		//                       centre when MCCode is given and opened on or before VchDate when it is
		//                       a real date (the gate pass passes 1-1-1888 for no date limit)
		public static bool CheckPendingChallan(long Party, long VchType, long CurrentVchCode, long MCCode, long AdjRecType, DateTime VchDate)
		{
			string Filter = " and r.PartyCode = ? and r.rectype = ?";
			System.Collections.Generic.List<object> Values = new System.Collections.Generic.List<object> { Party, AdjRecType };
			if (MCCode != 0) { Filter += " and r.MCCode = ?"; Values.Add(MCCode); }
			if (VchDate.Year > 1900) { Filter += " and r.Dated <= ?"; Values.Add(VchDate.Date); }
			return HasPendingItemRef(CurrentVchCode, Filter, Values.ToArray());
		}
		// **Purpose            :Pending orders of a party under the adjust rectype, opened on or
		//                       before the voucher date
		public static bool CheckPendingOrder(long Party, long VchType, long CurrentVchCode, DateTime VchDate, long AdjRecType)
		{
			return HasPendingItemRef(CurrentVchCode, " and r.PartyCode = ? and r.rectype = ? and r.Dated <= ?", Party, AdjRecType, VchDate.Date);
		}
	}
}
