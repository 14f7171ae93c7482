' When a cell of KpGridW1 gains focus, this handler hides txtDate and picks the picture shown in
' ItemImage for the current row. If the barcode-image setting is on, it loads a JPEG named after
' the row's barcode value from BarcodeImagePath. If parameter images are enabled, it then loads a
' JPEG named after the parameter column chosen by PNoImage, replacing any barcode picture. A blank
' cell or a failed load shows the built-in Itm_Image placeholder.
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    '------Declarations

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' The date editor is hidden on every focus change, before any image work is done.
        txtDate.Visible = False
        If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage) Then
            ' Only one barcode column is used: GrdTag_BCN is checked first, and GrdTag_BCN_Manual
            ' only when GrdTag_BCN is hidden. If neither is visible, the image is left unchanged.
            If (Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible) Then
                ' The blank test reads column 0, while the file name below comes from the barcode
                ' column.
                If (Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "") Then
                    Me.ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ' The path is the folder, a backslash, the cell value and ".jpg". For
                        ' example, folder C:\Img and barcode 1001 give C:\Img\1001.jpg.
                        Me.ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ' Any exception from the load, such as a missing or unreadable file, falls
                        ' back to the placeholder instead of stopping the focus event.
                        Me.ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf (Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Visible) Then
                If (Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "") Then
                    Me.ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        Me.ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        Me.ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If
        ' This block runs after the barcode block. When both settings are on and PNoImage is 1 to
        ' 5, its result overwrites the barcode picture.
        If (GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True) Then
            ' PNoImage selects which of parameter columns 1 to 5 names the image. Any other value
            ' leaves whatever the barcode block set.
            If PNoImage = 1 Then
                If (Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "") Then
                    Me.ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ' Parameter images are looked up in the same BarcodeImagePath folder, with
                        ' the parameter cell's value as the file name.
                        Me.ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                    Catch ex As Exception
                        Me.ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 2 Then
                If (Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "") Then
                    Me.ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        Me.ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                    Catch ex As Exception
                        Me.ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 3 Then
                If (Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "") Then
                    Me.ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        Me.ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                    Catch ex As Exception
                        Me.ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 4 Then
                If (Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "") Then
                    Me.ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        Me.ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                    Catch ex As Exception
                        Me.ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 5 Then
                If (Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "") Then
                    Me.ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ' The fifth parameter follows the same rule as the others: a blank cell or
                        ' a failed load shows the placeholder.
                        Me.ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath + "\" & Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                    Catch ex As Exception
                        Me.ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If

    End Sub
End Class
