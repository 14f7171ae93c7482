// An item is found by its multiple aliases (the barcodes its master keeps in MasterMultiAlias), as a scan in a voucher looks it up.
using Xunit;

namespace GALRAZO.Tests
{
	public class ItemAliasTests
	{
		[Fact]
		public void MasterAlias2Name_FindsTheItemByAMultipleAlias()
		{
			TestCompany.Open();
			NewMasterService.udtMasterItem It = default(NewMasterService.udtMasterItem);
			It.Name = "Alias Item"; It.AliasName = "AI-1"; It.MCName = 201;
			MasterConfig.SetItemMaster(It, default(MasterConfig.udtItemSerialNoSetting), default(MasterConfig.udtItemBatchSetting));
			long SubType = 0, Code = GlobalConstant.C_MS.MasterName2Code("Alias Item", 6, ref SubType);
			// The item master writes its Multiple Alias rows so: alias, quantity, unit and prices.
			GlobalConstant.KP_Query("Insert into MasterMultiAlias (MasterCode,AliasCode,Name,v1,v2,v3,v4,v5,v6) values (?,?,?,?,?,?,?,?,?)", 1, Code, 1, "8901234500017", 1, 0, 0, 0, 0, 0);
			Assert.Equal("Alias Item", GlobalConstant.C_MS.MasterAlias2Name("AI-1", 6));
			Assert.Equal("Alias Item", GlobalConstant.C_MS.MasterAlias2Name("8901234500017", 6));
			Assert.Equal("", GlobalConstant.C_MS.MasterAlias2Name("8901234500024", 6));
		}
	}
}
