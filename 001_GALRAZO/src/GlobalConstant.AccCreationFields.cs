namespace GALRAZO
{
	sealed internal partial class GlobalConstant
	{
		public partial struct MasterDetails
		{
			// The other fields of a voucher series' automatic account creation (frmAccCreationConfig's grid).
			public udtMConfigAccCreationRow[] AccCreFlds;
		}
	}
}
