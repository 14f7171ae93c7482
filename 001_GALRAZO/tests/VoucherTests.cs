/*
 * Tests InventryVoucherUDT and AccountingVoucherUDT saves against the shared test company.
 * Vouchers are built with the Sale and Debtor helpers, and the stored Tran1, Tran2, GSTSummary,
 * VchItemRef and stock rows are read back. Passing voucher code 0 to SaveInvVoucher makes a new
 * voucher, while passing a saved code modifies it. Several tests save twice to check that a modify
 * replaces rows instead of adding them. Posting checks walk the trantype 0 rows of Tran2 in srno
 * order through AssertPostings. The pure inventory test switches global configuration and restores
 * it in finally.
 */
using System;
using Xunit;

namespace GALRAZO.Tests
{
	public class VoucherTests
	{
		internal static InventryVoucherUDT.TranSaleVchHeaderDetails Sale(double Amount, params double[] Qty)
		{
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = default(InventryVoucherUDT.TranSaleVchHeaderDetails);
			Vch.SeriesCode = 258;
			Vch.VchDate = new DateTime(2024, 6, 1);
			Vch.Vchno = "7".PadLeft(20, ' ');
			Vch.Party = 1083;
			Vch.VchAmount = Amount;
			Vch.GridInfo = new InventryVoucherUDT.TranInvBodyDetails[Qty.Length + 1];   // the grid's last row is empty
			for (int i = 0; i < Qty.Length; i++)
			{
				Vch.GridInfo[i].ItemCode = 4;
				Vch.GridInfo[i].SrNo = i + 1;
				Vch.GridInfo[i].MainQty = Qty[i];
			}
			return Vch;
		}

		// A new account of that name under Sundry Debtors (116), in the given state if one is named.
		internal static long Debtor(string Name, string State = null)
		{
			// A default struct, so every field not set here keeps its zero value.
			GlobalConstant.MasterDetails MD = default(GlobalConstant.MasterDetails);
			MD.Name = Name; MD.PrintName = Name; MD.AliasName = ""; MD.ParentGrp = 116;
			long SubType = 0;
			// The state's code is looked up by name under master type 56 and kept in V10. With no
			// state given, V10 stays 0.
			if (State != null) MD.V10 = GlobalConstant.C_MS.MasterName2Code(State, 56, ref SubType);
			// Saves the account as master type 2 and returns the code the save gives it.
			return MasterStuctures.SaveAllMaster(MD, 2);
		}

		// The voucher's posting rows, in order: each account (mastercode1) and its amount.
		static void AssertPostings(ADODB.Recordset rs, params double[][] Want)
		{
			// Moves forward one row for each expected pair, so the rows must come in that order.
			// Rows after the last pair are not checked; callers that need none assert EOF
			// themselves.
			foreach (double[] W in Want)
			{
				Assert.Equal(W[0], Convert.ToDouble(rs.Fields["mastercode1"].Value));
				Assert.Equal(W[1], Convert.ToDouble(rs.Fields["Amount"].Value));
				rs.MoveNext();
			}
		}

		[Fact]
		public void SaveInvVoucher_Modify_ReplacesTheHeaderItemAndSundryLines()
		{
			TestCompany.Open();
			InventryVoucherUDT SaveData = new InventryVoucherUDT();
			long VchCode = SaveData.SaveInvVoucher(Sale(500, 2, 3), 9, null, 0, "F2", DateTime.MinValue, false, false);
			// Writes a sundry line (trantype 2) for 1162 with 45 in v3 straight into Tran2, so the
			// modify below must clear a line the voucher itself never wrote.
			GlobalConstant.KP_Query("Insert into Tran2 (vchcode,TranType,SrNo,VchType,mastercode1,v3) values (?,?,?,?,?,?)", 1, VchCode, 2, 1, 9, 1162, 45);
			// Sale(500, 2, 3) wrote two item lines (trantype 1).
			Assert.Equal(2, TestCompany.Rows("Select * from Tran2 where vchcode = " + VchCode + " and trantype = 1").RecordCount);

			// A modify returns the same code it was given.
			Assert.Equal(VchCode, SaveData.SaveInvVoucher(Sale(800, 8), 9, null, VchCode, "F2", DateTime.MinValue, false, false));
			ADODB.Recordset rs = TestCompany.Rows("Select amount from Tran1 where vchcode = " + VchCode);
			Assert.Equal(1, rs.RecordCount);
			// The header amount follows the new VchAmount.
			Assert.Equal(800.0, Convert.ToDouble(rs.Fields["amount"].Value));
			rs = TestCompany.Rows("Select v1 from Tran2 where vchcode = " + VchCode + " and trantype = 1 order by srno");
			// The old two item lines are gone, and only the new line with quantity 8 remains.
			Assert.Equal(1, rs.RecordCount);
			Assert.Equal(8.0, Convert.ToDouble(rs.Fields["v1"].Value));
			Assert.Equal(0, TestCompany.Rows("Select * from Tran2 where vchcode = " + VchCode + " and trantype = 2").RecordCount);   // the voucher's own sundries: none
		}

