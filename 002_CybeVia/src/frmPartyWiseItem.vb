''' <summary>
''' Keeps the list of items linked to each party (account), edited in a 100-row grid with an item
''' name column and a description column. Pressing Enter in the party box clears the grid and fills
''' it from PartyItemCode in srno order. Typing in a grid cell opens a floating list box over column
''' 0 or a text box over column 1, and Enter there writes the value back into the cell and moves to
''' the next cell. Saving rejects duplicate item names, asks for confirmation, deletes the party's
''' rows and inserts one row for each filled grid row. The shared globals Master_F3, Master_AltM,
''' YesNoClick and EnterKey_NotValid carry results to and from the master and message dialogs.
''' </summary>
Public Class frmPartyWiseItem
    Private Sub frmPartyWiseItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            Call CmdSave_Click(sender, e)
        End If
        ' The lookup key is the Alt (or Control) flag's text joined to the key code. On a match,
        ' "True" plus the key code is passed to KpBackScreen1, and only F3 and Alt+C are marked
        ' handled.
        If GlobalConstant.ShortcutUniverse(e.Alt & e.KeyCode) = True Or GlobalConstant.ShortcutUniverse(e.Control & e.KeyCode) = True Then
            Me.KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
                e.Handled = True
            End If
        Else
            ' Other keys are passed on as a bare key code, unless focus is in a KPListBox or
            ' KPGridW, which the type name check leaves out.
            If Me.ActiveControl.GetType().Name <> "KPListBox" And Me.ActiveControl.GetType().Name <> "KPGridW" Then
                Me.KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
        End If
    End Sub
    Private Sub CmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub
    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim Qry As String
        ' Rows are compared from the top down to the first blank row, each only against the rows
        ' after it.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            ' Cleared cells hold "" rather than Nothing, but VB treats Nothing and an empty string
            ' as equal here, so a cleared row still ends the scan.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                Exit For
            Else
                For j = i + 1 To KpGridW1.Grid.RowCount - 1
                    If KpGridW1.Grid.Rows(j).Cells(0).Value = Nothing Then
                        Exit For
                    Else
                        ' Example: rows "A", "B", "A" give a match at i=0, j=2, and the message
                        ' reports Srno 3 (j+1), the later of the two rows.
                        If KpGridW1.Grid.Rows(j).Cells(0).Value = KpGridW1.Grid.Rows(i).Cells(0).Value Then
                            ' YesNoClick is reset so that a value left over from an earlier dialog
                            ' can't be read later.
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            Application.DoEvents()
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Duplicate Item Srno : " & j + 1 & "."
                            frmMsgOk.ShowDialog(Me)
                            ' The dialog is disposed after each use, so the next access to the
                            ' default instance creates a fresh form.
                            frmMsgOk.Dispose()
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                Next
            End If
        Next
        ' Save and Quit stay disabled from the confirmation until the writes finish, so neither
        ' can be triggered again partway through. Every exit below turns them back on.
        Me.CmdSave.Enabled = False
        Me.CmdQuit.Enabled = False
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Party Wise Item ?"
        frmMsgYesNo.ShowDialog()
        frmMsgYesNo.Dispose()
        ' YesNoClick is still 0 unless the dialog changed it, so 0 is taken as a refusal and
        ' nothing is written.
        If YesNoClick = 0 Then
            Me.CmdSave.Enabled = True
            Me.CmdQuit.Enabled = True
            Exit Sub
        End If
        j = 0
        ' Saving replaces the party's rows instead of updating them: all old rows go first, so a
        ' list that is now shorter leaves no stale rows behind.
        Qry = "Delete from PartyItemCode  where MasterCode=" & C_MS.MasterName2Code(KpListBox1.TextBox1.Text, 2, 0) & ""
        C_EQ.RunSqlQueryExecute(Qry, 1, 0, "")
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                Exit For
            Else
                ' srno is the grid position (i + 1), which is the order the party box's loader
                ' uses to read the rows back. Only rows up to the first blank are written.
                Qry = "insert into PartyItemCode  values (" & C_MS.MasterName2Code(KpListBox1.TextBox1.Text, 2, 0) & "," & i + 1 & ","
                ' The item name goes through C_MS.MasterName2Code with 6, as the party does with
                ' 2. Single quotes in the description are doubled to fit inside the SQL literal,
                ' for example it's becomes it''s.
                Qry = Qry & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(0).Value, 6, 0) & ",'" & Replace(Convert.ToString(KpGridW1.Grid.Rows(i).Cells(1).Value), "'", "''") & "')"
                C_EQ.RunSqlQueryExecute(Qry, 1, 0, "")
            End If
        Next
        Label2.Text = "Last Party Entered : " & KpListBox1.TextBox1.Text
        Me.CmdSave.Enabled = True
        Me.CmdQuit.Enabled = True
        ' The grid is cleared the same way the party box clears it, up to the first blank row,
        ' ready for the next party.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                Exit For
            Else
                KpGridW1.Grid.Rows(i).Cells(0).Value = ""
                KpGridW1.Grid.Rows(i).Cells(1).Value = ""
            End If
        Next
        ' Focus goes back to the party box with an empty name so the next party can be entered at
        ' once. A space is queued through SendKeys and EnterKey_NotValid is set first.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
        KpListBox1.TextBox1.Text = ""
        KpListBox1.TextBox1.SelectionStart = 1
        SendKeys.Send(" ")
        EnterKey_NotValid = True
        KpListBox1.Focus()
        Exit Sub
    End Sub
    Private Sub frmPartyWiseItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form fills the screen width, keeps 112 pixels of height clear and sits 22 pixels
        ' from the top.
        Me.Height = CInt(ScreenHeight - 112)
        Me.Width = CInt(ScreenWidth)
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "Party Wise Item Code"
        KpGridW1.Grid.ColumnCount = 2
        ' The grid has a fixed 100 rows, which is how many items one party can be given on this
        ' screen.
        KpGridW1.Grid.RowCount = 100
        KpGridW1.Grid.Columns(0).Name = "Item Name"
        KpGridW1.Grid.Columns(1).Name = "Description"
        KpGridW1.Width = 590
        KpGridW1.Grid.Columns(0).Width = 250
        KpGridW1.Grid.Columns(1).Width = 250
        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            ' Row headers show 1 to 100, the same numbers used as srno and as the Srno in the
            ' duplicate message.
            R.HeaderCell.Value = String.Format("{0}", R.Index + 1)
        Next
    End Sub

    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.Escape Then
            ' Escape in the grid blanks only the current cell.
            KpGridW1.Grid.CurrentCell.Value = ""
            Exit Sub
        End If
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' F3 or Alt+C adds an item master only when the user's Item_Add right is set. The new
            ' name comes back through the global Master_F3, and "" means nothing was added.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Add Item Master"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                Me.KpListBox2.ListBox1.Items.Clear()
                Me.KpListBox2.ListBox1.Items.Add(Master_F3)
                Me.KpListBox2.ListBox1.SelectedIndex = 0
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                Exit Sub
            End If
        End If
        ' Enter on an empty item cell opens the picker instead of moving. The cell's display
        ' rectangle is relative to the grid, so the grid's Left and Top are added. For example, a
        ' cell at Left 40 in a grid at Left 10 puts the list at 50.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Return) And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = 0) Then
            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            KpListBox2.TextBox1.Text = ""
            KpListBox2.TextBox1.SelectionStart = 1
            KpListBox2.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            KpListBox2.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            KpListBox2.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            KpListBox2.Visible = True
            KpListBox2.Focus()
            KpListBox2.TextBox1.Text = ""
            KpListBox2.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            Exit Sub
        End If
        If e.KeyCode = Keys.Return Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                ' Moving from item to description copies the item name into an empty description
                ' as a default. A description already typed is kept.
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value
                End If
                KpGridW1.Focus()
                Exit Sub
            Else
                ' From the description column, Enter moves to the next row's item cell. On row 100
                ' there is no next row, so the cell stays put.
                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
                Exit Sub
            End If
        End If
    End Sub
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9), Enter (13) and Escape (27) are handled elsewhere and open no editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            KpListBox2.TextBox1.Text = ""
            KpListBox2.TextBox1.SelectionStart = 1
            KpListBox2.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            KpListBox2.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            KpListBox2.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            KpListBox2.Visible = True
            KpListBox2.Focus()
            ' The key that opened the picker becomes its first character, and the caret is placed
            ' after it so typing goes on from there.
            KpListBox2.TextBox1.Text = e.KeyChar
            KpListBox2.TextBox1.SelectionStart = 1
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            KpTextBox1.TextBox1.SelectionStart = 1
            KpTextBox1.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            KpTextBox1.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            KpTextBox1.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            KpTextBox1.Visible = True
            KpTextBox1.Focus()
            ' The description editor starts the same way, with the typed character and the caret
            ' after it, over the column 1 cell.
            KpTextBox1.TextBox1.Text = e.KeyChar
            KpTextBox1.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
    End Sub
    Private Sub KpTextBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextBox1.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            KpTextBox1.Visible = False
            ' The value is written to column 1 of the current row before the move. Column 1 is
            ' then current, so the branch below goes to column 0 of the next row, if there is one.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Grid.CurrentCell.Value = KpTextBox1.TextBox1.Text
            KpTextBox1.Visible = False
            KpGridW1.Focus()
            ' After the write above, column 1 is always current, so this always takes the next-row
            ' branch.
            If e.KeyCode = Keys.Return Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                    KpGridW1.Focus()
                Else
                    If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            ' Pending messages are processed so the grid updates and takes focus before the key
            ' event ends.
            Application.DoEvents()
            Exit Sub
        End If
    End Sub
    Private Sub ListMethod_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListBox2.Text_KeyDown
        Dim i As Long
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item Master - Add"
            frmItem.ShowDialog()
            frmItem.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                Me.KpListBox2.ListBox1.Items.Clear()
                Me.KpListBox2.ListBox1.Items.Add(Master_F3)
                Me.KpListBox2.ListBox1.SelectedIndex = 0
                Me.KpListBox2.TextBox1.Text = Master_F3
                Master_F3 = ""
            End If
        ElseIf e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(Me.KpListBox2.TextBox1.Text, 6, 0)
            frmItem.ShowDialog()
            frmItem.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.KpListBox2.ListBox1.Items.Clear()
            Me.KpListBox2.ListBox1.Items.Add(Master_AltM)
            Me.KpListBox2.ListBox1.SelectedIndex = 0
            Me.KpListBox2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Return Then
        Else
            Exit Sub
        End If
        EnterKey_NotValid = True
        EnterKey_GridList = True
        e.SuppressKeyPress = True
        ' The value written is the list's selected entry, not the text typed, so typing only
        ' narrows the choice. After F3 or Alt+M the list holds just the returned name.
        KpListBox2.TextBox1.Text = KpListBox2.ListBox1.Text
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
        KpGridW1.Grid.CurrentCell.Value = KpListBox2.TextBox1.Text
        KpListBox2.Visible = False
        KpGridW1.Focus()
        ' Only Enter moves on. After adding or modifying an item, the name goes into the cell but
        ' the cell stays current.
        If e.KeyCode = Keys.Return Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                ' Column 0 was made current just above, so this branch always runs, and it
                ' replaces the description with the item name. RowColEnter, by contrast, copies
                ' the name only into an empty description.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = KpListBox2.TextBox1.Text
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        Application.DoEvents()
        Exit Sub
    End Sub
    Private Sub KpListBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListBox1.Text_KeyDown
        Dim Qry As String
        Dim HRec As ADODB.Recordset
        Dim i, j As Integer
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Party add and modify go through the account master with the Account_Add and
            ' Account_Modify rights, using code 2, just as the item picker uses code 6.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                Me.KpListBox1.ListBox1.Items.Clear()
                Me.KpListBox1.ListBox1.Items.Add(Master_F3)
                Me.KpListBox1.ListBox1.SelectedIndex = 0
                Me.KpListBox1.TextBox1.Text = Master_F3
                Master_F3 = ""
            End If
        End If
        ' After F3 or Alt/Ctrl+M the party box shows the returned name, but the grid is reloaded
        ' only when Enter is pressed.
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(Me.KpListBox1.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog()
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            Me.KpListBox1.ListBox1.Items.Clear()
            Me.KpListBox1.ListBox1.Items.Add(Master_AltM)
            Me.KpListBox1.ListBox1.SelectedIndex = 0
            Me.KpListBox1.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
        If e.KeyCode = Keys.Return Then
            ' The previous party's rows are cleared first, so a party with fewer saved items shows
            ' no leftover rows.
            For i = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                    Exit For
                Else
                    KpGridW1.Grid.Rows(i).Cells(0).Value = ""
                    KpGridW1.Grid.Rows(i).Cells(1).Value = ""
                End If
            Next
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
            ' The party is taken from the selected list entry, which also replaces the typed text
            ' shown in the box.
            KpListBox1.TextBox1.Text = KpListBox1.ListBox1.Text
            Qry = "select itemcode,description from PartyItemCode where mastercode=" & C_MS.MasterName2Code(KpListBox1.TextBox1.Text, 2, 0) & " order by srno"
            HRec = New ADODB.Recordset
            HRec = C_EQ.RunSqlQueryReturn(Qry, 1)
            i = 0
            If HRec.RecordCount > 0 Then
                While (Not HRec.EOF())
                    ' Rows fill from the top in srno order. Stored item codes are turned back into
                    ' names with C_MS.MasterCode2Name, so the grid always holds names, which Save
                    ' converts again.
                    KpGridW1.Grid.Rows(i).Cells(0).Value = C_MS.MasterCode2Name(HRec.Fields("itemcode").Value)
                    KpGridW1.Grid.Rows(i).Cells(1).Value = HRec.Fields("description").Value
                    i = i + 1
                    HRec.MoveNext()
                End While
            Else
                For i = 0 To KpGridW1.Grid.RowCount - 1
                    ' Len gives 0 for both Nothing and "", so this clearing loop stops at a
                    ' never-filled row or a cleared one alike.
                    If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then
                        Exit For
                    Else
                        KpGridW1.Grid.Rows(i).Cells(0).Value = ""
                        KpGridW1.Grid.Rows(i).Cells(1).Value = ""
                    End If
                Next
            End If
        End If
    End Sub
End Class
