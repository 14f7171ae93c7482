/*
 * Drives PrintFuntions, the print engine's field methods, against GST sales saved through
 * SaveInvVoucher into the shared test company. One test checks line-level and invoice-level tax
 * fields. It also checks that the grand total in words fits the width the Standard sale layout
 * gives its first line. Another test gathers every field name the format screens offer, from the
 * PrintCategory table and from the ListDefault lists parsed out of two designer files. It calls
 * each name by reflection, then checks a spread of header, transport, sundry, item and company
 * values. The vouchers made here are not deleted afterwards.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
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
			// V40 takes the code of the master named 'GST 18%', looked up by name so the test does
			// not rest on the code the company gave it.
			Item.V40 = Convert.ToDouble(TestCompany.Rows("Select code from Master1 where Name = 'GST 18%'").Fields["code"].Value);
			long ItemCode = MasterStuctures.SaveAllMaster(Item, 6);
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = default(InventryVoucherUDT.TranSaleVchHeaderDetails);
			Vch.SeriesCode = 258;
			Vch.VchDate = new DateTime(2024, 4, 12);
			// Voucher numbers are saved right-aligned, padded with leading spaces to 20
			// characters.
			Vch.Vchno = "41".PadLeft(20, ' ');
			Vch.Party = 1083;
			Vch.SalePurType = Convert.ToString(TestCompany.Rows("Select code from Master1 where Name = 'L/GST-ItemWise'").Fields["code"].Value);
			// 708 + 885 = 1593, where each line is its 600 or 750 before tax plus 9% CGST and 9%
			// SGST (600 x 1.18 = 708, 750 x 1.18 = 885).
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
			// 600 + 750 = 1,350 taxable, printed with a thousands separator and two decimals.
			Assert.Equal("1,350.00", P.Taxable_Value_Invoice(VchCode, 0));
			// 54 + 67.50 = 121.50, and the same sum again for SGST on the next line.
			Assert.Equal("121.50", P.CGST_Value_Invoice(VchCode, 0));
			Assert.Equal("121.50", P.SGST_Value_Invoice(VchCode, 0));

			// The sale document's Standard layout gives the words a first line as wide as these are (a longer amount goes on in a second).
			string Words = P.Amount_Grand_Total_In_Words(VchCode, 0);
			// Trimmed before the check, so surrounding spaces do not fail it.
			Assert.EndsWith("Only", Words.Trim());
			// P4 of the document format named Standard (master type 105) holds the layout text; V1
			// = 9 selects the one for sales vouchers.
			string Footer = Convert.ToString(TestCompany.Rows("Select P4 from Master1 where MasterType = 105 and Name = 'Standard' and V1 = 9").Fields["P4"].Value);
			// The token "{Amount_Grand_Total_In_Words_Line1," is 35 characters long, so At lands
			// on the first character after its comma, where the field's width is written.
			int At = Footer.IndexOf("{Amount_Grand_Total_In_Words_Line1,") + 35;
			// The width runs from At to the next comma. The assertion requires it to be at least
			// the words' length and shows the words as its failure message.
			Assert.True(int.Parse(Footer.Substring(At, Footer.IndexOf(',', At) - At)) >= Words.Length, Words);
		}

		// The names a format screen offers (the ListDefault list of its designer file).
		static IEnumerable<string> ListDefault(string DesignerFile)
		{
			// Starts at the test binaries' folder and climbs one level at a time until it reaches
			// a folder that holds 002_CybeVia. The designer sources are found this way whatever
			// the depth of the build output.
			string Dir = AppDomain.CurrentDomain.BaseDirectory;
			while (!Directory.Exists(Path.Combine(Dir, "002_CybeVia"))) Dir = Path.GetDirectoryName(Dir.TrimEnd(Path.DirectorySeparatorChar));
			// The designer files are read from 002_CybeVia/src.
			string Text = File.ReadAllText(Path.Combine(Dir, "002_CybeVia", "src", DesignerFile));
			// Only the first AddRange call on ListDefault is read, and its argument is taken up to
			// the first "})".
			int At = Text.IndexOf("Me.ListDefault.Items.AddRange(");
			// Removes the VB line continuations (" & _ ") that split a long literal across lines,
			// so each name becomes one quoted string again.
			string List = Regex.Replace(Text.Substring(At, Text.IndexOf("})", At) - At), "\"\\s*&\\s*_\\s*\"", "");
			// Each quoted string left is one offered field name. The sequence is lazy and is read
			// when the caller adds it to its list.
			return Regex.Matches(List, "\"([^\"]+)\"").Cast<Match>().Select(m => m.Groups[1].Value);
		}

		[Fact]
		public void EveryFieldOfTheFormatScreens_PrintsASavedSaleWithoutAnException_AndTheHeaderTotalsSundryFirstItemAndCompanyValues()
		{
			TestCompany.Open();
			GlobalConstant.MasterDetails Item = default(GlobalConstant.MasterDetails);
			// ParentGrp 130 and T51 "Blue" are what the Item_Group_First "General" and
			// Item_Opt_Field1_First "Blue" checks at the end expect back.
			Item.AliasName = ""; Item.Name = "Field Widget"; Item.PrintName = "Field Widget"; Item.ParentGrp = 130; Item.T51 = "Blue";
			Item.V1 = 1149; Item.V4 = 1149; Item.V8 = 1149; Item.V5 = 1; Item.V9 = 1; Item.T5 = "84713010"; Item.T6 = "0.00";
			long ItemCode = MasterStuctures.SaveAllMaster(Item, 6);
			// The transport dialog's row of the voucher form (FormID), which the save keeps with the voucher.
			GlobalConstant.KP_Query("Insert into VchTransport (FormID,vchcode,Transport,GRNo,Station,Dated,EWayBillNo,EWayBillDate) values (?,?,?,?,?,?,?,?)", 2,
				"F2PF", 0, "Sutlej Roadways", "GR-77", "Ahmedabad", new DateTime(2024, 4, 13), "381000123456", new DateTime(2024, 4, 14));
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = default(InventryVoucherUDT.TranSaleVchHeaderDetails);
			Vch.SeriesCode = 258; Vch.VchDate = new DateTime(2024, 4, 15); Vch.Vchno = "73".PadLeft(20, ' ');
			Vch.Party = VoucherTests.Debtor("Field Party", "Gujarat");
			Vch.SalePurType = Convert.ToString(TestCompany.Rows("Select code from Master1 where Name = 'L/GST-ItemWise'").Fields["code"].Value);
			Vch.VchAmount = 1380;
			Vch.GridInfo = new InventryVoucherUDT.TranInvBodyDetails[2];
			Vch.GridInfo[0].ItemCode = ItemCode; Vch.GridInfo[0].SrNo = 1; Vch.GridInfo[0].MainQty = 5; Vch.GridInfo[0].AltQty = 2; Vch.GridInfo[0].ListPriceMU = 120; Vch.GridInfo[0].NetAmt = 600;
			Vch.GridInfo[1].ItemCode = ItemCode; Vch.GridInfo[1].SrNo = 2; Vch.GridInfo[1].MainQty = 3; Vch.GridInfo[1].AltQty = 1; Vch.GridInfo[1].ListPriceMU = 250; Vch.GridInfo[1].NetAmt = 750;
			// A freight of 5% on 1,000 added, a discount of 20 taken off.
			Vch.GridBSInfo = new InventryVoucherUDT.TranInvBSundry[2];
			// 5% of the Calculate base of 1,000 gives the 50 freight. BS_Basis is expected to
			// print "%" for this percentage-fed row, and BS_CalculatedOn to print the base.
			Vch.GridBSInfo[0].BSCode = 1162; Vch.GridBSInfo[0].BSType = GlobalConstant.BSType_Additive; Vch.GridBSInfo[0].Amount = 50; Vch.GridBSInfo[0].Percentage = 5; Vch.GridBSInfo[0].Calculate = 1000; Vch.GridBSInfo[0].BSPerRs = GlobalConstant.BSFedAs_Percentage;
			// The subtractive 20 sets the running subtotals: 1,350 + 50 = 1,400 after row 1, and
			// 1,400 - 20 = 1,380 after row 2, which is the VchAmount.
			Vch.GridBSInfo[1].BSCode = 1163; Vch.GridBSInfo[1].BSType = GlobalConstant.BSType_Subtractive; Vch.GridBSInfo[1].Amount = 20;
			// The party's bill reference, as a sale with Auto Create Party References makes it.
			Vch.OpnInfo = new[] { new InventryVoucherUDT.udtMasterOpn { MasterCode = Vch.Party, SrNo = 1, Method = "New Ref.", RefNo = "73", Amount = 1380, DC_Nature = 1, DueDate = new DateTime(2024, 5, 15) } };
			// Saved with the data check list on, which keeps who made the voucher and when.
			Vch.UserName = "MEERA";
			// The flag is global, so it is kept in Was and put back in finally; a save that throws
			// cannot leave it on for later tests.
			bool Was = GlobalConstant.ConfGeneralVij.EnableDataCheckList;
			GlobalConstant.ConfGeneralVij.EnableDataCheckList = true;
			long VchCode;
			try { VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, 0, "F2PF", DateTime.MinValue, false, false); }
			finally { GlobalConstant.ConfGeneralVij.EnableDataCheckList = Was; }
			// The series' optional fields, which the voucher form keeps after the save.
			GlobalConstant.KP_Query("Insert Into VchOtherInfo (vchcode,OP1) Values (?,?)", 1, VchCode, "Order 5521");

			// Every field the format screens list, called by name as the print engine calls it (the voucher, its line 1).
			List<string> Names = new List<string>();
			// Takes every field of PrintCategory except those under the cheque printing title.
			for (ADODB.Recordset rs = TestCompany.Rows("Select FieldName from PrintCategory where Title <> 'Cheque_Printing'"); !rs.EOF; rs.MoveNext()) Names.Add(Convert.ToString(rs.Fields["FieldName"].Value));
			Names.AddRange(ListDefault("frmConfigInvFormat.designer.vb"));
			Names.AddRange(ListDefault("frmConfigInvRegFormat.2.designer.vb"));
			// The floor on the distinct count makes a parse that yields few names fail here rather
			// than pass an almost empty sweep.
			Assert.True(Names.Distinct().Count() >= 243, Names.Distinct().Count().ToString());
			PrintFuntions P = new PrintFuntions();
			List<string> Failed = new List<string>();
			foreach (string Name in Names.Distinct())
			{
				// Each name must match a public instance method exactly; a name with no method is
				// recorded as a failure, not skipped.
				MethodInfo M = typeof(PrintFuntions).GetMethod(Name, BindingFlags.Public | BindingFlags.Instance);
				if (M == null) { Failed.Add(Name + ": no method"); continue; }
				// Parameter 0 gets the voucher code, parameter 1 the line number 1, and any
				// further parameter its declared default value.
				try { M.Invoke(P, M.GetParameters().Select((a, i) => i == 0 ? VchCode : i == 1 ? 1L : a.DefaultValue).ToArray()); }
				catch (TargetInvocationException e) { Failed.Add(Name + ": " + e.InnerException.Message); }
			}
			// Failures are gathered first and joined into one message, so a single run lists every
			// field that threw.
			Assert.True(Failed.Count == 0, string.Join("; ", Failed));

			// The voucher's header, its transport, e-way bill, optional field and bill reference rows.
			Assert.Equal("15-05-2024", P.Due_Date(VchCode, 0));
			// The transport values come from the VchTransport row inserted under FormID "F2PF"
			// with voucher code 0 before the save, so the save must have tied that row to the new
			// voucher.
			Assert.Equal("Sutlej Roadways", P.Transport(VchCode, 0));
			Assert.Equal("GR-77", P.GR_No(VchCode, 0));
			Assert.Equal("13-04-2024", P.GR_Date(VchCode, 0));
			Assert.Equal("381000123456", P.E_Way_BillNo(VchCode, 0));
			Assert.Equal("14-04-2024", P.E_Way_BillDate(VchCode, 0));
			Assert.Equal("Order 5521", P.Vch_Opt_Field1(VchCode, 0));
			Assert.Equal("Gujarat", P.Place_Of_Supply(VchCode, 0));
			Assert.Equal("L/GST-ItemWise", P.Sale_Purchase_Type(VchCode, 0));
			Assert.Equal("73", P.Bill_Refernces_Continuous_New(VchCode, 0));
			// Both dates are compared with today's clock, so a run that crosses midnight between
			// the save and these calls fails.
			Assert.Equal(DateTime.Now.ToString("dd-MM-yyyy"), P.Printing_Date(VchCode, 0));
			Assert.Equal(DateTime.Now.ToString("dd-MM-yyyy"), P.Creation_Date(VchCode, 0));
			// Comes from Vch.UserName and is expected because EnableDataCheckList was on during
			// the save.
			Assert.Equal("MEERA", P.User_Name_Vch_Created(VchCode, 0));
			// Totals, the bill sundries (row 1 and 2) and the first item line.
			Assert.Equal("3.00", P.Quantity_Grand_Total_Alt_Unit(VchCode, 0));
			// Both lines use the same item, so the count is 1 though the voucher has two lines.
			Assert.Equal("1", P.Total_No_of_Unique_Items(VchCode, 0));
			Assert.Equal(P.Amount_Grand_Total_In_Words(VchCode, 0), P.Amount_Grand_Total_In_Words_Line1(VchCode, 0));
			Assert.Equal("%", P.BS_Basis(VchCode, 1));
			Assert.Equal("1,000.00", P.BS_CalculatedOn(VchCode, 1));
			Assert.Equal("1,400.00", P.BS_SubTotal(VchCode, 1));
			Assert.Equal("1,380.00", P.BS_SubTotal(VchCode, 2));
			Assert.Equal("Less", P.BS_Type_Add_Less(VchCode, 2));
			// The first item line is 5 at 120, giving 600.
			Assert.Equal("600.00", P.Item_Amount_First(VchCode, 0));
			Assert.Equal("120.00", P.Item_Price_First(VchCode, 0));
			Assert.Equal("General", P.Item_Group_First(VchCode, 0));
			Assert.Equal("Blue", P.Item_Opt_Field1_First(VchCode, 0));
			// The company as Create Company keeps it.
			Assert.Equal("ST", P.Company_Short_Name(VchCode, 0));
			Assert.Equal("India", P.Company_Country(VchCode, 0));
			Assert.Equal("Rupees", P.Company_Currency_String(VchCode, 0));
			Assert.Equal("Rs.", P.Company_Currency_Symbol(VchCode, 0));
		}
	}
}
