// The item master keeps a batch-wise item's Days for Expiry: what its save writes, its Modify load shows and a voucher's batch window counts the expiry date from.
using Xunit;

namespace GALRAZO.Tests
{
	public class ItemExpiryTests
	{
		[Fact]
		public void SavedBatchItem_LoadsItsExpiryDays()
		{
			TestCompany.Open();
			NewMasterService.udtMasterItem It = default(NewMasterService.udtMasterItem);
			It.Name = "Expiry Item"; It.MCName = 201; It.BatchWise = true; It.ExpiryDays = 45;
			MasterConfig.SetItemMaster(It, default(MasterConfig.udtItemSerialNoSetting), default(MasterConfig.udtItemBatchSetting));
			long SubType = 0, Code = GlobalConstant.C_MS.MasterName2Code("Expiry Item", 6, ref SubType);
			Assert.Equal(45.0, MasterStuctures.LoadItemMaster(Code).ExpiryDays);
		}
	}
}
