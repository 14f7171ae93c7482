' Grid editing code for an item purchase form, where overlay text boxes edit cells of KpGridW1 and
' write their text back when Enter is pressed. On Enter, the parameter editor fills an empty row
' with defaults: a generated BCN, zero quantities, master prices, date, supplier, and lot and
' tracking numbers, with several values then taken from the row above. It then recalculates the
' grid, applies the parameter price list and moves to the next visible cell, the next row, or the
' Save button. The narration editor follows the same navigation. Validating the parameter editor
' looks up and shows the stock balance for the row's five parameters. Quit asks for confirmation
' through a shared YesNoClick flag that the dialog sets.
Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    '***********GRID

    Private Sub AutugenrateBCN(ByRef prefix As String, ByRef AutonumberWidth As Integer)

        ' Letters and digits are used for alphanumeric codes; numbersCharArray is used for
        ' numeric-only codes.
        Dim capitalCharArray As Char() = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray()
        Dim random As Random
        Dim numbersCharArray As Char() = "0123456789".ToCharArray()
        random = New Random()
        Dim AutoString As String = String.Empty

        ' The loop pads only the part after the prefix, so prefix "PB" with width 8 gives six
        ' generated characters; if the width is no larger than the prefix, nothing is appended and
        ' the cell gets just the prefix.
        While AutoString.Length < (AutonumberWidth - Len(prefix))
            If tmpAlphanumeric_Type = True Then
                ' In alphanumeric mode each pass adds a character only half the time, so the loop
                ' runs more passes, but the final length is the same.
                If random.Next(0, 2) = 0 Then
                    AutoString = System.String.Concat(AutoString, capitalCharArray(random.[Next](0, capitalCharArray.Length)))
                End If
            End If
            If tmpAlphanumeric_Type = False Then
                AutoString = System.String.Concat(AutoString, numbersCharArray(random.[Next](0, numbersCharArray.Length)))
            End If
        End While

        ' The code is written into the BCN cell of the row that is current when this runs, not
        ' into a row passed in.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = prefix & AutoString

        ' Lets the form repaint the new value before the Enter handler continues with its
        ' remaining steps.
        System.Windows.Forms.Application.DoEvents()

    End Sub
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        ' Escape leaves the cell and the editor unchanged.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            ' col starts at the current column and moves to the first visible column to its right;
            ' if none exists it stays equal, which later sends focus to the next row or to Save.
            Dim col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim nextCol As Integer
            For nextCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextCol).Visible = True Then
                    col = nextCol
                    Exit For
                End If
            Next

            ' The typed text is stored before the defaults below, so the checks on this row run
            ' with the new value in place.
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            ' A barcode is generated only when the BCN cell is shown and still empty, so a code
            ' that is already there is never replaced.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            End If

            ' All defaults in this block apply only to a row whose main quantity is empty, which
            ' in practice means a new line.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

                ' Quantity is taken from the previous line only when this is not the first row and
                ' the edited cell is Param1.
                If KpGridW1.Grid.CurrentRow.Index > 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                    PickLastLineQty(KpGridW1.Grid.CurrentRow.Index)
                End If

                ' Same test as above, repeated after PickLastLineQty; a code is generated only if
                ' the cell is still empty at this point.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                End If


                ' Vchtype 3 prices the line at the master sale price; every other type uses the
                ' master purchase price. Discount and markup are reset to zero either way, and the
                ' amount is set to 0.
                If Vchtype = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                End If

                ' Zero quantities are written only if the main quantity is still empty after the
                ' steps above, so any quantity set in the meantime is kept.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If

                ' The three sale price columns all start from the same master sale price.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")


                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)

                ' Lot and tracking numbers default to the voucher number, except for the column
                ' being edited, so the value just typed there is not overwritten.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_LotNumber Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_TrackingNo Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = VchNo
                End If

                ' For rows after the first, MRP, date, supplier and grid price are copied from the
                ' row above and replace the master values set earlier. On row 3, for example, MRP
                ' comes from row 2, not from tmpMasterMrp.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                End If

                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                End If

                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                End If

                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value
                End If

                ' The quantity-driven calculation runs only for rows that got defaults;
                ' RecalculateGrid below runs on every Enter.
                Call GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index)
            End If

            Call RecalculateGrid()

            ' The price list lookup gets the row's five parameter values together with party,
            ' item, date and the column being edited.
            Call ConfigSettingParameterPriceList(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, PartyCode, ItemCode, Dated, KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' Moves only when a visible column lies to the right, and then only when not on 85 or col > 85.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> col And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or col > 85) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextCol)
                KpGridW1.Focus()
            Else
                ' On the last row, Enter ends the grid pass and moves focus to the Save button
                ' instead of wrapping.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' Visibility is checked on the current row, and the column found is then used
                    ' on the next row.
                    For nextCol = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextCol).Visible = True Then
                            col = nextCol
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(col)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        ' The overlay editor is hidden whenever it loses focus, so it is visible only while a cell
        ' is being edited.
        txtParaOpen.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' The flag is cleared before the dialog opens, so only an answer given in this dialog can
        ' close the form.
        YesNoClick = Nothing
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' The form closes only when the dialog has set YesNoClick to 1; the flag is then cleared
        ' again for later use.
        If YesNoClick = 1 Then
            YesNoClick = Nothing
            Me.Close()
        End If
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        ' Closes without confirmation and clears the shared flag first.
        YesNoClick = Nothing
        Me.Close()
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load
    End Sub

    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtLotNarration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLotNarration.Load

    End Sub

    Private Sub txtParaOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaOpen.Load

    End Sub

    Private Sub txtLotNarration_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLotNarration.Text_KeyDown

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            ' As in the parameter editor, Enter is consumed here and EnterKey_NotValid is set.
            EnterKey_NotValid = True
            Dim col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim nextCol As Integer
            For nextCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextCol).Visible = True Then
                    col = nextCol
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtLotNarration.TextBox1.Text
            ' Editing the tracking number also writes the same text into the lot number, keeping
            ' the two equal.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingNo Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = txtLotNarration.TextBox1.Text
            End If

            ' Unlike the parameter editor, there is no column-85 exception here: any visible
            ' column to the right gets focus.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> col Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextCol)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    For nextCol = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextCol).Visible = True Then
                            col = nextCol
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(col)
                    KpGridW1.Focus()

                    ' After moving to a new row, focus goes straight to Save when that row's first
                    ' visible cell is empty and lblMainQty shows MainQty.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(col).Value = Nothing And lblMainQty.Text = MainQty Then
                        cmdSave.Focus()
                    End If
                End If
            End If
        End If
    End Sub


    Private Sub txtLotNarration_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotNarration.Text_LostFocus
        txtLotNarration.Visible = False
    End Sub

    Private Sub txtParaPredifine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load

    End Sub

    Private Sub frmItemPurchaseParameter_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Centers the form in the primary screen's working area. A 1920-wide area and an 800-wide
        ' form give x = 960 − 400 = 560.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2, Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2)
    End Sub
    Private Sub txtParaOpen_Text_Validate(ByVal sender As Object) Handles txtParaOpen.Text_Validate
        Dim row As Integer = KpGridW1.Grid.CurrentRow.Index

        Dim StkBalaDetls As GALRAZO.MasterService.udtParameterStkBalance
        ' Six slots are declared, but only the first five are passed on; slots the loop does not
        ' fill stay Nothing.
        Dim CheckList(5) As String

        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' ConfigParam.SrNo sets how many of the five parameters are checked. Predefined parameters
        ' are converted from name to master code and get a fixed marker prefix; the others are
        ' passed as the raw cell text.
        For invstr As Integer = 0 To ConfigParam.SrNo - 1
            If invstr = 0 And ConfigParam.Predefine1 = 1 Then
                CheckList(invstr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
            ElseIf invstr = 1 And ConfigParam.Predefine2 = 1 Then
                CheckList(invstr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
            ElseIf invstr = 2 And ConfigParam.Predefine3 = 1 Then
                CheckList(invstr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
            ElseIf invstr = 3 And ConfigParam.Predefine4 = 1 Then
                CheckList(invstr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
            ElseIf invstr = 4 And ConfigParam.Predefine5 = 1 Then
                CheckList(invstr) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
            Else
                If invstr = 0 Then
                    CheckList(invstr) = KpGridW1.Grid.Rows(row).Cells(GrdTag_Param1).Value
                ElseIf invstr = 1 Then
                    CheckList(invstr) = KpGridW1.Grid.Rows(row).Cells(GrdTag_Param2).Value
                ElseIf invstr = 2 Then
                    CheckList(invstr) = KpGridW1.Grid.Rows(row).Cells(GrdTag_Param3).Value
                ElseIf invstr = 3 Then
                    CheckList(invstr) = KpGridW1.Grid.Rows(row).Cells(GrdTag_Param4).Value
                ElseIf invstr = 4 Then
                    CheckList(invstr) = KpGridW1.Grid.Rows(row).Cells(GrdTag_Param5).Value
                End If
            End If
        Next
        ' Balance is queried for the current item, MC and bin codes, date and voucher together
        ' with the five parameter entries, and its text is shown in lblStk.
        StkBalaDetls = C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, CheckList(0), CheckList(1), CheckList(2), CheckList(3), CheckList(4), "", "", Vchcode, "")
        lblStk.Text = StkBalaDetls.StkBalanceString
        lblStk.Visible = True
    End Sub
End Class
