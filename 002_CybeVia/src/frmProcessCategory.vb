' Adds or edits one process-category master record. Load fills the fields from the stored record
' when ModMasterCode is non-zero, and cmdSave_Click validates the fields and writes them through
' C_MConfig.SetProcessCategoryMaster. The form's KeyDown handler routes Esc, Alt+F1, F8/Alt+D and
' F2/Alt+S to quit, help, delete and save. Callers set ModMasterCode (0 for a new record) and
' Master_F3New before the form loads, because Load reads ModMasterCode only once. Results go back
' through shared globals: Master_AltM and Master_F3 receive the saved name, and YesNoClick carries
' the answer from the yes/no dialog.
Imports ADODB
Imports GALRAZO
Public Class frmProcessCategory
    'For F3 New
    Public Master_F3New As Boolean

    ''' <summary>
    ''' Code of the record being edited, or 0 for a new one; it drives the shortcut labels and
    ''' permissions in Load, delete in KeyDown, and the self-match exclusion in the duplicate-name
    ''' checks.
    ''' </summary>
    Public ModMasterCode As Integer = 0
    Public CreateF3MasterCode As Int64

    Private Sub cmdQuit_MouseEnter(sender As Object, e As EventArgs) Handles cmdQuit.MouseEnter
        ' Clearing the shared flag while the pointer is over Quit makes txtName_Validated return
        ' early, so leaving the name box to click Quit raises no blank or duplicate message.
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(sender As Object, e As EventArgs) Handles cmdQuit.MouseLeave
        ' Restoring the flag when the pointer leaves Quit turns name validation back on for normal
        ' focus changes.
        bValidateTextBox = True
    End Sub
    Private Sub frmProcessCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' When an Alt or Ctrl combination is flagged by the shortcut lookup, the key is only
        ' passed to the back screen with a "True" prefix, and none of this form's shortcuts run;
        ' for example, Alt+S is looked up as "True83".
        If GlobalConstant.ShortcutUniverse(CStr(e.Alt) & CStr(CInt(e.KeyCode))) Or _
       GlobalConstant.ShortcutUniverse(CStr(e.Control) & CStr(CInt(e.KeyCode))) Then
            KpBackScreen1.ShortcutUniverse.Text = "True" & CStr(CInt(e.KeyCode))
        Else
            ' Plain key codes are forwarded to the back screen unless a list box or grid control
            ' has focus.
            If Me.ActiveControl.GetType().Name <> "KPListBox" And Me.ActiveControl.GetType().Name <> "KPGridW" Then
                KpBackScreen1.ShortcutUniverse.Text = CStr(CInt(e.KeyCode))
            End If

            If e.KeyCode = Keys.Escape Then
                ' Both returned names are cleared before the question is asked, so they stay empty
                ' even if the user then declines to quit.
                Master_F3 = ""
                Master_AltM = ""
                YesNoClick = 0
                ' The dialog sets YesNoClick, and only 1 closes the form; disposing the default
                ' instance after each ShowDialog means the next use gets a fresh dialog.
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Quit"
                frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 1 Then
                    Me.Close()
                End If
            ElseIf e.KeyCode = Keys.F1 And e.Alt Then
                frmMsgOk.MsgImg.Image = My.Resources.Question
                frmMsgOk.lblTitle.Text = "Alert !"
                frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf e.KeyCode = Keys.F8 Or (e.KeyCode = Keys.D And e.Alt) Then
                ' Code 1443 is refused with the predefined-master message before any permission
                ' check is made.
                If ModMasterCode = 1443 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Warning ?"
                    frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                ElseIf ModMasterCode > 0 And ConfUserControl.MasterDetails.ProcessCategory_Delete = True Then
                    ' A non-blank text from GetMasterExistInMaster is shown as the reason the
                    ' record cannot be deleted; the function is called once to test and again to
                    ' get the message.
                    If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.delete
                        frmMsgOk.lblTitle.Text = "Delete Master ?"
                        frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Exit Sub
                    Else
                        'For Delete Master Message
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.delete
                        frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                        frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' 0 or 27 abandon the delete; any other answer deletes the record and
                        ' closes the form.
                        If YesNoClick = 0 Or YesNoClick = 27 Then
                            Exit Sub
                        Else
                            DeleteMaster(ModMasterCode, 0)
                            Me.Close()
                        End If
                    End If
                End If
            ElseIf e.KeyCode = Keys.S And e.Alt Or e.KeyCode = System.Windows.Forms.Keys.F2 Then
                ' Shortcut saves are ignored while Save is disabled, so the permission checks made
                ' in Load also apply to the keyboard.
                If Not cmdSave.Enabled Then Exit Sub
                cmdSave_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub frmProcessCategory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form spans the full screen width, sits 22 pixels down, and is 112 pixels shorter
        ' than the screen.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(200, Byte), Integer))
        KpBackScreen1.BottomGrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(200, Byte), Integer))
        KpBackScreen1.LeftGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        KpBackScreen1.BackGroundScreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(250, Byte), Integer))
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
        ' Save is disabled when editing without the modify right, or when adding without the add
        ' right; for example, ModMasterCode = 0 with Add = False takes the second branch.
        If ConfUserControl.MasterDetails.ProcessCategory_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.ProcessCategory_Add = False And ModMasterCode = 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        ' This overrides the earlier settings of the delete label: it shows only when the user has
        ' both the delete and modify rights and an existing record is open.
        KpBackScreen1.lbl_Short4.Visible = False
        If ConfUserControl.MasterDetails.ProcessCategory_Delete = True And ConfUserControl.MasterDetails.ProcessCategory_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If
        If ConfUserControl.MasterDetails.ProcessCategory_List = False Then KpBackScreen1.lbl_Short7.Visible = False
        If ModMasterCode > 0 Then
            ' The stored PrimaryYN flag is shown as Yes/No text, and the UnderCategory code is
            ' shown as its master name.
            Dim C_Mist As New MasterConfig.udtMasterProcessCategory
            C_Mist = GlobalConstant.C_MConfig.LoadProcessCategory(ModMasterCode)
            Me.txtName.TextBox1.Text = C_Mist.Name
            Me.txtAlias.TextBox1.Text = C_Mist.AliasName
            Me.txtPrimary.TextBox1.Text = MasterTrueFalse2YesNo(C_Mist.PrimaryYN)
            Me.txtUnderGrp.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(C_Mist.UnderCategory)

        End If
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Unlike Esc, this path also sets newF3Press, and any answer other than 0 closes the form.
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
        GlobalConstant.newF3Press = True
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then Exit Sub
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim c_Mist As New MasterConfig.udtMasterProcessCategory
        ' The checks run in order, and the first one that fails shows its message, refocuses the
        ' field and exits: blank name, name held by another record, alias held by another record,
        ' then alias equal to name. Comparing with ModMasterCode lets an edited record keep its
        ' own name; for example, when editing code 50, a lookup that returns 50 is not an error.
        If (Len(Trim(txtName.TextBox1.Text)) = 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        ElseIf GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, 207, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, 207, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtName.Focus()
            Exit Sub
        ElseIf txtAlias.TextBox1.Text <> "" And GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 207, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 207, 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Alias Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
            Exit Sub
        ElseIf txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
            Exit Sub
        Else
            newF3Press = True
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Save ?"
            frmMsgYesNo.lblMsg.Text = "Save this Master ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' 0 or 27 cancel the save and return focus to the name box.
            If YesNoClick = 0 Or YesNoClick = 27 Then
                txtName.Focus()
                cmdSave.Enabled = True
                Exit Sub
            Else

                ' Both buttons stay disabled while the record is written, so no second save or
                ' quit can start midway.
                cmdSave.Enabled = False
                cmdQuit.Enabled = False
                c_Mist.MasterCode = ModMasterCode
                c_Mist.Name = txtName.TextBox1.Text
                c_Mist.AliasName = txtAlias.TextBox1.Text
                c_Mist.PrimaryYN = MasterYesNo2TrueFalse(txtPrimary.TextBox1.Text)
                ' A parent category is stored only when the Under box is visible and Primary reads
                ' "N"; the typed name is turned back into a code with the same type-207 lookup,
                ' and otherwise 0 is stored.
                If txtUnderGrp.Visible = True And txtPrimary.TextBox1.Text = "N" Then
                    c_Mist.UnderCategory = GlobalConstant.C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 207, 0)
                Else
                    c_Mist.UnderCategory = 0
                End If
                GlobalConstant.C_MConfig.SetProcessCategoryMaster(c_Mist, CurrentUser)
                ' The saved name and newF3ListTextKeydown are left in shared globals for the
                ' screen that opened this form.
                Master_AltM = c_Mist.Name
                newF3ListTextKeydown = True
                ' After saving, an edit closes the form, and a new entry from F3 returns its name
                ' and closes. Otherwise only the name and alias are cleared, so the next entry
                ' keeps the previous Primary and Under values.
                If ModMasterCode > 0 Then Me.Close() : Exit Sub
                If Master_F3New Then
                    Master_F3 = c_Mist.Name
                    Master_F3New = False
                    Me.Close()
                Else
                    cmdSave.Enabled = True
                    cmdQuit.Enabled = True
                    txtName.TextBox1.Text = ""
                    txtAlias.TextBox1.Text = ""
                    txtName.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        ' The flag is False while the pointer is over Quit, which skips every check below.
        If bValidateTextBox = False Then
            Exit Sub
        End If

        ' A blank name is reported only when refreshTest is True, and the checks after this one
        ' still run.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()

        End If

        ' The message tells apart a name held by a deactivated record from one held by an active
        ' record, using IsMasterDeactivate.
        If GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, 207, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text, 207, 0) Then
            Dim strError As String
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 207, 0)) = True Then
                strError = "Master Name Already Exists as Deactivated Master."
            Else
                strError = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = strError
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' Name and alias may not match unless both are empty.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If


    End Sub

    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        ' This handler does not read bValidateTextBox, so alias checks still run when focus moves
        ' to Quit.
        If txtAlias.TextBox1.Text <> "" And GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text, 207, 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text, 207, 0) Then
            Dim strError As String
            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 207, 0)) = True Then
                strError = "Master Alias Already Exists as Deactivated Master."
            Else
                strError = "Master Alias Already Exists."
            End If

            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = strError
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
    End Sub


    ''' <summary>
    ''' The Under category box is shown only when Primary holds exactly "N"; any other text hides
    ''' it, and then Save stores 0 for the parent.
    ''' </summary>
    Private Sub txtPrimary_Text_Change(sender As Object, e As EventArgs) Handles txtPrimary.Text_Change
        If txtPrimary.TextBox1.Text = "N" Then
            lblUdrGrp.Enabled = True
            txtUnderGrp.Visible = True
        Else
            lblUdrGrp.Enabled = False
            txtUnderGrp.Visible = False
        End If
    End Sub

    Private Sub txtName_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 in an empty name box copies the name of the type-207 record with the highest code in
        ' Master1; if there is no such row, the box stays empty.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim rsadd As New Recordset
            rsadd.CursorLocation = CursorLocationEnum.adUseClient
            rsadd = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 207 & " order by code desc ", 1)
            If rsadd.RecordCount > 0 Then
                txtName.TextBox1.Text = rsadd.Fields("Name").Value
            End If
            rsadd.Close()

        End If
    End Sub

End Class
