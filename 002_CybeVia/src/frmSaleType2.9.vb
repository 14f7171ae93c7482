' Lets the user add or edit account masters straight from five account-picker fields on this
' sale-type form, and re-applies field enabling whenever the region, taxation or account-info
' entries are validated. Each picker's key handler checks the add or modify permission, sets up
' the shared frmAccount dialog, shows it modally, then reads the saved account name back from a
' GlobalConstant field. That name becomes the picker's only list item and its text. The
' GlobalConstant fields carry the result between the dialog and this form, so they are cleared
' around each use to keep one dialog's result from being read by the next. The Validated handlers
' choose the VAT or the general enable/disable routine from the company's GSTType.
Partial Public Class frmSaleType2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the IGST tax account picker: F3 or Alt+C creates a new account, while Alt+M or
    ''' Ctrl+M edits the account whose name is currently typed. The two key sets never overlap, so
    ''' at most one block acts on a key press.
    ''' </summary>
    Private Sub txtTaxIGST_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTaxIGST.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            ' Without the add permission the key is ignored and no dialog opens; Exit Sub also
            ' skips the modify check below, which could not match this key anyway.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Cleared before the dialog so that an empty value after it closes means nothing was
            ' saved, not a name left over from an earlier call.
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            ' ShowDialog blocks until the account dialog closes; it is disposed straight after,
            ' once its result has been left in GlobalConstant.
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' An empty Master_F3 means the dialog closed without saving an account, so the picker
            ' keeps its current value.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' Replaces the picker's list with just the new name and selects index 0, so list and
            ' text box show the same account; a newly saved account becomes entry 0 of a one-item
            ' list.
            txtTaxIGST.ListBox1.Items.Clear()
            txtTaxIGST.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtTaxIGST.ListBox1.SelectedIndex = 0
            txtTaxIGST.TextBox1.Text = GlobalConstant.Master_F3
            ' Both globals are emptied after use so a later picker or dialog does not pick up this
            ' name.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If

        ' Alt+M and Ctrl+M both open the account dialog to modify the account named in this
        ' picker.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The typed name is turned into its master code within ConstMasters.Account, so the
            ' dialog receives the code, not the name, of the account to modify.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtTaxIGST.TextBox1.Text, ConstMasters.Account)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' An empty Master_AltM after the dialog leaves the picker as it was; otherwise the
            ' returned name replaces list and text so an edited name shows at once.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtTaxIGST.ListBox1.Items.Clear()
            txtTaxIGST.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtTaxIGST.ListBox1.SelectedIndex = 0
            txtTaxIGST.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

    End Sub

    Private Sub txtTaxSGST_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxSGST.Load

    End Sub

    ''' <summary>
    ''' Same add and modify flow as the IGST picker, applied to the SGST tax account picker; a
    ''' change to this shared sequence has to be repeated in all five picker handlers.
    ''' </summary>
    Private Sub txtTaxSGST_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTaxSGST.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtTaxSGST.ListBox1.Items.Clear()
            txtTaxSGST.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtTaxSGST.ListBox1.SelectedIndex = 0
            txtTaxSGST.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The SGST picker's own text picks the account to modify.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtTaxSGST.TextBox1.Text, ConstMasters.Account)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtTaxSGST.ListBox1.Items.Clear()
            txtTaxSGST.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtTaxSGST.ListBox1.SelectedIndex = 0
            txtTaxSGST.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtTaxCGST_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxCGST.Load

    End Sub

    ''' <summary>
    ''' Same flow for the CGST tax account picker, reading and writing only txtTaxCGST.
    ''' </summary>
    Private Sub txtTaxCGST_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTaxCGST.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtTaxCGST.ListBox1.Items.Clear()
            txtTaxCGST.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtTaxCGST.ListBox1.SelectedIndex = 0
            txtTaxCGST.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The CGST picker's own text picks the account to modify.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtTaxCGST.TextBox1.Text, ConstMasters.Account)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtTaxCGST.ListBox1.Items.Clear()
            txtTaxCGST.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtTaxCGST.ListBox1.SelectedIndex = 0
            txtTaxCGST.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtServiceAcc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtServiceAcc.Load

    End Sub

    ''' <summary>
    ''' Same flow for the service account picker.
    ''' </summary>
    Private Sub txtServiceAcc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtServiceAcc.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtServiceAcc.ListBox1.Items.Clear()
            txtServiceAcc.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtServiceAcc.ListBox1.SelectedIndex = 0
            txtServiceAcc.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtServiceAcc.TextBox1.Text, ConstMasters.Account)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtServiceAcc.ListBox1.Items.Clear()
            txtServiceAcc.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtServiceAcc.ListBox1.SelectedIndex = 0
            txtServiceAcc.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the sales account picker.
    ''' </summary>
    Private Sub txtSalesAcc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesAcc.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtSalesAcc.ListBox1.Items.Clear()
            txtSalesAcc.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtSalesAcc.ListBox1.SelectedIndex = 0
            txtSalesAcc.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The sales picker's own text picks the account to modify.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtSalesAcc.TextBox1.Text, ConstMasters.Account)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtSalesAcc.ListBox1.Items.Clear()
            txtSalesAcc.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtSalesAcc.ListBox1.SelectedIndex = 0
            txtSalesAcc.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Re-applies which fields are enabled once the region entry is accepted. A company whose
    ''' GSTType equals "VAT" gets the VAT routine; any other value, empty included, falls to the
    ''' general routine.
    ''' </summary>
    Private Sub txtRegion_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegion.Validated

        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            AllEnableDisableSetting_VAT()
        Else
            AllEnableDisableSetting()
        End If

        ' DoEvents lets pending window messages, such as repaints from the enable/disable changes,
        ' run before the handler returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A taxation change can alter which fields apply, so the same VAT-or-general choice is re-run
    ''' here.
    ''' </summary>
    Private Sub txtTaxation_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxation.Validated
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            AllEnableDisableSetting_VAT()
        Else
            AllEnableDisableSetting()
        End If
    End Sub

    ''' <summary>
    ''' An account-info change re-runs the same choice; unlike the region handler, no DoEvents
    ''' follows.
    ''' </summary>
    Private Sub txtAccInfo_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAccInfo.Validated
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            AllEnableDisableSetting_VAT()
        Else
            AllEnableDisableSetting()
        End If
    End Sub

End Class
