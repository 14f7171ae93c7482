using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
    public partial class InventryVchRegenrate
    {
        // **Purpose            :Rebuilds what a saved sales voucher derives from its lines (its GSTSummary
        //                       rows, by the voucher's sale type, Tran1.v3) after its header or settlement
        //                       changed. SeriesCode and the flags the caller passes do not change the rebuild.
        public void Regenrate_SaleType(long VchCode, long SeriesCode, bool Flag1, object Progress, string FormID, bool Flag2)
        {
            RegenrateByType(VchCode, FormID);
        }

        // **Purpose            :As Regenrate_SaleType, for a purchase voucher (its purchase type)
        public void Regenrate_PurchType(long VchCode, long SeriesCode, bool Flag1, object Progress, string FormID, bool Flag2)
        {
            RegenrateByType(VchCode, FormID);
        }

        // **Purpose            :Recalculates a saved sale/purchase voucher's item tax amounts (Tran2 v61, with v45 and
        //                       v3) from its lines' tax and cess amounts, by the voucher's type, as the first step of
        //                       its GST-summary rebuild does; its GSTSummary rows stay as they are.
        public void Regenrate_ItemTaxAmt(long VchCode)
        {
            RegenrateByType(VchCode, "", true);
        }

        private void RegenrateByType(long VchCode, string FormID, bool ItemTaxOnly = false)
        {
            ADODB.Recordset rs = GlobalConstant.KP_Query("Select v3 From Tran1 where vchcode = ?", 1, VchCode);
            // RegenrateGSTSummary reads the voucher's first item line, so a voucher with no line of an item master
            // (no GST summary rows to make) is left as it is.
            if (rs.EOF || GlobalConstant.KP_Query("Select vchcode From Tran2 where vchcode = ? and TranType = 1 and MasterCode1 In (Select Code From Master1 where MasterType = 6)", 1, VchCode).EOF) return;
            long TypeCode = GlobalConstant.KP_LongValue(Conversions.ToString(rs.Fields["v3"].Value is System.DBNull ? 0 : rs.Fields["v3"].Value));
            InventryVoucherUDT.udtMasterSaleType STypes = (InventryVoucherUDT.udtMasterSaleType)MasterRowIO.CopyByName(MasterConfig.LoadSaleTypeMaster(TypeCode), typeof(InventryVoucherUDT.udtMasterSaleType));
            StopRegenarateProcess = false;
            if (ItemTaxOnly) RegenrateItemTaxAmt(VchCode, STypes);
            else RegenrateGSTSummary(ref VchCode, ref STypes, FormID);
        }

        // Recomputes v61, v45 and v3 on the item lines (trantype 1), the first step of RegenrateGSTSummary.
        // Every later branch of the rebuild reads these columns.
        // v45 and v3 always become v11 minus the line's tax and cess parts (v49, v50, v51,
        // v58, v60). In tax-inclusive line mode, v61 gets that same net value. In every other
        // case v61 holds the tax total itself. Example with v11 = 118 and taxes 9 + 9:
        // inclusive gives v61 = 100, otherwise v61 = 18, and v45 = 100 either way.
        private void RegenrateItemTaxAmt(long Vchcode, InventryVoucherUDT.udtMasterSaleType STypes)
        {
            int QType = 1, Refresh = 0;
            string Err = "";
            string V61 = STypes.TaxType == 2 && STypes.TaxInclu ? "v11-(v49+v50+v51+v58+v60)" : "v49+v50+v51+v58+v60";
            string QryString = "update tran2 set v61 = " + V61 + ",v45 = v11-(v49+v50+v51+v58+v60),v3 = v11-(v49+v50+v51+v58+v60) where   trantype = 1 and vchcode = " + Conversions.ToString(Vchcode) + " ";
            GlobalConstant.C_EQ.RunSqlQueryExecute(ref QryString, ref QType, ref Refresh, ref Err);
        }
    }
}
