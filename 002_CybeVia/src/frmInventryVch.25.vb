' Resizes the voucher's grid array from the serial numbers saved for this form, and shows a
' history report for the voucher code when the label is clicked.
Imports GALRAZO.FIFOvarchar
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.FormControlUDT
Imports GALRAZO.BasicSaleVoucherUDT
Imports GALRAZO.Global_Module
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub InsertBSData()
        Dim rs As New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Doubling quotes keeps FormID a valid SQL string literal.
        rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT max(srno) + 1 as cn from BSunInfo where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
        Do Until rs.EOF
            ' NULL means this FormID has no rows, so the array stays unchanged; a max srno of 4
            ' gives cn 5, so the upper bound becomes 5.
            If IsDBNull(rs.Fields("cn").Value) = False Then
                ReDim Preserve vchData.GridBSInfo(CInt(rs.Fields("cn").Value))
            End If
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim frm As New frmReportLst
        frm.NewMasterType = "Vchodehistory"
        frm.ReportFilters.Add(ModVchCode)
        ' Dispose runs only after the modal report closes.
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

End Class
