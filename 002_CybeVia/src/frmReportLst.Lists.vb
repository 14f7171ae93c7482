' frmReportLst's lists: the period's vouchers of one type (Transactions > a voucher type > List / QC List), the opening
' references of Opening Information, a master's or voucher's history, the users, the party-item price structures, the
' bills of material and the e-way bill errors of a voucher. True where NewMasterType is one of them.
Partial Class frmReportLst
    ' Opening Information > Modify (frmOpenPendingRefPop): a voucher type's list key with "Open" after it lists that
    ' type's vouchers of its Opening series.
    Private OpeningSeriesOnly As Boolean

    Private Function LoadListReport() As Boolean
        If NewMasterType.EndsWith("ListOpen") Then
            OpeningSeriesOnly = True : NewMasterType = NewMasterType.Substring(0, NewMasterType.Length - 4)
            Try : Return LoadListReport() : Finally : OpeningSeriesOnly = False : NewMasterType &= "Open" : End Try
        End If
        Select Case NewMasterType
            Case "SaleQuotationList" : LoadVchList(26)
            Case "SaleOrderList" : LoadVchList(12)
            Case "MatIssueList" : LoadVchList(11)
            Case "SalesList" : LoadVchList(9)
            Case "SalesRetList" : LoadVchList(3)
            Case "QCSaleReturnList" : LoadVchList(3, True)
            Case "PurchQuotationList" : LoadVchList(27)
            Case "PurchOrderList" : LoadVchList(13)
            Case "GatePassOutList" : LoadVchList(29)
            Case "GatePassInList" : LoadVchList(28)
            Case "MatRetList" : LoadVchList(4)
            Case "QCMatRetList" : LoadVchList(4, True)
            Case "JobWrkTranList" : LoadVchList(39)
            Case "PurcList" : LoadVchList(2)
            Case "QCPurcList" : LoadVchList(2, True)
            Case "PurchReturnList" : LoadVchList(10)
            Case "RecList" : LoadVchList(14)
            Case "PayList" : LoadVchList(19)
            Case "JourList" : LoadVchList(16)
            Case "ContraList" : LoadVchList(15)
            Case "DrNoteList" : LoadVchList(17)
            Case "CrNoteList" : LoadVchList(18)
            Case "IntChallanOutList" : LoadVchList(40)
            Case "IntChallanInList" : LoadVchList(41)
            Case "QCICRList" : LoadVchList(41, True)
            Case "StkTransList" : LoadVchList(5)
            Case "QCStkTransList" : LoadVchList(5, True)
            Case "StkJournalList" : LoadVchList(8)
            Case "QCStkJournalList" : LoadVchList(8, True)
            Case "ProductionList" : LoadVchList(6)
            Case "QCProductionList" : LoadVchList(6, True)
            Case "UnassembleList" : LoadVchList(7)
            Case "IndentList" : LoadVchList(31)
            Case "JobCardCreationList" : LoadVchList(42)
            Case "WorkOrderList" : LoadVchList(30)
            Case "PackingListList" : LoadVchList(35)
            Case "PStkVerificationList" : LoadVchList(36)
            Case "BlendProdList" : LoadVchList(8, False, "Blend")
            Case "MismatchAccVch" : LoadMismatchAccVch()
            Case "ListOpenInfoRef" : LoadOpenInfoRefList()
            Case "Mastercodehistory" : LoadCodeHistory(1)
            Case "Vchodehistory" : LoadCodeHistory(2)
            Case "UserList" : LoadUserList()
            Case "BOMList" : LoadBOMList()
            Case "EwayBillError", "EInvoiceError" : LoadEwayBillError()
            Case "PartyItemList" : LoadPartyItemList()
            Case Else : Return False
        End Select
        Return True
    End Function

    ' A voucher type's caption as the Transactions menu shows it.
    Private Shared Function ListVchCaption(ByVal VchType As Integer) As String
        Dim i As Integer = Array.IndexOf(New Integer() {26, 12, 11, 9, 3, 27, 13, 29, 28, 4, 39, 2, 10, 14, 19, 16, 15, 17, 18, 40, 41, 5, 8, 6, 7, 31, 42, 30, 35, 36}, VchType)
        If i < 0 Then Return VchName(VchType)
        Return New String() {CaptionFullSaleQuotation, CaptionFullSaleOrder, CaptionFullDeliveryNote, CaptionFullSales, CaptionFullSaleReturn, CaptionFullPurchaseQuotation, CaptionFullPurchaseOrder, CaptionFullGatePassOut, CaptionFullGatePassIn, CaptionFullMaterialReceiptNote, CaptionFullJobWorkTransfer, CaptionFullPurchase, CaptionFullPurchaseReturn,
            CaptionFullReceipt, CaptionFullPayment, CaptionFullJournal, CaptionFullContra, CaptionFullDebitNote, CaptionFullCreditNote, CaptionFullInterChallanIssue, CaptionFullInterChallanReceipt, CaptionFullStockTransfer, CaptionFullStockJournal, CaptionFullProduction, CaptionFullUnassemble, CaptionFullIndent, CaptionFullJobCard, CaptionFullWorkOrder, CaptionFullPackingList, CaptionFullStockVerification}(i)
    End Function

    ' The period's vouchers of one type with their party (else the first account line, else the location), narration and
    ' amount; a QC list adds whether the voucher's quality check is saved (VchQCItems rows). A Series name lists only
    ' that series' vouchers (the Blend series' stock journals are the blend productions).
    Private Sub LoadVchList(ByVal VchType As Integer, Optional ByVal QC As Boolean = False, Optional ByVal Series As String = "")
        Dim Cols As New List(Of String) From {"Particulars", "Date", "Vch No.", "Narration", "Amount"}
        If QC Then Cols.Add("QC")
        RepColumns(If(Series = "", ListVchCaption(VchType), Series & " Production") & If(QC, " QC List", " List"), Cols.ToArray())
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, T.seriescode, T.dated, T.VchNo, T.Narration1, T.amount, (Select name From Master1 Where code = T.v1) as Party, (Select name From Master1 Where code = (Select mastercode1 From Tran2 Where vchcode = T.vchcode And trantype = 0 And SrNo = 1)) as Acc, (Select name From Master1 Where code = T.v2) as MC, (Select count(*) From VchQCItems Where vchcode = T.vchcode) as QC From Tran1 T Where T.vchtype = ? And T.dated >= ? And T.dated <= ?" & NotCancelled & If(OpeningSeriesOnly, " And T.seriescode In (Select code From Master1 Where MasterType = 21 And Name = 'Opening')", "") & If(Series = "", "", " And T.seriescode = " & GlobalConstant.C_MS.MasterSeriesName2Code(Series, VchType)) & " Order By T.dated, T.vchcode", 1, VchType, SDate, EDate)
        Dim Tot As Double
        Do While Not rs.EOF
            Dim Cells As New List(Of String) From {If(rs.Fields("Party").Value & "" <> "", rs.Fields("Party").Value & "", If(rs.Fields("Acc").Value & "" <> "", rs.Fields("Acc").Value & "", rs.Fields("MC").Value & "")), Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & ""), rs.Fields("Narration1").Value & "", Format(Val(rs.Fields("amount").Value & ""), "0.00")}
            If QC Then Cells.Add(If(Val(rs.Fields("QC").Value & "") > 0, "Done", "Pending"))
            Tot += Val(rs.Fields("amount").Value & "")
            MastList.Items.Add(New ListViewItem(Cells.ToArray()) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(Tot, "0.00")}))
    End Sub

    ' The opening references entered under Opening Information: VchItemRef rows of no voucher (vchcode 0).
    Private Sub LoadOpenInfoRefList()
        RepColumns("Opening Information List", "Party", "Vch Type", "Ref No.", "Item", "Date", "Due Date", "Quantity", "Amount")
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select R.VchType, R.RefNo, R.Dated, R.DueDate, R.MainQty, R.Amount, (Select name From Master1 Where code = R.PartyCode) as Party, (Select name From Master1 Where code = R.ItemCode) as Item From VchItemRef R Where R.vchcode <= 0 Order By 7, R.Dated, R.RefCode", 1)
        Do While Not rs.EOF
            MastList.Items.Add(New ListViewItem({rs.Fields("Party").Value & "", ListVchCaption(Val(rs.Fields("VchType").Value & "")), rs.Fields("RefNo").Value & "", rs.Fields("Item").Value & "", Format(rs.Fields("Dated").Value, "dd-MM-yyyy"), Format(rs.Fields("DueDate").Value, "dd-MM-yyyy"), Format(Val(rs.Fields("MainQty").Value & ""), "0.00"), Format(Val(rs.Fields("Amount").Value & ""), "0.00")}))
            rs.MoveNext()
        Loop
    End Sub

    ' A master's (Kind 1) or voucher's (Kind 2) history, code in ReportFilters(0): its CheckList rows (method 1 added,
    ' 2 modified), as the forms' "Added By / Modify By" line reads them.
    Private Sub LoadCodeHistory(ByVal Kind As Integer)
        RepColumns(If(Kind = 1, "Master", "Voucher") & " History", "Action", "User", "Date")
        Lbl_Header3.Text = If(Kind = 1, GlobalConstant.C_MS.MasterCode2Name(ReportFilters(0)), "Vch No. " & Trim(GlobalConstant.KP_Query("Select VchNo From Tran1 Where vchcode = ?", 1, ReportFilters(0)).Fields("VchNo").Value & ""))
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select method, username, entrydate From CheckList Where type = ? And vchcode = ? Order By entrydate, entrydate1", 1, Kind, ReportFilters(0))
        Do While Not rs.EOF
            MastList.Items.Add(New ListViewItem({If(Val(rs.Fields("method").Value & "") = 1, "Added", "Modified"), rs.Fields("username").Value & "", rs.Fields("entrydate").Value & ""}))
            rs.MoveNext()
        Loop
    End Sub

    ' The company's users (UserControl) with their type as the user form shows UT (0 Manager, 1 User, else Admin).
    Private Sub LoadUserList()
        RepColumns("User List", "User", "Person Name", "User Type", "Under User")
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Name, PersonName, UT, UnderUser From UserControl Order By SrNo", 0)
        Do While Not rs.EOF
            Dim UT As String = rs.Fields("UT").Value & ""
            MastList.Items.Add(New ListViewItem({rs.Fields("Name").Value & "", rs.Fields("PersonName").Value & "", If(UT = "0", "Manager", If(UT = "1", "User", "Admin")), rs.Fields("UnderUser").Value & ""}))
            rs.MoveNext()
        Loop
    End Sub

    ' Administration's List Of Price Structure: every party-item price structure row (PartyPriceStracture, kept by
    ' frmPartyWiseSaleDiscMark: VchType 9 sales, 2 purchase; a party or party group, an item, item group or parameter
    ' group) with its date and prices, as that form's grid shows them.
    Private Sub LoadPartyItemList()
        RepColumns("List Of Price Structure", "Sales / Purchase", "Party", "Item", "Date", "MRP", "Price", "Alt Price", "Sub Price", "Discount", "Markup")
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From PartyPriceStracture Order By VchType Desc, Dated, Type", 0)
        Do While Not rs.EOF
            MastList.Items.Add(New ListViewItem({If(Val(rs.Fields("VchType").Value & "") = 9, "Sales", "Purchase"), GlobalConstant.C_MS.MasterCode2Name(If(Val(rs.Fields("PartyCode").Value & "") <> 0, rs.Fields("PartyCode").Value, rs.Fields("PartyGrp").Value)), GlobalConstant.C_MS.MasterCode2Name(If(Val(rs.Fields("ItemCode").Value & "") <> 0, rs.Fields("ItemCode").Value, rs.Fields("ItemGrp").Value)), Format(rs.Fields("Dated").Value, "dd-MM-yyyy"), Format(Val(rs.Fields("MRP").Value & ""), "0.00"), Format(Val(rs.Fields("SalePrice").Value & ""), "0.00"), Format(Val(rs.Fields("AltPrice").Value & ""), "0.00"), Format(Val(rs.Fields("SubPrice").Value & ""), "0.00"), rs.Fields("CompDiscount").Value & "", rs.Fields("CompMarkup").Value & ""}))
            rs.MoveNext()
        Loop
    End Sub

    ' The bills of material (Master1 type 15: V8 the item produced, T2 its quantity, V11 the unit) with the count of their
    ' raw material (BomMaster Type 1) and by-product (Type 2) lines.
    Private Sub LoadBOMList()
        RepColumns("Bill Of Material List", "BOM", "Item Produced", "Quantity", "Unit", "Raw Materials", "By-Products")
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.name, (Select name From Master1 Where code = M.V8) as Item, M.T2, (Select name From Master1 Where code = M.V11) as Unit, (Select count(*) From BomMaster B Where B.MasterCode = M.code And B.Type = 1) as Raw, (Select count(*) From BomMaster B Where B.MasterCode = M.code And B.Type = 2) as ByP From Master1 M Where M.mastertype = 15 Order By M.name", 1)
        Do While Not rs.EOF
            MastList.Items.Add(New ListViewItem({rs.Fields("name").Value & "", rs.Fields("Item").Value & "", Format(Val(rs.Fields("T2").Value & ""), "0.00"), rs.Fields("Unit").Value & "", rs.Fields("Raw").Value & "", rs.Fields("ByP").Value & ""}))
            rs.MoveNext()
        Loop
    End Sub

    ' What the e-way bill JSON (frmVchEwayBillFilter) of voucher tmpvchcode, and of each voucher of a bulk run handed on in
    ' ReportFilters, lacks: a sale/purchase or return, the company's GSTIN and PIN, the party's PIN and state, each item's
    ' HSN code, a vehicle number or transporter ID. For the e-invoice JSON (frmVchEInvoiceBillFilter, "EInvoiceError") the
    ' buyer's GSTIN in place of the transport.
    Private Sub LoadEwayBillError()
        RepColumns(If(NewMasterType = "EInvoiceError", "E-Invoice Errors", "E-Way Bill Errors"), "Vch No.", "Date", "Error")
        MastList.Columns(2).Width = 600 : MastList.Columns(2).TextAlign = HorizontalAlignment.Left
        Dim Codes As New List(Of Long) From {tmpvchcode}
        For Each C In ReportFilters
            If Val(C & "") > 0 Then Codes.Add(Val(C & ""))
        Next
        Dim Co = CompanyInfoIxdatix
        For Each Code As Long In Codes
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select vchcode, vchtype, seriescode, VchNo, dated, v1 From Tran1 Where vchcode = ?", 1, Code)
            If rs.EOF Then Continue For
            Dim Errs As New List(Of String)
            If Array.IndexOf(New Integer() {2, 3, 9, 10}, CInt(Val(rs.Fields("vchtype").Value & ""))) < 0 Then Errs.Add("Not a sale, purchase or return voucher")
            If Trim(Co.GSTIN & "") = "" Then Errs.Add("Company GSTIN not given")
            If GstPin(Co.Add1 & " " & Co.Add2 & " " & Co.Add3 & " " & Co.Add4) = 0 Then Errs.Add("Company PIN code not given in its address")
            Dim P = GstJsonParty(CLng(Val(rs.Fields("v1").Value & "")), "Name")
            If CInt(P("Pin")) = 0 Then Errs.Add("PIN code of party " & GstS(P, "PartyName") & " not given")
            If CInt(P("StateCode")) = 0 Then Errs.Add("State of party " & GstS(P, "PartyName") & " not given")
            If NewMasterType = "EInvoiceError" AndAlso GstS(P, "T10") = "" Then Errs.Add("GSTIN of party " & GstS(P, "PartyName") & " not given")
            For Each D In GstJsonItems(Code, "Name", False)
                If Val(GstS(D, "Hsn")) = 0 Then Errs.Add("HSN code of item " & GstS(D, "ProductName") & " not given")
            Next
            Dim Tr = GstJsonRow("Select * From VchTransport Where vchcode = ?", Code)
            If NewMasterType = "EwayBillError" AndAlso GstS(Tr, "Vechile") = "" AndAlso GstS(Tr, "TransportID") = "" Then Errs.Add("Vehicle No. or Transporter ID not given")
            If Errs.Count = 0 Then Errs.Add("No errors")
            For Each E As String In Errs
                MastList.Items.Add(New ListViewItem({Trim(rs.Fields("VchNo").Value & ""), Format(rs.Fields("dated").Value, "dd-MM-yyyy"), E}) With {.Tag = VchTag(rs)})
            Next
        Next
    End Sub
End Class
