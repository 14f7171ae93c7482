' Code-behind for a form whose grid shows a picture for the current row and whose search box picks
' entries in a parameter list by prefix. When a grid cell gets focus, the search box and list are
' hidden. The picture is then chosen from a barcode column, then from one of five parameter
' columns, with the bundled item image as fallback. The picture that was replaced is disposed.
' Typing in the search box selects the first list entry whose text starts with what is being typed
' and moves focus to the list. The quit button and the close label both close the form.
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        txtRefList.Visible = False
        ParameterList.Visible = False
        ' The current picture is captured before any reassignment so it can be disposed at the
        ' end; Image.FromFile keeps its source file locked until the image is disposed.
        Dim oldImage As System.Drawing.Image = ItemImage.Image
        ' Barcode pictures load only when the inventory settings keep barcode images. The file is
        ' BarcodeImagePath\<cell value>.jpg.
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            ' Whichever barcode column is visible names the file; the BCN column is checked before
            ' the manual one, and if neither is visible the picture is left as it was.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                ' Emptiness is tested on the row's first cell, while the file name comes from the
                ' barcode cell.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    ' Any failure to load, such as a missing file or unreadable image, falls back
                    ' to the bundled item image.
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If

        End If

        ' This step runs after the barcode step, so when both settings are on a parameter picture
        ' replaces the barcode picture. Parameter pictures are read from the same BarcodeImagePath
        ' folder.
        If ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
            ' PNoImage selects which parameter column, 1 to 5, names the file; any other value
            ' leaves the picture from the barcode step.
            If PNoImage = 1 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 2 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 3 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 4 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 5 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If

        ' The old picture is disposed only if it is no longer shown and is not the PictureBox's
        ' own error or initial image, which the control still owns.
        If oldImage IsNot Nothing AndAlso oldImage IsNot ItemImage.Image AndAlso oldImage IsNot ItemImage.ErrorImage AndAlso oldImage IsNot ItemImage.InitialImage Then
            oldImage.Dispose()
        End If

    End Sub

    Private Sub KpGridW1_Load(sender As System.Object, e As System.EventArgs) Handles KpGridW1.Load

    End Sub


    Private Sub txtRefList_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        Dim itm As ListViewItem

        ' Enter (character 13) does nothing here.
        If Asc(e.KeyChar) = 13 Then Exit Sub

        ' With the caret at the start, the box is cleared, so each keystroke there starts a new
        ' search.
        If txtRefList.SelectionStart = 0 Then
            txtRefList.Text = ""
        End If

        ' For Backspace, the search uses the text less its last character, as the deletion leaves it.
        If e.KeyChar <> vbBack Then

            For Each itm In ParameterList.Items
                ' KeyPress fires before the character is inserted, so the search text is the box
                ' text plus the key. For example, "ab" plus "c" compares the first three
                ' upper-cased characters of each entry with "ABC". The first match is selected,
                ' scrolled into view and given focus, and the loop stops.
                If Mid(UCase(itm.Text), 1, Len(txtRefList.Text & e.KeyChar)) = UCase(txtRefList.Text & e.KeyChar) Then
                    ParameterList.Items(itm.Index).Selected = True
                    ParameterList.Items(itm.Index).EnsureVisible()
                    ParameterList.Focus()
                    Exit Sub
                End If
            Next
        Else
            For Each itm In ParameterList.Items
                ' Math.Max keeps the length at zero for an empty box; a zero-length prefix then
                ' matches the first entry. For example, "abc" searches for the prefix "AB".
                If Mid(UCase(itm.Text), 1, Math.Max(Len(txtRefList.Text) - 1, 0)) = UCase(Mid(txtRefList.Text, 1, Math.Max(Len(txtRefList.Text) - 1, 0))) Then
                    ParameterList.Items(itm.Index).Selected = True
                    ParameterList.Items(itm.Index).EnsureVisible()
                    ParameterList.Focus()
                    Exit Sub
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Because abc is passed ByRef, the caller's variable is set to "11111".
    ''' </summary>
    Private Sub ffff(ByRef abc As String, xyz As String)
        abc = "11111"
        xyz = "22222"
    End Sub
End Class
