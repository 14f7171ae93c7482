' Renames a company record in an Access database, splits dash-separated text, checks a typed date
' against the configured day/month order, and counts SQL Server sessions per client host.
' ChkDateDDMM shares state through LastCheckDate: it fills missing date parts from that value and,
' on success, overwrites it with the normalized date. The accepted date then becomes the default
' for the next call. The date order and separator settings are read from
' GlobalConstant.ConfDefaultInfoVij. On bad input the checker shows its own modal message before
' returning False.
Imports ADODB
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Data.SqlClient

Partial Module CompInfo
    ''' <summary>
    ''' Appends the current date to the name of every CompanyInfo row whose Name equals CompanyName
    ''' exactly, e.g. "Acme" becomes "Acme  (dd-MM-yyyy)". If no row matches, nothing changes and no
    ''' error is raised.
    ''' </summary>
    Public Sub RestoreDBTable(ByVal DatabaseFullPath As String, ByRef CompanyName As String)
        Dim deadrsSel As OleDbCommand
        Dim dconnDell As OleDbConnection
        Dim cmd As OleDbCommand = New OleDbCommand
        dconnDell = New OleDbConnection("Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=<db-password>;data source= " & DatabaseFullPath)
        Dim SSS As String
        SSS = "  UPDATE (CompanyInfo) SET Name = ? WHERE Name = ?"
        deadrsSel = New OleDbCommand(SSS, dconnDell)
        dconnDell.Open()
        cmd = New OleDbCommand(SSS, dconnDell)
        ' Jet binds ? placeholders by position and ignores these names, so the new name must be
        ' added before the old name to match the SQL.
        cmd.Parameters.AddWithValue("@NewName", CompanyName & "  (" & Format(Now, "dd-MM-yyyy") & ")")
        cmd.Parameters.AddWithValue("@OldName", CompanyName)
        cmd.ExecuteNonQuery()
        dconnDell.Close()
    End Sub
    ''' <summary>
    ''' Splits on "-" into slots starting at index 1, so slot 0 is never filled. For example,
    ''' "12-05-2024" gives PartToGo(1)="12", (2)="05" and (3)="2024", and the other slots stay
    ''' Nothing. Consecutive dashes leave a slot Nothing. Input with 50 or more dashes moves i past
    ''' the upper bound of 50 and raises an index error.
    ''' </summary>
    Public Function GetSplitDate(ByVal MInLine As String) As String()
        Dim iVal As Integer
        Dim PartToGo As String()
        ReDim PartToGo(50)
        Dim iparts As Boolean
        Dim i As Integer

        iVal = 1
        iparts = False
        i = 1
        While iVal <= Len(MInLine)
            If Mid(MInLine, iVal, 1) = "-" Then
                i += 1
            Else
                ' Concatenating onto Nothing yields just the new character, so no slot needs
                ' initializing.
                PartToGo(i) = PartToGo(i) + Mid(MInLine, iVal, 1)
            End If
            iVal = iVal + 1
        End While
        Return PartToGo
    End Function

    ''' <summary>
    ''' Returns True only when the date passes the day/month range checks for the configured order;
    ''' a year that is left out or given in two digits is filled in first.
    ''' </summary>
    Public Function ChkDateDDMM(ByVal sDate As String) As Boolean
        Dim Sep As String
        Dim RetVal As Boolean
        Dim sRetMsg As String

        sRetMsg = ""
        RetVal = False
        If Len(Trim(sDate)) > 10 Then
            RetVal = False
        Else

            Dim AllparD As String()
            Dim Chkpard2 As String()
            Dim FindYear As String
            Dim sDate1 As Date
            Dim sDate2 As DateTime
            ' The trailing "//" makes Split return at least three elements, so indexes 0 to 2
            ' always exist; "12" becomes {"12","",""}.
            FindYear = sDate + "//"
            AllparD = FindYear.Split("."c, "/", "-", " ")
            ' LastCheckDate must hold a three-part date whenever the input omits parts, or
            ' Chkpard2(1) or (2) is out of range.
            Chkpard2 = LastCheckDate.Split("."c, "/", "-", " ")
            Sep = "-"
            If DateSeparator_Minus = GlobalConstant.ConfDefaultInfoVij.DateSeparator Then
                Sep = "-"
            End If
            If DateSeparator_Point = GlobalConstant.ConfDefaultInfoVij.DateSeparator Then
                Sep = "."
            End If
            If DateSeparator_Slash = GlobalConstant.ConfDefaultInfoVij.DateSeparator Then
                Sep = "/"
            End If
            ' In VB, an empty string compares equal to Nothing, so blank parts are taken from the
            ' last accepted date. For example, with LastCheckDate "15-03-2024", typing "20" gives
            ' 20, 03, 2024.
            If AllparD(0) = Nothing Then
                AllparD(0) = Chkpard2(0)
            End If
            If AllparD(1) = Nothing Then
                AllparD(1) = Chkpard2(1)
            End If
            If AllparD(2) = Nothing Then
                ' With a month below 4 and no year, the year becomes last year plus 1. The string
                ' is converted to a number here, so "2024" gives 2025.
                If AllparD(1) < 4 Then
                    AllparD(2) = Chkpard2(2) + 1
                Else
                    AllparD(2) = Chkpard2(2)
                End If
            End If
            ' A two-digit year gets a "20" prefix, e.g. "24" becomes "2024".
            If AllparD(2).Length = 2 Then
                AllparD(2) = "20" & AllparD(2)
            End If
            ' Like the length check above, failing here falls through to Out1 and shows the
            ' message.
            If Len(Trim(AllparD(0))) > 2 Or Len(Trim(AllparD(1))) > 2 Or Len(Trim(AllparD(2))) > 4 Then
                RetVal = False
            Else
                If GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_DDMMYYYY Then
                    ' These tests pass when any one part is non-blank and any one part is numeric.
                    ' The range checks below rely on Val, which returns 0 for text, so a text
                    ' month fails at the month check.
                    If Trim(AllparD(0)) <> "" Or Trim(AllparD(1)) <> "" Or Trim(AllparD(2)) <> "" Then
                        If IsNumeric(AllparD(0)) = True Or IsNumeric(AllparD(1)) = True Or IsNumeric(AllparD(2)) = True Then
                        Else
                            RetVal = False
                            GoTo Out1
                        End If
                    Else
                        RetVal = False
                        GoTo Out1
                    End If
                    If Val(AllparD(1)) <= 0 Or Val(AllparD(1)) > 12 Then
                        sRetMsg = sRetMsg & "Enter Months Between 1 TO 12" & vbCrLf
                        RetVal = False
                        GoTo Out1
                    End If
                    If Val(AllparD(1)) = 1 Or Val(AllparD(1)) = 3 Or Val(AllparD(1)) = 5 Or Val(AllparD(1)) = 7 Or Val(AllparD(1)) = 8 Or Val(AllparD(1)) = 10 Or Val(AllparD(1)) = 12 Then
                        If Val(AllparD(0)) <= 0 Or Val(AllparD(0)) > 31 Then
                            sRetMsg = sRetMsg & "Enter Days Between 1 TO 31" & vbCrLf
                            RetVal = False
                            GoTo Out1
                        End If
                    ElseIf Val(AllparD(1)) = 4 Or Val(AllparD(1)) = 6 Or Val(AllparD(1)) = 9 Or Val(AllparD(1)) = 11 Then
                        If Val(AllparD(0)) <= 0 Or Val(AllparD(0)) > 30 Then
                            sRetMsg = sRetMsg & "Enter Days Between 1 TO 30" & vbCrLf
                            RetVal = False
                            GoTo Out1
                        End If
                    ElseIf Val(AllparD(1)) = 2 And Val(AllparD(2)) Mod 4 = 0 Then
                        If Val(AllparD(0)) <= 0 Or Val(AllparD(0)) > 29 Then
                            sRetMsg = sRetMsg & "Enter Days Between 1 TO 29" & vbCrLf
                            RetVal = False
                            GoTo Out1
                        End If
                    Else
                        If Val(AllparD(0)) <= 0 Or Val(AllparD(0)) > 28 Then
                            sRetMsg = sRetMsg & "Enter Days Between 1 TO 28" & vbCrLf
                            RetVal = False
                            GoTo Out1
                        End If
                    End If
                    ' The strings are converted to integers here; a year outside 1 to 9999 makes
                    ' the Date constructor throw.
                    sDate1 = New Date(AllparD(2), AllparD(1), AllparD(0))
                    ' Separator codes 0, 1 and 2 map to "-", "/" and ".". The stored day-first
                    ' text is what later calls split to fill missing parts.
                    If (GlobalConstant.ConfDefaultInfoVij.DateSeparator = 0) Then
                        LastCheckDate = sDate1.ToString("dd'-'MM'-'yyyy")
                    End If
                    If (GlobalConstant.ConfDefaultInfoVij.DateSeparator = 1) Then
                        LastCheckDate = sDate1.ToString("dd'/'MM'/'yyyy")
                    End If
                    If (GlobalConstant.ConfDefaultInfoVij.DateSeparator = 2) Then
                        LastCheckDate = sDate1.ToString("dd'.'MM'.'yyyy")
                    End If
                    RetVal = True
                ElseIf GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_MMDDYYYY Then

                    If Trim(AllparD(0)) <> "" Or Trim(AllparD(1)) <> "" Or Trim(AllparD(2)) <> "" Then
                        If IsNumeric(AllparD(0)) = True Or IsNumeric(AllparD(1)) = True Or IsNumeric(AllparD(2)) = True Then
                        Else
                            RetVal = False
                            GoTo Out1
                        End If
                    Else
                        RetVal = False

                        GoTo Out1
                    End If


                    If Val(AllparD(0)) <= 0 Or Val(AllparD(0)) > 12 Then
                        sRetMsg = sRetMsg & "Enter Months Between 1 TO 12" & vbCrLf
                        RetVal = False
                        GoTo Out1
                    End If
                    If Val(AllparD(0)) = 1 Or Val(AllparD(0)) = 3 Or Val(AllparD(0)) = 5 Or Val(AllparD(0)) = 7 Or Val(AllparD(0)) = 8 Or Val(AllparD(0)) = 10 Or Val(AllparD(0)) = 12 Then
                        If Val(AllparD(1)) <= 0 Or Val(AllparD(1)) > 31 Then
                            sRetMsg = sRetMsg & "Enter Days Between 1 TO 31" & vbCrLf
                            RetVal = False
                            GoTo Out1
                        End If
                    ElseIf Val(AllparD(0)) = 4 Or Val(AllparD(0)) = 6 Or Val(AllparD(0)) = 9 Or Val(AllparD(0)) = 11 Then
                        If Val(AllparD(1)) <= 0 Or Val(AllparD(1)) > 30 Then
                            sRetMsg = sRetMsg & "Enter Days Between 1 TO 30" & vbCrLf
                            RetVal = False
                            GoTo Out1
                        End If
                    ElseIf Val(AllparD(0)) = 2 And Val(AllparD(2)) Mod 4 = 0 Then
                        If Val(AllparD(1)) <= 0 Or Val(AllparD(1)) > 29 Then
                            sRetMsg = sRetMsg & "Enter Days Between 1 TO 29" & vbCrLf
                            RetVal = False
                            GoTo Out1
                        End If
                    Else
                        If Val(AllparD(1)) <= 0 Or Val(AllparD(1)) > 28 Then
                            sRetMsg = sRetMsg & "Enter Days Between 1 TO 28" & vbCrLf
                            RetVal = False
                            GoTo Out1
                        End If
                    End If
                    ' Same construction with the parts in month-first order, so LastCheckDate
                    ' below is also stored month-first.
                    sDate2 = New Date(AllparD(2), AllparD(0), AllparD(1))
                    If (GlobalConstant.ConfDefaultInfoVij.DateSeparator = 0) Then
                        LastCheckDate = sDate2.ToString("MM'-'dd'-'yyyy")
                    End If
                    If (GlobalConstant.ConfDefaultInfoVij.DateSeparator = 1) Then
                        LastCheckDate = sDate2.ToString("MM'/'dd'/'yyyy")
                    End If
                    If (GlobalConstant.ConfDefaultInfoVij.DateSeparator = 2) Then
                        LastCheckDate = sDate2.ToString("MM'.'dd'.'yyyy")
                    End If
                    RetVal = True
                End If
                ' Skips the message on success. It also skips it when the date format is neither
                ' setting, and in that case the function returns False.
                GoTo Out2
            End If
        End If

' Reached by every GoTo Out1 and by falling through from the length checks. It resets YesNoClick
' and shows the error with the expected pattern for the current format.
Out1:
        RetVal = False
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Invalid Date !"
        If GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_DDMMYYYY Then
            frmMsgOk.lblMsg.Text = sRetMsg & "Date should be in DD-MM-YYYY"
        ElseIf GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_MMDDYYYY Then
            frmMsgOk.lblMsg.Text = sRetMsg & "Date should be in MM-DD-YYYY"
        End If
        frmMsgOk.ShowDialog()
        ' Disposing the default form instance makes the next use of frmMsgOk create a fresh form.
        frmMsgOk.Dispose()
Out2:
        Return RetVal
    End Function
    ''' <summary>
    ''' Connects to the master database on the server named in the registry, with the user and
    ''' password also read from the registry. It then totals session instances per client host.
    ''' </summary>
    Private Sub LoadSqlCompany()
        Dim SetPassword As String = RegistryKeyOpen("SetPassword")
        Dim SetUser As String = RegistryKeyOpen("SetUser")
        Dim SetServer As String = RegistryKeyOpen("SetServer")
        Dim SqlConn As SqlClient.SqlConnection
        Dim SqlCmd As SqlClient.SqlCommand
        Dim rsSql As SqlClient.SqlDataReader
        SqlConn = New SqlClient.SqlConnection
        ' Any error after this point, during connect, query or read, jumps to Err_ and shows the
        ' same server message.
        On Error GoTo Err_
        SqlConn.ConnectionString = "Data Source=" & SetServer & ";Initial Catalog=master;Persist Security Info=True;User ID=" & SetUser & ";Password=" & SetPassword & ""
        SqlConn.Open()
        ' The inner query reduces sessions with a client process id to distinct program, status,
        ' host and process combinations. The outer query counts those combinations per host_name
        ' as Instances.
        Dim SSQL As String = "select count(host_name) as Instances,host_name from (SELECT  host_name from sys.dm_exec_sessions as g where"
        SSQL = SSQL & " host_process_id > 0 "
        SSQL = SSQL & "  group by program_name,status,host_name ,host_process_id) as v group by v.host_name"
        SqlCmd = New SqlClient.SqlCommand(SSQL, SqlConn)
        rsSql = SqlCmd.ExecuteReader
        If rsSql.HasRows = True Then
        End If
        Dim SUM, Licence As Integer
        SUM = 0 : Licence = 0
        While rsSql.Read
            SUM = SUM + Val(rsSql.Item("Instances").ToString)
            ' Each host adds Instances/3 + 0.49, rounded to Integer on assignment. For example, 4
            ' instances gives 1.823, which rounds to 2, and 1 instance gives 0.823, which rounds
            ' to 1.
            Licence = Licence + (Val(rsSql.Item("Instances").ToString) / 3 + 0.49)
        End While
        SqlConn.Close()
        ' Exit Sub keeps the success path from running into the error handler.
        Exit Sub
Err_:
        MsgBox("The server was not found or was not accessible. Verify that the instance name is correct")
    End Sub

End Module
