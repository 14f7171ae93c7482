// A new company's own currency (its symbol) is the currency master 1391, the code the vouchers name it by.
using Xunit;

namespace GALRAZO.Tests
{
	public class HomeCurrencyTests
	{
		[Fact]
		public void NewCompany_HomeCurrencyIs1391()
		{
			TestCompany.Open();
			long SubType = 0;
			Assert.Equal(1391, GlobalConstant.C_MS.MasterName2Code(GlobalConstant.C_CI.LoadCompanyInfo("FY1").CurrSymbol, 7, ref SubType));
		}
	}
}
