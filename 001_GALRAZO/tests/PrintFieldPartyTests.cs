/*
 * Checks that a sale's location, party and salesman print fields read the masters linked to the
 * voucher. The first test saves a material centre, a salesman, a list master and an account
 * through their master setters. It then points a one-line sale at them and calls PrintFuntions
 * with the voucher code. The second test saves a voucher with no party, location or salesman and
 * expects empty strings. Each test deletes its Tran2 and Tran1 rows in a finally block, and the
 * first also deletes its four masters, so a repeated run does not meet names already saved.
 */
using System;
using Xunit;

namespace GALRAZO.Tests
{
	// The location, party and salesman print fields of a sale, over masters saved as their forms save them.
	public class PrintFieldPartyTests
	{
		[Fact]
		public void SalePrint_GivesItsLocationPartyAndSalesmanFields()
		{
			// Opens the shared test company that the masters and vouchers below are written into;
			// both tests here call it first.
			TestCompany.Open();
			long SubType = 0;
			MasterConfig.udtMasterMC MC = default(MasterConfig.udtMasterMC);
			MC.Name = "PF Godown"; MC.PrintName = "PF Godown Print"; MC.AliasName = "PFG"; MC.Add1 = "Plot 7"; MC.Add2 = "GT Road";
			MasterConfig.SetMCMaster(MC);
			MasterConfig.udtMasterSalesMan SM = default(MasterConfig.udtMasterSalesMan);
			SM.Name = "PF Salesman"; SM.PrintName = "PF Salesman"; SM.AliasName = ""; SM.Email = "pf@example.com"; SM.MobNo = "9876500001"; SM.CommMode = 0; SM.Commision = 2.5;
			MasterConfig.SetSaleManMaster(SM);
			// A list-type optional field 2 keeps the code of a master of its list (type 1122).
			long Zone = MasterStuctures.SaveAllMaster(new GlobalConstant.MasterDetails { Name = "PF North Zone", PrintName = "PF North Zone", AliasName = "" }, 1122);
			MasterConfig.udtMasterAcc Acc = default(MasterConfig.udtMasterAcc);
			Acc.Name = "PF Party"; Acc.PrintName = "PF Party"; Acc.AliasName = ""; Acc.UnderGrp = 116;
			Acc.StateName = GlobalConstant.C_MS.MasterName2Code("Delhi", 56, ref SubType).ToString();
			// The opening balance of 5000 debit and the limit of 20000 drive the worked balance
			// fields below. The sale's 1000 raises the balance to 6000 Dr, and 20000 less 6000
			// leaves the 14,000.00 asserted as credit available.
			Acc.OpnBal = 5000; Acc.OpnBalDRCR = 1; Acc.MaxCrLmt = "20000"; Acc.CreditDaySale = 30;
			// OptFld2 holds the zone's master code as text, yet Party_Optional_Field2 is expected
			// to print the zone's name. AddAlt1 and AddAlt2 are expected back joined by ", " as
			// the shipping line.
			Acc.OptFld1 = "Route 9"; Acc.OptFld2 = Zone.ToString(); Acc.Notes1 = "Call before delivery"; Acc.IFSCCode = "PUNB0123400"; Acc.AddAlt1 = "Shed 4"; Acc.AddAlt2 = "Ludhiana"; Acc.TypeDealer = 1;
			MasterConfig.SetAccountMaster(Acc);
			// Reads the saved account's code back by its name under master type 2, the type Debtor
			// in VoucherTests also saves accounts with.
			long Party = GlobalConstant.C_MS.MasterName2Code("PF Party", 2, ref SubType);

			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = VoucherTests.Sale(1000, 10);
			Vch.Party = Party;
			Vch.MatCent = GlobalConstant.C_MS.MasterName2Code("PF Godown", 11, ref SubType);
			Vch.GridInfo[0].NetAmt = 1000; Vch.GridInfo[0].AccPostName = "4";
			Vch.GridInfo[0].Saleman1 = GlobalConstant.C_MS.MasterName2Code("PF Salesman", 19, ref SubType);
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
			try
			{
				PrintFuntions P = new PrintFuntions();
				Assert.Equal("PF Godown", P.Location_Name(VchCode, 0));
				Assert.Equal("PFG", P.Location_Alias(VchCode, 0));
				Assert.Equal("GT Road", P.Location_Add2(VchCode, 0));
				// The material centre was saved without optional fields, so this field is expected
				// as an empty string.
				Assert.Equal("", P.Location_Optional_Field1(VchCode, 0));

				Assert.Equal("07", P.Party_State_Code(VchCode, 0));
				Assert.Equal("6000.00 Dr", P.Party_Balance(VchCode, 0));
				Assert.Equal("5000.00 Dr", P.Party_Previous_Balance(VchCode, 0));
				Assert.Equal("Rupees Six Thousand Only", P.Party_Balance_In_Words(VchCode, 0));
				Assert.Equal("14,000.00", P.Party_Credit_Balance_Available(VchCode, 0));
				Assert.Equal("30", P.Party_Credit_Days_Sale(VchCode, 0));
				Assert.Equal("Route 9", P.Party_Optional_Field1(VchCode, 0));
				Assert.Equal("PF North Zone", P.Party_Optional_Field2(VchCode, 0));
				Assert.Equal("Call before delivery", P.Party_Note1(VchCode, 0));
				Assert.Equal("PUNB0123400", P.Party_Bank_IFSC_Code(VchCode, 0));
				Assert.Equal("Shed 4, Ludhiana", P.Party_Shipping_Add_Line(VchCode, 0));
				Assert.Equal("Registered", P.Party_Type_of_Dealer_GST(VchCode, 0));
				Assert.Equal("Sundry Debtors", P.Party_Group(VchCode, 0));

				Assert.Equal("PF Salesman", P.Salesman_Name(VchCode, 1));
				Assert.Equal("9876500001", P.Salesman_MobileNo(VchCode, 1));
				// CommMode 0 is expected to print as "Percentage", and the commission of 2.5 with
				// two decimals.
				Assert.Equal("Percentage", P.Salesman_Commission_Mode(VchCode, 1));
				Assert.Equal("2.50", P.Salesman_Commission_Perc(VchCode, 1));
			}
			finally
			{
				// Tran2 lines are deleted before their Tran1 header, then the four masters by
				// code. All of this runs in finally, so a failed assertion still leaves the
				// company without this voucher and its names.
				TestCompany.Exec("Delete from Tran2 where vchcode = " + VchCode);
				TestCompany.Exec("Delete from Tran1 where vchcode = " + VchCode);
				TestCompany.Exec("Delete from Master1 where code in (" + Party + "," + Zone + "," + Vch.MatCent + "," + Vch.GridInfo[0].Saleman1 + ")");
			}
		}

		// A voucher without a party, material centre or salesman prints those fields empty.
		[Fact]
		public void VoucherWithoutThem_PrintsTheFieldsEmpty()
		{
			TestCompany.Open();
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = VoucherTests.Sale(0, 1);
			// Sale puts party 1083 on every voucher it builds, so the party is cleared here; the
			// material centre and the line's salesman are simply never set.
			Vch.Party = 0;
			long VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
			try
			{
				PrintFuntions P = new PrintFuntions();
				Assert.Equal("", P.Party_Balance(VchCode, 0));
				Assert.Equal("", P.Party_State_Code(VchCode, 0));
				Assert.Equal("", P.Party_Credit_Balance_Available(VchCode, 0));
				Assert.Equal("", P.Location_Name(VchCode, 0));
				Assert.Equal("", P.Salesman_Name(VchCode, 0));
			}
			finally
			{
				TestCompany.Exec("Delete from Tran2 where vchcode = " + VchCode);
				TestCompany.Exec("Delete from Tran1 where vchcode = " + VchCode);
			}
		}
	}
}
