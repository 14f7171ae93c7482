/*
 * Builds the text for printed voucher fields by running one SQL query per field through the shared
 * ADO recordset GlobalConntion.KP_DBFY_Rs on GlobalConntion.KP_DBFY_Conn and turning the first
 * column of the first row into a string. The amount methods read a voucher amount from TRAN1, or a
 * sum from TRAN2, and spell it out with NumToWords.AmtInWord, optionally cut into two print lines
 * at a character count. The discount and markup totals sum one TRAN2 column and pass it to
 * NumToWords.KPCurrencyFormat, while the item option fields read one MASTER1 column for the item
 * on a given voucher line. Every method closes the recordset if it is open, reopens it, and leaves
 * it open on return, so calls must run one after another and no caller can keep reading an earlier
 * result once another method here runs. Each method returns an empty string when its query yields
 * no row or a NULL value.
 */
using System;
using System.Linq;
using ADODB;
using System.Windows;
namespace GALRAZO
{
    public partial class PrintFuntions
    {
        /// <summary>
        /// Returns the second print line of the voucher amount in words: the text from character
        /// TempChar+1 onward, at most 300 characters, so it continues where Amount_In_Words_Line1
        /// stops when given the same TempChar. For example, with TempChar 60 and 85 characters of
        /// words, it returns characters 61 to 85. If the words are 60 characters or fewer, the
        /// start lies past the end and Mid returns an empty string. TempChar must be 0 or more,
        /// because Mid rejects a start below 1, and it must fit in Int32 for the checked cast.
        /// </summary>
        public String Amount_Grand_Total_In_Words_Line2(long TMPVCHCODE, long TMPSRNO, Int64 TempChar = 300)
        {
            string MRetStr = "";
            {
                // The voucher code is numeric and is concatenated straight into the SQL. If
                // several TRAN1 rows share it, only the first row's amount is used.
                string query = "SELECT amount FROM TRAN1 WHERE VCHCODE=" + TMPVCHCODE + " ";
                // State 1 is ADO's open state. The shared recordset has to be closed before Open
                // is called on it again, because Open on an already open recordset raises an
                // error.
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            // No row for the voucher leaves MRetStr empty, and so does a NULL amount in the check
            // below.
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                    MRetStr = Microsoft.VisualBasic.Strings.Mid(NumToWords.AmtInWord(Convert.ToDecimal(GlobalConntion.KP_DBFY_Rs.Fields[0].Value)), checked((Int32)(TempChar + 1)), 300);
            }
            return MRetStr;
        }


        /// <summary>
        /// Spells out the sum of TRAN2.v11 over the voucher's rows with TranType 1 and SrNo above
        /// 1000, always as a positive amount. The aggregate has no GROUP BY, so the query returns
        /// one row even when nothing matches. That row holds NULL, which the DBNull test turns into
        /// an empty string.
        /// </summary>
        public String Consumed_Amount_In_Words(long TMPVCHCODE, long TMPSRNO)
        {
           string MRetStr = "";
            {
                string query = "select sum(v11) from tran2 where vchcode=" + TMPVCHCODE + " and TranType=1 and SrNo>1000  ";
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                if (GlobalConntion.KP_DBFY_Rs.Fields[0].Value != DBNull.Value)
                {
                    MRetStr = NumToWords.AmtInWord(Convert.ToDecimal(GlobalConntion.KP_DBFY_Rs.Fields[0].Value));

                    // A negative total is negated and converted again, replacing the first
                    // AmtInWord result. For example, -1250.50 and 1250.50 both produce the words
                    // for 1250.50, so the printed text carries no sign.
                    if (Convert.ToDecimal(GlobalConntion.KP_DBFY_Rs.Fields[0].Value) < 0)
                        MRetStr = NumToWords.AmtInWord(Convert.ToDecimal(GlobalConntion.KP_DBFY_Rs.Fields[0].Value) * -1);
                }
            }

            return MRetStr;
        }

        
        /// <summary>
        /// Spells out the whole TRAN1 amount of the voucher without splitting. The Line1 and Line2
        /// methods cut this same string into two pieces.
        /// </summary>
        public String Amount_In_Words(Int64 TMPVCHCODE, Int64 TMPSRNO)
        {
            string MRetStr = "";
            {
                String query = "SELECT amount FROM TRAN1 WHERE VCHCODE=" + TMPVCHCODE + " ";
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                    MRetStr = NumToWords.AmtInWord(Convert.ToDecimal(GlobalConntion.KP_DBFY_Rs.Fields[0].Value));
            }
            return MRetStr;
        }
        

