' Handles keyboard and focus events on the serial-number detail grid, and fills default values
' into the description columns of the current row. Column 0 holds the serial number. When image
' keeping is on, leaving a cell or deleting a row loads a JPEG named after that value into
' ItemImage. The key handler runs its stages in a fixed order: F7/F9 row actions, a scan for the
' next visible column, supplier lookups and dialogs, description lists and add dialogs, then Enter
' navigation. Per-column description settings are "@@@@@"-separated strings in tmpDesSetting, and
' dialogs return their pick through the shared Master_F3 and Master_AltM values, which are cleared
' after use.
Partial Public Class frmConfigSerialNoDetails
    Inherits System.Windows.Forms.Form

#Region "Declaration"
#End Region

    ''' <summary>
    ''' Keeps the item picture in step with the row under the cursor as the user moves around the
    ''' grid.
    ''' </summary>
    Private Sub KpGridW1_RowCol_CellLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.RowCol_CellLeave
        ' Nothing happens unless image keeping is switched on in the inventory serial-number
        ' settings, so ItemImage keeps whatever it last showed.
        If ConfInventoryVij.udtInvSerialNoDet.MaintainImage = True Then
            ' An empty serial number has no file to look for, so the built-in placeholder image is
            ' shown.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                ItemImage.Image = My.Resources.Itm_Image
            Else
                Try
                    ' The file path is the configured folder, a backslash, the serial number and
                    ' ".jpg". For example, folder "Pics" and serial "A100" give "Pics\A100.jpg".
                    ItemImage.Image = Image.FromFile(ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & ".jpg")
                Catch ex As Exception
                    ' Any failure to load, such as a missing or unreadable file, falls back to the
                    ' placeholder instead of leaving the previous row's picture on screen.
                    ItemImage.Image = My.Resources.Itm_Image
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Central key dispatcher for the grid. Each stage below either finishes with Exit Sub or falls
    ''' through to the next, so the order of the blocks decides which action a key triggers.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim I As Integer
        ' F7 copies the row above only when column 1 of the current row is still empty, so a
        ' filled row is never overwritten.
        If e.KeyCode = Keys.F7 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = Nothing Then '<F7> Like ABOVE
            ' Starts at 1, so column 0 (the serial number) is not copied and each row keeps its
            ' own serial.
            For I = 1 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(I).Value
            Next
            ' After a copy, no lookup or navigation runs for this key.
            Exit Sub
        ElseIf e.KeyCode = Keys.F9 Then
            ' F9 deletes the row. After the deletion, the picture is reloaded for whichever row
            ' becomes current, using the same rules as the cell-leave handler.
            KpGridW1_Row_DeleteRow(sender)
            If ConfInventoryVij.udtInvSerialNoDet.MaintainImage = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If

            End If
        End If

        ' F9 has no Exit Sub, so after a deletion control continues into the stages below.
        ' TmpColIndex1 is set but not read again in this method.
        Dim TmpColIndex As Integer
        Dim TmpColIndex1 As Integer
        TmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        TmpColIndex1 = TmpColIndex
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                TmpColIndex = I
                Exit For
            End If
        Next I

        ' Supplier-column handling: add a new account, modify the named account, or open the
        ' supplier picker on an empty cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Supplier Then
            ' VB's And binds tighter than Or, so this fires on F3, or on C only while Alt is held.
            ' It is skipped while EnterKey_GridList is True.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Supplier And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) And EnterKey_GridList = False Then   '<F3> 
                ' Without add rights on account masters the key is ignored entirely, including all
                ' later stages.
                If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
                frmAccount.Master_F3New = True
                ' Master_F3 is cleared before the dialog opens, so a value in it afterwards can
                ' only come from this dialog.
                Master_F3 = ""
                frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                frmAccount.ShowDialog(Me)
                ' Disposing the default form instance means the next reference to frmAccount
                ' starts from a fresh form.
                frmAccount.Dispose()

                ' An empty result means the dialog closed without creating an account, so the cell
                ' is left untouched.
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = Master_F3
                Master_F3 = ""
                Master_AltM = ""
            End If
            ' Either Alt+M or Ctrl+M opens the account for editing, subject to modify rights.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Supplier And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then  ' <AltM> Modify
                If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
                frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"

                ' The cell shows the account name, so it is turned into a master code before the
                ' dialog is told which record to edit.
                frmAccount.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value, 2, 0)
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()

                ' The edited name comes back in Master_AltM. An empty value leaves the cell as it
                ' was.
                If Master_AltM = "" Then Exit Sub

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = Master_AltM
                Master_AltM = ""
            End If

            ' The picker opens only on Enter over an empty supplier cell. A filled cell falls
            ' through to the navigation stage.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Supplier And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value) = 0 Then
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ' The cell rectangle is relative to the grid, so the grid's own Left and Top are
                ' added to place the popup exactly over the cell.
                ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSupplier.Visible = True
                ListSupplier.Focus()
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                If ListSupplier.ListBox1.Items.Count > 0 Then
                    ' A space followed by a backspace leaves the search text empty but passes two
                    ' keystrokes through the popup's own input handling. This is done only when
                    ' the list already has entries.
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                ' Lets pending messages, including the sent keys, be processed before the handler
                ' returns.
                Application.DoEvents()
                Exit Sub
            End If
        End If

        'Default F3 Master Method
        If e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value) = 0 And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 _
                                                                                                                                                            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20) Then
            Dim StayicInfoFile As String()
            ' The description setting for a column is found by its offset from GrdTag_Desc1. For
            ' example, if GrdTag_Desc1 were 10, column 12 would read entry 2. Field 0 is the entry
            ' type and field 1 a True/False flag.
            StayicInfoFile = Split(Me.tmpDesSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Desc1), "@@@@@")
            ' The list popup is offered only for type 0 with the flag True. Other description
            ' columns get no picker on Enter.
            If StayicInfoFile(0) = 0 And StayicInfoFile(1) = True Then
                Me.txtDescList.TextBox1.Text = ""
                txtDescList.TextBox1.SelectionStart = 1
                Me.txtDescList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtDescList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtDescList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ' Each description column loads its own list kind. Desc1 to Desc20 map one-to-one
                ' onto SerialDescription_1 to _20.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_1 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_2 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_3 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_4 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_5 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_6 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_7 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_8 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_9 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_10 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_11 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_12 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_13 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_14 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_15 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_16 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_17 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_18 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_19 : End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then : txtDescList.ListLoadType = ListLoadType.SerialDescription_20 : End If
                txtDescList.Visible = True
                txtDescList.Focus()
                txtDescList.TextBox1.SelectionStart = 1
                ' Same space-then-backspace keystroke pair as the supplier picker, and only when
                ' entries exist.
                If txtDescList.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Exit Sub
            End If
        End If

        '<F3> or <AltC> Add new description
        If (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 _
        Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20) Then
            Dim StayicInfoFile As String()
            StayicInfoFile = Split(Me.tmpDesSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Desc1), "@@@@@")
            ' Adding a new description value is allowed under the same type-0, flag-True rule that
            ' governs the list popup.
            If StayicInfoFile(0) = 0 And StayicInfoFile(1) = True Then
                frmF3DefaultMaster.Master_F3New = True
                Master_F3 = ""
                frmF3DefaultMaster.lblTitle.Text = "Serial Description Master - Add"
                ' The master code rises by one per column: Desc1 is 152, Desc2 is 153, and so on
                ' up to Desc20 at 171.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 152
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 153
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 154
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 155
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 156
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 157
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 158
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 159
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 160
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 161
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 162
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 163
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 164
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 165
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 166
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 167
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 168
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 169
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 170
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then
                    frmF3DefaultMaster.CreateF3MasterCode = 171
                End If

                frmF3DefaultMaster.ShowDialog(Me)
                frmF3DefaultMaster.Dispose()
                ' The new value comes back in Master_F3. Empty means nothing was added and the
                ' cell keeps its content.
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Master_F3
                Master_F3 = ""
            Else
                ' For description columns not set up for lookups, F3 or Alt+C does nothing
                ' further.
                Exit Sub
            End If
        End If
        ' Enter navigation runs only when no earlier stage has exited.
        If e.KeyCode = Keys.Enter Then
            ' A row must have a serial number before the cursor leaves it. Focus is sent back to
            ' column 0 after the message.
            If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "") Then
                ' YesNoClick is reset before the message dialog opens.
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Serial Number is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
                KpGridW1.Focus()
                Exit Sub
            End If
            ' The cursor moves right to column I, the next visible column found earlier, when that
            ' column differs from the current one and the current column is not index 85. It also
            ' moves right whenever that next column lies beyond 85. Otherwise the row counts as
            ' finished.
            If ((KpGridW1.Grid.CurrentCell.ColumnIndex <> TmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85)) Or (TmpColIndex > 85) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                ' A finished last row moves focus to the Save button. Any other finished row jumps
                ' to the serial-number cell of the next row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pre-fills each description column of the current row from its setting string, typically when
    ''' a new entry starts.
    ''' </summary>
    Private Sub getNewEntryDescSetting()
        ' The setting index is the column's offset from GrdTag_Desc1, so the twenty description
        ' columns must be consecutive in the grid.
        For I As Integer = GrdTag_Desc1 To GrdTag_Desc20
            ' The first missing setting stops the fill, so columns after a gap keep their present
            ' values.
            If Me.tmpDesSetting(I - GrdTag_Desc1) = Nothing Then Exit Sub
            Dim StayicInfoFile As String()
            StayicInfoFile = Split(Me.tmpDesSetting(I - GrdTag_Desc1), "@@@@@")
            ' Fields are compared with VB's implicit conversions. Field 0 is read as a number and
            ' field 1 as a Boolean.
            If StayicInfoFile(0) = 1 Then   '<Spc>[No Default Value][1]
                ' Type 1 writes zero formatted with the number of decimals in field 2. For
                ' example, field 2 = "2" gives "0.00".
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Value = FormatNumber("0", StayicInfoFile(2))
            ElseIf StayicInfoFile(0) = 2 Then '<D>[Current Date][2]
                ' Type 2 writes the Dated value in day-month-year form, e.g. "05-03-2024".
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Value = Format(Dated, "dd-MM-yyyy")
            ElseIf StayicInfoFile(0) = 3 Then  '<N>[No Entry][3]
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Value = "N"
            ElseIf StayicInfoFile(0) = 0 And StayicInfoFile(1) = False Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Value = ""
            ElseIf StayicInfoFile(0) = 0 Or StayicInfoFile(1) = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Value = ""
            End If
        Next I
    End Sub

End Class
