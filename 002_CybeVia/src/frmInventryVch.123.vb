' Handles right-clicks on two voucher picture boxes so the user can attach an image or PDF, and
' reacts to focus on the master list. A chosen PDF is shown as a stock icon and copied into the
' configured folder for that box, named after the current voucher number. Any other file is only
' displayed from its original path.
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.CompanyInfo
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports CybeVia.DataGridViewEnterToTab
Imports CybeVia.frmInvQuery

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub VchImage2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VchImage2.MouseClick
        If e.Button = MouseButtons.Right Then
            Dim Dialog As New OpenFileDialog
            Dialog.Title = "Choose a Profile Photo"
            Dialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
            Dialog.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf)|*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf"
            Dialog.FilterIndex = 2
            Dialog.RestoreDirectory = True
            If Dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Mid from Len-2 takes the last three characters, so "Bill.PDF" (length 8) yields
                ' "PDF", which is lowercased to "pdf"; the test ignores case.
                If LCase(Mid(Dialog.FileName, Len(Dialog.FileName) - 2)) = "pdf" Then
                    VchImage2.Image = My.Resources.pdf
                    ' The target file name comes from the voucher number text, so that number
                    ' should be set before attaching; a later PDF for the same voucher gets the
                    ' same name.
                    FileCopy(Dialog.FileName, VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".pdf")
                Else
                    ' Non-PDF files are not copied here; the picture box just loads them from the
                    ' selected path.
                    VchImage2.ImageLocation = Dialog.FileName
                End If
            End If
        End If
    End Sub

    Private Sub VchImage3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VchImage3.MouseClick
        If e.Button = MouseButtons.Right Then
            Dim Dialog As New OpenFileDialog
            Dialog.Title = "Choose a Profile Photo"
            ' Unlike VchImage2, this dialog starts in the user's Downloads folder.
            Dialog.InitialDirectory = Environment.ExpandEnvironmentVariables("%USERPROFILE%\Downloads")
            Dialog.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf)|*.jpg;*.jpeg;*.png;*.bmp;*.gif;*.pdf"
            Dialog.FilterIndex = 2
            Dialog.RestoreDirectory = True
            If Dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If LCase(Mid(Dialog.FileName, Len(Dialog.FileName) - 2)) = "pdf" Then
                    VchImage3.Image = My.Resources.pdf
                    FileCopy(Dialog.FileName, VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".pdf")
                Else
                    VchImage3.ImageLocation = Dialog.FileName
                End If
            End If
        End If

    End Sub

#Region "GroupMasterCode"


    Private Sub txtParaPredifine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load
    End Sub

    Private Sub ListBSMaster_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBSMaster.Text_GotFocus
        ' Sets the form-level flag before raising the list above overlapping controls.
        ListItemForInvVch = True
        ListBSMaster.BringToFront()
    End Sub

    Private Sub txtMode_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMode.KeyUp

    End Sub

    Private Sub txtMatIssRecType_Load(sender As System.Object, e As System.EventArgs) Handles txtMode.Load
    End Sub

#End Region

End Class
