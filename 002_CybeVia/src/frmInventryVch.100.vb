' Handles focus and keys on the material-centre field of the inventory voucher form. On focus it
' brings the field forward and saves its current text. F3 or Alt+C opens the material-centre
' dialog to add, Alt+M or Ctrl+M to modify, each only if the user's rights allow it. The dialog
' hands back the resulting name through shared GlobalConstant values, which this code copies into
' the field and then clears.
Imports Microsoft.VisualBasic.PowerPacks.Vs
Imports System.Drawing.Printing
Imports CybeVia.My.Resources
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub txtMatCent_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMatCent.Text_GotFocus
        txtMatCent.BringToFront()
        txtMatCent.TextListBefore = txtMatCent.TextBox1.Text
    End Sub

    Private Sub txtMatCent_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtMatCent.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
        End If
        ' And binds tighter than Or, so this fires on F3 alone or on Alt+C.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If

            frmMC.Master_F3New = True
            ' Cleared first so an empty value after the dialog means nothing was added.
            GlobalConstant.Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Material Centre Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()

            If GlobalConstant.Master_F3 = "" Then Exit Sub

            ' The list is cut down to the one returned name, selected, so list and text agree.
            txtMatCent.ListBox1.Items.Clear()
            txtMatCent.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtMatCent.ListBox1.SelectedIndex = 0
            txtMatCent.TextBox1.Text = GlobalConstant.Master_F3

            ' Cleared so a later dialog result is not mistaken for this one.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If

        If e.Alt = True And e.KeyCode = Keys.M Or _
                    e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                Exit Sub
            End If

            frmMC.KpBackScreen1.lblTitle.Text = "Modify Material Centre Master"
            frmMC.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()

            If GlobalConstant.Master_AltM = "" Then Exit Sub

            txtMatCent.ListBox1.Items.Clear()
            txtMatCent.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtMatCent.ListBox1.SelectedIndex = 0
            txtMatCent.TextBox1.Text = GlobalConstant.Master_AltM

            GlobalConstant.Master_AltM = ""
        End If

    End Sub

End Class
