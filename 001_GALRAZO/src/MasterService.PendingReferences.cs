using System;

namespace GALRAZO
{
	public partial class MasterService
	{
		// **Purpose            :True when the account has a reference pending on the side other than
		//                       DC for an entry to adjust (voucher VchCode's rows not counted)
		public bool CheckAdjustment_Ref(long MasterCode, string DC, long VchCode)
		{
			return MasterStuctures.LoadPendingAdjust(null, MasterCode, DC, 0, "", DateTime.MaxValue, true, VchCode);
		}
	}
}