		[Fact]
		public void SaveInvVoucher_PurchaseLineAtPaise_KeepsItsPrice()
		{
			TestCompany.Open();
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(301, 2);
			// 2 at 150.50 = 301, a price with paise that must come back unrounded in all three
			// price fields.
			Vch.GridInfo[0].NetPriceAllUnit = 150.5; Vch.GridInfo[0].ListPriceAllUnit = 150.5; Vch.GridInfo[0].RatePerUnit = 150.5; Vch.GridInfo[0].NetAmt = 301;
			InventryVoucherUDT.TranInvBodyDetails[] Back = null;
			// Saves the voucher as type 2 and loads its lines back in one expression;
			// LoadInvVoucherLines fills Back through its ref parameter.
			new InventryVoucherUDT().LoadInvVoucherLines(new InventryVoucherUDT().SaveInvVoucher(Vch, 2, null, 0, "F2", DateTime.MinValue, false, false), ref Back);
			Assert.Equal(new[] { 150.5, 150.5, 150.5 }, new[] { Back[0].NetPriceAllUnit, Back[0].ListPriceAllUnit, Back[0].RatePerUnit });
		}

		[Fact]
		public void SaveInvVoucher_PurchaseAtPaise_PostsItsBillTotalToTheParty()
		{
			TestCompany.Open();
			// 2 x 150.50 = 301, plus 18% gives 355.18; 10 x 80.25 = 802.50, plus 5% gives 842.625,
			// entered as 842.62; the two together make 1,197.80.
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(1197.8, 2, 10);   // 2 x 150.50 at GST 18%, 10 x 80.25 at 5%
			Vch.SalePurType = "1205";
			Vch.GridInfo[0].NetAmt = 355.18; Vch.GridInfo[0].CGSTPer = 9; Vch.GridInfo[0].CGSTAmt = 27.09; Vch.GridInfo[0].SGSTAmt = 27.09;
			Vch.GridInfo[1].NetAmt = 842.62; Vch.GridInfo[1].CGSTPer = 2.5; Vch.GridInfo[1].CGSTAmt = 20.0625; Vch.GridInfo[1].SGSTAmt = 20.0625;   // unrounded, as at Add
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, GlobalConstant.PURCHASE, null, 0, "F2", DateTime.MinValue, false, false);
			// The party's posting is expected as the first trantype 0 row by srno.
			ADODB.Recordset rs = TestCompany.Rows("Select Amount from Tran2 where vchcode = " + VchCode + " and trantype = 0 order by srno");
			Assert.Equal(-1197.8, Convert.ToDouble(rs.Fields["Amount"].Value));   // the party, credited its bill total
		}

