/*
 * Turns print-field names into text drawn from masters linked to a voucher: its first item, its
 * material centre, its party account and its salesman. Each public method takes the voucher code
 * and row and passes a column expression to a helper that queries through GlobalConstant.KP_Query
 * and returns a string. Row -1 marks a label printed from a master, where the code passed is the
 * master's own code; the item and balance helpers check for it. Balances come from
 * GlobalConstant.C_MS.GetAccountBal and are shown in figures with Dr/Cr, or in words through
 * NumToWords.AmtInWord.
 */
using System;
using System.Linq;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
    public partial class PrintFuntions
    {
        // A column of the item a print field names: the item of the voucher's first item line
        // (Tran2 TranType 1, lowest SrNo), or, for a label printed from the item master (the
        // label print passes item row -1), the item whose code is given.
        private static string ItemFirst(long TMPVCHCODE, long TMPSRNO, string Column)
        {
            // With row -1, TMPVCHCODE is an item code and master1 is read directly. Otherwise the
            // join keeps the voucher's item lines ordered by srno, so the first record is the
            // lowest-SrNo item line. Column is pasted into the SQL text; only the fixed column
            // names passed by the three callers below reach it.
            ADODB.Recordset Rs = TMPSRNO == -1
                ? GlobalConstant.KP_Query("select " + Column + " from master1 where code = ?", 1, TMPVCHCODE)
                : GlobalConstant.KP_Query("select m." + Column + " from master1 as m, tran2 as t where m.code = t.mastercode1 and t.trantype = 1 and t.vchcode = ? order by t.srno", 1, TMPVCHCODE);
            // Only the first record's first field is read. A null recordset, no record or a DBNull
            // value all give "".
            return (Rs == null || Rs.EOF || Rs.Fields[0].Value == DBNull.Value) ? "" : Convert.ToString(Rs.Fields[0].Value);
        }

        /// <summary>
        /// Each of these three fields sends one master1 column through ItemFirst, so they all
        /// describe the same item for a given voucher or label.
        /// </summary>
        public string Item_Name_First(long TMPVCHCODE, long TMPSRNO) => ItemFirst(TMPVCHCODE, TMPSRNO, "name");
        public string Item_Alias_First(long TMPVCHCODE, long TMPSRNO) => ItemFirst(TMPVCHCODE, TMPSRNO, "alias");
        public string Item_Print_Name_First(long TMPVCHCODE, long TMPSRNO) => ItemFirst(TMPVCHCODE, TMPSRNO, "printname");

        // The voucher's material centre (Tran1 v2, as frmMC saves it: l), and its salesman: that of its
        // first item line that names one (Tran2 v84, the line's Saleman1, as frmSaleMan saves him: m).
        private static string Location(long VchCode, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran1 as h inner join master1 as l on l.code = h.v2 where h.vchcode = ?", 1, VchCode), 1, Columns);
        /// <summary>
        /// Only item lines with v84 &gt; 0 are kept, and they are ordered by srno, so the first
        /// record is the earliest line naming a salesman. TMPSRNO is never passed here, so every
        /// row of a voucher prints the same salesman.
        /// </summary>
        private static string Salesman(long VchCode, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran2 as t inner join master1 as m on m.code = t.v84 where t.vchcode = ? and t.trantype = 1 and t.v84 > 0 order by t.srno", 1, VchCode), 1, Columns);

        // A party's balance up to a date leaving out voucher ModVchCode, as the voucher forms' Party
        // Details panel shows it (a debit is kept negative and shows Dr).
        public static string PartyBalance(object Party, object Dated, long ModVchCode) => BalanceText(GlobalConstant.C_MS.GetAccountBal(Party, Dated, 0, 0, ModVchCode).AccountBalance, false);
        /// <summary>
        /// In figures, the absolute balance is formatted to two places, and a negative (debit)
        /// value gets " Dr" while zero or positive gets " Cr". For example, -1500 prints as 1500
        /// formatted, followed by " Dr". In words, AmtInWord drops the sign, so -1500 and 1500 both
        /// give "Rupees One Thousand Five Hundred Only" with no Dr/Cr.
        /// </summary>
        private static string BalanceText(double Bal, bool Words) => Words ? NumToWords.AmtInWord(Convert.ToDecimal(Bal)) : GlobalConstant.KPCurrencyFormat(Math.Abs(Bal), 2) + (Bal < 0 ? " Dr" : " Cr");
        // The voucher party's balance up to the voucher's date, with the voucher or (Previous) before it;
        // for an account label (row -1) the account's whole balance. Null without a party.
        private static double? VchPartyBal(long VchCode, long SrNo, bool Previous)
        {
            // For a label, VchCode is the account's own code and no date is passed, so Previous
            // has no effect here.
            if (SrNo == -1) return GlobalConstant.C_MS.GetAccountBal(VchCode, null).AccountBalance;
            // The v1 > 0 filter means a voucher without a party returns no record, and the method
            // then gives null.
            ADODB.Recordset Rs = GlobalConstant.KP_Query("select h.v1, h.dated from tran1 as h where h.vchcode = ? and h.v1 > 0", 1, VchCode);
            // With Previous, the voucher's own code is passed as the voucher to leave out, so the
            // result is the balance before this voucher. Otherwise 0 is passed in its place, and
            // the balance up to the voucher's date includes it.
            return Rs.EOF ? (double?)null : GlobalConstant.C_MS.GetAccountBal(Rs.Fields[0].Value, Rs.Fields[1].Value, 0, 0, Previous ? VchCode : 0).AccountBalance;
        }
        /// <summary>
        /// A null balance (no party) falls through the pattern to "", so both the figures and the
        /// words print empty.
        /// </summary>
        private static string VchPartyBalance(long VchCode, long SrNo, bool Previous, bool Words) => VchPartyBal(VchCode, SrNo, Previous) is double Bal ? BalanceText(Bal, Words) : "";
        // The credit limit (V24) less what the party owes with this voucher; empty without a limit.
        private static string CreditAvailable(long VchCode, long SrNo)
        {
            // Conversion.Val reads the party's V24 text, so an empty or non-numeric limit counts
            // as 0, and a limit of 0 or below prints "".
            double Limit = Conversion.Val(Party(VchCode, SrNo, "p.V24"));
            // The balance includes this voucher, and a debit is negative, so it reduces the limit.
            // With a limit of 50000 and a balance of -12000 (Dr), 38000 is printed; a credit
            // balance of 5000 would give 55000. No party counts as a balance of 0.
            return Limit > 0 ? NumToWords.KPCurrencyFormat(Limit + (VchPartyBal(VchCode, SrNo, false) ?? 0), 2) : "";
        }
        /// <summary>
        /// The code text is read as a number and written with at least two digits, so "7" gives
        /// "07" and "27" stays "27". An empty code gives "".
        /// </summary>
        private static string StateCode(string Code) => Code == "" ? "" : Strings.Format(Conversions.ToDouble(Code), "00");
        // The payee categories in the order frmTDSTCSInfo stores them (Master1 V36).
        private static readonly string[] PayeeCategories = { "Domestic Company", "Partnership Firm", "Individual - Residents", "Individual - Non Residents", "Co-operative Society", "Govt. Body", "Foreign Company", "Body of Individuals", "Association of Persons", "Hindu Undivided Family", "Trust", "Others" };
        /// <summary>
        /// Index is the stored number as text. Empty, negative or past-the-end values give "". With
        /// PayeeCategories, "0" gives "Domestic Company", "9" gives "Hindu Undivided Family", and
        /// "12" gives "".
        /// </summary>
        private static string ListName(string[] Names, string Index) => Index == "" || Conversions.ToInteger(Index) < 0 || Conversions.ToInteger(Index) >= Names.Length ? "" : Names[Conversions.ToInteger(Index)];
        // The account's picture as the account form keeps it: <folder>\<name, alias or print name>.jpg.
        private static string PartyImage(long TMPVCHCODE, long TMPSRNO)
        {
            // No key is built unless account images are enabled. AccImageBasis modulo 3 picks the
            // column: 0 is Name, 1 is Alias and 2 is PrintName. A basis of 4, for example, picks
            // Alias.
            string Key = GlobalConstant.ConfAcctVij.EnableAccImage ? Party(TMPVCHCODE, TMPSRNO, new[] { "p.Name", "p.Alias", "p.PrintName" }[(int)GlobalConstant.ConfAcctVij.AccImageBasis % 3]) : "";
            string File = GlobalConstant.ConfAcctVij.ImgAccFolder + "\\" + Key + ".jpg";
            // The path is returned only for a non-empty key whose .jpg exists in ImgAccFolder.
            // Otherwise "" is returned, so a missing picture prints nothing rather than a broken
            // path.
            return Key != "" && System.IO.File.Exists(File) ? File : "";
        }
        // The account's n-th optional field (T50+n); a list-type one keeps the code of a master of its
        // list (type 1121 + n - 1, as frmAccount saves it), printed as that master's name.
        private static string PartyOptField(long VchCode, long SrNo, int n) => Party(VchCode, SrNo, "coalesce((select o.Name from master1 as o where o.code = p.T" + (50 + n) + " and o.mastertype = " + (1120 + n) + "), p.T" + (50 + n) + ")");
        // frmSaleMan's commission modes, the alternate and sub unit ones only when the company keeps them.
        private static string[] CommissionModes() => new[] { "Percentage", "Lumpsum Amt", "Per Main Qty." }.Concat(GlobalConstant.ConfInventoryVij.AltUnit ? new[] { "Per Alt Qty." } : new string[0]).Concat(GlobalConstant.ConfInventoryVij.SubUnit ? new[] { "Per Sub Qty." } : new string[0]).ToArray();

        // Location: the material centre form keeps no optional fields, so they print empty.
        public string Location_Name(long TMPVCHCODE, long TMPSRNO) => Location(TMPVCHCODE, "l.Name");
        /// <summary>
        /// No Location field uses TMPSRNO. The centre comes from the voucher header's v2 through an
        /// inner join, so every row prints the same centre, and a v2 that matches no master finds
        /// no record.
        /// </summary>
        public string Location_Print_Name(long TMPVCHCODE, long TMPSRNO) => Location(TMPVCHCODE, "l.PrintName");
        public string Location_Alias(long TMPVCHCODE, long TMPSRNO) => Location(TMPVCHCODE, "l.Alias");
        public string Location_Group(long TMPVCHCODE, long TMPSRNO) => Location(TMPVCHCODE, "@l.ParentGrp");
        public string Location_Add1(long TMPVCHCODE, long TMPSRNO) => Location(TMPVCHCODE, "l.T1");
        public string Location_Add2(long TMPVCHCODE, long TMPSRNO) => Location(TMPVCHCODE, "l.T2");
        public string Location_Add3(long TMPVCHCODE, long TMPSRNO) => Location(TMPVCHCODE, "l.T3");
        public string Location_Add4(long TMPVCHCODE, long TMPSRNO) => Location(TMPVCHCODE, "l.T4");
        public string Location_Stock_Account(long TMPVCHCODE, long TMPSRNO) => Location(TMPVCHCODE, "@l.V8");
        public string Location_Optional_Field1(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field2(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field3(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field4(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field5(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field6(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field7(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field8(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field9(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field10(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field11(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field12(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field13(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field14(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field15(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field16(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field17(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field18(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field19(long TMPVCHCODE, long TMPSRNO) => "";
        public string Location_Optional_Field20(long TMPVCHCODE, long TMPSRNO) => "";

        // Party: the account master's columns as frmAccount saves them (SetAccountMaster).
        public string Party_AadharNo(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T1");
        public string Party_Balance(long TMPVCHCODE, long TMPSRNO) => VchPartyBalance(TMPVCHCODE, TMPSRNO, false, false);
        public string Party_Balance_In_Words(long TMPVCHCODE, long TMPSRNO) => VchPartyBalance(TMPVCHCODE, TMPSRNO, false, true);
        /// <summary>
        /// The Previous variants leave this voucher out of the balance, so Party_Balance minus
        /// Party_Previous_Balance is this voucher's effect on the party. For a label (row -1), both
        /// print the account's whole balance.
        /// </summary>
        public string Party_Previous_Balance(long TMPVCHCODE, long TMPSRNO) => VchPartyBalance(TMPVCHCODE, TMPSRNO, true, false);
        public string Party_Previous_Balance_In_Words(long TMPVCHCODE, long TMPSRNO) => VchPartyBalance(TMPVCHCODE, TMPSRNO, true, true);
        public string Party_Bank_Account_Number(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T37");
        public string Party_Bank_Branch(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T38");
        public string Party_Bank_IFSC_Code(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T39");
        /// <summary>
        /// T36 holds the code of a bank master, and that master's name is printed rather than the
        /// code.
        /// </summary>
        public string Party_Bank_Name(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "(select b.Name from master1 as b where b.code = p.T36)");
        public string Party_Contact_Person(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T6");
        public string Party_Country(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "@p.V2");
        public string Party_Credit_Balance_Available(long TMPVCHCODE, long TMPSRNO) => CreditAvailable(TMPVCHCODE, TMPSRNO);
        public string Party_Credit_Days_Purchase(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.V3");
        public string Party_Credit_Days_Sale(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.V4");
        public string Party_Credit_Limit(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "#p.V24");
        public string Party_DLNo(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T33");
        public string Party_DLNo2(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T34");
        public string Party_Distance(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T72");
        public string Party_Group(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "@p.ParentGrp");
        /// <summary>
        /// The alias is looked up on the account's parent group master, not on the account itself.
        /// </summary>
        public string Party_Group_Alias(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "(select g.Alias from master1 as g where g.code = p.ParentGrp)");
        public string Party_IEC_Code(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T11");
        public string Party_IT_Ward(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T17");
        public string Party_Image(long TMPVCHCODE, long TMPSRNO) => PartyImage(TMPVCHCODE, TMPSRNO);
        public string Party_Note1(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T40");
        public string Party_Note2(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T41");
        public string Party_Note3(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T42");
        public string Party_Note4(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T43");
        public string Party_Note5(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T44");
        public string Party_Note6(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T45");
        public string Party_Note7(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T46");
        public string Party_Note8(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T47");
        public string Party_Note9(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T48");
        public string Party_Note10(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T49");
        /// <summary>
        /// Field n reads column T(50+n) and looks for a master of type 1120+n with that code. Field
        /// 3, for example, reads T53 and prints the name of a type-1123 master. When no such master
        /// exists, coalesce prints the raw T53 text.
        /// </summary>
        public string Party_Optional_Field1(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 1);
        public string Party_Optional_Field2(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 2);
        public string Party_Optional_Field3(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 3);
        public string Party_Optional_Field4(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 4);
        public string Party_Optional_Field5(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 5);
        public string Party_Optional_Field6(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 6);
        public string Party_Optional_Field7(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 7);
        public string Party_Optional_Field8(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 8);
        public string Party_Optional_Field9(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 9);
        public string Party_Optional_Field10(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 10);
        public string Party_Optional_Field11(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 11);
        public string Party_Optional_Field12(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 12);
        public string Party_Optional_Field13(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 13);
        public string Party_Optional_Field14(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 14);
        public string Party_Optional_Field15(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 15);
        public string Party_Optional_Field16(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 16);
        public string Party_Optional_Field17(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 17);
        public string Party_Optional_Field18(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 18);
        public string Party_Optional_Field19(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 19);
        public string Party_Optional_Field20(long TMPVCHCODE, long TMPSRNO) => PartyOptField(TMPVCHCODE, TMPSRNO, 20);
        /// <summary>
        /// V36 is an index into PayeeCategories, so a value outside its 12 entries prints "".
        /// </summary>
        public string Party_Payee_Catogery(long TMPVCHCODE, long TMPSRNO) => ListName(PayeeCategories, Party(TMPVCHCODE, TMPSRNO, "p.V36"));
        public string Party_Shipping_Add_Line(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T24|p.T25|p.T26|p.T27");
        public string Party_Shipping_City(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "@p.V21");
        public string Party_Shipping_State(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "@p.V22");
        public string Party_Shipping_Country(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "@p.V23");
        public string Party_Shipping_Mobile_Number(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T19");
        public string Party_Shipping_Tel_Number(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T28");
        // The main address's messenger number (the form's Whatsapp No., kept as its Fax).
        public string Party_SkypeID(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T9");
        /// <summary>
        /// V10 holds the code of a state master, and that master's V1 is printed padded to two
        /// digits by StateCode.
        /// </summary>
        public string Party_State_Code(long TMPVCHCODE, long TMPSRNO) => StateCode(Party(TMPVCHCODE, TMPSRNO, "(select s.V1 from master1 as s where s.code = p.V10)"));
        public string Party_Station_of_Delivery(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T13");
        public string Party_TINNo(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T7");
        public string Party_Transport(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T16");
        /// <summary>
        /// V11 indexes GlobalConstant.KP_DealerTypes through ListName, so an empty or out-of-range
        /// value prints "".
        /// </summary>
        public string Party_Type_of_Dealer_GST(long TMPVCHCODE, long TMPSRNO) => ListName(GlobalConstant.KP_DealerTypes, Party(TMPVCHCODE, TMPSRNO, "p.V11"));
        public string Party_Website(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T21");

        /// <summary>
        /// All Salesman fields describe the salesman of the voucher's first item line that names
        /// one, whatever row is printed.
        /// </summary>
        public string Salesman_Name(long TMPVCHCODE, long TMPSRNO) => Salesman(TMPVCHCODE, "m.Name");
        public string Salesman_Print_Name(long TMPVCHCODE, long TMPSRNO) => Salesman(TMPVCHCODE, "m.PrintName");
        public string Salesman_Alias(long TMPVCHCODE, long TMPSRNO) => Salesman(TMPVCHCODE, "m.Alias");
        public string Salesman_Add1(long TMPVCHCODE, long TMPSRNO) => Salesman(TMPVCHCODE, "m.T1");
        public string Salesman_Add2(long TMPVCHCODE, long TMPSRNO) => Salesman(TMPVCHCODE, "m.T2");
        public string Salesman_Add3(long TMPVCHCODE, long TMPSRNO) => Salesman(TMPVCHCODE, "m.T3");
        public string Salesman_Add4(long TMPVCHCODE, long TMPSRNO) => Salesman(TMPVCHCODE, "m.T4");
        public string Salesman_Email(long TMPVCHCODE, long TMPSRNO) => Salesman(TMPVCHCODE, "m.T5");
        public string Salesman_MobileNo(long TMPVCHCODE, long TMPSRNO) => Salesman(TMPVCHCODE, "m.T6");
        public string Salesman_TelNo(long TMPVCHCODE, long TMPSRNO) => Salesman(TMPVCHCODE, "m.T7");
        /// <summary>
        /// The stored V1 indexes a list whose length depends on the company's unit settings. With
        /// AltUnit off and SubUnit on, 3 gives "Per Sub Qty.". With both on, 3 gives "Per Alt Qty."
        /// and 4 gives "Per Sub Qty.".
        /// </summary>
        public string Salesman_Commission_Mode(long TMPVCHCODE, long TMPSRNO) => ListName(CommissionModes(), Salesman(TMPVCHCODE, "m.V1"));
        public string Salesman_Commission_Perc(long TMPVCHCODE, long TMPSRNO) => Salesman(TMPVCHCODE, "#m.V2");
    }
}
