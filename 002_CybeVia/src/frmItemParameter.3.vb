' Validates the item parameter grid when Save is clicked, and only after the checks commits the
' rows through InsertGridChanges. Rows are read from the top, and each scan stops at the first row
' whose key cell is empty, so filled rows must be contiguous from row 0. Blank amounts are filled
' in first. Supplier, quantity and amount totals, predefined parameter names, sale prices,
' barcodes and batches are then checked in that order; each failure shows frmMsgOk, moves the
' grid's current cell to the offending entry and leaves the sub. Totals are compared between the
' form's labels and fields such as MainQty and MainAmount, and the outcome is left in the shared
' CompInfo.YesNoClick.
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

    'Editing Related Variable

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        'If User has forgotten to skip the last empty row
        Dim LastRow1, i, j, k As Integer
        ' Finds the last filled row by scanning column 0 from row 1 for the first empty cell. With
        ' values in rows 0 to 3 and row 4 empty, the loop exits at i = 4 and the decrement leaves
        ' 3. A grid with no empty cell leaves i = LastRow1.
        LastRow1 = KpGridW1.Grid.RowCount - 1
        For i = 1 To LastRow1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                Exit For
            End If
        Next
        i = i - 1

        'This loop is to insert stock amount proportionally
        For j = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Each row up to the first one with an empty Param1 is treated as data; the later
            ' parameter and sale price loops use the same stop rule.
            If KpGridW1.Grid.Rows(j).Cells(GrdTag_Param1).Value = Nothing Then
                Exit For
            End If
            If KpGridW1.Grid.Rows(j).Cells(GrdTag_Amount).Value = Nothing Then
                ' A blank Amount gets its share of the item's stock amount in proportion to its
                ' quantity, rounded to two places by KPCurrencyFormat. For example, MainAmount
                ' 1000 over MainQty 4 gives a row of quantity 1 an amount of 250. Values filled
                ' here stay in the grid even if a later check stops the save.
                KpGridW1.Grid.Rows(j).Cells(GrdTag_Amount).Value = KPCurrencyFormat(MainAmount / MainQty * (KpGridW1.Grid.Rows(j).Cells(GrdTag_MainQty).Value), 2)
            End If
            ' A supplier name is required only when that cell is visible; Len gives 0 for an empty
            ' cell.
            If Len(KpGridW1.Grid.Rows(j).Cells(GrdTag_SupplierName).Value) = 0 And KpGridW1.Grid.Rows(j).Cells(GrdTag_SupplierName).Visible = True Then
                ' Every rejection follows this pattern: clear the shared answer, show the modal OK
                ' box with this form as owner, dispose it, then put focus and the current cell on
                ' the bad entry and leave without saving.
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Supplier Name are not allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(j).Cells(GrdTag_SupplierName)
                Exit Sub
            End If
        Next

        ' The totals shown in the labels must match the item's figures. The If/ElseIf chain
        ' reports only the first mismatch. The alternate and sub totals are compared only when
        ' their unit differs from the unit before it, so with MainUnit equal to AltUnit the
        ' alternate total is never checked.
        If CDbl(lblMainQty.Text) <> MainQty Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Parameter Quantity is Not Matched with Item's Quantity."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' The save stops here only if YesNoClick is still 0 or holds Escape once the dialog
            ' closes; any other value left by the dialog lets the save carry on.
            If CompInfo.YesNoClick = Keys.Escape Or CompInfo.YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        ElseIf CDbl(lblAltQty.Text) <> AltQty And MainUnit <> AltUnit Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Total alternate Quantity is not equal to the quantity adjusted. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
        ElseIf CDbl(lblSubQty.Text) <> SubQty And AltUnit <> SubUnit Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Total Sub Quantity is not equal to the quantity adjusted. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
        End If

        ' The amount total is checked independently of the quantity chain above, with the same
        ' rule for continuing. lblAmount must parse as a number, or CDbl throws.
        If CDbl(lblAmount.Text) <> MainAmount Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Parameter wise Stock Amount is not matched with the Item's Stock Amount."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If CompInfo.YesNoClick = Keys.Escape Or CompInfo.YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        'This loop is to validate that predefine parameter is selected properly.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        For j = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(j).Cells(GrdTag_Param1).Value = Nothing Then
                Exit For
            End If
            ' k runs from 0 to SrNo - 1, and slot k maps to column Param(k + 1), so with SrNo 3
            ' only Param1 to Param3 are checked. Any name for which MasterParaName2Code returns 0
            ' is rejected, and the message reports the row as j + 1.
            For k = 0 To ConfigParam.SrNo - 1
                If k = 0 And ConfigParam.Predefine1 = 1 Then
                    If C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(j).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode) = 0 Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater1 in Row No " & (j + 1) & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(j).Cells(GrdTag_Param1)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf k = 1 And ConfigParam.Predefine2 = 1 Then
                    If C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(j).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode) = 0 Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater2 in Row No " & (j + 1) & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(j).Cells(GrdTag_Param2)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf k = 2 And ConfigParam.Predefine3 = 1 Then
                    If C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(j).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode) = 0 Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater3 in Row No " & (j + 1) & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(j).Cells(GrdTag_Param3)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf k = 3 And ConfigParam.Predefine4 = 1 Then
                    If C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(j).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode) = 0 Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater4 in Row No " & (j + 1) & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(j).Cells(GrdTag_Param4)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf k = 4 And ConfigParam.Predefine5 = 1 Then
                    If C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(j).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode) = 0 Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater5 in Row No " & (j + 1) & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(j).Cells(GrdTag_Param5)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            Next
        Next


        'Batch Check
        If KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
            ' Copies each Batch value into Batch_Manual, stopping at the first empty Batch. This
            ' must run before the Batch_Manual duplicate check further down, which reads the
            ' copied values.
            For i = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value = Nothing Then
                    Exit For
                End If
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch_Manual).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch).Value
            Next
        End If

        'SalePrice1 Check
        If KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True Then
            ' A sale price may be left empty, since Convert.ToString turns Nothing into an empty
            ' string. A filled value must parse as a number, or CDbl throws, and must not be below
            ' zero; 0 is accepted.
            For i = 0 To KpGridW1.Grid.Rows.Count - 1
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing Then
                    Exit For
                End If

                If Len(Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value)) > 0 AndAlso CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) < 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Negative Sale Price 1 are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1)
                    Exit Sub
                End If
            Next
        End If

        'SalePrice2 Check
        If KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True Then
            ' Sale Price 2 follows the same rule on rows up to the first empty Param1.
            For i = 0 To KpGridW1.Grid.Rows.Count - 1
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing Then
                    Exit For
                End If

                If Len(Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value)) > 0 AndAlso CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) < 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Negative Sale Price 2 are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2)
                    Exit Sub
                End If
            Next
        End If

        'SalePrice3 Check
        If KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True Then
            ' Sale Price 3 follows the same rule.
            For i = 0 To KpGridW1.Grid.Rows.Count - 1
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = Nothing Then
                    Exit For
                End If
                If Len(Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value)) > 0 AndAlso CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) < 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Negative Sale Price 3 are not allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3)
                    Exit Sub
                End If
            Next
        End If

        ' Barcode uniqueness is checked only when the inventory setup forbids duplicates. In that
        ' case the manual BCN column is checked whenever it is visible, while the BCN column is
        ' checked only when tmpModeBarcodeSemi is also set.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow = False Then
            If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                For i = 0 To KpGridW1.Grid.RowCount - 1
                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN_Manual).Value = Nothing Then
                        Exit For
                    End If
                    ' CheckBCNBatchDuplicate gets 2 for the barcode columns and 1 for the batch
                    ' column below, together with the current voucher and item. A True result
                    ' rejects the row, reported by its 1-based serial number.
                    If MasterStuctures.CheckBCNBatchDuplicate(KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN_Manual).Value, 2, Vchcode, True, ItemMasterCode, 0, "") = True Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "BCN Already Exists. Srno. " & i + 1
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN_Manual)
                        Exit Sub
                    End If
                Next i
            End If
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True And tmpModeBarcodeSemi = True Then
                For i = 0 To KpGridW1.Grid.RowCount - 1
                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = Nothing Then
                        Exit For
                    End If
                    ' This check uses the same call as the manual column, applied to the BCN
                    ' values, and each scan stops at the first empty BCN.
                    If MasterStuctures.CheckBCNBatchDuplicate(KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value, 2, Vchcode, True, ItemMasterCode, 0, "") = True Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "BCN Already Exists. Srno. " & i + 1
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN)
                        Exit Sub
                    End If
                Next i
            End If
        End If
        'Batch mode
        If KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
            ' Batch duplicates are checked whatever the barcode setting, after the copy from Batch
            ' has filled Batch_Manual.
            For i = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch_Manual).Value = Nothing Then
                    Exit For
                End If
                If MasterStuctures.CheckBCNBatchDuplicate(KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch_Manual).Value, 1, Vchcode, True, ItemMasterCode, 0, "") = True Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Batch Already Exists in BCN. Srno. " & i + 1
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_Batch_Manual)
                    Exit Sub
                End If
            Next i
        End If
        ' Reached only when no check above left the sub, so rejected grids never reach
        ' InsertGridChanges.
        InsertGridChanges()
        Dim DocForOK As Boolean = False
        ' DocForOK ends True only if every filled row, up to the first empty MainQty, has a
        ' quantity of exactly 1. Quantities 1, 1, 2 stop at the third row with False, and an empty
        ' first row leaves it False.
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = Nothing Then
                Exit For
            Else
                If CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) = 1 Then
                    DocForOK = True
                Else
                    DocForOK = False
                    Exit For
                End If
            End If
        Next
        ' When barcodes are maintained and must be unique, a grid with any row quantity other than
        ' 1 goes through InsertGridChanges2, and the form stays open. In every other setup
        ' DocForOK is forced True, so the form closes.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeUnique = True Then
            If DocForOK = False Then
                InsertGridChanges2()
            End If
        Else
            DocForOK = True
        End If
        ' Leaves vbOK in the shared CompInfo.YesNoClick after a save that passed the checks,
        ' whether or not the form then closes.
        CompInfo.YesNoClick = vbOK
        CompInfo.YesNoClick = vbOK
        If DocForOK = True Then
            Me.Close()
        End If
    End Sub

End Class
