''' <summary>
''' Provides a form to add, edit or delete one transport master, which holds a name and a GST
''' number. The caller sets ModMasterCode, CreateF3MasterCode and Master_F3New before showing the
''' form: a ModMasterCode of zero means a new record, while a positive value makes Load fill the
''' fields from C_MConfig.LoadTransportMaster and enables deleting through F8 or Alt+D. Saving and
''' the txtName Validated handler both reject a name that C_MS.MasterName2Code finds on a different
''' record of the same master type. Results go back to the caller through the globals Master_AltM,
''' Master_F3 and Master_F3_TransportGST. CompInfo.bValidateTextBox is switched off while the
''' pointer is over Quit, so leaving txtName then does not raise validation messages.
''' </summary>
Public Class frmF3Transport

    ''' <summary>
    ''' When True, a successful save copies the name and GST number into Master_F3 and
    ''' Master_F3_TransportGST, clears this flag and closes the form.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Zero selects add mode and a positive value is the code of the record being edited; the
    ''' rights checks, loading, deleting and the duplicate-name test all depend on it.
    ''' </summary>
    Public ModMasterCode As Integer = Nothing
    ''' <summary>
    ''' Master type passed to the name lookups and to the F7 query; the rights checks in KeyDown and
    ''' cmdSave_Click apply only when it equals 70.
    ''' </summary>
    Public CreateF3MasterCode As Long

    Private Sub cmdQuit_MouseEnter(sender As Object, e As System.EventArgs) Handles cmdQuit.MouseEnter
        CompInfo.bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(sender As Object, e As System.EventArgs) Handles cmdQuit.MouseLeave
        CompInfo.bValidateTextBox = True
    End Sub

    Private Sub frmF3DefaultMaster_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The Alt or Control flag and the key code are joined as text, for example True and 83
        ' give "True83"; a registered combination is forwarded to KpBackScreen1 with a "True"
        ' prefix and nothing else is handled.
        If ShortcutUniverse(e.Alt & e.KeyCode) Or ShortcutUniverse(e.Control & e.KeyCode) Then
            KpBackScreen1.ShortcutUniverse.Text = "True" & e.KeyCode
            Exit Sub
        End If

        ' Other key codes are forwarded too, except while a list box or grid has focus.
        If Me.ActiveControl.GetType.Name <> "KPListBox" And Me.ActiveControl.GetType.Name <> "KPGridW" Then KpBackScreen1.ShortcutUniverse.Text = e.KeyCode

        If e.KeyCode = Keys.Escape Then
            ' The return globals are cleared before the prompt, whatever the answer turns out to
            ' be.
            Master_F3 = ""
            Master_AltM = ""
            YesNoClick = Nothing
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                ' Validation is turned off around Close so that the form does not raise a message
                ' for txtName while it closes.
                bValidateTextBox = False : Me.Close() : bValidateTextBox = True
            End If
            Exit Sub

        ElseIf e.KeyCode = Keys.F8 Or (e.KeyCode = Keys.D And e.Alt = True) Then
            ' Editing a type-70 record needs both the Delete and Modify rights before it can be
            ' deleted; add mode never reaches the delete path.
            If (ConfUserControl.MasterDetails.Transport_Delete = False Or ConfUserControl.MasterDetails.Transport_Modify = False) And ModMasterCode > 0 And CreateF3MasterCode = 70 Then Exit Sub
            If ModMasterCode > 0 Then
                ' A non-blank result is shown as the message and stops the deletion.
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If

                YesNoClick = Nothing
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' Both 0 and 27 count as a refusal.
                If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                MasterStuctures.DeleteMaster(ModMasterCode, 0)
                Me.Close()
            End If
        End If
        ' While cmdSave is disabled, by rights in Load or during a save, F2 and Alt+S do nothing.
        If Not cmdSave.Enabled Then Exit Sub
        If (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
            Exit Sub
        End If
    End Sub

    Private Sub frmF3DefaultMaster_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form fills the screen width, starts 22 pixels from the top and is 112 pixels shorter
        ' than the screen.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' Editing an existing record needs the Modify right; the Add right is checked only for a
        ' new record.
        If ConfUserControl.MasterDetails.Transport_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
        ElseIf ConfUserControl.MasterDetails.Transport_Add = False And ModMasterCode = 0 Then
            cmdSave.Enabled = False
        End If
        If ModMasterCode > 0 Then
            Dim gUdtTr As GALRAZO.MasterConfig.udtTransportMaster = C_MConfig.LoadTransportMaster(ModMasterCode)
            txtName.TextBox1.Text = gUdtTr.Name
            txtGST.TextBox1.Text = gUdtTr.GSTTIN
            ' The label is built as "(Added By - user date  ;   Modify By - user date)", and it is
            ' shown only when both configuration flags are on.
            If ConfGeneralVij.EnableUserDetailVchMaster = True And ConfGeneralVij.EnableDataCheckList = True Then
                Me.LblCheckListDetail.Visible = True
                Me.LblCheckListDetail.Text = "("

                Dim rsTmp As New ADODB.Recordset
                rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                rsTmp = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
                If rsTmp.RecordCount > 0 Then Me.LblCheckListDetail.Text = Me.LblCheckListDetail.Text & "Added By - " & rsTmp.Fields("username").Value & "  " & rsTmp.Fields("entrydate").Value
                ' The label starts as "(" with length 1, so the separator is added only after an
                ' "Added By" part has made the text longer than 5.
                If Len(Trim(Me.LblCheckListDetail.Text)) > 5 Then Me.LblCheckListDetail.Text = Me.LblCheckListDetail.Text & "  ;  "
                ' Of all the modify entries, only the newest by entrydate1 is shown.
                rsTmp = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
                If rsTmp.RecordCount > 0 Then Me.LblCheckListDetail.Text = Me.LblCheckListDetail.Text & " Modify By - " & rsTmp.Fields("username").Value & "  " & rsTmp.Fields("entrydate").Value
                Me.LblCheckListDetail.Text = Me.LblCheckListDetail.Text & ")"
            Else
                Me.LblCheckListDetail.Visible = False
            End If
        Else
        End If
    End Sub

    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs)
        Me.Hide()
        Me.Close()
    End Sub

    Private Sub lblMinimize_Click(sender As System.Object, e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub cmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        Master_F3 = ""
        Master_AltM = ""
        YesNoClick = Nothing
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Only 0 keeps the form open and any other value closes it, whereas the delete prompt also
        ' treats 27 as a refusal.
        If YesNoClick = 0 Then
            Exit Sub
        Else
            Me.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            Exit Sub
        End If
        ' A name held by another record of this type is reported through the Validated handler; if
        ' the name belongs to the record being edited, the codes are equal and the save goes on.
        If C_MS.MasterName2Code(txtName.TextBox1.Text, CreateF3MasterCode, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, CreateF3MasterCode, 0) Then
            txtName_Validated(sender, e)
            Exit Sub
        End If
        ' Repeats the Modify check from Load for type-70 records.
        If ConfUserControl.MasterDetails.Transport_Modify = False And ModMasterCode > 0 And CreateF3MasterCode = 70 Then
            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        ' Both buttons are disabled during the save, which also blocks the F2 and Alt+S path
        ' through the KeyDown check.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        Dim MainGrp As GALRAZO.MasterConfig.udtTransportMaster

        MainGrp.MasterCode = ModMasterCode
        MainGrp.Name = txtName.TextBox1.Text
        MainGrp.GSTTIN = txtGST.TextBox1.Text
        ' The values have already been copied into MainGrp, so the name box can be cleared for the
        ' next entry before the record is written.
        txtName.TextBox1.Text = ""
        txtName.Focus()

        ' MainGrp.MasterCode carries ModMasterCode, so a new record is passed with code 0.
        C_MConfig.SetTransportMaster(MainGrp, CurrentUser)

        Master_AltM = MainGrp.Name
        ' Edit mode closes after saving, while add mode stays open for further entries unless
        ' Master_F3New is set.
        If ModMasterCode > 0 Then Me.Close()
        If Master_F3New = True Then
            Master_F3 = MainGrp.Name
            ' The GST number is read here, before it is cleared further down.
            Master_F3_TransportGST = txtGST.TextBox1.Text
            Master_F3New = False
            Me.Close()
        End If
        ' In add mode the form is reset and the buttons are enabled again for the next record.
        txtGST.TextBox1.Text = ""
        cmdSave.Enabled = True
        cmdQuit.Enabled = True

    End Sub

    Private Sub txtName_Load(sender As System.Object, e As System.EventArgs) Handles txtName.Load
    End Sub

    Private Sub KpBackScreen1_Load(sender As System.Object, e As System.EventArgs) Handles KpBackScreen1.Load
    End Sub

    Private Sub txtName_Validated(sender As System.Object, e As System.EventArgs) Handles txtName.Validated
        ' This is False while the pointer is over Quit, so no message appears when the user leaves
        ' the field to quit.
        If CompInfo.bValidateTextBox = False Then Exit Sub
        ' A blank name is reported only while CompInfo.refreshTest is True.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And CompInfo.refreshTest = True Then
            CompInfo.YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        If C_MS.MasterName2Code(txtName.TextBox1.Text, CreateF3MasterCode, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, CreateF3MasterCode, 0) Then
            Dim MsgText As String = Nothing
            ' The deactivation lookup uses the name with single quotes doubled, which changes the
            ' message text.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), CreateF3MasterCode, 0)) = True Then
                MsgText = "Master Name Already Exists as Deactivated Master."
            Else
                MsgText = "Master Name Already Exists."
            End If

            YesNoClick = Nothing
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = MsgText
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Opens the code history report, filtered by the code of the current record.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(sender As System.Object, e As System.EventArgs) Handles LblCheckListDetail.Click
        Dim ReportForm As New frmReportLst
        ReportForm.NewMasterType = "Mastercodehistory"
        ReportForm.ReportFilters.Add(ModMasterCode)
        ReportForm.ShowDialog(Me)
        ReportForm.Dispose()
    End Sub

    Private Sub txtName_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 in an empty name box fills in the name of the master of this type with the highest
        ' code; text already typed is never overwritten.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim rsF3Code As New ADODB.Recordset
            rsF3Code.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rsF3Code = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & CreateF3MasterCode & " order by code desc ", 1)
            If rsF3Code.RecordCount > 0 Then
                txtName.TextBox1.Text = rsF3Code.Fields("Name").Value
            End If
        End If
    End Sub

End Class
