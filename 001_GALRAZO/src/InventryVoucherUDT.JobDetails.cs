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
			MasterRowIO.CopyRows("VchJobDetails", "FormID = ?", FormID ?? "", 2, 1, new Dictionary<string, object> { { "vchcode", VchCode } });
		}
	}
}
