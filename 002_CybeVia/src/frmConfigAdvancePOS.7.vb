' Lets each of three salesman default fields open the salesman master dialog to add or modify a
' salesman, then puts the resulting name into that field. It also shows or hides the bill-sundry
' auto-insert controls depending on whether txtDisableBillSundry reads N. The dialog returns its
' result through the shared strings Master_F3 (after an add) and Master_AltM (after a modify), so
' each handler resets or reads them around a modal ShowDialog call. Each dialog path first checks
' the matching Salesman_Add or Salesman_Modify flag in ConfUserControl.MasterDetails and returns
' without opening anything when it is False.
Partial Public Class frmConfigAdvancePOS
    Inherits System.Windows.Forms.Form

    Private Sub txtSaleManDef1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleManDef1.Text_KeyDown
        '-----------Grey Box Begin....

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' This branch is reached by F3, with any modifier held, or by Alt+C. Without the add
            ' right the handler returns here without opening the dialog.
            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            ' Cleared first so that a name left from an earlier call cannot be taken as this
            ' dialog's result, since the check after ShowDialog treats an empty value as nothing
            ' to apply.
            Master_F3 = ""

            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master" & " - " & "Add"
            ' ShowDialog blocks until the dialog closes, so the lines below run only after it has
            ' had the chance to set Master_F3. Dispose then releases the dialog.
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is cut down to the single returned name and index 0 is selected, so the
            ' list and the text box show the same salesman.
            txtSaleManDef1.ListBox1.Items.Clear()
            txtSaleManDef1.ListBox1.Items.Add(Master_F3)
            txtSaleManDef1.ListBox1.SelectedIndex = 0
            txtSaleManDef1.TextBox1.Text = Master_F3
            ' Both result strings are reset so that a later add or modify in any of the three
            ' fields does not pick up this value.
            Master_F3 = ""
            Master_AltM = ""


        End If


        ' And binds tighter than Or, so this reads as (Alt and M) or (Ctrl and M).
        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Saleman Master"
            ' The dialog is told which record to edit by converting the name currently in the
            ' field to a code, using C_MS.MasterName2Code with the arguments 19 and 0.
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSaleManDef1.TextBox1.Text, 19, 0L)

            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            ' An empty Master_AltM after the dialog closes leaves the field unchanged.
            If Master_AltM = "" Then Exit Sub
            txtSaleManDef1.ListBox1.Items.Clear()
            txtSaleManDef1.ListBox1.Items.Add(Master_AltM)
            txtSaleManDef1.ListBox1.SelectedIndex = 0
            txtSaleManDef1.TextBox1.Text = Master_AltM
            ' Reset so that the next modify starts from empty.
            Master_AltM = ""
        End If


        '------------Grey Box End.....
    End Sub

    ''' <summary>
    ''' Same steps as txtSaleManDef1_Text_KeyDown, but every read and write targets txtSaleManDef2.
    ''' </summary>
    Private Sub txtSaleManDef2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleManDef2.Text_KeyDown
        '-----------Grey Box Begin....

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            Master_F3 = ""

            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master" & " - " & "Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtSaleManDef2.ListBox1.Items.Clear()
            txtSaleManDef2.ListBox1.Items.Add(Master_F3)
            txtSaleManDef2.ListBox1.SelectedIndex = 0
            txtSaleManDef2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""


        End If


        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Saleman Master"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSaleManDef2.TextBox1.Text, 19, 0L)

            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtSaleManDef2.ListBox1.Items.Clear()
            txtSaleManDef2.ListBox1.Items.Add(Master_AltM)
            txtSaleManDef2.ListBox1.SelectedIndex = 0
            txtSaleManDef2.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If


        '------------Grey Box End.....
    End Sub

    ''' <summary>
    ''' Same steps as txtSaleManDef1_Text_KeyDown, but every read and write targets txtSaleManDef3.
    ''' </summary>
    Private Sub txtSaleManDef3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleManDef3.Text_KeyDown
        '-----------Grey Box Begin....

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            Master_F3 = ""

            frmSaleMan.KpBackScreen1.lblTitle.Text = "SaleMan  Master" & " - " & "Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtSaleManDef3.ListBox1.Items.Clear()
            txtSaleManDef3.ListBox1.Items.Add(Master_F3)
            txtSaleManDef3.ListBox1.SelectedIndex = 0
            txtSaleManDef3.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""


        End If


        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify Saleman Master"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(txtSaleManDef3.TextBox1.Text, 19, 0L)

            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtSaleManDef3.ListBox1.Items.Clear()
            txtSaleManDef3.ListBox1.Items.Add(Master_AltM)
            txtSaleManDef3.ListBox1.SelectedIndex = 0
            txtSaleManDef3.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If


        '------------Grey Box End.....
    End Sub


    Private Sub txtDisableBillSundry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDisableBillSundry.Load

    End Sub

    Private Sub txtDisableBillSundry_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDisableBillSundry.Text_Change
        ' Only the exact text N shows txtAutoInsertBS and KpGridW1 and enables Label13. Any other
        ' text, including an empty one, hides and disables all three.
        If txtDisableBillSundry.TextBox1.Text = "N" Then
            txtAutoInsertBS.Visible = True
            Label13.Enabled = True
            KpGridW1.Visible = True

        Else
            txtAutoInsertBS.Visible = False
            Label13.Enabled = False
            KpGridW1.Visible = False

        End If
    End Sub

    Private Sub txtNarrYesNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNarrYesNo.Load
    End Sub
End Class
