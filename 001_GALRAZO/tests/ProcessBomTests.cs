// A process BOM as its form saves it (its rows and an empty one after them) loads back for Modify and re-saves whole.
using System;
using Xunit;

namespace GALRAZO.Tests
{
	public class ProcessBomTests
	{
		[Fact]
		public void ProcessBom_LoadsItsRowsForModify_AndKeepsThemOnResave()
		{
			TestCompany.Open();
			// Cutting (process 9101) takes in 2 of item 9201, Stitching (9102) puts out 1 of item 9202.
			MasterConfig.udtMasterProcessBOM Bom = new MasterConfig.udtMasterProcessBOM { Name = "PB Shirt", AliasName = "", Qty = "1", ProcessBOMCreationDate = "01-04-2024" };
			Bom.udtGridDetails = new MasterConfig.udtGridDetailsRow[3];
			Bom.udtGridDetails[0] = new MasterConfig.udtGridDetailsRow { SrNo = 1, ModeType = "Input Goods", ProcessCode = 9101, ItemCode = 9201, Qty = 2 };
			Bom.udtGridDetails[1] = new MasterConfig.udtGridDetailsRow { SrNo = 2, ModeType = "Output Goods", ProcessCode = 9102, ItemCode = 9202, Qty = 1 };
			MasterConfig.SetProcessBOMMaster(Bom);
			long Code = Convert.ToInt64(TestCompany.Rows("Select Code from Master1 where Name = 'PB Shirt'").Fields["Code"].Value);

			// The form shows rows up to the first with no master code: both rows, then the empty one.
			MasterConfig.udtMasterProcessBOM Loaded = MasterConfig.LoadProcessBOMMaster(Code);
			Assert.Equal(3, Loaded.udtGridDetails.Length);
			Assert.Equal(Code, Loaded.udtGridDetails[1].MasterCode);
			Assert.Equal(2.0, Loaded.udtGridDetails[0].Qty);
			Assert.Equal("Output Goods", Loaded.udtGridDetails[1].ModeType);
			Assert.Equal(0, Loaded.udtGridDetails[2].MasterCode);
			Assert.Equal("01-04-2024", Loaded.ProcessBOMCreationDate);

			Loaded.MasterCode = Code;
			MasterConfig.SetProcessBOMMaster(Loaded);
			Assert.Equal(2, MasterConfig.LoadProcessBOMMaster(Code).udtGridDetails.Length - 1);
		}
	}
}
