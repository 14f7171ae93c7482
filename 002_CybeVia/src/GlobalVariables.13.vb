' Names the barcode, blend and voucher configuration forms share.
Partial Module GlobalVariables
    ' The kind of UserApprovalConfig settings (its V1): vouchers are kind 2, as on the voucher approval screen.
    Public Enum ENUM_SECTION
        SEC_STOCK_ENTRY = 2
    End Enum

    ' The approval a new voucher of type VchType and series SeriesCode starts with, from the approval settings
    ' (UserApprovalConfig: V3 voucher type, V8 series or 0 for all, V4 verification and V5 approval required):
    ' 1 (not approved) when either is required, else 0.
    Public Function LoadMasterVchApproval(ByVal VchType As Long, ByVal Section As Long, ByVal SeriesCode As Long) As MasterStuctures.udtMasterVchApproval
        LoadMasterVchApproval.MasterApprovalStatus = 0
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From UserApprovalConfig Where V1 = ? And V3 = ? And (V8 = 0 Or V8 = ?)", 0, Section, VchType, SeriesCode)
        While Not Rs.EOF
            If Val(Rs.Fields("V4").Value & "") <> 0 Or Val(Rs.Fields("V5").Value & "") <> 0 Then LoadMasterVchApproval.MasterApprovalStatus = 1
            Rs.MoveNext()
        End While
    End Function

    ' The company's country as the program's country list numbers it (Format.dds DefaultSetting, MasterType 1),
    ' 0 when it is not listed.
    Public ReadOnly Property Exe_Countrywise As Long
        Get
            Dim Conn As New ADODB.Connection
            Conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & My.Application.Info.DirectoryPath & "\Format.dds"
            Conn.Open()
            Try
                Dim Cmd As New ADODB.Command
                Cmd.ActiveConnection = Conn
                Cmd.CommandText = "Select Code From DefaultSetting Where MasterType = 1 And DefaultName = ?"
                Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, CompanyInfoIxdatix.Country & ""))
                Dim Rs As ADODB.Recordset = Cmd.Execute()
                Return If(Rs.EOF, 0, CLng(Val(Rs.Fields("Code").Value & "")))
            Finally
                Conn.Close()
            End Try
        End Get
    End Property

    ' The miscellaneous settings record of a settings code and type: udtConfigMisc carries only its key.
    Public Function LoadConfigMiscInfoIxdatix(ByVal MasterCode As Long, ByVal MasterType As Long) As MasterStuctures.udtConfigMisc
        LoadConfigMiscInfoIxdatix.MasterCode = MasterCode
        LoadConfigMiscInfoIxdatix.MasterType = MasterType
    End Function

    ' A voucher series' POS bill sundries (ConfVoucherSeries.udtPOSSetting.udtBSundry, as the POS settings keep
    ' them) saved as its GridSetting rows (GridID POSBSundry): SrNo, Caption the type, T1 the bill sundry code,
    ' T2 what it applies on.
    Public Sub SaveVchPosBSundry_fld(ByVal Series As MasterDetails)
        GlobalConstant.KP_Query("Delete From GridSetting Where GridID = ? And SeriesCode = ?", 1, "POSBSundry", Series.Code)
        Dim Rows() As ConfigurationInfo.udtPOSBSundryRow = NewGlobalConstant.ConfVoucherSeries.udtPOSSetting.udtBSundry
        If Rows Is Nothing Then Exit Sub
        For Each Row As ConfigurationInfo.udtPOSBSundryRow In Rows
            If Row.BSType & "" = "" Then Continue For
            GlobalConstant.KP_Query("Insert Into GridSetting (GridID, SeriesCode, SrNo, Caption, T1, T2) Values (?, ?, ?, ?, ?, ?)", 1, "POSBSundry", Series.Code, Row.SrNo, Row.BSType, Row.BSCode, Row.BSAppliedOn & "")
        Next
    End Sub
End Module
