' The voucher data the e-invoice and e-way bill JSON are written from: Tran1 header, party master,
' Tran2 item lines (trantype 1, in the columns the voucher save writes: V1 quantity, V3 taxable amount, V12-V17 GST
' rates and amounts, V57-V58 cess, V4 unit, T24 HSN), VchTransport; read for frmVchEInvoiceBillFilter/frmVchEwayBillFilter.
Partial Module GlobalVariables
    Public Function GstJsonRow(ByVal Sql As String, ParamArray Values() As Object) As Dictionary(Of String, Object)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query(Sql, 1, Values)
        Dim D As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        If rs.EOF Then Return D
        For Each Nm In MasterRowIO.ColumnNames(rs)
            D(Nm) = If(IsDBNull(rs.Fields(Nm).Value), Nothing, rs.Fields(Nm).Value)
        Next
        Return D
    End Function

    Public Function GstJsonRows(ByVal Sql As String, ParamArray Values() As Object) As List(Of Dictionary(Of String, Object))
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query(Sql, 1, Values)
        Dim L As New List(Of Dictionary(Of String, Object))
        Do While Not rs.EOF
            Dim D As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each Nm In MasterRowIO.ColumnNames(rs)
                D(Nm) = If(IsDBNull(rs.Fields(Nm).Value), Nothing, rs.Fields(Nm).Value)
            Next
            L.Add(D) : rs.MoveNext()
        Loop
        Return L
    End Function

    Public Function GstS(D As Dictionary(Of String, Object), ByVal Key As String) As String
        Return If(D.ContainsKey(Key) AndAlso D(Key) IsNot Nothing, Trim(CStr(D(Key))), "")
    End Function

    Public Function GstN(D As Dictionary(Of String, Object), ByVal Key As String) As Double
        Return Math.Round(Val(GstS(D, Key)), 2)
    End Function

    ' State code: the GSTIN's first two digits, else the party state master's code (V1).
    Public Function GstStateCode(ByVal GSTIN As String, ByVal StateMaster As Long) As Integer
        If Len(GSTIN) >= 2 AndAlso IsNumeric(Strings.Left(GSTIN, 2)) Then Return CInt(Strings.Left(GSTIN, 2))
        Return CInt(Val(GstS(GstJsonRow("Select V1 From Master1 Where code = ?", StateMaster), "V1")))
    End Function

    ' The six-digit PIN written in an address, 0 when none.
    Public Function GstPin(ByVal Text As String) As Integer
        Dim M = System.Text.RegularExpressions.Regex.Match(Text & "", "\b[1-9][0-9]{5}\b")
        Return If(M.Success, CInt(M.Value), 0)
    End Function

    ' Item lines with names by ItemBasis (Name, Alias, PrintName, Description = Desc1, Additional =
    ' AddFld1), unit names and the HSN of the item master or, with HsnFromVoucher, of the line.
    Public Function GstJsonItems(ByVal VchCode As Long, ByVal ItemBasis As String, ByVal HsnFromVoucher As Boolean) As List(Of Dictionary(Of String, Object))
        Dim L = GstJsonRows("Select T.V1 as MainQty, T.V3 as AmtBeforeTax, T.V12 as IGSTPer, T.V13 as CGSTPer, T.V14 as SGSTPer, T.V15 as IGSTAmt, T.V16 as CGSTAmt, T.V17 as SGSTAmt, T.V57 as CessIGSTPer, T.V58 as CessIGSTAmt, T.T1 as Desc1, T.T21 as AddFld1, T.T24 as HSNCode, M.name as IName, M.alias as IAlias, M.printname as IPrint, M.T5 as IHsn, (Select name From Master1 Where code = T.V4) as UnitName From Tran2 T Left Join Master1 M On M.code = T.mastercode1 Where T.vchcode = ? And T.trantype = 1 And T.SrNo < 1000 Order By T.SrNo", VchCode)
        For Each D In L
            Dim Nm As String = GstS(D, "IName")
            Select Case ItemBasis
                Case "Alias" : If GstS(D, "IAlias") <> "" Then Nm = GstS(D, "IAlias")
                Case "PrintName" : If GstS(D, "IPrint") <> "" Then Nm = GstS(D, "IPrint")
                Case "Description" : If GstS(D, "Desc1") <> "" Then Nm = GstS(D, "Desc1")
                Case "Additional" : If GstS(D, "AddFld1") <> "" Then Nm = GstS(D, "AddFld1")
            End Select
            D("ProductName") = Nm
            D("Hsn") = If(HsnFromVoucher AndAlso GstN(D, "HSNCode") <> 0, CStr(CLng(GstN(D, "HSNCode"))), GstS(D, "IHsn"))
        Next
        Return L
    End Function

    ' Party master fields by name basis (Name, Alias, PrintName): GSTIN T10, address T2-T5, PIN T71,
    ' state V10, distance T72.
    Public Function GstJsonParty(ByVal Code As Long, ByVal NameBasis As String) As Dictionary(Of String, Object)
        Dim D = GstJsonRow("Select * From Master1 Where code = ?", Code)
        Dim Nm As String = GstS(D, "name")
        If NameBasis = "Alias" AndAlso GstS(D, "alias") <> "" Then Nm = GstS(D, "alias")
        If NameBasis = "PrintName" AndAlso GstS(D, "printname") <> "" Then Nm = GstS(D, "printname")
        D("PartyName") = Nm
        D("StateCode") = GstStateCode(GstS(D, "T10"), CLng(GstN(D, "V10")))
        D("Pin") = If(Val(GstS(D, "T71")) > 0, CInt(Val(GstS(D, "T71"))), GstPin(GstS(D, "T2") & " " & GstS(D, "T3") & " " & GstS(D, "T4") & " " & GstS(D, "T5")))
        Return D
    End Function
End Module