        /// <summary>
        /// Returns the first TempChar characters of the amount in words, to pair with
        /// Amount_In_Words_Line2 when long text wraps onto two lines. With the default of 300, the
        /// whole text is returned unless it is longer than that; with TempChar 0 the result is
        /// empty. A negative TempChar makes Mid throw, and a value outside Int32 range makes the
        /// checked cast throw OverflowException.
        /// </summary>
        public String Amount_In_Words_Line1(Int64 TMPVCHCODE, Int64 TMPSRNO, Int64 TempChar = 300)
        {
           string MRetStr = "";
            {
                String query = "SELECT amount FROM TRAN1 WHERE VCHCODE=" + TMPVCHCODE + " ";
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                {
                    // Mid counts from 1 and returns the whole string when the length exceeds it.
                    // For example, 40 characters of words with TempChar 60 are returned unchanged.
                    MRetStr = Microsoft.VisualBasic.Strings.Mid(NumToWords.AmtInWord(Convert.ToDecimal(GlobalConntion.KP_DBFY_Rs.Fields[0].Value)), 1, checked((Int32)TempChar));
                }
            }
            return MRetStr;
        }

        /// <summary>
        /// Gives the same result as Amount_Grand_Total_In_Words_Line2 for the same arguments. With
        /// the default TempChar of 300, it returns only the characters from position 301 on, so
        /// callers pass the same TempChar they gave Line1.
        /// </summary>
        public String Amount_In_Words_Line2(Int64 TMPVCHCODE, Int64 TMPSRNO, Int64 TempChar = 300)
        {
            string MRetStr = "";
            {
                String query = "SELECT amount FROM TRAN1 WHERE VCHCODE=" + TMPVCHCODE + " ";
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                {
                    // TempChar + 1 is computed in Int64 before the checked cast, so the start
                    // position is the first character after those Line1 kept.
                    MRetStr = Microsoft.VisualBasic.Strings.Mid(NumToWords.AmtInWord(Convert.ToDecimal(GlobalConntion.KP_DBFY_Rs.Fields[0].Value)), checked((Int32)(TempChar + 1)), 300);
                }
            }
            return MRetStr;
        }
        



        


        /// <summary>
        /// Sums TRAN2.V33 over the voucher's TranType 1 rows and formats the total with
        /// KPCurrencyFormat, passing 2 as its second argument. Because of GROUP BY vchcode, a
        /// voucher with no matching rows yields no row at all, so RecordCount is 0 and the result
        /// is empty. A matched voucher whose V33 values are all NULL still returns one row with a
        /// NULL sum, which also gives an empty result.
        /// </summary>
        public string Discount1_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO)
        {
            string MRetStr = "";
            {
                String query = "SELECT sum(V33) FROM TRAN2 WHERE TRANTYPE=1 AND VCHCODE=" + TMPVCHCODE + " group by vchcode ";
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                // The sum is converted to double for KPCurrencyFormat, whereas the word methods
                // convert to decimal for AmtInWord.
                if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                    MRetStr = NumToWords.KPCurrencyFormat(Convert.ToDouble(GlobalConntion.KP_DBFY_Rs.Fields[0].Value), 2);
            }
            return MRetStr;

        }

