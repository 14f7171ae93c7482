' Handles keystrokes raised by the purchase-parameter grid's RowColEnter event. Depending on the
' key and the current column, it refreshes the item picture, generates barcodes, opens lookup
' popups and master dialogs, fills in empty sale prices and moves the current cell. Each keystroke
' passes through a fixed sequence of checks: F9 picture refresh, F7 barcode generation, date
' defaulting, supplier and parameter lookups, price derivation, blank-parameter validation, and
' finally navigation. Results come back from modal dialogs through the shared fields Master_F3,
' Master_AltM and YesNoClick. The code clears these before a dialog, after reading them, or both,
' so a stale value is not taken as a fresh answer. Many branches end with Exit Sub, so a branch
' that matches earlier stops the later checks from running for the same key.
Imports DBOperations
Imports BarcodeLib
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KpGridW1 raises this with the key pressed while a cell is current. The handler reads the row
    ''' and column from KpGridW1.Grid.CurrentRow and CurrentCell rather than from the event
    ''' arguments, so both must be set whenever the event fires.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' Runs before any key is examined, so it executes for every keystroke, including keys that
        ' later leave the handler early.
        lblCurrentStk()
        Dim I, K, J As Integer
        ' F9 reloads the preview picture for the current row. The same key is tested again after
        ' F7, where it also recalculates the grid and leaves.
        If e.KeyCode = Keys.F9 Then
            ' The picture shown before this keystroke is kept so it can be disposed once a new one
            ' replaces it. Image.FromFile keeps its source file open until the image is disposed,
            ' so without this each F9 would hold on to memory and a file handle.
            Dim OldImage As Image = ItemImage.Image
            ' Barcode picture stage; it runs only when the inventory configuration keeps barcode
            ' images.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
                ' The automatic barcode column supplies the file name when it is visible;
                ' otherwise the manual barcode column does.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    ' An empty barcode shows the default item picture instead of building a path.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ' The file name is the barcode value plus .jpg inside the
                            ' BarcodeImagePath folder. For example, a cell holding 1001 loads
                            ' 1001.jpg from that folder.
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                        Catch ex As Exception
                            ' A missing or unreadable file falls back to the default picture, so
                            ' no error reaches the grid.
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                Else
                    ' Same lookup using the manual barcode cell, reached when the automatic
                    ' barcode column is hidden.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                End If
            End If
            ' Releases the previous picture only if the barcode stage actually replaced it.
            ' Comparing references stops the picture still on screen from being disposed when
            ' nothing changed.
            If OldImage IsNot Nothing AndAlso OldImage IsNot ItemImage.Image Then OldImage.Dispose()
            ' From here OldImage is whatever the barcode stage left on screen, so the parameter
            ' stage below can release it in turn.
            OldImage = ItemImage.Image
            ' The parameter picture stage runs after the barcode stage, so when both are enabled
            ' the parameter picture is the one left showing.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
                ' PNoImage picks which of the five parameter columns names the picture. Any value
                ' other than 1 to 5 leaves the barcode-stage picture in place.
                If PNoImage = 1 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ' Uses the same BarcodeImagePath folder as the barcode pictures; only
                            ' the source of the file name differs.
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 2 Then
                    ' The second parameter column as the picture source; parameters 3 to 5 below
                    ' follow the identical pattern.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 3 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 4 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 5 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                End If
            End If
            ' This second release covers the case where the parameter stage replaced the picture
            ' left by the barcode stage.
            If OldImage IsNot Nothing AndAlso OldImage IsNot ItemImage.Image Then OldImage.Dispose()
        End If
        ' F7 generates a barcode number from tmpPrefix and tmpLength and then recalculates. Unlike
        ' F9, it does not exit, so the remaining checks still run for this keystroke.
        If e.KeyCode = Keys.F7 Then
            AutugenrateBCN(tmpPrefix, tmpLength)
            RecalculateGrid()
        End If
        ' F9 ends here after recalculating, so it never reaches the lookups, validation or
        ' navigation below.
        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
            Exit Sub
        End If
        ' Escape is marked handled at once, but it still falls through the remaining checks to the
        ' final Handled assignment.
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
        End If
        ' Enter (key code 13) on an empty manufacturing date cell fills it with Dated, formatted
        ' as two-digit day, two-digit month and four-digit year. Navigation then continues further
        ' down.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate And e.KeyCode = 13 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Nothing Then
            KpGridW1.Grid.CurrentCell.Value = Format(Dated, "dd-MM-yyyy")
        End If
        ' Same default for an empty expiry date cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate And e.KeyCode = 13 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Nothing Then
            KpGridW1.Grid.CurrentCell.Value = Format(Dated, "dd-MM-yyyy")
        End If
        ' Supplier column shortcuts: F3 or Alt+C adds an account, Alt+M or Ctrl+M modifies one,
        ' and Enter on a blank cell opens the supplier list.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
            ' Key code 114 is F3 and 67 is C. The add shortcut is ignored while
            ' CompInfo.EnterKey_GridList is set.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (e.KeyCode = 114 Or (e.KeyCode = 67 And e.Alt = True)) And CompInfo.EnterKey_GridList = False Then
                ' Users without account-add rights get no dialog, and nothing further is done with
                ' this key.
                If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
                frmAccount.Master_F3New = True
                ' Cleared before the dialog, which reports its result through this shared field,
                ' so a value left by an earlier dialog cannot be taken as the new account.
                Master_F3 = ""
                frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                frmAccount.ShowDialog(Me)
                ' Disposed right after the modal dialog closes; the result is read from the shared
                ' Master_F3 field, not from the form.
                frmAccount.Dispose()
                ' Still blank means the dialog closed without supplying an account, so the cell is
                ' left as it was.
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_F3
                ' Reset after use so the next dialog starts from blank.
                Master_F3 = ""
            End If
            ' Key code 77 is M. And binds tighter than Or here, so either Alt+M or Ctrl+M triggers
            ' the modify dialog.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (e.Alt = True And e.KeyCode = 77 Or e.Control = True And e.KeyCode = 77) Then
                If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
                frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                ' The account to edit is found by converting the supplier name in the cell to its
                ' master code.
                frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value, MasterType.Account, 0)
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()
                ' The modify dialog hands back the account name through Master_AltM; a blank value
                ' leaves the cell unchanged.
                If Master_AltM = "" Then Exit Sub
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = Master_AltM
                Master_AltM = ""
            End If
            ' Enter on an empty supplier cell opens the floating supplier list instead of moving
            ' on; Len gives 0 for both an empty and an unset cell.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value) = 0 Then
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ' Left, Top and Width come from the cell's on-screen rectangle, offset by the
                ' grid's own position, so the list sits directly over the cell.
                ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSupplier.Visible = True
                ListSupplier.Focus()
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ' Typing and then erasing one character in the focused list leaves its text empty
                ' while still passing keystrokes through its input handling. This is done only
                ' when the list already has items.
                If ListSupplier.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                ' Lets the queued SendKeys keystrokes and the popup's painting be processed before
                ' returning. The Exit Sub also skips the final Handled assignment.
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
        End If
        ' Enter on an empty first-parameter cell opens the predefined-value list only when that
        ' parameter is marked predefined (Predefine1 = 1). Otherwise the blank-value check further
        ' down deals with the cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            If ConfigParam.Predefine1 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ' The list is emptied before ListLoadType is set, so entries loaded for another
                ' parameter are not shown.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                ' A short pause and DoEvents let pending window messages be processed before the
                ' list becomes visible.
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' As with the supplier list, the keystroke nudge is sent only when the list
                ' already has items.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
        End If
        ' Parameters 2 to 5 repeat the same popup logic with their own Predefine flag and
        ' ListLoadType. They send the space and backspace without checking whether the list has
        ' items.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            If ConfigParam.Predefine2 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            If ConfigParam.Predefine3 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            If ConfigParam.Predefine4 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            If ConfigParam.Predefine5 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' F3 or Alt+C on a predefined first-parameter cell opens the predefined-value dialog. The
        ' dialog receives the item's group code, the parameter number and the configured maximum
        ' character width for that parameter.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = 114 Or (e.KeyCode = 67 And e.Alt = True)) Then
            If ConfigParam.Predefine1 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                ' The chosen value comes back in Master_F3, which was blanked just before the
                ' dialog; a blank value means nothing was picked and the cell stays unchanged.
                If Master_F3 = "" Then Exit Sub
                ' The value is written to the current cell, which is still this parameter's cell
                ' because the dialog was modal.
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
        ' Parameters 2 to 5 follow the same pattern and differ only in ParameterSrno, the
        ' Predefine flag and the ParaMaxChr width passed in.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = 114 Or (e.KeyCode = 67 And e.Alt = True)) Then
            If ConfigParam.Predefine2 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = 114 Or (e.KeyCode = 67 And e.Alt = True)) Then
            If ConfigParam.Predefine3 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = 114 Or (e.KeyCode = 67 And e.Alt = True)) Then
            If ConfigParam.Predefine4 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = 114 Or (e.KeyCode = 67 And e.Alt = True)) Then
            If ConfigParam.Predefine5 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
        I = KpGridW1.Grid.CurrentCell.ColumnIndex
        K = I
        For J = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J).Visible = True Then
                I = J
                Exit For
            End If
        Next
        ' Enter on the MRP cell derives empty sale prices from MRP. This happens only when
        ' sale-price calculation from purchase price is on in both settings checked,
        ' PurchasePriceBasis is 0 and CalcuationType is 2.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP And e.KeyCode = Keys.Enter Then
            If GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice = True And EnableSPCalConfig = True And PurchasePriceBasis = 0 Then
                If CalcuationType = 2 Then
                    ' ProfitBasis 0 treats Values, Values1 and Values2 as percentages taken off
                    ' MRP. For example, MRP 200 with Values 10 gives 200 - 200*10/100 = 180 for
                    ' sale price 1, before KPCurrencyFormat is applied with 2.
                    If ProfitBasis = 0 Then
                        ' A sale price is filled only when its column is visible and its current
                        ' value converts to zero, so prices already typed are not overwritten.
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value) - (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value) * Values) / 100, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value) - (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value) * Values1) / 100, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value) - (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value) * Values2) / 100, 2)
                        End If
                    ElseIf ProfitBasis = 1 Then
                        ' ProfitBasis 1 subtracts the same three values as flat amounts instead.
                        ' For example, MRP 200 with Values 10 gives 190.
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value) - Values, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value) - Values1, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value) - Values2, 2)
                        End If
                    End If
                End If
            End If
        End If
        ' Same derivation from the GrdPrice cell when PurchasePriceBasis is 2, with the same
        ' percentage and flat-amount rules.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice And e.KeyCode = Keys.Enter Then
            If GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice = True And EnableSPCalConfig = True And PurchasePriceBasis = 2 Then
                If CalcuationType = 2 Then
                    If ProfitBasis = 0 Then
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) - (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) * Values) / 100, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) - (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) * Values1) / 100, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) - (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) * Values2) / 100, 2)
                        End If
                    ElseIf ProfitBasis = 1 Then
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) - Values, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) - Values1, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) - Values2, 2)
                        End If
                    End If
                End If
            End If
        End If
        ' Same derivation from the list price cell when PurchasePriceBasis is 1. Each basis value
        ' ties the calculation to exactly one of the three price columns.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPrice And e.KeyCode = Keys.Enter Then
            If GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice = True And EnableSPCalConfig = True And PurchasePriceBasis = 1 Then
                If CalcuationType = 2 Then
                    If ProfitBasis = 0 Then
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value) - (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value) * Values) / 100, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value) - (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value) * Values1) / 100, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value) - (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value) * Values2) / 100, 2)
                        End If
                    ElseIf ProfitBasis = 1 Then
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value) - Values, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value) - Values1, 2)
                        End If
                        If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value) - Values2, 2)
                        End If
                    End If
                End If
            End If
        End If
        ' Enter-key validation and navigation: a blank parameter cell in the current column is
        ' checked before the cursor may leave it.
        If e.KeyCode = 13 Then
            ' Comparing the cell with an empty string also matches an unset cell, because VB
            ' treats Nothing as an empty string in this comparison.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                ' A predefined parameter may not be left blank: the message is shown and the
                ' cursor stays on the cell.
                If ConfigParam.Predefine1 = 1 Then
                    ' YesNoClick is reset before each dialog so that only that dialog's own answer
                    ' decides what happens next.
                    YesNoClick = 0
                    ' The message dialog's picture, title and text are set before it is shown.
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' Focus returns to the grid so the missing value can be typed straight away.
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    ' A free-text parameter may be left blank only after the user confirms in the
                    ' OK/Cancel dialog.
                    YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    ' A YesNoClick of 0 or 27 keeps the cursor on the blank cell; any other value
                    ' lets navigation continue.
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Parameters 2 to 5 get the same check, each with its own Predefine flag.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                If ConfigParam.Predefine2 = 1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                If ConfigParam.Predefine3 = 1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                If ConfigParam.Predefine4 = 1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                If ConfigParam.Predefine5 = 1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    YesNoClick = 0
                    frmMsgOkCancel.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOkCancel.lblTitle.Text = "Invalid Data !"
                    frmMsgOkCancel.lblMsg.Text = "Blank Parameter Value are not allowed. Do You Want to Continue ?"
                    frmMsgOkCancel.ShowDialog(Me)
                    frmMsgOkCancel.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' Operator precedence reads this as (ColumnIndex <> I And ColumnIndex <> 75) Or I >
            ' 75. In the usual case, where the scan found a visible column to the right, the
            ' cursor moves there using J, which the loop left equal to I.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> I And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or I > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J)
            Else
                ' After the last visible column of the last row, focus goes to the save button.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' Otherwise the cursor goes to the next row's first visible entry column,
                    ' tried in this order: column 0 when the manual barcode column shows, then
                    ' manual batch, manufacturing date, expiry date, and finally the first
                    ' parameter.
                    If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    Else
                        If KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch_Manual)
                        Else
                            If KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                            Else
                                If KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                                Else
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                                End If
                            End If
                        End If
                    End If
                End If
                ' If the cell just reached is empty and the quantity shown in lblMainQty already
                ' equals MainQty, focus jumps to save. lblMainQty must hold text that converts to
                ' a number.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                End If
            End If
        End If
        ' Marks each keystroke that reaches this point as handled, so the grid does not also apply
        ' its own handling. Paths that exit early skip this.
        e.Handled = True
    End Sub
End Class
