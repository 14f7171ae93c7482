using System;
using Xunit;

namespace GALRAZO.Tests
{
	public class MasterServiceTests
	{
		static MasterService C_MS => GlobalConstant.C_MS;

		[Fact]
		public void MasterNameCode_BothWays_WithinTheTypeAndSubType()
		{
			TestCompany.Open();
			long SubType = 0, Sale = 9, Return = 3;
			Assert.Equal(1083, C_MS.MasterName2Code("Cash", 2, ref SubType));
			Assert.Equal("Cash", C_MS.MasterCode2Name(1083));
			// "Purchase" is both an account group (126) and an account (5): the type decides.
			Assert.Equal(126, C_MS.MasterName2Code("Purchase", 1, ref SubType));
			Assert.Equal(5, C_MS.MasterName2Code("Purchase", 2, ref SubType));
			// Every voucher type has a series "Main": V1 (the voucher type) decides.
			Assert.Equal(258, C_MS.MasterName2Code("Main", 21, ref Sale));
			Assert.Equal(252, C_MS.MasterSeriesName2Code("Main", (int)Return));
			Assert.Equal(0, C_MS.MasterName2Code("Cash", 1, ref SubType));
			Assert.Equal("", C_MS.MasterCode2Name(987654));
			// A seeded GST category loads with its rates, from the columns the tax category list shows (V2 IGST, V3 CGST, V4 SGST).
			MasterConfig.udtMasterTaxCategory Gst = MasterConfig.LoadTaxCategory(C_MS.MasterName2Code("GST 18%", GlobalConstant.ConstMasterTaxCategory, ref SubType));
			Assert.Equal(new[] { 18.0, 9.0, 9.0 }, new[] { Convert.ToDouble(Gst.TaxIGST), Convert.ToDouble(Gst.TaxCGST), Convert.ToDouble(Gst.TaxSGST) });
			Assert.Equal(new[] { 18.0, 9.0, 9.0 }, new[] { Gst.BasisIGST_ForVch, Gst.BasisCGST_ForVch, Gst.BasisSGST_ForVch });   // the rates a voucher line takes
		}

		[Fact]
		public void InventoryConfiguration_SavedAsTheFeatureScreenSavesIt_LoadsBack()
		{
			TestCompany.Open();
			ConfigurationInfo C_Config = GlobalConstant.c_config;
			// frmFeatureOption: rows 6/6 and 6/5, text with its quotes doubled; saved twice as the screen is.
			ConfigurationInfo.ConfigDetails Row6 = new ConfigurationInfo.ConfigDetails { MasterCode = 6, MasterType = 6, B36 = true, V7 = 3, V69 = 101, T2 = "Dealer''s Rate" };
			ConfigurationInfo.ConfigDetails Row5 = new ConfigurationInfo.ConfigDetails { MasterCode = 6, MasterType = 5, B2 = true, B98 = true };
			C_Config.SaveConfiguration(Row6);
			C_Config.SaveConfiguration(Row6);
			C_Config.SaveConfiguration(Row5);
			ConfigurationInfo.udtInventoryConfiguration Inv = C_Config.LoadConfigInventory();
			Assert.True(Inv.EnableBatch);
			Assert.Equal(3, Inv.QtyDecimal);
			Assert.Equal(101, Inv.udtInvJobCardDet.StartingNo);
			Assert.Equal("Dealer's Rate", Inv.udtInvParameterDet.ParameterSalePriceName1);
			Assert.True(Inv.udtInvPurchaseOrderDet.POAutoCreateAdjOrdReference);
			Assert.True(Inv.udtInvMRPDet.MaintainSalePrice);
			Assert.Equal(6, Inv.MasterType);
			Assert.Equal(1, TestCompany.Rows("SELECT * FROM Configuration2 where MasterCode = 6 and MasterType = 6").RecordCount);
		}

		[Fact]
		public void AccountBalance_OpeningPlusPostedLinesUpToTheDate()
		{
			TestCompany.Open();
			// A debtor with 500 Dr opening, saved as frmAccContactCreate saves an account.
			GlobalConstant.MasterDetails MD = default(GlobalConstant.MasterDetails);
			MD.Name = "Balance Party"; MD.PrintName = MD.Name; MD.AliasName = "";
			MD.ParentGrp = 116; MD.V1 = 500; MD.V6 = 1; MD.V12 = -500;
			long Acc = MasterStuctures.SaveAllMaster(MD, 2);
			// Its lines in a sale (Dr 1180) on 10-05-2024, a receipt (Cr 300) on 20-05-2024 and a sale on 01-06-2024.
			object[][] Lines = { new object[] { 9001, 9, new DateTime(2024, 5, 10), -1180 }, new object[] { 9002, 14, new DateTime(2024, 5, 20), 300 }, new object[] { 9003, 9, new DateTime(2024, 6, 1), -50 } };
			foreach (object[] L in Lines)
				GlobalConstant.KP_Query("Insert into Tran2 (vchcode,TranType,SrNo,VchType,dated,mastercode1,v3) values (?,?,?,?,?,?,?)", 1, L[0], 3, 1, L[1], L[2], Acc, L[3]);

			MasterService.udtAccBalance Bal = C_MS.GetAccountBal(Acc, "20-05-2024", 0, 0, 0, new DateTime(2024, 4, 1), "FY1");
			Assert.Equal(-1380, Bal.AccountBalance);
			Assert.Equal(-1180, Bal.NetSaleBalance);
			// The voucher being modified is left out and the line being entered counted in.
			Assert.Equal(-400, C_MS.GetAccountBal(Acc, new DateTime(2024, 5, 31), -200, 0, 9001, DateTime.MinValue, "FY1").AccountBalance);
			Assert.Equal(-1430, C_MS.GetAccountBalance(Acc, "01-06-2024", 0, true, false));
			Assert.Equal(-930, C_MS.GetAccountBalance(Acc, "01-06-2024", 0, true, true));
		}
	}
}
