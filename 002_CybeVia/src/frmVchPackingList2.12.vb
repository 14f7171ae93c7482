Imports CybeVia.GlobalConstant
Imports CybeVia.NewGlobalConstant

Partial Public Class frmVchPackingList2
    Inherits System.Windows.Forms.Form

    Partial Friend Class el
        Public fru As Progress(Of Integer)
        Public frv As frmVchPackingList2

        Public Sub frw()
            ' The packing status is written only after SaveInvVoucher returns, and it goes to the
            ' pending voucher PenVchcode rather than the voucher just saved.
            SaveAfterVchcode = frv.SaveData.SaveInvVoucher(frv.vchData, frv.InventryVchtype, fru, frv.vchData.VchCode, frv.FormID, CompanyInfoIxdatix.BooksFrom_Roman, False, False)
            C_EQ.RunSqlQueryExecute("UPDATE tran1 SET  PackStatus = " & frv.vchData.PackStatus & " where vchcode = " & frv.PenVchcode, 1, 0, "")
        End Sub
    End Class

End Class
