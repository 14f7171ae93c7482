' Maintains one item category master record, which has a name, an under-group and a choice among
' three category entries, and lets the user add, modify, duplicate, paste, delete or list such
' records. Key presses in frmItemCategory_KeyDown and clicks on the shortcut strip
' (KpBackScreen1.ShortCutId) both dispatch to the same save, delete, copy, paste and list actions.
' ModMasterCode is the shared state: zero means add mode, and a positive value is the record that
' ModifyMaster_Load has put into the fields. Callers must set ModMasterCode, Master_Duplicate or
' Master_F3New before showing the form, because Load reads them. Results reach caller forms
' through the global names Master_F3 and Master_AltM, and copy and paste share the global
' CopiedMaster code.
Imports GALRAZO.MasterConfig
Imports GALRAZO
Public Class frmItemCategory
    ''' <summary>
    ''' Set by a caller that opens this form to create a master inline. After a successful save, the
    ''' new name is written into Master_F3 and the form closes so the caller can pick the name up.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Code of the record being edited, with zero meaning add mode. Save, delete, navigation and
    ''' the duplicate-name check all read it, and paste and duplicate change it for a short time.
    ''' </summary>
    Public ModMasterCode As Integer = New Integer
    Public tmpMasterType As Integer = New Integer
    ''' <summary>
    ''' Set on a fresh instance by the F12 duplicate path. Load first shows the source record's
    ''' values and then clears ModMasterCode, so the next save creates a new record.
    ''' </summary>
    Public Master_Duplicate As Boolean
    ''' <summary>
    ''' Steps back one record: LoadPrvMasterCode returns the previous name, and that name is turned
    ''' into a code with master type 121. Does nothing in add mode, when ModMasterCode is zero.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        Dim LastCode As Long
        If ModMasterCode = 0 Then
            Exit Sub
        Else
            ' The current code is kept so it can be restored if the lookup finds no earlier
            ' record.
            LastCode = ModMasterCode
            ' Single quotes are doubled, as is done for names placed inside quoted SQL text.
            ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), 121, 0)
            ' A zero result means there is no previous record, so the old code is restored and the
            ' fields are left unchanged.
            If ModMasterCode = 0 Then
                ModMasterCode = LastCode
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Previous Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else
                If ModMasterCode = 0 Then ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), 121, 0)
                ModifyMaster_Load()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the fields from the record at ModMasterCode. The under-group is stored as a code and
    ''' turned back into a name. The category is stored as a list index from 0 to 2, so Load must
    ''' add the three list entries before this runs.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim udtMasterVouchers As udtMasterItemCategory = C_MConfig.LoadItmCateMaster(ModMasterCode)
        txtName.TextBox1.Text = udtMasterVouchers.Name
        txtUnderGrp.TextBox1.Text = C_MS.MasterCode2Name(udtMasterVouchers.UnderGrp)
        ' The stored index selects the list item, and the text box then copies that item's text.
        txtCategory.ListBox1.SelectedIndex = udtMasterVouchers.SelectCatagory
        txtCategory.TextBox1.Text = txtCategory.ListBox1.Text

        ' The audit label is built only when both config flags are on; otherwise it is hidden.
        If ConfGeneralVij.EnableUserDetailVchMaster And ConfGeneralVij.EnableDataCheckList Then
            LblCheckListDetail.Visible = True

            ' The label text takes the form "(Added By - user date  ;   Modify By - user date)",
            ' with each part present only when its query returns rows.
            LblCheckListDetail.Text = "("
            Dim RS As New ADODB.Recordset
            RS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Rows with method 1 feed the "Added By" part. The client-side cursor gives a usable
            ' RecordCount.
            RS = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            If RS.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & RS.Fields("username").Value & "  " & RS.Fields("entrydate").Value
            End If
            ' With no "Added By" row, the label holds only "(", whose trimmed length of 1 is not
            ' above 5, so the separator is added only after an "Added By" part.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            End If
            ' Only the newest method-2 row, ordered by entrydate1 descending, feeds the "Modify
            ' By" part.
            RS = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If RS.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & RS.Fields("username").Value & "  " & RS.Fields("entrydate").Value
            End If

            ' When neither query returns rows, the label shows "()".
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Steps forward one record, mirroring PageUp_MasterPrv. Here the end is detected when the
    ''' next-name lookup returns the same code as before, not when it returns zero.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        Dim LastCode As Long
        If ModMasterCode = 0 Then
            Exit Sub
        Else
            LastCode = ModMasterCode
            ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtName.TextBox1.Text, "Item").Replace("'", "''"), 121, 0)
            If LastCode = ModMasterCode Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Next Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else
                ModifyMaster_Load()
            End If
        End If
    End Sub
    ''' <summary>
    ''' While the pointer is over Quit, txtName_Validated skips its checks, so leaving the name box
    ''' to click Quit does not raise blank-name or duplicate-name messages.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(sender As Object, e As EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub
    ''' <summary>
    ''' Validation is restored once the pointer leaves Quit.
    ''' </summary>
    Private Sub cmdQuit_MouseLeave(sender As Object, e As EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub
    ''' <summary>
    ''' Handles clicks on the shortcut labels by comparing the label text exactly with the texts set
    ''' in Load. Renaming a label in Load therefore breaks the matching branch here. Load hides the
    ''' labels for actions the user has no rights to.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(sender As Object, e As EventArgs) Handles KpBackScreen1.ShortCutId
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            Close()
        ElseIf sender.text = "F2/Alt S - Save" Then
            ' Saving goes through cmdSave_Click, which repeats the modify-permission check.
            cmdSave_Click(sender, e)
        ElseIf sender.text = "Alt C - Copy" Then

        ElseIf sender.text = "Alt V - Paste" Then
            ' A CopiedMaster value of zero means nothing has been copied yet.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

            ElseIf CopiedMaster > 0 Then
                ' YesNoClick is reset before the dialog, which sets it. A value of 0 or 27 is
                ' treated as declining.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' Paste loads the copied record's values into the fields and then resets
                ' ModMasterCode to zero. A later save therefore creates a new record and does not
                ' overwrite the copied one.
                ModMasterCode = CInt(CopiedMaster)
                ModifyMaster_Load()
                ModMasterCode = 0
            End If
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' YesNoClick is preset to 1 and the buttons are relabelled, so afterwards 0 selects
            ' the Duplicate path and 1 the Copy path.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then
                ' Duplicate opens a new instance of this form with the current code and
                ' Master_Duplicate set. That instance's Load shows the values and then switches
                ' itself to add mode.
                Dim frmAddMaster As New frmItemCategory
                CopiedMaster = ModMasterCode
                frmAddMaster.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                frmAddMaster.ModMasterCode = ModMasterCode
                frmAddMaster.Master_Duplicate = True
                frmAddMaster.ShowDialog(Me)
                frmAddMaster.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = ModMasterCode
                Exit Sub
            End If
        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then
            ' Codes below 1390 are refused, and the message calls them predefined masters.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            Else
                ' Any non-blank text from GetMasterExistInMaster blocks the deletion and is shown
                ' as the message.
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Voucher ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' The form closes after deletion because ModMasterCode no longer refers to a
                ' record.
                DeleteMaster(ModMasterCode, 0)
                Close()
            End If
        ElseIf sender.text = "F11 - Show List" Then
            ' Master type 103 is also the type used for this master's name lookups in
            ' txtName_Validated and the F7 query.
            frmMasterList.NewMasterType = 103
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Main key dispatcher. Alt and Control combinations are first offered to ShortcutUniverse as a
    ''' string of the modifier flag followed by the numeric key code, for example "True65" for
    ''' Alt+A. Almost every action first tests cmdQuit.Enabled, which cmdSave_Click turns off while
    ''' a save is running, so those keys are ignored during a save.
    ''' </summary>
    Private Sub frmItemCategory_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If ShortcutUniverse(e.Alt & e.KeyCode) Or ShortcutUniverse(e.Control & e.KeyCode) Then
            If cmdQuit.Enabled = False Then Exit Sub
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
        Else
            ' Plain keys are forwarded to the strip unless focus is in a KPListBox or KPGridW
            ' control.
            If Me.ActiveControl.GetType().Name <> "KPListBox" And Me.ActiveControl.GetType().Name <> "KPGridW" Then
                If cmdQuit.Enabled = False Then Exit Sub
                KpBackScreen1.ShortcutUniverse.Text = e.KeyCode
            End If
            If e.KeyCode = Keys.V And e.Alt Then
                If cmdQuit.Enabled = False Then Exit Sub
                If CopiedMaster = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "No Master Available !"
                    frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                ElseIf CopiedMaster > 0 Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                    frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    ModMasterCode = CInt(CopiedMaster)
                    ModifyMaster_Load()
                    ModMasterCode = 0
                End If
            Else
                ' F11 opens the master list for type 103, the same action as the "F11 - Show List"
                ' label.
                If e.KeyCode = Keys.F11 And Not e.Alt Then
                    If cmdQuit.Enabled = False Then Exit Sub
                    frmMasterList.NewMasterType = 103
                    frmMasterList.ShowDialog(Me)
                    frmMasterList.Dispose()
                End If
                If e.KeyCode = Keys.F1 And e.Alt Then
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "Alert !"
                    frmMsgOk.lblMsg.Text = "Help file Coming Soon."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                Else
                    ' F12 runs the same copy-or-duplicate choice as the strip label, including the
                    ' preset YesNoClick of 1.
                    If e.KeyCode = Keys.F12 And Not e.Alt Then
                        If cmdQuit.Enabled = False Then Exit Sub
                        YesNoClick = 1
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.smile
                        frmMsgYesNo.lblTitle.Text = "Alert"
                        frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
                        frmMsgYesNo.cmdOk.Text = "Copy"
                        frmMsgYesNo.cmdCancel.Text = "Duplicate"
                        frmMsgYesNo.ShowDialog()
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            Dim frmAddMaster As New frmItemCategory
                            CopiedMaster = ModMasterCode
                            frmAddMaster.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                            frmAddMaster.ModMasterCode = ModMasterCode
                            frmAddMaster.Master_Duplicate = True
                            frmAddMaster.ShowDialog(Me)
                            frmAddMaster.Dispose()
                        ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.smile
                            frmMsgOk.lblTitle.Text = "Master Copied !"
                            frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            CopiedMaster = ModMasterCode
                            Exit Sub
                        End If
                    End If
                    ' And binds tighter than Or, so this matches Alt+D or F8 alone; D without Alt
                    ' does not match. Both delete and modify rights are needed, which matches the
                    ' label visibility set in Load.
                    If (e.KeyCode = Keys.D And e.Alt Or e.KeyCode = Keys.F8) And ModMasterCode > 0 _
                        And ConfUserControl.MasterDetails.ItemCategory_Delete = True _
                        And ConfUserControl.MasterDetails.ItemCategory_Modify = True Then
                        If cmdQuit.Enabled = False Then Exit Sub
                        ' The same predefined-code limit and reference check apply here as in
                        ' ShortCutId.
                        If ModMasterCode < 1390 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.delete
                            frmMsgOk.lblTitle.Text = "Delete Master ?"
                            frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                        Else
                            If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                                frmMsgOk.MsgImg.Image = My.Resources.delete
                                frmMsgOk.lblTitle.Text = "Delete Master ?"
                                frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                Exit Sub
                            ElseIf ModMasterCode > 0 Then
                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                                DeleteMaster(ModMasterCode, 0)
                                Close()
                            End If
                        End If
                    End If
                    ' Master_F3 and Master_AltM are cleared first, so a caller waiting for a name
                    ' sees a blank value if the user quits. Here a YesNoClick of 1 confirms.
                    If e.KeyCode = Keys.Escape Then
                        If cmdQuit.Enabled = False Then Exit Sub
                        Master_F3 = ""
                        Master_AltM = ""
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Quit"
                        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 1 Then Me.Close()
                    Else
                        ' Key save requires an enabled Save button, the modify right when a record
                        ' is loaded, and the add right in every mode. Only then does it call
                        ' cmdSave_Click.
                        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
                            If cmdSave.Enabled = False Then Exit Sub
                            If Not ConfUserControl.MasterDetails.ItemCategory_Modify And ModMasterCode > 0 Then
                                YesNoClick = 0
                                frmMsgOk.MsgImg.Image = My.Resources.cry
                                frmMsgOk.lblTitle.Text = "Warning"
                                frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                Exit Sub
                            End If
                            If Not ConfUserControl.MasterDetails.ItemCategory_Add Then Exit Sub
                            Call cmdSave_Click(sender, e)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sizes the form from the screen, fills the category list, sets the shortcut labels and their
    ''' visibility from the user's rights, and then loads or duplicates a record. The list must be
    ''' filled before ModifyMaster_Load sets SelectedIndex.
    ''' </summary>
    Private Sub frmItemCategory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = "Add Item Category Master"
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' The list order sets the stored SelectCatagory values: 0, 1 and 2.
        txtCategory.ListBox1.Items.Add("Category1")
        txtCategory.ListBox1.Items.Add("Category2")
        txtCategory.ListBox1.Items.Add("Both")
        txtCategory.TextBox1.Text = "Category1"
        txtCategory.ListBox1.SelectedIndex = 0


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
        ' Save is disabled when editing without the modify right, and in every mode without the
        ' add right.
        If Not ConfUserControl.MasterDetails.ItemCategory_Modify And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        If Not ConfUserControl.MasterDetails.ItemCategory_Add Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        KpBackScreen1.lbl_Short4.Visible = False
        ' The delete shortcut is shown only with both delete and modify rights and a loaded
        ' record. This line decides the label's final visibility.
        If ConfUserControl.MasterDetails.ItemCategory_Delete = True And ConfUserControl.MasterDetails.ItemCategory_Modify And ModMasterCode > 0 Then KpBackScreen1.lbl_Short4.Visible = True
        If ConfUserControl.MasterDetails.ItemCategory_List = False Then KpBackScreen1.lbl_Short7.Visible = False
        ' A positive code set by the caller puts the form in modify mode and loads that record.
        If ModMasterCode > 0 Then
            KpBackScreen1.lblTitle.Text = "Modify Item Category Master"
            ModifyMaster_Load()
        End If
        ' For a duplicate, the fields were filled just above from the caller's code. Clearing
        ' ModMasterCode makes the save create a new record. The name has to change because
        ' txtName_Validated rejects a name that resolves to another code.
        If Master_Duplicate = True Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of " & "'" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Any YesNoClick value other than 0 closes the form. Clearing the globals first ensures a
    ''' caller never receives a stale name.
    ''' </summary>
    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Master_F3 = ""
        Master_AltM = ""
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then
        Else
            Close()
        End If
    End Sub
    ''' <summary>
    ''' Checks rights and a non-blank name, then packs the fields into udtMasterItemCategory and
    ''' writes it with SetItemCategoryMaster under CurrentUser. In add mode, without Master_F3New,
    ''' the form stays open with the name cleared, ready for the next entry.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If Not ConfUserControl.MasterDetails.ItemCategory_Modify And ModMasterCode > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        Dim udtMasterCategory As udtMasterItemCategory
        ' A blank name only shows a message and refocuses, leaving both buttons enabled.
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
        Else
            ' Save and Quit are disabled during the write, and the key handler ignores keys while
            ' Quit is disabled.
            cmdSave.Enabled = False
            cmdQuit.Enabled = False
            ' ModMasterCode is passed as the record code, so zero means a new record and a
            ' positive value means an update to that record.
            udtMasterCategory.MasterCode = ModMasterCode
            udtMasterCategory.Name = txtName.TextBox1.Text
            udtMasterCategory.SelectCatagory = txtCategory.ListBox1.SelectedIndex
            If txtUnderGrp.Enabled = True Then
                ' The under-group name is turned into a code with master type 102, the type also
                ' used for the group form's code below.
                udtMasterCategory.UnderGrp = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 102, 0)
            Else : udtMasterCategory.UnderGrp = 0
            End If

            udtMasterCategory.UnderGrp = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 102, 0)
            ' The name field is cleared here; udtMasterCategory already holds the name for the
            ' write.
            txtName.TextBox1.Text = ""
            txtName.Focus()

            ' Code to write the master
            C_MConfig.SetItemCategoryMaster(udtMasterCategory, CurrentUser)
            ' After Writing the master updating the variables
            If ModMasterCode > 0 Then
                Master_AltM = udtMasterCategory.Name
                Close()
            End If
            ' In inline-create mode, the name is returned through Master_F3 and the flag is reset.
            ' DoEvents processes pending messages before the form closes.
            If Master_F3New Then
                Master_F3 = udtMasterCategory.Name
                Master_F3New = False
                Application.DoEvents()
                Close()
            End If
            ' Buttons are re-enabled only for the add-mode case, where the form stays open.
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' F3 or Alt+C creates a group inline, and Alt+M or Ctrl+M edits the group currently named. In
    ''' both cases, a group saved on frmItemCategoryGrp returns its name through a global that this
    ''' form then copies into the under-group field.
    ''' </summary>
    Private Sub txtUnderGrp_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUnderGrp.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If Not ConfUserControl.MasterDetails.ItemCategoryGroup_Add Then Exit Sub
            frmItemCategoryGrp.KpBackScreen1.lblTitle.Text = "Item Category Group Master - Add"
            frmItemCategoryGrp.Master_F3New = True
            ' Master_F3 is cleared before the dialog, so a blank value afterwards means no group
            ' was saved.
            Master_F3 = ""
            Call frmItemCategoryGrp.ShowDialog(Me)
            frmItemCategoryGrp.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The returned name becomes the list's only item and is selected, and the global is
            ' cleared so it cannot be reused by another form.
            txtUnderGrp.ListBox1.Items.Clear()
            txtUnderGrp.ListBox1.Items.Add(Master_F3)
            txtUnderGrp.ListBox1.SelectedIndex = 0
            txtUnderGrp.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.ItemCategoryGroup_Modify Then Exit Sub
            frmItemCategoryGrp.KpBackScreen1.lblTitle.Text = "Modify Item Category Group Master"
            ' The group form is opened in modify mode by setting its ModMasterCode from the
            ' current under-group name.
            frmItemCategoryGrp.ModMasterCode = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, 102, 0)
            frmItemCategoryGrp.ShowDialog(Me)
            frmItemCategoryGrp.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtUnderGrp.ListBox1.Items.Clear()
            txtUnderGrp.ListBox1.Items.Add(Master_AltM)
            txtUnderGrp.ListBox1.SelectedIndex = 0
            txtUnderGrp.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtName_Text_Validate(sender As Object) Handles txtName.Text_Validate
    End Sub

    ''' <summary>
    ''' Skipped while bValidateTextBox is false (pointer over Quit). A blank name is rejected only
    ''' when refreshTest is set, and EnterKey_NotValid is raised and focus returned for both errors.
    ''' </summary>
    Private Sub txtName_Validated(sender As Object, e As EventArgs) Handles txtName.Validated
        If bValidateTextBox = False Then Exit Sub
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            EnterKey_NotValid = True
            txtName.Focus()
        ElseIf C_MS.MasterName2Code(txtName.TextBox1.Text, 103, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 103, 0) Then
            Dim msg As String
            ' A deactivated master still holds its name, so it gets its own message.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 103, 0)) = True Then
                msg = "Master Name Already Exists as Deactivated Master."
            Else : msg = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            EnterKey_NotValid = True
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the change history of the current record, passing ModMasterCode as the report filter.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim FRML_LST As New frmReportLst
        FRML_LST.NewMasterType = "Mastercodehistory"
        FRML_LST.ReportFilters.Add(ModMasterCode)
        FRML_LST.ShowDialog(Me)
        FRML_LST.Dispose()
    End Sub

    ''' <summary>
    ''' F7 on an empty name fills in the name of the type-103 master with the highest code.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim RS As New ADODB.Recordset
            RS.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            RS = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =103 order by code desc ", 1)
            If RS.RecordCount > 0 Then
                txtName.TextBox1.Text = RS.Fields("Name").Value
            End If
        End If
    End Sub
End Class
