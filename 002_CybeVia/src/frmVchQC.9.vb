Partial Public Class frmVchQC
    ' Lays out the QC grid (as frmVchQC_Parameter does) and reads the voucher back through Modify_vch.
    Private Sub frmVchQC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormID = GlobalConstant.FormUniqueID()
        VchSer = GlobalConstant.C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")
        Dim Caps() As String = {"Item", "Recd. Qty. (MU)", "Main Unit", "Recd. Qty. (AU)", "Alt Unit", "Recd. Qty. (SU)", "Sub Unit", "ConFAU", "ConFSU", "ConFTypeAU", "ConFTypeSU", _
            "Short Qty. (MU)", "Short Qty. (AU)", "Short Qty. (SU)", "Rejected Qty. (MU)", "Rejected Qty. (AU)", "Rejected Qty. (SU)", "ReWork Qty. (MU)", "ReWork Qty. (AU)", "ReWork Qty. (SU)", _
            "Accepted Qty. (MU)", "Accepted Qty. (AU)", "Accepted Qty. (SU)", "ItemCode", "MainUnitCode", "AltUnitCode", "SubUnitCode", _
            "DesShort1", "DesShort2", "DesReject1", "DesReject2", "DesReWork1", "DesReWork2", "DesAccept1", "DesAccept2"}
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        For i As Integer = 0 To tmpGrdIndex - 1
            KpGridW1.Grid.Columns(i).Name = Caps(i)
            KpGridW1.Grid.Columns(i).Visible = (i = GrdTag_Item Or i = GrdTag_MainQty Or i = GrdTag_AltQty Or i = GrdTag_SubQty Or (i >= GrdTag_MainShort And i <= GrdTag_SubAccepted))
            If i > GrdTag_Item Then KpGridW1.Grid.Columns(i).Width = 75 : KpGridW1.Grid.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        KpGridW1.Grid.Columns(GrdTag_Item).Width = 200
        ' QCType 0 shows short and rejected columns, 1 short only, 2 rejected only.
        Dim QCType As Double = GlobalConstant.ConfInventoryVij.udtInvQCModuleDet.QCType
        For i As Integer = 0 To 2
            KpGridW1.Grid.Columns(GrdTag_MainShort + i).Visible = (QCType <> 2)
            KpGridW1.Grid.Columns(GrdTag_MainRejected + i).Visible = (QCType <> 1)
        Next
        If GlobalConstant.ConfInventoryVij.AltUnit = 0 Then
            For Each c As Integer In {GrdTag_AltQty, GrdTag_AltShort, GrdTag_AltRejected, GrdTag_AltReWork, GrdTag_AltAccepted} : KpGridW1.Grid.Columns(c).Visible = False : Next
        End If
        If GlobalConstant.ConfInventoryVij.SubUnit = 0 Then
            For Each c As Integer In {GrdTag_SubQty, GrdTag_SubShort, GrdTag_SubRejected, GrdTag_SubReWork, GrdTag_SubAccepted} : KpGridW1.Grid.Columns(c).Visible = False : Next
        End If
        KpGridW1.Grid.ColumnHeadersHeight = 46
        Call Modify_vch()
        ' The QC is dated as its voucher to begin with (the save refuses an earlier date), in the configured date
        ' format (a financial-year box otherwise takes month first once its handle is made).
        txtDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtDate.TextDateBefore = Dated
    End Sub

    ' Enter moves to the next visible cell of the row, then to the next row's first short cell, and from the last row to Save.
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode <> Keys.Enter Or KpGridW1.Grid.CurrentCell Is Nothing Then Exit Sub
        Dim r As Integer = KpGridW1.Grid.CurrentCell.RowIndex
        For c As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To GrdTag_SubReWork
            If KpGridW1.Grid.Columns(c).Visible Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(r).Cells(c) : Exit Sub
        Next
        If r + 1 < KpGridW1.Grid.RowCount AndAlso Len(KpGridW1.Grid.Rows(r + 1).Cells(GrdTag_Item).Value & "") > 0 Then
            For c As Integer = GrdTag_MainShort To GrdTag_SubReWork
                If KpGridW1.Grid.Columns(c).Visible Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(r + 1).Cells(c) : Exit Sub
            Next
        End If
        cmdSave.Focus()
    End Sub
End Class
