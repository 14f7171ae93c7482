' Lets the user add or modify a material centre master from the txtMatCent lookup box without
' leaving the form, with each action gated by a user permission flag. The frmMC dialog returns its
' result through the shared Master_F3 (add) or Master_AltM (modify) value, which becomes the box's
' only list item and its text, then is cleared.
Imports System.Data.SqlClient


Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub txtMatCent_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMatCent.Text_GotFocus
        txtMatCent.BringToFront()
        txtMatCent.TextListBefore = txtMatCent.TextBox1.Text
    End Sub
    Private Sub txtMatCent_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMatCent.Text_KeyDown
        If e.KeyCode = Keys.Return Then

        End If
        ' And binds tighter than Or, so this fires on F3 alone or on Alt+C.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then ''Add
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If
            frmMC.Master_F3New = True
            ' Cleared before the dialog opens so a stale name is not reused; still empty
            ' afterwards means nothing was added.
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Material Centre Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            End If
            txtMatCent.ListBox1.Items.Clear()
            txtMatCent.ListBox1.Items.Add(Master_F3)
            txtMatCent.ListBox1.SelectedIndex = 0
            txtMatCent.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then ''''Modify
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                Exit Sub
            End If
            frmMC.KpBackScreen1.lblTitle.Text = "Modify Material Centre Master"

            ' The dialog is told which record to edit by converting the box's current text to a
            ' master code.
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)

            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If
            txtMatCent.ListBox1.Items.Clear()
            txtMatCent.ListBox1.Items.Add(Master_AltM)
            txtMatCent.ListBox1.SelectedIndex = 0
            txtMatCent.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
End Class
