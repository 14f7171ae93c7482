using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
    public partial class PrintFuntions
    {
        // Voucher print fields read off the voucher as SaveInvVoucher stores it (InventryVoucherUDT
        // Tran1HeaderMap / Tran2ItemLayout): h its Tran1 header, p the party (h.v1), t an item line
        // (Tran2 TranType 1, TMPSRNO its SrNo) with i its item, b a bill sundry line (TranType 2, the
        // TMPSRNO-th in SrNo order) with s its sundry, c the company. A column list ("a|b") joins
        // the columns that are not empty with ", "; '#' before a column prints it as a number with
        // 2 decimals, '@' a master code as that master's name, '%' a date, '!' a time.
        private static string PrintValue(ADODB.Recordset Rs, int Skip, string Columns)
        {
            if (Rs == null || Rs.EOF) return "";
            for (int n = 1; n < Skip && !Rs.EOF; n++) Rs.MoveNext();
            if (Rs.EOF) return "";
            List<string> Parts = new List<string>();
            int f = 0;
            foreach (string Col in Columns.Split('|'))
            {
                object V = Rs.Fields[f++].Value;
                string Text = V == null || V == DBNull.Value ? "" : Conversions.ToString(V).Trim();
                if (Text != "" && Col[0] == '#') Text = NumToWords.KPCurrencyFormat(Conversions.ToDouble(V), 2);
                if (Text != "" && Col[0] == '@') Text = Conversions.ToDouble(V) == 0 ? "" : GlobalConstant.C_MS.MasterCode2Name(V);
                if (Text != "" && Col[0] == '%') Text = Strings.Format(Conversions.ToDate(V), "dd-MM-yyyy");
                if (Text != "" && Col[0] == '!') Text = Strings.Format(Conversions.ToDate(V), "hh:mm tt");
                if (Text != "") Parts.Add(Text);
            }
            return string.Join(", ", Parts);
        }

        private static string Cols(string Columns) => string.Join(",", Columns.Split('|').Select(c => c.TrimStart('#', '@', '%', '!')));

        private static string Head(long VchCode, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran1 as h left join master1 as p on p.code = h.v1 where h.vchcode = ?", 1, VchCode), 1, Columns);
        // The party of a voucher, or (row -1, a label printed from the account master) the account of that code itself.
        private static string Party(long Code, long SrNo, string Columns) => SrNo != -1 ? Head(Code, Columns) : PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from master1 as p where p.code = ?", 1, Code), 1, Columns);
        private static string Line(long VchCode, long SrNo, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran2 as t left join master1 as i on i.code = t.mastercode1 where t.vchcode = ? and t.trantype = 1 and t.srno = ?", 1, VchCode, SrNo), 1, Columns);
        private static string Lines(long VchCode, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran2 as t where t.vchcode = ? and t.trantype = 1", 1, VchCode), 1, Columns);
        private static string Sundry(long VchCode, long RecNo, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran2 as t left join master1 as s on s.code = t.mastercode1 where t.vchcode = ? and t.trantype = 2 order by t.srno", 1, VchCode), (int)RecNo, Columns);
        // An account line (Tran2 TranType 0, the TMPSRNO-th in SrNo order, Amount Dr positive as SaveAccVoucher and a
        // sale's postings write it) with its account a.
        private static string Account(long VchCode, long RecNo, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran2 as t left join master1 as a on a.code = t.mastercode1 where t.vchcode = ? and t.trantype = 0 order by t.srno", 1, VchCode), (int)RecNo, Columns);
        private static string Company(string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from CompanyInfo as c order by c.SrNo desc", 0), 1, Columns);

        // The line the print layout is working on; the layout sets it before the line's fields.
        public string NewCreate_SrNo(long TMPVCHCODE, long TMPSRNO) => TMPSRNO.ToString();

        public string Voucher_Number(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "h.VchNo");
        public string Voucher_Date(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "%h.dated");
        public string Vch_Series(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "@h.seriescode");
        public string Narration1(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "h.Narration1");
        public string Narration2(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "h.Narration2");
        public string Vouhcer_Type(long TMPVCHCODE, long TMPSRNO) => GlobalConstant.C_MS.Vchtype2LongName(Head(TMPVCHCODE, "h.vchtype"));
        public string Amount_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "#h.amount");
        public string Amount_Grand_Total_In_Words(long TMPVCHCODE, long TMPSRNO) => Amount_In_Words(TMPVCHCODE, TMPSRNO);

        public string Party_Name(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.Name");
        public string Party_Print_Name(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.PrintName");
        public string Party_Alias(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.Alias");
        public string Party_Add_Line(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T2|p.T3|p.T4|p.T5");
        public string Party_City(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "@p.V18");
        public string Party_State(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "@p.V10");
        public string Party_PIN_Code(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T71");
        public string Party_GSTNo(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T10");
        public string Party_IT_PAN(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T12");
        public string Party_Email(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T8");
        public string Party_Tel_Number(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T14");
        public string Party_Mobile_Number(long TMPVCHCODE, long TMPSRNO) => Party(TMPVCHCODE, TMPSRNO, "p.T18");

        public string Company_Name(long TMPVCHCODE, long TMPSRNO) => Company("c.Name");
        public string Company_Print_Name(long TMPVCHCODE, long TMPSRNO) => Company("c.PrintName");
        public string Company_Add_Line(long TMPVCHCODE, long TMPSRNO) => Company("c.Add1|c.Add2|c.Add3|c.Add4");
        public string Company_GST_Number(long TMPVCHCODE, long TMPSRNO) => Company("c.GSTIN");
        public string Company_State(long TMPVCHCODE, long TMPSRNO) => Company("c.State");
        public string Company_Tel_Number(long TMPVCHCODE, long TMPSRNO) => Company("c.TelNo");
        public string Company_Email(long TMPVCHCODE, long TMPSRNO) => Company("c.Email");
        public string Company_PAN(long TMPVCHCODE, long TMPSRNO) => Company("c.PAN");

        public string Item_SrNo(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "t.SrNo");
        // A label printed from the item master (item row -1) names the item itself, as ItemFirst reads it.
        public string Item_Name(long TMPVCHCODE, long TMPSRNO) => TMPSRNO == -1 ? ItemFirst(TMPVCHCODE, TMPSRNO, "name") : Line(TMPVCHCODE, TMPSRNO, "i.Name");
        public string Item_Print_Name(long TMPVCHCODE, long TMPSRNO) => TMPSRNO == -1 ? ItemFirst(TMPVCHCODE, TMPSRNO, "printname") : Line(TMPVCHCODE, TMPSRNO, "i.PrintName");
        public string Item_Alias(long TMPVCHCODE, long TMPSRNO) => TMPSRNO == -1 ? ItemFirst(TMPVCHCODE, TMPSRNO, "alias") : Line(TMPVCHCODE, TMPSRNO, "i.Alias");
        // The line's HSN code, else (a line that keeps none) its item's (Master1 T5, as the item master saves it).
        public string Item_HSN_Code(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "iif(t.T24 is null or t.T24 = '' or t.T24 = '0', i.T5, t.T24)");
        public string Item_Qty_Main_Unit(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V1");
        public string Item_Main_Unit(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "@t.V4");
        public string Item_Price(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V2");
        public string Item_Amount_Before_Tax(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V45");
        public string Item_IGST_Amount(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V15");
        public string Item_CGST_Amount(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V16");
        public string Item_SGST_Amount(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V17");
        public string IGST_Perc(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V12");
        public string CGST_Perc(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V13");
        public string SGST_UTGST_Perc(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V14");
        // The line's price per main unit after its discounts and markups (NetPriceMU).
        public string Nett_Price_Main_Unit(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V52");
        public string Item_Amount(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V11");

        public string Item_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V11)");
        public string Quantity_Grand_Total_Main_Unit(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V1)");
        // The main unit of the quantity total: the lines' unit where they share one.
        public string Unit_Total_Main(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "@iif(min(t.V4) = max(t.V4), min(t.V4), null)");
        public string Total_No_of_Items(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "count(*)");
        public string Taxable_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V45)");
        public string IGST_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V15)");
        public string CGST_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V16)");
        public string SGST_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V17)");
        public string GST_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V15 + t.V16 + t.V17)");

        public string Account_Name(long TMPVCHCODE, long TMPSRNO) => Account(TMPVCHCODE, TMPSRNO, "a.Name");
        public string Account_Debit_Amount(long TMPVCHCODE, long TMPSRNO) => Account(TMPVCHCODE, TMPSRNO, "#iif(t.Amount > 0, t.Amount, null)");
        public string Account_Credit_Amount(long TMPVCHCODE, long TMPSRNO) => Account(TMPVCHCODE, TMPSRNO, "#iif(t.Amount < 0, -t.Amount, null)");
        public string Debit_Amount_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "#(select sum(t.Amount) from tran2 as t where t.vchcode = h.vchcode and t.trantype = 0 and t.Amount > 0)");
        public string Credit_Amount_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "#(select -sum(t.Amount) from tran2 as t where t.vchcode = h.vchcode and t.trantype = 0 and t.Amount < 0)");

        public string BS_Name(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "s.Name");
        public string BS_Print_Name(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "s.PrintName");
        public string BS_Alias(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "s.Alias");
        public string BS_Percentage(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "#t.V7");
        public string BS_Amount(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "#abs(t.V3)");
        // "@" before the rate of a sundry fed at one.
        public string At_The_Rate(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "iif(t.V7 = 0, null, '@')");
        // The page a carried total goes on to and the one a brought total comes from (the page being printed, CurrentPrintPageNumber).
        public string Next_Page_No(long TMPVCHCODE, long TMPSRNO) => (GlobalConstant.C_CI.PrintPageNumber + 1).ToString();
        public string Previous_Page_No(long TMPVCHCODE, long TMPSRNO) => (GlobalConstant.C_CI.PrintPageNumber - 1).ToString();

        // The voucher's transport and e-way bill row r (VchTransport, as the transport dialog keeps it with the voucher).
        private static string TransportRow(long VchCode, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from VchTransport as r where r.vchcode = ?", 1, VchCode), 1, Columns);
        // The voucher's first item line; none for a label printed from the item master (row -1).
        private static string FirstLine(long VchCode, long SrNo, string Columns) => SrNo == -1 ? "" : PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran2 as t where t.vchcode = ? and t.trantype = 1 order by t.srno", 1, VchCode), 1, Columns);
        // The voucher's bill references of one method (MasterOpening, as the save writes them), joined with ", ".
        private static string Refs(long VchCode, string Method)
        {
            List<string> Parts = new List<string>();
            for (ADODB.Recordset Rs = GlobalConstant.KP_Query("select refno from MasterOpening where Vchcode = ? and method = ? order by SrNo", 1, VchCode, Method); !Rs.EOF; Rs.MoveNext()) Parts.Add(Convert.ToString(Rs.Fields[0].Value).Trim());
            return string.Join(", ", Parts);
        }
        // The voucher's creation entry in the check list (kept with Data Check List on): when and by whom it was made.
        private const string Created = " from CheckList as c where c.vchcode = h.vchcode and c.type = 2 and c.method = 1)";

        public string Creation_Date(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "%(select min(c.entrydate)" + Created);
        public string Creation_Time(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "!(select min(c.entrydate)" + Created);
        public string User_Name_Vch_Created(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "(select min(c.username)" + Created);
        // The due date of the party's bill reference, else the voucher date plus the party's credit days (purchase or sale).
        public string Due_Date(long TMPVCHCODE, long TMPSRNO)
        {
            string Due = Head(TMPVCHCODE, "%(select min(o.duedate) from MasterOpening as o where o.Vchcode = h.vchcode and o.MasterCode = h.v1)");
            ADODB.Recordset Rs = GlobalConstant.KP_Query("select h.dated, iif(h.vchtype = 2, p.V3, p.V4) from tran1 as h left join master1 as p on p.code = h.v1 where h.vchcode = ?", 1, TMPVCHCODE);
            if (Due != "" || Rs.EOF || Conversion.Val(Convert.ToString(Rs.Fields[1].Value)) == 0) return Due;
            return Strings.Format(Conversions.ToDate(Rs.Fields[0].Value).AddDays(Conversion.Val(Convert.ToString(Rs.Fields[1].Value))), "dd-MM-yyyy");
        }
        public string Transport(long TMPVCHCODE, long TMPSRNO) => TransportRow(TMPVCHCODE, "r.Transport");
        public string GR_No(long TMPVCHCODE, long TMPSRNO) => TransportRow(TMPVCHCODE, "r.GRNo");
        public string GR_Date(long TMPVCHCODE, long TMPSRNO) => TransportRow(TMPVCHCODE, "%r.Dated");
        public string Station_of_Transport(long TMPVCHCODE, long TMPSRNO) => TransportRow(TMPVCHCODE, "r.Station");
        public string E_Way_BillNo(long TMPVCHCODE, long TMPSRNO) => TransportRow(TMPVCHCODE, "r.EWayBillNo");
        public string E_Way_BillDate(long TMPVCHCODE, long TMPSRNO) => TransportRow(TMPVCHCODE, "%iif(r.EWayBillNo > '', r.EWayBillDate, null)");
        // The state the sale's GST is worked out for: its party's, as the GST summary takes it.
        public string Place_Of_Supply(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "@p.V10");
        public string Printing_Date(long TMPVCHCODE, long TMPSRNO) => Strings.Format(DateAndTime.Now, "dd-MM-yyyy");
        public string Printing_Time(long TMPVCHCODE, long TMPSRNO) => Strings.Format(DateAndTime.Now, "hh:mm tt");
        public string Sale_Purchase_Type(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "@h.v3");
        // The heading and description of the voucher's sale / purchase type (its master's T9 and T8).
        public string Invoice_Heading(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "(select st.T9 from master1 as st where st.code = h.v3)");
        public string Invoice_Description(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "(select st.T8 from master1 as st where st.code = h.v3)");
        // The first copy title of the print format set for the voucher's series (Series Configuration, SeriesConfig V6).
        public string Invoice_Copy_Type(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "(select f.T1 from SeriesConfig as sc, master1 as f where sc.code = h.seriescode and f.code = sc.V6)");
        // Stock is updated on the voucher date unless the voucher keeps a date of its own for it.
        public string Stock_Updation_Date(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "%iif(h.StkUpdateDated is null, h.dated, h.StkUpdateDated)");
        // A foreign currency voucher's currency (v23: its master's Name is the symbol, PrintName the string) and the lines' rate.
        public string Transaction_Currency(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "(select cu.PrintName from master1 as cu where cu.code = h.v23)");
        public string Transaction_Currency_Symbol(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "@h.v23");
        public string Transaction_Currency_Con_Factor(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "#iif(h.v23 = 0, null, (select max(t.V108) from tran2 as t where t.vchcode = h.vchcode and t.trantype = 1))");
        public string Vch_Opt_Field1(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "(select max(o.OP1) from VchOtherInfo as o where o.vchcode = h.vchcode)");
        public string Bill_By_Bill_ReferanceNo(long TMPVCHCODE, long TMPSRNO) => Head(TMPVCHCODE, "(select min(o.refno) from MasterOpening as o where o.Vchcode = h.vchcode and o.MasterCode = h.v1)");
        public string Bill_Refernces_Continuous_New(long TMPVCHCODE, long TMPSRNO) => Refs(TMPVCHCODE, "New Ref.");
        public string Bill_Refernces_Continuous_Adjusted(long TMPVCHCODE, long TMPSRNO) => Refs(TMPVCHCODE, "Adj. Ref.");
        // The salesmen's commission on the lines (SalemanAmt1-3).
        public string Commission_Amount(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V93 + t.V94 + t.V95)");
        // Kept nowhere with an inventory voucher (no save writes them), so they print empty: the signed-in user (the
        // library is not told it), who approved or audited it, its notes and an original purchase bill.
        public string User_Name_Current(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Approved_By(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Audited_By(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Notes1(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Notes2(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Notes3(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Notes4(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Notes5(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Notes6(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Notes7(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Notes8(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Notes9(long TMPVCHCODE, long TMPSRNO) => "";
        public string Vch_Notes10(long TMPVCHCODE, long TMPSRNO) => "";
        public string Org_Purchase_BillNo(long TMPVCHCODE, long TMPSRNO) => "";
        public string Org_Purchase_BillDate(long TMPVCHCODE, long TMPSRNO) => "";
        // Nor a work order line's wastage, working area, worker or machine.
        public string Voucher_Item_Wastage(long TMPVCHCODE, long TMPSRNO) => "";
        public string Voucher_Item_WorkingArea(long TMPVCHCODE, long TMPSRNO) => "";
        public string Voucher_Item_Worker(long TMPVCHCODE, long TMPSRNO) => "";
        public string Voucher_Item_Machine(long TMPVCHCODE, long TMPSRNO) => "";

        public string Amount_Grand_Total_In_Words_Line1(long TMPVCHCODE, long TMPSRNO, long TempChar = 300) => Amount_In_Words_Line1(TMPVCHCODE, TMPSRNO, TempChar);
        public string Cess_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V58)");
        public string Additional_Cess_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V60)");
        public string Quantity_Grand_Total_Alt_Unit(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V5)");
        public string Quantity_Grand_Total_Sub_Unit(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V8)");
        public string Total_No_of_Unique_Items(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "count(distinct t.mastercode1)");
        // The lines' discount and markup amounts (DisAmt1-5, Markamt1-5), the columns Discount1-5 and Multiple_Markup5 total.
        public string Multiple_Disc1_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V33)");
        public string Multiple_Disc2_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V34)");
        public string Multiple_Disc3_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V35)");
        public string Multiple_Disc4_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V36)");
        public string Multiple_Disc5_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V37)");
        public string Multiple_Markup1_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V38)");
        public string Multiple_Markup2_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V39)");
        public string Multiple_Markup3_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V40)");
        public string Multiple_Markup4_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V41)");
        public string Multiple_Markup_Amt_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V38 + t.V39 + t.V40 + t.V41 + t.V42)");

        // How the sundry was fed (BSFedAs: % of the amount, per main / alt / sub unit), as the voucher's sundry grid shows it.
        public string BS_Basis(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "iif(t.V13 = 3, '%', iif(t.V13 = 1, '/MU', iif(t.V13 = 2, '/AU', iif(t.V13 = 5, '/SU', ''))))");
        public string BS_CalculatedOn(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "#t.V6");
        // The bill's total after this sundry: the items and the sundries up to it.
        public string BS_SubTotal(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "#(select sum(u.V11) from tran2 as u where u.vchcode = t.vchcode and u.trantype = 1) + (select sum(u.V3) from tran2 as u where u.vchcode = t.vchcode and u.trantype = 2 and u.srno <= t.srno)");
        public string BS_Type_Add_Less(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "iif(t.V3 < 0, 'Less', 'Add')");
        // The voucher keeps no narration of a sundry line.
        public string BS_Narration(long TMPVCHCODE, long TMPSRNO) => "";

        public string Item_Amount_First(long TMPVCHCODE, long TMPSRNO) => FirstLine(TMPVCHCODE, TMPSRNO, "#t.V11");
        public string Item_Price_First(long TMPVCHCODE, long TMPSRNO) => FirstLine(TMPVCHCODE, TMPSRNO, "#t.V2");
        public string Item_Qty_Main_Unit_First(long TMPVCHCODE, long TMPSRNO) => FirstLine(TMPVCHCODE, TMPSRNO, "#t.V1");
        public string Item_Qty_Alt_Unit_First(long TMPVCHCODE, long TMPSRNO) => FirstLine(TMPVCHCODE, TMPSRNO, "#t.V5");
        public string Item_Qty_Sub_Unit_First(long TMPVCHCODE, long TMPSRNO) => FirstLine(TMPVCHCODE, TMPSRNO, "#t.V8");
        public string Item_Group_First(long TMPVCHCODE, long TMPSRNO) => GlobalConstant.C_MS.MasterCode2Name(ItemFirst(TMPVCHCODE, TMPSRNO, "parentgrp"));
        public string Item_Group_Alias_First(long TMPVCHCODE, long TMPSRNO) => GlobalConstant.C_MS.MasterCode2Alias(ItemFirst(TMPVCHCODE, TMPSRNO, "parentgrp"));
        // The item's optional fields (Master1 T51-T54, as Item_Opt_Field1-4 read them).
        public string Item_Opt_Field1_First(long TMPVCHCODE, long TMPSRNO) => ItemFirst(TMPVCHCODE, TMPSRNO, "t51");
        public string Item_Opt_Field2_First(long TMPVCHCODE, long TMPSRNO) => ItemFirst(TMPVCHCODE, TMPSRNO, "t52");
        public string Item_Opt_Field3_First(long TMPVCHCODE, long TMPSRNO) => ItemFirst(TMPVCHCODE, TMPSRNO, "t53");
        public string Item_Opt_Field4_First(long TMPVCHCODE, long TMPSRNO) => ItemFirst(TMPVCHCODE, TMPSRNO, "t54");

        public string Company_Short_Name(long TMPVCHCODE, long TMPSRNO) => Company("c.ShortName");
        public string Company_Country(long TMPVCHCODE, long TMPSRNO) => Company("c.Country");
        public string Company_CIN(long TMPVCHCODE, long TMPSRNO) => Company("c.CIN");
        public string Company_TAN_Number(long TMPVCHCODE, long TMPSRNO) => Company("c.TANNo");
        public string Company_TDS_Circle(long TMPVCHCODE, long TMPSRNO) => Company("c.TDSCircle");
        public string Company_Payer_Catogery(long TMPVCHCODE, long TMPSRNO) => Company("c.PayCategory");
        public string Company_Type_of_Dealer(long TMPVCHCODE, long TMPSRNO) => Company("c.TypeDealer");
        public string Company_Currency_Symbol(long TMPVCHCODE, long TMPSRNO) => Company("c.CurrSymbol");
        public string Company_Currency_String(long TMPVCHCODE, long TMPSRNO) => Company("c.CurrString");
        public string Company_Currency_Sub_String(long TMPVCHCODE, long TMPSRNO) => Company("c.CurrSubString");
        public string Company_Currency_Font(long TMPVCHCODE, long TMPSRNO) => Company("c.CurrFont");
        public string Company_Currency_Char(long TMPVCHCODE, long TMPSRNO) => Company("c.CurrChar");
        // Create Company's Mobile No. box is kept as TelNo.
        public string Company_Mobile_Number(long TMPVCHCODE, long TMPSRNO) => Company("c.TelNo");
        // Create Company keeps no drug licence numbers.
        public string Company_DL_Number(long TMPVCHCODE, long TMPSRNO) => "";
        public string Company_DL_Number_2(long TMPVCHCODE, long TMPSRNO) => "";
    }
}
