' Handles keyboard entry and field changes for the master configuration form. A key press on the
' MC or Contact descriptor grid opens an editor over the current cell, seeded with the typed
' character. The editor that opens depends on the column and, for columns 2 and 3, on the row's
' type in column 1. Two Y/N fields and their count fields show one, two or three default rows in
' two separate panels. Three count fields resize KpGridW1, KpGridW3 and KpGridW4 through
' GridRemoveAdd, and ask for confirmation first when the matching "already exists" flag is set.
Imports System.Data.SqlClient
Partial Public Class frmConfigMaster
    Inherits Form

    ''' <summary>
    ''' Opens an overlay editor on the current cell of KpGridW3 and passes it the first typed
    ''' character. Column 0 gets a proper-case text box and column 1 gets the type list. Column 2
    ''' gets a numeric-only text box, but only when column 1 of the row is "Numeric". Column 3 gets
    ''' the yes/no list, but only when column 1 is "Text". In any other column, or in column 2 or 3
    ''' with a different type, the key is ignored.
    ''' </summary>
    Private Sub KpGridW3_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW3.RowColKeyPress
        ' Any runtime error jumps to Err_, so the handler ends without a message. One example is a
        ' grid with no current cell, where CurrentCell is Nothing.
        On Error GoTo Err_

        If Asc(e.KeyChar) = 9 Then Exit Sub 'if tab key is pressed
        ' Codes 9, 13 and &H1B are Tab, Enter and Escape. These keys are left to the grid's own
        ' navigation, so they never open an editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = &H1B Then Exit Sub 'if tab key is pressed

        If KpGridW3.Grid.CurrentCell.ColumnIndex = 0 Then 'For Name Descrriptor MC Master

            ' txtNameMC serves both the name column and the numeric length column. Its load type
            ' must therefore be set every time, before it is shown.
            txtNameMC.TextLoadType = TextLoadType.ProperCase
            txtNameMC.TextBox1.Text = ""
            ' The text is cleared first so the editor does not show a value left from a previous
            ' cell while it is being moved.
            txtNameMC.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle returns coordinates relative to the inner grid. Adding
            ' KpGridW3's Left and Top places the editor in the coordinates of KpGridW3's
            ' container. The result only lines up while the inner grid sits at KpGridW3's top-left
            ' and the editor shares that container.
            txtNameMC.Left = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Left + KpGridW3.Left
            txtNameMC.Top = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Top + KpGridW3.Top
            txtNameMC.Width = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Width
            txtNameMC.Visible = True
            ' Focus comes before the text is seeded, so the typed character lands in an editor
            ' that already has the caret.
            txtNameMC.Focus()
            txtNameMC.TextBox1.Text = e.KeyChar
            ' With one character in the box, SelectionStart 1 puts the caret after it, so the next
            ' keystrokes append rather than insert in front.
            txtNameMC.TextBox1.SelectionStart = 1

        ElseIf KpGridW3.Grid.CurrentCell.ColumnIndex = 1 Then 'For Type of Descriptor

            ' The type list works like the name editor: it is cleared, moved over the cell,
            ' focused and then seeded with the key.
            ListTypeMC.TextBox1.Text = ""
            ListTypeMC.TextBox1.SelectionStart = 1
            ListTypeMC.Left = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Left + KpGridW3.Left
            ListTypeMC.Top = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Top + KpGridW3.Top
            ListTypeMC.Width = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Width

            ListTypeMC.Visible = True
            ListTypeMC.Focus()
            ListTypeMC.TextBox1.Text = e.KeyChar
            ListTypeMC.TextBox1.SelectionStart = 1

        ElseIf KpGridW3.Grid.CurrentCell.ColumnIndex = 2 And KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" Then 'For Length of Descriptor if Type is Numeric

            txtNameMC.TextLoadType = TextLoadType.NumbericOnly
            txtNameMC.TextBox1.Text = ""
            txtNameMC.TextBox1.SelectionStart = 1
            txtNameMC.Left = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Left + KpGridW3.Left
            txtNameMC.Top = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Top + KpGridW3.Top
            txtNameMC.Width = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Width
            txtNameMC.Visible = True
            txtNameMC.Focus()
            ' Val on the key gives its digit value, or 0 for a non-digit. For example, pressing 7
            ' seeds "7" and pressing x seeds "0".
            txtNameMC.TextBox1.Text = Val(e.KeyChar)
            txtNameMC.TextBox1.SelectionStart = 1

        ElseIf KpGridW3.Grid.CurrentCell.ColumnIndex = 3 And KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(1).Value = "Text" Then 'If Type of Descriptor is Text

            ' The yes/no list is placed and seeded the same way as the other editors, but only in
            ' column 3 of rows whose type is "Text".
            ListYesNoMC.TextBox1.Text = ""
            ListYesNoMC.TextBox1.SelectionStart = 1

            ListYesNoMC.Left = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Left + KpGridW3.Left
            ListYesNoMC.Top = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Top + KpGridW3.Top
            ListYesNoMC.Width = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Width

            ListYesNoMC.Visible = True
            ListYesNoMC.Focus()
            ListYesNoMC.TextBox1.Text = e.KeyChar
            ListYesNoMC.TextBox1.SelectionStart = 1

        End If

' This label is reached both by normal fall-through and by any error raised above.
Err_:
    End Sub

    ''' <summary>
    ''' Mirrors KpGridW3_RowColKeyPress for the Contact descriptor grid KpGridW4. It uses the same
    ''' column rules and editors: txtNameContact, ListTypeContact and ListYesNoContact.
    ''' </summary>
    Private Sub KpGridW4_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW4.RowColKeyPress
        On Error GoTo Err_

        If Asc(e.KeyChar) = 9 Then Exit Sub 'if tab key is pressed
        ' Tab, Enter and Escape (9, 13 and &H1B) are passed over, so the grid keeps its own
        ' handling of these keys.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = &H1B Then Exit Sub 'if tab key is pressed

        If KpGridW4.Grid.CurrentCell.ColumnIndex = 0 Then 'For Name Descrriptor Contact Master

            ' txtNameContact is shared between the name column and the length column, so its load
            ' type is reset on each use.
            txtNameContact.TextLoadType = TextLoadType.ProperCase
            txtNameContact.TextBox1.Text = ""
            txtNameContact.TextBox1.SelectionStart = 1
            ' The cell rectangle is relative to the inner grid, so KpGridW4's offsets are added to
            ' place the editor over the cell.
            txtNameContact.Left = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Left + KpGridW4.Left
            txtNameContact.Top = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Top + KpGridW4.Top
            txtNameContact.Width = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Width
            txtNameContact.Visible = True
            txtNameContact.Focus()
            txtNameContact.TextBox1.Text = e.KeyChar
            txtNameContact.TextBox1.SelectionStart = 1

        ElseIf KpGridW4.Grid.CurrentCell.ColumnIndex = 1 Then 'For Type of Descriptor

            ListTypeContact.TextBox1.Text = ""
            ListTypeContact.TextBox1.SelectionStart = 1
            ListTypeContact.Left = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Left + KpGridW4.Left
            ListTypeContact.Top = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Top + KpGridW4.Top
            ListTypeContact.Width = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Width

            ListTypeContact.Visible = True
            ListTypeContact.Focus()
            ListTypeContact.TextBox1.Text = e.KeyChar
            ListTypeContact.TextBox1.SelectionStart = 1

        ElseIf KpGridW4.Grid.CurrentCell.ColumnIndex = 2 And KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" Then 'For Length of Descriptor if Type is Numeric

            txtNameContact.TextLoadType = TextLoadType.NumbericOnly
            txtNameContact.TextBox1.Text = ""
            txtNameContact.TextBox1.SelectionStart = 1
            txtNameContact.Left = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Left + KpGridW4.Left
            txtNameContact.Top = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Top + KpGridW4.Top
            txtNameContact.Width = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Width
            txtNameContact.Visible = True
            txtNameContact.Focus()
            ' A non-digit key seeds "0" here, because Val returns 0 for any character that is not
            ' a digit.
            txtNameContact.TextBox1.Text = Val(e.KeyChar)
            txtNameContact.TextBox1.SelectionStart = 1

        ElseIf KpGridW4.Grid.CurrentCell.ColumnIndex = 3 And KpGridW4.Grid.Rows(KpGridW4.Grid.CurrentRow.Index).Cells(1).Value = "Text" Then 'If Type of Descriptor is Text

            ListYesNoContact.TextBox1.Text = ""
            ListYesNoContact.TextBox1.SelectionStart = 1

            ListYesNoContact.Left = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Left + KpGridW4.Left
            ListYesNoContact.Top = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Top + KpGridW4.Top
            ListYesNoContact.Width = KpGridW4.Grid.GetCellDisplayRectangle(KpGridW4.Grid.CurrentCell.ColumnIndex, KpGridW4.Grid.CurrentCell.RowIndex, False).Width

            ListYesNoContact.Visible = True
            ListYesNoContact.Focus()
            ListYesNoContact.TextBox1.Text = e.KeyChar
            ListYesNoContact.TextBox1.SelectionStart = 1

        End If

Err_:
    End Sub

    Private Sub txtItem_Load(sender As Object, e As EventArgs) Handles txtItem.Load

    End Sub

    Private Sub TabAccount_Click(sender As Object, e As EventArgs) Handles TabAccount.Click

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Resizes the account grid from the account count field directly, without the confirmation
        ' prompt that txtAccount_Text_Validate shows.
        GridRemoveAdd(KpGridW1, Val(txtAccount.TextBox1.Text))
    End Sub

    ''' <summary>
    ''' Hides the overlay name editor as soon as it loses focus, so it never stays drawn over a cell
    ''' the user has left.
    ''' </summary>
    Private Sub txtNameItem_Text_LostFocus(sender As Object, e As EventArgs) Handles txtNameItem.Text_LostFocus
        Me.txtNameItem.Visible = False
    End Sub
    Private Sub txtNameMC_Text_LostFocus(sender As Object, e As EventArgs) Handles txtNameMC.Text_LostFocus
        Me.txtNameMC.Visible = False
    End Sub
    Private Sub txtNameContact_Text_LostFocus(sender As Object, e As EventArgs) Handles txtNameContact.Text_LostFocus
        Me.txtNameContact.Visible = False
    End Sub
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' SelectTab takes a zero-based index, so 3 selects the fourth tab page.
        TabControl1.SelectTab(3)
    End Sub


    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Index 2 selects the third tab page.
        TabControl1.SelectTab(2)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Index 1 selects the second tab page.
        TabControl1.SelectTab(1)
    End Sub

    ''' <summary>
    ''' Shows or hides the first defaults panel based on the Y/N field. The count in KpTextBox1 sets
    ''' how many rows are visible. Row 1 is Label18, KpListDefault1 and KpTextBox3. Row 2 is
    ''' Label15, KpListDefault2 and KpTextBox4. Row 3 is Label16, KpListDefault3 and KpTextBox5. Any
    ''' text other than "Y" or "N" leaves the panel unchanged.
    ''' </summary>
    Private Sub txtEnable_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtEnable.Text_Change
        If txtEnable.TextBox1.Text = "Y" Then
            Label11.Enabled = True
            KpTextBox1.Visible = True
            Label17.Visible = True
            Label12.Enabled = True
            Label13.Enabled = True
            Label14.Enabled = True

            ' Val returns 0 for blank or non-numeric text, so turning the panel on with an empty
            ' count defaults the count to "1".
            If Val(KpTextBox1.TextBox1.Text) = 0 Then
                KpTextBox1.TextBox1.Text = "1"
            End If

            ' The count is compared as literal text. For example, "01" gives Val 1, but it falls
            ' to the final branch and hides all three rows.
            If KpTextBox1.TextBox1.Text = "1" Then
                Label18.Visible = True
                Label15.Visible = False
                Label16.Visible = False
                KpListDefault1.Visible = True
                KpListDefault2.Visible = False
                KpListDefault3.Visible = False
                KpTextBox3.Visible = True
                KpTextBox4.Visible = False
                KpTextBox5.Visible = False
            ElseIf KpTextBox1.TextBox1.Text = "2" Then
                Label18.Visible = True
                Label15.Visible = True
                Label16.Visible = False
                KpListDefault1.Visible = True
                KpListDefault2.Visible = True
                KpListDefault3.Visible = False
                KpTextBox3.Visible = True
                KpTextBox4.Visible = True
                KpTextBox5.Visible = False
            ElseIf KpTextBox1.TextBox1.Text = "3" Then
                Label18.Visible = True
                Label15.Visible = True
                Label16.Visible = True
                KpListDefault1.Visible = True
                KpListDefault2.Visible = True
                KpListDefault3.Visible = True
                KpTextBox3.Visible = True
                KpTextBox4.Visible = True
                KpTextBox5.Visible = True
            Else
                Label18.Visible = False
                Label15.Visible = False
                Label16.Visible = False
                KpListDefault1.Visible = False
                KpListDefault2.Visible = False
                KpListDefault3.Visible = False
                KpTextBox3.Visible = False
                KpTextBox4.Visible = False
                KpTextBox5.Visible = False
            End If

        ElseIf txtEnable.TextBox1.Text = "N" Then
            ' "N" disables the labels and hides the count box and every default row, whatever
            ' count is stored.
            Label11.Enabled = False
            KpTextBox1.Visible = False
            Label17.Visible = False
            Label12.Enabled = False
            Label13.Enabled = False
            Label14.Enabled = False

            Label18.Visible = False
            Label15.Visible = False
            Label16.Visible = False
            KpListDefault1.Visible = False
            KpListDefault2.Visible = False
            KpListDefault3.Visible = False
            KpTextBox3.Visible = False
            KpTextBox4.Visible = False
            KpTextBox5.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same scheme as txtEnable_Text_Change for the second panel, driven by KpTextBox11 and the
    ''' count in KpTextBox10. Row 1 is Label21, KpListDefault8 and KpTextBox8. Row 2 is Label24,
    ''' KpListDefault7 and KpTextBox7. Row 3 is Label23, KpListDefault6 and KpTextBox6.
    ''' </summary>
    Private Sub KpTextBox11_Text_Change(sender As System.Object, e As System.EventArgs) Handles KpTextBox11.Text_Change
        If KpTextBox11.TextBox1.Text = "Y" Then
            Label28.Enabled = True
            KpTextBox10.Visible = True
            Label22.Visible = True
            Label27.Enabled = True
            Label26.Enabled = True
            Label25.Enabled = True

            ' A blank or non-numeric count becomes "1" when the panel is switched on.
            If Val(KpTextBox10.TextBox1.Text) = 0 Then
                KpTextBox10.TextBox1.Text = "1"
            End If

            ' Only the exact texts "1", "2" and "3" show rows; any other text hides all three.
            If KpTextBox10.TextBox1.Text = "1" Then
                Label21.Visible = True
                KpListDefault8.Visible = True
                KpTextBox8.Visible = True
                Label24.Visible = False
                KpListDefault7.Visible = False
                KpTextBox7.Visible = False
                Label23.Visible = False
                KpListDefault6.Visible = False
                KpTextBox6.Visible = False
            ElseIf KpTextBox10.TextBox1.Text = "2" Then
                Label21.Visible = True
                KpListDefault8.Visible = True
                KpTextBox8.Visible = True
                Label24.Visible = True
                KpListDefault7.Visible = True
                KpTextBox7.Visible = True
                Label23.Visible = False
                KpListDefault6.Visible = False
                KpTextBox6.Visible = False
            ElseIf KpTextBox10.TextBox1.Text = "3" Then
                Label21.Visible = True
                KpListDefault8.Visible = True
                KpTextBox8.Visible = True
                Label24.Visible = True
                KpListDefault7.Visible = True
                KpTextBox7.Visible = True
                Label23.Visible = True
                KpListDefault6.Visible = True
                KpTextBox6.Visible = True
            Else
                Label21.Visible = False
                KpListDefault8.Visible = False
                KpTextBox8.Visible = False
                Label24.Visible = False
                KpListDefault7.Visible = False
                KpTextBox7.Visible = False
                Label23.Visible = False
                KpListDefault6.Visible = False
                KpTextBox6.Visible = False
            End If

        ElseIf KpTextBox11.TextBox1.Text = "N" Then
            ' "N" disables the panel's labels and hides its count box and all its rows.
            Label28.Enabled = False
            KpTextBox10.Visible = False
            Label22.Visible = False
            Label27.Enabled = False
            Label26.Enabled = False
            Label25.Enabled = False

            Label21.Visible = False
            KpListDefault8.Visible = False
            KpTextBox8.Visible = False
            Label24.Visible = False
            KpListDefault7.Visible = False
            KpTextBox7.Visible = False
            Label23.Visible = False
            KpListDefault6.Visible = False
            KpTextBox6.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the first panel's visible rows in step with the count as it is typed, capping the
    ''' count at 3. For example, typing 7 rewrites the field to "3" and shows all three rows. A
    ''' count of 0 or blank hides them all.
    ''' </summary>
    Private Sub KpTextBox1_Text_Change(sender As System.Object, e As System.EventArgs) Handles KpTextBox1.Text_Change
        ' Val reads the leading number, so "2abc" counts as 2. Values such as -1 or 1.5 match no
        ' branch and leave visibility as it was.
        If Val(KpTextBox1.TextBox1.Text) >= 3 Then
            KpTextBox1.TextBox1.Text = 3
            Label18.Visible = True
            KpListDefault1.Visible = True
            KpTextBox3.Visible = True
            Label15.Visible = True
            KpListDefault2.Visible = True
            KpTextBox4.Visible = True
            Label16.Visible = True
            KpListDefault3.Visible = True
            KpTextBox5.Visible = True
        ElseIf Val(KpTextBox1.TextBox1.Text) = 0 Then
            Label18.Visible = False
            KpListDefault1.Visible = False
            KpTextBox3.Visible = False
            Label15.Visible = False
            KpListDefault2.Visible = False
            KpTextBox4.Visible = False
            Label16.Visible = False
            KpListDefault3.Visible = False
            KpTextBox5.Visible = False
        ElseIf Val(KpTextBox1.TextBox1.Text) = 1 Then
            Label18.Visible = True
            KpListDefault1.Visible = True
            KpTextBox3.Visible = True
            Label15.Visible = False
            KpListDefault2.Visible = False
            KpTextBox4.Visible = False
            Label16.Visible = False
            KpListDefault3.Visible = False
            KpTextBox5.Visible = False
        ElseIf Val(KpTextBox1.TextBox1.Text) = 2 Then
            Label18.Visible = True
            KpListDefault1.Visible = True
            KpTextBox3.Visible = True
            Label15.Visible = True
            KpListDefault2.Visible = True
            KpTextBox4.Visible = True
            Label16.Visible = False
            KpListDefault3.Visible = False
            KpTextBox5.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Does the same for the second panel: KpTextBox10 is capped at 3 and drives rows 8, 7 and 6 in
    ''' that order.
    ''' </summary>
    Private Sub KpTextBox10_Text_Change(sender As System.Object, e As System.EventArgs) Handles KpTextBox10.Text_Change
        ' The cap is applied first, so any value of 3 or more ends with the field holding "3" and
        ' all three rows shown.
        If Val(KpTextBox10.TextBox1.Text) >= 3 Then
            KpTextBox10.TextBox1.Text = 3
            Label21.Visible = True
            KpListDefault8.Visible = True
            KpTextBox8.Visible = True
            Label24.Visible = True
            KpListDefault7.Visible = True
            KpTextBox7.Visible = True
            Label23.Visible = True
            KpListDefault6.Visible = True
            KpTextBox6.Visible = True
        ElseIf Val(KpTextBox10.TextBox1.Text) = 0 Then
            Label21.Visible = False
            KpListDefault8.Visible = False
            KpTextBox8.Visible = False
            Label24.Visible = False
            KpListDefault7.Visible = False
            KpTextBox7.Visible = False
            Label23.Visible = False
            KpListDefault6.Visible = False
            KpTextBox6.Visible = False
        ElseIf Val(KpTextBox10.TextBox1.Text) = 1 Then
            Label21.Visible = True
            KpListDefault8.Visible = True
            KpTextBox8.Visible = True
            Label24.Visible = False
            KpListDefault7.Visible = False
            KpTextBox7.Visible = False
            Label23.Visible = False
            KpListDefault6.Visible = False
            KpTextBox6.Visible = False
        ElseIf Val(KpTextBox10.TextBox1.Text) = 2 Then
            Label21.Visible = True
            KpListDefault8.Visible = True
            KpTextBox8.Visible = True
            Label24.Visible = True
            KpListDefault7.Visible = True
            KpTextBox7.Visible = True
            Label23.Visible = False
            KpListDefault6.Visible = False
            KpTextBox6.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs when the MC count field is validated. If tmpAlreadyMCMasterExist is set, the user is
    ''' asked to confirm before KpGridW3 is resized. Otherwise the grid is resized at once from Val
    ''' of the field, where blank text gives 0.
    ''' </summary>
    Private Sub txtMC_Text_Validate(sender As Object) Handles txtMC.Text_Validate
        If (tmpAlreadyMCMasterExist) Then

            ' YesNoClick is reset before the dialog opens, so only the dialog's own answer can
            ' make it non-zero. A leftover value from an earlier prompt cannot count as yes.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "Changing in Master Configuration may result in lossing data, Do you want to continue?"
            ' ShowDialog blocks until the user answers, so YesNoClick is final when it is checked
            ' below.
            frmMsgYesNo.ShowDialog(Me)
            ' This disposes the form's default instance, so the next reference to frmMsgYesNo
            ' builds a new dialog.
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                ' The flag stays set on No, so the next validation of this field prompts again
                ' before rebuilding the grid.
                tmpAlreadyMCMasterExist = True
                ' On No, the field is put back to tempMCOpnNo and gets focus again, so the grid
                ' keeps its current rows.
                Me.txtMC.TextBox1.Text = tempMCOpnNo
                Me.txtMC.Focus()
                Exit Sub
            Else
                ' On Yes, the flag stays set, so a later change to the field is confirmed again
                ' before the grid is rebuilt.
                tmpAlreadyMCMasterExist = True
                GridRemoveAdd(KpGridW3, Val(txtMC.TextBox1.Text))
            End If

        Else
            GridRemoveAdd(KpGridW3, Val(txtMC.TextBox1.Text))
        End If
    End Sub

    ''' <summary>
    ''' Same confirm-then-resize flow as txtMC_Text_Validate, for the account count field and
    ''' KpGridW1, with tmpAlreadyAccMasterExist as the gate.
    ''' </summary>
    Private Sub txtAccount_Text_Validate(sender As Object) Handles txtAccount.Text_Validate
        If (tmpAlreadyAccMasterExist) Then

            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "Changing in Master Configuration may result in lossing data, Do you want to continue?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' A No answer restores tempAccOpnNo and returns focus without touching KpGridW1.
            If YesNoClick = 0 Then
                tmpAlreadyAccMasterExist = True
                Me.txtAccount.TextBox1.Text = tempAccOpnNo
                Me.txtAccount.Focus()
                Exit Sub
            Else
                tmpAlreadyAccMasterExist = True
                GridRemoveAdd(KpGridW1, Val(txtAccount.TextBox1.Text))
            End If

        Else
            ' With no existing master, the grid is resized without asking. Non-numeric text gives
            ' Val 0.
            GridRemoveAdd(KpGridW1, Val(txtAccount.TextBox1.Text))
        End If

    End Sub

    ''' <summary>
    ''' Same confirm-then-resize flow for the contact count field and KpGridW4. It is gated by
    ''' tmpAlreadyContactMasterExist, and tempContactOpnNo is restored on No.
    ''' </summary>
    Private Sub txtContact_Text_Validate(sender As Object) Handles txtContact.Text_Validate
        If (tmpAlreadyContactMasterExist) Then
            ' The answer flag is cleared before the dialog opens, so only a Yes click from this
            ' prompt lets the resize go ahead.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "Changing in Master Configuration may result in lossing data, Do you want to continue?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                tmpAlreadyContactMasterExist = True
                Me.txtContact.TextBox1.Text = tempContactOpnNo
                Me.txtContact.Focus()
                Exit Sub
            Else
                tmpAlreadyContactMasterExist = True
                ' After a Yes, KpGridW4 is resized to the new count, and the flag remains set for
                ' later edits.
                GridRemoveAdd(KpGridW4, Val(txtContact.TextBox1.Text))
            End If

        Else
            GridRemoveAdd(KpGridW4, Val(txtContact.TextBox1.Text))
        End If
    End Sub

End Class
