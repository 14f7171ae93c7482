using System;
using Xunit;

namespace GALRAZO.Tests
{
	// The Standard invoice's print fields over a GST sale saved as the voucher form saves it.
	public class PrintFieldTests
	{
		[Fact]
		public void StandardInvoice_PrintsTheItemsHsnTheTaxableAmountTheGstAndTheWholeAmountInWords()
		{
			TestCompany.Open();
			GlobalConstant.MasterDetails Item = default(GlobalConstant.MasterDetails);
			Item.AliasName = ""; Item.Name = "Print Widget"; Item.PrintName = "Print Widget";
			Item.V1 = 1149; Item.V4 = 1149; Item.V8 = 1149; Item.V5 = 1; Item.V9 = 1; Item.T5 = "84713010"; Item.T6 = "0.00";
			Item.V40 = Convert.ToDouble(TestCompany.Rows("Select code from Master1 where Name = 'GST 18%'").Fields["code"].Value);
			long ItemCode = MasterStuctures.SaveAllMaster(Item, 6);
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = default(InventryVoucherUDT.TranSaleVchHeaderDetails);
			Vch.SeriesCode = 258;
			Vch.VchDate = new DateTime(2024, 4, 12);
			Vch.Vchno = "41".PadLeft(20, ' ');
			Vch.Party = 1083;
			Vch.SalePurType = Convert.ToString(TestCompany.Rows("Select code from Master1 where Name = 'L/GST-ItemWise'").Fields["code"].Value);
			Vch.VchAmount = 1593;
			Vch.GridInfo = new InventryVoucherUDT.TranInvBodyDetails[2];
			Vch.GridInfo[0].ItemCode = ItemCode; Vch.GridInfo[0].SrNo = 1; Vch.GridInfo[0].MainQty = 5; Vch.GridInfo[0].ListPriceMU = 120;
			Vch.GridInfo[0].AmtBeforeTax = 600; Vch.GridInfo[0].CGSTAmt = 54; Vch.GridInfo[0].SGSTAmt = 54; Vch.GridInfo[0].GSTCGST_AMT = 54; Vch.GridInfo[0].GSTSGST_AMT = 54; Vch.GridInfo[0].NetAmt = 708;
			Vch.GridInfo[1].ItemCode = ItemCode; Vch.GridInfo[1].SrNo = 2; Vch.GridInfo[1].MainQty = 3; Vch.GridInfo[1].ListPriceMU = 250;
			Vch.GridInfo[1].AmtBeforeTax = 750; Vch.GridInfo[1].CGSTAmt = 67.5; Vch.GridInfo[1].SGSTAmt = 67.5; Vch.GridInfo[1].GSTCGST_AMT = 67.5; Vch.GridInfo[1].GSTSGST_AMT = 67.5; Vch.GridInfo[1].NetAmt = 885; Vch.GridInfo[1].HSNCode = "0";
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);

			PrintFuntions P = new PrintFuntions();
			Assert.Equal("84713010", P.Item_HSN_Code(VchCode, 2));
			Assert.Equal("750.00", P.Item_Amount_Before_Tax(VchCode, 2));
			Assert.Equal("1,350.00", P.Taxable_Value_Invoice(VchCode, 0));
			Assert.Equal("121.50", P.CGST_Value_Invoice(VchCode, 0));
			Assert.Equal("121.50", P.SGST_Value_Invoice(VchCode, 0));

			// The sale document's Standard layout gives the words a field as wide as they are.
			string Words = P.Amount_Grand_Total_In_Words(VchCode, 0);
			Assert.EndsWith("Only", Words.Trim());
			string Footer = Convert.ToString(TestCompany.Rows("Select P4 from Master1 where MasterType = 105 and Name = 'Standard' and V1 = 9").Fields["P4"].Value);
			int At = Footer.IndexOf("{Amount_Grand_Total_In_Words,") + 29;
			Assert.True(int.Parse(Footer.Substring(At, Footer.IndexOf(',', At) - At)) >= Words.Length, Words);
		}
	}
}
