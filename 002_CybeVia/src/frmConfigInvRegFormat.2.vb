' Edits a stored register print format held in a Master1 row: loading fills line counts, Y/N
' options and nine section layouts from the row whose Code is ModMasterCode. Keys and buttons then
' open the field list, style list or category tree, and run preview, save and tab moves. The
' section text boxes report caret line, column and line count through lblLine, lblCol and
' lblTotalLine, which stay hidden until a section box is in use. Some Y/N option boxes enable or
' disable the options that depend on them whenever their text changes. The FirstTypeActive flag
' limits the activation setup to the first activation.
Partial Public Class frmConfigInvRegFormat
    Inherits System.Windows.Forms.Form

    Private Sub frmConfigInvFormat_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated


        ' Activated fires each time the form regains focus, so once FirstTypeActive is set, later
        ' activations return here and keep the user's focus.
        If FirstTypeActive = True Then
            Exit Sub

        End If
        FirstTypeActive = True

        ' The position labels stay hidden until SectionBox_GotFocus shows them for a section box.
        txtLineHeader.Focus()
        lblLine.Visible = False
        lblCol.Visible = False
        lblTotalLine.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the stored format, the Master1 row cmdSave writes: line counts, Y/N options and the
    ''' section layouts P1 to P9. The list choices (nature, grouping) are left as they are.
    ''' </summary>
    Private Sub frmConfigInvRegFormat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim mCmd As New ADODB.Command
        mCmd.ActiveConnection = CompInfo.KP_Conn
        mCmd.CommandText = "select * from Master1 where Code = ?"
        mCmd.Parameters.Append(mCmd.CreateParameter("Code", Value:=ModMasterCode))
        Dim Rs As ADODB.Recordset = mCmd.Execute()
        ' With no matching row, every box keeps its designer value.
        If Rs.EOF Then Exit Sub
        ' A field counts as on when its number is non-zero or it reads TRUE in any case: "1" and
        ' "True" give True, while Null, "" and "0" give False.
        Dim IsOn As Func(Of Object, Boolean) = Function(v) Val(v & "") <> 0 Or UCase(v & "") = "TRUE"
        Dim Nums() As Object = {"V2", txtLineHeader, "V3", txtLineBody, "V4", txtLineFooter, "V6", txtNoOfDoc, "V7", txtMaximumEntries, "V8", txtLineSkipTop, "V14", txtLineSubHeader}
        For I As Integer = 0 To UBound(Nums) Step 2
            ' Appending "" turns a Null field into an empty string, and Val makes that 0, so a
            ' blank count shows as 0.
            CType(Nums(I + 1), KPTextBox).TextBox1.Text = Val(Rs.Fields(Nums(I)).Value & "")
        Next
        Dim Flags() As Object = {"B1", txtFullBodySpc, "B2", txtEjectInvoice, "B4", txtSetPrintConfig, "B5", txtDoubleBody, "B6", txtOuterBox, "B7", txtFooterLastPage, "B8", txtZeroAmtBS, "B9", txtPrintNonBS, "B10", txtItmGrpBody, "B14", txtResetEachGrp, "B16", txtLandScape, "B17", txtZeroAmtLine, "B18", txtSubHMultiPage, "B19", txtEnableSubHeader}
        For I As Integer = 0 To UBound(Flags) Step 2
            CType(Flags(I + 1), KPTextBox).TextBox1.Text = MasterTrueFalse2YesNo(IsOn(Rs.Fields(Flags(I)).Value))
        Next
        txtAutoMatic.Text = MasterTrueFalse2YesNo(IsOn(Rs.Fields("B21").Value))
        ' The array order fixes the mapping P1 to P9: index 0 is txtHeaderSetting (P1) and index 8
        ' is txtFooterSetting (P9). Reordering it would load sections into the wrong boxes.
        Dim Layouts() As Control = {txtHeaderSetting, txtSubHeader, txtItemDetails, txtGrandTotal, txtSubTotal, txtCarryOver, txtBillSundry, txtBroughtDown, txtFooterSetting}
        For I As Integer = 0 To 8
            Layouts(I).Text = Rs.Fields("P" & (I + 1)).Value & ""
        Next
    End Sub

    ''' <summary>Preview, also Alt+P: the preview drawn by cmdPreview8888_Click.</summary>
    Private Sub cmdPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        cmdPreview8888_Click(sender, e)
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The other section boxes show the caret's line and column as the item details box does.
    ''' </summary>
    Private Sub SectionBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBillSundry.GotFocus, txtBroughtDown.GotFocus, txtCarryOver.GotFocus, txtSubTotal.GotFocus
        lblLine.Visible = True : lblCol.Visible = True : lblTotalLine.Visible = True
    End Sub

    Private Sub SectionBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBillSundry.KeyUp, txtBroughtDown.KeyUp, txtCarryOver.KeyUp, txtSubHeader.KeyUp, txtSubTotal.KeyUp
        Dim Box As TextBoxBase = CType(sender, TextBoxBase)
        ' GetLineFromCharIndex is zero-based, so adding 1 shows the first line as Line No : 1.
        lblLine.Text = "Line No : " & Box.GetLineFromCharIndex(Box.SelectionStart) + 1
        ' The column is the caret offset from the start of its line. With the caret at index 12 on
        ' a line starting at index 10, it shows Column : 2, counting from 0.
        lblCol.Text = "Column : " & Box.SelectionStart - Box.GetFirstCharIndexOfCurrentLine()
        lblTotalLine.Text = "Total Line : " & Box.Lines.Count
    End Sub

    Private Sub SectionBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBillSundry.TextChanged, txtBroughtDown.TextChanged, txtCarryOver.TextChanged, txtFooterSetting.TextChanged, txtGrandTotal.TextChanged, txtHeaderSetting.TextChanged, txtItemDetails.TextChanged, txtSubHeader.TextChanged, txtSubTotal.TextChanged
        ' Pasted or loaded text keeps the line count current too.
        lblTotalLine.Text = "Total Line : " & CType(sender, TextBoxBase).Lines.Count
    End Sub

    Private Sub txtEnableSubHeader_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableSubHeader.Text_Change
        ' The sub header's line count and multi-page option apply only while it is enabled.
        txtLineSubHeader.Enabled = txtEnableSubHeader.TextBox1.Text = "Y"
        ' Copies the result of the line above, so it must follow it.
        txtSubHMultiPage.Enabled = txtLineSubHeader.Enabled
    End Sub

    Private Sub txtItmGrpBody_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItmGrpBody.Text_Change
        ' The grouping options apply only while item grouping in the body is on.
        For Each Ctl As Control In New Control() {txtBasisGrp, txtActionEachGrp, txtResetItmGrpHead, txtResetItmGrpTotal, txtResetEachGrp, txtNoLineSkip}
            ' Every listed option gets the same Enabled value, and again only an exact "Y" turns
            ' them on.
            Ctl.Enabled = txtItmGrpBody.TextBox1.Text = "Y"
        Next
    End Sub

    Private Sub TreeCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeCategory.KeyDown
        ' As in the field list: Enter inserts the field with its default value, Escape nothing.
        If e.KeyCode = Keys.Escape Then PrintFldAvlable("")
        ' Only nodes whose ImageIndex is 1 insert anything; any other node ignores Enter.
        If e.KeyCode = Keys.Enter AndAlso TreeCategory.SelectedNode IsNot Nothing AndAlso TreeCategory.SelectedNode.ImageIndex = 1 Then PrintFldAvlable(GlobalConstant.C_MS.MasterPrintFld2DefaultValue(TreeCategory.SelectedNode.Text))
    End Sub

    Private Sub txtColor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColor.TextChanged
        ' A typed "R,G,B" colours the sample label as a picked colour does.
        Dim RGB() As String = Split(txtColor.Text & ",,", ",")
        ' Mod 256 wraps over-range values: "300,10,5" gives the colour (44, 10, 5).
        lblColor.BackColor = Color.FromArgb(Val(RGB(0)) Mod 256, Val(RGB(1)) Mod 256, Val(RGB(2)) Mod 256)
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Print Styles (F4): the print style list takes the place of the field list.
        If ListDefault.Visible = True Then
            ListDefault.Visible = False
            Me.cmdAlphabetic.Visible = False
            Me.cmdCategorized.Visible = False
        End If
        ListPrintStyle.Visible = True
        ListPrintStyle.Focus()
        ListPrintStyle.SelectedIndex = 0
    End Sub

    ''' <summary>Keys as in frmConfigInvFormat.</summary>
    Private Sub frmConfigInvRegFormat_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then

            ' Escape closes one layer per press, in this order: field list, then style list, then
            ' category tree, and only when none is open does it close the form.
            If ListDefault.Visible = True Then
                ListDefault.Visible = False
                Me.cmdAlphabetic.Visible = False
                Me.cmdCategorized.Visible = False
            ElseIf ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            ElseIf TreeCategory.Visible = True Then
                TreeCategory.Visible = False
            Else
                Me.Close()
            End If
        End If

        ' Add Print Style
        If e.KeyCode = Keys.F4 Then
            If ListDefault.Visible = True Then
                ListDefault.Visible = False
                Me.cmdAlphabetic.Visible = False
                Me.cmdCategorized.Visible = False
            End If
            ListPrintStyle.Visible = True
            ListPrintStyle.Focus()
            ListPrintStyle.SelectedIndex = 0
        End If

        ' KeyData includes the modifiers, so these checks match only the exact combination, not
        ' the same key with Shift or Ctrl added.
        If e.KeyData = Keys.Alt + Keys.F4 Then
            If ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            End If
            Button5_Click(sender, e)
            e.Handled = True
        End If


        ' Each Alt shortcut works only while its button is enabled and hides the style list before
        ' acting.
        If e.KeyData = Keys.Alt + Keys.P And cmdPrev.Enabled = True Then
            If ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            End If
            cmdPrev_Click(sender, e)
            e.Handled = True
        End If
        If e.KeyData = Keys.Alt + Keys.S And cmdSave.Enabled = True Then
            If ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            End If
            cmdSave_Click(sender, e)
            e.Handled = True
            ' Leaving here means a plain Alt+S with saving enabled never reaches the save-and-quit
            ' branch below, which would save again.
            Exit Sub
        End If
        If e.KeyData = Keys.Alt + Keys.A And cmdSavePrev.Enabled = True Then
            If ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            End If
            cmdSavePrev_Click(sender, e)
            e.Handled = True
        End If
        If e.KeyData = Keys.Alt + Keys.Q And cmdSaveQuit.Enabled = True Then
            If ListPrintStyle.Visible = True Then
                ListPrintStyle.Visible = False
            End If
            cmdSaveQuit_Click(sender, e)
            e.Handled = True
        End If

        ' While saving is disabled, the save keys and every function-key tab move below are
        ' ignored.
        If cmdSave.Enabled = False Then Exit Sub

        ' Ctrl+S, S with Alt and another modifier, and F2 while Button14 is visible all save and
        ' quit.
        If (e.KeyCode = Keys.S) And e.Control Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And Button14.Visible = True And cmdSave.Enabled = True) Then
            cmdSaveQuit_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 otherwise moves one tab forward, and F1 moves one tab back but never before the
            ' first tab.
            TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Keys.F1 And TabControl1.SelectedIndex > 0 Then
            TabControl1.SelectTab(TabControl1.SelectedIndex - 1)

        End If

        ' F3 and Alt+C, and F5 to F12, select tabs by fixed index, so adding or reordering tabs
        ' changes which page each key opens.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            TabControl1.SelectTab(0)
        ElseIf e.KeyCode = Keys.F5 Then
            TabControl1.SelectTab(1)

        ElseIf e.KeyCode = Keys.F6 Then
            TabControl1.SelectTab(3)
        ElseIf e.KeyCode = Keys.F7 Then
            TabControl1.SelectTab(4)
        ElseIf e.KeyCode = Keys.F8 Then
            TabControl1.SelectTab(5)
        ElseIf e.KeyCode = Keys.F9 Then
            TabControl1.SelectTab(6)
        ElseIf e.KeyCode = Keys.F10 Then
            TabControl1.SelectTab(7)
        ElseIf e.KeyCode = Keys.F11 Then
            TabControl1.SelectTab(8)
        ElseIf e.KeyCode = Keys.F12 Then
            TabControl1.SelectTab(9)

        End If
    End Sub
End Class
