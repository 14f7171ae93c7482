' Holds the main form's licence check, the sizing of the company tree and a notification poll. The
' licence check reads per-user registry settings and sets a demo-mode caption. It then looks for a
' .Res file beside the executable, parses it through LicFileInformation and compares one hardware
' identifier with this machine. On a match it hands off to LicenceACC_Found, sometimes after the
' user settles a model conflict in a dialog. The Lic_* values, the temp* hardware fields and
' YesNoClick are form-level state shared with those helpers and dialogs. tmmmmmmmm checks a
' database signature instead of a file.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " C H E C K   L I C   F I L E - 1 "

    ''' <summary>
    ''' Lic_Demo is set True before any check, so every early exit or failed match leaves the
    ''' program in demo mode with the demo caption already shown.
    ''' </summary>
    Public Sub CheckLicFileExit1()

        Dim k As String
        Dim As1 As String
        Dim TVSValues(,) As String
        Dim mNo As Integer
        Dim RidTim As String
        Dim i As Integer
        Dim tmpModelValue As String
        Dim tmpModel As String
        Dim tempKeyText As String
        Dim tempTypeHardware As String

        ' Registry.GetValue returns Nothing when the key or value is missing, and CStr keeps that
        ' as Nothing, which VB string comparison treats as equal to "".
        tmpModelValue = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing))

        KP_Model = tmpModelValue

        tmpModel = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "Edition", Nothing))

        Lic_Demo = True


        Dim tempSetDatadir As String
        Dim tempSetSQLDataBase As String
        Dim tempSetPassword As String
        Dim tempSetUser As String
        Dim tempSetServer As String

        tempSetDatadir = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing))

        tempSetSQLDataBase = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing))

        tempSetPassword = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing))

        tempSetUser = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing))

        tempSetServer = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing))

        tempKeyText = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "UserType", Nothing))

        ' A missing or empty UserType falls to "Single". Any value other than "Single" or "Multi",
        ' including a different letter case, leaves Lic_UserType as it was.
        If tempKeyText = Nothing Or tempKeyText = "Single" Then
            Lic_UserType = "Single"
        End If
        If tempKeyText = "Multi" Then
            Lic_UserType = "Multi"
        End If

        ' The caption label comes from the Edition, StringModel and user-type values. For example,
        ' Edition "Standard_Edition" with StringModel "Acc_Model" and user type "Multi" gives SMP.
        ' "ERP_Edition" with any StringModel other than "Acc_Model" gives ECP whatever the user
        ' type. Combinations matched by no branch, such as Basic_Edition with a non-Acc model,
        ' keep the current caption.
        If tmpModel = "Basic_Edition" And tmpModelValue = "Acc_Model" And Lic_UserType = "Single" Then
            Text = "CybeVia " & CaptionDollarVersion & " | Model : BSP (Demo Mode)  " & ExeDate
        End If
        If tmpModel = "Basic_Edition" And tmpModelValue = "Acc_Model" And Lic_UserType = "Multi" Then
            Text = "CybeVia " & CaptionDollarVersion & " | Model : BMP (Demo Mode)  " & ExeDate
        End If
        If tmpModel = "ERP_Edition" And tmpModelValue = "Acc_Model" And Lic_UserType = "Single" Then
            Text = "CybeVia " & CaptionDollarVersion & " | Model : ESP (Demo Mode)  " & ExeDate
        End If
        If tmpModel = "ERP_Edition" And tmpModelValue = "Acc_Model" And Lic_UserType = "Multi" Then
            Text = "CybeVia " & CaptionDollarVersion & " | Model : EMP (Demo Mode)  " & ExeDate
        End If
        If tmpModel = "Standard_Edition" And tmpModelValue = "Acc_Model" And Lic_UserType = "Single" Then
            Text = "CybeVia " & CaptionDollarVersion & " | Model : SSP (Demo Mode)  " & ExeDate
        End If
        If tmpModel = "Standard_Edition" And tmpModelValue = "Acc_Model" And Lic_UserType = "Multi" Then
            Text = "CybeVia " & CaptionDollarVersion & " | Model : SMP (Demo Mode)  " & ExeDate
        End If
        If tmpModel = "ERP_Edition" And tmpModelValue <> "Acc_Model" Then
            Text = "CybeVia " & CaptionDollarVersion & " | Model : ECP (Demo Mode)  " & ExeDate
        End If
        If tmpModel = "Standard_Edition" And tmpModelValue <> "Acc_Model" Then
            Text = "CybeVia " & CaptionDollarVersion & " | Model : SCP (Demo Mode)  " & ExeDate
        End If

        Dim tempFileArray() As String

        ' Only the first file that GetFiles returns is used, and with no .Res file the method ends
        ' here in demo mode.
        tempFileArray = System.IO.Directory.GetFiles(My.Application.Info.DirectoryPath, "*.Res")

        If tempFileArray.Length > 0 Then


            Dim myMac As New SecurityManager


            ' The variables hold what the calls return: tempMacAddress gets the disk serial and
            ' tempHardisk gets the motherboard ID, so the comparisons below use those values.
            tempMacAddress = Trim(myMac.GetHardDiskSerial())
            tempProcessorId = Trim(myMac.getCPU_ID())
            tempHardisk = Trim(myMac.GetMotherBoardID())



            k = tempFileArray.First

            Call LicFileInformation(k)

            tempTypeHardware = "SQL"

            ' The status code from the licence file selects exactly one identifier to compare. An
            ' unrecognised code leaves tempHardwareStatus False, which leads to the "Invalid
            ' Security File" message.
            tempHardwareStatus = False
            If Lic_Hardware_Status = "H1" Then
                If Lic_Hardisk = tempHardisk Then
                    tempHardwareStatus = True
                End If
            ElseIf Lic_Hardware_Status = "M1" Then
                If Lic_Mac_Address = tempMacAddress Then
                    tempHardwareStatus = True
                End If
            ElseIf Lic_Hardware_Status = "P1" Then
                If Lic_Processor_ID = tempProcessorId Then
                    tempHardwareStatus = True
                End If
            End If

            If System.IO.File.Exists(tempFileArray.First) Then

                If tempHardwareStatus = True Then

                    ' The licence model is sorted into "SQL" or "ACC". A model in none of these
                    ' lists keeps the "SQL" default set before the hardware test.
                    If Lic_Model = "SCP" Or Lic_Model = "SCS" Or Lic_Model = "ECP" Or Lic_Model = "ECS" Then
                        SetDongleInfo()
                        tempTypeHardware = "SQL"
                    ElseIf Lic_Model = "BSP" Or Lic_Model = "BSS" Or Lic_Model = "SSP" Or Lic_Model = "SSS" Or Lic_Model = "ESP" Or Lic_Model = "ESS" Then
                        tempTypeHardware = "ACC"
                    ElseIf Lic_Model = "BMP" Or Lic_Model = "BMS" Or Lic_Model = "SMP" Or Lic_Model = "RALBETO" Or Lic_Model = "EMP" Or Lic_Model = "EMS" Then
                        tempTypeHardware = "ACC"
                    End If

                    ' A SQL-type licence conflicts with an "Acc_Model" registry choice. YesNoClick
                    ' is cleared before the dialog so that only the dialog can change it. If it is
                    ' still 0 afterwards, the method returns and the program stays in demo mode.
                    If tempTypeHardware = "SQL" And tmpModelValue = "Acc_Model" Then
                        YesNoClick = 0
                        frmMsgOkCancel.MsgImg.Image = My.Resources.cry
                        frmMsgOkCancel.lblTitle.Text = "Model Conflict !"
                        frmMsgOkCancel.lblMsg.Text = "A Valid Security Device has been found but the Dollar model as specified by you conflicts with the security Device. How would you like to continue ?"
                        frmMsgOkCancel.cmdOk.Text = "As Per Security Device"
                        frmMsgOkCancel.cmdCancel.Text = "As Specified by You"
                        Call frmMsgOkCancel.ShowDialog(Me)
                        frmMsgOkCancel.Dispose()
                        If YesNoClick = 0 Then
                            Exit Sub
                        End If
                        Call LicenceACC_Found()

                        GoTo aaa
                    End If
                    ' The registry model matches the licence type, so no question is asked.
                    If tempTypeHardware = "SQL" And tmpModelValue = "SQL_Model" Then
                        Call LicenceACC_Found()

                        GoTo aaa
                    End If

                    ' The reverse conflict also asks the user, but either answer leads to
                    ' LicenceACC_Found.
                    If tempTypeHardware = "ACC" And tmpModelValue = "SQL_Model" Then
                        YesNoClick = 0
                        frmMsgOkCancel.MsgImg.Image = My.Resources.cry
                        frmMsgOkCancel.lblTitle.Text = "Model Conflict !"
                        frmMsgOkCancel.lblMsg.Text = "A Valid Security Device has been found but the Dollar model as specified by you conflicts with the security Device. How would you like to continue ?"
                        frmMsgOkCancel.cmdOk.Text = "As Per Security Device"
                        frmMsgOkCancel.cmdCancel.Text = "As Specified by You"
                        Call frmMsgOkCancel.ShowDialog(Me)
                        frmMsgOkCancel.Dispose()
                        If YesNoClick = 1 Then
                            Call LicenceACC_Found()
                        Else
                            Call LicenceACC_Found()

                        End If
                        GoTo aaa
                    End If

                    If tempTypeHardware = "ACC" And tmpModelValue = "Acc_Model" Then
                        Call LicenceACC_Found()
                        GoTo aaa
                    End If


                Else
                    ' The licence file exists, but its stored identifier does not match this
                    ' machine, so the program continues in demo mode.
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Invalid Security File !"
                    frmMsgOk.lblMsg.Text = "A valid security device found but register on different System. Program will start in 'Demo Mode'."
                    Call frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    GoTo aaa
                End If

            End If
        End If

