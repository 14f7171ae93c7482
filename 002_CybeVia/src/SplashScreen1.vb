' Shows a see-through splash screen while first-run settings are prepared, then opens the main
' form. On load it fills in any missing CybeVia values under HKEY_CURRENT_USER with defaults,
' creating BackUp and Data folders beside the executable when their paths are unset. It then
' starts Timer1 and calls CompInfo.CreateCompDatabase. Each tick moves the progress bar forward.
' Once the bar is near full, CurrentPosition counts ten more ticks, after which frmMain is shown
' and the splash is hidden.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Win32
Imports System.Drawing.Imaging

Public NotInheritable Class SplashScreen1

    ''' <summary>
    ''' Counts the ticks spent with the bar at 99 or more; reaching 10 ends the splash.
    ''' </summary>
    Dim CurrentPosition As Integer = 0
    Dim PositionValue As Integer = 1

    ''' <summary>
    ''' Returns 0 and sends no message.
    ''' </summary>
    Public Shared Function SendMessageW(ByVal hWnd As IntPtr, ByVal Msg As System.UInt32, ByVal wParam As System.UInt32, ByVal lParam As Integer) As Integer
        Return 0
    End Function

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = Color.Coral
        ' Using the back colour as the transparency key hides the form's own background, so only
        ' its controls show.
        Me.TransparencyKey = Me.BackColor

        Dim vString As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing))
        Dim regKey As Microsoft.Win32.RegistryKey
        ' Opens HKCU\CybeVia and creates it on first run.
        regKey = Registry.CurrentUser.CreateSubKey("CybeVia")

        ' Registry.GetValue returns Nothing when the key or value is absent, and in VB Nothing
        ' equals vbNullString, so each missing setting gets the default written below.
        Dim str_SetDataDir As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing))
        Dim Str_SetSQLDatabase As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing))
        Dim Str_SetPassword As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing))
        Dim Str_SetUser As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing))
        Dim Str_SetServer As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing))
        Dim Str_Edition As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "Edition", Nothing))
        Dim str_SetBackUp As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetBackUp", Nothing))
        Dim Str_StringModel As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing))

        If vString = vbNullString Or vString = "Acc_Model" Then
            regKey.SetValue("StringModel", "Acc_Model")
        End If

        If Str_Edition = vbNullString Then
            regKey.SetValue("Edition", "ERP_Edition")
        End If

        ' The folder is checked only when the setting is missing; a path that is already stored is
        ' kept even if that folder no longer exists.
        If str_SetBackUp = vbNullString Then
            If Not Directory.Exists(My.Application.Info.DirectoryPath & "\BackUp") Then
                System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\BackUp")
            End If

            regKey.SetValue("SetBackUp", My.Application.Info.DirectoryPath & "\BackUp")
        End If

        If str_SetDataDir = vbNullString Then
            If Not Directory.Exists(My.Application.Info.DirectoryPath & "\Data") Then
                System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Data")
            End If
            regKey.SetValue("SetDataDir", My.Application.Info.DirectoryPath & "\Data")
        End If

        If Str_SetPassword = vbNullString Then
            regKey.SetValue("SetPassword", "")
        End If

        If Str_SetServer = vbNullString Then
            regKey.SetValue("SetServer", "")
        End If

        If Str_SetSQLDatabase = vbNullString Then
            regKey.SetValue("SetSQLDatabase", "")
        End If

        If Str_SetUser = vbNullString Then
            regKey.SetValue("SetUser", "SA")
        End If

        ' Any stored model other than Acc_Model, such as "Custom", is rewritten as SQL_Model.
        If vString = vbNullString Or vString = "Acc_Model" Then
            regKey.SetValue("StringModel", "Acc_Model")
        Else
            regKey.SetValue("StringModel", "SQL_Model")
        End If
        regKey.Close()

        Timer1.Enabled = True

        CompInfo.CreateCompDatabase()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ProgressBar1.Increment(1)
        ' Example: at value 99 or 100, each tick adds one to CurrentPosition and sets a 100 ms
        ' interval, so the tenth such tick moves it from 9 to 10.
        If ProgressBar1.Value >= 99 And CurrentPosition < 10 Then
            CurrentPosition = CurrentPosition + 1
            Timer1.Interval = 100
            ProgressBar1.Value = 100
            Application.DoEvents()
        End If

        If CurrentPosition > 9 Then

            Application.DoEvents()
            Timer1.Stop()

            Application.DoEvents()
            Dim frmMain As New frmMain
            frmMain.Show()
            ' Hide, not Close, keeps the splash form alive after the main form appears.
            Me.Hide()
        End If
    End Sub

End Class
