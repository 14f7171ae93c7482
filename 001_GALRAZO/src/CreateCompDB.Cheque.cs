namespace GALRAZO
{
	public partial class CreateCompDB
	{
		// The cheque fields the cheque designer lists (PrintCategory title Cheque_Printing), PrintFuntions' methods.
		private const string KP_ChequeFields = "AMOUNT_IN_WORDS_BASE_CUR_LINE1,AMOUNT_IN_WORDS_BASE_CUR_LINE2,CHEQUE_PRINT_NAME,D1,D2,M1,M2,Party_PrintName_Payment_Voucher,TOTAL_AMOUNT_TRIMMED,Y1,Y2,Y3,Y4";
	}
}
