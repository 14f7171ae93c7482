// A master in use can't be deleted: GetMasterExistInMaster, which the master forms ask before a delete.
using System;
using Xunit;

namespace GALRAZO.Tests
{
	public class MasterDeleteTests
	{
		static long Code(string Name) => Convert.ToInt64(TestCompany.Rows("Select Code from Master1 where Name = '" + Name + "'").Fields["Code"].Value);

		[Fact]
		public void UnitOfAnItem_IsInUse_AnUnusedUnitIsNot()
		{
			TestCompany.Open();
			MasterConfig.SetUnitMaster(new MasterConfig.udtMasterUnit { Name = "Del Box", PrintName = "Del Box", AliasName = "" });
			MasterConfig.SetUnitMaster(new MasterConfig.udtMasterUnit { Name = "Del Crate", PrintName = "Del Crate", AliasName = "" });
			long Box = Code("Del Box");
			Assert.Equal("", GlobalConstant.GetMasterExistInMaster(Box));
			// An item saved as the item master saves it, with Del Box its alternative unit.
			NewMasterService.udtMasterItem It = default(NewMasterService.udtMasterItem);
			It.Name = "Del Item"; It.MainUnit = Code("Del Crate"); It.AltUnit = Box; It.MCName = 201;
			MasterConfig.SetItemMaster(It, default(MasterConfig.udtItemSerialNoSetting), default(MasterConfig.udtItemBatchSetting));
			Assert.Equal("Can't Delete. Master is in use (1 items).", GlobalConstant.GetMasterExistInMaster(Box));
		}

		[Fact]
		public void WorkerGroupWithAWorker_IsInUse()
		{
			TestCompany.Open();
			MasterConfig.SetWorkerGrpMaster(new MasterConfig.udtMasterWorkerGroup { Name = "Del Tailors", AliasName = "" });
			long Grp = Code("Del Tailors");
			Assert.Equal("", GlobalConstant.GetMasterExistInMaster(Grp));
			// A worker saved as the worker form saves it, in Del Tailors (kept in V2).
			MasterConfig.SetWorkerMaster(new MasterConfig.udtMasterWorker { Name = "Del Ramesh", AliasName = "", ParentWorker = Grp });
			Assert.Equal("Can't Delete. Master is in use (1 workers and groups under it).", GlobalConstant.GetMasterExistInMaster(Grp));
		}
	}
}
