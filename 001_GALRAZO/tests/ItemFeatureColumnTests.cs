// The item master keeps its advanced features in the Master1 columns that Bulk Item Feature updates and the planning sheet reads.
using Xunit;

namespace GALRAZO.Tests
{
	public class ItemFeatureColumnTests
	{
		[Fact]
		public void BulkStructureRun_ShowsAndKeepsCriticalAndSalesAccount()
		{
			TestCompany.Open();
			long SubType = 0, Sales = GlobalConstant.C_MS.MasterName2Code("Sales", 2, ref SubType);
			NewMasterService.udtMasterItem It = default(NewMasterService.udtMasterItem);
			It.Name = "Bulk Feature Item"; It.MCName = 201; It.SetCritical = true;
			It.SpcSalesAccYesNo = true; It.SpcSalesAcc = true; It.SalesAccName = Sales.ToString();
			MasterConfig.SetItemMaster(It, default(MasterConfig.udtItemSerialNoSetting), default(MasterConfig.udtItemBatchSetting));
			long Code = GlobalConstant.C_MS.MasterName2Code("Bulk Feature Item", 6, ref SubType);
			try
			{
				// Bulk Item Feature's "Specify Sale Discount Structure" for this item, as it writes it.
				TestCompany.Exec("Update master1 set B11= -1,V49= 777 where code = " + Code);
				MasterStuctures.udtMasterItem L = MasterStuctures.LoadItemMaster(Code);
				Assert.True(L.SpcSalesDisStru && L.SaleSpcDiscount == 777);
				Assert.True(L.SetCritical && L.SpcSalesAcc && L.SalesAccName == Sales.ToString());
				// The planning sheet's critical items.
				Assert.False(TestCompany.Rows("select code from master1 where b15=-1 and mastertype=6 and code = " + Code).EOF);
			}
			finally
			{
				TestCompany.Exec("Delete from Master1 where Code = " + Code);
			}
		}
	}
}
