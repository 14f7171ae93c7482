' Configures the sections of an invoice print format on a ten-page tab control, one multi-line
' text box per section. Changing the tab focuses that section's box, and paired forward and back
' buttons move between pages. For the Item Details, Grand Total and Footer boxes, labels show the
' caret's line, column and line count. PrintFldAvlable inserts a chosen field name at the caret of
' the box for the current tab. LoadDefault fills ListDefault from the PrintCategory table with the
' field names allowed for that tab. Both methods find the box or query by the selected tab's
' caption text, so captions must match their string literals exactly or nothing happens.
Partial Public Class frmConfigInvFormat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever the selected index changes, including through SelectTab calls from the
    ''' navigation buttons. It first hides the field list, its two sort buttons and the category
    ''' tree, so a list opened on one page never stays over another. It then gives focus to the text
    ''' box of the newly selected page.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ListDefault.Visible = False
        cmdAlphabetic.Visible = False
        cmdCategorized.Visible = False
        TreeCategory.Visible = False

        ' Index 0 hides more than the other pages do: the color picker controls and the three
        ' caret-position labels. Those labels stay visible after a GotFocus handler shows them
        ' until the user returns to this page.
        If TabControl1.SelectedIndex = 0 Then
            txtLineHeader.Focus()
            lblLine.Visible = False
            lblCol.Visible = False
            lblTotalLine.Visible = False
            cmdPickColor.Visible = False
            lblColor.Visible = False
            txtColor.Visible = False
            ListDefault.Visible = False
            cmdAlphabetic.Visible = False
            cmdCategorized.Visible = False
            TreeCategory.Visible = False
        End If
        If TabControl1.SelectedIndex = 1 Then
            txtHeaderSetting.Focus()
            ListDefault.Visible = False
            cmdAlphabetic.Visible = False
            cmdCategorized.Visible = False
            TreeCategory.Visible = False
        End If
        ' From index 2 on only focus moves. Item Details, Grand Total and Footer have GotFocus
        ' handlers here, so focusing them also shows the line labels.
        If TabControl1.SelectedIndex = 2 Then
            txtSubHeader.Focus()
        End If
        If TabControl1.SelectedIndex = 3 Then
            txtItemDetails.Focus()
        End If
        If TabControl1.SelectedIndex = 4 Then
            txtSubTotal.Focus()
        End If
        If TabControl1.SelectedIndex = 5 Then
            txtBillSundry.Focus()
        End If
        If TabControl1.SelectedIndex = 6 Then
            txtGrandTotal.Focus()
        End If
        If TabControl1.SelectedIndex = 7 Then
            txtCarryOver.Focus()
        End If
        If TabControl1.SelectedIndex = 8 Then
            txtBroughtDown.Focus()
        End If
        If TabControl1.SelectedIndex = 9 Then
            txtFooterSetting.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the caret-position labels. Their text is only filled on the first KeyUp, so on entry
    ''' they show whatever an earlier box last wrote.
    ''' </summary>
    Private Sub txtItemDetails_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemDetails.GotFocus
        lblLine.Visible = True
        lblCol.Visible = True
        lblTotalLine.Visible = True
    End Sub

    ''' <summary>
    ''' Updates only on key release, so moving the caret with the mouse leaves the labels stale
    ''' until the next key. Line and total count are one-based and the column is zero-based.
    ''' </summary>
    Private Sub txtItemDetails_keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemDetails.KeyUp
        ' The + binds tighter than &, so the zero-based line index gets 1 added before
        ' concatenation. A caret on the third line gives index 2 and shows "Line No : 3".
        lblLine.Text = "Line No : " & txtItemDetails.GetLineFromCharIndex(txtItemDetails.SelectionStart) + 1
        ' The offset of the caret from the first character of its line. If the line starts at
        ' character 10 and the caret is at 12, this shows "Column : 2", and the line's start shows
        ' 0.
        lblCol.Text = "Column : " & txtItemDetails.SelectionStart - txtItemDetails.GetFirstCharIndexOfCurrentLine
        ' Counts the Lines array, so an empty box shows 0. Text ending in a line break counts the
        ' empty last line too, so "a" followed by a newline shows 2.
        lblTotalLine.Text = "Total Line : " & txtItemDetails.Lines.Count
    End Sub

    ''' <summary>
    ''' Same label handling as for Item Details, applied to the Grand Total box.
    ''' </summary>
    Private Sub txtGrandTotal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrandTotal.GotFocus
        lblLine.Visible = True
        lblCol.Visible = True
        lblTotalLine.Visible = True
    End Sub

    Private Sub txtGrandTotal_keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrandTotal.KeyUp
        lblLine.Text = "Line No : " & txtGrandTotal.GetLineFromCharIndex(txtGrandTotal.SelectionStart) + 1
        lblCol.Text = "Column : " & txtGrandTotal.SelectionStart - txtGrandTotal.GetFirstCharIndexOfCurrentLine
        lblTotalLine.Text = "Total Line : " & txtGrandTotal.Lines.Count
    End Sub

    ''' <summary>
    ''' Same label handling as for Item Details, applied to the Footer box.
    ''' </summary>
    Private Sub txtFooterSetting_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFooterSetting.GotFocus
        lblLine.Visible = True
        lblCol.Visible = True
        lblTotalLine.Visible = True
    End Sub

    Private Sub txtFooterSetting_keyup(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFooterSetting.KeyUp
        lblLine.Text = "Line No : " & txtFooterSetting.GetLineFromCharIndex(txtFooterSetting.SelectionStart) + 1
        lblCol.Text = "Column : " & txtFooterSetting.SelectionStart - txtFooterSetting.GetFirstCharIndexOfCurrentLine
        lblTotalLine.Text = "Total Line : " & txtFooterSetting.Lines.Count
    End Sub

    ''' <summary>
    ''' The forward buttons do not all step to the next index. Button1 goes to 2, Button7 to 3,
    ''' Button8 to 4, Button10 to 5, Button12 to 6, Button9 to 7, Button11 to 8 and Button13 to 9.
    ''' Each tab change then runs the SelectedIndexChanged handler above.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        TabControl1.SelectTab(4)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        TabControl1.SelectTab(7)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        TabControl1.SelectTab(5)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        TabControl1.SelectTab(8)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        TabControl1.SelectTab(6)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        TabControl1.SelectTab(9)
    End Sub

    ''' <summary>
    ''' Ends the forward chain by moving focus to the save button instead of another page.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        cmdSave.Focus()
    End Sub

    ''' <summary>
    ''' The back buttons map cmdBack to 0, cmdBack1 to 1, cmdBack2 to 2, cmdBack4 to 3, Button20 to
    ''' 4, cmdBack3 to 5, Button19 to 6, Button21 to 7 and Button22 to 8.
    ''' </summary>
    Private Sub cmdBack_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        TabControl1.SelectTab(0)
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack1.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack2.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack3.Click
        TabControl1.SelectTab(5)
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack4.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        TabControl1.SelectTab(6)
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        TabControl1.SelectTab(4)
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        TabControl1.SelectTab(7)
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        TabControl1.SelectTab(8)
    End Sub
    ' Field insertion and the field list of the current tab, as the twin frmConfigInvRegFormat has them.
    Private Sub PrintFldAvlable(ByVal SelectedFeild As String)
        ' Holds the caret position across steps that would otherwise lose it.
        Dim Z1 As Integer
        ' An empty field name inserts nothing. It only returns focus to the current page's box
        ' with the caret where it was and no selection, for example after leaving the field list.
        If SelectedFeild = "" Then
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                ' SelectionStart is read before Focus and written back after, so the caret ends at
                ' its saved spot with length 0 whatever focusing does to the selection.
                Z1 = txtHeaderSetting.SelectionStart
                txtHeaderSetting.Focus()
                txtHeaderSetting.SelectionStart = Z1
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                Z1 = txtSubHeader.SelectionStart
                txtSubHeader.Focus()
                txtSubHeader.SelectionStart = Z1
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                Z1 = txtItemDetails.SelectionStart
                txtItemDetails.Focus()
                txtItemDetails.SelectionStart = Z1
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                Z1 = txtSubTotal.SelectionStart
                txtSubTotal.Focus()
                txtSubTotal.SelectionStart = Z1
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                Z1 = txtGrandTotal.SelectionStart
                txtGrandTotal.Focus()
                txtGrandTotal.SelectionStart = Z1
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                Z1 = txtCarryOver.SelectionStart
                txtCarryOver.Focus()
                txtCarryOver.SelectionStart = Z1
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                Z1 = txtBillSundry.SelectionStart
                txtBillSundry.Focus()
                txtBillSundry.SelectionStart = Z1
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                Z1 = txtBroughtDown.SelectionStart
                txtBroughtDown.Focus()
                txtBroughtDown.SelectionStart = Z1
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                Z1 = txtFooterSetting.SelectionStart
                txtFooterSetting.Focus()
                txtFooterSetting.SelectionStart = Z1
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If
        Else
            ' A non-empty name goes in at the caret's selection start. Any selected text is kept
            ' and not replaced, because only SelectionStart is used.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                ' Assigning Text moves the caret, so the position is saved before the insert and
                ' moved past the new text afterwards.
                Z1 = txtHeaderSetting.SelectionStart
                txtHeaderSetting.Text = txtHeaderSetting.Text.Insert(txtHeaderSetting.SelectionStart, SelectedFeild)
                txtHeaderSetting.Focus()
                ' With the caret at 5 and a 7-character field name, the caret goes to 12, just
                ' after the inserted text, so repeated inserts run in sequence.
                Z1 = Z1 + Len(SelectedFeild)
                txtHeaderSetting.SelectionStart = Z1
                txtHeaderSetting.SelectionLength = 0
                txtHeaderSetting.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                Z1 = txtSubHeader.SelectionStart
                txtSubHeader.Text = txtSubHeader.Text.Insert(txtSubHeader.SelectionStart, SelectedFeild)
                txtSubHeader.Focus()
                Z1 = Z1 + Len(SelectedFeild)
                txtSubHeader.SelectionStart = Z1
                txtSubHeader.SelectionLength = 0
                txtSubHeader.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                Z1 = txtItemDetails.SelectionStart
                txtItemDetails.Text = txtItemDetails.Text.Insert(txtItemDetails.SelectionStart, SelectedFeild)
                txtItemDetails.Focus()
                Z1 = Z1 + Len(SelectedFeild)
                txtItemDetails.SelectionStart = Z1
                txtItemDetails.SelectionLength = 0
                txtItemDetails.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                Z1 = txtSubTotal.SelectionStart
                txtSubTotal.Text = txtSubTotal.Text.Insert(txtSubTotal.SelectionStart, SelectedFeild)
                txtSubTotal.Focus()
                Z1 = Z1 + Len(SelectedFeild)
                txtSubTotal.SelectionStart = Z1
                txtSubTotal.SelectionLength = 0
                txtSubTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                Z1 = txtGrandTotal.SelectionStart
                txtGrandTotal.Text = txtGrandTotal.Text.Insert(txtGrandTotal.SelectionStart, SelectedFeild)
                txtGrandTotal.Focus()
                Z1 = Z1 + Len(SelectedFeild)
                txtGrandTotal.SelectionStart = Z1
                txtGrandTotal.SelectionLength = 0
                txtGrandTotal.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                Z1 = txtCarryOver.SelectionStart
                txtCarryOver.Text = txtCarryOver.Text.Insert(txtCarryOver.SelectionStart, SelectedFeild)
                txtCarryOver.Focus()
                Z1 = Z1 + Len(SelectedFeild)
                txtCarryOver.SelectionStart = Z1
                txtCarryOver.SelectionLength = 0
                txtCarryOver.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                Z1 = txtBillSundry.SelectionStart
                txtBillSundry.Text = txtBillSundry.Text.Insert(txtBillSundry.SelectionStart, SelectedFeild)
                txtBillSundry.Focus()
                Z1 = Z1 + Len(SelectedFeild)
                txtBillSundry.SelectionStart = Z1
                txtBillSundry.SelectionLength = 0
                txtBillSundry.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                Z1 = txtBroughtDown.SelectionStart
                txtBroughtDown.Text = txtBroughtDown.Text.Insert(txtBroughtDown.SelectionStart, SelectedFeild)
                txtBroughtDown.Focus()
                Z1 = Z1 + Len(SelectedFeild)
                txtBroughtDown.SelectionStart = Z1
                txtBroughtDown.SelectionLength = 0
                txtBroughtDown.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                Z1 = txtFooterSetting.SelectionStart
                txtFooterSetting.Text = txtFooterSetting.Text.Insert(txtFooterSetting.SelectionStart, SelectedFeild)
                txtFooterSetting.Focus()
                Z1 = Z1 + Len(SelectedFeild)
                txtFooterSetting.SelectionStart = Z1
                txtFooterSetting.SelectionLength = 0
                txtFooterSetting.ScrollToCaret()
            End If
            ' After a real insertion the field list and its controls are hidden. The empty-name
            ' path leaves them as they are.
            ListDefault.Visible = False
            cmdAlphabetic.Visible = False
            cmdCategorized.Visible = False
            TreeCategory.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Shows ListDefault and fills it with the PrintCategory field names flagged for the current
    ''' section. It does nothing on the "Page Setting-F3" page.
    ''' </summary>
    Sub LoadDefault()
        Dim Ctr As Integer
        Dim rsMaster As ADODB.Recordset
        Dim rsCategory As ADODB.Recordset

        If TabControl1.SelectedTab.Text = "Page Setting-F3" Then
        Else
            ListDefault.Visible = True
            ' PrvListDefault_Select remembers the caption whose list was last loaded. Reopening on
            ' the same page only makes the list visible and keeps its items, selection and scroll
            ' without another query.
            If PrvListDefault_Select = TabControl1.SelectedTab.Text Then
                Exit Sub
            End If
            ' The caption is recorded before the query, so a later call on this page skips
            ' reloading even if this load returns no rows.
            PrvListDefault_Select = TabControl1.SelectedTab.Text
            ListDefault.Focus()
            ListDefault.Items.Clear()

            Ctr = 0

            ' Client-side cursors fetch the result into the recordset before the loop reads it.
            rsCategory = New ADODB.Recordset
            rsCategory.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rsMaster = New ADODB.Recordset
            rsMaster.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            If rsCategory.State = ADODB.ObjectStateEnum.adStateOpen Then rsCategory.Close()
            ' Each page caption selects rows where a different Boolean column of PrintCategory is
            ' true, ordered by FieldName, so the list comes out alphabetical. "Page Setting-F3"
            ' never reaches this chain.
            If TabControl1.SelectedTab.Text = "Header-F5" Then
                rsCategory.Open("select FieldName from PrintCategory where Header= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Sub Header" Then
                rsCategory.Open("select FieldName from PrintCategory where SubHeader= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Item Details-F6" Then
                rsCategory.Open("select FieldName from PrintCategory where ItemDetails= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Grand Total-F9" Then
                rsCategory.Open("select FieldName from PrintCategory where GrandTotal= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Sub Total-F7" Then
                rsCategory.Open("select FieldName from PrintCategory where SubTotal= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Total Carry Over-F10" Then
                rsCategory.Open("select FieldName from PrintCategory where CarryOver= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Bill Sundries-F8" Then
                rsCategory.Open("select FieldName from PrintCategory where BillSundry= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Total Brought Down-F11" Then
                rsCategory.Open("select FieldName from PrintCategory where BroughtDown= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            ElseIf TabControl1.SelectedTab.Text = "Footer-F12" Then
                rsCategory.Open("select FieldName from PrintCategory where Footer= true order by FieldName", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            End If

            ' Adds each FieldName value in query order. An empty result leaves the list visible
            ' but empty.
            Do While Not rsCategory.EOF
                ListDefault.Items.Add(rsCategory.Fields("FieldName").Value)
                Ctr = Ctr + 1
                rsCategory.MoveNext()
            Loop
            ' Focus is set again after filling, so the user can pick from the loaded list at once.
            ListDefault.Focus()
        End If
    End Sub
End Class
