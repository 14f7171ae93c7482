' Handles keyboard editing of the form's third grid, whose rows hold a bill sundry name, its
' amount and a fed-as label in columns 0 to 2, and of the markup-structure picker. The grid's key
' handlers either open a floating name or amount editor over the current cell, or move to the next
' visible cell. The editors' KeyDown handlers write the chosen value back into that cell and
' return focus to the grid. F3 or Alt+C opens the master dialog in add mode, and Alt+M or Ctrl+M
' opens it in modify mode, each gated by a user permission flag. The dialog reports the saved name
' through GlobalConstant.Master_F3 or Master_AltM, which the handlers read and then clear before
' filling the current row.
Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

#Region "Grid 3"
    ''' <summary>
    ''' Runs three checks in turn on the same key: add a sundry master, modify one, then Enter
    ''' handling. Only column 0 reacts to the master shortcuts, and Enter either opens an editor
    ''' over a blank cell or moves on.
    ''' </summary>
    Private Sub KpGridW3_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW3.RowColEnter
        If KpGridW3.Grid.CurrentCell.ColumnIndex = 0 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.BillSundry_Add = False Then Exit Sub
            ' Master_F3 is cleared before the dialog opens, so a non-empty value afterwards can
            ' only come from a save in this dialog. An empty value means nothing was saved.
            frmBSundry2.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmBSundry2.KpBackScreen1.lblTitle.Text = "Bill Sundry  Master - Add"
            frmBSundry2.ShowDialog(Me)
            frmBSundry2.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            ' The new name becomes the only entry in the name editor's list, so a later commit
            ' from that editor picks it.
            txtGrid3BSName.ListBox1.Items.Clear()
            txtGrid3BSName.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtGrid3BSName.ListBox1.SelectedIndex = 0
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(0).Value = GlobalConstant.Master_F3
            ' The cell first gets the name the dialog returned. It is then overwritten with the
            ' name stored in the loaded master record, along with that record's default amount
            ' formatted to two decimals.
            Dim udtBSMaster As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(GlobalConstant.C_MS.MasterName2Code(GlobalConstant.Master_F3, 9, 0))
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(0).Value = udtBSMaster.Name
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(1).Value = GlobalConstant.KPCurrencyFormat(udtBSMaster.DefaultValue, 2)
            ' Maps the numeric fed-as code to the label shown in column 2. Code 4 gives an empty
            ' label, and a code outside 0 to 6 leaves column 2 as it was.
            If udtBSMaster.BSFedAs = 0 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "Abs Amt"
            ElseIf udtBSMaster.BSFedAs = 1 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "PMU"
            ElseIf udtBSMaster.BSFedAs = 2 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "PAU"
            ElseIf udtBSMaster.BSFedAs = 3 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "%"
            ElseIf udtBSMaster.BSFedAs = 4 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = ""
            ElseIf udtBSMaster.BSFedAs = 5 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "PSU"
            ElseIf udtBSMaster.BSFedAs = 6 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "Amt Equal To"
            End If
            ' Both shared results are cleared so the next dialog call starts from empty.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        End If

        ' And binds tighter than Or, so this reads as column 0 and (Alt+M or Ctrl+M).
        If KpGridW3.Grid.CurrentCell.ColumnIndex = 0 And (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.BillSundry_Modify = False Then Exit Sub
            frmBSundry2.KpBackScreen1.lblTitle.Text = "Modify Bill Sundry Master"
            ' The modify dialog learns which record to edit from the current cell's name,
            ' converted to a master code.
            frmBSundry2.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(CStr(KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(0).Value), 9, 0)
            frmBSundry2.ShowDialog(Me)
            frmBSundry2.Dispose()
            ' An empty Master_AltM after the dialog is treated as no change, and the row keeps its
            ' values.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtGrid3BSName.ListBox1.Items.Clear()
            txtGrid3BSName.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtGrid3BSName.ListBox1.SelectedIndex = 0
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(0).Value = GlobalConstant.Master_AltM
            Dim udtBSMaster As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(GlobalConstant.C_MS.MasterName2Code(GlobalConstant.Master_AltM, 9, 0))
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(0).Value = udtBSMaster.Name
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(1).Value = GlobalConstant.KPCurrencyFormat(udtBSMaster.DefaultValue, 2)
            If udtBSMaster.BSFedAs = 0 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "Abs Amt"
            ElseIf udtBSMaster.BSFedAs = 1 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "PMU"
            ElseIf udtBSMaster.BSFedAs = 2 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "PAU"
            ElseIf udtBSMaster.BSFedAs = 3 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "%"
            ElseIf udtBSMaster.BSFedAs = 4 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = ""
            ElseIf udtBSMaster.BSFedAs = 5 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "PSU"
            ElseIf udtBSMaster.BSFedAs = 6 Then
                KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "Amt Equal To"
            End If
            GlobalConstant.Master_AltM = ""
        End If

        ' Enter on a blank name cell opens the name editor instead of moving on. A filled cell
        ' falls through to the navigation branch below.
        If KpGridW3.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(0).Value = "" Then
            txtGrid3BSName.TextBox1.Text = ""
            txtGrid3BSName.TextBox1.SelectionStart = 1
            ' Left, top and width all come from the current cell's display rectangle, offset by
            ' the grid's own position, so the floating editor sits over the cell.
            txtGrid3BSName.Left = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Left + KpGridW3.Left
            txtGrid3BSName.Top = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Top + KpGridW3.Top
            txtGrid3BSName.Width = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Width
            txtGrid3BSName.Visible = True
            txtGrid3BSName.Focus()
            txtGrid3BSName.TextBox1.Text = ""
            txtGrid3BSName.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW3.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter And KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(1).Value = "" Then
            txtGrid3Amt.TextBox1.Text = ""
            txtGrid3Amt.TextBox1.SelectionStart = 1
            txtGrid3Amt.Left = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Left + KpGridW3.Left
            txtGrid3Amt.Top = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Top + KpGridW3.Top
            txtGrid3Amt.Width = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Width
            txtGrid3Amt.Visible = True
            txtGrid3Amt.Focus()
            txtGrid3Amt.TextBox1.Text = ""
            txtGrid3Amt.TextBox1.SelectionStart = 1
            ' A typed space followed by a backspace leaves the text empty but passes through the
            ' editor's own keystroke handling.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        Else
            ' Scans right from the current column for the first visible cell in the row. After
            ' Exit For, i equals UiArrowKey; a scan that finds nothing leaves UiArrowKey at the
            ' current column and i at ColumnCount.
            Dim LastColIndex As Integer
            Dim UiArrowKey As Integer
            Dim i As Integer
            UiArrowKey = KpGridW3.Grid.CurrentCell.ColumnIndex
            LastColIndex = UiArrowKey
            For i = KpGridW3.Grid.CurrentCell.ColumnIndex + 1 To KpGridW3.Grid.ColumnCount - 1
                If KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    UiArrowKey = i
                    Exit For
                End If
            Next
            If e.KeyCode = Keys.Enter Then
                ' With And above Or, this is (a later visible column was found and the current
                ' column is not 75) or (the found column is past 75). Example: with columns 0 to 2
                ' visible and the caret on column 1, UiArrowKey and i are 2, so Enter moves to
                ' column 2. On column 2 nothing is found, so Enter goes to column 0 of the next
                ' row.
                If KpGridW3.Grid.CurrentCell.ColumnIndex <> UiArrowKey And KpGridW3.Grid.CurrentCell.ColumnIndex <> 75 Or UiArrowKey > 75 Then
                    KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(i)
                Else
                    ' Expects a row below the current one to exist.
                    KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turns a printable keystroke on the grid into the start of an edit, opening the matching
    ''' floating editor pre-filled with the typed character.
    ''' </summary>
    Private Sub KpGridW3_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW3.RowColKeyPress
        ' Any runtime error jumps to ErrGrid3 at the end, so the keystroke is silently dropped.
        On Error GoTo ErrGrid3

        If Asc(e.KeyChar) = 9 Then Exit Sub

        ' Tab, Enter and Escape (character codes 9, 13 and 27) never open an editor here.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then
            Exit Sub
        Else

            If KpGridW3.Grid.CurrentCell.ColumnIndex = 0 Then
                txtGrid3BSName.TextBox1.Text = ""
                txtGrid3BSName.TextBox1.SelectionStart = 1
                txtGrid3BSName.Left = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Left + KpGridW3.Left
                txtGrid3BSName.Top = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Top + KpGridW3.Top
                txtGrid3BSName.Width = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Width
                txtGrid3BSName.Visible = True
                txtGrid3BSName.Focus()
                ' The typed character becomes the first character of the search text, with the
                ' caret placed after it.
                txtGrid3BSName.TextBox1.Text = CStr(e.KeyChar)
                txtGrid3BSName.TextBox1.SelectionStart = 1
                ' The simulated space and backspace run only when the list already has entries.
                ' They leave the text as typed while still going through the editor's keystroke
                ' handling.
                If txtGrid3BSName.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If

                Exit Sub
            Else

                If KpGridW3.Grid.CurrentCell.ColumnIndex = 1 Then
                    txtGrid3Amt.TextBox1.Text = ""
                    txtGrid3Amt.TextBox1.SelectionStart = 1
                    txtGrid3Amt.Left = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Left + KpGridW3.Left
                    txtGrid3Amt.Top = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Top + KpGridW3.Top
                    txtGrid3Amt.Width = KpGridW3.Grid.GetCellDisplayRectangle(KpGridW3.Grid.CurrentCell.ColumnIndex, KpGridW3.Grid.CurrentCell.RowIndex, False).Width
                    txtGrid3Amt.Visible = True
                    txtGrid3Amt.Focus()
                    ' Val reads the typed character as a number, so a digit such as 7 gives "7"
                    ' and a letter gives "0".
                    txtGrid3Amt.TextBox1.Text = CStr(Val(e.KeyChar))
                    txtGrid3Amt.TextBox1.SelectionStart = 1
                End If
            End If
        End If


        Exit Sub
ErrGrid3:
    End Sub
    ''' <summary>
    ''' Commits the floating amount editor on Enter: it normalises the text, writes it to the amount
    ''' cell, advances the grid and recalculates.
    ''' </summary>
    Private Sub txtGrid3Amt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid3Amt.Text_KeyDown
        ' Escape returns at once without writing anything to the grid.
        If e.KeyCode = Keys.Escape Then Exit Sub
        Dim UiArrowKey As Integer
        Dim i As Integer
        UiArrowKey = KpGridW3.Grid.CurrentCell.ColumnIndex
        ' Same rightward scan as in the grid handler, leaving i on the next visible column, or at
        ' ColumnCount when none is found.
        For i = KpGridW3.Grid.CurrentCell.ColumnIndex + 1 To KpGridW3.Grid.ColumnCount - 1
            If KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                UiArrowKey = i
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            ' Empty text or text equal to zero is stored as "0.00", so the cell never ends up
            ' blank.
            If txtGrid3Amt.TextBox1.Text = "" OrElse txtGrid3Amt.TextBox1.Text = 0 Then txtGrid3Amt.TextBox1.Text = "0.00"

            ' Only column 1 receives the value, passed through KPCurrencyFormat with two decimals.
            If KpGridW3.Grid.CurrentCell.ColumnIndex = 1 Then KpGridW3.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtGrid3Amt.TextBox1.Text, 2)


            ' Marking the key handled and suppressed keeps this Enter from also reaching the text
            ' box.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            ' Same navigation rule as the grid's Enter handling, with focus handed back to the
            ' grid so further keys reach it.
            If KpGridW3.Grid.CurrentCell.ColumnIndex <> UiArrowKey And KpGridW3.Grid.CurrentCell.ColumnIndex <> 75 Or UiArrowKey > 75 Then
                KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(i)
                KpGridW3.Focus()
            Else
                KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW3.Focus()
            End If

            ' The cell already holds the new amount when RecalculateGrid runs.
            txtGrid3Amt.Visible = False
            RecalculateGrid()
        End If
    End Sub
    ''' <summary>
    ''' The add and modify shortcuts fill the editor's text and then fall through to the same commit
    ''' path as Enter. Any other key returns without doing anything.
    ''' </summary>
    Private Sub txtGrid3BSName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid3BSName.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.BillSundry_Add = False Then Exit Sub
            frmBSundry2.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmBSundry2.KpBackScreen1.lblTitle.Text = "Bill Sundry  Master - Add"
            frmBSundry2.ShowDialog(Me)
            frmBSundry2.Dispose()
            ' An empty Master_F3 means nothing was saved, so the handler returns before
            ' committing.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtGrid3BSName.ListBox1.Items.Clear()
            txtGrid3BSName.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtGrid3BSName.ListBox1.SelectedIndex = 0
            txtGrid3BSName.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.BillSundry_Modify = False Then Exit Sub
            frmBSundry2.KpBackScreen1.lblTitle.Text = "Modify Bill Sundry Master"
            ' The record to modify is looked up from whatever name is currently in the editor's
            ' text.
            frmBSundry2.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtGrid3BSName.TextBox1.Text, 9, 0)
            frmBSundry2.ShowDialog(Me)
            frmBSundry2.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtGrid3BSName.ListBox1.Items.Clear()
            txtGrid3BSName.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtGrid3BSName.ListBox1.SelectedIndex = 0
            txtGrid3BSName.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Dim LastColIndex As Integer
        Dim UiArrowKey As Integer
        UiArrowKey = KpGridW3.Grid.CurrentCell.ColumnIndex
        LastColIndex = UiArrowKey
        Dim i As Integer = 0
        ' Finds the next visible column before committing, so the grid can move there once the row
        ' is filled.
        For i = KpGridW3.Grid.CurrentCell.ColumnIndex + 1 To KpGridW3.Grid.ColumnCount - 1
            If KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                UiArrowKey = i
                Exit For
            End If
        Next

        ' The committed name is taken from the list's current text, replacing whatever was typed.
        txtGrid3BSName.TextBox1.Text = txtGrid3BSName.ListBox1.Text
        ' With an empty result, the user is told no bill sundry was found, the editor is hidden
        ' and the row is left untouched.
        If txtGrid3BSName.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Bill Sundry Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtGrid3BSName.Visible = False
            KpGridW3.Focus()
            Exit Sub
        End If
        ' The name is converted to a master code and the full record is loaded. The row then shows
        ' the stored name, the default amount to two decimals and the fed-as label, mapped as in
        ' the grid handler.
        Dim udtBSMaster As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(GlobalConstant.C_MS.MasterName2Code(txtGrid3BSName.TextBox1.Text, 9, 0))
        KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(0).Value = udtBSMaster.Name
        KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(1).Value = GlobalConstant.KPCurrencyFormat(udtBSMaster.DefaultValue, 2)
        If udtBSMaster.BSFedAs = 0 Then
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "Abs Amt"
        ElseIf udtBSMaster.BSFedAs = 1 Then
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "PMU"
        ElseIf udtBSMaster.BSFedAs = 2 Then
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "PAU"
        ElseIf udtBSMaster.BSFedAs = 3 Then
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "%"
        ElseIf udtBSMaster.BSFedAs = 4 Then
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = ""
        ElseIf udtBSMaster.BSFedAs = 5 Then
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "PSU"
        ElseIf udtBSMaster.BSFedAs = 6 Then
            KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(2).Value = "Amt Equal To"
        End If

        If txtGrid3BSName.TextBox1.Text = "" Then Exit Sub

        ' Same navigation rule as the other handlers, but with 85 in place of 75 as the column
        ' threshold.
        If KpGridW3.Grid.CurrentCell.ColumnIndex <> UiArrowKey And KpGridW3.Grid.CurrentCell.ColumnIndex <> 85 Or UiArrowKey > 85 Then
            KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index).Cells(i)
            KpGridW3.Focus()
        Else
            KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(KpGridW3.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW3.Focus()
        End If
        ' DoEvents lets pending messages from the cell and focus change be processed before the
        ' editor is hidden, and again after.
        Application.DoEvents()
        txtGrid3BSName.Visible = False
        Application.DoEvents()
    End Sub
#End Region

    ''' <summary>
    ''' Opens the markup-structure master from the picker. F3 or Alt+C adds and Alt+M or Ctrl+M
    ''' modifies the typed name, each gated by its permission flag; the saved name goes into the
    ''' picker's list and text.
    ''' </summary>
    Private Sub txtMarkupStructure_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMarkupStructure.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_Add = False Then Exit Sub
            frmDisMarkupStructure.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Markup Structure Master - Add"
            ' MarkupDiscountType is set to "Markup" before every show, in both add and modify
            ' mode, so the dialog is told it is handling a markup structure.
            frmDisMarkupStructure.MarkupDiscountType = "Markup"
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtMarkupStructure.ListBox1.Items.Clear()
            txtMarkupStructure.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtMarkupStructure.ListBox1.SelectedIndex = 0
            txtMarkupStructure.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        End If

        ' This is a separate If rather than ElseIf, so both blocks are tested for each key, though
        ' one keystroke can match only one of them.
        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_Modify = False Then Exit Sub
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Modify Markup Structure Master"
            frmDisMarkupStructure.MarkupDiscountType = "Markup"
            frmDisMarkupStructure.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMarkupStructure.TextBox1.Text, 31, 0)
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtMarkupStructure.ListBox1.Items.Clear()
            txtMarkupStructure.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtMarkupStructure.ListBox1.SelectedIndex = 0
            txtMarkupStructure.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtGrid3BSName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGrid3BSName.Load

    End Sub
End Class
