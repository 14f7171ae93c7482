' Event handlers for the contact master entry form. Leaving the name field runs its checks, which
' report problems through the shared frmMsgOk dialog, and then reloads the contact photo. Lookup
' fields open a master form with F3 or Alt+C to add an entry, or with Alt+M or Ctrl+M to modify
' one. The result comes back through the shared Master_F3 and Master_AltM variables and becomes
' the field's only list item and its text. ModifyMaster_Load fills the form from a stored contact
' when ModMasterCode is positive. Hovering over Quit clears bValidateTextBox so that the name
' checks stay silent while the user leaves the form.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports DLL_CTL_Core
Imports DrawArea
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Partial Public Class frmContact
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after focus leaves the name field. The three checks are independent, so one exit can
    ''' show up to three dialogs in a row, each one returning focus to the field. Nothing runs, not
    ''' even the photo reload, while bValidateTextBox is False, which is the case while the mouse is
    ''' over the Quit button.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        Dim str As String
        If bValidateTextBox = False Then Exit Sub
        ' The text is trimmed, so a name of only spaces counts as blank. The blank check applies
        ' only while refreshTest is True.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0

            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtName.Focus()
        End If
        ' Single quotes are doubled before each lookup, so "O'Neil" is looked up as "O''Neil". A
        ' match counts as a duplicate only when its code differs from ModMasterCode, so a record
        ' being modified does not clash with its own name.
        If C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 109) > 0 And
           ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 109) Then
            ' The message depends on whether the clashing master is deactivated, because a
            ' deactivated name is still taken even if it no longer shows in normal lists.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 109)) = True Then
                str = "Master Name Already Exists as Deactivated Master."
            Else
                str = "Master Name Already Exists."
            End If
            YesNoClick = 0

            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = str

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtName.Focus()
        End If
        ' The names are compared as typed, without trimming. The name must not be empty, so a
        ' blank name and a blank alias are not reported as equal.
        If (txtAlias.TextBox1.Text = txtName.TextBox1.Text) And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = 0

            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtName.Focus()
        End If

        ' The photo is read from "<ImgAcFolder>\<name>.jpg". Any failure, such as a missing file
        ' or an unreadable image, falls back to the NoImage resource. The picture is a copy, so
        ' the file is not kept open, and the picture it replaces is released.
        If AccImage.Enabled = True Then
            If AccImage.Image IsNot Nothing Then AccImage.Image.Dispose()
            If txtName.TextBox1.Text = "" Then
                AccImage.Image = My.Resources.NoImage
            Else
                Try
                    Using Img As Image = Image.FromFile(ImgAcFolder & "\" & txtName.TextBox1.Text & ".jpg")
                        AccImage.Image = New Bitmap(Img)
                    End Using
                Catch ex As Exception
                    AccImage.Image = My.Resources.NoImage
                End Try
            End If

        End If


    End Sub
    Private Sub txtTypeTrade_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTypeTrade.Load
    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the generic master dialog to add an entry under code 111. Alt+M or Ctrl+M
    ''' opens it to modify the entry whose name is currently in the field. An empty Master_F3 or
    ''' Master_AltM after the dialog closes means nothing was saved, and the field is left
    ''' unchanged.
    ''' </summary>
    Private Sub txtTypeTrade_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTypeTrade.Text_KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F3 Or (e.KeyCode = System.Windows.Forms.Keys.C And e.Alt) Then
            frmF3DefaultMaster.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens so that a value left over from an
            ' earlier dialog is not taken as a newly added entry.
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Trade Type Master - Add"

            frmF3DefaultMaster.CreateF3MasterCode = 111

            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If Master_F3 = "" Then Exit Sub
            ' The list is reduced to just the new name, which is then selected and copied into the
            ' text, so the field shows the entry that was just created.
            txtTypeTrade.ListBox1.Items.Clear()
            txtTypeTrade.ListBox1.Items.Add(Master_F3)
            txtTypeTrade.ListBox1.SelectedIndex = 0
            txtTypeTrade.TextBox1.Text = Master_F3

            ' Both shared result variables are reset once their value has been used, so the next
            ' lookup field starts from empty values.
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmF3DefaultMaster.lblTitle.Text = "Trade Type Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 111
            ' The current text is turned into a code using the same code 111 as the add branch.
            ' This code tells the dialog which record to edit.
            frmF3DefaultMaster.ModMasterCode = CInt(C_MS.MasterName2Code(txtTypeTrade.TextBox1.Text, 111))
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If Master_AltM = "" Then Exit Sub

            txtTypeTrade.ListBox1.Items.Clear()
            txtTypeTrade.ListBox1.Items.Add(Master_AltM)
            txtTypeTrade.ListBox1.SelectedIndex = 0
            txtTypeTrade.TextBox1.Text = Master_AltM

            Master_AltM = ""
        End If
    End Sub

    Private Sub txtDepartment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDepartment.Load
    End Sub

    ''' <summary>
    ''' Works the same way as the trade type handler, using code 112 both to create entries and to
    ''' look up the current name for modification.
    ''' </summary>
    Private Sub txtDepartment_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDepartment.Text_KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F3 Or (e.KeyCode = System.Windows.Forms.Keys.C And e.Alt) Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Department Master - Add"

            frmF3DefaultMaster.CreateF3MasterCode = 112

            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtDepartment.ListBox1.Items.Clear()
            txtDepartment.ListBox1.Items.Add(Master_F3)
            txtDepartment.ListBox1.SelectedIndex = 0
            txtDepartment.TextBox1.Text = Master_F3

            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmF3DefaultMaster.lblTitle.Text = "Department Master - Modify"
            frmF3DefaultMaster.CreateF3MasterCode = 112
            frmF3DefaultMaster.ModMasterCode = CInt(C_MS.MasterName2Code(txtDepartment.TextBox1.Text, 112))
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If Master_AltM = "" Then Exit Sub

            txtDepartment.ListBox1.Items.Clear()
            txtDepartment.ListBox1.Items.Add(Master_AltM)
            txtDepartment.ListBox1.SelectedIndex = 0
            txtDepartment.TextBox1.Text = Master_AltM

            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' While the pointer is over Quit, the name checks are turned off, so clicking Quit does not
    ''' first trigger "blank" or "already exists" dialogs when focus leaves the name field.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub

    ''' <summary>
    ''' Turns the name checks back on once the pointer leaves the button without clicking.
    ''' </summary>
    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' YesNoClick is reset to 0 first, so the form closes only if the value is nonzero after
        ' the confirmation dialog returns.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"

        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        If YesNoClick = 0 Then Exit Sub
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Selects the second tab, at index 1.
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button14.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' Moves focus straight to the Save button.
        cmdSave.Focus()
    End Sub

    Private Sub txtConnectLedger_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConnectLedger.Load

    End Sub

    Private Sub txtConnectLedger_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConnectLedger.Text_Change
        ' Only an exact "Y" shows the ledger field. Any other value, including blank or a
        ' lowercase "y", hides it.
        If txtConnectLedger.TextBox1.Text = "Y" Then
            txtLedger.Visible = True
        Else
            txtLedger.Visible = False

        End If
    End Sub

    Private Sub txtSpcDateOfBirth_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcDateOfBirth.Load

    End Sub


    Private Sub txtSpcDateOfBirth_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcDateOfBirth.Text_Change
        ' Same rule as the ledger flag: only an exact "Y" shows the date of birth field.
        If txtSpcDateOfBirth.TextBox1.Text = "Y" Then
            txtDate.Visible = True
        Else
            txtDate.Visible = False
        End If
    End Sub

    Private Sub txtSpcDateOfAnniversery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcDateOfAnniversery.Load

    End Sub

    Private Sub txtSpcDateOfAnniversery_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcDateOfAnniversery.Text_Change
        ' Only an exact "Y" shows the anniversary date field.
        If txtSpcDateOfAnniversery.TextBox1.Text = "Y" Then
            txtDateofAnniversary.Visible = True
        Else
            txtDateofAnniversary.Visible = False

        End If
    End Sub


    ''' <summary>
    ''' Fills the form from a stored contact. A ModMasterCode of 0 means a new record: the method
    ''' exits at once and leaves the check-list label as it is. A negative code skips filling the
    ''' fields but still reaches the check-list section below.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim bContact As GALRAZO.MasterConfig.udtMasterContact

        Dim rsChekList As ADODB.Recordset
        Dim clchklst As Guid
        Dim strQuery As String
        Dim NoOfRows As Integer

        If ModMasterCode = 0 Then Exit Sub
        If ModMasterCode > 0 Then
            udtMasterOpning = Nothing
            ' The loaded structure stores group, city, state, country, ledger, trade type and
            ' department as codes, so each one is turned back into a name with MasterCode2Name
            ' before display.
            bContact = C_MConfig.LoadContactMaster(ModMasterCode, 0)
            txtName.TextBox1.Text = bContact.Name
            txtAlias.TextBox1.Text = bContact.AliasName
            txtPrintName.TextBox1.Text = bContact.PrintName
            txtGrpName.TextBox1.Text = C_MS.MasterCode2Name(bContact.UnderGrp)

            txtAdd1.TextBox1.Text = bContact.Add1
            txtAdd2.TextBox1.Text = bContact.Add2
            txtAdd3.TextBox1.Text = bContact.Add3
            txtAdd4.TextBox1.Text = bContact.Add4
            txtAddCity.TextBox1.Text = C_MS.MasterCode2Name(bContact.City)
            txtState.TextBox1.Text = C_MS.MasterCode2Name(bContact.StateName)
            txtCountry.TextBox1.Text = C_MS.MasterCode2Name(bContact.CountryName)

            txtContactPerson.TextBox1.Text = bContact.ContactPerson
            txtCountry.TextBox1.Text = C_MS.MasterCode2Name(bContact.CountryName)
            txtEmail.TextBox1.Text = bContact.EMAil
            txtSkype.TextBox1.Text = bContact.Fax
            txtWebSite.TextBox1.Text = bContact.Website
            txtMob1.TextBox1.Text = bContact.MobileNo
            txtTeleNo.TextBox1.Text = bContact.TelNo
            txtAddCity.TextBox1.Text = C_MS.MasterCode2Name(bContact.City)
            txtState.TextBox1.Text = C_MS.MasterCode2Name(bContact.StateName)
            txtCountry.TextBox1.Text = C_MS.MasterCode2Name(bContact.CountryName)
            txtDate.TextBox1.Text = bContact.DateofBirth
            txtDateofAnniversary.TextBox1.Text = bContact.DateOfAnniversary

            ' Boolean settings are shown as the Y/N text that the visibility handlers above
            ' compare against.
            txtConnectLedger.TextBox1.Text = MasterTrueFalse2YesNo(bContact.SpcContactLedger)
            txtSpcDateOfBirth.TextBox1.Text = MasterTrueFalse2YesNo(bContact.SpcDateofBirth)
            txtSpcDateOfAnniversery.TextBox1.Text = MasterTrueFalse2YesNo(bContact.SpcDateOfAnniversry)

            txtLedger.TextBox1.Text = C_MS.MasterCode2Name(bContact.ContactLedger)
            txtTypeTrade.TextBox1.Text = C_MS.MasterCode2Name(bContact.TradeType)
            txtDepartment.TextBox1.Text = C_MS.MasterCode2Name(bContact.Department)
            txtDate.TextBox1.Text = bContact.DateofBirth

            txtDateofAnniversary.TextBox1.Text = bContact.DateOfAnniversary

            txtOrganisation.TextBox1.Text = bContact.Organisation
        End If

        '=========================================================
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            ' Builds a label such as "(Added By - user date  ;   Modify By - user date)" from the
            ' check-list table. Each part appears only if its query returns a row.
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            clchklst = New Guid("00000535-0000-0010-8000-00AA006D2EA4")
            rsChekList = New ADODB.Recordset
            rsChekList.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Rows with method=1 record the addition. Only the first returned row is read.
            strQuery = "select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & ""
            NoOfRows = 1
            rsChekList = C_EQ.RunSqlQueryReturn(strQuery, NoOfRows)
            If rsChekList.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & rsChekList.Fields("username").Value & "  " & rsChekList.Fields("entrydate").Value
            rsChekList.Close()

            ' "(" on its own has length 1, so a length over 5 means the "Added By" part was added.
            ' The separator is inserted only in that case, giving "( Modify By - ...)" when there
            ' is only a modification.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "

            ' Rows with method=2 record modifications. Sorting by entrydate1 in descending order
            ' and taking the top row gives the most recent one.
            strQuery = "select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc"
            NoOfRows = 1
            rsChekList = C_EQ.RunSqlQueryReturn(strQuery, NoOfRows)
            If rsChekList.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & rsChekList.Fields("username").Value & "  " & rsChekList.Fields("entrydate").Value
            rsChekList.Close()

            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If
    End Sub
    Private Sub txtGrpName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrpName.Load

    End Sub

    ''' <summary>
    ''' Same add and modify key pattern as the other lookups, but it opens the contact group form.
    ''' Each action first checks the user's right to do it and, without that right, returns silently
    ''' without opening anything.
    ''' </summary>
    Private Sub txtGrpName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrpName.Text_KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F3 Or (e.KeyCode = System.Windows.Forms.Keys.C And e.Alt) Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.ContactGroup_Add = False Then Exit Sub
            frmContactGrp.Master_F3New = True
            Master_F3 = ""
            frmContactGrp.KpBackScreen1.lblTitle.Text = "Contact Group Master - Add"
            frmContactGrp.ShowDialog(Me)
            frmContactGrp.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtGrpName.ListBox1.Items.Clear()
            txtGrpName.ListBox1.Items.Add(Master_F3)
            txtGrpName.ListBox1.SelectedIndex = 0
            txtGrpName.TextBox1.Text = Master_F3

            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ContactGroup_Modify = False Then Exit Sub
            frmContactGrp.KpBackScreen1.lblTitle.Text = "Modify Contact Group Master"
            ' The group name in the field is converted with code 109 and passed as the record for
            ' the group form to edit.
            frmContactGrp.ModMasterCode = CInt(C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 109))
            frmContactGrp.ShowDialog(Me)
            frmContactGrp.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtGrpName.ListBox1.Items.Clear()
            txtGrpName.ListBox1.Items.Add(Master_AltM)
            txtGrpName.ListBox1.SelectedIndex = 0
            txtGrpName.TextBox1.Text = Master_AltM

            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the ledger field, which opens the account form. It requires Account_Add or
    ''' Account_Modify rights, and the current name is looked up with code 2 before modification.
    ''' </summary>
    Private Sub txtLedger_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLedger.Text_KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F3 Or (e.KeyCode = System.Windows.Forms.Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtLedger.ListBox1.Items.Clear()
            txtLedger.ListBox1.Items.Add(Master_F3)
            txtLedger.ListBox1.SelectedIndex = 0
            txtLedger.TextBox1.Text = Master_F3

            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtLedger.TextBox1.Text, 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtLedger.ListBox1.Items.Clear()
            txtLedger.ListBox1.Items.Add(Master_AltM)
            txtLedger.ListBox1.SelectedIndex = 0
            txtLedger.TextBox1.Text = Master_AltM

            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' This method has no Handles clause, so it runs only for controls attached to it elsewhere.
    ''' The LM index comes from the 4th and 5th characters of the active control's name. For
    ''' example, a name whose characters 4 to 5 are "07" gives Val("07") = 7, so LM(7) is used. If
    ''' those characters are not digits, Val gives 0.
    ''' </summary>
    Public Sub Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = System.Windows.Forms.Keys.F2 Then Exit Sub
        ' Only list types whose constant from MasterString2Constant is above 1000 get the F3 or
        ' Alt+C add dialog. That same constant is then passed as the master code to create. F2 is
        ' ignored before this test is made.
        If MasterString2Constant(LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListLoadType.ToString) > 1000 And (e.KeyCode = System.Windows.Forms.Keys.F3 Or (e.KeyCode = System.Windows.Forms.Keys.C And e.Alt)) Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Account Opt Feild - Add"

            frmF3DefaultMaster.CreateF3MasterCode = MasterString2Constant(LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListLoadType.ToString)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If Master_F3 = "" Then Exit Sub
            ' Me.ActiveControl is read again after the dialog closes, so the new entry goes to
            ' whichever field has focus at that moment. This relies on focus returning to the
            ' field that opened the dialog.
            LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Clear()
            LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.Items.Add(Master_F3)
            LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).ListBox1.SelectedIndex = 0
            LM(Val(Mid(Me.ActiveControl.Name, 4, 2))).TextBox1.Text = Master_F3

            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub

End Class
