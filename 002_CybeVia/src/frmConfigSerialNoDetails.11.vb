' Lets the user attach a picture to the serial number row selected in the grid, view it full
' screen, and save it as a JPEG. A right-click opens a file dialog whose choice becomes
' ItemImage.ImageLocation. When that load completes, LoadCompleted saves the image under the
' maintained image path, named after the current row's first cell.
Partial Public Class frmConfigSerialNoDetails
    Inherits System.Windows.Forms.Form


    Private Sub ItemImage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemImage.DoubleClick
        ''FullScreen of Item Image

        frmImageView.ImageView.Image = ItemImage.Image
        frmImageView.tmpImagePath = ItemImage.ImageLocation

        frmImageView.ShowDialog(Me)
        ' Disposing after the modal dialog closes releases the viewer, so the next double-click
        ' starts from fresh state.
        frmImageView.Dispose()

    End Sub

    Private Sub ItemImage_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles ItemImage.LoadCompleted
        ' A failed load writes nothing, so no broken file lands in the image folder.
        If e.Error IsNot Nothing Then Exit Sub
        ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & ".jpg")
    End Sub

    Private Sub ItemImage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ItemImage.MouseClick

        Dim OpenFileDialog As OpenFileDialog

        ' Len gives 0 for an empty or Nothing serial number, so such rows get an error message
        ' instead of the file dialog.
        If e.Button = Windows.Forms.MouseButtons.Right And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SerialNum).Value) = 0 Then

            YesNoClick = 0

            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            Application.DoEvents()

            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Serial Number found to create image."

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            KpGridW1.Focus()

        Else

            If e.Button = Windows.Forms.MouseButtons.Right Then

                ItemImage.Focus()

                OpenFileDialog = New OpenFileDialog()

                OpenFileDialog.Title = "Choose a Profile Photo"
                OpenFileDialog.InitialDirectory = "%USERPROFILE%\My Documents\Downloads"
                OpenFileDialog.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
                OpenFileDialog.FilterIndex = 2
                OpenFileDialog.RestoreDirectory = True

                If OpenFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The new location triggers the load that LoadCompleted later saves.
                    ItemImage.ImageLocation = OpenFileDialog.FileName
                End If

            End If

            KpGridW1.Focus()

        End If

    End Sub


End Class
