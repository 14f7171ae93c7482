namespace GALRAZO
{
	public partial class MasterConfig
	{
		// The item master's opening stock (Master1 V2, V7, V11 quantities, V3 value) as its opening stock row
		// (MasterBinItem, VchType 0) at the item's material centre (the first centre when it names none) and
		// that centre's default bin, dated the company's books-from date, as the stock balances read it.
		private static void PostItemOpening(long Code, NewMasterService.udtMasterItem Item)
		{
			GlobalConstant.KP_Query("Delete From MasterBinItem where vchtype = 0 and MasterCode = ?", 1, Code);
			if (Item.MainOpnBal == 0 && Item.AltOpnBal == 0 && Item.SubOpnBal == 0) return;
			long MC = Item.MCName;
			if (MC == 0) MC = GlobalConstant.KP_LongValue(System.Convert.ToString(GlobalConstant.KP_Query("Select Min(Code) as c From Master1 where MasterType = ?", 1, GlobalConstant.ConstMasterMC).Fields["c"].Value));
			long Bin = GlobalConstant.C_MS.MasterMC2BinDefCode(MC);
			object Dated = GlobalConstant.KP_Query("Select Min(BooksFrom) as d From CompanyInfo", 0).Fields["d"].Value;
			GlobalConstant.KP_Query("Insert into MasterBinItem (vchcode,vchtype,VchNo,Dated,MasterCode,MCSrNo,SrNo,MasterCode1,MasterCode2,TargetBin,V1,V2,V3,V4,V5,V6,BranchCode,Rectype) values (0,0,'',?,?,1,1,?,?,?,?,?,?,?,0,?,0,0)", 1,
				Dated, Code, MC, Bin, Bin, Item.MainOpnBal, Item.AltOpnBal, Item.SubOpnBal, Item.MainOpnStkValue, Item.MainOpnStkValue);
		}
	}
}
