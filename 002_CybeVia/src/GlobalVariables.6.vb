' Shared state of the forms that is read and written by more than one form or dialog.
Partial Module GlobalVariables
    ' Voucher types of the voucher caption rows (VchMasterCaption.Vchtype, as the new company gets them).
    Public Const Vch_Purchase As Integer = GlobalConstant.PURCHASE, Vch_Sales_Return As Integer = GlobalConstant.SALE_RETURN, Vch_MaterialReceipt As Integer = GlobalConstant.MATERIAL_RECEIPT, Vch_Stock_Transfer As Integer = GlobalConstant.STOCK_TRANSFER
    Public Const Vch_Production As Integer = GlobalConstant.PRODUCTION, Vch_Unassemble As Integer = GlobalConstant.UNASSEMBLE, Vch_StockJournal As Integer = GlobalConstant.STOCK_JOURNAL, Vch_Sales As Integer = GlobalConstant.SALE
    Public Const Vch_PurchasesReturn As Integer = GlobalConstant.PURCHASE_RETURN, Vch_DeliveryNote As Integer = GlobalConstant.MATERIAL_ISSUE, Vch_Receipt As Integer = GlobalConstant.RECEIPT, Vch_Contra As Integer = GlobalConstant.CONTRA
    Public Const Vch_Journal As Integer = GlobalConstant.JOURNAL, Vch_DebitNote As Integer = GlobalConstant.DR_NOTE, Vch_CreditNote As Integer = GlobalConstant.CR_NOTE, Vch_Payment As Integer = GlobalConstant.PAYMENT
    Public Const Vch_SaleQuotation As Integer = GlobalConstant.SALE_QUOTATION, Vch_PurchaseQuotation As Integer = GlobalConstant.PURCHASE_QUOTATION, Vch_GatePassIn As Integer = GlobalConstant.GATE_PASS_IN, Vch_GatePassOut As Integer = GlobalConstant.GATE_PASS_OUT
    Public Const Vch_WorkOrder As Integer = GlobalConstant.WORK_ORDER, Vch_Indent As Integer = GlobalConstant.INDENT, Vch_Requisition As Integer = GlobalConstant.PURCHASE_REQUISITION, Vch_InstrumentMaterialIn As Integer = GlobalConstant.QCMATERIAL_IN
    Public Const Vch_InstrumentMaterialOut As Integer = GlobalConstant.QCMATERIAL_OUT, Vch_PackingList As Integer = GlobalConstant.PACKING_LIST, Vch_PhysicalStock As Integer = GlobalConstant.PSTK_VERIFICATION, Vch_JobWork_Transfer As Integer = GlobalConstant.JOB_WORK_TRANSFER
    Public Const Vch_JobWork_Verification As Integer = GlobalConstant.INTERNAL_CHALLAN_OUT, Vch_JobWork_Weaving As Integer = GlobalConstant.INTERNAL_CHALLAN_IN, Vch_JobCard As Integer = GlobalConstant.Job_Card_No
    ' Settlement of the voucher in hand and the salesmen of the item master being edited.
    Public udtVchSettlementDetail As InventryVoucherUDT.udtVchSettlement
    Public udtItemSalemanDetail As InventryVoucherUDT.udtVchSaleman
    ' Additional expenses of the voucher in hand (the expense dialog edits them).
    Public udtPurAddExpense As InventryVoucherUDT.udtPurAddExpense
    ' Licence user type ("Single"/"Multi") and this machine's hardware ids, as read at start.
    Public Lic_UserType As String
    Public tempHardwareStatus As Boolean
    Public tempHardisk As String
    Public tempMacAddress As String
    Public tempProcessorId As String
    ' Codes (comma separated) of the material centres and items picked for a SELECTED report filter.
    Public TempSelectedMC As String
    Public TempSelectedItem As String
    ' Handed between a form and its pop-up editor: the voucher types a master is blocked for, the
    ' two long narrations of an account row, the alt and sub quantities of a process BOM row.
    Public BlockVchType As String
    Public KP_MLongNarration1 As String
    Public KP_MLongNarration2 As String
    Public ProcessBom_AltUnitQty As Double
    Public ProcessBom_SubUnitQty As Double
    ' Standard narration picked from the narration master (F3): short and the two long lines.
    Public Master_F3_ShortNarr, Master_F3_LongNarr1, Master_F3_LongNarr2 As String
    ' Main quantity and HSN code of the rows saved by an item parameter dialog (next to
    ' GlobalConstant.tmpParameterAmount).
    Public tmpParameterQty As Double
    Public tmpParameterHSN As String
    ' Handed back by the quantity dialogs (main unit, next to GlobalConstant.tmpAltQty/tmpSubQty),
    ' the free quantity, cash tendered/returned and bundle dialogs.
    Public tmpMainQty, tmpMainPrice, tmpFreeQty As Double
    Public tmptVchCashTender, tmptVchCashReturn As Double
    Public tmpBundleQty, tmpBundleAmount As Double
    ' Item, date and voucher whose bin stock the bin dialog shows.
    Public tmpSelectedBinStockOfItemCode, tmpSelectedBinStockVchCode As Long
    Public tmpSelectedBinStockDate As Date
    ' True while the item group header form (all groups) is open.
    Public TempAllGroup As Boolean
    ' TDS/TCS settings of the account being edited (account master and its TDS/TCS dialog).
    Public Account_TDSApplicable, Account_TCSApplicable, Account_ZeroTDSRef, Account_ITRNotFiled As Boolean
    Public Account_TDSCategory As Long
    Public Account_PartyPayee, Account_TDS194Q, Account_TCS206C As Integer

    ' Item master opening: one entry per material centre row (frmItem sizes it, frmItemOpnRef2 fills it).
    Public Structure udtItemMCRefInfo
        Dim SrNo As Long
        Dim MC As Long
        Dim MainQty As Double
        Dim AltQty As Double
        Dim SubQty As Double
        Dim Amt As Double
        Dim EnableBin As Boolean
    End Structure
    Public udtItemMCRef(100) As udtItemMCRefInfo

    ' Account master: multi-currency opening rows, each with its bill-by-bill references.
    Public Structure udtRefreshMultiCurr
        Dim SrNo As Long
        Dim Currency As Long
        Dim OpBalCurr As Double
        Dim OpBalRs As Double
        Dim DC As Long
        Dim AccRef() As InventryVoucherUDT.udtMasterOpn
    End Structure
    Public Structure udtRefreshInfo
        Dim udtRefreshMasterMultiCurrOp() As udtRefreshMultiCurr
        Dim udtRefreshMasterOpn() As InventryVoucherUDT.udtMasterOpn
    End Structure
    Public udtRefresh As udtRefreshInfo

    ' Labels/cheques queued for printing, 1-based by print position.
    Public Structure udtBarCodeToPrintInfo
        Dim MasterCode As Long
        Dim MasterName As String
        Dim ItemName As String
        Dim ItemRow As Long
        Dim ParamRow As Long
        Dim BarCode As String
        Dim TotalPrint As Long
        Dim Amount As String
    End Structure
    Public udtBarCodeToPrint(9999) As udtBarCodeToPrintInfo

    Public Structure udtPaymentGrid
        Dim Saleman1 As Long
    End Structure
    Public udtPaymentGridDetails(999) As udtPaymentGrid

    ' Appends one line to the licence log next to the program.
    Public Sub createLicErrorFile(ByVal Msg As String)
        Using SW As New System.IO.StreamWriter(System.IO.Path.Combine(Application.StartupPath, "LicError.log"), True)
            SW.WriteLine(Msg)
        End Using
    End Sub

    ' Lookup lists of values typed before (F4): transport details from VchTransport, item
    ' description lines and additional fields from Tran2. The match of SearchText is highlighted.
    Public Sub fetchListFY_F4(ByVal ListName As ListBox, ByVal SearchText As String, ByVal ListKind As String, Optional ByVal KeyAscii As Integer = 0, Optional ByVal ListCode As Long = 0)
        Dim Tbl As String = "Tran2", Col As String = ""
        Select Case ListKind
            Case "F4Trasport_GRNo" : Tbl = "VchTransport" : Col = "GRNo"
            Case "F4Trasport_Pin" : Tbl = "VchTransport" : Col = "PinNo"
            Case "F4Trasport_Station" : Tbl = "VchTransport" : Col = "Station"
            Case "F4Trasport_Vechileno" : Tbl = "VchTransport" : Col = "Vechile"
            Case Else
                Dim N As Integer = Val(Mid(ListKind, InStrRev(ListKind, "_") + 1))
                If Strings.Left(ListKind, 14) = "F4Description_" And N >= 1 And N <= 20 Then Col = "Desc" & N
                If Strings.Left(ListKind, 12) = "F4AddFeild_" And N >= 1 And N <= 3 Then Col = "AddFld" & N
        End Select
        ListName.BeginUpdate()
        ListName.Items.Clear()
        If Col <> "" Then
            Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("Select Distinct " & Col & " From " & Tbl & " where " & Col & " is not null and " & Col & " <> '' order by " & Col, 1)
            Do While Not Rs.EOF
                ListName.Items.Add(CStr(Rs.Fields(0).Value))
                Rs.MoveNext()
            Loop
            Rs.Close()
        End If
        ListName.EndUpdate()
        ListName.SelectedIndex = ListName.FindString(SearchText & "")
    End Sub

    ' The lookup lists hold every name of their kind, so paging moves the selection: one row for
    ' Up/Down at the list edge, one visible page for PageUp/PageDown. An empty list is loaded first.
    Public Sub LoadPrvListItem(ByVal ListName As ListBox, ByVal CurText As String, ByVal ListKind As String, Optional ByVal ListCode As Long = 0)
        StepListItem(ListName, CurText, ListKind, ListCode, -1)
    End Sub
    Public Sub LoadNextListItem(ByVal ListName As ListBox, ByVal CurText As String, ByVal ListKind As String, Optional ByVal ListCode As Long = 0)
        StepListItem(ListName, CurText, ListKind, ListCode, 1)
    End Sub
    Public Sub LoadPageUpListItem(ByVal ListName As ListBox, ByVal CurText As String, ByVal ListKind As String, Optional ByVal ListCode As Long = 0)
        StepListItem(ListName, CurText, ListKind, ListCode, -Math.Max(1, ListName.ClientSize.Height \ Math.Max(1, ListName.ItemHeight)))
    End Sub
    Public Sub LoadPageDownListItem(ByVal ListName As ListBox, ByVal CurText As String, ByVal ListKind As String, Optional ByVal ListCode As Long = 0)
        StepListItem(ListName, CurText, ListKind, ListCode, Math.Max(1, ListName.ClientSize.Height \ Math.Max(1, ListName.ItemHeight)))
    End Sub
    Private Sub StepListItem(ByVal ListName As ListBox, ByVal CurText As String, ByVal ListKind As String, ByVal ListCode As Long, ByVal Steps As Integer)
        If ListName.Items.Count = 0 Then
            If Strings.Left(ListKind, 2) = "F4" Then fetchListFY_F4(ListName, CurText, ListKind) Else fetchListFY(ListName, CurText, ListKind, 0, ListCode)
        End If
        If ListName.Items.Count = 0 Then Exit Sub
        Dim I As Integer = ListName.FindStringExact(CurText & "")
        If I < 0 Then I = ListName.SelectedIndex
        ListName.SelectedIndex = Math.Min(ListName.Items.Count - 1, Math.Max(0, I + Steps))
    End Sub

    ' Sum of one grid column over its rows (empty cells count 0, shown amounts may hold commas).
    Public Function GridColumnTotal(ByVal Grid As DataGridView, ByVal Col As Integer) As Double
        Dim T As Double = 0
        For Each R As DataGridViewRow In Grid.Rows
            If Not R.IsNewRow Then T += Val(Replace(CStr(R.Cells(Col).Value & ""), ",", ""))
        Next
        Return T
    End Function

    ' Bill-by-bill reference dialogs: net of the grid's Dr (D) and Cr (C) amounts into the total
    ' labels; the part of the account amount (in its own nature) not yet allocated is returned and
    ' shown in the On Account label, which is visible only while something is left.
    Public Function BillRefRecalculate(ByVal Grid As DataGridView, ByVal AmtCol As Integer, ByVal DCCol As Integer, ByVal AccountAmount As Double, ByVal AccountDC_Nataure As String, ByVal lblCrDr_Amt As Label, ByVal lblCrDr_Nature As Label, ByVal lblOnAccount As Label) As Double
        Dim Net As Double = 0
        For Each R As DataGridViewRow In Grid.Rows
            If Not R.IsNewRow AndAlso CStr(R.Cells(DCCol).Value & "") <> "" Then
                Dim A As Double = Val(Replace(CStr(R.Cells(AmtCol).Value & ""), ",", ""))
                If Strings.Left(CStr(R.Cells(DCCol).Value), 1) = "C" Then Net -= A Else Net += A
            End If
        Next
        lblCrDr_Amt.Text = KPCurrencyFormat(Math.Abs(Net), 2)
        lblCrDr_Nature.Text = If(Net < 0, "Cr", "Dr")
        Dim Rest As Double = Math.Round(If(Strings.Left(AccountDC_Nataure & "", 1) = "C", AccountAmount + Net, AccountAmount - Net), 2)
        lblOnAccount.Text = "( On Account : " & KPCurrencyFormat(Rest, 2) & " " & AccountDC_Nataure & "r )"
        lblOnAccount.Visible = (Rest <> 0)
        Return Rest
    End Function

    ' Print design forms: sum of the column width boxes (txtSrno, txtPrintName and the ...Chr
    ' boxes) of the tax columns (GST/cess) or of the other columns.
    Public Function PrintColumnsWidth(ByVal Parent As Control, ByVal TaxCols As Boolean) As Double
        Dim W As Double = 0
        For Each C As Control In Parent.Controls
            If TypeOf C Is KPTextBox AndAlso (C.Name.EndsWith("Chr", StringComparison.OrdinalIgnoreCase) Or C.Name = "txtSrno" Or C.Name = "txtPrintName") Then
                If (C.Name Like "*GST*" Or C.Name Like "txtCess*") = TaxCols Then W += Val(CType(C, KPTextBox).TextBox1.Text)
            ElseIf C.HasChildren And Not TypeOf C Is KPTextBox Then
                W += PrintColumnsWidth(C, TaxCols)
            End If
        Next
        Return W
    End Function

    ' A material centre group's code and the codes of all groups under it, each followed by a
    ' comma, for an "in (...)" list the caller closes with -1; an unknown group gives "".
    Public Function getMCGrp(ByVal GroupName As String) As String
        Dim Result As String = ""
        Dim Level As String = CStr(C_MS.MasterName2Code(GroupName, ConstMasterMCGrp, 0))
        If Level = "0" Then Return ""
        Do While Level <> ""
            Result &= Level & ","
            Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("select code from master1 where mastertype = " & ConstMasterMCGrp & " and parentgrp in (" & Level & ") and code not in (" & Result & "-1)", 1)
            Level = ""
            Do While Not Rs.EOF
                Level &= If(Level = "", "", ",") & CLng(Rs.Fields("code").Value)
                Rs.MoveNext()
            Loop
        Loop
        Return Result
    End Function

    ' Opens the working (temporary) database connection when it is closed.
    Public Sub ConnectTmpDatabase()
        If GlobalConntion.KP_Tmp_Conn.State = 0 AndAlso GlobalConntion.KP_Tmp_Conn.ConnectionString <> "" Then GlobalConntion.KP_Tmp_Conn.Open()
    End Sub

    ' A voucher series (Master1 type 21) with its print options, which the invoice configuration
    ' keeps in SeriesConfig2: v1 the number of formats, v2-v6 the format names, v7-v11 the copies,
    ' B7-B11 prompt after save, B12-B16 show options, B17-B21 default copies, B22-B26 can change.
    Public Function LoadVchSeries(ByVal SeriesCode As Long) As MasterStuctures.udtMasterVchSeries
        Dim Map As String = "udtConfigPrintOpt.NoOfFormat=v1"
        For N As Integer = 1 To 5
            Map &= ",udtConfigPrintOpt.FormatName" & N & "=v" & (N + 1) & ",udtConfigPrintOpt.NumberCopies" & N & "=v" & (N + 6) & ",udtConfigPrintOpt.PromptAftSave" & N & "=B" & (N + 6) & ",udtConfigPrintOpt.ShowPrintOption" & N & "=B" & (N + 11) & ",udtConfigPrintOpt.SpcDefNoofCopies" & N & "=B" & (N + 16) & ",udtConfigPrintOpt.CanChangeCopies" & N & "=B" & (N + 21)
        Next
        Dim Box As Object = New MasterStuctures.udtMasterVchSeries
        Box = MasterRowIO.FillFirst(Box, C_EQ.RunSqlQueryReturn("Select Code, Name, Alias From Master1 where Code = " & SeriesCode & " and MasterType = 21", 1), "MasterCode=Code,Name=Name,AliasName=Alias")
        Box = MasterRowIO.FillFirst(Box, C_EQ.RunSqlQueryReturn("Select * From SeriesConfig2 where Code = " & SeriesCode, 1), Map)
        Return CType(Box, MasterStuctures.udtMasterVchSeries)
    End Function

    ' Deletes an inventory voucher: its Tran1 row and its lines and detail rows (the tables a
    ' cancel clears). Unless LinkedVch (a voucher generated from another one, deleted on its own),
    ' the vouchers generated from it (Tran1.ExternalVchCode) go with it.
    Public Sub DeleteInvTransaction(ByVal VchCode As Long, ByVal LinkedVch As Boolean)
        If Not LinkedVch Then
            Dim Rs As ADODB.Recordset = KP_Query("Select Vchcode From Tran1 where ExternalVchCode = ? and Vchcode <> ?", 1, VchCode, VchCode)
            Dim Linked As New List(Of Long)
            Do While Not Rs.EOF
                Linked.Add(CLng(Rs.Fields("Vchcode").Value))
                Rs.MoveNext()
            Loop
            For Each L As Long In Linked
                DeleteInvTransaction(L, True)
            Next
        End If
        For Each T As String In {"Tran1", "Tran2", "Settlement", "BillSettlement", "MultiVchOtherInfo", "MasterOpening", "VchTransport", "VchOtherInfo", "GSTSummary", "MasterBinItem", "ItemSerialNumer", "ItemParameterDetails", "gstinfo", "batchdetails", "ItemMRPWiseDetails", "VchItemRef", "VchJobDetails", "LabourCharges", "TrackFinishGoods", "VchGatePassRef", "JobCard", "TranCostCenter"}
            KP_Query("Delete from " & T & " where Vchcode = ?", 1, VchCode)
        Next
    End Sub

    ' List footers: label Lbl_Totals(n) of a form shows Totals(n - 1), the total of list column
    ' n - 1 (numbers with 2 decimals, text as it is, blank when there is none), and is placed under
    ' that column with its width; labels past the list's columns are hidden.
    Public Sub TotalsFooterShow(ByVal Frm As Form, ByVal Totals() As String)
        For N As Integer = 1 To Totals.Length
            Dim F() As Control = Frm.Controls.Find("Lbl_Totals" & N, True)
            If F.Length = 0 Then Exit For
            F(0).Text = If(IsNumeric(Totals(N - 1)), KPCurrencyFormat(Totals(N - 1), 2), Totals(N - 1) & "")
        Next
    End Sub
    Public Sub TotalsFooterPlace(ByVal Frm As Form, ByVal L As ListView)
        Dim X As Integer = L.Left
        For N As Integer = 1 To 100
            Dim F() As Control = Frm.Controls.Find("Lbl_Totals" & N, True)
            If F.Length = 0 Then Exit For
            F(0).Visible = N <= L.Columns.Count
            If N > L.Columns.Count Then Continue For
            F(0).SetBounds(X, L.Top + L.Height, L.Columns(N - 1).Width, F(0).Height)
            X += L.Columns(N - 1).Width
        Next
    End Sub

    ' The open financial year database connection, where the masters and vouchers are.
    Public Function GetConnection() As ADODB.Connection
        If GlobalConntion.KP_DBFY_Conn.State = 0 Then GlobalConntion.KP_DBFY_Conn.Open()
        Return GlobalConntion.KP_DBFY_Conn
    End Function

    ' A day-month date box's text ("dd.MM.yyyy" or "MM.dd.yyyy") with the configured separator.
    Public Function SetDateString_2_TextBoxDDMM(ByVal DateString As String) As String
        Dim Sep As String = "-"
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = DateSeparator_Point Then Sep = "."
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = DateSeparator_Slash Then Sep = "/"
        Return String.Join(Sep, DateString.Split("."c, "-"c, "/"c))
    End Function

    ' Text with its first letter in capitals (proper-case boxes).
    Public Function UppercaseFirstLetter(ByVal Text As String) As String
        If String.IsNullOrEmpty(Text) Then Return Text
        Return Char.ToUpper(Text(0)) & Text.Substring(1)
    End Function
    ' TDS payee categories as stored in MasterTDSConfig.PayeeCategory and the account's V36 (list order 0 to 11).
    Public Const TDSPayeeCat_DomesticCompany As Integer = 0, TDSPayeeCat_PartnershipFirm As Integer = 1, TDSPayeeCat_IndividualResidents As Integer = 2, TDSPayeeCat_IndividualNonResidents As Integer = 3
    Public Const TDSPayeeCat_CooperativeSociety As Integer = 4, TDSPayeeCat_GovtBody As Integer = 5, TDSPayeeCat_ForeignCompany As Integer = 6, TDSPayeeCat_BodyOfIndividuals As Integer = 7
    Public Const TDSPayeeCat_AssociationOfPersons As Integer = 8, TDSPayeeCat_HinduUndividedFamily As Integer = 9, TDSPayeeCat_Trust As Integer = 10, TDSPayeeCat_Others As Integer = 11
