' Edits one machine master record. On load, a nonzero ModMasterCode makes the form read that
' record through C_MConfig and fill the name, alias, location, purchase date and remark boxes; a
' zero code leaves the form blank for a new entry. Rights in ConfUserControl.MasterDetails decide
' which shortcut labels show and whether Save is enabled. Form-level key handling sends keys to
' quit, delete and save. Every dialog answer comes back through CompInfo.YesNoClick, which each
' caller resets to 0 before showing a dialog and reads afterwards.
Imports GALRAZO

Public Class frmMachine
    ''' <summary>
    ''' When True, a successful save of a new master puts its name in GlobalConstant.Master_F3,
    ''' clears this flag and closes the form instead of clearing it for another entry.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Zero means a new master is being created; a positive value is the code of the existing
    ''' master that Load fills in and that save, delete and the duplicate-name checks compare
    ''' against.
    ''' </summary>
    Public ModMasterCode As Integer = 0
    Public CreateF3MasterCode As Long
    ''' <summary>
    ''' Turning validation off while the pointer is over Quit lets txtName_Validated return at once,
    ''' so leaving the name box to click Quit does not raise the blank or duplicate-name messages
    ''' first.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(sender As Object, e As System.EventArgs) Handles cmdQuit.MouseEnter
        CompInfo.bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(sender As Object, e As System.EventArgs) Handles cmdQuit.MouseLeave
        CompInfo.bValidateTextBox = True
    End Sub

    Private Sub frmMachine_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The lookup key is the Boolean modifier state joined as text to the numeric key code.
        ' When either the Alt or the Control combination is registered, the back screen gets
        ' "True" plus the code and no other key action in this handler runs.
        If GlobalConstant.ShortcutUniverse(e.Alt & CInt(e.KeyCode)) Or GlobalConstant.ShortcutUniverse(e.Control & CInt(e.KeyCode)) Then
            Me.KpBackScreen1.ShortcutUniverse.Text = "True" & CInt(e.KeyCode)
        Else
            ' The raw key code is passed to the back screen unless focus is on a KPListBox or
            ' KPGridW control.
            If Me.ActiveControl.GetType.Name <> "KPListBox" And Me.ActiveControl.GetType.Name <> "KPGridW" Then
                Me.KpBackScreen1.ShortcutUniverse.Text = CInt(e.KeyCode)
            End If
            If e.KeyCode = Keys.Escape Then
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""
                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Quit"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                frmMsgYesNo.ShowDialog(Me)
                ' Disposing the default form instance after each use means the next reference to
                ' frmMsgYesNo builds a new dialog, so the image and text set before each
                ' ShowDialog start fresh.
                frmMsgYesNo.Dispose()
                ' Only an answer of 1 closes the form here; any other value leaves it open.
                If CompInfo.YesNoClick = 1 Then
                    Me.Close()
                End If
            ElseIf e.KeyCode = Keys.F1 And e.Alt = True Then
                frmMsgOk.MsgImg.Image = My.Resources.Question
                frmMsgOk.lblTitle.Text = "Alert !"
                frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf e.KeyCode = Keys.F8 Or (e.KeyCode = Keys.D And e.Alt) Then
                ' Code 1443 is turned away with the predefined-master message before any rights
                ' check or delete prompt.
                If ModMasterCode = 1443 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Warning ?"
                    frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                If ModMasterCode > 0 And ConfUserControl.MasterDetails.Machine_Delete = True Then
                    ' GetMasterExistInMaster returns a message when the master cannot be removed,
                    ' and a non-empty result shows that message and stops the delete. The call is
                    ' made a second time to get the text for the dialog.
                    If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Exit Sub
                    End If
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' Both 0 and 27 count as declining. Any other answer deletes the record and
                    ' closes the form.
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                        Exit Sub
                    Else
                        DeleteMaster(ModMasterCode, 0)
                        Me.Close()
                    End If
                End If
            ElseIf e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
                If cmdSave.Enabled = False Then
                    Exit Sub
                Else
                    cmdSave_Click(sender, e)
                End If
            End If
        End If

    End Sub

    Private Sub frmMachine_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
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

        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' Without Add rights, Save is disabled for a new master; an existing master that may be
        ' modified keeps it.
        If ConfUserControl.MasterDetails.Machine_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.Machine_Add = False And ModMasterCode = 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        KpBackScreen1.lbl_Short4.Visible = False
        ' Delete is offered only when both Delete and Modify rights are granted and a master is
        ' loaded.
        If ConfUserControl.MasterDetails.Machine_Delete = True And ConfUserControl.MasterDetails.Machine_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If

        If ConfUserControl.MasterDetails.Machine_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        Dim Ud As MasterConfig.udtMasterMachine

        If ModMasterCode > 0 Then
            ' The location is stored as a master code and turned back into a name for display.
            ' Save does the reverse conversion.
            Ud = C_MConfig.LoadMachineMaster(ModMasterCode)
            Me.txtName.TextBox1.Text = Ud.Name
            Me.txtAlias.TextBox1.Text = Ud.AliasName
            Me.txtUnderMC.TextBox1.Text = C_MS.MasterCode2Name(Ud.Location)
            Me.txtDate.TextBox1.Text = Ud.PurchaseDate
            Me.txtRemark.TextBox1.Text = Ud.Remarks
        End If
    End Sub

    Private Sub cmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
        GlobalConstant.newF3Press = True
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Then Exit Sub
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' The checks run in a fixed order: blank name, name in use, alias in use, alias equal to
        ' name, blank location. The first one that fails shows its message, puts focus on the
        ' field involved and stops the save.
        If Len(Trim(Me.txtName.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtName.Focus()
            Me.cmdSave.Enabled = True
            Exit Sub
        ElseIf C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 211, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 211, 0) Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.cmdSave.Enabled = True
            Me.txtName.Focus()
            Exit Sub
        ElseIf Me.txtAlias.TextBox1.Text <> "" And C_MS.MasterName2Code(Me.txtAlias.TextBox1.Text.Replace("'", "''"), 211, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(Me.txtAlias.TextBox1.Text.Replace("'", "''"), 211, 0) Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Alias Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.cmdSave.Enabled = True
            Me.txtAlias.Focus()
            Exit Sub
        ElseIf Me.txtAlias.TextBox1.Text = Me.txtName.TextBox1.Text And Me.txtAlias.TextBox1.Text <> "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.cmdSave.Enabled = True
            Me.txtAlias.Focus()
            Exit Sub
        ElseIf Len(Trim(Me.txtUnderMC.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Location Can not be Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.cmdSave.Enabled = True
            Me.txtUnderMC.Focus()
            Exit Sub
        End If

        GlobalConstant.newF3Press = True
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Declining leaves the form open for editing with Save enabled.
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
            Me.txtName.Focus()
            Me.cmdSave.Enabled = True
            Exit Sub
        End If

        ' Save and Quit stay disabled while the record is written. They are enabled again only on
        ' the path that keeps the form open.
        Me.cmdSave.Enabled = False
        Me.cmdQuit.Enabled = False

        Dim Ud As MasterConfig.udtMasterMachine = Nothing

        Ud.MasterCode = ModMasterCode
        Ud.Name = Me.txtName.TextBox1.Text
        Ud.AliasName = Me.txtAlias.TextBox1.Text
        ' Unlike the name checks, the location name is resolved with type code 11.
        Ud.Location = C_MS.MasterName2Code(Me.txtUnderMC.TextBox1.Text, 11, 0)
        Ud.PurchaseDate = Me.txtDate.TextBox1.Text
        Ud.Remarks = Me.txtRemark.TextBox1.Text
        ' A MasterCode of 0 in Ud comes from a new entry, and the edit code from an existing one.
        C_MConfig.SetMachineMaster(Ud, CompInfo.CurrentUser)
        Master_AltM = Ud.Name
        newF3ListTextKeydown = True

        ' An edited master always closes the form. A new one closes only when Master_F3New is set;
        ' otherwise the name, alias and remark boxes are cleared for the next entry while location
        ' and purchase date keep their values.
        If ModMasterCode > 0 Then
            Me.Close()
        ElseIf Master_F3New Then
            GlobalConstant.Master_F3 = Ud.Name
            Master_F3New = False
            Me.Close()
        Else
            Me.cmdSave.Enabled = True
            Me.cmdQuit.Enabled = True
            Me.txtName.TextBox1.Text = ""
            Me.txtAlias.TextBox1.Text = ""
            Me.txtRemark.TextBox1.Text = ""
            Me.txtName.Focus()
        End If

    End Sub

    Private Sub txtName_Validated(sender As Object, e As System.EventArgs) Handles txtName.Validated

        Dim MsgStr As String
        ' After the bValidateTextBox check, the three checks below run independently, so one
        ' change of focus can show more than one message.
        If CompInfo.bValidateTextBox = False Then Exit Sub
        ' The blank-name message appears only when CompInfo.refreshTest is also True.
        If Len(Trim(Me.txtName.TextBox1.Text)) = 0 And CompInfo.refreshTest = True Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtName.Focus()
        End If
        If C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 211, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 211, 0) Then
            ' The same code lookup, with quotes doubled, decides between the deactivated-master
            ' wording and the plain already-exists wording.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(Me.txtName.TextBox1.Text.Replace("'", "''"), 211, 0)) = True Then
                MsgStr = "Master Name Already Exists as Deactivated Master."
            Else
                MsgStr = "Master Name Already Exists."
            End If
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = MsgStr
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtName.Focus()
        End If
        If Me.txtAlias.TextBox1.Text = Me.txtName.TextBox1.Text And Len(Me.txtName.TextBox1.Text) > 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtName.Focus()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Unlike txtName_Validated, this handler does not read CompInfo.bValidateTextBox, so its
    ''' checks still run when the pointer is over Quit.
    ''' </summary>
    Private Sub txtAlias_Validated(sender As Object, e As System.EventArgs) Handles txtAlias.Validated
        Dim MsgStr As String
        If Me.txtAlias.TextBox1.Text <> "" Then
            If C_MS.MasterName2Code(Me.txtAlias.TextBox1.Text, 211, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(Me.txtAlias.TextBox1.Text, 211, 0) Then
                If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(Me.txtAlias.TextBox1.Text.Replace("'", "''"), 211, 0)) = True Then
                    MsgStr = "Master Alias Already Exists as Deactivated Master."
                Else
                    MsgStr = "Master Alias Already Exists."
                End If
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = MsgStr
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Me.txtAlias.Focus()
            End If
        End If
        If Me.txtAlias.TextBox1.Text = Me.txtName.TextBox1.Text And Me.txtAlias.TextBox1.Text <> "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtAlias.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub txtName_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 in an empty name box fills it with the name of the type-211 row in Master1 that has
        ' the highest code. With no such row, the box stays empty.
        If e.KeyCode = Keys.F7 And Len(Trim(Me.txtName.TextBox1.Text)) = 0 Then
            Dim rs As New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 211 & " order by code desc ", 1)
            If rs.RecordCount > 0 Then
                Me.txtName.TextBox1.Text = rs.Fields("Name").Value
            End If
            rs.Close()
        End If
    End Sub
End Class
