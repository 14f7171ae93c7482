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
    ''' KeyPreview is on. Quit, save, print, delete and cancel keys run the KpBackScreen1_ShortCutId
    ''' branch whose caption names the key, as the other voucher forms bind them; Alt+X follows the
    ''' Cancel/Activate caption that lbl_Short26 shows.
    ''' </summary>
    Private Sub frmInventryVch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Caption As String = ""
        ' Escape on the open parameter stock list closes the list and its editor only.
        If e.KeyCode = Keys.Escape And RefListParaAdjust.Visible Then RefListParaAdjust.Visible = False : txtParaAdjust.Visible = False : KpGridW1.Focus() : e.SuppressKeyPress = True : Exit Sub
        ' Escape on another list or editor opened over a grid's cell goes on to that box's own Escape handling.
        If e.KeyCode = Keys.Escape AndAlso ActiveControl IsNot Nothing AndAlso Array.Exists({KpGridW1, KpGridW2, KpGridConsumed}, Function(G) G.Visible And G IsNot ActiveControl And G.Bounds.Contains(ActiveControl.Location)) Then Exit Sub
        If e.KeyCode = Keys.Escape Then Caption = "Esc. - Quit"
        If e.KeyCode = Keys.F2 Then Caption = "F2 - Save"
        If e.Alt And e.KeyCode = Keys.P And ModVchCode > 0 Then Caption = "Alt. P - Print"
        If (e.Alt And e.KeyCode = Keys.D Or e.KeyCode = Keys.F8) And ModVchCode > 0 Then Caption = "Alt. D - Delete"
        If e.Alt And e.KeyCode = Keys.X And ModVchCode > 0 Then Caption = KpBackScreen1.lbl_Short26.Text
        If Caption = "" Then Exit Sub
        ' The key's character goes no further (Alt+P's "p" into the print dialog's first box).
        e.SuppressKeyPress = True
        KpBackScreen1_ShortCutId(New Label With {.Text = Caption}, e)
    End Sub

#If False Then
    ''' <summary>
    ''' Both loaders run on thread-pool threads, so they must not touch form controls directly.
    ''' The returned task completes when both finish.
    ''' </summary>
    Private Function FormLoad_Task() As Task
        Dim t1 = Task.Run(Sub() FormLoad_TaskA())
        Dim t2 = Task.Run(Sub() FormLoad_TaskB())
        Dim tList As Task() = New Task() {t1, t2}
        Return Task.WhenAll(tList)
    End Function
#End If

    ''' <summary>
    ''' Lays the form out like the other voucher screens and builds it from its pieces:
    ''' FormLoad_TaskA loads VchSer and the header lists, the two grids get their tmpGrdIndex and
    ''' tmpBSGrdIndex columns before gridcon, SetGrid and SetGrid2 place them, and a stock journal
    ''' (type 8), a production (type 6) and an unassemble (type 7) also get their consumed-item grid.
    ''' </summary>
    Private Sub frmInventryVch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormID = FormUniqueID()
        ' A new voucher is in the home currency (rate 1), whatever rate an earlier voucher left; a reopened one keeps it.
        If ModVchCode = 0 Then GlobalConstant.tmpCurrencyConRate = 1
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short22.Text = "Alt. P - Print"
        KpBackScreen1.lbl_Short25.Text = "Alt. D - Delete"
        KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
        KpBackScreen1.lbl_Short27.Text = "List"
        FormLoad_TaskA()
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        KpGridW2.Grid.ColumnCount = tmpBSGrdIndex
        gridcon()
        SetGrid()
        SetGrid2()
        If InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 7 Then
            gridcon3StkJrnl()
            SetGrid3StkJrnl()
        End If
    End Sub
End Class
