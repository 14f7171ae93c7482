using System;
using Xunit;

namespace GALRAZO.Tests
{
	public class VoucherTests
	{
		static InventryVoucherUDT.TranSaleVchHeaderDetails Sale(double Amount, params double[] Qty)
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

		[Fact]
		public void SaveInvVoucher_Modify_ReplacesTheHeaderAndItemLinesOnly()
		{
			TestCompany.Open();
			InventryVoucherUDT SaveData = new InventryVoucherUDT();
			long VchCode = SaveData.SaveInvVoucher(Sale(500, 2, 3), 9, null, 0, "F2", DateTime.MinValue, false, false);
			GlobalConstant.KP_Query("Insert into Tran2 (vchcode,TranType,SrNo,VchType,mastercode1,v3) values (?,?,?,?,?,?)", 1, VchCode, 2, 1, 9, 1162, 45);
			Assert.Equal(2, TestCompany.Rows("Select * from Tran2 where vchcode = " + VchCode + " and trantype = 1").RecordCount);

			Assert.Equal(VchCode, SaveData.SaveInvVoucher(Sale(800, 8), 9, null, VchCode, "F2", DateTime.MinValue, false, false));
			ADODB.Recordset rs = TestCompany.Rows("Select amount from Tran1 where vchcode = " + VchCode);
			Assert.Equal(1, rs.RecordCount);
			Assert.Equal(800.0, Convert.ToDouble(rs.Fields["amount"].Value));
			rs = TestCompany.Rows("Select v1 from Tran2 where vchcode = " + VchCode + " and trantype = 1 order by srno");
			Assert.Equal(1, rs.RecordCount);
			Assert.Equal(8.0, Convert.ToDouble(rs.Fields["v1"].Value));
			Assert.Equal(1, TestCompany.Rows("Select * from Tran2 where vchcode = " + VchCode + " and trantype = 2").RecordCount);
		}
	}
}
