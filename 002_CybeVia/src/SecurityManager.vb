' Reads hardware identifiers through WMI queries, checks e-mail syntax by hand, and fetches the
' public IP and a country string from a web page. The methods share no state and can be called in
' any order. Most identifier methods reduce their result to a 15-character uppercase slice, and
' their On Error handlers return Nothing instead of raising. GetBios has no handler.
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Management
Imports System.Net

Class SecurityManager
    ''' <summary>
    ''' Returns the MAC of the first adapter whose IPEnabled is true, an empty string when none
    ''' qualifies, or Nothing if the query raises.
    ''' </summary>
    Public Function GetMACAddress() As String
        On Error GoTo ErrorHandler
        Dim mc As ManagementClass = New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim moc As ManagementObjectCollection = mc.GetInstances()
        Dim strMACAddress As String = ""
        Dim intCount As Integer = 0

        For Each mo As ManagementObject In moc
            If CBool(mo("IPEnabled")) = True And strMACAddress = "" Then
                strMACAddress = mo("MacAddress").ToString()
                Exit For
            End If
            intCount = intCount + 1
        Next
        Return strMACAddress
ErrorHandler:
        Exit Function
    End Function
    Public Function GetProcessorId() As String
        On Error GoTo Err_GetProcessorId
        Dim oRet As ManagementBaseObject
        Dim oMC As ManagementObjectSearcher
        Dim strProcessorId As String

        oMC = New ManagementObjectSearcher("select * from Win32_Processor")
        For Each oRet In oMC.Get
            strProcessorId = oRet("ProcessorId")
        Next
        strProcessorId = Replace(strProcessorId, "/", "")
        ' Takes 15 characters starting 15 before the end, so the last character is dropped; a
        ' 20-character id yields characters 5 through 19. Ids under 16 characters give Mid a start
        ' below 1, which raises, and the handler returns Nothing.
        strProcessorId = UCase(Mid(strProcessorId, Len(strProcessorId) - 15, 15))
        GetProcessorId = strProcessorId
        Exit Function