End Module

Partial Module CompInfo
    ' A month-year as the month boxes show it ("MMM-yyyy"): the month as a number or a name, then
    ' the year (two or four digits), with "-", "/", "." or a space between; other text gives "".
    Public Function ChkDateMMMYYYY(ByVal Text As String) As String
        Dim P() As String = Trim(Text & "").Split(New Char() {"-"c, "/"c, "."c, " "c}, StringSplitOptions.RemoveEmptyEntries)
        If P.Length <> 2 OrElse Not IsNumeric(P(1)) Then Return ""
        Dim M As Integer = 0
        If IsNumeric(P(0)) Then
            M = CInt(Val(P(0)))
        Else
            For I As Integer = 1 To 12
                If StrComp(Strings.Left(MonthName(I), 3), Strings.Left(P(0), 3), CompareMethod.Text) = 0 Then M = I
            Next
        End If
        Dim Y As Integer = CInt(Val(P(1)))
        If Y < 100 Then Y += 2000
        If M < 1 Or M > 12 Or Y < 1900 Or Y > 9999 Then Return ""
        Return Format(DateSerial(Y, M, 1), "MMM-yyyy")
    End Function
    ' A typed date (day first when DayFirst, else month first; "-", "/", "." or space between;
    ' missing parts taken from LastCheckDate, a two-digit year read as 20yy). When it is a real
    ' date, LastCheckDate becomes it with the configured separator and True comes back.
    Public Function ChkDate(ByVal sDate As String, ByVal DayFirst As Boolean) As Boolean
        Dim Seps() As Char = {"."c, "/"c, "-"c, " "c}
        Dim P() As String = (Trim(sDate & "") & "//").Split(Seps)
        Dim L() As String = (LastCheckDate & "//").Split(Seps)
        For I As Integer = 0 To 2
            If Trim(P(I)) = "" Then P(I) = L(I)
            If Not IsNumeric(P(I)) OrElse Val(P(I)) > 9999 Then Return False
        Next
        Dim D As Integer = CInt(Val(P(If(DayFirst, 0, 1)))), M As Integer = CInt(Val(P(If(DayFirst, 1, 0)))), Y As Integer = CInt(Val(P(2)))
        If Y < 100 Then Y += 2000
        If M < 1 Or M > 12 Or Y < 1900 Or Y > 9999 OrElse D < 1 OrElse D > Date.DaysInMonth(Y, M) Then Return False
        Dim Sep As String = "-"
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = DateSeparator_Slash Then Sep = "/"
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = DateSeparator_Point Then Sep = "."
        LastCheckDate = New Date(Y, M, D).ToString(If(DayFirst, "dd'" & Sep & "'MM", "MM'" & Sep & "'dd") & "'" & Sep & "'yyyy")
        Return True
    End Function
