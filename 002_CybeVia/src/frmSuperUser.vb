' A form that will not close until a super user has been created. cmdSave_Click checks the entered
' name and password, inserts a UserControl row with a generated rights string and the next SrNo,
' sets the session globals to that user and then updates the approval tables. After that it sets
' tmpCloseActive so that FormClosing lets the form close. The per-field handlers repeat the blank,
' mismatch and duplicate checks early, on Enter, on leaving a field or on validation.
' CheckUserExist only looks in a Jet database, and only when the registry's StringModel value is
' "Acc_Model".
Imports Microsoft.Win32
Public Class frmSuperUser
    ''' <summary>
    ''' Set to True only after a successful save. While it is False, FormClosing cancels every
    ''' user-initiated close.
    ''' </summary>
    Dim tmpCloseActive As Boolean

    Public Sub New()
        InitializeComponent()
        ' cmdSave_Click has no Handles clause, so this line is what connects it to the button.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    ''' <summary>
    ''' Saves the super user in UserControl of the company database: SuperUser -1, type Admin (UT 2),
    ''' login security on (B1), the password encrypted in capitals as the logins compare it, and every
    ''' right granted but the restrictions frmChangePassword also leaves off (C1 as frmUsers writes
    ''' it). The user then works in the company, and the approvals are put in the user's name.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Msg As String = ""
        Dim Cmd As New ADODB.Command
        ' A State of 0 means the shared connection is closed, so it is reopened before the command
        ' is bound to it.
        If GALRAZO.GlobalConntion.KP_Conn.State = 0 Then GALRAZO.GlobalConntion.KP_Conn.Open()
        Cmd.ActiveConnection = GALRAZO.GlobalConntion.KP_Conn
        Cmd.CommandText = "SELECT [Name] FROM UserControl WHERE [Name] = ?"
        ' The name is passed exactly as typed, unlike CheckUserExist, which upper-cases it. This
        ' parameter is used only if the ElseIf chain reaches the existence query.
        Cmd.Parameters.Append(Cmd.CreateParameter("Name", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, txtUserName.TextBox1.Text))
        ' The checks run in order and the first failure sets Msg. Because of ElseIf, the database
        ' is queried only when the name and both passwords are already valid.
        If Len(Trim(txtUserName.TextBox1.Text)) = 0 Then
            Msg = "User Name is Blank. "
        ElseIf Len(Trim(txtPassword.TextBox1.Text)) = 0 Then
            Msg = "Password Name is Blank. "
        ElseIf txtPassword.TextBox1.Text <> txtRecheck.TextBox1.Text Then
            Msg = "Password does not match with Recheck Password."
        ElseIf Not Cmd.Execute().EOF Then
            Msg = "User Name Already Exists."
        End If
        ' On any failure nothing is written; the message is shown and focus returns to the user
        ' name.
        If Msg <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtUserName.Focus()
            Exit Sub
        End If
        ' Builds one flag per right from 1 to 6000, each written as "M", the number, then T or F,
        ' then the separator. For example, i=1 gives "M1T" and i=2305 gives "M2305F". The list is
        ' searched with commas on both sides, so i=230 looks for ",230," and does not match 2301.
        Dim C1 As String = "Æ"
        For i As Integer = 1 To 6000
            C1 = C1 & "M" & i & IIf(InStr(",2301,2302,2305,2306,2313,2314,2316,2317,", "," & i & ",") > 0, "F", "T") & "Æ"
        Next
        ' A fresh command drops the Name parameter from the query above. The new parameters bind
        ' positionally to the four ? marks in the order of the array below.
        Cmd = New ADODB.Command
        Cmd.ActiveConnection = GALRAZO.GlobalConntion.KP_Conn
        ' Every backup column is written as 0, which matches the False backup flags set on the
        ' session after the insert.
        Cmd.CommandText = "Insert into UserControl ([Name],[SuperUser],[Password],[C1],[UT],[VchSeriesGrp],[MasterGrp],[SrNo],[B1],[PromptBackup],[EnforceBackup],[MondayBackup],[TuesdayBackup],[WednesdayBackup],[ThrusdayBackup],[FridayBackup],[SaturdayBackup],[SundayBackup]) Values (?,-1,?,?,2,0,0,?,-1,0,0,0,0,0,0,0,0,0)"
        ' SrNo is the current maximum plus 1. Appending "" turns a Null maximum on an empty table
        ' into "", so Val returns 0 and the first row gets 1; a maximum of 7 gives 8. The password
        ' is upper-cased before EncryptPassword.
        For Each P As Object In New Object() {txtUserName.TextBox1.Text, EncryptPassword(UCase(txtPassword.TextBox1.Text)), C1, Val(C_EQ.RunSqlQueryReturn("SELECT Max([SrNo]) as MaxNo FROM UserControl", 0).Fields("MaxNo").Value & "") + 1}
            Cmd.Parameters.Append(Cmd.CreateParameter("", Value:=P))
        Next
        Cmd.Execute()
        ' The session now runs as the new user, with the same type and backup settings as the
        ' inserted row.
        CurrentUser = txtUserName.TextBox1.Text
        UserType = 2
        CurrentUserPromptBackup = False : CurrentUserEnforceBackup = False
        MasterVoucherApproval(CurrentUser)
        ' Must be set before Close, or FormClosing would cancel the close and show the "Can't
        ' Quit" message.
        tmpCloseActive = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the user name into T1 of every MasterVchApproval row, doubling quotes so that O'Neil
    ''' is sent as O''Neil. It then sets G1=0 and G2=1 on all Master1 rows whose Mastertype is 2 or
    ''' 6.
    ''' </summary>
    Private Sub MasterVoucherApproval(ByVal CurrentUser As String)
        Dim strQry As String
        strQry = "Update MasterVchApproval set T1='" & Replace(CurrentUser, "'", "''") & "'"
        C_EQ.RunSqlQueryExecute(strQry, 1, 0, "")
        strQry = "Update Master1 set G1=0,G2=1 where  Mastertype in (2,6)"
        C_EQ.RunSqlQueryExecute(strQry, 1, 0, "")
    End Sub
    ''' <summary>
    ''' Rebuilds MasterTreeSetting from the first "ƒ" section of the user's C1 and TransTreeSetting
    ''' from the second. Each "ô" entry is prefixed with "True±" if any of its "±" fields after the
    ''' first is "T", and with "False±" otherwise.
    ''' </summary>
    Private Sub ModifyUser()
        ' Clearing it first means the ReDim Preserve below starts from an empty array, whereas
        ' TransTreeSetting keeps any earlier contents.
        MasterTreeSetting = Nothing
        Dim strForms As String()
        Dim StrVouch As String()
        Dim strform As String()
        Dim i, J As Integer
        Dim Sel As String
        Dim Rs As ADODB.Recordset
        Rs = New ADODB.Recordset
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Quotes in the name are doubled because the name is concatenated into the SQL text.
        Rs = C_EQ.RunSqlQueryReturn("select * from UserControl where [Name] = '" & Replace(txtUserName.TextBox1.Text, "'", "''") & "'", 0)
        If Rs.RecordCount > 0 Then
            strForms = Split(Rs.Fields("C1").Value, "ƒ")
            StrVouch = Split(strForms(0), "ô")
            Sel = "False"
            ReDim Preserve MasterTreeSetting(UBound(StrVouch))
            ' Index 0 holds the text before the first separator and is skipped. For example, the
            ' entry "A±F±T" becomes "True±A±F±T".
            For i = 1 To UBound(StrVouch)
                strform = Split(StrVouch(i), "±")
                MasterTreeSetting(i) = StrVouch(i)
                Sel = "False"
                ' J+1 covers fields 1 to UBound, so the first field, the entry's name, is never
                ' tested.
                For J = 0 To UBound(strform) - 1
                    If strform(J + 1) = "T" Then
                        Sel = "True"
                    End If
                Next
                MasterTreeSetting(i) = Sel & "±" & StrVouch(i)
            Next
            StrVouch = Split(strForms(1), "ô")
            ReDim Preserve TransTreeSetting(UBound(StrVouch))
            For i = 1 To UBound(StrVouch)
                strform = Split(StrVouch(i), "±")
                ' Only the first field of the first entry is stored, and only if slot 0 was still
                ' empty.
                If TransTreeSetting(0) = "" Then
                    TransTreeSetting(0) = strform(0)
                End If
                TransTreeSetting(i) = StrVouch(i)
                Sel = "False"
                For J = 0 To UBound(strform) - 1
                    If strform(J + 1) = "T" Then
                        Sel = "True"
                    End If
                Next
                TransTreeSetting(i) = Sel & "±" & StrVouch(i)
            Next
        End If
    End Sub

    Private Sub frmSuperUser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Close() called from code also reports UserClosing, so Escape and Quit are blocked too
        ' until a save sets tmpCloseActive.
        If e.CloseReason = CloseReason.UserClosing And Me.tmpCloseActive = False Then
            e.Cancel = True
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Can't Quit !"
            frmMsgOk.lblMsg.Text = "Can not quit. It is mandatory to save Super User and Password."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
    End Sub

    Private Sub frmSuperUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmSuperUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me

        Me.Height = ScreenHeight - 112

        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = " "
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen

    End Sub

    Private Sub txtRecheck_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecheck.Leave
        ' Fires only when the recheck box is not empty, so leaving it blank is not reported here;
        ' the recheck is cleared and refocused.
        If txtPassword.TextBox1.Text <> txtRecheck.TextBox1.Text And Len(txtRecheck.TextBox1.Text) > 0 Then
            MsgBox("Password does not match with Recheck Password")
            txtRecheck.TextBox1.Text = ""
            txtRecheck.Focus()
        End If
    End Sub

    Private Sub txtRecheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecheck.Load

    End Sub

    Private Sub txtRecheck_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRecheck.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Same test as on Leave, but on Enter and with the standard message dialog.
            If txtPassword.TextBox1.Text <> txtRecheck.TextBox1.Text And Len(txtRecheck.TextBox1.Text) > 0 Then
                txtRecheck.TextBox1.Text = ""
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Password does not match with Recheck Password."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtRecheck.Focus()
            End If
        End If

    End Sub

    Private Sub cmdSave_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.GotFocus
        ' Focus cannot stay on Save while the passwords differ. Both empty counts as a match, so
        ' cmdSave_Click's blank check handles that case.
        If txtPassword.TextBox1.Text <> txtRecheck.TextBox1.Text Then
            txtRecheck.Focus()
            txtRecheck.TextBox1.Text = ""
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Password does not match with Recheck Password."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtRecheck.Focus()
            txtRecheck.Focus()

        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub txtUserName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.Load
    End Sub

    Private Sub txtUserName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.Validated
        ' The message appears only when the global refreshTest is True.
        If Len(Trim(txtUserName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "User Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtUserName.Focus()
        End If
    End Sub

    Private Sub txtPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.Load
    End Sub

    Private Sub txtPassword_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.Validated
        If Len(Trim(txtPassword.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Password Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtPassword.Focus()
        End If
    End Sub

    Private Sub KpBackScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.Load

    End Sub
    Private Sub txtPrimary_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub txtUserName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserName.Text_KeyDown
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
            ' The duplicate check happens here only if CheckUserExist can look; outside the
            ' Acc_Model setting it returns False.
            If CheckUserExist() = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "User Name Already Exists."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtUserName.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when a Jet query finds a UserControl name equal to the entered one,
    ''' ignoring case. Any other setting, or no match, gives False.
    ''' </summary>
    Private Function CheckUserExist() As Boolean
        Dim Cmd As OleDb.OleDbCommand
        Dim Cst As OleDb.OleDbConnection
        Dim NewR As OleDb.OleDbDataReader
        Dim ConString As String
        CheckUserExist = False
        Dim strString As String
        Dim strData As String
        Dim strDb As String
        Dim strPwd As String
        Dim strUid As String
        Dim strServer As String

        ' Of these registry values, only StringModel decides anything in this function.
        strString = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)
        strData = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        strDb = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing)
        strPwd = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing)
        strUid = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing)
        strServer = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing)

        If strString = "Acc_Model" Then
            Cst = New OleDb.OleDbConnection
            Cmd = New OleDb.OleDbCommand
            If Cst.State = ConnectionState.Open Then Cst.Close()
            ' The data source is the company database path without its last 10 characters,
            ' followed by "db.dds". For example, a 30-character path keeps its first 20
            ' characters.
            ConString = _
                               "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=" & _
                               "DB_PASSWORD_PLACEHOLDER" & ";" & _
                               "data source= " & _
                               Mid(C_DB.CompanyDatabase_path, 1, Len(C_DB.CompanyDatabase_path) - 10) & "db.dds"

            Cst.ConnectionString = ConString
            Cst.Open()
            Cmd.CommandText = "SELECT [Name] FROM UserControl " & _
            " WHERE Name = ? "
            Cmd.Parameters.AddWithValue("@Name", UCase(txtUserName.TextBox1.Text))
            Cmd.Connection = Cst
            CheckUserExist = False
            NewR = Cmd.ExecuteReader()
            ' Only the first row returned is compared.
            If NewR.Read Then
                If UCase(txtUserName.TextBox1.Text) = UCase(NewR.Item(0).ToString) Then
                    CheckUserExist = True
                    NewR.Close()
                    NewR.Close()
                    Cst.Close()
                    Cst.Dispose()
                End If
            End If
            Cst.Close()
            NewR.Close()
        End If
    End Function
End Class
