' Works out the licence state for this installation and stores it in the module's Lic_ fields.
' Connection settings come from the CybeVia registry key, and the storage model picks the source
' of the encrypted licence text: a local temporary licence database or the COMPSINFO database on
' SQL Server. A .Res file next to the executable takes precedence over both. The text is
' decrypted, split into fields and checked against local hardware IDs and the count of running
' clients. When a network is available, an online status lookup can then override the hardware
' status and the registration expiry.
Imports System.IO
Imports Microsoft.Win32
Imports System.Net
Imports System.Management
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports ThoughtWorks.QRCode.Codec

Partial Module CompInfo
    Public Sub LicFileInformation(ByRef TempFilePath As String)

        ' Registry.GetValue returns Nothing when the key or value is missing, so each setting
        ' below can be Nothing.
        Dim StringModel As String = CType(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "StringModel", Nothing), [String])

        Dim SetDataDir As String = CType(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing), [String])

        Dim SetSQLDatabase As String = CType(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing), [String])

        Dim SetPassword As String = CType(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing), [String])

        Dim SetUser As String = CType(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing), [String])

        Dim SetServer As String = CType(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing), [String])

        Dim SetDatadirectory As String = CType(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing), [String])

        ' In VB a string compared with Nothing is also true when it is empty, so an empty or
        ' missing model counts as the Access model here.
        If StringModel = Nothing Or StringModel = "Acc_Model" Then
            GenerateAccessLicence(SetDatadirectory)
        Else
            GenerateSqlLicence()
        End If

        Dim rs As New ADODB.Recordset
        Dim rsNo As New ADODB.Recordset
        Dim LICINFO As String = ""
        Dim NoOfComplicence As String = ""

        Dim CountOfAllComputersWhichRunCybevia As Integer = 0
        Dim TotInstances As Integer = 0
        Dim HostName As String = Dns.GetHostName()
        If StringModel = "Acc_Model" Then
            Try
                Dim files() As String
                files = Directory.GetFiles(SetDataDir, "TempCOMPSINFO.dds")
                ' The temporary licence database is opened before the file check, and it is only
                ' queried when TempCOMPSINFO.dds already exists in the data directory.
                C_DB.TempLicenceDatabase(SetDataDir & "\TempCOMPSINFO")
                If files.Length > 0 Then
                    rs = C_EQ.RunTmpLicenseSqlQueryReturn("select licenseinfo,licenseinfo2 from licinfo ", 1)
                    If rs.RecordCount > 0 Then
                        LICINFO = rs.Fields("licenseinfo").Value
                        ' licenseinfo holds the encrypted licence text, and licenseinfo2 holds a
                        ' separately encrypted compliance flag that later feeds the hardware
                        ' status.
                        NoOfComplicence = DecryptPassword(rs.Fields("licenseinfo2").Value)
                    End If
                End If
            Catch ex As Exception

            End Try
        Else
            Try
                Dim objConn As New SqlClient.SqlConnection

                objConn.ConnectionString = "Data Source=" & SetServer & ";" & _
                         "Initial Catalog=master;" & _
                         "Persist Security Info=True;" & _
                         "User ID=" & SetUser & ";" & _
                         "Password=" & SetPassword & ""

                objConn.Open()

                Dim sql As String

                ' The inner query makes one row per distinct (program_name, status, host_name,
                ' host_process_id) among CybeVia sessions, and the outer query counts those rows
                ' per host. For example, host A with 2 such rows and host B with 1 give Instances
                ' 2 and 1.
                sql = "select count(host_name) as Instances,host_name from (SELECT  host_name from sys.dm_exec_sessions as g where"
                sql = sql & " host_process_id > 0 and program_name = 'CybeVia' "
                sql = sql & "  group by program_name,status,host_name ,host_process_id) as v group by v.host_name"
                Dim cmd As New SqlCommand(sql, objConn)
                Dim dr As SqlDataReader

                dr = cmd.ExecuteReader

                CountOfAllComputersWhichRunCybevia = 0
                TotInstances = 0

                If dr.HasRows Then
                    While dr.Read
                        ' Both counters add the same per-host value, so they end up equal. With
                        ' the example above, each becomes 3.
                        TotInstances += Val(dr("Instances").ToString)
                        CountOfAllComputersWhichRunCybevia += Val(dr("Instances").ToString)
                    End While
                End If

                Dim objConnection As String
                ' This second connection targets the COMPSINFO database, where the licinfo table
                ' lives, rather than master.
                objConnection = "Server=" & SetServer & ";" & _
                   "uid=" & SetUser & ";" & _
                   "pwd=" & SetPassword & ";" & _
                   "database=COMPSINFO"
                Dim SQL_ As String = ("select licenseinfo,licenseinfo2 from licinfo")
                Dim Oconcn As New SqlConnection(objConnection)
                If Oconcn.State = ConnectionState.Open Then
                    Oconcn.Close()
                End If
                Oconcn.Open()

                Dim Ocmd As New SqlCommand(SQL_, Oconcn)
                Dim NewDR As SqlDataReader

                NewDR = Ocmd.ExecuteReader
                If NewDR.Read Then
                    LICINFO = NewDR("licenseinfo").ToString
                    NoOfComplicence = DecryptPassword(NewDR("licenseinfo2").ToString)
                End If

            Catch ex As Exception
                ' Any failure on the SQL path clears the licence text, which sends execution to
                ' the unlicensed branch below unless a .Res file is found.
                LICINFO = ""

            End Try

        End If

        ' Only the first .Res file found in the application folder is used, and its content
        ' replaces whatever licence text the database produced.
        Dim Files_e As String() = Directory.GetFiles(My.Application.Info.DirectoryPath, "*.Res")
        Dim ResFile As String
        If Files_e.Length > 0 Then
            ResFile = Files_e.First
        Else
            ResFile = ""
        End If
        Dim bHavingResFile As Boolean = False
        If Len(Trim(ResFile)) > 0 Then
            Dim fsFile1 As StreamReader = New StreamReader(ResFile)

            LICINFO = ""
            Dim AllData As String = ""
            ' ReadLine returns Nothing at end of file, and VB treats Nothing as equal to "", so
            ' reading stops at the end or at the first blank line. Each line is rejoined with a
            ' line feed, so the result ends in at least one extra line feed.
            Do
                LICINFO = fsFile1.ReadLine()
                AllData = AllData & LICINFO & vbLf
            Loop Until LICINFO = ""
            LICINFO = AllData
            ' A .Res licence starts out compliant, but that value is recomputed below from the
            ' hardware comparison.
            NoOfComplicence = "True"
            bHavingResFile = True
        End If

        ' No licence text means every licence field is blanked and the hardware status is "False".
        If LICINFO = "" Then
            Lic_Reg_Email = ""
            Lic_Serial_No = ""
            Lic_Model = ""
            Lic_Version = ""
            Lic_Count = ""
            Lic_Edition = ""
            Lic_Organsation = ""
            Lic_Add1 = ""
            Lic_Add2 = ""
            Lic_Pincode = ""
            Lic_Hardisk = ""
            Lic_Mac_Address = ""
            Lic_Processor_ID = ""
            Lic_Public_ID = ""
            Lic_Public_ID_country = ""

            Lic_Hardware_Status = "False"
            Lic_Email = ""
            Lic_InstallBy = ""
            Lic_ContactPerson = ""
            Lic_ContactMobile = ""
            Lic_Devel_By = ""

        Else
            Dim Actualkey As String
            Actualkey = LICINFO
            Dim ObjCriptDeKey As New EncryptDecriptVB("")
            Dim Strvalue As Object
            Strvalue = ObjCriptDeKey.DecryptStringKPS(Actualkey)
            Dim WordsK() As String
            ' The decrypted text is a "<;>"-separated record. The indexes used below assume it has
            ' at least 28 fields, 0 to 27; a shorter record throws an IndexOutOfRange exception.
            WordsK = Split(Strvalue, "<;>")


            If bHavingResFile = True Then
                Dim Securitymanager1 As New SecurityManager
                Dim HDSr As String
                Dim MACADDress As String
                Dim ProcID As String
                HDSr = Trim(Securitymanager1.GetHardDiskSerial)
                ProcID = Trim(Securitymanager1.getCPU_ID)
                MACADDress = Trim(Securitymanager1.GetMotherBoardID)
                NoOfComplicence = "False"
                ' For a .Res licence, one matching identifier is enough. The motherboard ID is
                ' tried first, then the disk serial, then the CPU ID, against fields 12, 13 and
                ' 14.
                If MACADDress = WordsK(12) Then
                    NoOfComplicence = "True"
                Else
                    If HDSr = WordsK(13) Then
                        NoOfComplicence = "True"
                    Else
                        If ProcID = WordsK(14) Then
                            NoOfComplicence = "True"
                        End If
                    End If
                End If

            End If
            Lic_Reg_Email = WordsK(0)
            Lic_Serial_No = WordsK(1)
            Lic_Model = WordsK(2)
            Lic_Version = WordsK(3)
            Lic_Count = WordsK(4)
            Lic_Edition = WordsK(5)
            Lic_Organsation = WordsK(6)
            Lic_Add1 = WordsK(8)
            Lic_Add2 = WordsK(9)
            Lic_Pincode = WordsK(10)
            Lic_Hardisk = WordsK(12)
            Lic_Mac_Address = WordsK(13)
            Lic_Processor_ID = WordsK(14)
            Lic_Public_ID = WordsK(15)
            Lic_Public_ID_country = WordsK(16)
            If StringModel = "Acc_Model" Then

                ' The Access path never sets the client counter, so it stays 0 and this test
                ' passes whenever Lic_Count is 0 or more.
                If CountOfAllComputersWhichRunCybevia <= Val(Lic_Count) Then
                    ' Mid keeps only the first four characters. So "True" stays "True", while
                    ' "False" becomes "Fals", which still fails the later equality checks against
                    ' "True".
                    Lic_Hardware_Status = Mid(NoOfComplicence, 1, 4)
                Else
                    Lic_Hardware_Status = "False"
                End If
            Else
                If CountOfAllComputersWhichRunCybevia <= Val(Lic_Count) And TotInstances <= Val(Lic_Count) Then
                    Lic_Hardware_Status = Mid(NoOfComplicence, 1, 4)
                Else
                    Lic_Hardware_Status = "False"
                End If
            End If

            Lic_Email = WordsK(18)
            Lic_InstallBy = WordsK(19)
            Lic_ContactPerson = WordsK(7)
            Lic_ContactMobile = WordsK(20)


            Dim regis As RegistryKey
            ' CreateSubKey opens the key, or creates it if missing, for writing. The expiry from
            ' the licence record is stored first so that a value exists even without the online
            ' lookup.
            regis = Registry.CurrentUser.CreateSubKey("CybeVia")
            regis.SetValue("RegUpto", WordsK(26))
            Lic_Devel_By = WordsK(27)
            If My.Computer.Network.IsAvailable = True Then
                Try
                    Dim str As String = ""
                    str = GetLicPDaysRegHStatus(Lic_Serial_No)
                    If Len(Trim(str)) > 0 Then
                        Dim ArrStr() As String
                        ' The online reply is "Æ"-separated: pending days, expiry, a mode code
                        ' (H1, M1 or P1), then the disk, MAC and processor values to compare in
                        ' fields 3 to 5.
                        ArrStr = Split(str, "Æ")
                        Lic_PendingDays = ArrStr(0)
                        Lic_RegUpto = ArrStr(1)
                        ' A locally valid status is reset and turned back to "True" only if the
                        ' identifier chosen by the mode code matches. An unknown mode code leaves
                        ' it "False".
                        If Lic_Hardware_Status = "True" Then
                            Lic_Hardware_Status = "False"
                            If ArrStr(2) = "H1" Then
                                If Lic_Hardisk = ArrStr(3) Then
                                    Lic_Hardware_Status = "True"
                                End If
                            ElseIf ArrStr(2) = "M1" Then
                                If Lic_Mac_Address = ArrStr(4) Then
                                    Lic_Hardware_Status = "True"
                                End If
                            ElseIf ArrStr(2) = "P1" Then
                                If Lic_Processor_ID = ArrStr(5) Then
                                    Lic_Hardware_Status = "True"
                                End If
                            End If
                        Else
                            Lic_Hardware_Status = "False"
                        End If

                        regis.SetValue("RegUpto", Lic_RegUpto)
                    Else
                        Lic_Hardware_Status = "False"
                    End If
                Catch ex As Exception
                    ' If the lookup fails, the pending days default to 45, and the hardware status
                    ' keeps its offline result.
                    Lic_PendingDays = "45"
                End Try
            End If
            Dim LNP_ As String = CStr(Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "RegUpto", Nothing))

            Lic_RegUpto = LNP_
        End If


    End Sub
End Module
