' Handles every key the item-parameter grid reports through its RowColEnter event, and the order
' of the checks decides which handler wins. F9 refreshes the preview picture from the barcode or
' parameter image folder, recalculates the grid and stops. Enter fills empty manufacture and
' expiry dates, rejects blank batch or barcode cells, and opens pick lists positioned over empty
' supplier or parameter cells. F3 or Alt+C opens the account master or the predefined-parameter
' dialog and, for a row with no quantity yet, fills the row with defaults. The shared fields
' Master_F3 and Master_AltM carry the dialogs' results back to this handler. When nothing exits
' early, Enter moves to the next visible column or wraps to the next row.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sections run top to bottom: the F9 image and recalculation, date pre-fill, blank-field
    ''' checks, supplier shortcuts, parameter F3 dialogs, barcode generation, parameter pick lists,
    ''' then column navigation. Many sections end in Exit Sub. When one does, the sections after it
    ''' are skipped and e.Handled is never set. VB's And and Or do not short-circuit, so every
    ''' operand in these conditions is evaluated, including the cell reads, even when the column
    ''' test is already False.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim nColumn As Integer
        If e.KeyCode = Keys.F9 Then
            ' Captures the picture shown before F9 so that the cleanup at the end can dispose it
            ' once something else replaces it.
            Dim oldImage As Image = ItemImage.Image
            ' First stage: the barcode image. It runs only when the inventory configuration keeps
            ' barcode images. Otherwise ItemImage is left as it was and passes unchanged into the
            ' parameter stage.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then

                ' Chooses the key column in priority order: BCN if that cell is visible, else
                ' Batch_Manual if visible, else BCN_Manual whatever its visibility.
                If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    ' With late-bound comparison, VB treats a Nothing cell value as an empty
                    ' string. A null cell and an empty string therefore both select the built-in
                    ' placeholder picture.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ' The path is the configured folder, a backslash, the cell text and
                            ' ".jpg". For example, folder C:\Img and BCN A100 give
                            ' C:\Img\A100.jpg. Image.FromFile keeps the file open while the image
                            ' lives, which is one reason superseded images are disposed below.
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                        Catch ex As Exception
                            ' Any failure shows the placeholder instead of letting the key press
                            ' fail: a missing file, an unreadable format or characters not allowed
                            ' in a path.
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Visible = True Then
                    ' Reached only when BCN is hidden. The manual batch value becomes the file
                    ' name, in the same folder and with the same .jpg rule as above.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ' Same folder and naming as the BCN case, keyed on the manual batch
                            ' text.
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                Else
                    ' Fallback when neither BCN nor Batch_Manual is visible. This cell's
                    ' visibility is not checked.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ' Same folder and naming rule, keyed on the manual BCN text.
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                End If
            End If
            ' Records what the barcode stage left on screen, so the cleanup can tell an
            ' intermediate image from the original and from the final one.
            Dim midImage As Image = ItemImage.Image
            ' Second stage: parameter images. When enabled, this stage overrides whatever the
            ' barcode stage loaded. PNoImage picks which of the five parameter columns names the
            ' file. Any value other than 1 to 5 leaves the barcode-stage image in place.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                If PNoImage = 1 Then
                    ' A blank parameter value shows the placeholder, again with Nothing comparing
                    ' equal to "".
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ' Parameter images come from the same folder as barcode images, named
                            ' after the parameter text plus ".jpg".
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 2 Then
                    ' Same logic as the Param1 case, keyed on the second parameter column.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 3 Then
                    ' Same logic, keyed on the third parameter column.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 4 Then
                    ' Same logic, keyed on the fourth parameter column.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 5 Then
                    ' Same logic, keyed on the fifth parameter column.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                End If
            End If
            ' Disposes the starting image only if it is no longer displayed. For example, if A was
            ' shown, stage one loaded B and stage two loaded C, this line disposes A, the next
            ' line disposes B, and C stays on screen. If neither stage changed the picture,
            ' nothing is disposed.
            If oldImage IsNot Nothing AndAlso oldImage IsNot ItemImage.Image Then oldImage.Dispose()
            If midImage IsNot Nothing AndAlso midImage IsNot oldImage AndAlso midImage IsNot ItemImage.Image Then midImage.Dispose()
        End If
        ' A separate F9 check that runs after the image work. It recalculates the grid and leaves
        ' the handler, so no date, validation, dialog, barcode or navigation logic below ever runs
        ' for F9.
        If e.KeyCode = Keys.F9 Then
            Call RecalculateGrid()
            Exit Sub
        End If
        'Date Setting
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Nothing Then
            ' Enter on an empty manufacture-date cell pre-fills the company's BooksFrom date as
            ' text in day-month-year form with two-digit day and month. Processing continues, so
            ' the same Enter also reaches the navigation at the end.
            KpGridW1.Grid.CurrentCell.Value = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        End If
        ' Same pre-fill for an empty expiry-date cell, using the same BooksFrom date.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Nothing Then
            KpGridW1.Grid.CurrentCell.Value = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        End If
        ' The mandatory-field checks run only for Enter. Each check applies only while its column
        ' is visible, and each stops the handler so the caret cannot leave a blank cell.
        If e.KeyCode = Keys.Enter Then
            ' VB's Len returns 0 for Nothing as well as for "", so a cell that was never edited
            ' counts as blank.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch_Manual And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value) = 0 And KpGridW1.Grid.Columns.Item(GrdTag_Batch_Manual).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Batch is not Allowed."
                ' The message form is a VB default instance. Disposing it after the modal
                ' ShowDialog means the next use of frmMsgOk creates a fresh form, so labels and
                ' image are set again before every display.
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' Puts the current cell back on the blank batch cell and refocuses the grid. The
                ' Exit Sub that follows skips the navigation at the end, so Enter does not move
                ' on.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual)
                KpGridW1.Focus()
                Exit Sub
            End If
            ' Same rule for the BCN column, checked only when the batch column did not already
            ' stop the handler.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value) = 0 And KpGridW1.Grid.Columns.Item(GrdTag_BCN).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                ' BCN and BCN_Manual report the same message text, so the user sees no difference
                ' between the two columns.
                frmMsgOk.lblMsg.Text = "Blank BCN is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN)
                KpGridW1.Focus()
                Exit Sub
            End If
            ' Same blank check for the manual BCN column, with the same refocus-and-exit
            ' behaviour.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value) = 0 And KpGridW1.Grid.Columns.Item(GrdTag_BCN_Manual).Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank BCN is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual)
                KpGridW1.Focus()
                Exit Sub
            End If
        End If
        ' Supplier-column shortcuts: add an account, modify an account, or open the supplier pick
        ' list.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
            ' Because And binds tighter than Or, the key test reads as F3 Or (C with Alt). The
            ' shortcut is also ignored while EnterKey_GridList is True.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) And EnterKey_GridList = False Then
                ' Without the Add right, the whole handler exits here: no barcode generation,
                ' navigation or Handled flag for this key.
                If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
                frmAccount.Master_F3New = True
                ' Master_F3 is cleared before the dialog opens. A non-empty value afterwards
                ' therefore can only come from this dialog session, and an empty one means nothing
                ' was added.
                Master_F3 = ""
                frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()
                If Master_F3 = "" Then Exit Sub
                ' Writes the value the account dialog left in Master_F3 into the supplier cell.
                ' Both shared result fields are then cleared so later dialogs start empty.
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_F3
                Master_F3 = ""
                Master_AltM = ""
            End If
            ' Accepts either Alt+M or Ctrl+M. The key test parses as (Alt And M) Or (Control And
            ' M).
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
                ' Without the Modify right, the handler exits before the dialog opens.
                If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
                frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                ' Resolves the supplier name currently in the cell to a code with
                ' C_MS.MasterName2Code and hands that code to the account form through
                ' ModMasterCode.
                frmAccount.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value, 2, 0)
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()
                ' Master_AltM carries the modified name back. When it is empty the cell is left
                ' untouched and the handler exits.
                If Master_AltM = "" Then Exit Sub
                KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_AltM
                Master_AltM = ""
            End If
            ' Enter on an empty supplier cell opens the floating ListSupplier over the cell
            ' instead of moving on.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value) = 0 Then
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ' The cell rectangle is relative to the grid, so the grid's own Left and Top are
                ' added to place the list over the cell in the grid's parent coordinates. For
                ' example, a cell at x=120 in a grid at Left=10 gives a list Left of 130. The
                ' width matches the cell.
                ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSupplier.Visible = True
                ListSupplier.Focus()
                ' The text is cleared again after Focus, so the list opens with an empty filter
                ' whatever focusing triggered.
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                If ListSupplier.ListBox1.Items.Count > 0 Then
                    ' SendKeys queues a space and then a backspace for the focused control. The
                    ' text ends unchanged, but the control receives real key and text-change
                    ' input. This is done only when the list already has items.
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                ' DoEvents lets the queued keystrokes be processed before the handler returns. The
                ' Exit Sub then skips barcode generation, navigation and the Handled flag.
                Application.DoEvents()
                Exit Sub
            End If
        End If
        '- For Param 1
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            ' Each parameter's setting is found by the current column's offset from GrdTag_Param1
            ' and split on "@@@@@". For example, "20@@@@@1" gives element 0 "20", used as the
            ' maximum width, and element 1 "1", the enable flag. The setting must contain the
            ' separator, because element 1 is always read.
            Dim tStrPreDefine() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            ' Val reads the leading number and gives 0 for text that is not numeric. Only a flag
            ' that reads as exactly 1 opens the dialog.
            If Val(tStrPreDefine(1)) = 1 Then
                Master_F3 = ""
                ' The dialog receives the item group code, this parameter's serial number and the
                ' width limit from element 0 of the setting.
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                tStrPreDefine = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tStrPreDefine(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                ' Master_F3 is the dialog's return channel. If it is still empty, nothing was
                ' chosen and the handler exits without touching the row.
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    ' The chosen value goes into the current cell, and Master_F3 is cleared for
                    ' the next dialog.
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    ' An empty main quantity marks the row as new, so defaults are filled in. Rows
                    ' that already have a quantity keep their values and are only recalculated.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                        ' A code is generated before quantities are set: BCN when that cell is
                        ' empty and visible, otherwise the batch when it is.
                        If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                            AutugenrateBCN(tmpPrefix, tmpLength)
                        ElseIf KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                            AutugenrateBCN(tmpPrefix, tmpLength)
                        End If
                        ' The new row gets the quantity still unassigned: the item's total minus
                        ' the running total shown in the label. For example, MainQty 100 with
                        ' lblMainQty showing 60 gives 40, formatted with the quantity decimals.
                        ' The label text is converted to a number implicitly, so it must hold a
                        ' numeric value.
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        ' The alternate-unit remainder is worked out the same way, from AltQty and
                        ' lblAltQty, using the alternate decimals.
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        ' The sub-unit remainder is worked out the same way, from SubQty and
                        ' lblSubQty, using the sub-unit decimals.
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        ' All three sale prices start from the same master sale price, shown with
                        ' 2 decimals.
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        ' MRP starts from the master MRP and the date from Dated. Both may be
                        ' overwritten by the previous row's values below.
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                        ' The supplier name is looked up from SupplierCode through
                        ' C_MS.MasterCode2Name.
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                        ' The lot and tracking numbers are set to the literal text "Opn.".
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."
                        ' Any row after the first inherits MRP, date and supplier from the row
                        ' above, replacing the master defaults just written. Only the first row
                        ' keeps the master values.
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                        End If
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                        End If
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                        End If
                    End If
                    ' After the value is placed, GridCellEditCalculate runs for this column, then
                    ' RecalculateGrid updates the grid. DoEvents lets the grid repaint before the
                    ' handler continues.
                    GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
                    Call RecalculateGrid()
                    Application.DoEvents()
                End If
            End If
        End If
        ' BarCode Genration
        If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
            AutugenrateBCN(tmpPrefix, tmpLength)
        ElseIf KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
            AutugenrateBCN(tmpPrefix, tmpLength)
        End If
        ' Second parameter column: the same flow as the Param1 block, with its own setting entry
        ' and serial number.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            ' The setting index is the offset of the Param2 column from GrdTag_Param1.
            Dim tStrPreDefine() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tStrPreDefine(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                ' Tells the dialog which parameter the predefined values belong to.
                frmParameterPreDefine.ParameterSrno = 2
                tStrPreDefine = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tStrPreDefine(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                ' An empty Master_F3 after the dialog exits the handler with the row unchanged.
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    ' The same new-row defaults as the Param1 block: code, remaining quantities,
                    ' prices, date, supplier and "Opn." lot and tracking.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                        If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                            AutugenrateBCN(tmpPrefix, tmpLength)
                        ElseIf KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                            AutugenrateBCN(tmpPrefix, tmpLength)
                        End If
                        ' Remaining main quantity, the item total minus the label's running total,
                        ' as in the Param1 block.
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."
                        ' Later rows copy MRP, date and supplier from the row above, as in the
                        ' Param1 block.
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                        End If
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                        End If
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                        End If
                    End If
                    ' Recalculation after the new value, in the same order as the Param1 block.
                    GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
                    Call RecalculateGrid()
                    Application.DoEvents()
                End If
            End If
        End If
        'For Param3
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            ' The setting index is the offset of the Param3 column from GrdTag_Param1.
            Dim tStrPreDefine() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tStrPreDefine(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                tStrPreDefine = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tStrPreDefine(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                ' No choice leaves the row unchanged and ends the handler.
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    ' The new-row defaults are filled only when the main quantity is still empty.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                        If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                            AutugenrateBCN(tmpPrefix, tmpLength)
                        ElseIf KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                            AutugenrateBCN(tmpPrefix, tmpLength)
                        End If
                        ' Remaining quantity, as in the Param1 block.
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."
                        ' Copies MRP, date and supplier from the row above for any row after the
                        ' first.
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                        End If
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                        End If
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                        End If
                    End If
                    ' The column-level calculation, then a full grid recalculation.
                    GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
                    Call RecalculateGrid()
                    Application.DoEvents()
                End If
            End If
        End If
        'For Param4
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            ' The setting index is the offset of the Param4 column from GrdTag_Param1.
            Dim tStrPreDefine() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tStrPreDefine(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                tStrPreDefine = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tStrPreDefine(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                ' No choice leaves the row unchanged and ends the handler.
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    ' The new-row defaults are filled only when the main quantity is still empty.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                        If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                            AutugenrateBCN(tmpPrefix, tmpLength)
                        ElseIf KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                            AutugenrateBCN(tmpPrefix, tmpLength)
                        End If
                        ' Remaining quantity, as in the Param1 block.
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."
                        ' Copies MRP, date and supplier from the row above for any row after the
                        ' first.
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                        End If
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                        End If
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                        End If
                    End If
                    ' The column-level calculation, then a full grid recalculation.
                    GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
                    Call RecalculateGrid()
                    Application.DoEvents()
                End If
            End If
        End If
        'For Param5
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
            ' The setting index is the offset of the Param5 column from GrdTag_Param1.
            Dim tStrPreDefine() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tStrPreDefine(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                tStrPreDefine = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tStrPreDefine(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                ' No choice leaves the row unchanged and ends the handler.
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                    ' The new-row defaults are filled only when the main quantity is still empty.
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                        If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                            AutugenrateBCN(tmpPrefix, tmpLength)
                        ElseIf KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                            AutugenrateBCN(tmpPrefix, tmpLength)
                        End If
                        ' Remaining quantity, as in the Param1 block.
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                        KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."
                        ' Copies MRP, date and supplier from the row above for any row after the
                        ' first.
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                        End If
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                        End If
                        If KpGridW1.Grid.CurrentRow.Index > 0 Then
                            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                        End If
                    End If
                    ' The column-level calculation, then a full grid recalculation.
                    GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
                    Call RecalculateGrid()
                    Application.DoEvents()
                End If
            End If
        End If
        ' Enter on an empty first parameter cell opens the inline txtParaPredifine list over the
        ' cell, but only when the setting's flag enables predefined values. Otherwise Enter falls
        ' through to normal navigation.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            Dim tStrPreDefine() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tStrPreDefine(1)) = 1 Then

                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' The same placement as the supplier list: the cell rectangle offset by the grid's
                ' position, with the list as wide as the cell.
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ' The old items are cleared and ListLoadType is set to this parameter before the
                ' list is shown. Sleep(2) and DoEvents run in between, so the change is processed
                ' before the list becomes visible.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' For this column the keystroke nudge is sent only when the list has items, and
                ' DoEvents processes it before the handler exits.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Application.DoEvents()
                Exit Sub
            End If
        End If
        ' Second parameter column: the same inline list, loaded as Parameter2.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            Dim tStrPreDefine() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tStrPreDefine(1)) = 1 Then

                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                ' Selects which parameter's values the list works with.
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Unlike the Param1 branch, the space and backspace are queued whatever the item
                ' count. With no DoEvents before Exit Sub, they are processed once control returns
                ' to the message loop.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Third parameter column: the same inline list, loaded as Parameter3.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            Dim tStrPreDefine() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tStrPreDefine(1)) = 1 Then

                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                ' Selects the third parameter's values for the list.
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Keystrokes are queued unconditionally and processed after the handler returns.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Fourth parameter column: the same inline list, loaded as Parameter4.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            Dim tStrPreDefine() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tStrPreDefine(1)) = 1 Then

                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                ' Selects the fourth parameter's values for the list.
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Keystrokes are queued unconditionally and processed after the handler returns.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Fifth parameter column: the same inline list, loaded as Parameter5.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            Dim tStrPreDefine() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tStrPreDefine(1)) = 1 Then

                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                ' Selects the fifth parameter's values for the list.
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Keystrokes are queued unconditionally and processed after the handler returns.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        Dim ScanCol As Integer
        Dim NextVisibleCol As Integer
        ' Starts from the current column, so when no visible column lies to the right,
        ' NextVisibleCol equals the current index and the row-wrap branch is taken.
        NextVisibleCol = KpGridW1.Grid.CurrentCell.ColumnIndex
        nColumn = NextVisibleCol
        ' Searches to the right of the current column for the first visible cell. If one is found,
        ' ScanCol and NextVisibleCol both hold its index. If none is found, NextVisibleCol stays at the current column and
        ' ScanCol ends at ColumnCount.
        For ScanCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(ScanCol).Visible = True Then
                NextVisibleCol = ScanCol
                Exit For
            End If
        Next
        ' Navigation applies only to Enter. Other keys that get this far only set Handled.
        If e.KeyCode = Keys.Enter Then
            ' And binds tighter than Or, so this reads as (a later visible column exists And the
            ' current column is not 75) Or NextVisibleCol is past 75. The move uses ScanCol, which equals NextVisibleCol
            ' whenever the search found a column. Every other case makes Enter wrap to the next
            ' row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> NextVisibleCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or NextVisibleCol > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(ScanCol)
            Else
                ' Row wrap picks the first entry column of the next row, checking column
                ' visibility in priority order. A visible BCN_Manual column sends the caret to
                ' column 0. Otherwise it goes to Batch_Manual, then ManufDate, then ExpDate, and
                ' finally Param1.
                If KpGridW1.Grid.Columns.Item(GrdTag_BCN_Manual).Visible = True Then
                    ' Every branch reads Rows.Item(current index + 1), so a row must exist below
                    ' the current one.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                ElseIf KpGridW1.Grid.Columns.Item(GrdTag_Batch_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch_Manual)
                ElseIf KpGridW1.Grid.Columns.Item(GrdTag_ManufDate).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                ElseIf KpGridW1.Grid.Columns.Item(GrdTag_ExpDate).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                End If
                ' This runs after the move, so CurrentRow is already the next row. If that row's
                ' first parameter is empty and the main-quantity label equals Opnqty, focus jumps
                ' to the Save button. The handler then exits without setting Handled.
                If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And lblMainQty.Text = Opnqty Then
                    cmdSave.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' Marks the key as handled in the event arguments. Every path that left through an earlier
        ' Exit Sub skips this line.
        e.Handled = True
    End Sub
End Class
