' A login form that checks a user name and password against the UserControl table of the selected
' company's database. The "StringModel" registry value chooses a Jet file or a SQL Server catalog.
' On a match, the user's type and per-weekday backup flags are copied into CompInfo, the company
' is marked open, and the form closes. On a mismatch it shows a message and stays open. Escape and
' Quit clear CompInfo.CurrentName and close without logging in.
Imports Microsoft.Win32
Imports System.Data.OleDb
Public Class frmCopyMasterConfig2
    ''' <summary>
    ''' The connection and command live for the life of the form and are reused on every Save click,
    ''' so CheckPassAccess closes the connection and clears the parameters before each use.
    ''' </summary>
    Dim cnnOLEDB As New OleDbConnection
    Dim cmdOLEDB, cmdInsert, cmdUpdate, cmdDelete As New OleDbCommand

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Both buttons stay disabled while a check runs, so a second click cannot start another
        ' one; they are re-enabled once the chosen check returns.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        Dim SelectModel As String
        SelectModel = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)


        ' A missing value or "Acc_Model" selects the Jet path, and any other text selects SQL
        ' Server. VB string equality treats Nothing as empty, so an empty value also takes the Jet
        ' path.
        If SelectModel = Nothing Or SelectModel = "Acc_Model" Then
            CheckPassAccess()

        Else
            checkPassSQL()
        End If
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
    End Sub

    Private Sub CheckPassAccess()

        If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
        ' The file path is the data path, then the company code, then db.dds; for example, D:\Data
        ' with code 007 gives D:\Data\007\db.dds.
        Dim cSrcConnectionString As String = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= " & CompInfo.CurrentDataPath & "\" & CompInfo.tmpSelectCompCode & "\db.dds"

        cnnOLEDB.ConnectionString = cSrcConnectionString
        cnnOLEDB.Open()

        cmdOLEDB.CommandText = "SELECT Password,[Name],PromptBackup,EnforceBackup,MondayBackup,TuesdayBackup,WednesdayBackup,ThrusdayBackup,FridayBackup,SaturdayBackup,SundayBackup,UT FROM UserControl where [Name] = ? and [Password]= ? "
        ' OleDb binds the ? markers by position, not by name, so the values must be added in the
        ' order Name, then Password.
        cmdOLEDB.Parameters.Clear()
        cmdOLEDB.Parameters.AddWithValue("@Name", Me.txtUserName.TextBox1.Text)
        ' The password is upper-cased before encryption, so a row matches only if its stored value
        ' is the encryption of the upper-case text.
        cmdOLEDB.Parameters.AddWithValue("@Password", EncryptPassword(UCase(Me.txtPassword.TextBox1.Text)))

        cmdOLEDB.Connection = cnnOLEDB

        Dim Decrypt As String = ""
        Dim DataSetOLEDB As OleDbDataReader = cmdOLEDB.ExecuteReader()
        If DataSetOLEDB.Read Then
            ' The stored password is decrypted and compared to the typed text case-insensitively,
            ' as a second check on the row that was found.
            If UCase(Me.txtPassword.TextBox1.Text) = UCase(DecryptPassword(DataSetOLEDB.Item(0).ToString)) Then
                CompInfo.UserType = DataSetOLEDB.Item("UT").ToString
                ' Columns 2 to 10 are read by position in the SELECT list, so reordering that list
                ' shifts every backup flag.
                CompInfo.CurrentUserPromptBackup = DataSetOLEDB.Item(2).ToString
                CompInfo.CurrentUserEnforceBackup = DataSetOLEDB.Item(3).ToString
                CompInfo.CurrentUserBackUp_Mon = DataSetOLEDB.Item(4).ToString
                CompInfo.CurrentUserBackUp_Tue = DataSetOLEDB.Item(5).ToString
                CompInfo.CurrentUserBackUp_Wed = DataSetOLEDB.Item(6).ToString
                CompInfo.CurrentUserBackUp_Thu = DataSetOLEDB.Item(7).ToString
                CompInfo.CurrentUserBackUp_Fri = DataSetOLEDB.Item(8).ToString
                CompInfo.CurrentUserBackUp_Sat = DataSetOLEDB.Item(9).ToString
                CompInfo.CurrentUserBackUp_Sun = DataSetOLEDB.Item(10).ToString
                If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
                CompInfo.CurrentCompOpen = True
                CompInfo.CurrentUser = Me.txtUserName.TextBox1.Text

                ' This runs only after the user's data is stored and the company connection is
                ' closed. It receives the company connection string, one for
                ' CompInfo.DatabaseFullPath, and the "Acc_Model" tag.
                C_CI.ActiveDatase(cSrcConnectionString, "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & CompInfo.DatabaseFullPath & "", "Acc_Model")

                DataSetOLEDB.Close()
                DataSetOLEDB.Close()
                cnnOLEDB.Close()
                cnnOLEDB.Dispose()
                Close()
            Else
                ' On failure, YesNoClick is reset, EnterKey_NotValid is raised, and focus returns
                ' to the user name so the user can retry.
                CompInfo.YesNoClick = 0

                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid UserName or Password."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CompInfo.EnterKey_NotValid = True
                Me.txtUserName.Focus()
                DataSetOLEDB.Close()
                cnnOLEDB.Close()
                Exit Sub
            End If
        Else
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid UserName or Password."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            CompInfo.EnterKey_NotValid = True
            Me.txtUserName.Focus()
            DataSetOLEDB.Close()
            cnnOLEDB.Close()
            Exit Sub
        End If
        DataSetOLEDB.Close()
    End Sub
    Private Sub checkPassSQL()

        Dim cnnADODB As ADODB.Connection
        Dim rsADODB As ADODB.Recordset
        Dim selectSQL As String
        Dim ServerName As String
        Dim DatabaseName As String
        Dim UserName As String
        Dim passWord As String

        ' The SQL Server name, login and password come from the same registry key as the model
        ' choice.
        DatabaseName = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing)
        passWord = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing)
        UserName = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing)
        ServerName = Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing)

        rsADODB = New ADODB.Recordset
        cnnADODB = New ADODB.Connection

        If cnnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then cnnADODB.Close()
        ' A client-side cursor makes ADO return a real RecordCount, which the check below needs; a
        ' server cursor can report -1.
        cnnADODB.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsADODB.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The catalog name is "Dollar", then the company code, then "_db"; for example, code 007
        ' gives Dollar007_db.
        cnnADODB.ConnectionString = "Provider=SQLOLEDB; Data Source=" & ServerName & " ; Initial Catalog=Dollar" + CompInfo.tmpSelectCompCode + "_db; User ID=" & UserName & "; Password=" & passWord & "; Trusted_Connection=no"
        cnnADODB.Open()

        ' Only the name is filtered in SQL, with single quotes doubled, so O'Neil becomes
        ' 'O''Neil'. The password is checked in code below.
        selectSQL = "SELECT  Password,[Name],PromptBackup,EnforceBackup,MondayBackup,TuesdayBackup,WednesdayBackup,ThrusdayBackup,FridayBackup,SaturdayBackup,SundayBackup,UT FROM UserControl where [Name] = '" + Replace(Me.txtUserName.TextBox1.Text, "'", "''") + "'"

        If rsADODB.State = ADODB.ObjectStateEnum.adStateOpen Then rsADODB.Close()
        rsADODB.Open(selectSQL, cnnADODB, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        ' Only the first returned row is compared, even if several rows share the name.
        If rsADODB.RecordCount > 0 Then
            If UCase(Me.txtPassword.TextBox1.Text) = UCase(DecryptPassword(rsADODB.Fields("Password").Value)) Then
                CompInfo.UserType = rsADODB.Fields("UT").Value
                CompInfo.CurrentUserPromptBackup = rsADODB.Fields("PromptBackup").Value
                CompInfo.CurrentUserEnforceBackup = rsADODB.Fields("EnforceBackup").Value
                CompInfo.CurrentUserBackUp_Mon = rsADODB.Fields("MondayBackup").Value
                CompInfo.CurrentUserBackUp_Tue = rsADODB.Fields("TuesdayBackup").Value
                CompInfo.CurrentUserBackUp_Wed = rsADODB.Fields("WednesdayBackup").Value
                CompInfo.CurrentUserBackUp_Thu = rsADODB.Fields("ThrusdayBackup").Value
                CompInfo.CurrentUserBackUp_Fri = rsADODB.Fields("FridayBackup").Value
                CompInfo.CurrentUserBackUp_Sat = rsADODB.Fields("SaturdayBackup").Value
                CompInfo.CurrentUserBackUp_Sun = rsADODB.Fields("SundayBackup").Value
                CompInfo.CurrentCompOpen = True
                CompInfo.CurrentUser = Me.txtUserName.TextBox1.Text
                If cnnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then cnnADODB.Close()
                If rsADODB.State = ADODB.ObjectStateEnum.adStateOpen Then rsADODB.Close()
                Me.Close()
            Else
                ' Unlike the Jet path, this failure path leaves the CompInfo flags and focus
                ' unchanged.
                MsgBox("Invalid UserName or Password")
            End If
        Else
            MsgBox("Invalid UserName or Password")
        End If
        ' These lines clean up after the failure branches; after a success the objects are already
        ' closed, and the state checks skip a second close.
        If rsADODB.State = ADODB.ObjectStateEnum.adStateOpen Then rsADODB.Close()
        If cnnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then cnnADODB.Close()
    End Sub

    Private Sub frmCopyMasterConfig2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape acts like Quit: it clears the current name and closes without logging in.
        If e.KeyCode = Keys.Escape Then
            CompInfo.CurrentName = ""
            Me.Close()
        End If
    End Sub

    Private Sub frmCopyMasterConfig2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form fills the screen width, sits 22 pixels from the top, and is 112 pixels shorter
        ' than the screen.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen

    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        CompInfo.CurrentName = ""
        Me.Close()
    End Sub

End Class