' Single exit point that every handled case jumps to.
aaa:

    End Sub

#End Region


    ''' <summary>
    ''' Clearing first makes LoadCompanyNode rebuild the tree rather than append duplicate nodes.
    ''' </summary>
    Public Sub LoadCompTV()
        CompTV.Nodes.Clear()
        LoadCompanyNode(CompTV)
    End Sub

    ''' <summary>
    ''' Height counts each root plus the children of expanded roots, at 19.2 pixels a row, held
    ''' between 50 and 550. For example, 3 roots with one expanded over 10 children gives 13 rows,
    ''' and 249.6 is stored as 250. Width follows the deepest level that has visible nodes: 200, 300
    ''' or 350. With no nodes the width is left unchanged.
    ''' </summary>
    Private Sub ResizeCompTV()
        Dim c1 As Integer = 0
        Dim tcount As Integer = 0
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim tmpSize As Integer
        Dim tmpValue1 As Integer = 0
        Dim tmpValue2 As Integer = 0
        Dim tmpValue3 As Integer = 0
        Dim tmpValue As Integer

        CompTV.Height = 550
        For Each RootNode In CompTV.Nodes
            tcount = tcount + 1
            If RootNode.Nodes.Count > 0 Then
                ' c1 advances with the loop, so CompTV.Nodes(c1) is the same node as RootNode.
                If CompTV.Nodes(c1).IsExpanded Then
                    tcount = tcount + CompTV.Nodes(c1).Nodes.Count
                End If
            End If
            c1 = c1 + 1
        Next
        CompTV.Height = tcount * 19.2
        If CompTV.Height > 550 Then
            CompTV.Height = 550
        End If
        If CompTV.Height < 50 Then
            CompTV.Height = 50
        End If

        tmpValue = 0
        For i = 0 To CompTV.Nodes.Count - 1
            ' tmpValue only rises, so it ends as the deepest visible level, at most 3.
            If tmpValue < 1 Then tmpValue = 1
            If CompTV.Nodes(i).IsExpanded = True Then

                For j = 0 To CompTV.Nodes(i).Nodes.Count - 1
                    If tmpValue < 2 Then tmpValue = 2
                    If CompTV.Nodes(i).Nodes(j).IsExpanded = True Then
                        For k = 0 To CompTV.Nodes(i).Nodes(j).Nodes.Count - 1
                            If tmpValue < 3 Then tmpValue = 3
                        Next
                    End If
                Next
            End If
        Next

        If tmpValue = 1 Then
            CompTV.Width = 200
        End If
        If tmpValue = 2 Then
            CompTV.Width = 300
        End If
        If tmpValue = 3 Then CompTV.Width = 350

    End Sub

    ''' <summary>
    ''' um is always 1, so the poll runs only while a company is open, a user is set and lblMaster
    ''' is enabled. Each unpending notification for that user is shown as a modal dialog. The timer
    ''' is switched off once any record is found and is not switched back on in this handler.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim um As Integer = 1

        If CurrentCompOpen = True And Not IsNothing(CurrentUser) And lblMaster.Enabled = True And um <> 0 Then
            Dim RSSTK0 As ADODB.Recordset
            RSSTK0 = New ADODB.Recordset
            ' This CursorLocation assignment is replaced when RunSqlQueryReturn returns its own
            ' recordset.
            RSSTK0.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            RSSTK0 = C_EQ.RunSqlQueryReturn("SELECT *  FROM Notification where Pending = 0 and UserName = " & C_MS.UserName2Code(CurrentUser) & " ", 1)
            Do While Not RSSTK0.EOF
                Timer1.Enabled = False
                frmNotification.lblMsg.Text = (RSSTK0.Fields("Message").Value)
                frmNotification.ShowDialog(Me)
                frmNotification.Dispose()
                Timer1.Enabled = False
                RSSTK0.MoveNext()
            Loop
            RSSTK0.Close()
        End If

    End Sub
    ''' <summary>
    ''' Checks the licence through a SQL Server signature rather than a .Res file. It connects to
    ''' the COMPSINFO catalog with the *_CC settings and splits the Signature value on "|". Index 4
    ''' is the count shown in the message, index 5 the login value whose positive value means
    ''' success, index 2 the model and index 6 the serial. For example, "a|b|X|c|5|1|S" gives
    ''' Company_Id 5, Login_Id 1 and the caption "Model : X (S.No. S)".
    ''' </summary>
    Private Sub tmmmmmmmm()

        ' Any runtime error, such as a failed Open, a non-numeric field for CInt or fewer than
        ' seven fields, jumps to aaa and shows the demo-mode message.
        On Error GoTo aaa
        Dim As1 As String
        Dim TVSValues(,) As String
        Dim mNo As Integer
        Dim RidTim As String
        Dim mDum As String
        Dim mInc As Integer

        Dim i As Integer
        Dim k10 As String

        Dim tConnection1 As ADODB.Connection
        Dim ADOConnect1 As String
        Dim tSql1 As String
        Dim CC1 As Integer
        Dim tRecordset1 As ADODB.Recordset
        Dim tFields1() As String

        Dim Company_Id As Integer
        Dim Login_Id As Integer


        tConnection1 = New ADODB.Connection
        tConnection1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ADOConnect1 = "Provider=SQLOLEDB; Data Source=" & SetServer_CC & " ; Initial Catalog=COMPSINFO; User ID=" & SetUser_CC & "; Password=" & SetPassword_CC & "; Trusted_Connection=no"
        tConnection1.ConnectionString = ADOConnect1
        tConnection1.Open()

        ' Both outcomes of the connection state call LicenceACC_Found before the signature is
        ' read.
        If tConnection1.State = 1 Then
            LicenceACC_Found()

        Else
            LicenceACC_Found()
        End If

        ' Pre-sizing to 21 empty elements keeps tFields1(2) indexable in the captions when no
        ' signature row exists.
        ReDim tFields1(20)

        Company_Id = 0
        Login_Id = 0

        If tConnection1.State = 1 Then
            tSql1 = "Select  Signature from Signature"
            tRecordset1 = tConnection1.Execute(tSql1)

            ' RecordCount is meaningful here because the connection uses a client-side cursor.
            If tRecordset1.RecordCount > 0 Then
                tFields1 = Split(CStr(tRecordset1.Fields("Signature").Value), "|")
                Company_Id = CInt(tFields1(4))
                Login_Id = CInt(tFields1(5))
            End If
            tRecordset1.Close()

            If Login_Id > 0 Then

                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Security Checked !"
                frmMsgOk.lblMsg.Text = "A valid security device has been found. Program will start in 'Client Server Mode (ERP Edition, " & Company_Id & " Counts)'."
                Call frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & tFields1(2) & " (S.No. " & tFields1(6) & ")  " & ExeDate
            Else

                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Could Not Check Security !"
                frmMsgOk.lblMsg.Text = "A valid security device could not been found. Program will start in 'Demo Mode'."
                Call frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Me.Text = "CybeVia 18 Rel 1.0 2  | Model : " & tFields1(2) & " (Demo Mode)  " & ExeDate
            End If

        Else

            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Could Not Check Security !"
            frmMsgOk.lblMsg.Text = "A valid security device could not been found. Program will start in 'Demo Mode'."
            Call frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & tFields1(2) & " (Demo Mode)  " & ExeDate


        End If

        Exit Sub

aaa:
        If tFields1 Is Nothing Then ReDim tFields1(20)
        frmMsgOk.MsgImg.Image = My.Resources.cry
        frmMsgOk.lblTitle.Text = "Could Not Check Security !"
        frmMsgOk.lblMsg.Text = "A valid security device could not been found. Program will start in 'Demo Mode'."
        ' The caption is set before the modal dialog appears, so it already shows demo mode while
        ' the message is on screen.
        Me.Text = "CybeVia " & CaptionDollarVersion & " | Model : " & tFields1(2) & " (Demo Mode)  " & ExeDate

        Call frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()

    End Sub

End Class
