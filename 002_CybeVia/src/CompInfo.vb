' Holds application-wide state shared across forms: validation flags, screen sizes, the open
' company, version and user details, weekday backup settings, and ADO connections. It also sets up
' licence and support databases. GenerateSqlLicence and GenerateAccessLicence both take the first
' "*.Res" file in the application folder, decrypt it, split it on "<;>" and pick a hardware
' status. Each then writes the raw licence text plus an encrypted "True"/"False" flag into a
' licinfo table. CreateCompDatabase creates Format.dds and NepaliDate.dds through
' CreateAccessDatabase only when they are absent, then fills each new file.
Imports GALRAZO
Imports ADODB
Imports ADOX
Imports System.IO
Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.VisualBasic.PowerPacks

Partial Module CompInfo

    Public bValidateTextBox As Boolean
    Public SubFormValid As Boolean
    Public YesNoClick As Integer
    Public importXmlXlsResponse As Integer

    Public ScreenHeight As Double
    Public ScreenWidth As Double
    Public MainScreenHeight As Double
    Public MainScreenWidth As Double
    Public KP_Model, KP_Server, KP_User, KP_Password, tmpSelectCompCode As String
    Public refreshTest As Boolean
    Public ItemWiseFinalAmt As Double
    Public GridValueValid As Boolean
    Public EnterKey_NotValid, EnterKey_GridList, EnterKey_ValidateSendKey As Boolean
    Public TestingAddons As Boolean
    Public LastDateMMMYYYY As String
    Public LastCheckDate As String
    Public LastCDate As Date

    Public CurrentUser As String
    ''' <summary>
    ''' Both arrays are declared without a size, so they stay Nothing until some code assigns them.
    ''' </summary>
    Public MasterTreeSetting(), TransTreeSetting() As String
    Public DBFY As String
    Public CurrentCompCode As String
    Public CurrentName As String
    Public CurrentState As String
    Public CurrentCountry As String
    Public CurrentRelVersion As String
    Public CurrentMajorVer As String
    Public CurrentMinnorVer As String
    Public CurrentBuildVer As String
    Public CurrentRevisionVer As String
    ''' <summary>
    ''' Starts at 1 rather than the Integer default of 0.
    ''' </summary>
    Public UserType As Integer = 1
    Public TestingUser As Boolean
    Public TestingCount As Integer
    Public CurrentDataPath As String
    Public CurrentCompOpen As Boolean
    Public SecurityPassword As Boolean
    Public DatabaseFullPath As String
    Public DatabaseFullPath2 As String
    Public DatabaseFullPathUser As String
    Public RefreshTreeView As Boolean
    ''' <summary>
    ''' One setting string per weekday, alongside the prompt and enforce flags below.
    ''' </summary>
    Public CurrentUserBackUp_Mon As String
    Public CurrentUserBackUp_Tue As String
    Public CurrentUserBackUp_Wed As String
    Public CurrentUserBackUp_Thu As String
    Public CurrentUserBackUp_Fri As String
    Public CurrentUserBackUp_Sat As String
    Public CurrentUserBackUp_Sun As String
    Public CurrentUserPromptBackup As Boolean
    Public CurrentUserEnforceBackup As Boolean


    ' The open company's financial year database (master1, tran1, print formats ...), as GALRAZO opens it.
    Public KP_Conn As ADODB.Connection = GALRAZO.GlobalConntion.KP_DBFY_Conn
    ''' <summary>
    ''' A single recordset object created when the module loads and shared by every caller that uses
    ''' it.
    ''' </summary>
    Public KP_dr As New ADODB.Recordset

    ''' <summary>
    ''' Created unopened; nothing in this module sets its connection string or opens it.
    ''' </summary>
    Public KP_Comp_conn As New ADODB.Connection


    ''' <summary>
    ''' Does nothing unless the application folder holds at least one "*.Res" file. When one is
    ''' found, the temporary SQL licence database is prepared first. The info and licinfo tables are
    ''' then replaced with values taken from the decrypted licence.
    ''' </summary>
    Public Sub GenerateSqlLicence()
        Dim SqlPath() As String = IO.Directory.GetFiles(My.Application.Info.DirectoryPath(), "*.Res")


        Dim LicPath As String
        If SqlPath.Length > 0 Then
            ' Only the first match is used, even when several "*.Res" files exist.
            LicPath = SqlPath.First
            C_DB.TempSqlLicenceDatabase()
        Else
            LicPath = ""
        End If

        If Len(Trim(LicPath)) > 0 Then
            Dim LicenseInfo As String
            Dim strReadInfo As StreamReader

            strReadInfo = New StreamReader(LicPath)
            Dim MystrLine As String = ""
            ' Reads lines until an empty line or end of file, since ReadLine returns Nothing at
            ' the end and Nothing = "" is True in VB. Every line read, including the stopping one,
            ' gets a trailing vbLf. For example, lines "abc", "def", "" give "abc" & vbLf & "def"
            ' & vbLf & vbLf.
            Do
                Dim mystr1 As String = strReadInfo.ReadLine
                MystrLine = MystrLine & mystr1 & vbLf
                If mystr1 = "" Then

                    Exit Do
                End If
            Loop

            LicenseInfo = MystrLine
            Dim StrLicenseInfo As String = LicenseInfo
            Dim MacAdd As String
            Dim str() As String
            Dim objectval As Object
            Dim ProName As String
            Dim MainsVer As String
            Dim EncryptL2 As String
            Dim InfoL2 As String
            Dim UserAC As String
            Dim ACCode As String
            ' Defaults to the encrypted "False"; it becomes the encrypted "True" only inside a
            ' matching hardware branch below.
            EncryptL2 = EncryptPassword("False")
            Dim sm As SecurityManager = New SecurityManager()

            Dim HardDiskSerial As String = Trim(sm.GetHardDiskSerial())
            Dim Proc_Id As String = Trim(sm.getCPU_ID())
            Dim MotherBoardId As String = Trim(sm.GetMotherBoardID())

            Dim DecKey As New EncryptDecriptVB("")

            ' The decrypted text must split into at least 18 "<;>"-separated fields. Otherwise
            ' str(17) throws, and this method has no handler for it.
            objectval = DecKey.DecryptStringKPS(LicenseInfo)

            str = Split(objectval, "<;>")

            Lic_Hardware_Status = str(17)
            MainsVer = str(2)
            InfoL2 = str(3)
            ACCode = str(4)
            ProName = str(1)


            ' The status value chooses which machine identifier is compared. Any value other than
            ' the three listed leaves the flag at "False".
            If Lic_Hardware_Status = "H1" Then
                If sm.GetMotherBoardID() = MotherBoardId Then
                    EncryptL2 = EncryptPassword("True")
                End If

            ElseIf Lic_Hardware_Status = "M1" Then
                If sm.GetHardDiskSerial() = HardDiskSerial Then
                    EncryptL2 = EncryptPassword("True")

                End If
            ElseIf Lic_Hardware_Status = "P1" Then
                If sm.getCPU_ID() = Proc_Id Then
                    EncryptL2 = EncryptPassword("True")

                End If
            End If

            ' Both tables are emptied first so that after this run they hold only the rows
            ' inserted next.
            C_EQ.Save_SqlLicenceFile("delete from info")
            C_EQ.Save_SqlLicenceFile("delete from licinfo ")

            ' Signature joins three decrypted fields with "|", doubling single quotes for the SQL
            ' literal. For example, "A1", "2", "X'Y" become 'A1|2|X''Y'.
            C_EQ.Save_SqlLicenceFile("INSERT INTO [info] ([Signature])  VALUES ('" & Replace(ACCode & "|" & MainsVer & "|" & InfoL2, "'", "''") & "')")
            C_EQ.Save_SqlLicenceFile("INSERT INTO [licinfo] ([licenseinfo],[licenseinfo2])  VALUES ('" & Replace(LicenseInfo, "'", "''") & "','" & Replace(EncryptL2, "'", "''") & "')")


        End If
    End Sub


    ''' <summary>
    ''' FilePath is a folder where a fresh TempCOMPSINFO database is built. The work happens only
    ''' when the application folder contains a "*.Res" file.
    ''' </summary>
    Public Sub GenerateAccessLicence(ByVal FilePath As String)
        Dim SqlPath As String = FilePath
        Dim SqlFile() As String = IO.Directory.GetFiles(My.Application.Info.DirectoryPath(), "*.Res")
        Dim LicPath As String
        If SqlFile.Length > 0 Then
            Try
                ' Earlier TempCOMPSINFO.* files are deleted so the temporary database can be
                ' created again under the same name.
                Dim FileArray() As String = IO.Directory.GetFiles(FilePath, "TempCOMPSINFO.*")
                For Each FileName As String In FileArray
                    File.Delete(FileName)
                Next

                C_DB.TempLicenceDatabase(FilePath & "\TempCOMPSINFO")

                ' The licinfo table is dropped and recreated so its columns always match the
                ' definition on the next line.
                C_EQ.RunTmpLicenseSqlQueryExecute("drop TABLE licinfo", 1)
                C_EQ.RunTmpLicenseSqlQueryExecute("CREATE TABLE licinfo ([licenseinfo] TEXT,[licenseinfo2] varchar(50))", 1)

                LicPath = SqlFile.First
                If Len(Trim(LicPath)) > 0 Then

                    Dim LicenseInfo As String
                    Dim strReadInfo As StreamReader

                    strReadInfo = New StreamReader(LicPath)
                    Dim MystrLine As String = ""
                    Do
                        Dim mystr1 As String = strReadInfo.ReadLine
                        MystrLine = MystrLine & mystr1 & vbLf
                        If mystr1 = "" Then

                            Exit Do
                        End If
                    Loop

                    LicenseInfo = MystrLine
                    Dim StrLicenseInfo As String = LicenseInfo
                    Dim MacAdd As String
                    Dim str() As String
                    Dim objectval As Object
                    Dim ProName As String
                    Dim MainsVer As String
                    Dim EncryptL2 As String
                    Dim UserAC As String
                    Dim ACCode As String
                    EncryptL2 = EncryptPassword("False")
                    Dim sm As SecurityManager = New SecurityManager()

                    Dim HardDiskSerial As String = Trim(sm.GetHardDiskSerial())
                    Dim Proc_Id As String = Trim(sm.getCPU_ID())
                    Dim MotherBoardId As String = Trim(sm.GetMotherBoardID())

                    Dim DecKey As New EncryptDecriptVB("")

                    objectval = DecKey.DecryptStringKPS(LicenseInfo)

                    str = Split(objectval, "<;>")
                    ' These shared licence fields keep their values after this call, so other code
                    ' can read them.
                    Lic_Hardware_Status = str(17)
                    Lic_Hardisk = str(12)
                    Lic_Mac_Address = str(13)
                    Lic_Processor_ID = str(14)


                    If Lic_Hardware_Status = "H1" Then
                        If Lic_Mac_Address = HardDiskSerial Then
                            EncryptL2 = EncryptPassword("True")
                        End If

                    ElseIf Lic_Hardware_Status = "M1" Then
                        If Lic_Hardware_Status = MotherBoardId Then
                            EncryptL2 = EncryptPassword("True")
                        End If
                    ElseIf Lic_Hardware_Status = "P1" Then
                        If Lic_Processor_ID = Proc_Id Then
                            EncryptL2 = EncryptPassword("True")
                        End If

                    End If
                    ' Clearing the table before the insert leaves it holding only this run's row.
                    C_EQ.RunTmpLicenseSqlQueryExecute("delete from licinfo ", 1)
                    C_EQ.RunTmpLicenseSqlQueryExecute("INSERT INTO [licinfo] ([licenseinfo],[licenseinfo2])  VALUES ('" & Replace(LicenseInfo, "'", "''") & "','" & Replace(EncryptL2, "'", "''") & "')", 1)

                End If
            Catch ex As Exception

                ' Any exception ends the work silently. FilePath is ByVal, so clearing it does not
                ' change the caller's value.
                FilePath = ""
            End Try

        Else
            FilePath = ""
        End If
    End Sub

    ''' <summary>
    ''' Each support database is created and filled only when its file is missing from the
    ''' application folder. Existing files are never touched.
    ''' </summary>
    Public Sub CreateCompDatabase()


        Dim FormatInfo() As String = IO.Directory.GetFiles(My.Application.Info.DirectoryPath(), "Format.dds")
        If FormatInfo.Length = 0 Then
            CreateAccessDatabase(My.Application.Info.DirectoryPath() + "\Format.dds")
            CreateFormatDatabase()
        End If

        Dim NepaliDateInfo() As String = IO.Directory.GetFiles(My.Application.Info.DirectoryPath(), "NepaliDate.dds")
        If NepaliDateInfo.Length = 0 Then
            CreateAccessDatabase(My.Application.Info.DirectoryPath() + "\NepaliDate.dds")
            CreateNepalidateDatabase()
        End If
    End Sub
    ''' <summary>
    ''' Uses ADOX to create a new password-protected Jet 4.0 database at the given path. It returns
    ''' True on success and False only on a COMException, such as when the file already exists.
    ''' Other exception types propagate to the caller.
    ''' </summary>
    Public Function CreateAccessDatabase(ByVal DatabaseFullPath As String) As Boolean
        Dim cat As New ADOX.Catalog
        Dim StrConnection As String

        Try
            StrConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data Source=" & DatabaseFullPath
            cat.Create(StrConnection)
            Return True
        Catch ex As System.Runtime.InteropServices.COMException
            Return False
        Finally
            ' Runs on both paths and releases the catalog reference.
            cat = Nothing
        End Try

    End Function

End Module
