' Takes the text typed into the floating txtParaOpen editor and writes it into whichever parameter
' column of the KpGridW1 grid row is current. When that row has no main quantity yet, it also
' fills the row with default prices, quantities, lot and tracking numbers. It then recalculates
' the grid, applies the parameter price list and moves the cursor on. The editor hides itself when
' it loses focus. Two more handlers close the form: one after a yes/no confirmation, one at once.
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        ' Escape is caught but does nothing, so the editor stays open with its text.
        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then
            ' Suppressing the key press stops the Enter from reaching the text box after the value
            ' has been taken.
            e.SuppressKeyPress = True
            e.Handled = True

            ' The flag is set before focus moves to the grid, so it is already raised when the
            ' grid receives focus.
            EnterKey_NotValid = True

            KpGridW1.Focus()

            ' ClmIndx starts as the current column and becomes the next visible cell to its right.
            ' If no later cell is visible, it stays equal to the current column, which sends the
            ' cursor to the next row further down.
            Dim ClmIndx As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim i As Integer
            For i = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To (KpGridW1.Grid.ColumnCount - 1)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    ClmIndx = i
                    Exit For
                End If
            Next

            ' Only the one parameter column matching the current cell receives the text. Any other
            ' column leaves the row unchanged except for the defaults below.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = txtParaOpen.TextBox1.Text
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = txtParaOpen.TextBox1.Text
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = txtParaOpen.TextBox1.Text
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = txtParaOpen.TextBox1.Text
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = txtParaOpen.TextBox1.Text
            End If
            ' Clearing the editor means the next parameter cell opens empty.
            txtParaOpen.TextBox1.Text = ""

            ' The BCN column takes priority. The batch column is considered only when BCN is
            ' filled or hidden.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing _
               And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing _
                And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            End If

            ' An empty main quantity marks a row being filled for the first time. Only then are
            ' its defaults written.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing _
               And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing _
                   And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                End If

                ' Voucher type 3 seeds list and grid price from tmpMasterSalePrice. Every other
                ' type uses tmpMasterPurPrice. Discount and markup start at zero either way.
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

                ' The label text is converted to a number and subtracted from the remaining
                ' quantity, so the text must be numeric. Example: MainQty 10 with lblMainQty "4"
                ' gives 6, formatted to ConfInventoryVij.QtyDecimal places.
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal) 'GrdTag_MainQty
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal) 'GrdTag_MainQty
                End If
                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                End If
                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, ConfInventoryVij.SubUnitDecimal) 'GrdTag_SubQty
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal) 'GrdTag_SubQty
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)

                ' The manual batch column wins over the batch column. If neither is visible, the
                ' lot number is built from LotNoConfig. Example: with VchNo 15 and ItemGridSrno 3,
                ' setting 0 gives "15-3". Any setting other than 0, 1 or 2 leaves the lot number
                ' as it was.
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

                ' This must follow the lot-number step, because an empty tracking number copies
                ' the lot number just assigned.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value

                ' For rows after the first, MRP, date, supplier name and grid price are copied
                ' from the row above. This overwrites the master defaults set earlier, so later
                ' rows repeat the previous row's entries.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value

                ' Runs only after every default above is in place, starting from the main quantity
                ' column.
                FirstLoadCalculate(GrdTag_MainQty)
            End If

            ' Runs on every Enter, whether or not the row was filled for the first time.
            RecalculateGrid()

            ' Uses the row's five parameter values as they stand after this edit, together with
            ' party, item, date and the current column.
            ConfigSettingParameterPriceList(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, PartyCode, ItemCode, Dated, KpGridW1.Grid.CurrentCell.ColumnIndex)

            ' And binds tighter than Or here. The cursor moves right when the next visible column
            ' differs from the current one and the current column is not 85, or whenever that
            ' column lies beyond 85.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ClmIndx And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ClmIndx > 85 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ClmIndx)

                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                ' Finds the first visible column, checked on the current row, and places the
                ' cursor there on the next row.
                For i = 0 To (KpGridW1.Grid.ColumnCount - 1)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        ClmIndx = i
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ClmIndx)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        ' Hiding on focus loss means the editor shows only while a cell is being edited.
        txtParaOpen.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' YesNoClick is reset before the dialog, so only a 1 set during this dialog closes the
        ' form. The default dialog instance is disposed after each use, so the next access gets a
        ' fresh one.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 1 Then
            YesNoClick = 0
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes without asking for confirmation, and leaves YesNoClick at 0.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        YesNoClick = 0
        Me.Close()
    End Sub

End Class
