Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Threading.Tasks


Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub loadGridChanges(GridRowIndex As Integer, GridColIndex As Integer, Optional ByRef editBSun As Boolean = False)
        ' Any runtime error jumps straight to the end, silently skipping the remaining price, grid
        ' and sundry steps.
        On Error GoTo err_Renamed

        ' Each price is set only when its quantity is above zero, so a zero, blank or negative
        ' quantity leaves the old price and avoids dividing by zero. For example, a net amount of
        ' 1000 over a main quantity of 4 gives 250.
        If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) > 0 Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 2)
        If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) > 0 Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 2)
        If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) > 0 Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 2)

        InsertGridChanges(GridRowIndex, GridColIndex, 0)
        If editBSun = True Then
            BSundry_EditCalculate(0, 0, True)
        End If
err_Renamed:
    End Sub
    Private Sub frmInventryVch_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' This branch runs only while the IGST label is hidden. When it is already showing,
        ' nothing changes.
        If txtSaleType.Visible = True And lblTotalsIGST.Visible = False Then
            LoadListGstDetails()
            TaxList.Visible = True : lblTotalTaxSummary.Visible = True : lblTotals.Text = "Totals" : Me.KpBackScreen1.lbl_Short21.Visible = True
            ' Nepali companies get no SGST row.
            If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany = True Then lblTotalsSGST.Visible = False
        ElseIf txtSaleType.Visible = False Then
            Me.KpBackScreen1.lbl_Short21.Visible = False : cmdTaxF4.Visible = False : TaxList.Visible = False : lblTotalsSGST.Visible = False : lblTotalsIGST.Visible = False : lblTotalTaxSummary.Visible = False : lblTotals.Text = "N.A"
        End If
    End Sub


    ''' <summary>
    ''' Both loaders run on thread-pool threads, so they must not touch form controls directly.
    ''' WaitAll blocks the caller until both finish.
    ''' </summary>
    Private Function FormLoad_Task() As Task
        Dim t1 = Task.Run(Sub() FormLoad_TaskA())
        Dim t2 = Task.Run(Sub() FormLoad_TaskB())
        Dim tList As Task() = New Task() {t1, t2}
        Task.WaitAll(tList)
    End Function
End Class
