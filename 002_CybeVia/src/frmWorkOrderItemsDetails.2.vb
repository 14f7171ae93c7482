' Handles the keys of the process box on the work-order items form. Adding or modifying a process
' master opens FrmProcessMaster, which returns the saved name through GlobalConstant.Master_F3 or
' Master_AltM. The form puts that name into the box as the only list entry. Enter copies the
' list's current text into the box.
Partial Public Class frmWorkOrderItemsDetails
    ' The process box keys, as the BOM grid's process editor has them: F3 / Alt+C adds a process
    ' master, Alt/Ctrl+M modifies the one typed, Enter takes the list selection.
    Private Sub txtProcessName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' Without the user's right to add process masters, the key does nothing.
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            ' Master_F3 is cleared first, so an empty value after the dialog means no master was
            ' saved.
            GlobalConstant.Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The list then holds only the new name, selected, so a later Enter keeps it.
            txtProcessName.ListBox1.Items.Clear()
            txtProcessName.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtProcessName.ListBox1.SelectedIndex = 0
            txtProcessName.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            ' Without the user's right to modify process masters, the key does nothing.
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            FrmProcessMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtProcessName.TextBox1.Text, ConstMasters.ProcessMaster, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            ' With no name returned, the box stays as typed.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtProcessName.ListBox1.Items.Clear()
            txtProcessName.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtProcessName.ListBox1.SelectedIndex = 0
            txtProcessName.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
        If e.KeyCode = Keys.Return Then txtProcessName.TextBox1.Text = txtProcessName.ListBox1.Text
    End Sub
End Class
