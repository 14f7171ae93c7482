' Handles the keys pressed in the batch grid of the item sales batch form. F7 copies the row
' above, F9 recalculates, and any other key runs the Enter logic, which steps through the row's
' columns. On Enter, an empty method, batch-name, supplier or manufacturer cell opens a pick list
' placed over that cell. Column positions come from the GrdTag_ fields of the partial class. The
' account master dialog returns its result through the shared Master_F3 and Master_AltM strings,
' which are cleared once copied into the cell.
Imports GALRAZO
Partial Public Class frmItemSalesBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each branch that opens a popup, list or dialog leaves at once, so the column move at the end
    ''' runs only when no popup took over the key.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' F7 acts only on a row whose column 1 is still empty, so a filled row is never
        ' overwritten.
        If e.KeyCode = Keys.F7 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = Nothing Then
            ' The first row has nothing above it, so F7 there does nothing.
            If KpGridW1.Grid.CurrentRow.Index > 0 Then
                ' Column 0, the serial column, is not copied; on row 3 of a six-column grid, cells
                ' 1 to 5 take row 2's values and cell 0 keeps its own.
                For j = 1 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(j).Value
                Next
            End If

        ElseIf e.KeyCode = Keys.F9 Then
            ' Like F7, F9 returns without setting e.Handled.
            RecalculateGrid()
        Else
            If e.KeyCode = Keys.Enter Then
                ' Only an empty method cell opens the method list; once a method is set, Enter
                ' falls through to the normal column move.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Method And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Method).Value) = 0 Then
                    ' The cell rectangle is relative to the grid, so the grid's Left and Top are
                    ' added to place the list over the cell in form coordinates.
                    ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    Application.DoEvents()
                    ListMethod.Visible = True
                    ListMethod.ListBox1.Items.Clear()

                    ' BatchListLoad runs for this row before LoadBatchPendingList2, which is
                    ' handed batchList and the item, location and voucher fields.
                    BatchListLoad(KpGridW1.Grid.CurrentCell.RowIndex)

                    ' Only when LoadBatchPendingList2 returns True is "Adj. Batch" offered, and it
                    ' is added ahead of "New Batch".
                    Dim B_Adjust As Boolean = BatchParamSrNoList.LoadBatchPendingList2(batchList, ItemCode, MCCode, BinCode, tmpVchCode, Dated, Collection_Batch, Collection_MRP, VchSalePriceOption, ItemGridSrno, FormID)
                    If B_Adjust = True Then
                        ListMethod.ListBox1.Items.Add("Adj. Batch")
                    End If

                    ' With both entries, index 0 is "Adj. Batch"; with only one, it is "New
                    ' Batch".
                    ListMethod.ListBox1.Items.Add("New Batch")
                    ' A new line's method list opens on its first entry, which Enter takes.
                    ListMethod.ListBox1.SelectedIndex = 0

                    Application.DoEvents()
                    Application.DoEvents()
                    ListMethod.Focus()
                    ' The list's text box is emptied and a space is queued to the focused list
                    ' after it gains focus.
                    ListMethod.TextBox1.Text = ""
                    ListMethod.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")

                    ' This flag is set only on the method path, and the Exit Sub that follows
                    ' skips e.Handled = True at the end.
                    CompInfo.EnterKey_NotValid = True
                    Exit Sub
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Name).Value) = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value <> "New Batch" Then
                    BatchListLoad(KpGridW1.Grid.CurrentCell.RowIndex)

                    ' The returned flag is discarded here, unlike on the method path.
                    Call BatchParamSrNoList.LoadBatchPendingList2(batchList, ItemCode, MCCode, BinCode, tmpVchCode, Dated, Collection_Batch, Collection_MRP, VchSalePriceOption, ItemGridSrno, FormID)
                    txtRefList.Text = ""
                    txtRefList.SelectionStart = 1
                    txtRefList.Visible = True
                    txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
                    txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtRefList.Focus()
                    ' The batch list spans the full grid width 5 pixels below the reference text
                    ' box, and lblMasterInfo sits directly beneath the list.
                    batchList.Left = KpGridW1.Left
                    batchList.Top = txtRefList.Top + txtRefList.Height + 5
                    batchList.Visible = True
                    batchList.Width = KpGridW1.Width

                    ' With an empty batch list, focus stays in the reference text box.
                    If batchList.Items.Count > 0 And batchList.Visible = True Then
                        batchList.TopItem.Selected = True
                        batchList.Focus()
                    End If
                    lblMasterInfo.Visible = True
                    lblMasterInfo.Left = batchList.Left
                    lblMasterInfo.Width = KpGridW1.Width
                    lblMasterInfo.Top = batchList.Top + batchList.Height
                    Exit Sub
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Serial Number is not Allowed."

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' After the message, the cursor returns to column 0 of the same row.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If

            ' An empty manufacture or expiry date takes the company's BooksFrom date in dd-MM-yyyy
            ' form, and handling goes on to the column move below.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate And e.KeyCode = Keys.Enter) And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Nothing Then
                KpGridW1.Grid.CurrentCell.Value = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            End If
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate And e.KeyCode = Keys.Enter) And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Nothing Then
                KpGridW1.Grid.CurrentCell.Value = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            End If

            ' The loop scans right of the current column for the first visible cell. From column
            ' 4, with 5 hidden and 6 visible, CurCol and NxtCol both become 6. If none is visible,
            ' CurCol stays the current column.
            Dim NxtCol, CurCol As Integer
            Dim ColCnt As Integer
            CurCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            ColCnt = CurCol
            For NxtCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NxtCol).Visible = True Then
                    CurCol = NxtCol
                    Exit For
                End If
            Next

            ' The supplier and manufacturer columns share three actions. F3 adds an account, Alt+M
            ' or Ctrl+M modifies the named one, and Enter on an empty cell opens a pick list.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
                ' F3 is ignored while EnterKey_GridList is True, and without Account_Add
                ' permission the handler leaves.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.F3 And EnterKey_GridList = False Then
                    If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
                    frmAccount.Master_F3New = True
                    Master_F3 = ""
                    frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    ' An empty Master_F3 after the dialog means no account came back, so the cell
                    ' is left unchanged.
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_F3
                    Master_F3 = ""
                    Master_AltM = ""
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
                    If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
                    frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                    ' The account to modify is found by turning the cell's name into a code with
                    ' MasterName2Code, and the dialog's result comes back in Master_AltM.
                    frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value, 2, 0)
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    If Master_AltM = "" Then Exit Sub
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_AltM
                    Master_AltM = ""
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value) = 0 Then
                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1

                    ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ListSupplier.Visible = True
                    ListSupplier.Focus()
                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1

                    ' The space and backspace are queued to the focused list only when it already
                    ' holds items.
                    If ListSupplier.ListBox1.Items.Count > 0 Then
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If
                    Application.DoEvents()

                    Exit Sub
                End If
            End If

            ' This follows the same flow as the supplier column, but uses ListManufac and writes
            ' to the manufacturer cell.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName And e.KeyCode = Keys.F3 And EnterKey_GridList = False Then
                    If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
                    frmAccount.Master_F3New = True
                    Master_F3 = ""
                    frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = Master_F3
                    Master_F3 = ""
                    Master_AltM = ""
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
                    If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
                    frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                    frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value, 2, 0)
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()
                    If Master_AltM = "" Then Exit Sub
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = Master_AltM
                    Master_AltM = ""
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value) = 0 Then

                    ListManufac.TextBox1.Text = ""
                    ListManufac.TextBox1.SelectionStart = 1

                    ListManufac.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListManufac.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListManufac.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ListManufac.Visible = True
                    ListManufac.Focus()
                    ListManufac.TextBox1.Text = ""
                    ListManufac.TextBox1.SelectionStart = 1

                    If ListManufac.ListBox1.Items.Count > 0 Then
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If
                    Application.DoEvents()

                    Exit Sub
                End If
            End If


            If e.KeyCode = Keys.Enter Then
                ' And binds tighter than Or, so the test is (not at CurCol and not column 75) or
                ' CurCol above 75. At column 4 with next visible 6, the cursor moves to 6. At the
                ' last visible column 10, CurCol stays 10, so it drops to the next row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or CurCol > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NxtCol)
                Else
                    ' CurrentRow now refers to the row just entered, so the checks below look at
                    ' that row.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ' When that row has no serial and the three quantity labels equal MainQty,
                    ' AltQty and SubQty, focus goes to the save button instead of the empty row.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty And lblAltQty.Text = AltQty And lblSubQty.Text = SubQty Then
                        cmdSave.Focus()
                    End If
                End If
            End If
            ' Any key that gets this far is marked handled; the F7 and F9 branches and each early
            ' Exit Sub above leave Handled unset.
            e.Handled = True
        End If
    End Sub

End Class
