' Sets how the main window's title reports the licence. The SQL routine connects with the stored
' server credentials and reads a pipe-delimited signature row. It then reports either a
' client-server start with a count or demo mode, through the frmMsgOk dialog. The registry routine
' builds a demo-mode title from values under HKCU\CybeVia. The SQL routine writes
' StringModel=SQL_Model to that key, so a later registry pass matches none of the Acc_Model cases.
Imports System.Management
Imports System.Drawing.Printing
Partial Public Class frmMain
    Inherits Form

    Private Sub LicenceSQL_Found77()
        ' Any failure in connecting, querying or parsing jumps to ErrHand, which shows the
        ' demo-mode dialog instead of raising.
        On Error GoTo ErrHand
        ' Sized to 21 elements so that SetStr(2) can be read for the title even when no signature
        ' row was loaded.
        Dim SetStr As String() = New String(20) {}
        Dim SQLCn1 As New ADODB.Connection
        With SQLCn1
            ' A client-side cursor makes RecordCount report the real row count; a server-side
            ' cursor can return -1, and the test below would then see no rows.
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim myKey As Microsoft.Win32.RegistryKey
            ' Written before connecting, so the SQL model is stored even if the connection then
            ' fails.
            myKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("CybeVia")
            myKey.SetValue("StringModel", "SQL_Model")
            SQLCn1.ConnectionString = "Provider=SQLOLEDB; Data Source=" & SetServer_CC & " ; Initial Catalog=COMPSINFO; User ID=" & SetUser_CC & "; Password=" & SetPassword_CC & "; Trusted_Connection=no"
            SQLCn1.Open()
            SetStr = New String(20) {}
            Dim MaxSer As Integer = 0
            Dim TotMaxUser As Integer = 0
            ' Compares the state to adStateOpen, then compares that result to True, so this branch
            ' runs only for an open connection.
            If SQLCn1.State = ADODB.ObjectStateEnum.adStateOpen = True Then
                Dim rs1 As ADODB.Recordset
                rs1 = SQLCn1.Execute("Select  Signature from Signature")
                If rs1.RecordCount > 0 Then
                    ' Only the first row is read. For "a|b|M|c|5|S1", index 4 gives a count of 5,
                    ' index 2 gives model M and index 5 gives serial S1 for the title.
                    SetStr = Split(rs1.Fields("Signature").Value, "|")
                    MaxSer = CInt(SetStr(4))
                    TotMaxUser = CInt(SetStr(4))
                End If
                rs1.Close()
                ' A count of zero or below, or no row at all, falls to demo mode; the title still
                ' shows the model field.
                If TotMaxUser > 0 Then

                    frmMsgOk.MsgImg.Image = My.Resources.smile
                    frmMsgOk.lblTitle.Text = "Security Checked !"
                    frmMsgOk.lblMsg.Text = "A valid security device has been found. Program will start in 'Client Server Mode (ERP Edition, " & MaxSer & " Counts)'."
                    frmMsgOk.ShowDialog(Me)
                    ' Disposing the default instance makes the next reference to frmMsgOk create a
                    ' fresh form.
                    frmMsgOk.Dispose()

                    Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & SetStr(2) & " (S.No. " & SetStr(5) & ")  " & ExeDate

                Else

                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Could Not Check Security !"
                    frmMsgOk.lblMsg.Text = "A valid security device could not been found. Program will start in 'Demo Mode'."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & SetStr(2) & " (Demo Mode)  " & ExeDate

                End If
            Else

                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Could Not Check Security !"
                frmMsgOk.lblMsg.Text = "A valid security device could not been found. Program will start in 'Demo Mode'."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & SetStr(2) & " (Demo Mode)  " & ExeDate

            End If
        End With
        Exit Sub
ErrHand:


        frmMsgOk.MsgImg.Image = My.Resources.cry
        frmMsgOk.lblTitle.Text = "Could Not Check Security !"
        frmMsgOk.lblMsg.Text = "A valid security device could not been found. Program will start in 'Demo Mode'."
        ' The title is set before the dialog opens, so it is already updated behind the dialog.
        Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & SetStr(2) & " (Demo Mode)  " & ExeDate


        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()

    End Sub
    ''' <summary>
    ''' Each test below is independent, but the edition, model and user-type combinations exclude
    ''' one another, so at most one assignment runs. A combination such as Basic_Edition with a
    ''' non-Acc model leaves the title unchanged.
    ''' </summary>
    Private Sub LicenceSpecifyUs()
        Dim ModelOpt, EditionOpt, UserTypeOp As String

        ModelOpt = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing)
        EditionOpt = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "Edition", Nothing)
        UserTypeOp = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "UserType", Nothing)
        ' A missing value counts as Single. Any value other than Single or Multi leaves
        ' Lic_UserType as it was, so every Acc_Model test can then miss.
        If UserTypeOp = Nothing Or UserTypeOp = "Single" Then
            Lic_UserType = "Single"
        End If
        If UserTypeOp = "Multi" Then
            Lic_UserType = "Multi"
        End If

        If EditionOpt = "Basic_Edition" And ModelOpt = "Acc_Model" And Lic_UserType = "Single" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : BSP (Demo Mode)  " & ExeDate
        End If

        If EditionOpt = "Basic_Edition" And ModelOpt = "Acc_Model" And Lic_UserType = "Multi" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : BMP (Demo Mode)  " & ExeDate
        End If

        If EditionOpt = "ERP_Edition" And ModelOpt = "Acc_Model" And Lic_UserType = "Single" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : ESP (Demo Mode)  " & ExeDate
        End If

        If EditionOpt = "ERP_Edition" And ModelOpt = "Acc_Model" And Lic_UserType = "Multi" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : EMP (Demo Mode)  " & ExeDate
        End If

        If EditionOpt = "Standard_Edition" And ModelOpt = "Acc_Model" And Lic_UserType = "Single" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : SSP (Demo Mode)  " & ExeDate
        End If

        If EditionOpt = "Standard_Edition" And ModelOpt = "Acc_Model" And Lic_UserType = "Multi" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : SMP (Demo Mode)  " & ExeDate
        End If

        ' For models other than Acc_Model, only the edition decides the title; the user type is
        ' ignored.
        If EditionOpt = "ERP_Edition" And ModelOpt <> "Acc_Model" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : ECP (Demo Mode)  " & ExeDate
        End If

        If EditionOpt = "Standard_Edition" And ModelOpt <> "Acc_Model" Then
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : SCP (Demo Mode)  " & ExeDate
        End If

    End Sub
End Class