        /// <summary>
        /// Uses the same query and format steps as Discount1_Amt_Grand_Total over column V34. The
        /// WHERE clause fixes a single voucher code, so the GROUP BY produces at most one row.
        /// </summary>
        public string Discount2_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO)
        {
            string MRetStr = "";
            {
                String query = "SELECT sum(V34) FROM TRAN2 WHERE TRANTYPE=1 AND VCHCODE=" + TMPVCHCODE + " group by vchcode ";
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                    MRetStr = NumToWords.KPCurrencyFormat(Convert.ToDouble(GlobalConntion.KP_DBFY_Rs.Fields[0].Value), 2);
            }
            return MRetStr;

        }

        /// <summary>
        /// Uses the same sum and format steps over column V35, returning an empty string when the
        /// voucher has no TranType 1 rows.
        /// </summary>
        public string Discount3_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO)
        {
            string MRetStr = "";
            {
                String query = "SELECT sum(V35) FROM TRAN2 WHERE TRANTYPE=1 AND VCHCODE=" + TMPVCHCODE + " group by vchcode ";
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                    MRetStr = NumToWords.KPCurrencyFormat(Convert.ToDouble(GlobalConntion.KP_DBFY_Rs.Fields[0].Value), 2);
            }
            return MRetStr;

        }

        /// <summary>
        /// Uses the same sum and format steps over column V36 for the voucher's TranType 1 rows.
        /// </summary>
        public string Discount4_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO)
        {
            string MRetStr = "";
            {
                String query = "SELECT sum(V36) FROM TRAN2 WHERE TRANTYPE=1 AND VCHCODE=" + TMPVCHCODE + " group by vchcode ";
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                    MRetStr = NumToWords.KPCurrencyFormat(Convert.ToDouble(GlobalConntion.KP_DBFY_Rs.Fields[0].Value), 2);
            }
            return MRetStr;

        }

        /// <summary>
        /// Uses the same sum and format steps over column V37, the last of the five per-column
        /// discount totals.
        /// </summary>
        public string Discount5_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO)
        {
            string MRetStr = "";
            {
                String query = "SELECT sum(V37) FROM TRAN2 WHERE TRANTYPE=1 AND VCHCODE=" + TMPVCHCODE + " group by vchcode ";
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                    MRetStr = NumToWords.KPCurrencyFormat(Convert.ToDouble(GlobalConntion.KP_DBFY_Rs.Fields[0].Value), 2);
            }
            return MRetStr;

        }

        /// <summary>
        /// Sums column v43 as a column of its own and does not add up the V33 to V37 results, so
        /// the printed value is whatever the TranType 1 rows store in v43.
        /// </summary>
        public string Multiple_Disc_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO)
            {
              string  MFetchedVAL = "";
                {
                    string query = "select sum(v43) from tran2 where trantype=1 and vchcode=" + TMPVCHCODE + " group by vchcode ";
                    if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                    GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
                }
                if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
                {
                    if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                        MFetchedVAL = NumToWords.KPCurrencyFormat(Convert.ToDouble(GlobalConntion.KP_DBFY_Rs.Fields[0].Value), 2);
                }
                return MFetchedVAL;
            }

        /// <summary>
        /// Totals TRAN2.V38 for the voucher with the same grouping, NULL handling and
        /// KPCurrencyFormat call as the discount totals.
        /// </summary>
        public string Markup1_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO)

        {

          String MFetchedVAL = "";
            {
                String query = "SELECT sum(V38) FROM TRAN2 WHERE TRANTYPE=1 AND VCHCODE=" + TMPVCHCODE + " group by vchcode ";
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                    MFetchedVAL = NumToWords.KPCurrencyFormat(Convert.ToDouble(GlobalConntion.KP_DBFY_Rs.Fields[0].Value), 2);
            }
            return MFetchedVAL;
        }

        /// <summary>
        /// Uses the same sum and format steps over column V39.
        /// </summary>
        public string Markup2_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO)

        {
            
                String MFetchedVAL = "";
            {
                String query = "SELECT sum(V39) FROM TRAN2 WHERE TRANTYPE=1 AND VCHCODE=" + TMPVCHCODE + " group by vchcode ";
                if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
            }
            if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
            {
                if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                    MFetchedVAL = NumToWords.KPCurrencyFormat(Convert.ToDouble(GlobalConntion.KP_DBFY_Rs.Fields[0].Value), 2);
            }
            return MFetchedVAL;
        }

        /// <summary>
        /// Uses the same sum and format steps over column V40.
        /// </summary>
        public string Markup3_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO)

        {
            
                string MFetchedVAL = "";
                {
                    string query = "SELECT sum(V40) FROM TRAN2 WHERE TRANTYPE=1 AND VCHCODE=" + TMPVCHCODE + " group by vchcode ";
                    if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                    GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
                }
                if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
                {
                    if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                        MFetchedVAL = NumToWords.KPCurrencyFormat(Convert.ToDouble(GlobalConntion.KP_DBFY_Rs.Fields[0].Value), 2);
                }
                return MFetchedVAL;
            }

        /// <summary>
        /// Uses the same sum and format steps over column V41.
        /// </summary>
        public String
            Markup4_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO)
            
            { 
                string MFetchedVAL = "";
                {
                    String query = "SELECT sum(V41) FROM TRAN2 WHERE TRANTYPE=1 AND VCHCODE=" + TMPVCHCODE + " group by vchcode ";
                    if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                    GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
                }
                if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
                {
                    if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                        MFetchedVAL = NumToWords.KPCurrencyFormat(Convert.ToDouble(GlobalConntion.KP_DBFY_Rs.Fields[0].Value), 2);
                }
                return MFetchedVAL;
            }
        


        /// <summary>
        /// Uses the same sum and format steps over column V42. Like the other totals, it reads only
        /// the voucher's TranType 1 rows.
        /// </summary>
        public string Multiple_Markup5_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO)

        {
               String  MFetchedVAL = "";

                {
                    String query = "SELECT sum(V42) FROM TRAN2 WHERE TRANTYPE=1 AND VCHCODE=" + TMPVCHCODE + " group by vchcode ";
                    if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                    GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
                }

                if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
                {
                    if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                        MFetchedVAL = NumToWords.KPCurrencyFormat(Convert.ToDouble(GlobalConntion.KP_DBFY_Rs.Fields[0].Value), 2);
                }
                return MFetchedVAL;
            }

        #region Item Option Fields

        /// <summary>
        /// Returns MASTER1.t51 for the item on one voucher line. The subquery finds mastercode1 of
        /// the TRAN2 rows with TranType 1 and the given SrNo and voucher code, and the outer query
        /// reads the matching master records. If the subquery yields several codes, several MASTER1
        /// rows come back, and only the first one the provider returns is used, since there is no
        /// ORDER BY.
        /// </summary>
        public string Item_Opt_Field1(long TMPVCHCODE, long TMPSRNO)

            {
                string MRetStr = "";

            // Here TMPSRNO selects the line. Both numbers are concatenated into the SQL, and a
            // line number with no TRAN2 match gives an empty IN list and so no row.
            String query = "select t51 from master1 where code in (select mastercode1 from tran2 where trantype=1 and srno="+ TMPSRNO  + " and vchcode=" + TMPVCHCODE  + ") ";
            if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
                // A missing TRAN2 line, or a master code with no MASTER1 record, leaves
                // RecordCount at 0 and the result empty.
                if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
                {
                    if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                         MRetStr = Convert.ToString(GlobalConntion.KP_DBFY_Rs.Fields[0].Value);
            }
                return MRetStr;
            }

        /// <summary>
        /// Reads MASTER1.t52 for the item on the given voucher line, using the same subquery lookup
        /// as Item_Opt_Field1.
        /// </summary>
        public string Item_Opt_Field2(long TMPVCHCODE, long TMPSRNO)

            {
                string MRetStr = "";

            String  query = "select t52 from master1 where code in (select mastercode1 from tran2 where trantype=1 and srno="+ TMPSRNO + " and vchcode=" + TMPVCHCODE  + ") ";
            if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
                if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
                {
                    if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                         MRetStr = Convert.ToString(GlobalConntion.KP_DBFY_Rs.Fields[0].Value);
            }
                return MRetStr;
            }

        /// <summary>
        /// Reads MASTER1.t53 for the item on the given voucher line, using the same first-row rule
        /// when several master codes match.
        /// </summary>
        public string Item_Opt_Field3(long TMPVCHCODE, long TMPSRNO)

            {
                string MRetStr = "";

                String query = "select t53 from master1 where code in (select mastercode1 from tran2 where trantype=1 and srno="+ TMPSRNO  + " and vchcode="+ TMPVCHCODE  + ") ";
            if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
                if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
                {
                    if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                        MRetStr = Convert.ToString(GlobalConntion.KP_DBFY_Rs.Fields[0].Value);
            }
                return MRetStr;
            }

        /// <summary>
        /// Reads MASTER1.t54 for the item on the given voucher line, using the same subquery
        /// lookup.
        /// </summary>
        public string Item_Opt_Field4(long TMPVCHCODE, long TMPSRNO)

            {
                string MRetStr = "";
                String query = "select t54 from master1 where code in (select mastercode1 from tran2 where trantype=1 and srno="+ TMPSRNO  + " and vchcode="+ TMPVCHCODE  + ") ";
            if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
                if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
                {
                    if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                        MRetStr = Convert.ToString(GlobalConntion.KP_DBFY_Rs.Fields[0].Value);
            }
                return MRetStr;
            }

        /// <summary>
        /// Reads MASTER1.t55 for the item on the given voucher line, using the same subquery
        /// lookup.
        /// </summary>
        public string Item_Opt_Field5(long TMPVCHCODE, long TMPSRNO)

            {
                string MRetStr = "";
                String query = "select t55 from master1 where code in (select mastercode1 from tran2 where trantype=1 and srno="+ TMPSRNO  + " and vchcode="+ TMPVCHCODE  + ") ";
            if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
                if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
                {
                    if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                         MRetStr = Convert.ToString(GlobalConntion.KP_DBFY_Rs.Fields[0].Value);
            }
                return MRetStr;
            }

        /// <summary>
        /// Reads MASTER1.t56, the last option column handled here, for the item on the given
        /// voucher line, again returning an empty string on no row or NULL.
        /// </summary>
        public string Item_Opt_Field6(long TMPVCHCODE, long TMPSRNO)

            {
                string MRetStr = "";
                String query = "select t56 from master1 where code in (select mastercode1 from tran2 where trantype=1 and srno="+ TMPSRNO  + " and vchcode="+ TMPVCHCODE  + ") ";
            if (GlobalConntion.KP_DBFY_Rs.State == 1) GlobalConntion.KP_DBFY_Rs.Close();
                GlobalConntion.KP_DBFY_Rs.Open(query, GlobalConntion.KP_DBFY_Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic);
                if (GlobalConntion.KP_DBFY_Rs.RecordCount > 0)
                {
                    if (!(GlobalConntion.KP_DBFY_Rs.Fields[0].Value == DBNull.Value))
                    {
                        MRetStr = Convert.ToString(GlobalConntion.KP_DBFY_Rs.Fields[0].Value);
            }
            }
                return MRetStr;
            #endregion
        }
    }
}
