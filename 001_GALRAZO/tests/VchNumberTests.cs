// Automatic voucher numbers of a new company's series: the next number follows the year's last one.
using System;
using Xunit;

namespace GALRAZO.Tests
{
	public class VchNumberTests
	{
		[Fact]
		public void GetVchNumber_SeededSeries_NextNumberFollowsTheYearsLastVoucher()
		{
			TestCompany.Open();
			// Sale 500 of series "Main" (258) on 05-04-2024; a sale on 10-04-2024 is then number 501.
			InventryVoucherUDT.TranSaleVchHeaderDetails Vch = VoucherTests.Sale(0);
			Vch.VchDate = new DateTime(2024, 4, 5);
			Vch.Vchno = "500".PadLeft(20, ' ');
			Vch.AutoVchNo = 500;
			new InventryVoucherUDT().SaveInvVoucher(Vch, 9, null, 0, "F2", DateTime.MinValue, false, false);
			MasterService.udtVchSetting Next = GlobalConstant.C_MS.GetVchNumber(258, "10.04.2024", "", new DateTime(2024, 4, 1));
			Assert.Equal(501, Next.AutoVchNo);
			Assert.Equal("501", Next.VchNo);
		}

		[Fact]
		public void GetVchNumber_FixLength_PadsTheNumericPartToItsLength()
		{
			TestCompany.Open();
			// Prefix "SI/", Fix Len. with Total Len of Num Part 4 and padding "0": the series' first number is SI/0001.
			long Series = GlobalConstant.C_MS.MasterSeriesName2Code("Main", 26);
			TestCompany.Exec("Update Master1 set T2 = 'SI/', T40 = '0', V13 = 4 where Code = " + Series);
			Assert.Equal("SI/0001", GlobalConstant.C_MS.GetVchNumber(Series, "10.04.2024", "", new DateTime(2024, 4, 1)).VchNo);
		}
	}
}
