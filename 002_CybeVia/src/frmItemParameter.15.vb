' Shows a picture for the grid's current item row and lets the user replace it, as part of a
' larger form. When a grid cell is left, the picture box loads "<BarcodeImagePath>\<code>.jpg",
' where the code comes from a barcode, batch or parameter column; if there is no code or the load
' fails, it shows a built-in resource picture. A right click lets the user pick a new picture, and
' once the picture box finishes loading it, the LoadCompleted handler saves it under the same path
' scheme so the next cell leave finds it. Double-click opens the picture in a viewer form. The
' date box's validation events set the shared vvalidDate flag and report the error in a modal
' message.
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing while firstActive is False. The barcode block runs before the parameter block,
    ''' so when both settings are on, the parameter picture is the one left showing. The code is
    ''' always read from the grid's current row.
    ''' </summary>
    Private Sub KpGridW1_RowCol_CellLeave(sender As Object, e As EventArgs) Handles KpGridW1.RowCol_CellLeave
        If Not firstActive Then
        Else
            ' Holds the shown picture so it can be disposed once replaced. Image.FromFile keeps
            ' the source file locked until the image is disposed, so disposing releases the file.
            Dim OldImage As Image = ItemImage.Image
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
                If KpGridW1.Grid.Columns(GrdTag_BCN).Visible Then
                    ' An empty code shows the default resource picture and does not try to open a
                    ' file named only ".jpg".
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible Then
                                ' For example, with BarcodeImagePath "D:\Pics" and a BCN value of
                                ' "A100", the file read is "D:\Pics\A100.jpg".
                                ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                            End If
                            ' Runs after the BCN load, so when the Batch_Manual column is also
                            ' visible its file replaces the BCN picture. If this second load
                            ' fails, the Catch shows the default picture even though the BCN file
                            ' loaded.
                            If KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible Then
                                ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value & ".jpg")
                            End If
                        Catch ex As Exception
                            ' Any failure to build the path or read the file, such as a missing
                            ' file or one that is not an image, falls back to the default picture.
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                Else
                    ' When the BCN column is hidden, the manual barcode column names the file
                    ' instead.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                End If
            End If
            ' Disposes the earlier picture only if it was actually replaced, so the picture still
            ' on screen is never disposed.
            If OldImage IsNot Nothing AndAlso OldImage IsNot ItemImage.Image Then OldImage.Dispose()
            ' Points OldImage at the picture shown now, so the check at the end disposes only what
            ' the parameter block replaces and not the image already disposed above.
            OldImage = ItemImage.Image

            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage Then
                ' PNoImage chooses which of the five parameter columns names the file. Any value
                ' other than 1 to 5 leaves the picture from the barcode block unchanged.
                If PNoImage = 1 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 2 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 3 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 4 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                ElseIf PNoImage = 5 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                End If
            End If
            ' Same rule as above: dispose only a picture that the parameter block actually
            ' replaced.
            If OldImage IsNot Nothing AndAlso OldImage IsNot ItemImage.Image Then OldImage.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Hands the current picture and its ImageLocation to the viewer and shows it modally.
    ''' Disposing the viewer afterwards means the next double-click gets a fresh default instance.
    ''' </summary>
    Private Sub ItemImage_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemImage.DoubleClick
        frmImageView.ImageView.Image = ItemImage.Image
        frmImageView.tmpImagePath = ItemImage.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub
    ''' <summary>
    ''' Runs when the picture box finishes loading from ImageLocation, which the right-click handler
    ''' sets. A failed load exits without saving. Otherwise the picture is written under the current
    ''' row's code so that CellLeave can read it back later. When both settings are on, it is saved
    ''' under two names.
    ''' </summary>
    Private Sub ItemImage_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles ItemImage.LoadCompleted
        If e.Error IsNot Nothing Then Exit Sub
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            ' Unlike CellLeave, this checks the current cell's Visible rather than the column's.
            ' It picks exactly one of BCN, Batch_Manual or BCN_Manual, in that order of
            ' preference.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Visible Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value & ".jpg")
            Else
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
            End If
        End If
        ' PNoImage 1 to 5 picks the parameter column that names the saved file. Other values save
        ' nothing here.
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
    ''' Only a right click opens the picker, but every click ends by moving focus back to the grid.
    ''' Cancelling the dialog leaves the picture and its files untouched.
    ''' </summary>
    Private Sub ItemImage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ItemImage.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ItemImage.Focus()
            Dim opf As New OpenFileDialog
            opf.Title = "Choose a Profile Photo"
            ' The user-profile variable is expanded here, so the dialog starts in the Downloads
            ' folder under the user's My Documents.
            opf.InitialDirectory = Environment.ExpandEnvironmentVariables("%USERPROFILE%\My Documents\Downloads")
            opf.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
            opf.FilterIndex = 2
            opf.RestoreDirectory = True
            If opf.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Setting ImageLocation starts the load. Its completion is handled by
                ' ItemImage_LoadCompleted, which saves the chosen picture.
                ItemImage.ImageLocation = opf.FileName
            End If
        End If
        KpGridW1.Focus()
    End Sub
    Private Sub ItemImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemImage.Click

    End Sub

    Private Sub KpTextBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' A failure counts only when InValidEntry is set and errString is exactly "Error_1". In that
    ''' case vvalidDate becomes True and YesNoClick is reset to 0 before the message is shown. Any
    ''' other outcome sets vvalidDate back to False.
    ''' </summary>
    Private Sub txtDate_Text_Valid(ByVal sender As Object, ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDate.Text_Valid
        If InValidEntry And errString = "Error_1" Then
            YesNoClick = 0
            vvalidDate = True
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            ' The limit in the message comes from txtDate.TextDateEnd, formatted as day-month-year
            ' with dashes.
            frmMsgOk.lblMsg.Text = "Manufacturing " & "date can't be greater than first date of current fy. " & Format(txtDate.TextDateEnd, "dd-MM-yyyy") & "."
            frmMsgOk.ShowDialog(Me)
            ' Disposing the message form after its modal display means later messages start from a
            ' fresh default instance with no leftover text or image.
            frmMsgOk.Dispose()
            ' Showing and focusing the date box again returns the user to the value that failed.
            txtDate.Visible = True
            txtDate.Focus()
        Else
            vvalidDate = False

        End If
    End Sub
    ''' <summary>
    ''' Handles the control's second validation event, which passes no sender, with the same rule
    ''' and message as txtDate_Text_Valid.
    ''' </summary>
    Private Sub txtDate_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDate.Text_Validvij
        If InValidEntry And errString = "Error_1" Then
            YesNoClick = 0
            vvalidDate = True
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Manufacturing " & "date can't be greater than first date of current fy. " & Format(txtDate.TextDateEnd, "dd-MM-yyyy") & "."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtDate.Visible = True
            txtDate.Focus()
        Else
            vvalidDate = False
        End If
    End Sub

    Private Sub txtName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Load

    End Sub
    Private Sub txtDate_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.Text_LostFocus

    End Sub
    Private Sub KpGridW1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles KpGridW1.Scroll

    End Sub

End Class
