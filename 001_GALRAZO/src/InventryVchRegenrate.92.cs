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

        private void RegenrateByType(long VchCode, string FormID)
        {
            ADODB.Recordset rs = GlobalConstant.KP_Query("Select v3 From Tran1 where vchcode = ?", 1, VchCode);
            // RegenrateGSTSummary reads the voucher's first item line, so a voucher with no line of an item master
            // (no GST summary rows to make) is left as it is.
            if (rs.EOF || GlobalConstant.KP_Query("Select vchcode From Tran2 where vchcode = ? and TranType = 1 and MasterCode1 In (Select Code From Master1 where MasterType = 6)", 1, VchCode).EOF) return;
            long TypeCode = GlobalConstant.KP_LongValue(Conversions.ToString(rs.Fields["v3"].Value is System.DBNull ? 0 : rs.Fields["v3"].Value));
            InventryVoucherUDT.udtMasterSaleType STypes = (InventryVoucherUDT.udtMasterSaleType)MasterRowIO.CopyByName(MasterConfig.LoadSaleTypeMaster(TypeCode), typeof(InventryVoucherUDT.udtMasterSaleType));
            StopRegenarateProcess = false;
            RegenrateGSTSummary(ref VchCode, ref STypes, FormID);
        }
    }
}
