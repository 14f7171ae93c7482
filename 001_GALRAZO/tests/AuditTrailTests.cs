/*
 * Saves an account and then a sales voucher twice each, once as KEYUR and once as MEERA, with the
 * audit trail switched on. It then reads back through History the CheckList rows each save left.
 * The switch is shared static configuration, so the test restores the value it found, even when an
 * assert fails.
 */
using System;
using Xunit;

namespace GALRAZO.Tests
{
	// The data audit trail: the CheckList rows the master and voucher saves record for the forms' "Added By / Modify By"
	// line and the history lists.
	public class AuditTrailTests
	{
		static string History(int Type, long Code)
		{
			// Rows are chosen by record type (1 for the account, 2 for the voucher, as the test
			// calls it) and by code. They are read in entry order, with method breaking ties.
			ADODB.Recordset rs = TestCompany.Rows("Select method, username from CheckList where type = " + Type + " and vchcode = " + Code + " order by entrydate1, method");
			string s = "";
			for (; !rs.EOF; rs.MoveNext()) s += rs.Fields["method"].Value + " " + rs.Fields["username"].Value + ";";
			return s;
		}

		[Fact]
		public void AuditTrailOn_AccountAndSaleAddedThenModified_EachGetsItsTwoRows()
		{
			TestCompany.Open();
			bool Was = GlobalConstant.ConfGeneralVij.EnableDataCheckList;
			GlobalConstant.ConfGeneralVij.EnableDataCheckList = true;
			try
			{
				MasterConfig.udtMasterAcc Acc = default(MasterConfig.udtMasterAcc);
				Acc.Name = "Audit Party"; Acc.PrintName = Acc.Name; Acc.AliasName = ""; Acc.UnderGrp = 116;
				MasterConfig.SetAccountMaster(Acc, "KEYUR");
				long SubType = 0;
				// The lookup returns the code the first save gave the account. The renamed second
				// save therefore carries that code, and the expected history shows method 1 and
				// then method 2 for it.
				Acc.MasterCode = GlobalConstant.C_MS.MasterName2Code("Audit Party", 2, ref SubType);
				Acc.Name = "Audit Party Ltd";
				MasterConfig.SetAccountMaster(Acc, "MEERA");
				Assert.Equal("1 KEYUR;2 MEERA;", History(1, Acc.MasterCode));

				InventryVoucherUDT SaveData = new InventryVoucherUDT();
				InventryVoucherUDT.TranSaleVchHeaderDetails Vch = default(InventryVoucherUDT.TranSaleVchHeaderDetails);
				Vch.SeriesCode = 258; Vch.VchDate = new DateTime(2024, 4, 2); Vch.Vchno = "A1".PadLeft(20, ' '); Vch.Party = Acc.MasterCode;
				Vch.GridInfo = new InventryVoucherUDT.TranInvBodyDetails[1];
				Vch.UserName = "KEYUR";
				// Passing 0 as the voucher code makes a new voucher. The code it returns is passed
				// to the second call, whose row the history expects under MEERA with method 2.
				long VchCode = SaveData.SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
				Vch.UserName = "MEERA";
				SaveData.SaveInvVoucher(Vch, 9, null, VchCode, "F2", DateTime.MinValue, false, false);
				Assert.Equal("1 KEYUR;2 MEERA;", History(2, VchCode));
			}
			finally
			{
				GlobalConstant.ConfGeneralVij.EnableDataCheckList = Was;
			}
		}
	}
}
