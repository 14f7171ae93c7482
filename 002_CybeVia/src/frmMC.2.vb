' Lets the user open frmAccount from the txtStkTransfer box, either to add an account (F3 or
' Alt+C) or to modify the named one (Alt+M or Ctrl+M). Each action is allowed only if the user
' holds the matching permission. The dialog returns the chosen name through
' GlobalConstant.Master_F3 or Master_AltM, and that name becomes the box's only list item and its
' text.
Imports System.Data.SqlClient
Partial Public Class frmMC
    Inherits System.Windows.Forms.Form

    Private Sub txtStkTransfer_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStkTransfer.Text_KeyDown
        ' And binds tighter than Or, so this fires on F3 alone or on Alt+C.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Cleared before the dialog so that an empty value afterwards means nothing was saved.
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtStkTransfer.ListBox1.Items.Clear()
            txtStkTransfer.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtStkTransfer.ListBox1.SelectedIndex = 0
            txtStkTransfer.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The dialog receives the code looked up from the name currently typed in the box.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtStkTransfer.TextBox1.Text, 2, 0L)

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtStkTransfer.ListBox1.Items.Clear()
            txtStkTransfer.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtStkTransfer.ListBox1.SelectedIndex = 0
            txtStkTransfer.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        ' The flag is False only while the pointer is over Quit, and MouseLeave restores it.
        CompInfo.bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        CompInfo.bValidateTextBox = True
    End Sub
End Class
