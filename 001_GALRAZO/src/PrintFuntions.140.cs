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
        // 2 decimals, '@' a master code as that master's name, '%' a date.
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
                if (Text != "") Parts.Add(Text);
            }
            return string.Join(", ", Parts);
        }

        private static string Cols(string Columns) => string.Join(",", Columns.Split('|').Select(c => c.TrimStart('#', '@', '%')));

        private static string Head(long VchCode, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran1 as h left join master1 as p on p.code = h.v1 where h.vchcode = ?", 1, VchCode), 1, Columns);
        // The party of a voucher, or (row -1, a label printed from the account master) the account of that code itself.
        private static string Party(long Code, long SrNo, string Columns) => SrNo != -1 ? Head(Code, Columns) : PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from master1 as p where p.code = ?", 1, Code), 1, Columns);
        private static string Line(long VchCode, long SrNo, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran2 as t left join master1 as i on i.code = t.mastercode1 where t.vchcode = ? and t.trantype = 1 and t.srno = ?", 1, VchCode, SrNo), 1, Columns);
        private static string Lines(long VchCode, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran2 as t where t.vchcode = ? and t.trantype = 1", 1, VchCode), 1, Columns);
        private static string Sundry(long VchCode, long RecNo, string Columns) => PrintValue(GlobalConstant.KP_Query("select " + Cols(Columns) + " from tran2 as t left join master1 as s on s.code = t.mastercode1 where t.vchcode = ? and t.trantype = 2 order by t.srno", 1, VchCode), (int)RecNo, Columns);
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
        public string Item_Amount(long TMPVCHCODE, long TMPSRNO) => Line(TMPVCHCODE, TMPSRNO, "#t.V11");

        public string Item_Grand_Total(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V11)");
        public string Quantity_Grand_Total_Main_Unit(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V1)");
        public string Total_No_of_Items(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "count(*)");
        public string Taxable_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V45)");
        public string IGST_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V15)");
        public string CGST_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V16)");
        public string SGST_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V17)");
        public string GST_Value_Invoice(long TMPVCHCODE, long TMPSRNO) => Lines(TMPVCHCODE, "#sum(t.V15 + t.V16 + t.V17)");

        public string BS_Name(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "s.Name");
        public string BS_Print_Name(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "s.PrintName");
        public string BS_Alias(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "s.Alias");
        public string BS_Percentage(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "#t.V7");
        public string BS_Amount(long TMPVCHCODE, long TMPSRNO) => Sundry(TMPVCHCODE, TMPSRNO, "#abs(t.V3)");
    }
}
