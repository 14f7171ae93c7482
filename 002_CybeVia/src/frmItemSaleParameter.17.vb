' Shows a picture for the grid's current row and stores pictures the user picks for it. Both the
' lookup and the save build the file path from the configured BarcodeImagePath folder, a cell
' value of the current row and ".jpg", so an image saved for a row is found again the next time
' that row is clicked. The barcode step runs first, then the parameter step, so with both
' configuration flags on the parameter image replaces the barcode image. PNoImage, set elsewhere,
' chooses which of the five parameter columns names the parameter file. A right-click picks a
' file, the picture box loads it in the background, and its LoadCompleted handler saves it under
' the current row's names. A key handler on txtRefListBCN does a case-insensitive prefix search
' over BCNList.
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    Private Sub txtParaOpen_Text_LostFocus(sender As Object, e As EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub

    ''' <summary>
    ''' Sets ItemImage from the current grid row in two independent steps, each gated by its own
    ''' configuration flag; if neither flag is on, the image is left as it was. Example: with
    ''' BarcodeImagePath "D:\Pics" and a visible barcode cell holding "A100", it loads
    ''' "D:\Pics\A100.jpg".
    ''' </summary>
    Private Sub LoadBCNImage()
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage Then
            ' Whether the GrdTag_BCN cell is visible decides the source column: the visible
            ' barcode column, or otherwise the manual barcode column.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                ' An empty cell shows the built-in resource image without touching the disk; under
                ' VB's late-bound comparison, a cell holding Nothing also equals "" here.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    ' A missing file, an unreadable file or a path error all end in the catch,
                    ' which falls back to the resource image instead of failing the click.
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If

        ' Runs after the barcode step, so when it assigns an image it overwrites the barcode
        ' image; a PNoImage outside 1 to 5 leaves whatever the first step set.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage Then
            ' Parameter images are looked up in the same BarcodeImagePath folder. Example:
            ' PNoImage = 3 and a Param3 cell of "RED" give "<BarcodeImagePath>\RED.jpg".
            If PNoImage = 1 Then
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

    ''' <summary>
    ''' Incremental search: each key builds a prefix and selects, scrolls to and focuses the first
    ''' BCNList item whose text starts with it, ignoring case. Enter does nothing.
    ''' </summary>
    Private Sub txtRefListBCN_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRefListBCN.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
        Else
            ' A caret at position 0 starts a new search by clearing the box, so the prefix becomes
            ' only the key just typed. With Backspace the prefix is then empty, and since Mid$
            ' with length 0 returns "", the first item matches.
            If txtRefListBCN.SelectionStart = 0 Then
                txtRefListBCN.Text = ""
            End If
            ' KeyPress fires before the box changes, so the typed character is appended to the
            ' current text by hand. Example: text "AB" and key "c" give prefix "ABC", which
            ' matches an item "abc123".
            If e.KeyChar <> vbBack Then
                Dim lstFound As ListViewItem
                For Each lstFound In BCNList.Items
                    ' Mid$ returns the whole text when the requested length exceeds it, so an item
                    ' shorter than the prefix can never match.
                    If Mid$(UCase$(lstFound.Text), 1, Len(txtRefListBCN.Text & e.KeyChar)) = UCase$(txtRefListBCN.Text & e.KeyChar) Then
                        BCNList.Items(lstFound.Index).Selected = True
                        BCNList.Items(lstFound.Index).EnsureVisible()
                        BCNList.Focus()
                        Exit Sub
                    End If
                Next

            Else
                ' For Backspace the text still includes the character about to be deleted, so the
                ' search uses the text as it stands before the deletion.
                Dim lstFound As ListViewItem
                For Each lstFound In BCNList.Items
                    If Mid$(UCase$(lstFound.Text), 1, Len(txtRefListBCN.Text)) = UCase$(txtRefListBCN.Text) Then
                        BCNList.Items(lstFound.Index).Selected = True
                        BCNList.Items(lstFound.Index).EnsureVisible()
                        BCNList.Focus()
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Centres the form on the primary screen's working area. "/" yields Doubles that are rounded
    ''' to Integers for the Point. Example: width 1920 and form width 800 give X = 960 - 400 = 560.
    ''' </summary>
    Private Sub frmItemSaleParameter_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2, Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2)
    End Sub

    ''' <summary>
    ''' Hands the current image and ImageLocation to the viewer form and shows it modally. Images
    ''' assigned through the Image property leave ImageLocation unchanged, so it holds only a path
    ''' set by the right-click pick.
    ''' </summary>
    Private Sub ItemImage_DoubleClick(sender As Object, e As EventArgs) Handles ItemImage.DoubleClick
        frmImageView.ImageView.Image = ItemImage.Image
        frmImageView.tmpImagePath = ItemImage.ImageLocation
        frmImageView.ShowDialog(Me)
        ' Disposing the default instance makes the next reference to frmImageView create a fresh
        ' form.
        frmImageView.Dispose()
    End Sub

    ''' <summary>
    ''' Raised when loading from ImageLocation finishes. It writes the loaded picture to the same
    ''' paths that the lookup reads, so the pick is kept for the current row. With both flags on,
    ''' the picture is written twice, once under the barcode name and once under the parameter name.
    ''' </summary>
    Private Sub ItemImage_LoadCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles ItemImage.LoadCompleted
        ' A failed or cancelled load leaves nothing to save, so the handler stops here.
        If e.Error IsNot Nothing Then Exit Sub
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                ' Save with no format argument keeps the image's own encoding, so a chosen PNG is
                ' written as PNG data under the ".jpg" name. FromFile reads it back by its
                ' content.
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
            Else
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
            End If
        End If

        ' Uses the same PNoImage selection as the lookup, so the saved file name matches the one
        ' that is read back later.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage Then
            If PNoImage = 1 Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
            ElseIf PNoImage = 2 Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
            ElseIf PNoImage = 3 Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
            ElseIf PNoImage = 4 Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
            ElseIf PNoImage = 5 Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
            End If
        End If
    End Sub


    ''' <summary>
    ''' A right-click lets the user pick a picture file; any other button only returns focus to the
    ''' grid.
    ''' </summary>
    Private Sub ItemImage_MouseClick(sender As Object, e As MouseEventArgs) Handles ItemImage.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ItemImage.Focus()
            Dim FD As New OpenFileDialog
            FD.Title = "Choose a Profile Photo"
            ' ExpandEnvironmentVariables replaces %USERPROFILE% with the user's profile folder to
            ' build the starting folder.
            FD.InitialDirectory = Environment.ExpandEnvironmentVariables("%USERPROFILE%\My Documents\Downloads")
            FD.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
            FD.FilterIndex = 2
            ' RestoreDirectory puts the process's current directory back after the dialog closes,
            ' so the picked folder does not become the working directory.
            FD.RestoreDirectory = True
            If FD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Setting ImageLocation starts the load that raises LoadCompleted, which saves the
                ' picture. Cancelling the dialog leaves both the image and the files unchanged.
                ItemImage.ImageLocation = FD.FileName
            End If
        End If
        ' Moves focus back to the grid after every click on the picture box.
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Repeats LoadBCNImage's barcode step and then its parameter step for the row that is current
    ''' when the grid is clicked.
    ''' </summary>
    Private Sub KpGridW1_MouseClick(sender As Object, e As MouseEventArgs) Handles KpGridW1.MouseClick
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If

        ' As in LoadBCNImage, a parameter image found here replaces the barcode image set just
        ' above.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage Then
            If PNoImage = 1 Then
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
