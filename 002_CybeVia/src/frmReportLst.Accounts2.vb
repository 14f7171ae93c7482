' frmReportLst's GST and VAT reports (LoadAccountReport hands them on): sums, returns and checks of the tax rows the
' sale/purchase saves write to GSTSummary (sales and purchase returns stored negative, TaxAmt the taxable value), and of
' the GST nature an accounting voucher keeps (Tran1 t2). GSTR-6 (input service distribution) reads what no form of the
' program saves: its columns with no rows.
Partial Class frmReportLst
    ''' <summary>
    ''' Returns False for any NewMasterType that is not one of these GST/VAT reports, so the caller
    ''' can try another loader; every matched case returns True.
    ''' </summary>
    Private Function LoadGSTReport() As Boolean
        ' Each section is {caption, voucher types, sign}. GSTSummary stores sales negative, so
        ' Outward's -1 turns a sale row stored as -1000 taxable into 1000, while Inward's
        ' purchases keep their stored sign.
        Dim Outward As Object() = {"Outward Supplies", "9,3", -1}, Inward As Object() = {"Inward Supplies", "2,10", 1}
        Select Case NewMasterType
            Case "AnnualGSTSummary" : GSTBy("Annual GST Summary", "Month", "M", "T.Dated", Outward, Inward)
            Case "VATReports_MonthlyVATRegister" : GSTBy("Monthly VAT Register", "Month", "M", "T.Dated", Outward, Inward)
            ' The CASE yields NULL for rows that are not reverse charge, and GSTBy skips NULL
            ' keys, so only RCM rows reach the monthly sums.
            Case "ConsolidatedRCMPayable_MonthlyBasis" : GSTBy("RCM Payable (Monthly Basis)", "Month", "M", "Case When T.TaxationType = " & GlobalConstant.STPTTaxationType_ReverseCharge & " Then T.Dated End", Inward)
            Case "ItemWiseSalesGSTSummary" : GSTBy("Item Wise Sales GST Summary", "Item", "N", "T.ItemCode", Outward)
            Case "ItemWisePurchaseGSTSummary" : GSTBy("Item Wise Purchase GST Summary", "Item", "N", "T.ItemCode", Inward)
            Case "PartyWiseSalesGSTSummary" : GSTBy("Party Wise Sales GST Summary", "Party", "N", "T.PartyCode", Outward)
            Case "PartWisePurchaseGSTSummary" : GSTBy("Party Wise Purchase GST Summary", "Party", "N", "T.PartyCode", Inward)
            Case "VATReports_VATAnnaxure13" : GSTBy("VAT Annexure 13", "Party", "N", "T.PartyCode", Inward)
            Case "VATandBal" : GSTBy("Confirmation of VAT", "Party", "N", "T.PartyCode", Outward, Inward)
            ' The key is NULL when the party's T10 is empty, so only parties with a T10 value are
            ' summed.
            Case "PartWiseB2BPurchaseGSTSummary" : GSTBy("Party Wise Tax paid Vs ITC availed", "Party", "N", "Case When (Select T10 From Master1 Where code = T.PartyCode) <> '' Then T.PartyCode End", Inward)
            Case "SaleTypeSummary" : GSTBy("Sales Type Summary", "Sale Type", "N", "T.STPTCode", Outward)
            Case "PurchaseTypeSummary" : GSTBy("Purchase Type Summary", "Purchase Type", "N", "T.STPTCode", Inward)
            Case "TaxRateWiseOutputTax" : GSTBy("Tax Rate Wise Output Tax", "Tax Rate", "R", "T.TaxRate", Outward)
            ' VATPayable runs after the rate-wise sections are listed, so its rows come below
            ' them.
            Case "VATReports_VAT_Return" : GSTBy("VAT Return", "Tax Rate", "R", "T.TaxRate", Outward, Inward) : VATPayable()
            Case "HSNWiseSummary" : GSTBy("HSN Wise Summary", "HSN Code", "T", "T.HSNCode", Outward, Inward)
            Case "IFF" : LoadGSTRegister("IFF (Invoice Furnishing Facility)", "9", -1, "V", True)
            Case "GSTR1eReturn" : LoadGSTRegister("GSTR-1 E-Return", "9,3", -1, "V")
            Case "GSTR2" : LoadGSTRegister("GSTR-2", "2,10", 1, "V")
            Case "VATRegister_SaleBillWise" : LoadGSTRegister("VAT Sale Register", "9", -1, "V")
            ' Each register passes the sign that GSTSummary's storage needs, so its own vouchers
            ' show positive: -1 for sales and purchase returns, 1 for sales returns and purchases.
            Case "VATRegister_SaleReturnBillWise" : LoadGSTRegister("VAT Sale Return Register", "3", 1, "V")
            Case "VATRegister_PurchaseBillWise" : LoadGSTRegister("VAT Purchase Register", "2", 1, "V")
            Case "VATRegister_PurchaseReturnBillWise" : LoadGSTRegister("VAT Purchase Return Register", "10", -1, "V")
            Case "GSTR3BeReturn" : LoadGSTR3B()
            Case "GSTR9" : GSTR9()
            ' Only the column headings are set; no rows are read.
            Case "GSTR6" : AccNoData("GSTR-6", "GSTIN of Recipient", "Invoice No.", "Date", "Taxable", "IGST", "CGST", "SGST", "Cess")
            Case "GSTRITC04" : GSTRITC04()
            Case "InvalidTaxRatesInVoucher" : GSTInvalidRate("Invalid Tax Rate in Vouchers", "9,3,2,10")
            Case "VATReports_InvalidTaxRateSale" : GSTInvalidRate("Invalid Tax Rate in Sale", "9,3")
            Case "VATReports_InvalidTaxRatePurchase" : GSTInvalidRate("Invalid Tax Rate in Purchase", "2,10")
            Case "ReconcileAccountAndGstSales" : GSTReconcile("Reconcile Accounts with GST Sales", "9,3")
            Case "VATReports_ReconcileAccountSaleTax" : GSTReconcile("Reconcile Account With Sale", "9,3")
            Case "ReconcileAccountAndGstPurchase" : GSTReconcile("Reconcile Accounts with GST Purchase", "2,10")
            Case "VATReports_ReconcileAccountPurchaseTax" : GSTReconcile("Reconcile Account With Purchase", "2,10")
            Case "ExpensesGSTNaturewise" : GSTNature("GST Expenses - Nature Wise", False)
            Case "GSTNaturewiseExpenses" : GSTNature("GST Nature Wise Expenses", True)
            Case "PartieswithInvalidGSTIN" : GSTInvalidGSTIN()
            Case "Commonmistakes" : GSTMistakes()
            Case Else : Return False
        End Select
        Return True
    End Function

    ' The period's GSTSummary sums grouped by the expression By (rows with no value left out), one part for each Section
    ' {caption, voucher types, sign}: Kind "M" by month, "N" the master the code names, "R" a tax rate, "T" the text.
    Private Sub GSTBy(ByVal Title As String, ByVal Head As String, ByVal Kind As String, ByVal By As String, ByVal ParamArray Sections As Object()())
        ' The five amount columns are in the order GSTSums returns them in fields 1 to 5.
        RepColumns(Title, Head, "Taxable", "IGST", "CGST", "SGST", "Cess")
        ' RepPeriod fills SDate and EDate by reference.
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        ' Rows and Tot are recreated for each section, so every section gets its own rows and its
        ' own total. Two sections are never merged.
        For Each S In Sections
            ' Keying by Order rather than Label lets the SortedDictionary list rows in a
            ' meaningful order instead of by display text.
            Dim Rows As New SortedDictionary(Of String, Object()), Tot(4) As Double
            Dim rs As ADODB.Recordset = GSTSums(By, S(1), SDate, EDate)
            Do While Not rs.EOF
                ' A NULL key is how the CASE expressions in By exclude rows, so these records add
                ' nothing.
                If Not IsDBNull(rs.Fields("K").Value) Then
                    Dim K As Object = rs.Fields("K").Value, Label As String, Order As String
                    Select Case Kind
                        ' Months are ordered by year and month number, so they run in date order
                        ' rather than in the alphabetical order of their names.
                        Case "M" : Label = Format(CDate(K), "MMMM yyyy") : Order = Format(CDate(K), "yyyyMM")
                        ' Names are both label and key, so two masters with the same name fall
                        ' into one row.
                        Case "N" : Label = GlobalConstant.C_MS.MasterCode2Name(K) : Order = Label
                        ' Padding the rate makes string order match numeric order: 5 becomes
                        ' "005.00" and sorts before 12 as "012.00", whereas "12.00" would sort
                        ' before "5.00".
                        Case "R" : Label = Format(Val(K & ""), "0.00") & " %" : Order = Format(Val(K & ""), "000.00")
                        Case Else : Label = K & "" : Order = Label
                    End Select
                    ' The first record with a key creates its label and a zeroed amount array.
                    ' Later records with the same key add into that array.
                    If Not Rows.ContainsKey(Order) Then Rows(Order) = {Label, New Double(4) {}}
                    For i As Integer = 0 To 4
                        ' The section's sign is applied before summing, so a section's rows and
                        ' total share one sign convention.
                        Dim A As Double = Val(rs.Fields(i + 1).Value & "") * S(2)
                        CType(Rows(Order)(1), Double())(i) += A : Tot(i) += A
                    Next
                End If
                rs.MoveNext()
            Loop
            ' A caption row is added only when there are several sections. Single-section reports
            ' have unindented rows and a plain "Total".
            If Sections.Length > 1 Then MastList.Items.Add(New ListViewItem({CStr(S(0)), "", "", "", "", ""}))
            For Each R In Rows.Values
                MastList.Items.Add(New ListViewItem(New String() {If(Sections.Length > 1, "   ", "") & CStr(R(0))}.Concat(CType(R(1), Double()).Select(Function(x) Format(x, "0.00"))).ToArray()))
            Next
            MastList.Items.Add(New ListViewItem(New String() {If(Sections.Length > 1, "Total " & CStr(S(0)), "Total")}.Concat(Tot.Select(Function(x) Format(x, "0.00"))).ToArray()))
        Next
    End Sub

    ' GSTR-9 (annual return): the year's outward supplies and credit notes (sales returns), the input tax credit on
    ' purchases and the debit notes (purchase returns), and the tax payable.
    Private Sub GSTR9()
        RepColumns("GSTR-9 (Annual Return)", "Particulars", "Taxable", "IGST", "CGST", "SGST", "Cess")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Net(4) As Double
        ' Each part is {caption, type, display sign, sign into Net}. With displayed T values of
        ' 1800, -180, 900 and -90 for IGST, Net = 1800 - 180 - 900 + 90 = 810.
        For Each P As Object() In New Object()() {New Object() {"4 (A) Outward supplies", "9", -1, 1}, New Object() {"4 (I) Credit notes issued", "3", -1, 1}, New Object() {"6 (A) ITC on inward supplies", "2", 1, -1}, New Object() {"6 (H) Less debit notes issued", "10", 1, -1}}
            ' The constant grouping expression "1" makes all rows of the type come back as a
            ' single summed row.
            Dim T(4) As Double, rs As ADODB.Recordset = GSTSums("1", P(1), SDate, EDate)
            ' When the type has no rows, a zero line is shown and T stays zero, so the part adds
            ' nothing to Net.
            MastList.Items.Add(If(rs.EOF, New ListViewItem({CStr(P(0)), "0.00", "0.00", "0.00", "0.00", "0.00"}), GSTRow(CStr(P(0)), rs, P(2), T)))
            For i As Integer = 0 To 4 : Net(i) += T(i) * P(3) : Next
        Next
        ' Only tax columns are payable, so the taxable cell is blank and Net(0) is never shown.
        MastList.Items.Add(New ListViewItem({"9 Tax payable", "", Format(Net(1), "0.00"), Format(Net(2), "0.00"), Format(Net(3), "0.00"), Format(Net(4), "0.00")}))
    End Sub

    ' The tax lines of the period's vouchers of Types whose rate is not a GST rate, or whose tax is not the rate's share
    ' of the taxable value (more than a rupee apart).
    Private Sub GSTInvalidRate(ByVal Title As String, ByVal Types As String)
        RepColumns(Title, "Party", "Date", "Vch Type", "Vch No.", "Item", "Taxable", "Tax Rate", "Tax", "Reason")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        ' A rate must equal one of these exactly; 17.99, for instance, is reported as not a GST
        ' rate.
        Dim Rates As Double() = {0, 0.1, 0.25, 1, 1.5, 3, 5, 6, 7.5, 12, 18, 28, 40}
        ' Tax adds IGST, CGST and SGST but not cess, so cess never affects the percentage check.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.VchType as vchtype, (Select seriescode From Tran1 Where vchcode = T.vchcode) as seriescode, T.Dated, T.VchNo, T.PartyCode, T.ItemCode, T.TaxAmt, T.TaxRate, T.IGSTAmt + T.CGSTAmt + T.SGSTAmt as Tax From GSTSummary T Where T.VchType In (" & Types & ") And T.Dated >= ? And T.Dated <= ?" & NotCancelled & " Order By T.Dated, T.vchcode, T.srno", 1, SDate, EDate)
        Do While Not rs.EOF
            ' Absolute values let rows stored negative be checked the same way as positive ones.
            Dim Amt As Double = Math.Abs(Val(rs.Fields("TaxAmt").Value & "")), Rate As Double = Val(rs.Fields("TaxRate").Value & ""), Tax As Double = Math.Abs(Val(rs.Fields("Tax").Value & ""))
            ' The rate test comes first. Otherwise, for 1000 taxable at 18 % the expected tax is
            ' 180, so a tax of 181.50 (1.50 apart) is reported while 180.90 is not.
            Dim Why As String = If(Array.IndexOf(Rates, Rate) < 0, "Not a GST rate", If(Math.Abs(Amt * Rate / 100 - Tax) > 1, "Tax is not " & Format(Rate, "0.00") & " % of the taxable value", ""))
            If Why <> "" Then MastList.Items.Add(New ListViewItem({GlobalConstant.C_MS.MasterCode2Name(rs.Fields("PartyCode").Value), Format(rs.Fields("Dated").Value, "dd-MM-yyyy"), VchName(Val(rs.Fields("VchType").Value & "")), Trim(rs.Fields("VchNo").Value & ""), GlobalConstant.C_MS.MasterCode2Name(rs.Fields("ItemCode").Value), Format(Amt, "0.00"), Format(Rate, "0.00"), Format(Tax, "0.00"), Why}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
    End Sub

    ' Each voucher of Types in the period: its amount in the accounts (Tran1 amount) against its GST rows' taxable value,
    ' taxes and cess, and the difference; a return's (3, 10) counted against the sales or purchases.
    Private Sub GSTReconcile(ByVal Title As String, ByVal Types As String)
        RepColumns(Title, "Party", "Date", "Vch Type", "Vch No.", "As per Accounts", "As per GST", "Difference")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        ' GST totals the taxable value, taxes, surcharge and cess over all the voucher's
        ' GSTSummary rows. With no rows it is NULL, Val gives 0, and the whole account amount
        ' shows as the difference.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, T.seriescode, T.dated, T.VchNo, T.amount, (Select name From Master1 Where code = T.v1) as Party, (Select sum(G.TaxAmt + G.IGSTAmt + G.CGSTAmt + G.SGSTAmt + G.SurchargeAmt + G.ACessAmt) From GSTSummary G Where G.vchcode = T.vchcode) as GST From Tran1 T Where T.vchtype In (" & Types & ") And T.dated >= ? And T.dated <= ?" & NotCancelled & " Order By T.dated, T.vchcode", 1, SDate, EDate)
        Dim TA, TG As Double
        Do While Not rs.EOF
            ' Types 3 and 10 get -1 so returns reduce the totals.
            Dim S As Integer = If(Val(rs.Fields("vchtype").Value & "") = 3 OrElse Val(rs.Fields("vchtype").Value & "") = 10, -1, 1)
            ' Both figures are made positive before the sign is applied, whatever sign they are
            ' stored with. A sale of 1180 whose rows hold 1000 taxable and 180 tax shows a
            ' difference of 0, and a return of 118 shows -118 on both sides.
            Dim A As Double = Math.Abs(Val(rs.Fields("amount").Value & "")) * S, G As Double = Math.Abs(Val(rs.Fields("GST").Value & "")) * S
            TA += A : TG += G
            MastList.Items.Add(New ListViewItem({rs.Fields("Party").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), VchName(Val(rs.Fields("vchtype").Value & "")), Trim(rs.Fields("VchNo").Value & ""), Format(A, "0.00"), Format(G, "0.00"), Format(A - G, "0.00")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        ' The difference total equals the sum of the row differences, since TA and TG add the same
        ' signed values.
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(TA, "0.00"), Format(TG, "0.00"), Format(TA - TG, "0.00")}))
    End Sub

    ' The period's accounting vouchers with a GST nature (Tran1 t2), by nature: each nature's total, and with Detailed
    ' each voucher under it with its debited account.
    Private Sub GSTNature(ByVal Title As String, ByVal Detailed As Boolean)
        RepColumns(Title, "GST Nature / Account", "Date", "Vch Type", "Vch No.", "Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        ' Acc is the account of the voucher's first positive trantype 0 line by SrNo. Vouchers
        ' with an empty t2 are excluded. Ordering by t2 keeps each nature's vouchers together and
        ' dated.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, T.seriescode, T.dated, T.VchNo, T.amount, T.t2, (Select name From Master1 Where code = (Select top 1 O.mastercode1 From Tran2 O Where O.vchcode = T.vchcode And O.trantype = 0 And O.Amount > 0 Order By O.SrNo)) as Acc From Tran1 T Where T.vchtype In (14,15,16,17,18,19) And T.t2 <> '' And T.dated >= ? And T.dated <= ?" & NotCancelled & " Order By T.t2, T.dated, T.vchcode", 1, SDate, EDate)
        Dim Rows As New List(Of Object())
        Do While Not rs.EOF
            ' Row layout: 0 nature, 1 account, 2 date, 3 type name, 4 number, 5 amount, 6 tag.
            Rows.Add({rs.Fields("t2").Value & "", rs.Fields("Acc").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), VchName(Val(rs.Fields("vchtype").Value & "")), Trim(rs.Fields("VchNo").Value & ""), Val(rs.Fields("amount").Value & ""), VchTag(rs)})
            rs.MoveNext()
        Loop
        ' GroupBy keeps the order in which natures first appear, which is the query's t2 order.
        For Each G In Rows.GroupBy(Function(x) CStr(x(0)))
            ' The nature's heading row carries its total in both modes. Detailed only adds the
            ' voucher lines beneath it.
            MastList.Items.Add(New ListViewItem({G.Key, "", "", "", Format(G.Sum(Function(x) CDbl(x(5))), "0.00")}))
            If Detailed Then
                For Each R In G
                    ' The tag is kept on voucher lines only; heading and total rows carry none.
                    MastList.Items.Add(New ListViewItem({"   " & CStr(R(1)), CStr(R(2)), CStr(R(3)), CStr(R(4)), Format(R(5), "0.00")}) With {.Tag = R(6)})
                Next
            End If
        Next
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(Rows.Sum(Function(x) CDbl(x(5))), "0.00")}))
    End Sub

    ' Accounts with a GSTIN (Master1 T10) that is not 15 characters of the GSTIN pattern, or whose first two digits are
    ' not the GST code of the account's state (the state master's V1).
    Private Sub GSTInvalidGSTIN()
        RepColumns("Parties with Invalid GSTIN", "Party", "GSTIN", "State", "Reason")
        ' Only Master1 rows with mastertype 2 and a non-empty T10 are checked. The state's name
        ' and V1 come from the master that V10 points to.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.name, M.T10, (Select name From Master1 Where code = M.V10) as St, (Select V1 From Master1 Where code = M.V10) as StCode From Master1 M Where M.mastertype = 2 And M.T10 <> '' Order By M.name", 1)
        Do While Not rs.EOF
            ' Trimming and upper-casing first means a GSTIN entered in lower case or with spaces
            ' can still pass.
            Dim G As String = UCase(Trim(rs.Fields("T10").Value & ""))
            ' Like must match the whole string: 2 digits, 5 letters, 4 digits, a letter, a letter
            ' or digit, Z, and a letter or digit, which is exactly 15 characters. The state test
            ' is skipped when V1 is 0 and compares numbers, so "07" matches 7, while a GSTIN
            ' starting 29 fails for a state whose V1 is 27.
            Dim Why As String = If(Not G Like "##[A-Z][A-Z][A-Z][A-Z][A-Z]####[A-Z][0-9A-Z]Z[0-9A-Z]", "Not a GSTIN of 15 characters", If(Val(rs.Fields("StCode").Value & "") <> 0 AndAlso Val(G.Substring(0, 2)) <> Val(rs.Fields("StCode").Value & ""), "State code is not the party's state", ""))
            If Why <> "" Then MastList.Items.Add(New ListViewItem({rs.Fields("name").Value & "", G, rs.Fields("St").Value & "", Why}))
            rs.MoveNext()
        Loop
    End Sub

    ' Common mistakes in the year's vouchers: accounting entries whose debits and credits differ, sales and purchases
    ' with items but no GST rows, and GST rows of an item with no HSN code.
    Private Sub GSTMistakes()
        RepColumns("Common Mistakes", "Mistake", "Date", "Vch Type", "Vch No.", "Party")
        ' All three queries return the same columns (M, vchcode, vchtype, seriescode, dated,
        ' VchNo, v1), so one loop lists them. None has a date condition. The first reports
        ' vouchers whose trantype 0 lines sum to 0.01 or more in absolute value.
        Dim Checks As String() = {
            "Select 'Debit and credit differ' as M, V.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, V.v1 From Tran1 V Where (V.Cancelled Is Null Or V.Cancelled = 0) And V.vchcode In (Select vchcode From Tran2 Where trantype = 0 Group By vchcode Having abs(sum(Amount)) >= 0.01)",
            "Select 'No GST rows' as M, V.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, V.v1 From Tran1 V Where (V.Cancelled Is Null Or V.Cancelled = 0) And V.vchtype In (2,3,9,10) And V.v3 > 0 And V.vchcode In (Select vchcode From Tran2 Where trantype = 1) And V.vchcode Not In (Select vchcode From GSTSummary)",
            "Select 'Item without HSN code' as M, V.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, V.v1 From Tran1 V Where (V.Cancelled Is Null Or V.Cancelled = 0) And V.vchcode In (Select vchcode From GSTSummary Where HSNCode Is Null Or HSNCode = '')"}
        For Each Q In Checks
            ' Each check's vouchers are listed by date, and the checks follow one another, so a
            ' voucher failing two checks appears twice.
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query(Q & " Order By V.dated, V.vchcode", 1)
            Do While Not rs.EOF
                ' The party comes from the voucher's v1 code, read as a number.
                MastList.Items.Add(New ListViewItem({rs.Fields("M").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), VchName(Val(rs.Fields("vchtype").Value & "")), Trim(rs.Fields("VchNo").Value & ""), GlobalConstant.C_MS.MasterCode2Name(Val(rs.Fields("v1").Value & ""))}) With {.Tag = VchTag(rs)})
                rs.MoveNext()
            Loop
        Next
    End Sub
End Class
