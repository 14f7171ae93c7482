using System;
using System.Collections.Generic;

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
			MasterRowIO.CopyRows("VchTransport", "FormID = ?", FormID ?? "", 2, 1, new Dictionary<string, object> { { "vchcode", VchCode }, { "vchtype", InventryVchtype }, { "vchno", vchData.Vchno ?? "" } });
		}

		// **Purpose            :A saved voucher's transport details back as its form's working row (FormID),
		//                       so that the transport dialog shows them and saving the modified voucher
		//                       writes them again
		public void LoadInvVoucherTransport(long VchCode, string FormID)
		{
			GlobalConstant.KP_Query("Delete From VchTransport where FormID = ?", 2, FormID ?? "");
			MasterRowIO.CopyRows("VchTransport", "vchcode = ?", VchCode, 1, 2, new Dictionary<string, object> { { "FormID", FormID ?? "" } });
		}
	}
}