		[Fact]
		public void SaveInvVoucher_SaleWithGST_PostsPartySalesAndTaxes()
		{
			TestCompany.Open();
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(236, 2);   // 2 x 100 + CGST 9% + SGST 9%
			Vch.GridInfo[0].ListPriceMU = 100; Vch.GridInfo[0].NetAmt = 236; Vch.GridInfo[0].CGSTPer = 9; Vch.GridInfo[0].SGSTPer = 9;
			Vch.GridInfo[0].CGSTAmt = 18; Vch.GridInfo[0].SGSTAmt = 18;
			Vch.GridInfo[0].AccPostName = "4"; Vch.GridInfo[0].AccPostTax_CGST = 1118; Vch.GridInfo[0].AccPostTax_SGST = 1117;
			// The party's balance before the save. This call gives credits as higher and debits as
			// lower values, so the sale's debit shows as Before - 236.
			double Before = GlobalConstant.C_MS.GetAccountBalance(1083, "01-07-2024", 0, true, false);
			InventryVoucherUDT SaveData = new InventryVoucherUDT();
			long VchCode = SaveData.SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
			Assert.Equal(VchCode, SaveData.SaveInvVoucher(Vch, 9, null, VchCode, "F2", DateTime.MinValue, false, false));   // a modify replaces the lines
			ADODB.Recordset rs = TestCompany.Rows("Select mastercode1, Amount from Tran2 where vchcode = " + VchCode + " and trantype = 0 order by srno");
			// Four postings remain after a save and a modify, so the modify replaced them rather
			// than adding more.
			Assert.Equal(4, rs.RecordCount);
			// 236 goes to the party, and 200, 18 and 18 are credited (negative) to the sales and
			// two tax accounts, summing back to 236.
			AssertPostings(rs, new double[] { 1083, 236 }, new double[] { 4, -200 }, new double[] { 1118, -18 }, new double[] { 1117, -18 });
			Assert.Equal(Before - 236, GlobalConstant.C_MS.GetAccountBalance(1083, "01-07-2024", 0, true, false));   // debited

			// Lines without their own accounts post to the default sale type's (L/GST-ItemWise) sales and GST accounts.
			Vch.GridInfo[0].AccPostName = ""; Vch.GridInfo[0].AccPostTax_CGST = 0; Vch.GridInfo[0].AccPostTax_SGST = 0;
			Vch.SalePurType = "1183";
			SaveData.SaveInvVoucher(Vch, 9, null, VchCode, "F2", DateTime.MinValue, false, false);
			rs = TestCompany.Rows("Select mastercode1 from Tran2 where vchcode = " + VchCode + " and trantype = 0 order by srno");
			// With the line's own accounts cleared, the same account codes are expected in the
			// same order as when they were given explicitly.
			foreach (double Want in new double[] { 1083, 4, 1118, 1117 }) { Assert.Equal(Want, Convert.ToDouble(rs.Fields["mastercode1"].Value)); rs.MoveNext(); }
		}

		[Fact]
		public void SaveInvVoucher_SaleWithCashSettlement_PostsTheCashOffTheParty()
		{
			TestCompany.Open();
			// A fresh debtor keeps this voucher's party postings apart from 1083, which serves as
			// the cash account here.
			long Party = Debtor("Settled Party");
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(1000, 10);
			Vch.Party = Party; Vch.GridInfo[0].NetAmt = 1000; Vch.GridInfo[0].AccPostName = "4";
			// Half of the 1000 is settled in cash to 1083, and half is left on the party.
			Vch.udtVchSettlementDet.AccountCash = "1083"; Vch.udtVchSettlementDet.AmtCash = 500;
			Vch.udtVchSettlementDet.AccountParty = Party.ToString(); Vch.udtVchSettlementDet.AmtParty = 500;
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
			new InventryVoucherUDT().RegenrateVchAccounts(VchCode);   // Regenerate Dual Voucher posts it again from the saved row
			ADODB.Recordset rs = TestCompany.Rows("Select mastercode1, Amount from Tran2 where vchcode = " + VchCode + " and trantype = 0 order by srno");
			// The sale posts 1000 to the party and -1000 to sales. The settlement then takes 500
			// off the party and puts it on the cash account.
			AssertPostings(rs, new double[] { Party, 1000 }, new double[] { 4, -1000 }, new double[] { Party, -500 }, new double[] { 1083, 500 });
			// No fifth row, so regenerating did not duplicate any posting.
			Assert.True(rs.EOF);
		}

