' Regenerate voucher: the chosen sale/purchase-side vouchers in the date range (all kinds, or the ticked ones, each
' with its series or all; with Apply Filter Y only those of the sale or purchase type chosen) are rebuilt one by
' one through InventryVchRegenrate with the progress bar (with ItemTaxOnly only their item tax amounts; with DualVch their
' account postings as well). Esc / X stop
' a run (as does No on a rebuild prompt), otherwise close; F2 / OK run.
Partial Class frmRegenrate
    ''' <summary>
    ''' Each entry is checkbox, series box and voucher type: CheckSale 9, CheckPurchase 2,
    ''' CheckSaleRet 3, CheckPurRet 10, CheckMRN 4, CheckDelNote 11. The enabling code and the save
    ''' query both walk this list.
    ''' </summary>
    Private Function Choices() As Object()()
        Return New Object()() {New Object() {CheckSale, txtSeries_Sale, 9}, New Object() {CheckPurchase, txtSeries_Purchase, 2}, New Object() {CheckSaleRet, txtSeries_SaleRet, 3},
            New Object() {CheckPurRet, txtSeries_PurchaseRet, 10}, New Object() {CheckMRN, txtSeries_MRN, 4}, New Object() {CheckDelNote, txtSeries_DN, 11}}
    End Function

    Private Sub frmRegenrate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Regenrate = New GALRAZO.InventryVchRegenrate
        txtStartDate2.TextDateBefore = CompanyInfoIxdatix.BooksFrom
        txtEndDate2.TextDateBefore = Now.Date
        txtBasisOf.ListBox1.Items.Clear()
        txtBasisOf.ListBox1.Items.Add("Sale Type")
        txtBasisOf.ListBox1.Items.Add("Purchase Type")
        txtBasisOf.TextBox1.Text = "Purchase Type"
        txtApplyFilter.TextBox1.Text = "N"
    End Sub

    Private Sub txtApplyFilter_Text_Change(sender As Object, e As EventArgs) Handles txtApplyFilter.Text_Change
        ' The basis and type pickers take input only while Apply Filter is Y, and save reads the
        ' type only in that case.
        lblBasis.Enabled = txtApplyFilter.TextBox1.Text = "Y" : txtBasisOf.Enabled = lblBasis.Enabled
        lblType.Enabled = lblBasis.Enabled : txtSaleType.Enabled = lblBasis.Enabled
    End Sub

    Private Sub txtBasisOf_Text_Change(sender As Object, e As EventArgs) Handles txtBasisOf.Text_Change
        lblType.Text = "Select " & txtBasisOf.TextBox1.Text
        txtSaleType.ListLoadType = If(txtBasisOf.TextBox1.Text = "Sale Type", ListLoadType.Sale_Type, ListLoadType.Purc_Type)
        ' Clearing the type keeps a name picked from one list from being looked up under the other
        ' master type on save.
        txtSaleType.TextBox1.Text = ""
    End Sub

    Private Sub SelectAllVch_CheckedChanged(sender As Object, e As EventArgs) Handles SelectAllVch.CheckedChanged, SelectedVch.CheckedChanged
        For Each C As Object() In Choices()
            CType(C(0), CheckBox).Enabled = SelectedVch.Checked
            ' With all vouchers selected, the boxes are disabled and the series boxes hidden, so
            ' save takes every type with any series. A series box shows only for a ticked type
            ' under Selected.
            CType(C(1), Control).Visible = SelectedVch.Checked And CType(C(0), CheckBox).Checked
        Next
    End Sub

    Private Sub CheckVch_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSale.CheckedChanged, CheckPurchase.CheckedChanged, CheckSaleRet.CheckedChanged, CheckPurRet.CheckedChanged, CheckMRN.CheckedChanged, CheckDelNote.CheckedChanged
        SelectAllVch_CheckedChanged(sender, e)
    End Sub

    Private Sub frmRegenrate_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then lblClose_Click(sender, e)
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        If ProgBar.Visible Then tmpQuitProcess = True Else Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If ProgBar.Visible Then Exit Sub
        ' The two dates fill the first two ? placeholders. Each chosen type then appends its
        ' values in the same order its clause text is written.
        Dim Cond As String = "", Values As New List(Of Object) From {txtStartDate2.TextDateBefore, txtEndDate2.TextDateBefore}
        For Each C As Object() In Choices()
            If SelectAllVch.Checked Or CType(C(0), CheckBox).Checked Then
                Cond &= " or (vchtype = ?" : Values.Add(C(2))
                Dim Ser As String = CType(C(1), KPListBox).TextBox1.Text
                ' The series is looked up by name under master type 21 with the voucher type. An
                ' empty box adds no series clause, so that type runs over all of its series.
                If SelectedVch.Checked And Ser <> "" Then Cond &= " and seriescode = ?" : Values.Add(C_MS.MasterName2Code(Ser, 21, C(2)))
                Cond &= ")"
            End If
        Next
        ' Selected with nothing ticked leaves Cond empty, and save does nothing.
        If Cond = "" Then Exit Sub
        Dim Filter As String = ""
        If txtApplyFilter.TextBox1.Text = "Y" And txtSaleType.TextBox1.Text <> "" Then
            Filter = " and v3 = ?" : Values.Add(C_MS.MasterName2Code(txtSaleType.TextBox1.Text, If(txtBasisOf.TextBox1.Text = "Sale Type", GlobalConstant.ConstMasterSale_Type, GlobalConstant.ConstMasterPurc_Type)))
        End If
        ' Mid(Cond, 5) drops the leading " or ", so " or (vchtype = ?) or (vchtype = ? and
        ' seriescode = ?)" becomes "(vchtype = ?) or (vchtype = ? and seriescode = ?)".
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select vchcode, vchtype, seriescode From Tran1 where dated >= ? and dated <= ? and (" & Mid(Cond, 5) & ")" & Filter & " order by dated, vchcode", 1, Values.ToArray())
        Dim Vchs As New List(Of Long())
        Do While Not Rs.EOF
            ' All matches are collected before any rebuild starts. A null series becomes 0 through
            ' Val.
            Vchs.Add(New Long() {CLng(Rs.Fields("vchcode").Value), CLng(Rs.Fields("vchtype").Value), Val(Rs.Fields("seriescode").Value & "")}) : Rs.MoveNext()
        Loop
        tmpQuitProcess = False
        ProgBar.Maximum = Math.Max(Vchs.Count, 1) : ProgBar.Value = 0 : ProgBar.Visible = True : lblTotalVch.Visible = True
        For i As Integer = 0 To Vchs.Count - 1
            ' ItemTaxOnly overrides the type split. Otherwise types 9, 3 and 11 rebuild as sale
            ' type and every other type (2, 10, 4) as purchase type.
            If ItemTaxOnly Then
                Regenrate.Regenrate_ItemTaxAmt(Vchs(i)(0))
            ElseIf Vchs(i)(1) = 9 Or Vchs(i)(1) = 3 Or Vchs(i)(1) = 11 Then
                Regenrate.Regenrate_SaleType(Vchs(i)(0), Vchs(i)(2), False, ProgBar, FormID, True)
            Else
                Regenrate.Regenrate_PurchType(Vchs(i)(0), Vchs(i)(2), False, ProgBar, FormID, True)
            End If
            ' With DualVch, account postings are rebuilt after the item rebuild of the same
            ' voucher.
            If DualVch Then Regenrate.RegenrateVchAccounts(Vchs(i)(0))
            ProgBar.Value = i + 1 : lblTotalVch.Text = (i + 1) & "/" & Vchs.Count
            Application.DoEvents()
            ' Stopping is checked only between vouchers, so the current one completes. A stop
            ' raised inside the rebuild through StopRegenarateProcess ends the run too.
            If tmpQuitProcess Or Regenrate.StopRegenarateProcess Then Exit For
        Next
        ProgBar.Visible = False
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Regenrate Vch. !"
        ' The count is how many were processed, e.g. "7/20 Voucher(s) Regenerated (Stopped)".
        frmMsgOk.lblMsg.Text = lblTotalVch.Text & " Voucher(s) Regenerated" & If(tmpQuitProcess Or Regenrate.StopRegenarateProcess, " (Stopped)", "")
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        Me.Close()
    End Sub
End Class
