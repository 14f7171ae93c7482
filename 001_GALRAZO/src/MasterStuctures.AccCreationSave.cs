
namespace GALRAZO
{
	sealed internal partial class MasterStuctures
	{
		// **Purpose            :Saves the account creation fields of voucher series Master.Code as its
		//                       GridSetting rows (GridID AccCreation): SrNo, Caption, T1 nature, T2 map
		//                       with, Width the list master type; rows without a caption are left out
		public static void SaveVchAccCreationMaster_fld(GlobalConstant.MasterDetails Master)
		{
			GlobalConstant.KP_Query("Delete From GridSetting Where GridID = ? And SeriesCode = ?", 1, "AccCreation", Master.Code);
			if (Master.AccCreFlds == null) return;
			foreach (GlobalConstant.udtMConfigAccCreationRow Row in Master.AccCreFlds)
			{
				if (string.IsNullOrEmpty(Row.Caption)) continue;
				GlobalConstant.KP_Query("Insert Into GridSetting (GridID, SeriesCode, SrNo, Caption, T1, T2, Width) Values (?, ?, ?, ?, ?, ?, ?)", 1, "AccCreation", Master.Code, Row.SrNo, Row.Caption, Row.NatureValue ?? "", Row.MapWith ?? "", Row.CharSize);
			}
		}
	}
}
