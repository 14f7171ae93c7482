// Tests of voucher jobs whose work is GALRAZO's: a new company's print formats per series, the save of
// a sale return whose party is missing, the BOM a production voucher picks.
using System;
using System.Windows.Forms;
using Xunit;

namespace GALRAZO.Tests
{
	public class VoucherJobTests
	{
		[Fact]
		public void NewCompany_SalesSeriesPrintsTheStandardFormat()
		{
			TestCompany.Open();
			// series 258 "Main" of Sales (voucher type 9): one format, Sales' Standard document format
			ADODB.Recordset rs = TestCompany.Rows("Select s.v1, m.Name, m.MasterType, m.V1 as VchType From SeriesConfig2 s, Master1 m where s.Code = 258 and m.Code = s.v2");
			Assert.False(rs.EOF);
			Assert.Equal(1.0, Convert.ToDouble(rs.Fields["v1"].Value));
			Assert.Equal("Standard", rs.Fields["Name"].Value);
			Assert.Equal(105.0, Convert.ToDouble(rs.Fields["MasterType"].Value));
			Assert.Equal(9.0, Convert.ToDouble(rs.Fields["VchType"].Value));
		}

		[Fact]
		public void SaveInvVoucher_SaleReturnWithoutParty_CancelledKeepsNothing()
		{
			TestCompany.Open();
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = default(InventryVoucherUDT.TranSaleVchHeaderDetails);
			Vch.SeriesCode = 252;
			Vch.VchDate = new DateTime(2024, 6, 2);
			Vch.Vchno = "SR-NOPARTY".PadLeft(20, ' ');
			Vch.SalePurType = "1183";
			Vch.VchAmount = 118;
			GlobalConstant.MasterDetails Master = default(GlobalConstant.MasterDetails);
			Master.AliasName = ""; Master.Name = "Return Widget"; Master.PrintName = "Return Widget"; Master.V1 = 1149; Master.V4 = 1149; Master.V8 = 1149; Master.T6 = "0.00";
			long Item = MasterStuctures.SaveAllMaster(Master, 6);
			Vch.GridInfo = new InventryVoucherUDT.TranInvBodyDetails[2];
			Vch.GridInfo[0].ItemCode = Item; Vch.GridInfo[0].SrNo = 1; Vch.GridInfo[0].MatCentCode = 201; Vch.GridInfo[0].MainQty = 1; Vch.GridInfo[0].NetAmt = 118;
			// "Party Account Missing ... Do you want to Continue ?" is answered Cancel (closed unanswered)
			Timer Answer = new Timer { Interval = 300 };
			Answer.Tick += (o, e) => { foreach (Form F in Application.OpenForms) if (F is frmMsgYesNo) { F.Close(); break; } };
			Answer.Start();
			long VchCode;
			try { VchCode = new InventryVoucherUDT().SaveInvVoucher(Vch, 3, null, 0, "F2", DateTime.MinValue, false, false); }
			finally { Answer.Stop(); }
			Assert.Equal(0, VchCode);
			Assert.True(TestCompany.Rows("Select vchcode from Tran1 where VchNo = '" + Vch.Vchno + "'").EOF);
		}

		[Fact]
		public void MasterBOMName2Code_GivesTheBOMsTypeToTheProductionVoucher()
		{
			TestCompany.Open();
			MasterConfig.udtMasterBOM Bom = default(MasterConfig.udtMasterBOM);
			Bom.Name = "Issue Widget BOM"; Bom.AliasName = ""; Bom.Qty = "1"; Bom.ItemProduce = 4;
			MasterConfig.SetBomMaster(Bom);
			// the voucher fills its consumed grid only for a BOM of type 15 (txtBomQty_Validated)
			long Type = 0;
			long Code = GlobalConstant.C_MS.MasterBOMName2Code("Issue Widget BOM", ref Type);
			Assert.True(Code > 0);
			Assert.Equal(15, Type);
		}
	}
}
