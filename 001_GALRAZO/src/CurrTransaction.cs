namespace GALRAZO
{
	// Class Name		: CurrTransaction
	// Description		: Voucher kinds by name as the item price forms test them against the stored
	//				  vchtype/rectype values (the codes those forms also write as numbers).
	public class CurrTransaction
	{
		public enum VchType
		{
			PurchaseChallan = 2,
			Purchase = 3,
			OpeningStock = 4,
			SalesChallan = 4,
			SalesJobWork = 5,
			PhysicalStock = 6,
			Quotation = 6,
			StockJournal = 8,
			PreOwnedSales = 8,
			UsedItemJournal = 8,
			SalesOrder = 10,
			MaterialOut = 11
		}
	}
}
