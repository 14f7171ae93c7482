' Keyboard and text handlers for the account form's address and contact fields. Each primary
' field's Text_Change copies its text into a second field, mostly a txtAlt control and in one case
' txtMob2, so the second set starts as a copy that can then be edited on its own. The city, state
' and country boxes, primary and alternate, share one keyboard pattern. F3 or Alt+C opens
' frmF3DefaultMaster to add a master entry. Alt+M or Ctrl+M opens it to modify the entry named in
' the box, and the name comes back through GlobalConstant.Master_F3 or GlobalConstant.Master_AltM,
' which the handler clears once it has used it. Country changes also decide whether the state box
' is shown and how its label reads.
Imports GALRAZO
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    Private Sub txtAddCity_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddCity.Text_KeyDown
        ' F3 or Alt+C opens the city master in add mode. If Add
        ' permission is missing, Exit Sub also skips the modify check below. That does no harm
        ' only because an F3 or C key can never also be M.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.City_Add = False Then : Exit Sub : End If
            frmF3DefaultMaster.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens so that a name left from an earlier add
            ' cannot be taken for the result of this one. The empty check after the dialog depends
            ' on this reset.
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "City Master - Add"
            ' The value 114 is the same in the add and modify branches here and in
            ' txtAltAddCity_Text_KeyDown. Changing one without the others would send the city
            ' boxes to different codes.
            frmF3DefaultMaster.CreateF3MasterCode = 114
            ' ShowDialog blocks until the dialog closes, so Master_F3 is read only after the user
            ' has finished. A form shown this way is not disposed when it closes, which is why
            ' Dispose follows.
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            ' An empty Master_F3 means no name came back from the dialog, and the box keeps its
            ' current list and text.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The list is cut down to the one returned name and index 0 is selected before
            ' TextBox1 is set, so list and text agree. For a returned name such as Pune, the list
            ' holds only Pune and the box reads Pune.
            Me.txtAddCity.ListBox1.Items.Clear()
            Me.txtAddCity.ListBox1.Items.Add(GlobalConstant.Master_F3)
            Me.txtAddCity.ListBox1.SelectedIndex = 0
            Me.txtAddCity.TextBox1.Text = GlobalConstant.Master_F3
            ' Clearing the shared global after use stops the same name from being picked up by the
            ' next handler that reads it.
            GlobalConstant.Master_F3 = ""
        End If

        ' And binds tighter than Or, so this reads as (Alt and M) or (Control and M). A plain M
        ' with no modifier does nothing here.
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.City_Modify = False Then Exit Sub
            frmF3DefaultMaster.lblTitle.Text = "City Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 114
            ' Each apostrophe in the typed name is doubled before MasterName2Code looks it up
            ' under code 114, so St. John's is passed as St. John''s. The third argument is 0 in
            ' every lookup in this file.
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtAddCity.TextBox1.Text.Replace("'", "''"), 114, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            ' Master_AltM is cleared only after a non-empty result has been used below, not before
            ' the dialog opens, so this check reads whatever value the global holds after the
            ' dialog closes.
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            Me.txtAddCity.ListBox1.Items.Clear()
            Me.txtAddCity.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            Me.txtAddCity.ListBox1.SelectedIndex = 0
            Me.txtAddCity.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        End If
    End Sub
    Private Sub txtState_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtState.Load

    End Sub

    Private Sub txtState_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtState.Text_Change
        ' Every change to the primary state overwrites txtAltState. Edits made in txtAltState do
        ' not flow back, since its Text_Change handler is empty.
        Me.txtAltState.TextBox1.Text = Me.txtState.TextBox1.Text
    End Sub
    ''' <summary>
    ''' Same add and modify pattern as the city handler above, gated by State_Add and State_Modify,
    ''' with code 56 in both branches and in txtAltState_Text_KeyDown.
    ''' </summary>
    Private Sub txtState_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtState.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.State_Add = False Then : Exit Sub : End If
            frmF3DefaultMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "State Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 56
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            Me.txtState.ListBox1.Items.Clear()
            Me.txtState.ListBox1.Items.Add(GlobalConstant.Master_F3)
            Me.txtState.ListBox1.SelectedIndex = 0
            Me.txtState.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If

        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.State_Modify = False Then Exit Sub
            frmF3DefaultMaster.lblTitle.Text = "State Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 56
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtState.TextBox1.Text.Replace("'", "''"), 56, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            Me.txtState.ListBox1.Items.Clear()
            Me.txtState.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            Me.txtState.ListBox1.SelectedIndex = 0
            Me.txtState.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        End If
    End Sub

    ''' <summary>
    ''' Mirrors the country into txtAltCountry, then decides whether a state applies. Germany, for
    ''' example, hides txtState and disables Label27, which still reads State. U.A.E shows the box
    ''' and relabels it Emirates.
    ''' </summary>
    Private Sub txtCountry_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCountry.Text_Change
        Me.txtAltCountry.TextBox1.Text = Me.txtCountry.TextBox1.Text
        ' The empty case keeps the state box visible, so a blank form shows it before any country
        ' is chosen.
        If Me.txtCountry.TextBox1.Text = "India" Or Me.txtCountry.TextBox1.Text = "U.A.E" Or Me.txtCountry.TextBox1.Text = "" Then
            Me.txtState.Visible = True
            Me.Label27.Enabled = True
        Else
            ' Hiding txtState does not clear its text, so a state typed earlier stays in the
            ' control after switching to another country.
            Me.txtState.Visible = False
            Me.Label27.Enabled = False
        End If
        ' The label text is set apart from visibility, so every value other than U.A.E, India and
        ' empty included, shows State.
        If Me.txtCountry.TextBox1.Text = "U.A.E" Then
            Me.Label27.Text = "Emirates"
        Else
            Me.Label27.Text = "State"
        End If
    End Sub
    ''' <summary>
    ''' Country version of the city handler, gated by Country_Add and Country_Modify, with code 55
    ''' in both branches and in txtAltCountry_Text_KeyDown.
    ''' </summary>
    Private Sub txtCountry_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCountry.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Country_Add = False Then : Exit Sub : End If
            frmF3DefaultMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Country Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 55
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            ' The new country name goes only into txtCountry. If that assignment raises
            ' Text_Change, the mirror to txtAltCountry and the state visibility rule follow from
            ' there.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            Me.txtCountry.ListBox1.Items.Clear()
            Me.txtCountry.ListBox1.Items.Add(GlobalConstant.Master_F3)
            Me.txtCountry.ListBox1.SelectedIndex = 0
            Me.txtCountry.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If

        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Country_Modify = False Then Exit Sub
            frmF3DefaultMaster.lblTitle.Text = "Country Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 55
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtCountry.TextBox1.Text.Replace("'", "''"), 55, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            Me.txtCountry.ListBox1.Items.Clear()
            Me.txtCountry.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            Me.txtCountry.ListBox1.SelectedIndex = 0
            Me.txtCountry.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        End If
    End Sub

    ''' <summary>
    ''' The Leave, Load and Text_Change handlers for txtAltState have empty bodies. Nothing typed in
    ''' the alternate state reaches txtState.
    ''' </summary>
    Private Sub txtAltState_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltState.Leave
    End Sub

    Private Sub txtAltState_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltState.Load


    End Sub

    Private Sub txtAltState_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltState.Text_Change
    End Sub
    ''' <summary>
    ''' Same as txtState_Text_KeyDown except that the result goes into txtAltState, so adding a
    ''' state from the alternate box leaves txtState unchanged.
    ''' </summary>
    Private Sub txtAltState_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAltState.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.State_Add = False Then : Exit Sub : End If
            frmF3DefaultMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "State Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 56
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            Me.txtAltState.ListBox1.Items.Clear()
            Me.txtAltState.ListBox1.Items.Add(GlobalConstant.Master_F3)
            Me.txtAltState.ListBox1.SelectedIndex = 0
            Me.txtAltState.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If

        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.State_Modify = False Then Exit Sub
            frmF3DefaultMaster.lblTitle.Text = "State Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 56
            ' The lookup uses the alternate box's own text, so modify opens the entry named there
            ' even when it differs from the primary state.
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtAltState.TextBox1.Text.Replace("'", "''"), 56, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            Me.txtAltState.ListBox1.Items.Clear()
            Me.txtAltState.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            Me.txtAltState.ListBox1.SelectedIndex = 0
            Me.txtAltState.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""



        End If

    End Sub

    Private Sub txtAltCountry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltCountry.Load

    End Sub

    ''' <summary>
    ''' Applies the same country rule as txtCountry_Text_Change, but to txtAltState and Label25.
    ''' Nothing is copied back to txtCountry, so the alternate country can differ from the primary
    ''' one.
    ''' </summary>
    Private Sub txtAltCountry_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltCountry.Text_Change
        If Me.txtAltCountry.TextBox1.Text = "India" Or Me.txtAltCountry.TextBox1.Text = "U.A.E" Or Me.txtAltCountry.TextBox1.Text = "" Then
            Me.txtAltState.Visible = True
            Me.Label25.Enabled = True
        Else
            Me.txtAltState.Visible = False
            Me.Label25.Enabled = False
        End If
        If Me.txtAltCountry.TextBox1.Text = "U.A.E" Then
            Me.Label25.Text = "Emirates"
        Else
            Me.Label25.Text = "State"
        End If
    End Sub
    ''' <summary>
    ''' Adds or modifies a country for the alternate address. The returned name is written only into
    ''' txtAltCountry, which feeds the alternate state rule and not the primary one.
    ''' </summary>
    Private Sub txtAltCountry_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAltCountry.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Country_Add = False Then : Exit Sub : End If
            frmF3DefaultMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Country Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 55
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            Me.txtAltCountry.ListBox1.Items.Clear()
            Me.txtAltCountry.ListBox1.Items.Add(GlobalConstant.Master_F3)
            Me.txtAltCountry.ListBox1.SelectedIndex = 0
            Me.txtAltCountry.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If

        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Country_Modify = False Then Exit Sub
            frmF3DefaultMaster.lblTitle.Text = "Country Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 55
            ' The name typed in txtAltCountry is looked up under code 55, with apostrophes doubled
            ' as in the other lookups.
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtAltCountry.TextBox1.Text.Replace("'", "''"), 55, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            Me.txtAltCountry.ListBox1.Items.Clear()
            Me.txtAltCountry.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            Me.txtAltCountry.ListBox1.SelectedIndex = 0
            Me.txtAltCountry.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        End If
    End Sub

    ''' <summary>
    ''' The Load and Text_Change handlers for txtAltAddCity are empty, so a city typed there stays
    ''' local to the alternate address.
    ''' </summary>
    Private Sub txtAltAddCity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltAddCity.Load

    End Sub

    Private Sub txtAltAddCity_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltAddCity.Text_Change
    End Sub
    ''' <summary>
    ''' City handler for the alternate address. Its result goes into txtAltAddCity only, and the
    ''' same 114 code and City permissions apply as for txtAddCity.
    ''' </summary>
    Private Sub txtAltAddCity_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAltAddCity.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.City_Add = False Then : Exit Sub : End If
            frmF3DefaultMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "City Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 114
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            Me.txtAltAddCity.ListBox1.Items.Clear()
            Me.txtAltAddCity.ListBox1.Items.Add(GlobalConstant.Master_F3)
            Me.txtAltAddCity.ListBox1.SelectedIndex = 0
            Me.txtAltAddCity.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If

        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.City_Modify = False Then Exit Sub
            frmF3DefaultMaster.lblTitle.Text = "City Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 114
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtAltAddCity.TextBox1.Text.Replace("'", "''"), 114, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            Me.txtAltAddCity.ListBox1.Items.Clear()
            Me.txtAltAddCity.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            Me.txtAltAddCity.ListBox1.SelectedIndex = 0
            Me.txtAltAddCity.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        End If
    End Sub

    Private Sub txtTeleNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTeleNo.Load

    End Sub

    ''' <summary>
    ''' Each change overwrites txtAltTeleNo with the primary number, discarding anything typed there
    ''' first.
    ''' </summary>
    Private Sub txtTeleNo_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTeleNo.Text_Change
        Me.txtAltTeleNo.TextBox1.Text = Me.txtTeleNo.TextBox1.Text
    End Sub

    Private Sub txtContactPerson_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContactPerson.Load

    End Sub

    Private Sub txtContactPerson_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContactPerson.Text_Change
        ' The contact person is copied as typed into txtAltContactPerson on every change.
        Me.txtAltContactPerson.TextBox1.Text = Me.txtContactPerson.TextBox1.Text
    End Sub


    Private Sub txtMob1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMob1.Load

    End Sub

    Private Sub txtMob1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMob1.Text_Change
        ' txtMob1 feeds txtMob2 rather than an Alt control, so the second mobile number starts as
        ' a copy of the first and is replaced whenever the first changes.
        Me.txtMob2.TextBox1.Text = Me.txtMob1.TextBox1.Text
    End Sub

    Private Sub txtEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.Load

    End Sub

    Private Sub txtEmail_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.Text_Change
        ' The email is mirrored character by character into txtAltEmail.
        Me.txtAltEmail.TextBox1.Text = Me.txtEmail.TextBox1.Text
    End Sub

    ''' <summary>
    ''' Despite their names, this handler and the next are wired to txtWhatsappNo events. The
    ''' Handles clause, not the method name, decides which control they serve.
    ''' </summary>
    Private Sub txtSkype_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWhatsappNo.Load

    End Sub

    Private Sub txtSkype_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWhatsappNo.Text_Change
        ' Copies the WhatsApp number into txtAltWhatsappNo on each change.
        Me.txtAltWhatsappNo.TextBox1.Text = Me.txtWhatsappNo.TextBox1.Text
    End Sub

    Private Sub txtWebSite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWebSite.Load

    End Sub

    Private Sub txtWebSite_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWebSite.Text_Change
        ' The web site is mirrored into txtAltWebSite on each change, the last of the copy pairs
        ' on this form.
        Me.txtAltWebSite.TextBox1.Text = Me.txtWebSite.TextBox1.Text
    End Sub

End Class
