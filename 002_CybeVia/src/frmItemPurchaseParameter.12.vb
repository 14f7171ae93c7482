Imports System.data.SqlClient
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    '' IMP


    Private Sub ListSupplier_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListSupplier.Text_KeyDown
        Dim tmpC1 As Integer
        Dim tmpC2 As Integer
        Dim tmpC As Integer
        Dim v As Integer
        ' F3 or Alt+C adds a new account, Alt+M or Ctrl+M modifies the account named in the text
        ' box, and Return commits the selection; any other key leaves at once. A successful add or
        ' modify does not return but falls through to the same commit path as Return, so the new
        ' name is written to the grid straight away.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without the add right the shortcut is ignored silently.
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog so that a value left over from an earlier
            ' call is not mistaken for a newly added account.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' Still empty means the dialog closed without supplying a name, so nothing is
            ' committed.
            If Master_F3 = "" Then Exit Sub
            ' The list is reduced to the single new name and selected, because the commit below
            ' reads ListBox1.Text rather than the text box.
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True
        ElseIf ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The account is located by the name currently in the text box; MasterName2Code is
            ' called with 2 and 0 as they stand.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' Unlike the add path, Master_AltM is not cleared before the dialog, so this test
            ' relies on it having been emptied after its last use, as done below.
            If Master_AltM = "" Then Exit Sub
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Return Then
            Exit Sub
        End If
        ' Finds the next visible cell to the right in the current row. When one is found, v and
        ' tmpC2 both hold its column; when none is, tmpC2 stays at the current column, which is
        ' how the navigation below tells the two cases apart.
        tmpC2 = KpGridW1.Grid.CurrentCell.ColumnIndex
        tmpC = tmpC2
        tmpC1 = 0
        For v = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v).Visible = True Then
                tmpC2 = v
                Exit For
            End If
        Next
        ' The selected list entry, not whatever was typed, becomes the supplier name.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = ListSupplier.TextBox1.Text
        ' An empty selection still clears the supplier cell, shows the message and then leaves
        ' once the list is hidden.
        If ListSupplier.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        ListSupplier.Visible = False

        If ListSupplier.TextBox1.Text = "" Then Exit Sub

        ' An empty main quantity cell marks a row that has not been filled yet; rows already
        ' filled keep their values and are only recalculated.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            ' Only one code is generated: the BCN if its cell is empty and visible, otherwise the
            ' batch under the same test.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            End If
            ' Quantities default to what remains. MainQty minus the label's total, so MainQty 10
            ' with lblMainQty showing 4 gives 6, formatted to QtyDecimal places. A zero MainQty
            ' gives 0 without reading the label. The label text is converted to a number
            ' implicitly, so non-numeric text raises an error.
            If MainQty = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)

            End If
            ' Alternate and sub quantities follow the same rule with their own labels and decimal
            ' settings.
            If AltQty = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)

            End If
            If SubQty = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)

            End If
            ' All three sale prices take the same master sale price and MRP takes the master MRP,
            ' each to 2 decimals; the row date is the voucher date Dated in dd-MM-yyyy form.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
        End If

        ' Recalculation runs after the row is filled and before the current cell moves.
        Call RecalculateGrid()
        ' And binds tighter than Or, so this moves to column v when the current column differs
        ' from both tmpC2 and 85, or when tmpC2 is past 85. When no visible column lies to the
        ' right, tmpC2 equals the current column and the else branch takes the user down a row
        ' instead.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpC2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpC2 > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v)
            KpGridW1.Focus()
        Else
            ' On the last row there is no next row, so focus goes to Save.
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            ElseIf KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                ' Moving the current cell also moves CurrentRow, so the check below reads the new
                ' row's cell.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
                KpGridW1.Focus()
                ' If the next row's first entry cell is empty and the label total already equals
                ' MainQty, focus goes to Save instead of the empty row.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                    Exit Sub
                End If
            Else
                ' Without the manual BCN column the next row starts at Param1, with the same
                ' check.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                KpGridW1.Focus()
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = Nothing And CDbl(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' Lets pending focus and paint messages run before the list is hidden again.
        Application.DoEvents()

        If e.KeyCode = Keys.Return Then
        End If
        Application.DoEvents()
        ListSupplier.Visible = False
        Application.DoEvents()
    End Sub

    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        '-----------Cursor Right
        Dim tmpArr() As String
        ' Commits the date editor's text into the current grid cell on Return; other keys only run
        ' the column search and change nothing. A manufacturing date after the voucher date is
        ' rejected. Otherwise a blank expiry date defaults to Dated, and an unfilled row gets the
        ' same defaults as in the supplier handler plus a lot number and a tracking number.
        Dim tmpC1 As Integer
        Dim tmpC2 As Integer
        Dim v As Integer
        ' Same next-visible-column search as the supplier handler, with v and tmpC2 used the same
        ' way.
        tmpC2 = KpGridW1.Grid.CurrentCell.ColumnIndex
        For v = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v).Visible = True Then
                tmpC2 = v
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Return Then
            ' Set before the cell is written and left set on every exit from this method.
            EnterKey_NotValid = True
            txtDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The text is stored as typed, without being parsed as a date.
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            ' Checks the manufacturing date cell whichever date column was edited; it is compared
            ' only when its text is a date.
            If IsDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value) AndAlso CDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value) > Dated Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Manufacturing date can't be greater than Voucher Date."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' On rejection both the manufacturing and expiry dates are reset to the voucher
                ' date, and the method leaves without filling the row or moving on.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(Dated, "dd-MM-yyyy")
                txtDate.Visible = False
                KpGridW1.Focus()
                Exit Sub
            Else
                ' A blank expiry date defaults to the voucher date; a filled one is kept as it is.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(Dated, "dd-MM-yyyy")
                End If
                txtDate.Visible = False
                KpGridW1.Focus()

            End If

            Application.DoEvents()
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                End If
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)

                End If
                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)

                End If
                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)

                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                ' The lot number copies the manual batch if that column is visible, else the
                ' batch, else it is built from the voucher according to LotNoConfig. With VchNo
                ' 15, ItemAlias A1, PartyAlias P2 and ItemGridSrno 3, settings 0, 1 and 2 give
                ' 15-3, 15-A1-3 and 15-A1-P2-3. Any other setting leaves the cell as it was.
                If KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value
                ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value
                Else
                    If ConfInventoryVij.udtInvParameterDet.LotNoConfig = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo & "-" & ItemGridSrno
                    ElseIf ConfInventoryVij.udtInvParameterDet.LotNoConfig = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo & "-" & ItemAlias & "-" & ItemGridSrno
                    ElseIf ConfInventoryVij.udtInvParameterDet.LotNoConfig = 2 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo & "-" & ItemAlias & "-" & PartyAlias & "-" & ItemGridSrno

                    End If
                End If
                ' An empty tracking number takes the lot number just set.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value

            End If
            ' vvalidDate is reset after every accepted date, whether or not the row was filled.
            vvalidDate = False

            Call RecalculateGrid()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpC2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpC2 > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v)
                KpGridW1.Focus()
            Else
                ' No visible column lies to the right, so the cursor stays where it is.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = tmpC2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                    Exit Sub
                ElseIf KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    ' The next row starts at column 0 when the manual BCN column is visible, else
                    ' at column 1, by index rather than by column tag as in the supplier handler.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)


                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)

                End If
                KpGridW1.Focus()
            End If
        End If
    End Sub




End Class
