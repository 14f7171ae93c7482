''' <summary>
''' Lets the user add, edit or delete one master record: a country, city, state (with a two-digit
''' state code) or any other master type chosen by CreateF3MasterCode. The caller sets the public
''' fields before showing the form, and Load uses them to size the screen, show the state-code box,
''' apply save permissions and load the existing record. Saving goes through cmdSave_Click, which F2
''' or Alt+S also reach from the form's KeyDown handler, while F8 or Alt+D deletes and Escape or
''' Quit asks before closing. The result goes back to the caller through GlobalConstant.Master_AltM
''' and Master_F3, and CompInfo.bValidateTextBox is shared with the field validators to silence
''' their prompts while the form is quitting.
''' </summary>
Public Class frmF3DefaultMaster
    ''' <summary>
    ''' When True, a successful save copies the saved name into GlobalConstant.Master_F3, resets
    ''' this flag and closes the form instead of clearing it for another entry.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Zero means a new master is being created; a positive value is the code of the master being
    ''' edited or deleted, and it also lets that master keep its own name and state code in the
    ''' duplicate checks.
    ''' </summary>
    Public ModMasterCode As Integer = 0
    ''' <summary>
    ''' Master type that selects which loader, saver and permission flags apply; Country, City and
    ''' State have their own branches and every other type goes through
    ''' MasterStuctures.SaveAllMaster.
    ''' </summary>
    Public CreateF3MasterCode As Long
    ''' <summary>
    ''' Load closes the form at once when this is True.
    ''' </summary>
    Public ModifyType As Boolean
    ''' <summary>
    ''' Passed as V3 in the MasterDetails record built for the generic save branch.
    ''' </summary>
    Public Vchtype As Long

    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        ' Turns the name and state-code validators off while the pointer is over Quit, so leaving
        ' a field to click Quit raises no "Blank" or "Already Exists" prompt.
        CompInfo.bValidateTextBox = False
    End Sub
    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        CompInfo.bValidateTextBox = True
    End Sub
  
    Private Sub frmF3DefaultMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The lookup key joins the modifier flag with the key code, so Alt or Ctrl combinations
        ' recognised as shortcuts go to the back screen prefixed with "True", and no other branch
        ' below runs for them.
        If ShortcutUniverse(e.Alt & e.KeyCode) Or ShortcutUniverse(e.Control & e.KeyCode) Then
            Me.KpBackScreen1.ShortcutUniverse.Text = "True" & CStr(e.KeyCode)
        Else
            ' Plain key codes are not forwarded while a list box or grid has focus, but the
            ' Escape, F8 and save handling below still runs.
            If Me.ActiveControl.GetType.Name <> "KPListBox" And Me.ActiveControl.GetType.Name <> "KPGridW" Then
                Me.KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
            If e.KeyCode = Keys.Escape Then
                ' Both shared results are cleared before the prompt, so they stay empty even if
                ' the user chooses not to quit.
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""

                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Quit"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                Call frmMsgYesNo.ShowDialog(Me)
                Call frmMsgYesNo.Dispose()
                If CompInfo.YesNoClick = 1 Then
                    ' Validation is switched off only around Close, so the field losing focus as
                    ' the form closes shows no prompt; it is turned back on for other forms.
                    CompInfo.bValidateTextBox = False : Me.Close() : CompInfo.bValidateTextBox = True
                End If
            ElseIf e.KeyCode = Keys.F8 Or e.KeyCode = Keys.D And e.Alt = True Then

                ' For Country, City and State, an existing master is not deleted unless the user
                ' holds both the delete and the modify right; lacking either, the key is ignored
                ' without a message.
                If (Not NewGlobalConstant.ConfUserControl.MasterDetails.Country_Delete Or Not NewGlobalConstant.ConfUserControl.MasterDetails.Country_Modify) And ModMasterCode > 0 And CreateF3MasterCode = GlobalConstant.MasterType.Country Then
                    Exit Sub

                ElseIf (Not NewGlobalConstant.ConfUserControl.MasterDetails.City_Delete Or Not NewGlobalConstant.ConfUserControl.MasterDetails.City_Modify) And ModMasterCode > 0 And CreateF3MasterCode = GlobalConstant.MasterType.City Then
                    Exit Sub

                ElseIf (Not NewGlobalConstant.ConfUserControl.MasterDetails.State_Delete Or Not NewGlobalConstant.ConfUserControl.MasterDetails.State_Modify) And ModMasterCode > 0 And CreateF3MasterCode = GlobalConstant.MasterType.State Then
                    Exit Sub

                ElseIf ModMasterCode > 0 Then
                    ' A non-blank result is read as a reason the master cannot be deleted, and
                    ' that same text is shown as the message.
                    If Len(Trim(GlobalConstant.GetMasterExistInMaster(ModMasterCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GlobalConstant.GetMasterExistInMaster(ModMasterCode)
                        Call frmMsgOk.ShowDialog(Me)
                        Call frmMsgOk.Dispose()
                        Exit Sub
                    Else
                        CompInfo.YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.delete
                        frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                        frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                        Call frmMsgYesNo.ShowDialog(Me)
                        Call frmMsgYesNo.Dispose()
                        ' Only the cancel and Esc answers stop the delete; any other answer falls
                        ' through to DeleteMaster.
                        If CompInfo.YesNoClick = NewGlobalConstant.MsgReturn.Save_Cancel Or CompInfo.YesNoClick = NewGlobalConstant.MsgReturn.Esc Then
                            Exit Sub
                        End If
                        Dim retMasterCode As Long = 0
                        Call MasterStuctures.DeleteMaster(ModMasterCode, retMasterCode)
                        Me.Close()
                        'Delete in the Master Data Only.
                    End If
                End If
            ElseIf e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
                If cmdSave.Enabled = False Then Exit Sub
                Call cmdSave_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub frmF3DefaultMaster_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub

    Private Sub frmF3DefaultMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The form is closed while it is still loading, before any field is filled.
        If ModifyType = True Then
            Me.Close()
        End If
        Me.KpBackScreen1.frm = Me
        ' The form fills the screen width and is placed at a fixed offset below the top of the
        ' screen.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        Me.KpBackScreen1.Left = 0
        Me.KpBackScreen1.Top = 0
        Me.KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        Me.KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        Me.KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        Me.KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        If CreateF3MasterCode = MasterType.HSNCode Then
            ' HSN codes may be up to 20 characters long in the name box.
            txtName.TextMaxLength = 20 'hsn code length
        End If

        ' The state-code label and box are shown only for the State type; other types never read
        ' StCode except in the reset after a save.
        If CreateF3MasterCode = GlobalConstant.MasterType.State Then ''State 
            Me.Label6.Visible = True
            StCode.Visible = True
        Else
            Me.Label6.Visible = False
            StCode.Visible = False
        End If

        ''Permision Code
        If Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Modify And ModMasterCode > 0 And CreateF3MasterCode = GlobalConstant.MasterType.Country Then
            cmdSave.Enabled = False
        ElseIf Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Add And CreateF3MasterCode = GlobalConstant.MasterType.Country Then
            cmdSave.Enabled = False
        End If

        If Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Modify And ModMasterCode > 0 And CreateF3MasterCode = GlobalConstant.MasterType.City Then
            cmdSave.Enabled = False
        ElseIf Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Add And CreateF3MasterCode = GlobalConstant.MasterType.City Then
            cmdSave.Enabled = False
        End If

        If Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Modify And ModMasterCode > 0 And CreateF3MasterCode = GlobalConstant.MasterType.State Then
            cmdSave.Enabled = False
        ElseIf Not NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Add And CreateF3MasterCode = GlobalConstant.MasterType.State Then
            cmdSave.Enabled = False
        End If

        If ModifyType = True And ModMasterCode = 0 Then
            Me.Close()
        End If

        ' Only an existing master is loaded; a new one starts with empty fields.
        If ModMasterCode > 0 Then
            If CreateF3MasterCode = GlobalConstant.MasterType.Country Then
                Dim UDT1 As GALRAZO.MasterConfig.udtCountryMaster
                UDT1 = GlobalConstant.C_MConfig.LoadCountryMaster(ModMasterCode)
                Me.txtName.TextBox1.Text = UDT1.Name
            End If
            If CreateF3MasterCode = GlobalConstant.MasterType.City Then
                Dim UDT1 As GALRAZO.MasterConfig.udtCityMaster
                UDT1 = GlobalConstant.C_MConfig.LoadCityMaster(ModMasterCode)
                Me.txtName.TextBox1.Text = UDT1.Name
            End If
            If CreateF3MasterCode = GlobalConstant.MasterType.State Then
                Dim UDT2 As GALRAZO.MasterConfig.udtStateMaster
                UDT2 = GlobalConstant.C_MConfig.LoadStateMaster(ModMasterCode)
                Me.txtName.TextBox1.Text = UDT2.Name
                ' The state code is shown zero-padded to two digits, e.g. 7 becomes "07".
                Me.StCode.TextBox1.Text = Format(UDT2.StateCode, "00")

            End If

            ' The audit line is shown only when both settings are on; it joins the first "added"
            ' checklist row (method 1) with the newest "modified" row (method 2, newest entrydate1
            ' first) inside parentheses.
            If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster And GlobalConstant.ConfGeneralVij.EnableDataCheckList Then
                Me.LblCheckListDetail.Visible = True
                Me.LblCheckListDetail.Text = "("
                Dim rstDescAdd As New ADODB.Recordset
                rstDescAdd.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                rstDescAdd = GlobalConstant.C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
                If rstDescAdd.RecordCount > 0 Then
                    Me.LblCheckListDetail.Text = Me.LblCheckListDetail.Text & "Added By - " & rstDescAdd.Fields("username").Value & "  " & rstDescAdd.Fields("entrydate").Value
                End If
                ' The text is only "(" unless an "Added By" part was appended, so the separator is
                ' added only after an add entry; with no add row, "(" has length 1 and the
                ' separator is skipped.
                If Len(Trim(Me.LblCheckListDetail.Text)) > 5 Then
                    Me.LblCheckListDetail.Text = Me.LblCheckListDetail.Text & "  ;  "
                End If
                rstDescAdd = GlobalConstant.C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
                If rstDescAdd.RecordCount > 0 Then
                    Me.LblCheckListDetail.Text = Me.LblCheckListDetail.Text & " Modify By - " & rstDescAdd.Fields("username").Value & "  " & rstDescAdd.Fields("entrydate").Value
                End If
                Me.LblCheckListDetail.Text = Me.LblCheckListDetail.Text & ")"
            Else
                Me.LblCheckListDetail.Visible = False
            End If
        End If

    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
        ' Set before the prompt, so it stays True even when the user cancels the quit.
        GlobalConstant.newF3Press = True

        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        Call frmMsgYesNo.ShowDialog(Me)
        Call frmMsgYesNo.Dispose()
        ' Only the untouched value 0 cancels, so any other answer from the dialog closes the form,
        ' unlike Escape, which closes only on 1.
        If CompInfo.YesNoClick = 0 Then
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            Call frmMsgOk.ShowDialog(Me)
            Call frmMsgOk.Dispose()
            Me.txtName.Focus()
            Exit Sub
        End If
        ' A positive code that differs from ModMasterCode means another master of this type
        ' already has the name; the validator is called to show the matching message, and nothing
        ' is saved.
        If GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, CreateF3MasterCode, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, CreateF3MasterCode, 0) Then
            Call txtName_Validated(sender, e)
            Exit Sub
        End If

        ' For Country, City and State, editing an existing master without the modify right shows a
        ' warning and nothing is saved; new masters skip these checks.
        If Not NewGlobalConstant.ConfUserControl.MasterDetails.Country_Modify And ModMasterCode > 0 And CreateF3MasterCode = GlobalConstant.MasterType.Country Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            Call frmMsgOk.ShowDialog(Me)
            Call frmMsgOk.Dispose()

        ElseIf Not NewGlobalConstant.ConfUserControl.MasterDetails.City_Modify And ModMasterCode > 0 And CreateF3MasterCode = GlobalConstant.MasterType.City Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            Call frmMsgOk.ShowDialog(Me)
            Call frmMsgOk.Dispose()

        ElseIf Not NewGlobalConstant.ConfUserControl.MasterDetails.State_Modify And ModMasterCode > 0 And CreateF3MasterCode = GlobalConstant.MasterType.State Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            Call frmMsgOk.ShowDialog(Me)
            Call frmMsgOk.Dispose()
        Else


            GlobalConstant.newF3Press = True
            ' Both buttons are disabled while saving, so a second click cannot start another save
            ' before this one ends.
            cmdSave.Enabled = False
            cmdQuit.Enabled = False

            Dim rstTempSt As GALRAZO.MasterConfig.udtStateMaster
            If CreateF3MasterCode = GlobalConstant.MasterType.State Then
                rstTempSt.MasterCode = ModMasterCode
                rstTempSt.Name = txtName.TextBox1.Text
                ' Val gives 0 for an empty or non-numeric box, so a blank state code is stored as
                ' 0.
                rstTempSt.StateCode = Val(StCode.TextBox1.Text)
                ' A result longer than 2 characters is taken to mean a state already uses this
                ' code; the state being modified may keep its own.
                If MasterStuctures.MasterStateCode2State(CompInfo.DatabaseFullPath, CInt(Val(StCode.TextBox1.Text))).Length > 2 And GlobalConstant.C_MS.MasterName2Code(MasterStuctures.MasterStateCode2State(CompInfo.DatabaseFullPath, CInt(Val(StCode.TextBox1.Text))), CreateF3MasterCode, 0) <> ModMasterCode Then

                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Master State Code Already Exists."
                    Call frmMsgOk.ShowDialog(Me)
                    Call frmMsgOk.Dispose()
                    StCode.Focus()
                End If

                ' The state record is saved under CompInfo.CurrentUser, with MasterCode 0 for a
                ' new state or the edited state's code.
                GlobalConstant.C_MConfig.SetStateMaster(rstTempSt, CompInfo.CurrentUser)
                GlobalConstant.Master_AltM = rstTempSt.Name
                ' In the Master_F3New case the saved name is handed back through
                ' GlobalConstant.Master_F3 and the form closes; otherwise the code falls through
                ' to the shared ending after the branches.
                If Master_F3New = True Then
                    GlobalConstant.Master_F3 = rstTempSt.Name
                    Master_F3New = False
                    Me.Close()
                    Exit Sub
                End If

            ElseIf CreateF3MasterCode = GlobalConstant.MasterType.Country Then
                Dim rstTemp As GALRAZO.MasterConfig.udtCountryMaster
                rstTemp.MasterCode = ModMasterCode
                rstTemp.Name = txtName.TextBox1.Text
                GlobalConstant.C_MConfig.SetCountryMaster(rstTemp, CompInfo.CurrentUser)
                GlobalConstant.Master_AltM = rstTemp.Name
                If Master_F3New = True Then
                    GlobalConstant.Master_F3 = rstTemp.Name
                    Master_F3New = False
                    Me.Close()
                    Exit Sub
                End If
            ElseIf CreateF3MasterCode = GlobalConstant.MasterType.City Then
                Dim rstTemp2 As GALRAZO.MasterConfig.udtCityMaster
                rstTemp2.MasterCode = ModMasterCode
                rstTemp2.Name = txtName.TextBox1.Text
                GlobalConstant.C_MConfig.SetCityMaster(rstTemp2, CompInfo.CurrentUser)
                GlobalConstant.Master_AltM = rstTemp2.Name
                If Master_F3New = True Then
                    GlobalConstant.Master_F3 = rstTemp2.Name
                    Master_F3New = False
                    Me.Close()
                    Exit Sub
                End If


            Else
                ' Only the Name of this structure is used afterwards; the record that is saved is
                ' mP.
                Dim rstTemp As MasterStuctures.udtMasterAccGrp
                rstTemp.MasterCode = ModMasterCode
                rstTemp.Name = txtName.TextBox1.Text
                Dim mP As GlobalConstant.MasterDetails
                mP.Code = ModMasterCode
                mP.Name = txtName.TextBox1.Text
                mP.V3 = Vchtype   ' the voucher type the import formats' list selects by
                ' Every master type other than Country, City and State is saved here, with
                ' CreateF3MasterCode telling SaveAllMaster which type it is.
                MasterStuctures.SaveAllMaster(mP, CreateF3MasterCode, CurrentUser)
                GlobalConstant.Master_AltM = rstTemp.Name
                If Master_F3New = True Then
                    GlobalConstant.Master_F3 = rstTemp.Name
                    Master_F3New = False
                    Me.Close()
                    Exit Sub
                End If
            End If
            GlobalConstant.newF3ListTextKeydown = True
            ' Editing an existing master closes the form after one save; creating a new one clears
            ' the fields, sets the state code to "00" and re-enables the buttons for the next
            ' entry.
            If ModMasterCode > 0 Then
                Me.Close()

            Else

                cmdSave.Enabled = True
                cmdQuit.Enabled = True
                txtName.TextBox1.Text = ""
                StCode.TextBox1.Text = Format(0, "00")
                txtName.Focus()

            End If


        End If
    End Sub


    Private Sub txtName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Load
        
    End Sub

    Private Sub KpBackScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.Load

    End Sub
    
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        ' Skipped while the Quit button is hovered or the form is closing, as set by the Quit
        ' mouse handlers and the Escape path.
        If Not CompInfo.bValidateTextBox Then Exit Sub
        ' A blank name is reported only when CompInfo.refreshTest is set; the duplicate check
        ' below still runs in either case.
        If Len(Trim(Me.txtName.TextBox1.Text)) = 0 And CompInfo.refreshTest Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            Call frmMsgOk.ShowDialog(Me)
            Call frmMsgOk.Dispose()
            Me.txtName.Focus()
        End If
        Dim ErrMsg As String
        If GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, CreateF3MasterCode, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, CreateF3MasterCode, 0) Then
            ' The deactivated status of the clashing master decides which of the two messages is
            ' shown.
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), CreateF3MasterCode, 0)) Then
                ErrMsg = "Master Name Already Exists as Deactivated Master."
            Else
                ErrMsg = "Master Name Already Exists."
            End If

            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ErrMsg
            Call frmMsgOk.ShowDialog(Me)
            Call frmMsgOk.Dispose()
            ' Focus goes back to the name box so the user corrects it before moving on.
            Me.txtName.Focus()
        End If
    End Sub

    Private Sub StCode_Validated(sender As Object, e As EventArgs) Handles StCode.Validated
        If Not CompInfo.bValidateTextBox Then Exit Sub
        ' A blank code is reported only when CompInfo.refreshTest is set; Val then turns the blank
        ' into 0 for the duplicate check below.
        If Len(Trim(Me.StCode.TextBox1.Text)) = 0 And CompInfo.refreshTest Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master State Code is Blank. "
            Call frmMsgOk.ShowDialog(Me)
            Call frmMsgOk.Dispose()
            Me.StCode.Focus()
        End If
        ' Uses the same test as cmdSave_Click: a looked-up state name longer than 2 characters
        ' whose master code is not ModMasterCode means another state already owns this code.
        If MasterStuctures.MasterStateCode2State(CompInfo.DatabaseFullPath, CInt(Val(StCode.TextBox1.Text))).Length > 2 And GlobalConstant.C_MS.MasterName2Code(MasterStuctures.MasterStateCode2State(CompInfo.DatabaseFullPath, CInt(Val(StCode.TextBox1.Text))), CreateF3MasterCode, 0) <> ModMasterCode Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master State Code Already Exists."
            Call frmMsgOk.ShowDialog(Me)
            Call frmMsgOk.Dispose()
            StCode.Focus()
        End If

    End Sub

    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        ' Opens the master code history report filtered to this master's code; the label can only
        ' be clicked when Load made it visible for an existing master.
        Dim MsReportNew As New frmReportLst
        MsReportNew.NewMasterType = "Mastercodehistory"
        MsReportNew.ReportFilters.Add(ModMasterCode)
        MsReportNew.ShowDialog(Me)
        MsReportNew.Dispose()
    End Sub

    Private Sub txtName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 in an empty name box fills it with the name of the Master1 row of type FormF6Staff
        ' that has the highest code; text already in the box is never overwritten.
        If e.KeyCode = Keys.F7 And Len(Trim(Me.txtName.TextBox1.Text)) = 0 Then
            Dim objClsEx As New ADODB.Recordset
            objClsEx.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            objClsEx = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & MasterType.FormF6Staff & " order by code desc ", 1)
            If objClsEx.RecordCount > 0 Then
                Me.txtName.TextBox1.Text = objClsEx.Fields("Name").Value
            End If
        End If
    End Sub
End Class
