namespace GALRAZO
{
	// Class Name		: AccountingVoucherUDT
	// Description		: The accounting voucher forms' header and line structures (TranHeaderDetails,
	//				  TranAccBodyDetails), the same types as MasterStuctures' through InventryVoucherUDT.
	public class AccountingVoucherUDT : InventryVoucherUDT
	{
	}
}
