using System.Collections.Generic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
    public partial class InventryVchRegenrate
    {
        private static double RegenDbl(ADODB.Recordset rs, string Col)
        {
            object Value = rs.Fields[Col].Value;
            return Value == null || Value is System.DBNull ? 0 : Conversions.ToDouble(Value);
        }

        // **Purpose            :Rebuilds a saved voucher's stock-location rows (MasterBinItem) from its item
        //                       lines (Tran2: TranType 1, and TranType 2 the consumed lines, MCSrNo 1000 on)
        //                       where they disagree. Each line gives a row at its material centre and that
        //                       centre's default bin, target bin the party's default bin, as the voucher
        //                       forms write VchBinItem: quantities with the free quantity, inward positive,
        //                       outward (sale, purchase return, delivery note, challan out, consumed,
        //                       transferred out) negative, amounts the line's net amount. A stock transfer
        //                       line also gets its inward row at the voucher's target centre (Tran1 v1).
        //                       Gives True when the rows were rebuilt.
        public bool Regenrate_MCBin(long VchCode)
        {
            ADODB.Recordset H = GlobalConstant.KP_Query("Select vchtype, VchNo, dated, v1 From Tran1 where vchcode = ?", 1, VchCode);
            if (H.EOF) return false;
            long VchType = (long)RegenDbl(H, "vchtype");
            long Party = (long)RegenDbl(H, "v1");
            bool Outward = VchType == GlobalConstant.SALE || VchType == GlobalConstant.PURCHASE_RETURN || VchType == GlobalConstant.MATERIAL_ISSUE || VchType == 40 || VchType == GlobalConstant.STOCK_TRANSFER;
            List<object[]> Rows = new List<object[]>();
            ADODB.Recordset L = GlobalConstant.KP_Query("Select * From Tran2 where vchcode = ? and TranType in (1,2) order by TranType, SrNo", 1, VchCode);
            while (!L.EOF)
            {
                long MC = (long)RegenDbl(L, "Mastercode2");
                double Sign = Outward || RegenDbl(L, "TranType") == 2 ? -1 : 1;
                double MCSrNo = RegenDbl(L, "SrNo") + (RegenDbl(L, "TranType") == 2 ? 1000 : 0);
                double Amt = RegenDbl(L, "V11");
                double[] Qty = { RegenDbl(L, "V1") + RegenDbl(L, "V66"), RegenDbl(L, "V5") + RegenDbl(L, "V69"), RegenDbl(L, "V8") + RegenDbl(L, "V72") };
                Rows.Add(new object[] { RegenDbl(L, "Mastercode1"), MCSrNo, 1.0, (double)MC, (double)GlobalConstant.C_MS.MasterMC2BinDefCode(MC), (double)GlobalConstant.C_MS.MasterMC2BinDefCode(Party), Sign * Qty[0], Sign * Qty[1], Sign * Qty[2], Amt, Amt, Amt });
                if (VchType == GlobalConstant.STOCK_TRANSFER && Party != 0)
                {
                    Rows.Add(new object[] { RegenDbl(L, "Mastercode1"), MCSrNo, 2.0, (double)Party, (double)GlobalConstant.C_MS.MasterMC2BinDefCode(Party), (double)GlobalConstant.C_MS.MasterMC2BinDefCode(Party), Qty[0], Qty[1], Qty[2], Amt, Amt, Amt });
                }
                L.MoveNext();
            }
            string[] Cols = { "MasterCode", "MCSrNo", "SrNo", "MasterCode1", "MasterCode2", "TargetBin", "V1", "V2", "V3", "V4", "V5", "V6" };
            ADODB.Recordset B = GlobalConstant.KP_Query("Select " + string.Join(",", Cols) + " From MasterBinItem where vchcode = ? order by MCSrNo, SrNo", 1, VchCode);
            System.Text.StringBuilder Have = new System.Text.StringBuilder(), Want = new System.Text.StringBuilder();
            while (!B.EOF)
            {
                foreach (string c in Cols) Have.Append(System.Math.Round(RegenDbl(B, c), 4)).Append(';');
                B.MoveNext();
            }
            foreach (object[] R in Rows)
            {
                foreach (object v in R) Want.Append(System.Math.Round((double)v, 4)).Append(';');
            }
            if (Have.ToString() == Want.ToString()) return false;
            GlobalConstant.KP_Query("Delete From MasterBinItem where vchcode = ?", 1, VchCode);
            foreach (object[] R in Rows)
            {
                List<object> Values = new List<object> { VchCode, VchType, Conversions.ToString(H.Fields["VchNo"].Value is System.DBNull ? "" : H.Fields["VchNo"].Value), H.Fields["dated"].Value };
                Values.AddRange(R);
                GlobalConstant.KP_Query("Insert into MasterBinItem (vchcode,vchtype,VchNo,Dated," + string.Join(",", Cols) + ",BranchCode,Rectype) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,0,0)", 1, Values.ToArray());
            }
            return true;
        }
    }
}
