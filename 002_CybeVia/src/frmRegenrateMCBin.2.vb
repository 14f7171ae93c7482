' Regenerate MC/Bin mismatch: the chosen inventory vouchers in the date range (all kinds, or the ticked ones, each
' with its series or all) get their stock-location rows rebuilt from their item lines where they disagree
' (InventryVchRegenrate.Regenrate_MCBin). Esc / X stop a run, otherwise close; F2 / OK run.
Partial Class frmRegenrateMCBin
    ''' <summary>
    ''' Each row holds a kind's check box, its series box and the vchtype value the query matches.
    ''' The enable/visibility handler and cmdSave_Click both walk these rows, so a new voucher kind
    ''' needs only a new row here.
    ''' </summary>
    Private Function Choices() As Object()()
        Return New Object()() {New Object() {CheckSale, txtSeries_Sale, 9}, New Object() {CheckPurchase, txtSeries_Purchase, 2}, New Object() {CheckSaleRet, txtSeries_SaleRet, 3},
            New Object() {CheckPurRet, txtSeries_PurchaseRet, 10}, New Object() {CheckMRN, txtSeries_MRN, 4}, New Object() {CheckDelNote, txtSeries_DN, 11},
            New Object() {CheckStkTransfer, txtSeries_StkTransfer, 5}, New Object() {CheckStkJournal, txtSeries_StkJournal, 8}, New Object() {CheckProduction, txtSeries_Production, 6},
            New Object() {CheckChallanReceipt, txtSeries_ChallanRec, 41}, New Object() {CheckChallanIssue, txtSeries_ChallanIss, 40}}
    End Function

    Private Sub frmRegenrateMCBin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtStartDate2.TextDateBefore = CompanyInfoIxdatix.BooksFrom
        txtEndDate2.TextDateBefore = Now.Date
    End Sub

    ''' <summary>
    ''' Both option boxes lead here. A kind's check box is enabled only in Selected mode, and its
    ''' series box shows only when Selected mode is on and that kind is ticked.
    ''' </summary>
    Private Sub SelectAllVch_CheckedChanged(sender As Object, e As EventArgs) Handles SelectAllVch.CheckedChanged, SelectedVch.CheckedChanged
        For Each C As Object() In Choices()
            CType(C(0), CheckBox).Enabled = SelectedVch.Checked
            CType(C(1), Control).Visible = SelectedVch.Checked And CType(C(0), CheckBox).Checked
        Next
    End Sub

    Private Sub CheckVch_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSale.CheckedChanged, CheckPurchase.CheckedChanged, CheckSaleRet.CheckedChanged, CheckPurRet.CheckedChanged, CheckMRN.CheckedChanged, CheckDelNote.CheckedChanged, CheckStkTransfer.CheckedChanged, CheckStkJournal.CheckedChanged, CheckProduction.CheckedChanged, CheckChallanReceipt.CheckedChanged, CheckChallanIssue.CheckedChanged
        SelectAllVch_CheckedChanged(sender, e)
    End Sub

    Private Sub frmRegenrateMCBin_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then lblClose_Click(sender, e)
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        ' A visible progress bar means a run is going, so the flag is set and the voucher loop
        ' stops at its next Quit check instead of the form closing under it.
        If ProgBar.Visible Then tmpQuitProcess = True Else Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Application.DoEvents in the running loop lets F2 or OK arrive again, so this stops a
        ' second run from starting inside the first.
        If ProgBar.Visible Then Exit Sub
        ' The two dates come first because the query's first two placeholders are the dated
        ' bounds; each kind then appends its values in the order its placeholders appear in Cond.
        Dim Cond As String = "", Values As New List(Of Object) From {txtStartDate2.TextDateBefore, txtEndDate2.TextDateBefore}
        For Each C As Object() In Choices()
            If SelectAllVch.Checked Or CType(C(0), CheckBox).Checked Then
                ' Every chosen kind opens with " or ", and Mid(Cond, 5) later drops the first one.
                ' Example: Sale and Purchase with no series give Cond " or (vchtype = ?) or
                ' (vchtype = ?)" and Values {start, end, 9, 2}.
                Cond &= " or (vchtype = ?" : Values.Add(C(2))
                Dim Ser As String = CType(C(1), KPListBox).TextBox1.Text
                ' A series is applied only in Selected mode and only when one is typed; its name
                ' is turned into a code for the kind's vchtype.
                If SelectedVch.Checked And Ser <> "" Then Cond &= " and seriescode = ?" : Values.Add(C_MS.MasterName2Code(Ser, 21, C(2)))
                Cond &= ")"
            End If
        Next
        ' With no kind chosen nothing runs and the form stays open.
        If Cond = "" Then Exit Sub
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select vchcode From Tran1 where dated >= ? and dated <= ? and (" & Mid(Cond, 5) & ") order by dated, vchcode", 1, Values.ToArray())
        Dim Codes As New List(Of Long)
        Do While Not Rs.EOF
            Codes.Add(CLng(Rs.Fields("vchcode").Value)) : Rs.MoveNext()
        Loop
        ' Clears any stop request left over before the loop starts polling it.
        tmpQuitProcess = False
        RegenrateMCBinVchs(Me, Codes, ProgBar, lblTotalVch, Function() tmpQuitProcess)
        Me.Close()
    End Sub

    ' Rebuilds the MC/Bin rows of the vouchers of Codes one by one, counting them on ProgBar and Total, until
    ' Quit gives True (Esc / X of the screen Owner); then tells how many were rebuilt.
    Friend Shared Sub RegenrateMCBinVchs(Owner As Form, Codes As List(Of Long), ProgBar As ProgressBar, Total As Label, Quit As Func(Of Boolean))
        Dim Regen As New GALRAZO.InventryVchRegenrate, Done As Integer = 0
        ' Math.Max keeps Maximum at 1 when no voucher matches; the loop then does nothing and the
        ' message reads 0 of 0.
        ProgBar.Maximum = Math.Max(Codes.Count, 1) : ProgBar.Value = 0 : ProgBar.Visible = True : Total.Visible = True
        For i As Integer = 0 To Codes.Count - 1
            ' Only vouchers for which Regenrate_MCBin returns True are counted as done, but every
            ' voucher advances the bar.
            If Regen.Regenrate_MCBin(Codes(i)) Then Done += 1
            ProgBar.Value = i + 1 : Total.Text = (i + 1) & "/" & Codes.Count
            ' Pumping messages here lets the Esc or X click reach lblClose_Click and repaints the
            ' bar. Because Quit is checked after each voucher, the current voucher always
            ' finishes.
            Application.DoEvents()
            If Quit() Then Exit For
        Next
        ProgBar.Visible = False
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Regenrate Vch. !"
        ' Quit is asked again so a stopped run is marked, for example "3 of 10 Voucher(s) MC/Bin
        ' Regenerated (Stopped)".
        frmMsgOk.lblMsg.Text = Done & " of " & Codes.Count & " Voucher(s) MC/Bin Regenerated" & If(Quit(), " (Stopped)", "")
        frmMsgOk.ShowDialog(Owner)
        frmMsgOk.Dispose()
    End Sub
End Class
