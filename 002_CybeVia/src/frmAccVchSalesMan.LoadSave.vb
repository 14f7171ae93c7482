' The receipt/payment line's salesman dialog: it shows the salesmen, modes and commissions the voucher hands it in
' udtVchItemSalemanDetail (GetOrSerSalesMan "SET"), works the amounts out again for the line (calComm1..3), and on
' Save hands back what was entered (GetOrSerSalesMan "GET" reads it back); Esc / Quit leave the values given.
Partial Class frmAccVchSalesMan
    ''' <summary>
    ''' Each of the three salesman slots gets its list type. When NumberOfSaleman is 1 to 3, the
    ''' used tabs take their captions from the masters and the rest are removed. The mode lists are
    ''' then filled, the voucher's values shown and the amounts recalculated.
    ''' </summary>
    Private Sub frmAccVchSalesMan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Cfg = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet
        Dim Pages() As TabPage = {TabPage1, TabPage2, TabPage3}
        Dim Names() As KPListBox = {txtSalesMan1, txtSalesMan2, txtSalesMan3}
        Dim Specify() As KPTextBox = {txtSpcSalesman1, txtSpcSalesman2, txtSpcSalesman3}
        Dim Captions() As Long = {CLng(Cfg.SalesManCaption1), CLng(Cfg.SalesManCaption2), CLng(Cfg.SalesManCaption3)}
        Dim Lists() As ListLoadType = {ListLoadType.SalesMan1, ListLoadType.SalesMan2, ListLoadType.SalesMan3}
        For i As Integer = 0 To 2
            Names(i).ListLoadType = Lists(i)
            ' A count outside 1 to 3, such as 0, removes no tab and leaves every Specify box as it
            ' was.
            If Cfg.NumberOfSaleman >= 1 And Cfg.NumberOfSaleman <= 3 Then
                If i < Cfg.NumberOfSaleman Then
                    Pages(i).Text = C_MS.MasterCode2Name(Captions(i))
                Else
                    TabControl1.TabPages.Remove(Pages(i))
                    ' A removed slot is marked "N", so Save's "Y" check passes it by. ShowSalesman
                    ' keeps the "N" unless the voucher has that salesman specified.
                    Specify(i).TextBox1.Text = "N"
                End If
            End If
        Next
        ' The mode stored is the list index, so the order matters. With AltUnit off and SubUnit
        ' on, "Per Sub Qty." takes index 3, the index "Per Alt Qty." has when AltUnit is on.
        For Each Mode As KPListDefault In New KPListDefault() {txtCommMode1, txtCommMode2, txtCommMode3}
            Mode.ListBox1.Items.Clear()
            Mode.ListBox1.Items.Add("Percentage")
            Mode.ListBox1.Items.Add("Lumpsum Amt")
            Mode.ListBox1.Items.Add("Per Main Qty.")
            If GlobalConstant.ConfInventoryVij.AltUnit = True Then Mode.ListBox1.Items.Add("Per Alt Qty.")
            If GlobalConstant.ConfInventoryVij.SubUnit = True Then Mode.ListBox1.Items.Add("Per Sub Qty.")
        Next
        With udtVchItemSalemanDetail
            ShowSalesman(txtSpcSalesman1, txtSalesMan1, txtCommMode1, txtComm1, txtCommAmt1, .SpecifySalesman1, .SalesmanName1, .Mode1, .Commission1, .CommissionAmt1)
            ShowSalesman(txtSpcSalesman2, txtSalesMan2, txtCommMode2, txtComm2, txtCommAmt2, .SpecifySalesman2, .SalesmanName2, .Mode2, .Commission2, .CommissionAmt2)
            ShowSalesman(txtSpcSalesman3, txtSalesMan3, txtCommMode3, txtComm3, txtCommAmt3, .SpecifySalesman3, .SalesmanName3, .Mode3, .Commission3, .CommissionAmt3)
        End With
        calComm1()
        calComm2()
        calComm3()
    End Sub

    Private Sub ShowSalesman(ByVal Spc As KPTextBox, ByVal Name As KPListBox, ByVal Mode As KPListDefault, ByVal Comm As KPTextBox, ByVal CommAmt As KPTextBox, ByVal Specified As Boolean, ByVal Code As String, ByVal ModeIndex As Long, ByVal Commission As Double, ByVal Amount As Double)
        ' The Y/N box is overwritten unless Load set it to "N" and the slot is not specified. With
        ' two salesmen configured and slot 3 unspecified, slot 3 stays "N".
        If Spc.TextBox1.Text <> "N" Or Specified Then Spc.TextBox1.Text = MasterTrueFalse2YesNo(Specified)
        ' An empty or non-numeric code gives Val 0 and a blank name; appending "" turns a Nothing
        ' code into an empty string first.
        Name.TextBox1.Text = If(Val(Code & "") = 0, "", C_MS.MasterCode2Name(CLng(Val(Code & ""))))
        ' A stored mode outside the list falls back to 0 (Percentage). Index 4 with only three
        ' modes listed is one such case.
        Mode.ListBox1.SelectedIndex = CInt(If(ModeIndex >= 0 And ModeIndex < Mode.ListBox1.Items.Count, ModeIndex, 0))
        Mode.TextBox1.Text = Mode.ListBox1.Text
        Comm.TextBox1.Text = KPCurrencyFormat(Commission, 2)
        CommAmt.TextBox1.Text = KPCurrencyFormat(Amount, 2)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        For Each Pair In New Object()() {New Object() {txtSpcSalesman1, txtSalesMan1}, New Object() {txtSpcSalesman2, txtSalesMan2}, New Object() {txtSpcSalesman3, txtSalesMan3}}
            If Trim(CType(Pair(0), KPTextBox).TextBox1.Text) = "Y" And Len(CType(Pair(1), KPListBox).TextBox1.Text) = 0 Then
                ' A refused save leaves YesNoClick at 0 and the dialog open, with focus on the
                ' empty name.
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Question
                frmMsgOk.lblTitle.Text = "Invalid "
                frmMsgOk.lblMsg.Text = "Invalid Saleman Name."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CType(Pair(1), KPListBox).Focus()
                Exit Sub
            End If
        Next
        udtVchItemSalemanDetail.SpecifySalesman1 = MasterYesNo2TrueFalse(txtSpcSalesman1.TextBox1.Text)
        ' The name shown goes back to a code through master type 19.
        udtVchItemSalemanDetail.SalesmanName1 = C_MS.MasterName2Code(txtSalesMan1.TextBox1.Text, 19, 0)
        udtVchItemSalemanDetail.Mode1 = txtCommMode1.ListBox1.SelectedIndex
        ' Commas are stripped because the boxes show KPCurrencyFormat text, and Val stops at the
        ' first comma: "1,250.00" would read as 1 rather than 1250.
        udtVchItemSalemanDetail.Commission1 = Val(txtComm1.TextBox1.Text.Replace(",", ""))
        udtVchItemSalemanDetail.CommissionAmt1 = Val(txtCommAmt1.TextBox1.Text.Replace(",", ""))
        udtVchItemSalemanDetail.SpecifySalesman2 = MasterYesNo2TrueFalse(txtSpcSalesman2.TextBox1.Text)
        udtVchItemSalemanDetail.SalesmanName2 = C_MS.MasterName2Code(txtSalesMan2.TextBox1.Text, 19, 0)
        udtVchItemSalemanDetail.Mode2 = txtCommMode2.ListBox1.SelectedIndex
        udtVchItemSalemanDetail.Commission2 = Val(txtComm2.TextBox1.Text.Replace(",", ""))
        udtVchItemSalemanDetail.CommissionAmt2 = Val(txtCommAmt2.TextBox1.Text.Replace(",", ""))
        udtVchItemSalemanDetail.SpecifySalesman3 = MasterYesNo2TrueFalse(txtSpcSalesman3.TextBox1.Text)
        udtVchItemSalemanDetail.SalesmanName3 = C_MS.MasterName2Code(txtSalesMan3.TextBox1.Text, 19, 0)
        udtVchItemSalemanDetail.Mode3 = txtCommMode3.ListBox1.SelectedIndex
        udtVchItemSalemanDetail.Commission3 = Val(txtComm3.TextBox1.Text.Replace(",", ""))
        udtVchItemSalemanDetail.CommissionAmt3 = Val(txtCommAmt3.TextBox1.Text.Replace(",", ""))
        ' Only this path reports 1, after all three slots have been written back.
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click, lblClose.Click
        ' The Quit button and the close label both end here without touching
        ' udtVchItemSalemanDetail.
        CompInfo.YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub frmAccVchSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then cmdQuit_Click(sender, e)
        ' F2 and Alt+S both run the same Save, with its empty-name check.
        If e.KeyCode = Keys.F2 Or (e.Alt And e.KeyCode = Keys.S) Then cmdSave_Click(sender, e)
    End Sub
End Class
