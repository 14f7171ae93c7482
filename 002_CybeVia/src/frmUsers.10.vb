' Drives the user-account screen: buttons jump between five tabs, and each tab change puts focus
' on that tab's first field; the Y/N switches on the rights tabs enable or disable the matching
' rights tree. Entry handlers check the user name, password and recheck when the user leaves a box
' or presses Enter, report problems through the shared frmMsgOk dialog and send focus back. The
' rights trees keep ticks consistent between parents and children. Shortcut captions raised by
' KpBackScreen1 lead to help, paste, quit, save, copy/duplicate and delete. Several of these paths
' read tmpUserName to know which stored user the form holds, with an empty value meaning a new
' one.
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Buttons 2, 4, 3, 5 and 7 jump straight to a tab by its zero-based index; Button2 and Button7
    ''' both open tab 3.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        TabControl1.SelectTab(3)
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        TabControl1.SelectTab(4)
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.TabControl1.SelectTab(2)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Me.TabControl1.SelectTab(3)
    End Sub

    ''' <summary>
    ''' Each tab index from 0 to 4 has its first field focused, so after a jump the cursor sits on
    ''' that tab's entry box; any other index leaves focus where it is.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If Me.TabControl1.SelectedIndex = 0 Then
            txtPersonName.Focus()
        ElseIf Me.TabControl1.SelectedIndex = 1 Then
            txtShowMaster.Focus()
        ElseIf Me.TabControl1.SelectedIndex = 2 Then
            txtShowTransaction.Focus()
        ElseIf Me.TabControl1.SelectedIndex = 3 Then
            txtShowReport.Focus()
        ElseIf Me.TabControl1.SelectedIndex = 4 Then
            txtShowAdmin.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only moves focus to the save button; the save itself still needs the user to press it.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        cmdSave.Focus()
    End Sub

    ''' <summary>
    ''' Runs once focus leaves the recheck box. The two entries must match exactly because nothing
    ''' is trimmed here, so 'abc' against 'abc ' fails and focus returns to the recheck box.
    ''' </summary>
    Private Sub txtRecheck_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecheck.Validated
        If txtPassword.TextBox1.Text <> txtRecheck.TextBox1.Text Then
            ' The shared answer value is cleared before showing the dialog, so no earlier answer
            ' lingers in it.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Password does not match with Recheck Password. "
            frmMsgOk.ShowDialog(Me)
            ' Disposing the default form instance after it closes makes the next reference to
            ' frmMsgOk build a fresh one, so the image and texts set here don't carry over.
            frmMsgOk.Dispose()
            txtRecheck.Focus()
        Else

        End If
    End Sub

    ''' <summary>
    ''' On Enter the name must be non-blank after trimming. When it is new or changed, it must also
    ''' be absent from UserControl before the header is updated.
    ''' </summary>
    Private Sub txtUserName_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If Len(Trim(txtUserName.TextBox1.Text)) = 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "User Name is Blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtUserName.Focus()
                Exit Sub
            End If
            ' The lookup is skipped when the typed name equals tmpUserName ignoring case, so a
            ' stored user keeps its own name. With tmpUserName 'admin' and a typed 'ADMIN', no
            ' query runs; an empty tmpUserName always queries.
            If Len(tmpUserName) = 0 Or UCase(tmpUserName) <> UCase(txtUserName.TextBox1.Text) Then
                Dim rs As ADODB.Recordset
                rs = New ADODB.Recordset
                rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' Names are compared in upper case, and each single quote is doubled for the SQL
                ' literal, so O'Neil is sent as 'O''NEIL'. Any returned row means the name is
                ' taken.
                rs = C_EQ.RunSqlQueryReturn("SELECT * FROM UserControl  WHERE Name = '" & Replace(UCase(txtUserName.TextBox1.Text), "'", "''") & "' ", 0)
                If rs.RecordCount > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "User Name Already Exists."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtUserName.Focus()
                    Exit Sub
                End If
            End If
            Dim tmpString As String
            ' Reached only when the name passed both checks; the header then shows the trimmed
            ' name.
            tmpString = "Add New User " & Trim(txtUserName.TextBox1.Text)
            KpBackScreen1.lblTitle.Text = tmpString
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim opf As New OpenFileDialog
        opf.Title = "Choose a Profile Photo"
        opf.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        opf.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        opf.FilterIndex = 2 'From 1
        opf.RestoreDirectory = True 'Previous Directory
        If opf.ShowDialog(Me) = DialogResult.OK Then
            txtImagePath.TextBox1.Text = opf.FileName
            ' The new picture is assigned before the old one is disposed, so the box never holds a
            ' disposed image. Focus moves on to txtUserType whether or not a file was chosen.
            Dim oldImage As System.Drawing.Image = AccImage.Image
            AccImage.Image = System.Drawing.Bitmap.FromFile(opf.FileName)
            If oldImage IsNot Nothing Then oldImage.Dispose()
        End If
        txtUserType.Focus()
    End Sub

    ''' <summary>
    ''' While tmpUserName is empty, the user name mirrors every change to the person name; for a
    ''' loaded user it is left alone.
    ''' </summary>
    Private Sub KpTextBox1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPersonName.Text_Change
        If tmpUserName = "" Then
            txtUserName.TextBox1.Text = txtPersonName.TextBox1.Text
        End If
    End Sub

    ''' <summary>
    ''' The caption doubles as state: 'Select All' means this click ticks every node, and any other
    ''' caption clears them. The nested loops reach five levels, so deeper nodes keep their ticks,
    ''' unlike SetChildChecks, which recurses without limit.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If Button9.Text = "Select All" Then
            Button9.Text = "Clear All"
            For i = 0 To DispTV.Nodes.Count - 1
                DispTV.Nodes.Item(i).Checked = True
                For j = 0 To DispTV.Nodes.Item(i).Nodes.Count - 1
                    DispTV.Nodes.Item(i).Nodes.Item(j).Checked = True
                    For k = 0 To DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Count - 1
                        DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Checked = True
                        For l = 0 To DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Count - 1
                            DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Checked = True
                            For m = 0 To DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Count - 1
                                DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Item(m).Checked = True
                            Next
                        Next
                    Next
                Next
            Next
        Else
            Button9.Text = "Select All"
            For i = 0 To DispTV.Nodes.Count - 1
                DispTV.Nodes.Item(i).Checked = False
                For j = 0 To DispTV.Nodes.Item(i).Nodes.Count - 1
                    DispTV.Nodes.Item(i).Nodes.Item(j).Checked = False
                    For k = 0 To DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Count - 1
                        DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Checked = False
                        For l = 0 To DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Count - 1
                            DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Checked = False
                            For m = 0 To DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Count - 1
                                DispTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Item(m).Checked = False
                            Next
                        Next
                    Next
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' On Enter the user name is filled from the person name only while it is still blank, so a
    ''' user name already typed is not replaced here.
    ''' </summary>
    Private Sub txtPersonName_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPersonName.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If Len(Trim(txtUserName.TextBox1.Text)) = 0 Then
                txtUserName.TextBox1.Text = txtPersonName.TextBox1.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' 'N' disables the master tree and hides its button, and 'Y' restores both; any other text
    ''' leaves them as they were. The next three handlers follow the same rule for their own trees.
    ''' </summary>
    Private Sub txtShowMaster_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShowMaster.Text_Change
        If txtShowMaster.TextBox1.Text = "N" Then
            MasterTV.Enabled = False
            CmdMaster1.Visible = False
        ElseIf txtShowMaster.TextBox1.Text = "Y" Then
            MasterTV.Enabled = True
            CmdMaster1.Visible = True
        End If
    End Sub

    Private Sub txtShowTransaction_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShowTransaction.Text_Change
        If txtShowTransaction.TextBox1.Text = "N" Then
            TransTV.Enabled = False
            CmdTran1.Visible = False
        ElseIf txtShowTransaction.TextBox1.Text = "Y" Then
            TransTV.Enabled = True
            CmdTran1.Visible = True
        End If
    End Sub

    Private Sub txtShowReport_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShowReport.Text_Change
        If txtShowReport.TextBox1.Text = "N" Then
            DispTV.Enabled = False
            Button9.Visible = False
        ElseIf txtShowReport.TextBox1.Text = "Y" Then
            DispTV.Enabled = True
            Button9.Visible = True
        End If
    End Sub

    Private Sub txtShowAdmin_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShowAdmin.Text_Change
        If txtShowAdmin.TextBox1.Text = "N" Then
            AdminTV.Enabled = False
            CmdAdmin3.Visible = False
        ElseIf txtShowAdmin.TextBox1.Text = "Y" Then
            AdminTV.Enabled = True
            CmdAdmin3.Visible = True
        End If
    End Sub

    Private Sub MasterTV_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MasterTV.MouseClick

    End Sub

    ''' <summary>
    ''' A tree's parent box does not tick its children in Windows Forms, so a click on a right's box
    ''' carries its new state down to every right under it. A ticked right also ticks the rights
    ''' above it, since an entry is offered only under an allowed parent. A click on the caption
    ''' changes nothing.
    ''' </summary>
    Private Sub RightsTV_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles AdminTV.NodeMouseClick, DispTV.NodeMouseClick, MasterTV.NodeMouseClick, TransTV.NodeMouseClick
        Dim Tree As TreeView = sender
        ' HitTest is needed because NodeMouseClick fires for any part of the node; only the state
        ' image, which is the check box, counts here.
        If Tree.HitTest(e.Location).Location <> TreeViewHitTestLocations.StateImage Then Exit Sub
        Dim Node As TreeNode = e.Node.Parent
        ' Ancestors are ticked only when the clicked node ended up ticked, so unticking a node
        ' leaves its parents ticked. Ticking a grandchild, for example, ticks its parent, then the
        ' grandparent, and stops at the root, whose Parent is Nothing.
        While e.Node.Checked And Node IsNot Nothing
            Node.Checked = True
            Node = Node.Parent
        End While
        ' Runs for both states, so every descendant copies the clicked node's new tick.
        SetChildChecks(e.Node)
    End Sub

    ''' <summary>
    ''' Recurses depth-first to any depth. Setting Checked in code raises no mouse click, so this
    ''' does not re-enter the click handler.
    ''' </summary>
    Private Sub SetChildChecks(ByVal Node As TreeNode)
        For Each Child As TreeNode In Node.Nodes
            Child.Checked = Node.Checked
            SetChildChecks(Child)
        Next
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MasterTV.Nodes.Item(0).Nodes.Item(1).Checked = True
    End Sub

    Private Sub txtUserName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.Validated
        ' The blank check applies only while refreshTest is True; otherwise a blank name passes
        ' with no message.
        If Len(Trim(txtUserName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "User Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtUserName.Focus()
        Else

        End If
    End Sub

    Private Sub txtPassword_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Pressing Enter on a blank password gives the same warning as leaving the box, under
            ' the same refreshTest condition.
            If Len(Trim(txtPassword.TextBox1.Text)) = 0 And refreshTest = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Password is Blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtPassword.Focus()
            Else

            End If
        Else

        End If
    End Sub

    Private Sub txtPassword_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.Validated
        If Len(Trim(txtPassword.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Password is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtPassword.Focus()
        Else

        End If
    End Sub

    Private Sub KpTextBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox1.Load

    End Sub

    ''' <summary>
    ''' Unlike the Show switches, any text other than 'Y' hides the image path, the browse button
    ''' and the picture.
    ''' </summary>
    Private Sub KpTextBox1_Text_Change1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpTextBox1.Text_Change
        If KpTextBox1.TextBox1.Text = "Y" Then
            txtImagePath.Visible = True
            Button8.Visible = True
            AccImage.Visible = True
        Else
            txtImagePath.Visible = False
            Button8.Visible = False
            AccImage.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' 'Y' shows the series group box and any other text hides it; the master group handler below
    ''' does the same for its own box.
    ''' </summary>
    Private Sub KpTextBox2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnabletagSeriesGrp.Text_Change
        If txtEnabletagSeriesGrp.TextBox1.Text = "Y" Then
            txtSeriesGrp.Visible = True
        Else
            txtSeriesGrp.Visible = False
        End If
    End Sub

    Private Sub KpTextBox3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnabletagMasterGrp.Text_Change
        If txtEnabletagMasterGrp.TextBox1.Text = "Y" Then
            txtMasterGrp.Visible = True
        Else
            txtMasterGrp.Visible = False
        End If
    End Sub

    Private Sub KpBackScreen1_ShortCutId(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' The shortcut is chosen by the exact caption of the sender, read late-bound. Changing a
        ' caption on KpBackScreen1 therefore needs the matching string changed here.
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf sender.text = "Alt V - Paste" Then
            ' Paste is ignored while saving is disabled.
            If cmdSave.Enabled = False Then Exit Sub
            If Len(Trim(CopiedUser)) = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No User Available !"
                frmMsgOk.lblMsg.Text = "No User is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf Len(Trim(CopiedUser)) > 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste User ?"
                frmMsgYesNo.lblMsg.Text = CopiedUser
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' Only an answer of 1 goes on; both 0 and 27 abandon the paste.
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                ' tmpUserName points at the copied user for the ModifyUser call and is then
                ' emptied, so the form keeps treating the entry as new. The user-name check
                ' queries again, and the person name mirrors into the user name.
                tmpUserName = CopiedUser

                ModifyUser()
                tmpUserName = ""
            End If
        ElseIf sender.text = "Esc - Quit" Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"

            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Only an answer of 1 closes the form.
            If YesNoClick = 1 Then
                Close()

            End If
        ElseIf sender.text = "F2/Alt S - Save" Then
            ' Save is handed to the save button's handler, passing along the shortcut's sender and
            ' event arguments.
            cmdSave_Click(sender, e)

        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' Preset to 1 before a dialog whose buttons read Copy and Duplicate. The branches
            ' below treat 0 as Duplicate, 1 as Copy and 27 as neither.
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
                ' Duplicate also places the current name in CopiedUser, then opens a second
                ' frmUsers modally with tmpUserName carried over and Master_Duplicate set.
                Dim tmpfrm As New frmUsers
                CopiedUser = tmpUserName
                tmpfrm.KpBackScreen1.lblTitle.Text = "Duplicate  User " & CopiedUser
                tmpfrm.tmpUserName = tmpUserName
                tmpfrm.Master_Duplicate = True
                tmpfrm.ShowDialog(Me)
                tmpfrm.Dispose()
            ElseIf YesNoClick = 1 Then
                CopiedUser = tmpUserName

                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "User Copied !"
                frmMsgOk.lblMsg.Text = "User " & CopiedUser & " Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

            ElseIf YesNoClick = 27 Then

            End If
        ElseIf sender.text = "F8/Alt D - Delete" Then
            ' The user whose name equals CurrentUser is not deleted from here; the shortcut then
            ' does nothing.
            If tmpUserName <> CurrentUser Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete User ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this User ?"

                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                Dim rs As ADODB.Recordset
                rs = New ADODB.Recordset
                rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                ' Deletes by exact stored name with single quotes doubled, then closes the form
                ' with no further message.
                rs = C_EQ.RunSqlQueryExecute("delete from UserControl where [Name] = '" & Replace(tmpUserName, "'", "''") & "'", 0, 0, "")
                Close()
            Else
            End If
        End If
    End Sub
End Class
