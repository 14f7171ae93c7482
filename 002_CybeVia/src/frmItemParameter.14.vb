' Handles committing the floating lot-narration editor on the item parameter grid, and picking the
' image shown when the grid is clicked. On Enter, the editor's text may first be checked for a
' duplicate barcode. It is then written into the current cell. If the row's main quantity is still
' empty, the row is seeded with remaining quantities, master prices and the date. The grid is
' recalculated and focus moves to the next visible cell, the next row, or the Save button. A grid
' click loads a JPEG named after the row's barcode, batch or a parameter value, falling back to a
' built-in placeholder.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Enter does work here; Escape and every other key fall through without effect, leaving
    ''' the editor as it is until it loses focus.
    ''' </summary>
    Private Sub txtLotNarration_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLotNarration.Text_KeyDown
        Dim CurrColIndex As Integer
        Dim i As Integer
        Select Case e.KeyCode
            Case Keys.Escape
            Case Keys.Enter
                ' Marking the key as handled and suppressed keeps this Enter from also reaching
                ' the grid. EnterKey_NotValid is a form-level flag set here for other handlers to
                ' read.
                e.SuppressKeyPress = True
                e.Handled = True
                EnterKey_NotValid = True
                ' Looks for the first visible column to the right of the current cell. If none is
                ' found, CurrColIndex stays on the current column. Example: current column 3,
                ' column 4 hidden, column 5 visible gives CurrColIndex = 5.
                CurrColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
                For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        CurrColIndex = i
                        Exit For
                    End If
                Next
                ' The duplicate check runs only when configuration forbids duplicate barcodes. It
                ' applies to the manual BCN column always, and to the BCN column only in semi
                ' barcode mode. A duplicate exits the Select before the cell is written, so the
                ' value is rejected and focus returns to the grid.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeDuplicateAllow = False Then
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Then
                        If CheckBCNBatchDuplicate(txtLotNarration.TextBox1.Text, 2, Vchcode, True, ItemMasterCode, 0, "") = True Then
                            ' YesNoClick is reset and the message form is filled in before the
                            ' modal dialog opens; the dialog is disposed right after it closes.
                            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : Application.DoEvents()
                            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "BCN Already Exists."
                            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                            KpGridW1.Focus() : Exit Select
                        End If
                    ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN And tmpModeBarcodeSemi = True Then
                        If CheckBCNBatchDuplicate(txtLotNarration.TextBox1.Text, 2, Vchcode, True, ItemMasterCode, 0, "") = True Then
                            YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : Application.DoEvents()
                            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "BCN Already Exists."
                            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                            KpGridW1.Focus() : Exit Select
                        End If
                    End If
                End If
                ' The editor is hidden before its text is copied into the cell, so the grid shows
                ' the committed value.
                txtLotNarration.Visible = False
                KpGridW1.Grid.CurrentCell.Value = txtLotNarration.TextBox1.Text
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                        AutugenrateBCN(tmpPrefix, tmpLength)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                        AutugenrateBCN(tmpPrefix, tmpLength)
                    End If
                    ' Each quantity is seeded with the remaining balance: the total minus what the
                    ' label already shows as allocated. Example: MainQty 10 and lblMainQty "6" put
                    ' 4 in the cell, formatted with QtyDecimal.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(MainQty - CDbl(lblMainQty.Text)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(AltQty - CDbl(lblAltQty.Text)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(SubQty - CDbl(lblSubQty.Text)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    ' All three sale prices get the master sale price and MRP gets the master MRP,
                    ' each with 2 decimals. The date cell gets Dated as dd-MM-yyyy.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                End If
                ' Recalculation runs after the cell value and any seeded values are in place, so
                ' the quantity labels compared below reflect this entry.
                RecalculateGrid()
                ' VB evaluates this as (column differs from CurrColIndex And column is not 85) Or
                ' CurrColIndex > 85. When it is true, focus stays on the same row and moves right;
                ' otherwise one of the row-change branches below applies.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurrColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurrColIndex > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    If Val(lblMainQty.Text) = Opnqty Then
                        cmdSave.Focus()
                    Else

                    End If
                ElseIf KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
                    If Val(lblMainQty.Text) = Opnqty Then
                        cmdSave.Focus() : Exit Select
                    End If
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch_Manual)
                ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                    If Val(lblMainQty.Text) = Opnqty Then
                        cmdSave.Focus() : Exit Select
                    End If
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                    If Val(lblMainQty.Text) = Opnqty Then
                        cmdSave.Focus() : Exit Select
                    End If
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                Else
                    ' With none of those columns visible, the first visible column of the current
                    ' row is used as the entry point on the next row.
                    For i = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                            CurrColIndex = i
                            Exit For
                        End If
                    Next
                    If Val(lblMainQty.Text) = Opnqty Then
                        cmdSave.Focus()
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(CurrColIndex)
                        KpGridW1.Focus()
                    End If
                End If

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Hiding the editor whenever it loses focus also closes it after a rejected duplicate, since
    ''' that path moves focus to the grid.
    ''' </summary>
    Private Sub txtLotNarration_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotNarration.Text_LostFocus
        txtLotNarration.Visible = False
        Exit Sub
    End Sub

    Private Sub txtParaOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaOpen.Load

    End Sub

    Private Sub txtDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.Load

    End Sub

    Private Sub ListSupplier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListSupplier.Load

    End Sub

    Private Sub frmItemParameter_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

    End Sub


    ''' <summary>
    ''' Centering runs on Shown, when the final size is known. Example: working area 1366 wide and
    ''' form 800 wide give X = 283.
    ''' </summary>
    Private Sub frmItemParameter_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Location = New Point(CInt((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2)), _
                        CInt((Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2)))
    End Sub

    ''' <summary>
    ''' Images are read from BarcodeImagePath as "&lt;cell value&gt;.jpg". Any load failure falls
    ''' back to the built-in placeholder. The barcode section picks its source by column visibility:
    ''' BCN first, then manual batch, otherwise the manual BCN and manual batch columns.
    ''' </summary>
    Private Sub KpGridW1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KpGridW1.MouseClick
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                ' A blank barcode shows the placeholder without touching the disk.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then ' Image Not required if Barcode Blank
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                ' ''show barcode image in picture box
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ' When both manual BCN and manual batch are visible, both loads run and
                        ' the batch image wins because it is assigned last. A failure in either
                        ' drops to the placeholder.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Visible = True Then
                            ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                        End If
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Visible = True Then
                            ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value & ".jpg")
                        End If


                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If

        End If
        ' The parameter-image section runs after the barcode section, so when both settings are
        ' on, it overrides the barcode image. PNoImage picks which of the five parameter columns
        ' names the file; any other value leaves the image unchanged. These files are also read
        ' from BarcodeImagePath.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
            If PNoImage = 1 Then
                ' An empty parameter value shows the placeholder instead of looking for a file.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 2 Then
                ' Same pattern as parameter 1, using the second parameter column.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 3 Then
                ' Same pattern, using the third parameter column.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 4 Then
                ' Same pattern, using the fourth parameter column.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 5 Then
                ' Same pattern, using the fifth parameter column.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If
    End Sub

End Class
