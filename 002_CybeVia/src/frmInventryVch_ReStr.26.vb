' Grows the voucher's BSunInfo grid array to match the highest serial number stored for this form,
' and opens a report list filtered by the voucher code when the check-list label is clicked.
Imports ADODB
Imports System.Data.SqlClient
Imports GALRAZO.InventryVoucherUDT
Imports CybeVia.clsGrid
Imports GALRAZO.InventryMasterUDT
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    Private Sub InsertBSData()
        Dim rsBS1 As New ADODB.Recordset
        rsBS1.CursorLocation = CursorLocationEnum.adUseClient
        ' Single quotes in FormID are doubled for the literal; with no rows for this form, max
        ' returns NULL and the array keeps its size.
        rsBS1 = C_EQ.RunTmpSqlQueryReturn("SELECT max(srno) + 1 as cn from BSunInfo where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)

        While Not rsBS1.EOF
            If Not IsDBNull(rsBS1("cn").Value) Then
                ' A stored max srno of 4 gives cn 5, so the upper bound becomes 5 and existing
                ' entries survive.
                ReDim Preserve vchData.GridBSInfo(CInt(rsBS1("cn").Value))

            End If
            rsBS1.MoveNext()
        End While
        rsBS1.Close()
    End Sub


    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim f As New frmReportLst
        f.NewMasterType = "Vchodehistory"
        f.ReportFilters.Add(ModVchCode)
        f.ShowDialog(Me)
        ' Disposed once the modal dialog returns.
        f.Dispose()
    End Sub
End Class
