' Runs a contact-master entry form. The Load handler sets shortcut captions, permissions, size,
' colours and default dates, and in modify mode fills the fields. The Save handler checks rights,
' requires a non-blank, unused name and a Yes/No confirmation, then copies the fields into a
' udtMasterContact and writes it with C_MConfig.SetContactMaster. Modal message and sub-master
' dialogs return their results through shared variables: YesNoClick for answers, Master_F3 after
' an add, and Master_AltM after a modify. ModMasterCode selects add mode (zero) or modify mode
' (above zero), and decides whether the form closes after a save.
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.PowerPacks
Imports System.IO.StringReader
Imports System.Math


Partial Public Class frmContact
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' Built field by field below and handed to SetContactMaster in a single call. MasterCode
        ' carries ModMasterCode, so it is zero when adding.
        Dim myContact As GALRAZO.MasterConfig.udtMasterContact

        ' The modify right is checked only in modify mode. A user without Contact_Modify gets a
        ' warning and nothing is written. The add right is enforced in the Load handler by
        ' disabling cmdSave.
        If NewGlobalConstant.ConfUserControl.MasterDetails.Contact_Modify = False And ModMasterCode > 0 Then
            ' YesNoClick is reset before each dialog, so an answer left over from an earlier
            ' dialog is not read as this one's.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            ' Disposing the default form instance means the next use of frmMsgOk gets a fresh
            ' form.
            frmMsgOk.Dispose()
            Exit Sub
        End If

        ' Stops a second click while validating. Every early exit below re-enables the button.
        cmdSave.Enabled = False
        Allocated_AccAmount = 0

        ' Trim runs before Len, so a name made only of spaces counts as blank.
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        ' Single quotes are doubled before the lookup. A found code (above zero) blocks the save
        ' unless it is the record being edited. Example: editing master 25, whose name looks up to
        ' 25, passes. In add mode ModMasterCode is 0, so any existing name is rejected.
        If C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 109, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 109, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtName.Focus()
            Exit Sub
        End If

        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Cancels if no answer was recorded (0) or the dialog was left with Escape.
        If YesNoClick = 0 Or YesNoClick = Keys.Escape Then
            cmdSave.Enabled = True
            Exit Sub
        End If

        ' Save and Quit stay disabled until the write and the form reset are done, so neither can
        ' start mid-save.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        ' The bar is stepped with DoEvents so it repaints during this synchronous work on the UI
        ' thread.
        KpBackScreen1.ProgBar.Value = 10
        Application.DoEvents()
        myContact.MasterCode = ModMasterCode
        myContact.AliasName = txtAlias.TextBox1.Text
        myContact.Name = txtName.TextBox1.Text
        myContact.PrintName = txtPrintName.TextBox1.Text
        ' Group, city, state, country, ledger, trade type and department are stored as codes
        ' looked up from the typed names. Each lookup passes its own type number, and that number
        ' must match the one used when that kind of master is created, as the key handlers below
        ' do with 56, 55 and 114.
        myContact.UnderGrp = C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 110, 0)
        myContact.Add1 = txtAdd1.TextBox1.Text
        myContact.Add2 = txtAdd2.TextBox1.Text
        myContact.Add3 = txtAdd3.TextBox1.Text
        myContact.Add4 = txtAdd4.TextBox1.Text

        KpBackScreen1.ProgBar.Value = 20
        Application.DoEvents()
        myContact.City = C_MS.MasterName2Code(txtAddCity.TextBox1.Text, 114, 0)
        myContact.StateName = C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0)
        myContact.CountryName = C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0)
        myContact.TelNo = txtTeleNo.TextBox1.Text
        myContact.ContactPerson = txtContactPerson.TextBox1.Text
        myContact.MobileNo = txtMob1.TextBox1.Text
        myContact.Skype = txtSkype.TextBox1.Text
        myContact.Fax = txtSkype.TextBox1.Text
        myContact.Website = txtWebSite.TextBox1.Text
        ' Y/N text fields become booleans through MasterYesNo2TrueFalse. The reset below puts them
        ' back to "N".
        myContact.SpcContactLedger = MasterYesNo2TrueFalse(txtConnectLedger.TextBox1.Text)

        myContact.SpcDateofBirth = MasterYesNo2TrueFalse(txtSpcDateOfBirth.TextBox1.Text)
        myContact.SpcDateOfAnniversry = MasterYesNo2TrueFalse(txtSpcDateOfAnniversery.TextBox1.Text)

        myContact.ContactLedger = C_MS.MasterName2Code(txtLedger.TextBox1.Text, 2, 0)
        myContact.TradeType = C_MS.MasterName2Code(txtTypeTrade.TextBox1.Text, 111, 0)
        myContact.Department = C_MS.MasterName2Code(txtDepartment.TextBox1.Text, 112, 0)
        ' Dates are stored as the text shown, which Load and the reset write in dd-MM-yyyy form.
        myContact.DateofBirth = txtDate.TextBox1.Text
        myContact.DateOfAnniversary = txtDateofAnniversary.TextBox1.Text
        myContact.OptFld1 = txtOp1.TextBox1.Text
        myContact.OptFld2 = txtOp2.TextBox1.Text
        myContact.OptFld3 = txtOp3.TextBox1.Text
        myContact.OptFld4 = txtOp4.TextBox1.Text
        myContact.OptFld5 = txtOp5.TextBox1.Text
        myContact.OptFld6 = txtOp6.TextBox1.Text
        myContact.OptFld7 = txtOp7.TextBox1.Text
        myContact.OptFld8 = txtOp8.TextBox1.Text
        myContact.OptFld9 = txtOp9.TextBox1.Text
        myContact.OptFld10 = txtOp10.TextBox1.Text
        myContact.OptFld11 = txtOp11.TextBox1.Text
        myContact.OptFld12 = txtOp12.TextBox1.Text
        myContact.OptFld13 = txtOp13.TextBox1.Text
        myContact.OptFld14 = txtOp14.TextBox1.Text
        myContact.OptFld15 = txtOp15.TextBox1.Text
        myContact.OptFld16 = txtOp16.TextBox1.Text
        myContact.OptFld17 = txtOp17.TextBox1.Text
        myContact.OptFld18 = txtOp18.TextBox1.Text
        myContact.OptFld19 = txtOp19.TextBox1.Text
        myContact.OptFld20 = txtOp20.TextBox1.Text
        myContact.EMAil = txtEmail.TextBox1.Text
        myContact.Organisation = txtOrganisation.TextBox1.Text
        myContact.DateofBirth = txtDate.TextBox1.Text
        myContact.DateOfAnniversary = txtDateofAnniversary.TextBox1.Text
        Application.DoEvents()
        ' The only write to storage. Everything above just fills the structure.
        C_MConfig.SetContactMaster(myContact, CurrentUser)
        KpBackScreen1.ProgBar.Value = 100
        Application.DoEvents()
        ' Holds the bar at 100 for one second. The UI thread is blocked meanwhile, hence the
        ' DoEvents on both sides.
        System.Threading.Thread.Sleep(1000)
        Application.DoEvents()

        ' The image is saved only when EnableAccImage is on. The file is named after the master
        ' name with a .jpg extension in ImgAcFolder. A failure only warns, because the record is
        ' already stored.
        If GlobalConstant.ConfAcctVij.EnableAccImage = True Then
            Try
                AccImage.Image.Save(ImgAcFolder & "\" & txtName.TextBox1.Text & ".jpg")
            Catch ex As Exception
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Warning"
                frmMsgOk.lblMsg.Text = "Master saved, but its image could not be saved."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            End Try
            ' The placeholder goes back in whether or not the save succeeded, ready for the next
            ' entry.
            AccImage.Image = My.Resources.NoImage
        End If

        ' Resets the form for the next entry: first tab, progress animation, cleared fields and
        ' default Y/N values.
        TabControl1.SelectTab(0)
        Call loadProg()
        txtAlias.TextBox1.Text = ""
        txtName.TextBox1.Text = ""
        txtPrintName.TextBox1.Text = ""
        txtOrganisation.TextBox1.Text = ""
        txtAdd1.TextBox1.Text = ""
        txtAdd2.TextBox1.Text = ""
        txtAdd3.TextBox1.Text = ""
        txtAdd4.TextBox1.Text = ""
        txtTeleNo.TextBox1.Text = ""
        txtContactPerson.TextBox1.Text = ""
        txtMob1.TextBox1.Text = ""
        txtSkype.TextBox1.Text = ""
        txtWebSite.TextBox1.Text = ""
        txtEmail.TextBox1.Text = ""
        txtConnectLedger.TextBox1.Text = "N"
        txtLedger.TextBox1.Text = ""
        txtTypeTrade.TextBox1.Text = ""
        txtDepartment.TextBox1.Text = ""
        txtSpcDateOfBirth.TextBox1.Text = "N"
        txtSpcDateOfAnniversery.TextBox1.Text = "N"
        ' Both dates return to BooksFrom, matching what Load sets.
        txtDate.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        txtDateofAnniversary.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        txtName.Focus()

        udtMasterOpning = Nothing
        ' A fresh array with indices 0 to 100, which is 101 elements.
        udtMasterOpning = New udtMasterOpn(100) {}

        ' In modify mode the form closes after one save instead of staying open for further
        ' entries.
        If ModMasterCode > 0 Then
            Me.Close()
        End If

        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()


        If ModMasterCode > 0 Then
            ' Passes the saved name back through Master_AltM. This is the same hand-back pattern
            ' the key handlers below read after frmF3DefaultMaster closes.
            Master_AltM = myContact.Name
            Me.Close()
        End If

        ' When opened to add a master from another form, the new name is returned in Master_F3.
        ' The flag is cleared so it does not carry over to the next opening.
        If Master_F3New = True Then
            Master_F3 = myContact.Name
            Master_F3New = False
            Me.Close()
        End If


        Exit Sub

    End Sub

    ''' <summary>
    ''' Animates the progress bar in 50 steps of 2, so i = 50 gives 100, with a 1 ms pause per step.
    ''' It then hides the bar.
    ''' </summary>
    Private Sub loadProg()
        Dim i As Integer

        For i = 1 To 50
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = i * 2
            Application.DoEvents()

            System.Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next

        KpBackScreen1.ProgBar.Visible = False
    End Sub

    Private Sub frmContact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The twenty optional-field controls go into TB, LB and LM in order, so index k - 1 refers
        ' to field k.
        TB = {txtOp1, txtOp2, txtOp3, txtOp4, txtOp5, txtOp6, txtOp7, txtOp8, txtOp9, txtOp10, _
              txtOp11, txtOp12, txtOp13, txtOp14, txtOp15, txtOp16, txtOp17, txtOp18, txtOp19, txtOp20}

        LB = {lblOp1, lblOp2, lblOp3, lblOp4, lblOp5, lblOp6, lblOp7, lblOp8, lblOp9, lblOp10, _
              lblOp11, lblOp12, lblOp13, lblOp14, lblOp15, lblOp16, lblOp17, lblOp18, lblOp19, lblOp20}

        LM = {LM1, LM2, LM3, LM4, LM5, LM6, LM7, LM8, LM9, LM10, _
              LM11, LM12, LM13, LM14, LM15, LM16, LM17, LM18, LM19, LM20}
        ' Captions are set first. Visibility is then adjusted for mode and rights below.
        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"
        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True
        KpBackScreen1.lbl_Short4.Visible = False

        ' lbl_Short4 set here is overridden at the delete-rights check further down.
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' Save is disabled in two cases: modify mode without Contact_Modify, or add or duplicate
        ' without Contact_Add. A duplicate counts as an add because ModMasterCode is set to 0
        ' further down.
        If NewGlobalConstant.ConfUserControl.MasterDetails.Contact_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        Else
            If NewGlobalConstant.ConfUserControl.MasterDetails.Contact_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
                cmdSave.Enabled = False
                KpBackScreen1.lbl_Short3.Visible = False
            End If
        End If

        KpBackScreen1.lbl_Short4.Visible = False
        ' The delete shortcut shows only in modify mode, and only with both the Delete and Modify
        ' rights.
        If NewGlobalConstant.ConfUserControl.MasterDetails.Contact_Delete = True And NewGlobalConstant.ConfUserControl.MasterDetails.Contact_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If

        If NewGlobalConstant.ConfUserControl.MasterDetails.Contact_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        KpBackScreen1.frm = Me

        ' Spans the full screen width. Height is screen height minus 112, placed 22 pixels from
        ' the top.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth

        Me.Left = 0
        Me.Top = 22

        ' Anniversary date and books from must be same.

        txtDate.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        txtDateofAnniversary.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0


        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)

        Me.BackColor = Color.FromArgb(235, 235, 250)

        TabAddress.BackColor = Me.BackColor
        TabAccImage.BackColor = Me.BackColor

        ' Country and state default to the company's own, and are set before ModifyMaster_Load
        ' runs in modify mode.
        txtCountry.TextBox1.Text = CompanyInfoIxdatix.Country
        txtState.TextBox1.Text = CompanyInfoIxdatix.State

        If ModMasterCode > 0 Then
            Call ModifyMaster_Load()
            Call LoadOptionalText()
        End If

        ' Duplicate mode keeps the fields loaded from the source record but sets ModMasterCode to
        ' 0. Saving therefore takes the add path, and the name-exists check rejects the copied
        ' name until it is changed.
        If Master_Duplicate = True Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        Exit Sub
    End Sub


    Private Sub txtLedger_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLedger.Load


    End Sub

    Private Sub txtLedger_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLedger.Text_Change

        ' Copies the ledger name into Organisation only while FirstTimeActivate is True. Otherwise
        ' Organisation keeps its current text.
        If FirstTimeActivate = False Then
            Exit Sub
        End If
        txtOrganisation.TextBox1.Text = txtLedger.TextBox1.Text

    End Sub

    Private Sub txtName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Load
    End Sub

    Private Sub txtState_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtState.Text_KeyDown
        ' F3 or Alt+C opens the state add dialog, if State_Add allows it. Master_F3 is cleared
        ' first, so an empty value afterwards means nothing was created.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.State_Add = False Then
                Exit Sub
            End If
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "State Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 56
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            Else
                ' The new name becomes the only list entry and the field text. Both hand-back
                ' variables are then cleared so later readers do not reuse them.
                txtState.ListBox1.Items.Clear()

                txtState.ListBox1.Items.Add(Master_F3)
                txtState.ListBox1.SelectedIndex = 0
                txtState.TextBox1.Text = Master_F3

                Master_F3 = ""
                Master_AltM = ""
            End If
        End If

        ' Alt+M or Ctrl+M opens the same dialog in modify mode for the state currently typed,
        ' looked up with the same type number 56. A possibly renamed name returns in Master_AltM.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.State_Modify = False Then
                Exit Sub
            End If
            frmF3DefaultMaster.lblTitle.Text = "State Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 56
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(txtState.TextBox1.Text, 56, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            Else
                txtState.ListBox1.Items.Clear()

                txtState.ListBox1.Items.Add(Master_AltM)
                txtState.ListBox1.SelectedIndex = 0
                txtState.TextBox1.Text = Master_AltM

                Master_AltM = ""
            End If
            Exit Sub
        End If
    End Sub

    Private Sub txtCountry_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCountry.Text_KeyDown
        ' Same flow as the state handler, using type number 55 and the Country rights.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Country_Add = False Then
                Exit Sub
            End If
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Country Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 55
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            Else
                txtCountry.ListBox1.Items.Clear()

                txtCountry.ListBox1.Items.Add(Master_F3)
                txtCountry.ListBox1.SelectedIndex = 0
                txtCountry.TextBox1.Text = Master_F3

                Master_F3 = ""
                Master_AltM = ""
            End If
        End If

        ' Modifies the country currently typed. The returned name replaces both the list and the
        ' text.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Country_Modify = False Then
                Exit Sub
            End If
            frmF3DefaultMaster.lblTitle.Text = "Country Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 55
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(txtCountry.TextBox1.Text, 55, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            Else
                txtCountry.ListBox1.Items.Clear()

                txtCountry.ListBox1.Items.Add(Master_AltM)
                txtCountry.ListBox1.SelectedIndex = 0
                txtCountry.TextBox1.Text = Master_AltM

                Master_AltM = ""
            End If
            Exit Sub
        End If
    End Sub

    Private Sub txtAddCity_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddCity.Text_KeyDown
        ' Same flow as the state handler, using type number 114 and the City rights.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.City_Add = False Then
                Exit Sub
            End If
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "City Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 114
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            Else
                txtAddCity.ListBox1.Items.Clear()

                txtAddCity.ListBox1.Items.Add(Master_F3)
                txtAddCity.ListBox1.SelectedIndex = 0
                txtAddCity.TextBox1.Text = Master_F3

                Master_F3 = ""
                Master_AltM = ""
            End If
        End If

        ' Modifies the city currently typed, found by its name under type number 114.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.City_Modify = False Then
                Exit Sub
            End If
            frmF3DefaultMaster.lblTitle.Text = "City Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 114
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(txtAddCity.TextBox1.Text, 114, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            Else
                txtAddCity.ListBox1.Items.Clear()

                txtAddCity.ListBox1.Items.Add(Master_AltM)
                txtAddCity.ListBox1.SelectedIndex = 0
                txtAddCity.TextBox1.Text = Master_AltM

                Master_AltM = ""
            End If
            Exit Sub
        End If
    End Sub

    Private Sub txtName_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_Change
        ' The print name follows every change to the name, so a different print name must be typed
        ' after the name.
        txtPrintName.TextBox1.Text = txtName.TextBox1.Text
    End Sub
End Class