End Module

Partial Module NewGlobalConstant
    ' The day, month and year typed in a date box (parts split by ".", "/", "-" or a space, in the box's
    ' format: KPDateFormat or TextELoadDateFormat), parts left out taken from Def; a two-digit year is 20xx.
    ' Element 3 is 1 when the year was typed. A day or year that is no number gives 0, which names no date.
    Private Function DateBoxParts(ByVal DateText As String, ByVal DateFormat As Integer, ByVal DefD As Integer, ByVal DefM As Integer, ByVal DefY As Integer) As Integer()
        Dim P() As String = (Trim(DateText) & "//").Split("."c, "/"c, "-"c, " "c), D, M, Y As String
        Select Case DateFormat
            Case KPDateFormat.DateMMDDYYYY : M = P(0) : D = P(1) : Y = P(2)
            Case KPDateFormat.DateYYYYMMDD : Y = P(0) : M = P(1) : D = P(2)
            Case KPDateFormat.DateMMMYYYY : M = P(0) : Y = P(1) : D = "1"
            Case Else : D = P(0) : M = P(1) : Y = P(2)
        End Select
        If M <> "" And Not IsNumeric(M) Then M = Array.FindIndex(Globalization.CultureInfo.CurrentCulture.DateTimeFormat.AbbreviatedMonthNames, Function(N) N <> "" AndAlso M.StartsWith(N, StringComparison.OrdinalIgnoreCase)) + 1
        Return New Integer() {If(D = "", DefD, If(IsNumeric(D), CInt(D), 0)), If(M = "", DefM, CInt(M)), If(Y = "", DefY, If(IsNumeric(Y), CInt(Y) + If(Y.Length = 2, 2000, 0), 0)), If(Y = "", 0, 1)}
    End Function
    ' The date the parts name; parts that name no date (a date typed without separators reads as one
    ' large day) give Date.MinValue, which the date boxes refuse as out of range.
    Private Function DateOfParts(ByVal R() As Integer) As Date
        If R(2) < 1 OrElse R(2) > 9999 OrElse R(1) < 1 OrElse R(1) > 12 OrElse R(0) < 1 OrElse R(0) > Date.DaysInMonth(R(2), R(1)) Then Return Date.MinValue
        Return New Date(R(2), R(1), R(0))
    End Function
    ' A Roman date typed in an any-year date box; PrevDate (dd.MM.yyyy) is the date the box held.
    Public Function SetDateString_2_DateAnyYear(ByVal DateText As String, ByVal PrevDate As String, ByVal DateFormat As Integer) As Date
        Dim Prev As Date = Date.ParseExact(PrevDate, "dd.MM.yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim R() As Integer = DateBoxParts(DateText, DateFormat, Prev.Day, Prev.Month, Prev.Year)
        Return DateOfParts(R)
    End Function
    ' A Roman date typed in a financial-year date box: a year left out is the one that puts the month
    ' in the open financial year (months before the year's first month fall in its second calendar year).
    Public Function SetDateString_2_DateIxdatix(ByVal DateText As String, ByVal PrevDate As String, ByVal DateFormat As Integer) As Date
        Dim Prev As Date = Date.ParseExact(PrevDate, "dd.MM.yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim R() As Integer = DateBoxParts(DateText, DateFormat, Prev.Day, Prev.Month, Prev.Year)
        If R(3) = 0 Then R(2) = CompanyInfoIxdatix.FYBegin.Year + If(R(1) < CompanyInfoIxdatix.FYBegin.Month, 1, 0)
        Return DateOfParts(R)
    End Function
    ' A Nepali date typed in a date box as its Roman date (Nepalidate table); parts left out come from
    ' the Nepali date of PrevDate (dd-MMM-yyyy, Roman). A Nepali date not in the table gives Date.MinValue.
    Public Function SetNepaliDateString_2_Date(ByVal DateText As String, ByVal PrevDate As String, ByVal DateFormat As Integer) As Date
        Dim PrevN() As String = Split(GlobalConstant.SetDate_2_RomanNepali(Date.ParseExact(PrevDate, "dd-MMM-yyyy", Globalization.CultureInfo.CurrentCulture)) & "--", "-")
        Dim R() As Integer = DateBoxParts(DateText, DateFormat, Val(PrevN(0)), Val(PrevN(1)), Val(PrevN(2)))
        Return GlobalConstant.SetDateString_2_RomanDate(R(0) & "-" & R(1) & "-" & R(2))
    End Function
End Module
