using System;
using Microsoft.VisualBasic;

namespace GALRAZO
{
    // The cheque fields (PrintCategory title Cheque_Printing) that a cheque format's Data Field labels
    // name; FrmChequePrintPrev calls them by name with the voucher's code and the cheque's row
    // (1 for the first cheque FrmChequePrinter lists), giving the payee and amount that row lists.
    public partial class PrintFuntions
    {
        // The payee and amount (as listed, "3,345.00") of the cheque printed; where none is given, the voucher's
        // TMPSRNO-th debit line's.
        public string ListedPayee, ListedAmount;

        // The account line the cheque of row TMPSRNO pays: the voucher's TMPSRNO-th debit account line
        // (Tran2 TranType 0, a positive Amount) in line order, with its account's columns.
        private static ADODB.Recordset ChequeLine(long TMPVCHCODE, long TMPSRNO)
        {
            ADODB.Recordset Rs = GlobalConstant.KP_Query("select t.Amount, m.Name, m.PrintName, m.T35, t1.Dated from (Tran2 as t inner join Tran1 as t1 on t1.VchCode = t.VchCode) left join Master1 as m on m.Code = t.MasterCode1 where t.VchCode = ? and t.TranType = 0 and t.Amount > 0 order by t.SrNo", 1, TMPVCHCODE);
            for (long Row = 1; Row < TMPSRNO && !Rs.EOF; Row++) Rs.MoveNext();
            return Rs;
        }

        private static string ChequeColumn(long TMPVCHCODE, long TMPSRNO, string Column)
        {
            ADODB.Recordset Rs = ChequeLine(TMPVCHCODE, TMPSRNO);
            return (Rs.EOF || Rs.Fields[Column].Value == DBNull.Value) ? "" : Convert.ToString(Rs.Fields[Column].Value);
        }

        private decimal ChequeAmount(long TMPVCHCODE, long TMPSRNO)
        {
            if (ListedAmount != null) return Convert.ToDecimal(Conversion.Val(ListedAmount.Replace(",", "")));
            return Convert.ToDecimal(Conversion.Val(ChequeColumn(TMPVCHCODE, TMPSRNO, "Amount")));
        }

        // The cheque's date (the voucher's), ddMMyyyy, one character per box of the cheque's date.
        private static string ChequeDateChar(long TMPVCHCODE, long TMPSRNO, int Position)
        {
            ADODB.Recordset Rs = ChequeLine(TMPVCHCODE, 1);
            if (Rs.EOF || Rs.Fields["Dated"].Value == DBNull.Value) return "";
            return Strings.Mid(Strings.Format(Microsoft.VisualBasic.CompilerServices.Conversions.ToDate(Rs.Fields["Dated"].Value), "ddMMyyyy"), Position, 1);
        }

        // The amount in words, the first line up to ChequeWordsLine1 characters, broken at a space.
        private const int ChequeWordsLine1 = 35;

        private static int ChequeWordsBreak(string Words)
        {
            if (Words.Length <= ChequeWordsLine1) return Words.Length;
            int Cut = Words.LastIndexOf(' ', ChequeWordsLine1);
            return Cut > 0 ? Cut : ChequeWordsLine1;
        }

        // The payee: the account's Cheque Print Name (account master), else its print name, else its name.
        public string CHEQUE_PRINT_NAME(long TMPVCHCODE, long TMPSRNO)
        {
            if (ListedPayee != null) return ListedPayee;
            ADODB.Recordset Rs = ChequeLine(TMPVCHCODE, TMPSRNO);
            if (Rs.EOF) return "";
            foreach (string Column in new[] { "T35", "PrintName", "Name" })
            {
                string Value = Convert.ToString(Rs.Fields[Column].Value) ?? "";
                if (Value.Trim().Length > 0) return Value.Trim();
            }
            return "";
        }

        public string Party_PrintName_Payment_Voucher(long TMPVCHCODE, long TMPSRNO) => ListedPayee ?? ChequeColumn(TMPVCHCODE, TMPSRNO, "PrintName");

        // The amount in figures, grouped, with no padding: 12500 gives "12,500.00".
        public string TOTAL_AMOUNT_TRIMMED(long TMPVCHCODE, long TMPSRNO) => NumToWords.KPCurrencyFormat((double)ChequeAmount(TMPVCHCODE, TMPSRNO), 2).Trim();

        public string AMOUNT_IN_WORDS_BASE_CUR_LINE1(long TMPVCHCODE, long TMPSRNO)
        {
            string Words = NumToWords.AmtInWord(ChequeAmount(TMPVCHCODE, TMPSRNO));
            return Words.Substring(0, ChequeWordsBreak(Words));
        }

        public string AMOUNT_IN_WORDS_BASE_CUR_LINE2(long TMPVCHCODE, long TMPSRNO)
        {
            string Words = NumToWords.AmtInWord(ChequeAmount(TMPVCHCODE, TMPSRNO));
            return Words.Substring(ChequeWordsBreak(Words)).Trim();
        }

        public string D1(long TMPVCHCODE, long TMPSRNO) => ChequeDateChar(TMPVCHCODE, TMPSRNO, 1);
        public string D2(long TMPVCHCODE, long TMPSRNO) => ChequeDateChar(TMPVCHCODE, TMPSRNO, 2);
        public string M1(long TMPVCHCODE, long TMPSRNO) => ChequeDateChar(TMPVCHCODE, TMPSRNO, 3);
        public string M2(long TMPVCHCODE, long TMPSRNO) => ChequeDateChar(TMPVCHCODE, TMPSRNO, 4);
        public string Y1(long TMPVCHCODE, long TMPSRNO) => ChequeDateChar(TMPVCHCODE, TMPSRNO, 5);
        public string Y2(long TMPVCHCODE, long TMPSRNO) => ChequeDateChar(TMPVCHCODE, TMPSRNO, 6);
        public string Y3(long TMPVCHCODE, long TMPSRNO) => ChequeDateChar(TMPVCHCODE, TMPSRNO, 7);
        public string Y4(long TMPVCHCODE, long TMPSRNO) => ChequeDateChar(TMPVCHCODE, TMPSRNO, 8);
    }
}