Err_GetProcessorId:
        Exit Function
    End Function
    ''' <summary>
    ''' Runs the same steps as GetProcessorId and gives the same result.
    ''' </summary>
    Public Function getCPU_ID() As String
        On Error GoTo errHand
        Dim oRet As ManagementBaseObject
        Dim oMC As ManagementObjectSearcher
        Dim strProcessorId As String

        oMC = New ManagementObjectSearcher("select * from Win32_Processor")
        For Each oRet In oMC.Get
            strProcessorId = oRet("ProcessorId")
        Next
        strProcessorId = Replace(strProcessorId, "/", "")
        strProcessorId = UCase(Mid(strProcessorId, Len(strProcessorId) - 15, 15))
        getCPU_ID = strProcessorId
        Exit Function
errHand:
        Exit Function
    End Function
    Public Function GetHardDiskSerial() As String
        On Error GoTo Err_GetHardDiskSerial
        Dim moReturn As Management.ManagementObjectCollection
        Dim moSearch As Management.ManagementObjectSearcher
        Dim mo As Management.ManagementObject
        Dim strModel As String
        Dim strSerial As String
        Dim strInterface As String
        ' The fixed nine-character prefix goes ahead of the collected serials. If the total is
        ' still under 16 characters, as when no drive qualifies, Mid raises and Nothing is
        ' returned.
        Dim strHDDSerial As String = "987654321"
        Dim strToken As String

        moSearch = New Management.ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
        moReturn = moSearch.Get()

        For Each mo In moReturn
            strModel = mo.Item("Model").ToString
            strInterface = mo.Item("InterfaceType").ToString
            strSerial = mo.Item("SerialNumber").ToString
            Select Case strInterface
                ' Drives reporting any other interface type, such as USB, are skipped; qualifying
                ' serials are concatenated in enumeration order.
                Case "IDE", "ATA", "PATA", "SATA", "SCSI", "EIDE"
                    strToken = strToken & Trim(strSerial)
            End Select
        Next
        strHDDSerial = strHDDSerial & strToken
        strHDDSerial = Replace(strHDDSerial, "/", "")
        strHDDSerial = UCase(Mid(strHDDSerial, Len(strHDDSerial) - 15, 15))
        GetHardDiskSerial = strHDDSerial
        Exit Function

Err_GetHardDiskSerial:
        Exit Function
    End Function
    Public Function GetMotherBoardID() As String
        On Error GoTo Err_GetMotherBoardID
        Dim mc As ManagementClass
        Dim oReturn As ManagementBaseObject
        Dim oMoc As ManagementObjectCollection
        Dim strMotherboardID As String
        Dim oMsearch As ManagementObjectSearcher

        oMsearch = New ManagementObjectSearcher("select * from Win32_BaseBoard")
        strMotherboardID = ""
        ' With a three-character serial the combined text is 18 long, and Mid returns characters 3
        ' to 17. An empty serial leaves 15 characters and a start of 0, so Nothing is returned.
        Dim strMB As String = "987654321234567"
        For Each oReturn In oMsearch.Get
            strMotherboardID = oReturn("SerialNumber")
        Next
        strMotherboardID = strMB & Replace(strMotherboardID, "/", "")
        strMotherboardID = UCase(Mid(strMotherboardID, Len(strMotherboardID) - 15, 15))
        Return strMotherboardID

Err_GetMotherBoardID:
        Exit Function
    End Function
    ''' <summary>
    ''' Keeps the serial of the last BIOS row, or an empty string if none. WMI errors propagate to
    ''' the caller.
    ''' </summary>
    Public Function GetBios() As String

        Dim strBiosSerial As String = String.Empty
        Dim query As New SelectQuery("Win32_bios")
        Dim search As New ManagementObjectSearcher(query)
        Dim tmpreturn As ManagementObject
        For Each tmpreturn In search.Get
            strBiosSerial = tmpreturn.Item("serialnumber").ToString()
        Next
        Return strBiosSerial
    End Function

    ''' <summary>
    ''' Rejects double quotes, "..", the listed punctuation and spaces. It then requires text before
    ''' the first "@", no second "@", and a domain with text on both sides of its first dot. A
    ''' failed step exits the Try with bValidate False.
    ''' </summary>
    Public Function ValidEmail(ByVal strCheck As String) As Boolean
        Dim intCount As Integer
        Dim bValidate As Boolean
        Dim strTmp As String

        Try
            bValidate = InStr(1, strCheck, Chr(34)) <= 0

            If Not bValidate Then
                Exit Try
            End If

            bValidate = InStr(1, strCheck, "..") <= 0

            If Not bValidate Then
                Exit Try
            End If

            ' Both branches ask whether any forbidden character occurs in strCheck; the loop only
            ' runs over the shorter of the two strings.
            If Len(strCheck) > Len("!#$%^&*()=+{}[]|\;:'/?>,< ") Then
                For intCount = 1 To Len("!#$%^&*()=+{}[]|\;:'/?>,< ")
                    If InStr(strCheck, Mid$("!#$%^&*()=+{}[]|\;:'/?>,< ", intCount, 1)) > 0 Then
                        bValidate = False
                        Exit Try
                    End If
                Next
            Else
                For intCount = 1 To Len(strCheck)
                    If InStr("!#$%^&*()=+{}[]|\;:'/?>,< ", Mid$(strCheck, intCount, 1)) > 0 Then
                        bValidate = False
                        Exit Try
                    End If
                Next
            End If

            If InStr(1, strCheck, "@") > 1 Then
                bValidate = Len(Left$(strCheck, InStr(1, strCheck, "@") - 1)) > 0
            Else
                bValidate = False
            End If

            If Not bValidate Then
                Exit Try
            End If

            strCheck = Right$(strCheck, Len(strCheck) - InStr(1, strCheck, "@"))

            bValidate = InStr(1, strCheck, "@") <= 0

            If Not bValidate Then
                Exit Try
            End If

            ' For a domain "mail.example.com", strTmp is "example.com", and the Left$ below cuts
            ' strCheck to "mail".
            strTmp = Right$(strCheck, Len(strCheck) - InStr(1, strCheck, "."))

            ' A dotless domain passes here because strTmp is the whole domain. Left$ then gets
            ' length -1 and raises ArgumentException, which the Catch turns into False.
            bValidate = Len(strTmp) > 0 And InStr(1, strCheck, ".") < Len(strCheck)

            If Not bValidate Then
                Exit Try
            Else
                strCheck = Left$(strCheck, Len(strCheck) - Len(strTmp) - 1)
            End If

            Do While InStr(1, strCheck, ".") > 1
                If Len(strCheck) >= InStr(1, strCheck, ".") Then
                    strCheck = Left$(strCheck, Len(strCheck) - (InStr(1, strCheck, ".") - 1))
                Else
                    bValidate = False
                    Exit Try
                End If
            Loop

            ' A domain such as ".com" arrives here empty and is rejected.
            If strCheck = "." Or Len(strCheck) = 0 Then
                bValidate = False
            End If
        Catch ex As ArgumentException
            ValidEmail = False
            Exit Function
        End Try

        ValidEmail = bValidate
    End Function
    Public Function GetIPAddressCountry() As String
        On Error GoTo ErrorHandler
        Dim net As String
        Dim client As New System.Net.WebClient
        net = client.DownloadString("http://www.ip-adress.com/")
        Dim result As String = net
        net = (New Regex("\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}")).Matches(net)(0).ToString
        Dim ipindex As String = "<em>"
        Dim startindex As Integer = result.IndexOf(ipindex)
        Dim endindex As Integer = result.IndexOf("</em>")
        ' IndexOf is zero-based and Mid one-based, so the text after "<em>" at index s starts at s
        ' + 5. For "<em>IN</em>" the end tag is at 6, and Mid(result, 5, 2) gives "IN".
        Dim country As String = net & "," & Mid(result, startindex + 5, endindex - startindex - 4)
        Return country
ErrorHandler:
        ' Any failure, including a page with no IP-like match, returns ",,,".
        Return ",,,"
    End Function
End Class
