Partial Module GlobalVariables
    ' The master name frmMasterF4List hands back to its caller (as Master_F3 carries an F3-created name).
    Public Master_F4List As String

    ' A party's vouchers of a type (sales 9 / challan 11) still to be packed: not cancelled and
    ' not marked Packed (Tran1.PackStatus 1; 2 is Semi Packed), the ones a packing list picks from.
    Public Function PendingPackVouchers(ByVal PartyCode As Long, ByVal Vchtype As Long) As ADODB.Recordset
        Return GlobalConstant.KP_Query("Select vchcode, VchNo, dated, amount, PackStatus From Tran1 where vchtype = ? and v1 = ? and (Cancelled is null or Cancelled = 0) and (PackStatus is null or PackStatus <> 1) order by dated, vchcode", 1, Vchtype, PartyCode)
    End Function

    ' True when the party has such a voucher to pack.
    Public Function PackPenVoucher(ByVal PartyCode As Long, ByVal Vchtype As Long) As Boolean
        Return Not PendingPackVouchers(PartyCode, Vchtype).EOF
    End Function
End Module