		[Fact]
		public void SaveInvVoucher_PureInventoryAccountingOn_MaterialIssuePostsPartyAndStock()
		{
			TestCompany.Open();
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(300, 3);
			Vch.GridInfo[0].NetAmt = 300; Vch.GridInfo[0].AccPostName = "3";   // the location's stock account, as MC_Setting gives it
			// The inventory configuration is held in Was so that finally can put it back even if
			// the save throws.
			ConfigurationInfo.udtInventoryConfiguration Was = GlobalConstant.ConfInventoryVij;
			GlobalConstant.ConfInventoryVij.AccountingPureInventoryVch = true;
			GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue = true;
			try
			{
				long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, GlobalConstant.MATERIAL_ISSUE, null, 0, "F2", DateTime.MinValue, false, false);
				// With pure inventory accounting on for material issue, 300 goes to party 1083 and
				// is taken off account 3.
				AssertPostings(TestCompany.Rows("Select mastercode1, Amount from Tran2 where vchcode = " + VchCode + " and trantype = 0 order by srno"), new double[] { 1083, 300 }, new double[] { 3, -300 });
			}
			finally { GlobalConstant.ConfInventoryVij = Was; }
		}

		[Fact]
		public void SaveInvVoucher_SundryNotAdjustedInPartyAmount_PostsToItsPartyAccount()
		{
			TestCompany.Open();
			// Two debtors made only to serve as the sundry's own account and its payable account.
			long Freight = Debtor("Freight Recovered");
			long Payable = Debtor("Freight Payable");
			MasterConfig.udtMasterBillSundry BS = default(MasterConfig.udtMasterBillSundry);
			BS.Name = "Freight Out"; BS.PrintName = BS.Name; BS.AliasName = ""; BS.Type = GlobalConstant.BSType_Additive;
			// SaleSpcPartyHere with SalePartyHeadPost sends the sundry to a named account instead
			// of adding it to the party's amount.
			BS.SaleAffectAccounting = true; BS.SaleSpcPartyHere = true; BS.SalePartyHeadPost = Payable;   // not adjusted in the party amount
			MasterConfig.SetBillSundryMaster(BS);
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(200, 2);
			Vch.GridInfo[0].NetAmt = 200; Vch.GridInfo[0].AccPostName = "4";
			Vch.GridBSInfo = new InventryVoucherUDT.TranInvBSundry[2];
			Vch.GridBSInfo[0].BSCode = Convert.ToInt64(TestCompany.Rows("Select Code from Master1 where Name = 'Freight Out'").Fields["Code"].Value);
			// BS_NonAffectiveNature "1" with AccountPost names the voucher row's own account for
			// the 50.
			Vch.GridBSInfo[0].BS_NonAffectiveNature = "1"; Vch.GridBSInfo[0].BSType = 0; Vch.GridBSInfo[0].Amount = 50; Vch.GridBSInfo[0].AccountPost = Freight;
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
			ADODB.Recordset rs = TestCompany.Rows("Select mastercode1, Amount from Tran2 where vchcode = " + VchCode + " and trantype = 0 order by srno");
			// The party keeps the goods' 200; the freight's 50 is credited to its account and debited to the payable.
			foreach (double[] Want in new[] { new double[] { 1083, 200 }, new double[] { 4, -200 }, new double[] { Freight, -50 }, new double[] { Payable, 50 } })
			{
				Assert.Equal(Want[0], Convert.ToDouble(rs.Fields["mastercode1"].Value));
				Assert.Equal(Want[1], Convert.ToDouble(rs.Fields["Amount"].Value));
				rs.MoveNext();
			}
			// The sundry is kept as its Tran2 line (TranType 2) and loads back for a modify, whose save keeps it.
			InventryVoucherUDT.TranInvBSundry[] Back = null;
			// Loads the sundry lines back as a modify would. Back is expected to hold the saved
			// line followed by an empty row.
			new InventryVoucherUDT().LoadInvVoucherBSundry(VchCode, ref Back);
			Assert.Equal(Vch.GridBSInfo[0].BSCode, Back[0].BSCode);
			Assert.Equal(50.0, Back[0].Amount);
			Assert.Equal((double)Freight, Convert.ToDouble(Back[0].AccountPost));
			// The trailing empty row has BSCode 0.
			Assert.Equal(0, Back[1].BSCode);
			Vch.GridBSInfo = Back;
			new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, VchCode, "F2", DateTime.MinValue, false, false);
			// After the re-save there is still one sundry line and there are still four postings.
			Assert.Equal(1, TestCompany.Rows("Select * from Tran2 where vchcode = " + VchCode + " and trantype = 2").RecordCount);
			Assert.Equal(4, TestCompany.Rows("Select * from Tran2 where vchcode = " + VchCode + " and trantype = 0").RecordCount);
		}

		[Fact]
		public void SaveInvVoucher_VoucherWiseCGSTAndSGSTRows_PostToTheTypesTaxAccounts()
		{
			TestCompany.Open();
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(336, 2);   // 2 x 150 on L/GST-MultiRate, its CGST and SGST rows 18 each
			Vch.SalePurType = "1187";
			Vch.GridInfo[0].NetAmt = 300;
			Vch.GridBSInfo = new InventryVoucherUDT.TranInvBSundry[3];
			// Rows 0 and 1 take codes 1162 and 1163 for 18 each, marked non-affective, and row 2
			// stays empty.
			for (int i = 0; i < 2; i++) { Vch.GridBSInfo[i].BSCode = 1162 + i; Vch.GridBSInfo[i].BS_NonAffectiveNature = "1"; Vch.GridBSInfo[i].BSType = 0; Vch.GridBSInfo[i].Amount = 18; }
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
			// 300 + 18 + 18 = 336 on the party; the two rows post to tax accounts 1118 and 1117.
			AssertPostings(TestCompany.Rows("Select mastercode1, Amount from Tran2 where vchcode = " + VchCode + " and trantype = 0 order by srno"),
				new double[] { 1083, 336 }, new double[] { 4, -300 }, new double[] { 1118, -18 }, new double[] { 1117, -18 });
		}

		[Fact]
		public void SaveInvVoucher_PostsStock_BalanceIsOpeningPlusPurchaseLessSale()
		{
			TestCompany.Open();
			NewMasterService.udtMasterItem It = default(NewMasterService.udtMasterItem);
			// The opening quantity of 10 is held at location 201.
			It.Name = "Stock Item"; It.MainOpnBal = 10; It.MCName = 201;
			MasterConfig.SetItemMaster(It, default(MasterConfig.udtItemSerialNoSetting), default(MasterConfig.udtItemBatchSetting));
			long Item = Convert.ToInt64(TestCompany.Rows("Select Code from Master1 where Name = 'Stock Item'").Fields["Code"].Value);
			InventryVoucherUDT SaveData = new InventryVoucherUDT();
			foreach (double[] V in new[] { new double[] { 2, 5 }, new double[] { 9, 3 } })   // a purchase of 5, a sale of 3
			{
				InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(0, V[1]);
				Vch.GridInfo[0].ItemCode = Item; Vch.GridInfo[0].MatCentCode = 201;
				SaveData.SaveInvVoucher(Vch, (long)V[0], null, 0, "F2", DateTime.MinValue, false, false);
			}
			// 10 opening + 5 purchased - 3 sold = 12.
			Assert.Equal(12.0, GlobalConstant.C_MS.GetStk_Balance(Item, 201, new DateTime(2024, 7, 1)).StkBalance);
		}

		[Fact]
		public void SaveInvVoucherConsumed_StockJournal_GeneratedLinesAddStockConsumedLinesTakeIt()
		{
			TestCompany.Open();
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(0, 2);
			Vch.GridInfo[0].ItemCode = 9101; Vch.GridInfo[0].MatCentCode = 201;
			Vch.GridInfoConsumed = new InventryVoucherUDT.TranInvBodyDetails[2];
			Vch.GridInfoConsumed[0].ItemCode = 9102; Vch.GridInfoConsumed[0].SrNo = 1; Vch.GridInfoConsumed[0].MainQty = 3; Vch.GridInfoConsumed[0].MatCentCode = 201;
			InventryVoucherUDT SaveData = new InventryVoucherUDT();
			// SaveInvVoucher writes only the generated line here.
			long VchCode = SaveData.SaveInvVoucher(Vch, GlobalConstant.STOCK_JOURNAL, null, 0, "F2", DateTime.MinValue, false, false);
			// The consumed grid is written by a separate call that takes the code returned above.
			SaveData.SaveInvVoucherConsumed(Vch, GlobalConstant.STOCK_JOURNAL, VchCode);
			// 9101 gains the 2 of the generated line, and 9102 loses the 3 of the consumed line.
			Assert.Equal(2.0, GlobalConstant.C_MS.GetStk_Balance(9101, 201, new DateTime(2024, 7, 1)).StkBalance);
			Assert.Equal(-3.0, GlobalConstant.C_MS.GetStk_Balance(9102, 201, new DateTime(2024, 7, 1)).StkBalance);
		}

		[Fact]
		public void SaveInvVoucher_PurchaseInChosenBins_PostsEachBin_CancelledPostsNoStock()
		{
			TestCompany.Open();
			NewMasterService.udtMasterItem It = default(NewMasterService.udtMasterItem);
			It.Name = "Bin Item"; It.MCName = 201;
			MasterConfig.SetItemMaster(It, default(MasterConfig.udtItemSerialNoSetting), default(MasterConfig.udtItemBatchSetting));
			long Item = Convert.ToInt64(TestCompany.Rows("Select Code from Master1 where Name = 'Bin Item'").Fields["Code"].Value);
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(0, 15);   // 10 into bin 9501, 5 into bin 9502
			Vch.GridInfo[0].ItemCode = Item; Vch.GridInfo[0].MatCentCode = 201;
			// The bin references split the line's 15 into 10 and 5.
			Vch.GridInfo[0].udtVchItemMCBinRef = new[] { new InventryVoucherUDT.udtVchItemMCBin { MCCode = 201, Bin = 9501, MainQty = 10 }, new InventryVoucherUDT.udtVchItemMCBin { MCCode = 201, Bin = 9502, MainQty = 5 } };
			InventryVoucherUDT SaveData = new InventryVoucherUDT();
			long VchCode = SaveData.SaveInvVoucher(Vch, GlobalConstant.PURCHASE, null, 0, "F2", DateTime.MinValue, false, false);
			new InventryVchRegenrate().Regenrate_MCBin(VchCode);   // regenerating keeps the chosen bins
			// Both bins are checked after regenerating.
			Assert.Equal(10.0, GlobalConstant.C_MS.GetBinStk_Balance(Item, 201, 9501, new DateTime(2024, 7, 1)).StkBalance);
			Assert.Equal(5.0, GlobalConstant.C_MS.GetBinStk_Balance(Item, 201, 9502, new DateTime(2024, 7, 1)).StkBalance);
			// Cancelling is a modify with CancelVch set, after which the location's balance is
			// expected back at 0.
			Vch.CancelVch = true;
			SaveData.SaveInvVoucher(Vch, GlobalConstant.PURCHASE, null, VchCode, "F2", DateTime.MinValue, false, false);
			Assert.Equal(0.0, GlobalConstant.C_MS.GetStk_Balance(Item, 201, new DateTime(2024, 7, 1)).StkBalance);
		}

		[Fact]
		public void SaveInvVoucher_SaleWithGST_WritesItsGSTSummary()
		{
			TestCompany.Open();
			// An item and a debtor in the company's state (Gujarat).
			NewMasterService.udtMasterItem It = default(NewMasterService.udtMasterItem);
			It.Name = "GST Item"; It.MCName = 201;
			MasterConfig.SetItemMaster(It, default(MasterConfig.udtItemSerialNoSetting), default(MasterConfig.udtItemBatchSetting));
			long Party = Debtor("GST Party", "Gujarat");
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(236, 2);
			Vch.Party = Party; Vch.MatCent = 201; Vch.SalePurType = "1183";
			// The item's code is looked up by its name after SetItemMaster.
			Vch.GridInfo[0].ItemCode = Convert.ToInt64(TestCompany.Rows("Select Code from Master1 where Name = 'GST Item'").Fields["Code"].Value);
			Vch.GridInfo[0].MatCentCode = 201; Vch.GridInfo[0].ListPriceMU = 100; Vch.GridInfo[0].NetAmt = 236; Vch.GridInfo[0].AmtBeforeTax = 200;
			Vch.GridInfo[0].CGSTPer = 9; Vch.GridInfo[0].SGSTPer = 9; Vch.GridInfo[0].CGSTAmt = 18; Vch.GridInfo[0].SGSTAmt = 18; Vch.GridInfo[0].TaxAmt = 36;
			Vch.GridInfo[0].GSTCGST_AMT = 18; Vch.GridInfo[0].GSTSGST_AMT = 18;
			InventryVoucherUDT SaveData = new InventryVoucherUDT();
			long VchCode = SaveData.SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
			Assert.Equal(VchCode, SaveData.SaveInvVoucher(Vch, 9, null, VchCode, "F2", DateTime.MinValue, false, false));   // a modify replaces its rows
			ADODB.Recordset rs = TestCompany.Rows("Select * from GSTSummary where vchcode = " + VchCode);
			// One summary row after the save and the modify, so the modify replaced it.
			Assert.Equal(1, rs.RecordCount);
			Assert.Equal(Party, Convert.ToInt64(rs.Fields["PartyCode"].Value));
			Assert.Equal(-200.0, Convert.ToDouble(rs.Fields["TaxAmt"].Value));   // a sale's amounts stored negative
			Assert.Equal(-18.0, Convert.ToDouble(rs.Fields["CGSTAmt"].Value));
			Assert.Equal(-18.0, Convert.ToDouble(rs.Fields["SGSTAmt"].Value));
			long SubType = 0;
			Assert.Equal(GlobalConstant.C_MS.MasterName2Code("Gujarat", 56, ref SubType), Convert.ToInt64(rs.Fields["CompStateCode"].Value));   // the company's state
		}

		[Fact]
		public void SaveInvVoucher_SaleAgainstOrder_LeavesTheRestOfTheOrderPending()
		{
			TestCompany.Open();
			InventryVoucherUDT SaveData = new InventryVoucherUDT();
			// The reference forms' working rows: the order's new reference of 5, then the sale's adjustment of 3 against it.
			GlobalConstant.KP_Query("Insert into VchItemRef (FormID, Srno, ItemCode, method, refcode, MainQty) values ('SO', 1, 4, 1, 0, 5)", 2);
			// The order (type 12) is saved under FormID "SO", which picks up the working row
			// inserted above, method 1 for 5, as its new reference.
			SaveData.SaveInvVoucher(Sale(0, 5), 12, null, 0, "SO", DateTime.MinValue, false, false);
			// The new reference's code is taken as the highest refcode, so no other save may make
			// a reference in between.
			long RefCode = Convert.ToInt64(TestCompany.Rows("Select max(refcode) as rc from VchItemRef").Fields["rc"].Value);
			// A method 2 row adjusts 3 against RefCode, and the sale (type 9) saved under FormID
			// "SA" picks it up.
			GlobalConstant.KP_Query("Insert into VchItemRef (FormID, Srno, ItemCode, method, refcode, MainQty) values ('SA', 1, 4, 2, ?, 3)", 2, RefCode);
			SaveData.SaveInvVoucher(Sale(0, 3), 9, null, 0, "SA", DateTime.MinValue, false, false);
			// Summed over the reference's rows: 5 ordered less 3 sold leaves 2 pending.
			Assert.Equal(2.0, Convert.ToDouble(TestCompany.Rows("Select sum(MainQty) as q from VchItemRef where refcode = " + RefCode).Fields["q"].Value));
		}

		[Fact]
		public void SaveInvVoucher_OrderReferenceLeftWithoutRowNo_NamesItsItemLine_PendingLoaderTakesThatLine()
		{
			TestCompany.Open();
			InventryVoucherUDT.TranSaleVchHeaderDetails Order = Sale(0, 5);
			Order.GridInfo[0].ListPriceMU = 40; Order.GridInfo[0].NetPriceMU = 40; Order.GridInfo[0].NetPriceAllUnit = 40; Order.GridInfo[0].AmtBeforeTax = 200;
			// The reference dialog's working row with its Row No. left at -1.
			GlobalConstant.KP_Query("Insert into VchItemRef (FormID, Srno, ItemSrno, ItemCode, method, refcode, MainQty) values ('SR', 1, -1, 4, 1, 0, 5)", 2);
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Order, 12, null, 0, "SR", DateTime.MinValue, false, false);
			long RefCode = Convert.ToInt64(TestCompany.Rows("Select max(refcode) as rc from VchItemRef").Fields["rc"].Value);
			// The save filled ItemSrno with 1, the order's only item line, in place of the -1.
			Assert.Equal(1L, Convert.ToInt64(TestCompany.Rows("Select ItemSrno from VchItemRef where refcode = " + RefCode).Fields["ItemSrno"].Value));
			Assert.Equal(200.0, Convert.ToDouble(TestCompany.Rows("Select v3 from Tran2 where trantype = 1 and vchcode = " + VchCode).Fields["v3"].Value));   // v3 the taxable amount, as Regenerate sets it
			// Loads the pending lines for voucher type 9 against this one reference. The line is
			// expected to carry the order's quantity, price and taxable amount.
			InventryVoucherUDT.TranInvBodyDetails Line = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", 9, 0, 3, "", RefCode.ToString()).GridInfo[0];
			Assert.Equal(new[] { 5.0, 40.0, 200.0 }, new[] { Line.MainQty, Line.ListPriceMU, Line.AmtBeforeTax });
		}

		[Fact]
		public void SaveAccVoucher_Receipt_LoadsBackThroughLoadCopDupVch()
		{
			TestCompany.Open();
			AccountingVoucherUDT Acc = new AccountingVoucherUDT();
			AccountingVoucherUDT.TranHeaderDetails Vch = default(AccountingVoucherUDT.TranHeaderDetails);
			Vch.SeriesCode = 260;
			Vch.VchDate = new DateTime(2024, 6, 2);
			Vch.Vchno = "R1";
			Vch.amount = 750.0;
			Vch.Narr1 = "Cash received";
			Vch.PDCType = 1;   // a post-dated cheque
			Vch.PDCDate = new DateTime(2024, 7, 15);
			Vch.GridInfo = new System.Collections.Generic.List<AccountingVoucherUDT.TranAccBodyDetails>
			{
				new AccountingVoucherUDT.TranAccBodyDetails { DC_Nature = 1, Mastercode1 = 1010, DebitAmt = 750, Narration = "cash" },
				new AccountingVoucherUDT.TranAccBodyDetails { DC_Nature = 2, Mastercode1 = 1083, CreditAmt = 750, T2 = "CHQ 12", V4 = 2 },
				new AccountingVoucherUDT.TranAccBodyDetails()   // the grid's empty last row
			};
			// A credit (DC_Nature 2) bill reference of 750 on 1083.
			Vch.OpnInfo = new[] { new InventryVoucherUDT.udtMasterOpn { MasterCode = 1083, SrNo = 1, RefNo = "B1", Amount = -750, DC_Nature = 2 } };
			double Before = GlobalConstant.C_MS.GetAccountBalance(1083, "01-07-2024", 0, true, false);
			// Saved as a new voucher (code 0) of type 14.
			long VchCode = Acc.SaveAccVoucher(Vch, 14, 0);
			Assert.Equal(Before + 750, GlobalConstant.C_MS.GetAccountBalance(1083, "01-07-2024", 0, true, false));   // credited
			Vch.Narr2 = "modified";
			Vch.OpnInfo[0].RefNo = "B2";   // a modify replaces the voucher's bill references
			// A modify returns the same code it was given.
			Assert.Equal(VchCode, Acc.SaveAccVoucher(Vch, 14, VchCode));

			AccountingVoucherUDT.TranHeaderDetails Back = Acc.LoadCopDupVch(VchCode);
			Assert.Equal(260, Back.SeriesCode);
			Assert.Equal(new DateTime(2024, 6, 2), Back.VchDate);
			Assert.Equal("R1", Back.Vchno);
			Assert.Equal(750.0, Convert.ToDouble(Back.amount));
			Assert.Equal("Cash received", Back.Narr1);
			Assert.Equal("modified", Back.Narr2);
			Assert.Equal(1.0, Convert.ToDouble(Back.PDCType));
			Assert.Equal(new DateTime(2024, 7, 15), Back.PDCDate);
			Assert.Equal(0, Back.GridInfo[2].DC_Nature);   // the rest are empty rows
			Assert.Equal(1, Back.GridInfo[0].DC_Nature);
			Assert.Equal(1010, Back.GridInfo[0].Mastercode1);
			Assert.Equal(750.0, Back.GridInfo[0].DebitAmt);
			Assert.Equal("cash", Back.GridInfo[0].Narration);
			Assert.Equal(2, Back.GridInfo[1].DC_Nature);
			Assert.Equal(1083, Back.GridInfo[1].Mastercode1);
			Assert.Equal(750.0, Back.GridInfo[1].CreditAmt);
			Assert.Equal("CHQ 12", Back.GridInfo[1].T2);
			Assert.Equal(2.0, Back.GridInfo[1].V4);
			// The voucher type is read from Tran1, since the loaded header is not checked for it.
			Assert.Equal(14, Convert.ToInt32(TestCompany.Rows("Select vchtype from Tran1 where vchcode = " + VchCode).Fields["vchtype"].Value));
			Assert.Single(Back.OpnInfo);
			Assert.Equal("B2", Back.OpnInfo[0].RefNo);
			Assert.Equal(2, Back.OpnInfo[0].DC_Nature);
			// AccountRow 2 puts the reference on the grid's second row, the credit line for 1083.
			Assert.Equal(2, Convert.ToInt32(Back.OpnInfo[0].AccountRow));
		}

		[Fact]
		public void SaveInvTransaction2_BlendProduction_KeepsIngredientLinesAndOtherFieldsOnceAfterModify()
		{
			TestCompany.Open();
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = Sale(0, 1);
			// Three rows with the last one empty. The ingredients get SrNo 1001 and 1002, which
			// the srno > 1000 query below uses to tell them from the produced line.
			Vch.GridInfoConsumed = new InventryVoucherUDT.TranInvBodyDetails[3];
			for (int i = 0; i < 2; i++) { Vch.GridInfoConsumed[i].ItemCode = 4; Vch.GridInfoConsumed[i].SrNo = 1001 + i; Vch.GridInfoConsumed[i].MainQty = 2.5 + i; }
			// These values are expected in VchOtherInfo as OP1 and OP2.
			Vch.OFld = new[] { "batch 9", "blend" };
			long VchCode = MasterStuctures.SaveInvTransaction2(Vch, 9, null, 0, "F2");
			Vch.OFld[1] = "blend 2";
			// A modify returns the same code it was given.
			Assert.Equal(VchCode, MasterStuctures.SaveInvTransaction2(Vch, 9, null, VchCode, "F2"));
			// One header row after the modify.
			Assert.Equal(1, TestCompany.Rows("Select * from Tran1 where vchcode = " + VchCode).RecordCount);
			ADODB.Recordset rs = TestCompany.Rows("Select v1 from Tran2 where vchcode = " + VchCode + " and trantype = 1 and srno > 1000 order by srno");
			// Two ingredient rows after the second save, not four.
			Assert.Equal(2, rs.RecordCount);
			Assert.Equal(2.5, Convert.ToDouble(rs.Fields["v1"].Value));
			rs = TestCompany.Rows("Select OP1, OP2 from VchOtherInfo where vchcode = " + VchCode);
			Assert.Equal(1, rs.RecordCount);
			// The changed second value is kept, in a single row.
			Assert.Equal("blend 2", Convert.ToString(rs.Fields["OP2"].Value));
		}
	}
}
