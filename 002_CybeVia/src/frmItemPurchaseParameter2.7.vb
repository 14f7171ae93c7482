' Handles keyboard and focus events on the grid of a purchase entry form, where a supplier picker
' and a date editor overlay grid cells. When a supplier or date is confirmed with Enter, a row
' with no main quantity gets default quantities (running total minus label value), prices and a
' date from shared fields. RecalculateGrid then runs, and focus moves to the next visible column,
' the next row or the Save button. Each cell focus change aligns the quantity and amount labels
' with their columns and loads the row's item image. Module-level Master_F3 and Master_AltM carry
' the account dialog's result back into the supplier picker.
Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' F3 or Alt+C opens the account dialog to add, and Alt+M or Ctrl+M opens it to modify. Any
    ''' other key except Enter exits. After either dialog returns a name, control falls through to
    ''' the Enter handling, so the chosen supplier is committed and focus moves on at once.
    ''' </summary>
    Private Sub ListSupplier_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListSupplier.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Cleared before the dialog, so a non-empty value afterwards can only come from the
            ' dialog; if it is still empty, nothing was added and the handler stops.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_F3 = "" Then Exit Sub

            ' The list is reduced to the new name and selected, so the copy from ListBox1.Text
            ' further down picks it up.
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The code looked up from the typed supplier name makes the dialog open that account's
            ' record.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_AltM = "" Then Exit Sub

            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_AltM
            ' Cleared after use so a later modify that returns nothing stops at the empty check
            ' instead of reusing this name.
            Master_AltM = ""
        ElseIf Not e.KeyCode = Keys.Enter Then
            Exit Sub
        End If

        ' ccc becomes the first visible column to the right of the current one; if none is
        ' visible, it stays equal to the current column, which later sends focus to the next row.
        ' Example: current column 3, column 4 hidden, column 5 visible gives ccc = 5.
        Dim ccc As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim RColumn As Integer = ccc
        Dim i, ii As Integer


        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1


            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                ccc = i

                Exit For
            End If

        Next

        ' The selected list text overrides whatever was typed. An empty result shows the message
        ' and exits before any row defaults are written.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = ListSupplier.TextBox1.Text
        If ListSupplier.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListSupplier.TextBox1.Text = "" Then Exit Sub
        ' Defaults are written only while the main quantity cell is empty, so choosing a supplier
        ' again on a filled row keeps its values. Quantity example: MainQty 100 and lblMainQty
        ' "60" give 40, formatted to QtyDecimal places.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

            ' A barcode is generated only when the BCN cell is both empty and visible.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then AutugenrateBCN(tmpPrefix, tmpLength)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' All three sale price columns get the same master sale price, at 2 decimals.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format$(Dated, "dd-MM-yyyy")
        End If


        ' Runs after the defaults so the recalculation includes the values just written.
        RecalculateGrid()

        ' Moves right to ccc when a visible column was found. Otherwise, the last row sends focus
        ' to Save, and any other row moves to the first visible column of the next row.
        If Not KpGridW1.Grid.CurrentCell.ColumnIndex = ccc Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ccc)
            KpGridW1.Focus()

        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                For ii = 0 To KpGridW1.Grid.ColumnCount - 1

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ii).Visible = True Then
                        ccc = ii

                        Exit For
                    End If
                Next
                ' If the loop finds no visible column, ccc keeps the value it had before the loop.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ccc)
                KpGridW1.Focus()

                ' After the move, a new row with no quantity sends focus to Save when lblQty
                ' equals MainQty.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing And lblQty.Text = MainQty Then
                    cmdSave.Focus()
                End If

            End If
        End If


        ' Lets pending focus and paint messages run before the picker is hidden, so the grid
        ' already holds focus when it disappears.
        Application.DoEvents()
        Application.DoEvents()
        ListSupplier.Visible = False
        Application.DoEvents()
    End Sub

    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim i As Integer
        ' ccc is worked out on every key press, though it is used only on Enter.
        Dim ccc As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                ccc = i
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            txtDate.Visible = False

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)

            ' The editor's text is stored as typed into the cell that had focus.
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text

            txtDate.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()

            ' Same defaults as in the supplier handler, applied only when the row has no main
            ' quantity yet.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then AutugenrateBCN(tmpPrefix, tmpLength)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format$(Dated, "dd-MM-yyyy")

            End If
            vvalidDate = False
            RecalculateGrid()
            ' And binds tighter than Or, so this reads as (current column not ccc and not 85) or
            ' ccc > 85.
            If Not KpGridW1.Grid.CurrentCell.ColumnIndex = ccc And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85 Or ccc > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = ccc And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85 Then
            Else
                ' Moves to the next row: column 0 when the manual barcode column is visible,
                ' otherwise column 1.
                If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                End If
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each label takes the Left and Width of its cell in the current row, offset by KpGridW1.Left
    ''' so it lines up beside the grid control on the form. Any failure, such as having no current
    ''' row, is swallowed and leaves the labels where they were.
    ''' </summary>
    Private Sub SetQtyLabels()
        Try
            lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
            lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

            lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
            lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

            lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
            lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

            lblGrdAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
            lblGrdAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Width
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every cell focus change: labels are realigned and the date editor is hidden before
    ''' the image is refreshed.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        SetQtyLabels()
        txtDate.Visible = False
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then

            ' The BCN column is checked before the manual barcode column. An empty first cell
            ' shows the default image, and any file load error falls back to the same resource.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    Me.ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        Me.ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        Me.ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    Me.ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        Me.ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        Me.ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If

            End If

        End If
    End Sub

End Class
