' Handles keys pressed in the serial-number detail grid and fills defaults for a new row's
' description columns. F7 copies the previous row. On the supplier column, keys open the account
' form or a pop-up list. On the twenty description columns, each column's setting string decides
' whether Enter opens a lookup list and F3 opens an add-master dialog. Any other Enter checks that
' the serial number is filled and moves to the next visible column, the next row or the save
' button. Child dialogs hand back their result through the shared Master_F3 and Master_AltM
' values, which are cleared before and after each use.
Partial Public Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form

#Region "Declaration For Form"

#End Region

    ''' <summary>
    ''' Works out the key's action from the current cell's column. Every branch that opens a dialog
    ''' or pop-up returns early, so the Enter navigation at the end runs only when no earlier branch
    ''' handled the key.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' F7 copies the previous row only while cell 1 of the current row is still empty. Once
        ' that cell holds a value, F7 drops to the Else branch, where it matches none of the
        ' handled keys.
        If e.KeyCode = Keys.F7 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = Nothing Then 'F7 ( Copy Previous Value )
            Dim iCol As Integer
            ' The first row has no row above it, so F7 does nothing there.
            If KpGridW1.Grid.CurrentRow.Index > 0 Then
                ' Column 0 is left out of the copy, so each row keeps its own serial number while
                ' columns 1 onward copy down. For example, with 5 columns, cells 1 to 4 are copied
                ' from the row above.
                For iCol = 1 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(iCol).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(iCol).Value
                Next
            End If
        Else
            ' CurCol ends up as the first visible column to the right of the current one, and
            ' tmpColIndex2 holds the same index at the Exit For. For example, if the current
            ' column is 3, column 4 is hidden and column 5 is visible, both become 5. If no later
            ' column is visible, CurCol stays equal to the current column, which sends Enter to
            ' the next-row branch below.
            Dim CurCol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim TmpColIndex As Integer = CurCol
            Dim tmpColIndex2 As Integer
            For tmpColIndex2 = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex2).Visible = True Then
                    CurCol = tmpColIndex2
                    Exit For
                End If
            Next
            ' Supplier-column keys: F3 adds an account, Alt+M or Ctrl+M modifies the account named
            ' in the cell, and Enter on an empty cell opens the supplier pick list.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Supplier Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Supplier And e.KeyCode = Keys.F3 And Not EnterKey_GridList Then    'F3 Options
                    ' F3 is ignored unless the user has the account-add right. EnterKey_GridList
                    ' must also be false.
                    If Not ConfUserControl.MasterDetails.Account_Add Then Exit Sub
                    frmAccount.Master_F3New = True
                    Master_F3 = ""
                    frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                    ' The dialog is modal and is disposed straight after, so each F3 press works
                    ' on a fresh account form. Master_F3 is cleared beforehand so that a value
                    ' left over from an earlier use is never written in.
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    ' If the dialog leaves Master_F3 empty, the cell keeps its old value.
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = Master_F3
                    Master_F3 = ""
                    Master_AltM = ""
                End If
                ' In VB, And binds tighter than Or, so this matches M pressed with either Alt or
                ' Ctrl.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Supplier And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then   ''Alt + M Options
                    If Not ConfUserControl.MasterDetails.Account_Modify Then Exit Sub
                    Master_AltM = ""
                    frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                    ' The account form is told which account to edit by turning the supplier name
                    ' in the cell into its master code.
                    frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value, 2, 0)
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    ' The modified account's value comes back in Master_AltM. If it is empty, the
                    ' cell is not changed.
                    If Master_AltM = "" Then Exit Sub
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = Master_AltM
                    Master_AltM = ""
                End If
                ' Enter on an empty supplier cell opens the pick list instead of moving on. Enter
                ' on a filled supplier cell falls through to the navigation below.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Supplier And e.KeyCode = Keys.Enter And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value) = 0) Then
                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1
                    ' The cell rectangle is relative to the grid, so the grid's own Left and Top
                    ' are added to place the pop-up exactly over the cell on the form.
                    ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ListSupplier.Visible = True
                    ' The text box is cleared again after Focus, so the pop-up starts with empty
                    ' text however focusing changed it.
                    ListSupplier.Focus()
                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1
                    ' When the list has items, a space and then a backspace are sent to the
                    ' focused pop-up. Its text box sees an edit that still leaves the text empty.
                    If ListSupplier.ListBox1.Items.Count > 0 Then
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If
                    Application.DoEvents()
                    ' Returning here stops the Enter from also running the navigation further
                    ' down.
                    Exit Sub
                End If
            End If
            ' Enter on an empty cell in one of the twenty description columns may open that
            ' column's lookup list.
            If e.KeyCode = Keys.Enter And (Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value) = 0) And _
             ((KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Or _
              KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Or _
              KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Or _
              KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20)) Then
                Dim tmpDes() As String
                ' A column's setting is found by its offset from GrdTag_Desc1, so Desc1 reads
                ' entry 0 and Desc20 reads entry 19. This holds only while the twenty columns are
                ' consecutive. The setting is split on "@@@@@": field 0 is the type code and field
                ' 1 a flag.
                tmpDes = Split(tmpDesSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Desc1), "@@@@@")
                ' The list opens only for type 0 with the flag True. In any other case the key
                ' falls through to the F3 check and, being Enter, reaches the navigation branch.
                If tmpDes(0) = 0 And tmpDes(1) = True Then
                    txtDescList.TextBox1.Text = ""
                    txtDescList.TextBox1.SelectionStart = 1
                    txtDescList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDescList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDescList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ' Exactly one of these matches, so the list is set to load the entries
                    ' belonging to this particular description column.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_1
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_2
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_3
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_4
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_5
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_6
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_7
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_8
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_9
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_10
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_11
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_12
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_13
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_14
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_15
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_16
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_17
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_18
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_19
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then txtDescList.ListLoadType = CybeVia.ListLoadType.SerialDescription_20
                    txtDescList.Visible = True
                    txtDescList.Focus()
                    ' The caret is set again after Focus, just as the supplier pop-up resets its
                    ' text after Focus.
                    txtDescList.TextBox1.SelectionStart = 1
                    If txtDescList.ListBox1.Items.Count > 0 Then
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If
                    ' Returning here keeps Enter from also moving the current cell.
                    Exit Sub
                End If
            End If
            ' F3 on a description column is handled here. Every other key, including Enter from
            ' the branches above, goes to the Else part.
            If e.KeyCode = Keys.F3 And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Or _
             KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Or _
             KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Or _
             KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20) Then
                'F3 Options
                Dim tmpDes() As String
                tmpDes = Split(tmpDesSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Desc1), "@@@@@")
                ' Adding a master entry is offered only for the same type-0, flag-True setting
                ' that gets a lookup list. Otherwise F3 does nothing.
                If tmpDes(0) = 0 And tmpDes(1) = True Then
                    frmF3DefaultMaster.Master_F3New = True
                    Master_F3 = ""
                    frmF3DefaultMaster.lblTitle.Text = "Serial Description Master - Add"
                    ' Each description column passes its own master code: Desc1 gives 152, and
                    ' each later column adds one, up to Desc20 with 171.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Then frmF3DefaultMaster.CreateF3MasterCode = 152
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Then frmF3DefaultMaster.CreateF3MasterCode = 153
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Then frmF3DefaultMaster.CreateF3MasterCode = 154
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Then frmF3DefaultMaster.CreateF3MasterCode = 155
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Then frmF3DefaultMaster.CreateF3MasterCode = 156
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Then frmF3DefaultMaster.CreateF3MasterCode = 157
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Then frmF3DefaultMaster.CreateF3MasterCode = 158
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Then frmF3DefaultMaster.CreateF3MasterCode = 159
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Then frmF3DefaultMaster.CreateF3MasterCode = 160
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Then frmF3DefaultMaster.CreateF3MasterCode = 161
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Then frmF3DefaultMaster.CreateF3MasterCode = 162
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Then frmF3DefaultMaster.CreateF3MasterCode = 163
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Then frmF3DefaultMaster.CreateF3MasterCode = 164
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Then frmF3DefaultMaster.CreateF3MasterCode = 165
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Then frmF3DefaultMaster.CreateF3MasterCode = 166
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Then frmF3DefaultMaster.CreateF3MasterCode = 167
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Then frmF3DefaultMaster.CreateF3MasterCode = 168
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Then frmF3DefaultMaster.CreateF3MasterCode = 169
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Then frmF3DefaultMaster.CreateF3MasterCode = 170
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then frmF3DefaultMaster.CreateF3MasterCode = 171
                    frmF3DefaultMaster.ShowDialog(Me)
                    frmF3DefaultMaster.Dispose()
                    ' The new entry comes back in Master_F3 and goes into the current cell. An
                    ' empty result leaves the cell as it was.
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Master_F3
                    Master_F3 = ""
                Else
                End If
            Else
                ' Only Enter moves the current cell. Other keys that reach this point have no
                ' effect.
                If e.KeyCode = Keys.Enter Then
                    ' A row cannot be left while its serial number in column 0 is blank.
                    ' YesNoClick is reset, and the message form is shown modally before the cell
                    ' is returned to column 0.
                    If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "") Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Serial Number is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        ' Focus goes back to the blank serial-number cell so it can be filled in
                        ' right away.
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    ' VB reads this as (ColumnIndex <> CurCol And ColumnIndex <> 85) Or CurCol >
                    ' 85. When a later visible column was found and the current column is not 85,
                    ' Enter moves to tmpColIndex2. On the last visible column, or on column 85
                    ' when CurCol is not above 85, it goes to the next row.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurCol > 85 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex2)
                        KpGridW1.Focus()
                    Else
                        ' On the last grid row, Enter gives focus to the save button. Otherwise it
                        ' moves to column 0 of the next row.
                        If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                            cmdSave.Focus()
                        Else
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                            KpGridW1.Focus()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts a starting value in each description column of the current row, using the same setting
    ''' strings as the key handler.
    ''' </summary>
    Private Sub getNewEntryDescSetting()
        For j = GrdTag_Desc1 To GrdTag_Desc20   ' Set Default Value to Description
            ' The loop stops at the first unset entry. Columns after an unset one get no default,
            ' even if their own settings exist.
            If tmpDesSetting(j - GrdTag_Desc1) = Nothing Then Exit Sub
            Dim tmpDes() As String
            tmpDes = Split(tmpDesSetting(j - GrdTag_Desc1), "@@@@@")
            ' For type 1, field 2 is the number of decimal places. For example, a value of 2 turns
            ' "0" into "0.00" by way of FormatNumber.
            If tmpDes(0) = 1 Then ' Numeric
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Value = FormatNumber("0", CInt(tmpDes(2)))
            ElseIf tmpDes(0) = 2 Then ' Date
                ' For type 2, the cell gets the shared Dated value formatted as two-digit day,
                ' two-digit month and four-digit year, joined by hyphens.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Value = Format(Dated, "dd-MM-yyyy")
            ElseIf tmpDes(0) = 3 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Value = "N"
            ElseIf tmpDes(0) = 0 And tmpDes(1) = False Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Value = ""
            ElseIf tmpDes(0) = 0 Or tmpDes(1) = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Value = ""
            End If
        Next
    End Sub

End Class
