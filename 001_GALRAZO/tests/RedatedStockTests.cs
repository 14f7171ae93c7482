// A sale modified to another date: its stock rows (MasterBinItem) take the voucher's new date.
using System;
using Xunit;

namespace GALRAZO.Tests
{
	/// <summary>
	/// Saves a sale, then saves it again over its own code with the date one day earlier.
	/// MasterBinItem must then hold a single row for the voucher, on the new date.
	/// </summary>
	public class RedatedStockTests
	{
		[Fact]
		public void SaveInvVoucher_ModifiedDate_MovesTheStockRowsToIt()
		{
			TestCompany.Open();
			InventryVoucherUDT SaveData = new InventryVoucherUDT();
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = VoucherTests.Sale(500, 2);
			Vch.VchDate = new DateTime(2024, 4, 5);
			Vch.GridInfo[0].MatCentCode = 201;
			long VchCode = SaveData.SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
			Vch.VchDate = new DateTime(2024, 4, 4);
			SaveData.SaveInvVoucher(Vch, 9, null, VchCode, "F2", DateTime.MinValue, false, false);
			ADODB.Recordset rs = TestCompany.Rows("Select Dated from MasterBinItem where vchcode = " + VchCode);
			// One row means the modify replaced the stock row rather than adding a second one.
			Assert.Equal(1, rs.RecordCount);
			Assert.Equal(new DateTime(2024, 4, 4), Convert.ToDateTime(rs.Fields["Dated"].Value).Date);
		}
	}
}
