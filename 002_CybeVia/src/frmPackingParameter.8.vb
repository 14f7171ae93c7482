' Drives the packing-parameter grid of the form in three ways: showing an item picture when a cell
' gets focus, moving the cursor and checking entries when Enter is pressed, and filling a grid row
' from the stored record for a BCN value. The focus handler reads the BCN or manual BCN cell of
' the current row, and SetBCNInfo writes both of those cells, so a filled row later drives the
' picture lookup. The Enter handler and SetBCNInfo both compare the quantity labels with the
' form's MainQty, AltQty and SubQty values.
Imports ADODB.DataTypeEnum
Imports ADODB

Partial Public Class frmPackingParameter
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles KpGridW1.Grid_CellGotFocus

        ' The date editor is hidden on every focus change, whatever else happens here.
        txtDate.Visible = False
        ' The picture is only changed when this setting is True; otherwise ItemImage keeps
        ' whatever it last showed.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            ' The automatic BCN column is checked first; the manual BCN column is only used when
            ' the automatic one is hidden in this row.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                ' A blank first cell means the row has no entry yet, so the default picture is
                ' shown instead of a file lookup.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ' The path is the setting's value, a backslash, the BCN text and ".jpg";
                        ' any failure, such as a missing or unreadable file, falls to the Catch
                        ' and shows the default picture.
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Visible = True Then
                ' Same blank-row test as the automatic BCN branch, applied when only the manual
                ' BCN column is visible.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ' Same file lookup as above, but named after the manual BCN cell's value.
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If


    End Sub
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' Escape is consumed right away, but the rest of the handler still runs for it.
        If e.KeyCode = Keys.Escape Then e.Handled = True
        Dim i As Integer
        Dim tmpColIndex As Integer
        Dim tmpCurrentColumnIndex As Integer

        tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        tmpCurrentColumnIndex = tmpColIndex
        ' Scans right from the current column for the next visible cell in this row; when one is
        ' found, tmpColIndex and i both hold its index, otherwise tmpColIndex stays equal to the
        ' current column.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                tmpColIndex = i
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            ' Each Param check only fires when the cursor is on that Param column and its cell is
            ' blank, so blanks in other columns are not caught here.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                ' The dialog is modal and then disposed, and Exit Sub returns before e.Handled is
                ' set at the end, leaving the cursor on the blank cell.
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
            ' And binds tighter than Or, so this reads (current <> next And current <> 75) Or next
            ' > 75. Example: current 10 with next visible 12 moves to cell 12; current 20 with no
            ' visible cell to its right gives next = 20 and goes to the Else branch.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            Else
                ' On the last visible cell, rows using the manual BCN column go to the first cell
                ' of the next row; otherwise entry ends and focus jumps to the Save button.
                If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                Else
                    cmdSave.Focus()
                    Exit Sub
                End If
                ' After the move, CurrentRow is the new row; if its first cell is empty and all
                ' three labels equal MainQty, AltQty and SubQty, focus goes to Save instead.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty And lblAltQty.Text = AltQty And lblSubQty.Text = SubQty Then
                    cmdSave.Focus()
                End If

            End If
        End If

        ' Reached after any Enter that passes the checks, and for other keys, marking the key as
        ' consumed for the event's raiser.
        e.Handled = True

    End Sub
    Private Sub SetBCNInfo(ByVal rowIndex As Integer, ByVal BCN As String)
        Dim tmpCaption() As String = New String(5) {}
        Dim CaptionError As String
        Dim MaxCaptionId As Long
        Dim rsTmp As New Recordset
        ' Single quotes in the BCN are doubled so the value stays inside the SQL string literal;
        ' only the first matching row is read.
        rsTmp = C_EQ.RunSqlQueryReturn(" select top 1 * from ItemParameterDetails where  BCN='" & Replace(BCN, "'", "''") & "' ", 1)
        ' When no record matches, the row is left untouched.
        If rsTmp.RecordCount > 0 Then
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = rsTmp.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = rsTmp.Fields("BCN").Value
            ' The five stored parameter codes are turned into names before display.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("Para1").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("Para2").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("Para3").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("Para4").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("Para5").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Strings.Format(rsTmp.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(rsTmp.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)
            ' Quantities are only filled when empty, and these three lines use the grid's current
            ' row rather than rowIndex. Each gets the remaining quantity: MainQty 100 with
            ' lblMainQty showing 60 gives 40, formatted to the configured decimals.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(rsTmp.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(rsTmp.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(rsTmp.Fields("SubPrice").Value, 2)
            ' ListPrice from the record is kept only when VchSalePriceOption is not 0 to 3; each
            ' of those options overwrites it below.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(rsTmp.Fields("Discount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(rsTmp.Fields("Markup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(rsTmp.Fields("Amount").Value, 2)

            ' Options 0, 1 and 2 take SalePrice1, SalePrice2 and SalePrice3 as both the grid price
            ' and the list price, and reset the grid amount to 0.
            If VchSalePriceOption = 0 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)     'grida rate
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)
            End If
            If VchSalePriceOption = 1 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)     'grida rate
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)
            End If
            If VchSalePriceOption = 2 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)     'grida rate
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)
            End If
            ' Option 3 uses tmpMasterPurPrice from the form instead of a value from this record.
            If VchSalePriceOption = 3 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)     'grida rate
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
            End If

            ' The stored supplier code is shown as its name.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(rsTmp.Fields("Supplier").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = rsTmp.Fields("Narration").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = rsTmp.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = rsTmp.Fields("LotNo").Value

        End If
    End Sub

End Class
