' Saves the packing-list voucher through SaveInvVoucher, keeping the returned code in
' SaveAfterVchcode, then copies the voucher's PackStatus onto the tran1 row for PenVchcode; Owner
' must be set first.
Imports CybeVia.GlobalConstant
Imports CybeVia.NewGlobalConstant

Partial Public Class frmVchPackingList2
    Inherits System.Windows.Forms.Form

    Partial Friend Class VoucherSaver
        Public Reporter As Progress(Of Integer)
        Public Owner As frmVchPackingList2

        Public Sub Save()
            SaveAfterVchcode = Owner.SaveData.SaveInvVoucher(Owner.vchData, Owner.InventryVchtype, Reporter, Owner.vchData.VchCode, Owner.FormID, CompanyInfoIxdatix.BooksFrom_Roman, False, False)
            ' This runs only after SaveInvVoucher has returned.
            C_EQ.RunSqlQueryExecute("UPDATE tran1 SET  PackStatus = " & Owner.vchData.PackStatus & " where vchcode = " & Owner.PenVchcode, 1, 0, "")
        End Sub
    End Class

End Class
