using System;

namespace GALRAZO
{
    public partial class PrintFuntions
    {
        // A column of the item a print field names: the item of the voucher's first item line
        // (Tran2 TranType 1, lowest SrNo), or, for a label printed from the item master (the
        // label print passes item row -1), the item whose code is given.
        private static string ItemFirst(long TMPVCHCODE, long TMPSRNO, string Column)
        {
            ADODB.Recordset Rs = TMPSRNO == -1
                ? GlobalConstant.KP_Query("select " + Column + " from master1 where code = ?", 1, TMPVCHCODE)
                : GlobalConstant.KP_Query("select m." + Column + " from master1 as m, tran2 as t where m.code = t.mastercode1 and t.trantype = 1 and t.vchcode = ? order by t.srno", 1, TMPVCHCODE);
            return (Rs == null || Rs.EOF || Rs.Fields[0].Value == DBNull.Value) ? "" : Convert.ToString(Rs.Fields[0].Value);
        }

        public string Item_Name_First(long TMPVCHCODE, long TMPSRNO) => ItemFirst(TMPVCHCODE, TMPSRNO, "name");
        public string Item_Alias_First(long TMPVCHCODE, long TMPSRNO) => ItemFirst(TMPVCHCODE, TMPSRNO, "alias");
        public string Item_Print_Name_First(long TMPVCHCODE, long TMPSRNO) => ItemFirst(TMPVCHCODE, TMPSRNO, "printname");
    }
}
