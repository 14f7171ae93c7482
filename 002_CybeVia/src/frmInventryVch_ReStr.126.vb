' Right-clicking either of two voucher picture boxes opens a picker for images or PDFs. A picked
' image is shown straight from its path, while a PDF shows a stock icon and is copied into a
' configured folder under the voucher number. Focusing the list field sets a shared flag and
' raises the list above other controls.
Imports VB = Microsoft.VisualBasic

Partial Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub VchImage2_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles VchImage2.MouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim img As New OpenFileDialog
            img.Title = "Choose a Profile Photo"
            img.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            img.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf)|*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf"
            img.FilterIndex = 2
            img.RestoreDirectory = True
            If img.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                ' The last three characters are the extension, e.g. "Scan.PDF" (length 8) gives
                ' Mid from 6, "PDF", lowered to "pdf".
                If LCase(Mid(img.FileName, Len(img.FileName) - 2)) = "pdf" Then
                    VchImage2.Image = My.Resources.pdf
                    ' The target is the configured Image2 folder plus the voucher number, e.g.
                    ' voucher 15 becomes folder\15.pdf; the box shows only an icon.
                    FileCopy(img.FileName, VchSer.udtConfigImageInfo.Image2 + "\" + txtVchNo.TextBox1.Text + ".pdf")
                Else
                    ' Images are displayed from their chosen location and are not copied anywhere.
                    VchImage2.ImageLocation = img.FileName
                End If
            End If
        End If
    End Sub

    Private Sub VchImage3_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles VchImage3.MouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim img As New OpenFileDialog
            img.Title = "Choose a Profile Photo"


            img.InitialDirectory = "%USERPROFILE%\My Documents\Downloads"
            img.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf)|*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf"
            img.FilterIndex = 2
            img.RestoreDirectory = True
            If img.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                ' Same check as the second slot, but PDFs go to the Image3 folder.
                If LCase(Mid(img.FileName, Len(img.FileName) - 2)) = "pdf" Then
                    VchImage3.Image = My.Resources.pdf
                    FileCopy(img.FileName, VchSer.udtConfigImageInfo.Image3 + "\" + txtVchNo.TextBox1.Text + ".pdf")
                Else
                    VchImage3.ImageLocation = img.FileName
                End If
            End If
        End If
    End Sub


    Private Sub txtParaPredifine_Load(sender As System.Object, e As System.EventArgs) Handles txtParaPredifine.Load

    End Sub

    Private Sub ListBSMaster_Text_GotFocus(sender As System.Object, e As System.EventArgs) Handles ListBSMaster.Text_GotFocus

        ' Records in shared state that the list belongs to the inventory voucher before raising it
        ' over neighbouring controls.
        GlobalConstant.ListItemForInvVch = True
        ListBSMaster.BringToFront()
    End Sub

    Private Sub txtMode_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMode.KeyUp

    End Sub

    Private Sub txtMatIssRecType_Load(sender As System.Object, e As System.EventArgs) Handles txtMode.Load

    End Sub


End Class
