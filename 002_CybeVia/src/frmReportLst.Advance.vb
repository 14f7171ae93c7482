' frmReportLst's advance inventory, production, inventory summary, MIS and planning reports: True where NewMasterType is one of them.
' The reference reports read VchItemRef as the pending loaders of frmPendingVch do: a quotation, order, challan, indent, job
' work or gate pass line opens a reference (method 1, its quantity positive) and each voucher made against it adjusts it
' (method 2, its quantity negative), so the rows of a reference sum to what is still pending on it. The voucher that opened
' it tells the kind: its type and (for deliveries, receipts and the like) its RecType, ModeTypeRectype's IDs.
Partial Class frmReportLst
    Private Function LoadAdvanceReport() As Boolean
        Select Case NewMasterType
            ' Quotations (26 sale, 27 purchase), orders (12 sale, 13 purchase).
            Case "SalesQuotation" : LoadRefReport("Sales Quotation Statement", "V.vchtype = 26", "S")
            Case "SaleQuotationsPartyWise" : LoadRefReport("Pending Sales Quotations (Party Wise)", "V.vchtype = 26", "P")
            Case "SaleQuotationsItemWise" : LoadRefReport("Pending Sales Quotations (Item Wise)", "V.vchtype = 26", "I")
            Case "PurcQuotation" : LoadRefReport("Purchase Quotation Statement", "V.vchtype = 27", "S")
            Case "PurcQuotationsPartyWise" : LoadRefReport("Pending Purchase Quotations (Party Wise)", "V.vchtype = 27", "P")
            Case "PurcQuotationsItemWise" : LoadRefReport("Pending Purchase Quotations (Item Wise)", "V.vchtype = 27", "I")
            Case "PartyWise" : LoadVchLines("Compare Purchase Quotations (Party Wise)", "V.vchtype = 27", False)
            Case "ItemWise" : LoadVchLines("Compare Purchase Quotations (Item Wise)", "V.vchtype = 27", True)
            Case "SalesOrder" : LoadRefReport("Sales Order Statement", "V.vchtype = 12", "S")
            Case "SaleOrdersPartyWise" : LoadRefReport("Pending Sales Orders (Party Wise)", "V.vchtype = 12", "P")
            Case "SaleOrdersItemWise" : LoadRefReport("Pending Sales Orders (Item Wise)", "V.vchtype = 12", "I")
            Case "PurcOrder" : LoadRefReport("Purchase Order Statement", "V.vchtype = 13", "S")
            Case "PurcOrdersPartyWise" : LoadRefReport("Pending Purchase Orders (Party Wise)", "V.vchtype = 13", "P")
            Case "PurcOrdersItemWise" : LoadRefReport("Pending Purchase Orders (Item Wise)", "V.vchtype = 13", "I")
            ' Delivery notes (11): sales challans RecType 8, RGP 6, NRGP 7; material receipts (4): purchase challans 25, RGP 23, NRGP 24.
            Case "SaleChallan" : LoadRefReport("Sales Challan Statement", "V.vchtype = 11 And V.RecType = 8", "S")
            Case "SaleChallanPartywise" : LoadRefReport("Pending Sales Challan (Party Wise)", "V.vchtype = 11 And V.RecType = 8", "P")
            Case "SaleChallanItemwise" : LoadRefReport("Pending Sales Challan (Item Wise)", "V.vchtype = 11 And V.RecType = 8", "I")
            Case "RGPstatement" : LoadRefReport("RGP Statement (Delivery)", "V.vchtype = 11 And V.RecType = 6", "S")
            Case "ReturnableMaterialIssue" : LoadRefReport("Pending RGP (Party Wise)", "V.vchtype = 11 And V.RecType = 6", "P")
            Case "PendingDeliveryNoteRep" : LoadRefReport("Pending RGP (Item Wise)", "V.vchtype = 11 And V.RecType = 6", "I")
            Case "NonReturnableMaterialIssue" : LoadVchLines("NRGP (Delivery) Register", "V.vchtype = 11 And V.RecType = 7", False)
            Case "PurcChallan" : LoadRefReport("Purchase Challan Statement", "V.vchtype = 4 And V.RecType = 25", "S")
            Case "PurcChallanPartywise" : LoadRefReport("Pending Purchase Challan (Party Wise)", "V.vchtype = 4 And V.RecType = 25", "P")
            Case "PurcChallanItemwise" : LoadRefReport("Pending Purchase Challan (Item Wise)", "V.vchtype = 4 And V.RecType = 25", "I")
            Case "MaterialReceiptNoteStatement" : LoadRefReport("RGP Statement (Receipt)", "V.vchtype = 4 And V.RecType = 23", "S")
            Case "ReturnableMaterialRcv" : LoadRefReport("Pending RGP (Party Wise)", "V.vchtype = 4 And V.RecType = 23", "P")
            Case "PendingMaterialReceiptNoteRep" : LoadRefReport("Pending RGP (Item Wise)", "V.vchtype = 4 And V.RecType = 23", "I")
            Case "NonReturnableMaterialRcv" : LoadVchLines("NRGP (MRN) Register", "V.vchtype = 4 And V.RecType = 24", False)
            ' Internal challans out (40), the process ones RecType 45; indents (31): in-house 37, purchase requisitions 38, production orders 39.
            Case "InternalChallanStatement" : LoadRefReport("Internal Challan Statement", "V.vchtype = 40", "S")
            Case "PendingInternalChallanItemwise" : LoadRefReport("Pending Internal Challans", "V.vchtype = 40", "I")
            Case "PendingInternalChallanMCwise" : LoadRefReport("Pending Internal Challans (MC Wise)", "V.vchtype = 40", "M")
            Case "InternalChallanStatementProcess" : LoadRefReport("Internal Challan Process Statement", "V.vchtype = 40 And V.RecType = 45", "S")
            Case "PendingInternalChallanProcessItemwise" : LoadRefReport("Pending IC (Item Process Wise)", "V.vchtype = 40 And V.RecType = 45", "I")
            Case "PendingInternalChallanProcessMCwise" : LoadRefReport("Pending IC (MC Process Wise)", "V.vchtype = 40 And V.RecType = 45", "M")
            Case "IndentwiseStatementReport" : LoadRefReport("Indent Statement", "V.vchtype = 31", "S")
            Case "PendingIndentReport" : LoadRefReport("Pending Indents (In-House)", "V.vchtype = 31 And V.RecType = 37", "I")
            Case "IndentwiseStatementReportPurReq" : LoadRefReport("Pending Indents (Purchase Requisitions)", "V.vchtype = 31 And V.RecType = 38", "I")
            Case "IndentwiseStatementReportPrdOrd" : LoadRefReport("Pending Indents (Production Order)", "V.vchtype = 31 And V.RecType = 39", "I")
            ' Job work in: material received for job work (receipt RecType 28), finished goods issued after it (delivery 12),
            ' job orders taken (sale order 4). Job work out: material issued for it (delivery 11), finished goods received
            ' after it (receipt 29), job orders given (purchase order 20).
            Case "JobWorkInStatement" : LoadRefReport("Job Work Statement (In-House)", "V.vchtype = 4 And V.RecType = 28", "S")
            Case "PendingJobWorkInItemwise" : LoadRefReport("Pending Job Work In-house (Item Wise)", "V.vchtype = 4 And V.RecType = 28", "I")
            Case "PendingJobWorkInPartywise" : LoadRefReport("Pending Job Work In-house (Party Wise)", "V.vchtype = 4 And V.RecType = 28", "P")
            Case "Pending_job_charges_statement_sale" : LoadRefReport("Job Work In Statement (FG)", "V.vchtype = 11 And V.RecType = 12", "S")
            Case "PendingJobChargesChallansSale" : LoadRefReport("Pending Job Work Sales", "V.vchtype = 11 And V.RecType = 12", "P")
            Case "PendingfinishgoodsItemwise" : LoadRefReport("Pending FG IH (Item Wise)", "V.vchtype = 11 And V.RecType = 12", "I")
            Case "PendingfinishgoodsPartywise" : LoadRefReport("Pending FG IH (Party Wise)", "V.vchtype = 11 And V.RecType = 12", "P")
            Case "JobWorkInStatementOrder" : LoadRefReport("Job Work Order IH Statement", "V.vchtype = 12 And V.RecType = 4", "S")
            Case "PendingJobWorkInItemwiseOrder" : LoadRefReport("Pending JW Order IH (Item Wise)", "V.vchtype = 12 And V.RecType = 4", "I")
            Case "PendingJobWorkInPartywiseOrder" : LoadRefReport("Pending JW Order IH (Party Wise)", "V.vchtype = 12 And V.RecType = 4", "P")
            Case "JobWorkOutStatement" : LoadRefReport("Job Work Statement (Out Side)", "V.vchtype = 11 And V.RecType = 11", "S")
            Case "PendingJobWorkOutItemwise" : LoadRefReport("Pending Job Work Out Side (Item Wise)", "V.vchtype = 11 And V.RecType = 11", "I")
            Case "PendingJobWorkOutPartywise" : LoadRefReport("Pending Job Work Out Side (Party Wise)", "V.vchtype = 11 And V.RecType = 11", "P")
            Case "Pending_job_charges_statement" : LoadRefReport("Pending Job Charges Statement (Out)", "V.vchtype = 4 And V.RecType = 29", "P")
            Case "job_work_statementfg" : LoadRefReport("Job Work Statement (FG)", "V.vchtype = 4 And V.RecType = 29", "S")
            Case "PendingfinishgoodsoutItemwise" : LoadRefReport("Pending FG Out (Item Wise)", "V.vchtype = 4 And V.RecType = 29", "I")
            Case "PendingfinishgoodsOutPartywise" : LoadRefReport("Pending FG Out (Party Wise)", "V.vchtype = 4 And V.RecType = 29", "P")
            Case "JobWorkOutStatementOrder" : LoadRefReport("JW Order Out Statement", "V.vchtype = 13 And V.RecType = 20", "S")
            Case "PendingJobWorkOutItemwiseOrder" : LoadRefReport("Pending JW Order Out (Item Wise)", "V.vchtype = 13 And V.RecType = 20", "I")
            Case "PendingJobWorkOutPartywiseOrder" : LoadRefReport("Pending JW Order Out (Party Wise)", "V.vchtype = 13 And V.RecType = 20", "P")
            ' Packing lists (35), gate passes (28 in, 29 out), quality checks (vouchers of a QCType, made against ExternalVchCode).
            Case "VoucherWisePackingStatus" : LoadVchStatus("Packing Status Report", "V.vchtype = 35", "V.PackStatus", {"Pending", "Packed", "Semi Packed"})
            Case "VoucherWisePackingStatement" : LoadVchLines("Packing Statement", "V.vchtype = 35", False)
            Case "PendingGatePassInlist" : LoadRefReport("Gate Pass In Statement", "V.vchtype = 28", "S")
            Case "PendingGatePassOutlist" : LoadRefReport("Gate Pass Out Statement", "V.vchtype = 29", "S")
            Case "QualityCheckStatus" : LoadVchStatus("Quality Check Status Report", "V.QCType > 0", "V.QCType", {"", "Short", "Rejected"})
            Case "QualityCheckStatement" : LoadVchLines("Quality Check Statement", "V.QCType > 0", False)
            Case Else : Return LoadAdvanceReport2()
        End Select
        Return True
    End Function

    ' References opened by the vouchers matching Where (on VchItemRef T, Tran1 V). Mode "S": each reference of the period
    ' with its quantity, what vouchers up to the To date adjusted and what is left pending ("H" each adjusting voucher
    ' under it with what it left pending); "P", "I", "M", "R": the ones
    ' still pending at the To date under each party, item, location or process (a job card's V4), the group's pending
    ' total on its heading row.
    Private Sub LoadRefReport(ByVal Title As String, ByVal Where As String, ByVal Mode As String)
        Dim Grp As String = If(Mode = "P", "Party", If(Mode = "I", "Item", If(Mode = "R", "Process", "Location"))), Det As String = If(Mode = "I", "Party", "Item")
        Dim Stmt As Boolean = Mode = "S" OrElse Mode = "H"
        If Stmt Then RepColumns(Title, "Party", "Date", "Vch No.", "Item", "Quantity", "Adjusted", "Pending") Else RepColumns(Title, Grp & " / " & Det, "Date", "Vch No.", "Quantity", "Pending")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        If Not Stmt Then Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy") : SDate = New Date(1900, 1, 1)
        Dim rs As ADODB.Recordset = RefRows(Where, SDate, EDate, If(Stmt, "V.dated, T.vchcode", Grp & ", V.dated, T.vchcode"))
        Dim Rows As New List(Of Object()), Tot(2) As Double
        Do While Not rs.EOF
            Dim Q As Double = Val(rs.Fields("MainQty").Value & ""), Pen As Double = Math.Round(Val(rs.Fields("Pen").Value & ""), 3)
            If Stmt OrElse Pen > 0 Then
                Dim Party As String = rs.Fields("Party").Value & ""
                Rows.Add({rs.Fields(Grp).Value & "", rs.Fields(Det).Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & ""), Q, Pen, VchTag(rs), If(Party = "", rs.Fields("Location").Value & "", Party), rs.Fields("Item").Value & "", rs.Fields("refcode").Value})
                Tot(0) += Q : Tot(1) += Q - Pen : Tot(2) += Pen
            End If
            rs.MoveNext()
        Loop
        For i As Integer = 0 To Rows.Count - 1
            Dim R As Object() = Rows(i)
            If Stmt Then
                MastList.Items.Add(New ListViewItem({R(7), R(2), R(3), R(8), Format(R(4), "0.00"), Format(R(4) - R(5), "0.00"), Format(R(5), "0.00")}) With {.Tag = R(6)})
                If Mode = "S" Then Continue For
                Dim Left As Double = R(4), A As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, T.MainQty From VchItemRef T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.refcode = ? And T.method = 2 And V.dated <= ?" & NotCancelled & " Order By V.dated, T.vchcode", 1, R(9), EDate)
                Do While Not A.EOF
                    Left += Val(A.Fields("MainQty").Value & "")
                    MastList.Items.Add(New ListViewItem({"   " & VchName(Val(A.Fields("vchtype").Value & "")), Format(A.Fields("dated").Value, "dd-MM-yyyy"), Trim(A.Fields("VchNo").Value & ""), "", "", Format(-Val(A.Fields("MainQty").Value & ""), "0.00"), Format(Left, "0.00")}) With {.Tag = VchTag(A)})
                    A.MoveNext()
                Loop
                Continue For
            End If
            If i = 0 OrElse Rows(i - 1)(0) <> R(0) Then
                Dim G(1) As Double
                For Each S In Rows.FindAll(Function(x) x(0) = R(0)) : G(0) += S(4) : G(1) += S(5) : Next
                MastList.Items.Add(New ListViewItem({R(0), "", "", Format(G(0), "0.00"), Format(G(1), "0.00")}))
            End If
            MastList.Items.Add(New ListViewItem({"   " & R(1), R(2), R(3), Format(R(4), "0.00"), Format(R(5), "0.00")}) With {.Tag = R(6)})
        Next
        If Stmt Then MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(Tot(0), "0.00"), Format(Tot(1), "0.00"), Format(Tot(2), "0.00")})) Else MastList.Items.Add(New ListViewItem({"Total", "", "", Format(Tot(0), "0.00"), Format(Tot(2), "0.00")}))
    End Sub

    ' The references (T) opened by the vouchers (V) matching Where dated SDate to EDate, each with its item, party, location,
    ' process and what is pending on it at EDate (Pen), in the order OrderBy gives.
    Private Function RefRows(ByVal Where As String, ByVal SDate As Date, ByVal EDate As Date, ByVal OrderBy As String) As ADODB.Recordset
        Return GlobalConstant.KP_Query("Select T.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, T.refcode, T.ItemCode, T.MainQty, (Select name From Master1 Where code = T.PartyCode) as Party, (Select name From Master1 Where code = T.ItemCode) as Item, (Select name From Master1 Where code = T.MCCode) as Location, (Select name From Master1 Where code = T.v4) as Process, (Select sum(A.MainQty) From VchItemRef A Inner Join Tran1 B On B.vchcode = A.vchcode Where A.refcode = T.refcode And B.dated <= ? And Not (B.Cancelled <> 0)) as Pen From VchItemRef T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.method = 1 And " & Where & " And V.dated >= ? And V.dated <= ?" & NotCancelled & " Order By " & OrderBy & ", T.Srno", 1, EDate, SDate, EDate)
    End Function

    ' The item lines of the period's vouchers matching Where (on Tran1 V), by party (each party's lines by date) or ByItem
    ' (each item's lines from the lowest rate), the group named on its first line.
    Private Sub LoadVchLines(ByVal Title As String, ByVal Where As String, ByVal ByItem As Boolean)
        RepColumns(Title, If(ByItem, "Item", "Party"), If(ByItem, "Party", "Item"), "Date", "Vch No.", "Quantity", "Rate", "Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, T.v1, T.v2, T.v3, (Select name From Master1 Where code = V.v1) as Party, (Select name From Master1 Where code = T.mastercode1) as Item From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 1 And T.SrNo < 1000 And " & Where & " And V.dated >= ? And V.dated <= ?" & NotCancelled & " Order By " & If(ByItem, "Item, T.v2, V.dated", "Party, V.dated, T.vchcode, T.SrNo"), 1, SDate, EDate)
        Dim Last As String = Nothing, TQ, TA As Double
        Do While Not rs.EOF
            Dim K As String = rs.Fields(If(ByItem, "Item", "Party")).Value & ""
            TQ += Val(rs.Fields("v1").Value & "") : TA += Val(rs.Fields("v3").Value & "")
            MastList.Items.Add(New ListViewItem({If(K = Last, "", K), rs.Fields(If(ByItem, "Party", "Item")).Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & ""), Format(Val(rs.Fields("v1").Value & ""), "0.00"), Format(Val(rs.Fields("v2").Value & ""), "0.00"), Format(Val(rs.Fields("v3").Value & ""), "0.00")}) With {.Tag = VchTag(rs)})
            Last = K
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(TQ, "0.00"), "", Format(TA, "0.00")}))
    End Sub

    ' The period's vouchers matching Where (on Tran1 V) with the voucher they were made against, their quantity and the
    ' status StatusCol holds, shown as Texts(status).
    Private Sub LoadVchStatus(ByVal Title As String, ByVal Where As String, ByVal StatusCol As String, ByVal Texts() As String)
        RepColumns(Title, "Party", "Date", "Vch No.", "Against", "Quantity", "Status")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select V.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, " & StatusCol & " as St, (Select name From Master1 Where code = V.v1) as Party, (Select VchNo From Tran1 Where vchcode = V.ExternalVchCode) as Src, (Select sum(v1) From Tran2 Where vchcode = V.vchcode And trantype = 1 And SrNo < 1000) as Qty From Tran1 V Where " & Where & " And V.dated >= ? And V.dated <= ? And Not (V.Cancelled <> 0) Order By V.dated, V.vchcode", 1, SDate, EDate)
        Dim TQ As Double
        Do While Not rs.EOF
            Dim St As Integer = Val(rs.Fields("St").Value & "")
            TQ += Val(rs.Fields("Qty").Value & "")
            MastList.Items.Add(New ListViewItem({rs.Fields("Party").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & ""), Trim(rs.Fields("Src").Value & ""), Format(Val(rs.Fields("Qty").Value & ""), "0.00"), If(St >= 0 AndAlso St < Texts.Length, Texts(St), "")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(TQ, "0.00"), ""}))
    End Sub
End Class
