// Tests of the GSTSummary rows a saved sale or purchase gets from the regenerate engine.
using System;
using Xunit;

namespace GALRAZO.Tests
{
	/// <summary>
	/// Saves sales and purchases through SaveInvVoucher and reads back the GSTSummary rows written
	/// for them. Rows are compared by count, taxable amount, rate, and CGST and SGST amounts.
	/// </summary>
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
			// The array has two elements, but only the first is filled. The assert of one summary
			// row shows that the empty second element adds no row.
			Vch.GridInfo = new InventryVoucherUDT.TranInvBodyDetails[2];   // one line, the location left blank (MatCentCode 0)
			Vch.GridInfo[0].ItemCode = Convert.ToInt64(TestCompany.Rows("Select Code from Master1 where Name = 'No Location Item'").Fields["Code"].Value);
			Vch.GridInfo[0].SrNo = 1; Vch.GridInfo[0].MainQty = 5; Vch.GridInfo[0].ListPriceMU = 100; Vch.GridInfo[0].NetAmt = 590; Vch.GridInfo[0].AmtBeforeTax = 500;
			Vch.GridInfo[0].CGSTPer = 9; Vch.GridInfo[0].SGSTPer = 9; Vch.GridInfo[0].CGSTAmt = 45; Vch.GridInfo[0].SGSTAmt = 45; Vch.GridInfo[0].TaxAmt = 90;
			Vch.GridInfo[0].GSTCGST_AMT = 45; Vch.GridInfo[0].GSTSGST_AMT = 45;
			// A purchase rather than a sale; with code 0 a new voucher is saved.
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, GlobalConstant.PURCHASE, null, 0, "F2", DateTime.MinValue, false, false);
			ADODB.Recordset rs = TestCompany.Rows("Select * from GSTSummary where vchcode = " + VchCode);
			Assert.Equal(1, rs.RecordCount);
			Assert.Equal(500.0, Convert.ToDouble(rs.Fields["TaxAmt"].Value));   // 590 less CGST 45 and SGST 45
			Assert.Equal(45.0, Convert.ToDouble(rs.Fields["CGSTAmt"].Value));
		}

		[Fact]
		public void SaveInvVoucher_LocalVoucherWiseSale_FilesItAtCGSTPlusSGST()
		{
			TestCompany.Open();
			MasterConfig.udtMasterSalePurchaseType T = default(MasterConfig.udtMasterSalePurchaseType);
			T.Name = "Local 12 Voucher Wise"; T.TaxType = 0; T.Region = 0; T.IGST = "0"; T.CGST = "6"; T.SGST = "6"; T.GoodsAcc = 4;   // Single Tax Voucher Wise, Local
			// The sale type is saved with its local CGST 6 and SGST 6. Its code is read back by
			// name below and given to the voucher as a string.
			MasterConfig.SetSaleTypeMaster(T, 13);
			NewMasterService.udtMasterItem It = default(NewMasterService.udtMasterItem);
			It.Name = "Voucher Wise Item"; It.MCName = 201;
			MasterConfig.SetItemMaster(It, default(MasterConfig.udtItemSerialNoSetting), default(MasterConfig.udtItemBatchSetting));
			// 10 x 106 is 1060, and 6% of 1060 is 63.60, so the voucher total is 1060 + 63.60 +
			// 63.60 = 1187.20.
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = VoucherTests.Sale(1187.2, 10);   // 10 x 106 + CGST 63.60 + SGST 63.60
			Vch.Party = VoucherTests.Debtor("Voucher Wise Party", "Gujarat"); Vch.MatCent = 201;
			Vch.SalePurType = Convert.ToString(TestCompany.Rows("Select code from Master1 where Name = 'Local 12 Voucher Wise'").Fields["code"].Value);
			Vch.GridInfo[0].ItemCode = Convert.ToInt64(TestCompany.Rows("Select Code from Master1 where Name = 'Voucher Wise Item'").Fields["Code"].Value);
			Vch.GridInfo[0].MatCentCode = 201; Vch.GridInfo[0].ListPriceMU = 106; Vch.GridInfo[0].NetAmt = 1060; Vch.GridInfo[0].AmtBeforeTax = 1060;
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
			// The summary rate is the sale type's CGST plus SGST: 6 + 6 = 12.
			Assert.Equal(12.0, Convert.ToDouble(TestCompany.Rows("Select TaxRate from GSTSummary where vchcode = " + VchCode).Fields["TaxRate"].Value));
		}

		// An L/GST-MultiRate sale of two lines of a new item, 300 at 12% and 400 at 5%, with room for BSRows bill sundry rows.
		static InventryVoucherUDT.TranSaleVchHeaderDetails MultiRateSale(string Item, double Amount, int BSRows)
		{
			TestCompany.Open();
			NewMasterService.udtMasterItem It = default(NewMasterService.udtMasterItem);
			It.Name = Item;
			MasterConfig.SetItemMaster(It, default(MasterConfig.udtItemSerialNoSetting), default(MasterConfig.udtItemBatchSetting));
			// The voucher comes with two lines, and both are filled below.
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = VoucherTests.Sale(Amount, 2, 4);
			Vch.SalePurType = "1187";
			// Callers ask for more bill sundry rows than they fill; the rows left over stay at
			// their defaults.
			Vch.GridBSInfo = new InventryVoucherUDT.TranInvBSundry[BSRows];
			double[][] Lines = { new double[] { 300, 12 }, new double[] { 400, 5 } };
			for (int i = 0; i < 2; i++)
			{
				Vch.GridInfo[i].ItemCode = Convert.ToInt64(TestCompany.Rows("Select Code from Master1 where Name = '" + Item + "'").Fields["Code"].Value);
				Vch.GridInfo[i].NetAmt = Lines[i][0]; Vch.GridInfo[i].AmtBeforeTax = Lines[i][0];
				// IGST takes the whole rate and CGST and SGST half each: 12% gives 6 and 6, and 5%
				// gives 2.5 and 2.5.
				Vch.GridInfo[i].IGSTPer = Lines[i][1]; Vch.GridInfo[i].CGSTPer = Lines[i][1] / 2; Vch.GridInfo[i].SGSTPer = Lines[i][1] / 2;
			}
			return Vch;
		}

		// The sale saved, and the CGST and SGST of each of its GSTSummary rows in SrNo order.
		static double[] SavedCGSTAndSGST(InventryVoucherUDT.TranSaleVchHeaderDetails Vch)
		{
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
			// Ordered by SrNo, so the array lists each rate's CGST then SGST: for two rows, {
			// CGST1, SGST1, CGST2, SGST2 }.
			ADODB.Recordset rs = TestCompany.Rows("Select CGSTAmt, SGSTAmt from GSTSummary where vchcode = " + VchCode + " order by SrNo");
			System.Collections.Generic.List<double> Got = new System.Collections.Generic.List<double>();
			for (; !rs.EOF; rs.MoveNext()) { Got.Add(Convert.ToDouble(rs.Fields["CGSTAmt"].Value)); Got.Add(Convert.ToDouble(rs.Fields["SGSTAmt"].Value)); }
			return Got.ToArray();
		}

		[Fact]
		public void SaveInvVoucher_LocalMultiRateSale_SummarizesEachRatesCGSTAndSGST()
		{
			// 300 + 36 (12% of 300) + 400 + 20 (5% of 400) = 756. Four of the five sundry rows are
			// filled, and the fifth stays empty.
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = MultiRateSale("Multi Rate Item", 756, 5);   // 300 at 12%, 400 at 5%
			for (int i = 0; i < 2; i++)
				for (int k = 0; k < 2; k++)   // CGST and SGST rows of each rate, at half of it
				{
					// Index 2i + k puts the 12% rate's pair in rows 0 and 1 and the 5% rate's pair
					// in rows 2 and 3; BSCode 1162 is the CGST row and 1163 the SGST row.
					Vch.GridBSInfo[2 * i + k].BSCode = 1162 + k; Vch.GridBSInfo[2 * i + k].BS_NonAffectiveNature = "1"; Vch.GridBSInfo[2 * i + k].BSType = 0;
					// Both rows of a pair take the half rate, CGSTPer: 300 x 6 / 100 = 18 and 400
					// x 2.5 / 100 = 10.
					Vch.GridBSInfo[2 * i + k].Percentage = Vch.GridInfo[i].CGSTPer; Vch.GridBSInfo[2 * i + k].Calculate = Vch.GridInfo[i].NetAmt; Vch.GridBSInfo[2 * i + k].Amount = Vch.GridInfo[i].NetAmt * Vch.GridInfo[i].CGSTPer / 100;
				}
			Assert.Equal(new double[] { -18, -18, -10, -10 }, SavedCGSTAndSGST(Vch));   // a sale's summary amounts are kept negative
		}

		[Fact]
		public void SaveInvVoucher_LocalMultiRateSale_RateWithoutTaxLinesGetsNoCGSTOrSGST()
		{
			// 300 + 400 + 20 = 720, with no tax counted on the 300 line. Only two of the three
			// sundry rows are filled.
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = MultiRateSale("Untaxed Rate Item", 720, 3);   // 300 at 12% with no tax lines, 400 at 5%
			for (int k = 0; k < 2; k++)   // CGST and SGST rows of the 5% rate only
			{
				Vch.GridBSInfo[k].BSCode = 1162 + k; Vch.GridBSInfo[k].BS_NonAffectiveNature = "1"; Vch.GridBSInfo[k].BSType = 0;
				// 2.5% of 400 is 10, on each of the CGST and SGST rows.
				Vch.GridBSInfo[k].Percentage = 2.5; Vch.GridBSInfo[k].Calculate = 400; Vch.GridBSInfo[k].Amount = 10;
			}
			// The 12% row still gets a summary row, but with zero CGST and SGST, and it comes
			// first because of SrNo order.
			Assert.Equal(new double[] { 0, 0, -10, -10 }, SavedCGSTAndSGST(Vch));   // the 12% rate keeps none of the 5% rate's tax
		}
	}
}
