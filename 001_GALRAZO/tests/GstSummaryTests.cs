// Tests of the GSTSummary rows a saved sale or purchase gets from the regenerate engine.
using System;
using Xunit;

namespace GALRAZO.Tests
{
	public class GstSummaryTests
	{
		[Fact]
		public void SaveInvVoucher_PurchaseWithLocationBlank_WritesItsGSTSummary()
		{
			TestCompany.Open();
			NewMasterService.udtMasterItem It = default(NewMasterService.udtMasterItem);
			It.Name = "No Location Item";
			MasterConfig.SetItemMaster(It, default(MasterConfig.udtItemSerialNoSetting), default(MasterConfig.udtItemBatchSetting));
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = default(InventryVoucherUDT.TranSaleVchHeaderDetails);
			Vch.SeriesCode = 258; Vch.VchDate = new DateTime(2024, 6, 2); Vch.Vchno = "P1"; Vch.Party = 1083; Vch.VchAmount = 590; Vch.SalePurType = "1205";
			Vch.GridInfo = new InventryVoucherUDT.TranInvBodyDetails[2];   // one line, the location left blank (MatCentCode 0)
			Vch.GridInfo[0].ItemCode = Convert.ToInt64(TestCompany.Rows("Select Code from Master1 where Name = 'No Location Item'").Fields["Code"].Value);
			Vch.GridInfo[0].SrNo = 1; Vch.GridInfo[0].MainQty = 5; Vch.GridInfo[0].ListPriceMU = 100; Vch.GridInfo[0].NetAmt = 590; Vch.GridInfo[0].AmtBeforeTax = 500;
			Vch.GridInfo[0].CGSTPer = 9; Vch.GridInfo[0].SGSTPer = 9; Vch.GridInfo[0].CGSTAmt = 45; Vch.GridInfo[0].SGSTAmt = 45; Vch.GridInfo[0].TaxAmt = 90;
			Vch.GridInfo[0].GSTCGST_AMT = 45; Vch.GridInfo[0].GSTSGST_AMT = 45;
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, GlobalConstant.PURCHASE, null, 0, "F2", DateTime.MinValue, false, false);
			ADODB.Recordset rs = TestCompany.Rows("Select * from GSTSummary where vchcode = " + VchCode);
			Assert.Equal(1, rs.RecordCount);
			Assert.Equal(500.0, Convert.ToDouble(rs.Fields["TaxAmt"].Value));   // 590 less CGST 45 and SGST 45
			Assert.Equal(45.0, Convert.ToDouble(rs.Fields["CGSTAmt"].Value));
		}
	}
}
