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

        // Sign of a voucher's stock rows: inward positive; outward (sale, purchase return, delivery note, challan
        // out, stock transfer) and consumed lines (TranType 2: Tran2 TranType 1 rows from SrNo 1000 on) negative;
        // an unassemble, production the other way round, takes its item lines out and its consumed-grid lines in.
        internal static double MCBinSign(long VchType, double TranType)
        {
            if (VchType == GlobalConstant.UNASSEMBLE) return TranType == 2 ? 1 : -1;
            return VchType == GlobalConstant.SALE || VchType == GlobalConstant.PURCHASE_RETURN || VchType == GlobalConstant.MATERIAL_ISSUE || VchType == GlobalConstant.INTERNAL_CHALLAN_OUT || VchType == GlobalConstant.STOCK_TRANSFER || TranType == 2 ? -1 : 1;
        }

        // **Purpose            :Rebuilds a saved voucher's stock-location rows (MasterBinItem) from its item
        //                       lines (Tran2 TranType 1; from SrNo 1000 on the consumed lines, MCSrNo their SrNo)
        //                       where they disagree. A line keeps the bins its rows already hold at its
        //                       material centre (the bins chosen on the voucher's bin screen, which the save
        //                       posts first) when their main quantities add up to the line's main quantity
        //                       (with or without its free quantity); each bin then takes its share of the
        //                       line's quantities and net amount. Otherwise the line gets one row at its
        //                       centre's default bin, target bin the party's default bin. Quantities carry the
        //                       free quantity, signed by MCBinSign; amounts are the line's net amount. A stock
        //                       transfer line also gets its inward rows at the voucher's target centre (Tran1
        //                       v1), in each row's target bin (else that centre's default bin). A cancelled
        //                       voucher (Tran1 Cancelled) posts no rows. Rows dated other than the voucher (a
        //                       modified date) are rebuilt too. Gives True when the rows were rebuilt.
        public bool Regenrate_MCBin(long VchCode)
        {
            ADODB.Recordset H = GlobalConstant.KP_Query("Select vchtype, VchNo, dated, v1 From Tran1 where vchcode = ?", 1, VchCode);
            if (H.EOF) return false;
            long VchType = (long)RegenDbl(H, "vchtype");
            long Party = (long)RegenDbl(H, "v1");
            List<object[]> Rows = new List<object[]>();
            List<double[]> Posted = new List<double[]>();
            ADODB.Recordset P = GlobalConstant.KP_Query("Select MCSrNo, MasterCode, MasterCode1, MasterCode2, TargetBin, V1 From MasterBinItem where vchcode = ? order by MCSrNo, SrNo", 1, VchCode);
            for (; !P.EOF; P.MoveNext()) Posted.Add(new double[] { RegenDbl(P, "MCSrNo"), RegenDbl(P, "MasterCode"), RegenDbl(P, "MasterCode1"), RegenDbl(P, "MasterCode2"), RegenDbl(P, "TargetBin"), RegenDbl(P, "V1") });
            ADODB.Recordset L = GlobalConstant.KP_Query("Select * From Tran2 where vchcode = ? and TranType = 1 and not exists (Select vchcode From Tran1 where vchcode = ? and Cancelled <> 0) order by SrNo", 1, VchCode, VchCode);
            while (!L.EOF)
            {
                long MC = (long)RegenDbl(L, "Mastercode2");
                double MCSrNo = RegenDbl(L, "SrNo");
                double Sign = MCBinSign(VchType, MCSrNo > 1000 ? 2 : 1);
                double Amt = RegenDbl(L, "V11");
                double[] Qty = { RegenDbl(L, "V1") + RegenDbl(L, "V66"), RegenDbl(L, "V5") + RegenDbl(L, "V69"), RegenDbl(L, "V8") + RegenDbl(L, "V72") };
                List<double[]> Bins = Posted.FindAll(b => b[0] == MCSrNo && b[1] == RegenDbl(L, "Mastercode1") && b[2] == MC && b[3] != 0 && Sign * b[5] > 0);
                double Total = 0;
                foreach (double[] b in Bins) Total += System.Math.Abs(b[5]);
                if (Bins.Count == 0 || Total == 0 || (System.Math.Round(Total - Qty[0], 4) != 0 && System.Math.Round(Total - RegenDbl(L, "V1"), 4) != 0))
                {
                    Bins = new List<double[]> { new double[] { MCSrNo, 0, MC, GlobalConstant.C_MS.MasterMC2BinDefCode(MC), GlobalConstant.C_MS.MasterMC2BinDefCode(Party), 1 } };
                    Total = 1;
                }
                for (int Side = 1; Side <= (VchType == GlobalConstant.STOCK_TRANSFER && Party != 0 ? 2 : 1); Side++)
                {
                    for (int i = 0; i < Bins.Count; i++)
                    {
                        double Share = System.Math.Abs(Bins[i][5]) / Total, S = Side == 1 ? Sign : 1;
                        double Bin = Side == 1 ? Bins[i][3] : (Bins[i][4] != 0 ? Bins[i][4] : GlobalConstant.C_MS.MasterMC2BinDefCode(Party));
                        Rows.Add(new object[] { RegenDbl(L, "Mastercode1"), MCSrNo, (double)((Side - 1) * Bins.Count + i + 1), Side == 1 ? (double)MC : (double)Party, Bin, Bins[i][4], S * Qty[0] * Share, S * Qty[1] * Share, S * Qty[2] * Share, Amt * Share, Amt * Share, Amt * Share });
                    }
                }
                L.MoveNext();
            }
            string[] Cols = { "MasterCode", "MCSrNo", "SrNo", "MasterCode1", "MasterCode2", "TargetBin", "V1", "V2", "V3", "V4", "V5", "V6" };
            ADODB.Recordset B = GlobalConstant.KP_Query("Select Dated, " + string.Join(",", Cols) + " From MasterBinItem where vchcode = ? order by MCSrNo, SrNo", 1, VchCode);
            System.Text.StringBuilder Have = new System.Text.StringBuilder(), Want = new System.Text.StringBuilder();
            while (!B.EOF)
            {
                Have.Append(Conversions.ToString(B.Fields["Dated"].Value)).Append(';');
                foreach (string c in Cols) Have.Append(System.Math.Round(RegenDbl(B, c), 4)).Append(';');
                B.MoveNext();
            }
            foreach (object[] R in Rows)
            {
                Want.Append(Conversions.ToString(H.Fields["dated"].Value)).Append(';');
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
