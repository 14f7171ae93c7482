' Receipt voucher entry form logic: it lays out the debit/credit entry grid, resets the form
' between vouchers, maps instrument types to and from numeric codes, looks up ledger values with
' SQL through C_EQ, shows a running balance for the current row's account, and lists the
' references stored for that account. The methods share the KpGridV1 grid and form-level arrays
' such as udtAccountRefArray and udtPaymentGridDetails. Setgrid has to run first, because every
' other method reads cells through the GrdTag_ column constants it names. Grid scans go from the
' top and stop at the first row whose D/C or Account cell is empty, so filled rows must be
' contiguous.
Partial Public Class FrmReceiptVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the grid layout in order: column count, names, no sorting, alignment plus KpGridV1
    ''' nature codes, widths, hidden extra columns, then 100 numbered rows. The width and visibility
    ''' steps address columns by position 0 to 6 rather than through the GrdTag_ constants.
    ''' </summary>
    Private Sub Setgrid()
        ' ColumnCount must be set before anything else here; the later loop over columns 7 to 22
        ' needs tmpGrdIndex to be at least 23, or Columns(intColLoop) throws.
        KpGridV1.Grid.ColumnCount = tmpGrdIndex
        KpGridV1.Grid.Columns(GrdTag_DC).Name = "D/C"
        KpGridV1.Grid.Columns(GrdTag_Account).Name = "Account"
        KpGridV1.Grid.Columns(GrdTag_Debit).Name = "Debit (Rs.)"
        KpGridV1.Grid.Columns(GrdTag_Credit).Name = "Credit (Rs.)"
        KpGridV1.Grid.Columns(GrdTag_InstType).Name = "Inst. Type"
        KpGridV1.Grid.Columns(GrdTag_InstNO).Name = "Inst. No."
        KpGridV1.Grid.Columns(GrdTag_ShortNarr).Name = "Short Narration (Rs.)"


        Dim intColLoop As Integer
        Dim DrRow As DataGridViewRow
        ' Sorting is switched off on every column so a header click cannot reorder rows, which the
        ' top-down scans that stop at the first empty row depend on.
        For intColLoop = 0 To KpGridV1.Grid.ColumnCount - 1
            KpGridV1.Grid.Columns(intColLoop).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'Column Allignment
        KpGridV1.Grid.Columns(GrdTag_DC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridV1.Grd_Nature(GrdTag_DC) = 17
        KpGridV1.Grid.Columns(GrdTag_Account).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_Account) = 17
        KpGridV1.Grid.Columns(GrdTag_Debit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_Debit) = 1
        KpGridV1.Grid.Columns(GrdTag_Credit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_Credit) = 1
        KpGridV1.Grid.Columns(GrdTag_InstType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_InstType) = 17
        KpGridV1.Grid.Columns(GrdTag_InstNO).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_InstNO) = 16
        KpGridV1.Grid.Columns(GrdTag_ShortNarr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.GrdVchtype = 14

        KpGridV1.Grid.Columns(0).Width = 50
        KpGridV1.Grid.Columns(1).Width = 325
        KpGridV1.Grid.Columns(2).Width = 140
        KpGridV1.Grid.Columns(3).Width = 140
        KpGridV1.Grid.Columns(4).Width = 80
        KpGridV1.Grid.Columns(5).Width = 150
        KpGridV1.Grid.Columns(6).Width = 150

        ' With instruments disabled, Inst. Type (80) and Inst. No. (150) are hidden and their 230
        ' is handed on: Account goes 325 to 475 (+150) and Short Narration goes 150 to 230 (+80),
        ' so the visible width stays the same.
        If InstruMentEnable = False Then
            KpGridV1.Grid.Columns(1).Width = 475
            KpGridV1.Grid.Columns(6).Width = 230
            KpGridV1.Grid.Columns(4).Visible = False
            KpGridV1.Grid.Columns(5).Visible = False
        End If

        ' Columns 7 to 22 stay in the grid but are zero-width and hidden.
        For intColLoop = 7 To 22
            KpGridV1.Grid.Columns(intColLoop).Width = 0
            KpGridV1.Grid.Columns(intColLoop).Visible = False
        Next

        ' A fixed 100 rows are created, and DoEvents lets the grid repaint before the headers are
        ' numbered.
        KpGridV1.Grid.RowCount = 100
        Application.DoEvents()

        For Each DrRow In KpGridV1.Grid.Rows
            ' Row headers are 1-based, so row index 0 shows "1" and index 99 shows "100".
            DrRow.HeaderCell.Value = String.Format("{0}", DrRow.Index + 1)
        Next

        ' Selection starts white here; CellGotFocus switches it to Silver and CellLostFocus back
        ' to White, so a highlight shows only while a cell has focus.
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        Application.DoEvents()
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' YesNoClick is cleared before the dialog opens, so the form closes only if the dialog
        ' leaves it nonzero; No, or closing the dialog without a choice, keeps the voucher open.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog()
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then
            Exit Sub
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Walks the filled rows whose D/C equals P_Dc, turns the account name in column 1 into a
    ''' master code and then into its parent group code, and returns True at the first row whose
    ''' group code is 112 or 128. It returns False if no such row appears before the first empty
    ''' row.
    ''' </summary>
    Private Function IsBankExist(ByVal P_Dc As String) As Boolean
        Dim intCount As Integer
        Dim P_MasterCode As Long
        IsBankExist = False
        For intCount = 0 To KpGridV1.Grid.RowCount - 1
            ' Or evaluates both Len calls, and Len of an empty cell (Nothing) is 0, so a row with
            ' either cell blank ends the scan.
            If Len(KpGridV1.Grid.Rows(intCount).Cells(GrdTag_DC).Value) = 0 Or Len(KpGridV1.Grid.Rows(intCount).Cells(GrdTag_Account).Value) = 0 Then Exit For
            If KpGridV1.Grid.Rows(intCount).Cells(GrdTag_DC).Value = P_Dc Then
                P_MasterCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(CType(KpGridV1.Grid.Rows(intCount).Cells(1).Value, String), 2, 0))
                If P_MasterCode = 112 Or P_MasterCode = 128 Then
                    Return True
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the V3 field of the Master1 record for the given code. A matching record must exist,
    ''' because the first field of the result is read without an EOF check.
    ''' </summary>
    Private Function GetSalesManAct(ByVal P_SalesManCode As Long) As Long
        Dim SqlStr As String
        Dim RsTemp As New ADODB.Recordset

        SqlStr = "Select V3 From Master1   Where Code=" & P_SalesManCode
        RsTemp = C_EQ.RunSqlQueryReturn(SqlStr, 1)
        GetSalesManAct = RsTemp.Fields(0).Value
    End Function

    Private Function GetRefCurRate(ByVal P_RefNo As String, ByVal P_MasterCode As Long) As Double
        Dim SqlStr As String
        Dim RsTemp As New ADODB.Recordset

        ' Only 'New Ref.' openings for this master are matched. The ref number is trimmed and its
        ' single quotes are doubled, so A'1 becomes 'A''1' in the literal. The column side is only
        ' left-trimmed.
        SqlStr = "Select CurrRate from  MasterOpening Where Method='New Ref.' and MasterCode=" & P_MasterCode & " and LTrim(RefNo)='" & Replace(Trim(P_RefNo), "'", "''") & "'"
        RsTemp = C_EQ.RunSqlQueryReturn(SqlStr, 1)
        GetRefCurRate = RsTemp.Fields(0).Value
    End Function

    ''' <summary>
    ''' Resets the form for a new voucher: clears text fields, hides the balance label, sets type
    ''' Regular and GST nature Not Applicable, blanks the grid, wipes the optional-field and
    ''' reference arrays, and calls LoadOfValues last. It is declared as a Function but returns
    ''' nothing.
    ''' </summary>
    Private Function RefreshFormCntrl()
        txtNarration1.TextBox1.Text = ""
        txtNarration2.TextBox1.Text = ""
        ListMaster.ListLoadType = ListLoadType.Account
        lblCurBalance.Text = "(Cur. Balance. 0.00 Cr)"
        lblCurBalance.Visible = False
        txtDate.Focus()
        txtVchNo.TextBox1.Text = ""
        txtTranType.TextBox1.Text = "Regular"
        ' With post-dating off, the type and PDC date controls are hidden and the type is forced
        ' to Regular. With it on, the PDC date box is shown and its label enabled; the visibility
        ' of lblType and txtTranType is left as it was.
        If GlobalConstant.ConfAcctVij.PostDated = False Then
            lblType.Visible = False
            txtTranType.Visible = False
            lblPdcDate.Visible = False
            txtPDCDate.Visible = False
            txtTranType.TextBox1.Text = "Regular"
        Else
            txtPDCDate.Visible = True
            lblPdcDate.Enabled = True
        End If
        txtGSTNature.TextBox1.Text = "Not Applicable"
        BlankGrid()

        Dim intCOunt As Integer

        ' ReDim without Preserve puts every element of OFld_Vch back to its default value. The
        ' loop therefore looks up the name of that default code for each of slots 0 to 19 whose LB
        ' caption is not empty.
        ReDim OFld_Vch(20)
        For intCOunt = 0 To 19
            If Not LB(intCOunt).Text = "" Then
                LBV(intCOunt).Text = ": " & C_MS.MasterOptFldCode2Name(OFld_Vch(intCOunt))
            End If
        Next

        ' These ReDims also drop Preserve, which empties the per-row payment details (slots 0 to
        ' 999) and the 101 x 101 reference table that referencelist reads by grid row and
        ' reference index.
        ReDim udtPaymentGridDetails(999)
        ReDim udtAccountRef(100)
        ReDim udtAccountRefArray(100, 100)
        ReDim udtSelnoviaReceiptRef(100)

        LoadOfValues()
    End Function

    ''' <summary>
    ''' Turns an instrument label into a code from 1 to 8 by exact match; any other text, including
    ''' empty, gives 0.
    ''' </summary>
    Private Function GetInstNo(ByVal P_InstStr As String) As Long
        GetInstNo = 0
        Select Case P_InstStr
            Case "RTGS"
                GetInstNo = 1
            Case "NEFT"
                GetInstNo = 2
            Case "CHQ"
                GetInstNo = 3
            Case "P.O."
                GetInstNo = 4
            Case "D.D."
                GetInstNo = 5
            Case "ECS"
                GetInstNo = 6
            Case "A2A"
                GetInstNo = 7
            Case "Other"
                GetInstNo = 8
            Case Else
                GetInstNo = 0
        End Select

    End Function

    ''' <summary>
    ''' Inverse of GetInstNo: "NEFT" becomes 2 and turns back into "NEFT". A code outside 1 to 8
    ''' gives "--N.A.--", so GetInstString(GetInstNo("cheque")) returns "--N.A.--".
    ''' </summary>
    Private Function GetInstString(ByVal P_InstStr As Long) As String
        GetInstString = ""
        Select Case P_InstStr
            Case 1
                GetInstString = "RTGS"
            Case 2
                GetInstString = "NEFT"
            Case 3
                GetInstString = "CHQ"
            Case 4
                GetInstString = "P.O."
            Case 5
                GetInstString = "D.D."
            Case 6
                GetInstString = "ECS"
            Case 7
                GetInstString = "A2A"
            Case 8
                GetInstString = "Other"
            Case Else
                GetInstString = "--N.A.--"
        End Select
    End Function

    ''' <summary>
    ''' Starts from TempBaseCurrency and TempMultiCurrency, adds credits and subtracts debits of
    ''' every filled row carrying the current row's account, and stops at the first empty Account.
    ''' For example, 1000 plus a credit of 250 minus a debit of 100 gives 1150 Cr. In a foreign
    ''' currency at rate 80, a credit of 10 adds 800 to the base total and 10 to the foreign total.
    ''' </summary>
    Private Sub AccountBalance()
        Dim P_CurRow As Integer
        Dim Bal_Act As Double
        Dim Bal_Act_MultiCur As Double

        Bal_Act = TempBaseCurrency
        Bal_Act_MultiCur = TempMultiCurrency
        P_CurRow = 0

        For P_CurRow = 0 To KpGridV1.Grid.RowCount - 1
            If Len(KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Account).Value) > 0 Then
                If KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Account).Value = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Account).Value Then
                    If txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then
                        ' In base currency the foreign total is zeroed for every matching row, and
                        ' this branch never displays it.
                        Bal_Act_MultiCur = 0
                        If Len(Trim(KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Credit).Value)) > 0 Then
                            Bal_Act = Bal_Act + CDbl(KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Credit).Value)
                        End If
                        If Len(Trim(KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Debit).Value)) > 0 Then
                            Bal_Act = Bal_Act - CDbl(KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Debit).Value)
                        End If
                    Else
                        If Len(Trim(KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Credit).Value)) > 0 Then
                            ' txtConRate is converted on every matching row, so an empty or
                            ' non-numeric rate raises a conversion error here.
                            Bal_Act = Bal_Act + (CDbl(KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Credit).Value) * CDbl(txtConRate.TextBox1.Text))
                            Bal_Act_MultiCur = Bal_Act_MultiCur + CDbl(KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Credit).Value)
                        End If

                        If Len(Trim(KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Debit).Value)) > 0 Then
                            Bal_Act = Bal_Act - (CDbl(KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Debit).Value) * CDbl(txtConRate.TextBox1.Text))
                            Bal_Act_MultiCur = Bal_Act_MultiCur - CDbl(KpGridV1.Grid.Rows(P_CurRow).Cells(GrdTag_Debit).Value)
                        End If
                    End If
                End If
            Else
                Exit For
            End If
        Next

        lblCurBalance.Visible = True
        If txtCurrency.TextBox1.Text = CompanyInfoIxdatix.CurrSymbol Then
            ' On the Account column the label shows the starting Temp values. On later columns it
            ' shows the running totals, with negatives flipped to positive and marked Dr. On
            ' column 0 the label is made visible but its text is left unchanged.
            If KpGridV1.Grid.CurrentCell.ColumnIndex = 1 Then
                If TempBaseCurrency < CDbl(0) Then
                    lblCurBalance.Text = "(Cur Bal : Rs. " & TempBaseCurrency * -1 & " Dr )"
                Else
                    lblCurBalance.Text = "(Cur Bal : Rs. " & TempBaseCurrency & " Cr )"
                End If
            ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex > 1 Then
                If Bal_Act < CDbl(0) Then
                    lblCurBalance.Text = "(Cur Bal : Rs. " & Bal_Act * -1 & " Dr )"
                Else
                    lblCurBalance.Text = "(Cur Bal : Rs. " & Bal_Act & " Cr )"
                End If
            End If
        Else
            If KpGridV1.Grid.CurrentCell.ColumnIndex = 1 Then
                If TempBaseCurrency < CDbl(0) Then
                    lblCurBalance.Text = "(Cur Bal : Rs. " & TempBaseCurrency * -1 & " Dr , " & txtCurrency.TextBox1.Text & " " & TempMultiCurrency * -1 & " Dr )"
                Else
                    lblCurBalance.Text = "(Cur Bal : Rs. " & TempBaseCurrency & " Cr , " & txtCurrency.TextBox1.Text & " " & TempMultiCurrency & " Cr )"
                End If
            ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex > 1 Then
                If Bal_Act < CDbl(0) Then
                    lblCurBalance.Text = "(Cur Bal : Rs. " & Bal_Act * -1 & " Dr , " & txtCurrency.TextBox1.Text & " " & Bal_Act_MultiCur * -1 & " Dr)"
                Else
                    lblCurBalance.Text = "(Cur Bal : Rs. " & Bal_Act & " Cr , " & txtCurrency.TextBox1.Text & " " & Bal_Act_MultiCur & " Cr)"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears every cell of each row from the top down and returns at the first row whose column 0
    ''' is empty, so any rows below a gap keep their values.
    ''' </summary>
    Private Sub BlankGrid()
        Dim intCount As Integer
        Dim intCount1 As Integer

        For intCount = 0 To KpGridV1.Grid.RowCount - 1
            If Len(KpGridV1.Grid.Rows(intCount).Cells(0).Value) = 0 Then Exit Sub
            For intCount1 = 0 To KpGridV1.Grid.ColumnCount - 1
                KpGridV1.Grid.Rows(intCount).Cells(intCount1).Value = ""
            Next
        Next
    End Sub

    Private Sub loadProg()
        Dim intCOunt As Integer

        ' Steps the progress bar from 1 to 100 with a 1 ms sleep each time; the DoEvents calls let
        ' the bar repaint and also let other queued events run during the loop.
        For intCOunt = 1 To 100
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = intCOunt
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
        KpBackScreen1.ProgBar.Value = 100
    End Sub

    ''' <summary>
    ''' Every time a cell gains focus, pop-up lists and the description box are hidden and
    ''' GridValueValid is reset.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellGotFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ' The D/C cell of the first row is forced to "C" whenever it gains focus, overwriting any
        ' value already there, including "D".
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 0 And KpGridV1.Grid.CurrentRow.Index = 0 Then
            KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(KpGridV1.Grid.CurrentCell.ColumnIndex).Value = "C"
        End If
        GridValueValid = False
        KpGridV1.BackColor = Color.Transparent
        ListMaster.Visible = False
        ListInstType.Visible = False
        ListDC.Visible = False
        txtDescription.Visible = False
        KpGridV1.GrdRecalculate = False
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridV1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellLostFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Returns True when no row above P_Row has "D" in column 0. P_Row 0 skips the loop and returns
    ''' True. With rows C, C, D, row 2 gives True and row 3 gives False; P_Row itself is never
    ''' checked.
    ''' </summary>
    Private Function IsDrFirstRow(ByVal P_Row As Integer) As Boolean
        Dim intCount As Integer = 1

        For intCount = P_Row - 1 To 0 Step -1
            If KpGridV1.Grid.Rows(intCount).Cells(0).Value = "D" Then Return False
        Next

        Return True

    End Function

    ''' <summary>
    ''' Rebuilds MastList with nine columns and fills it with the references stored for the current
    ''' row's account, gathered from every filled grid row. Cr references (DC_Nature 2) have their
    ''' amounts negated for display. The salesman shown comes from the payment details of the grid
    ''' row that holds the reference.
    ''' </summary>
    Sub referencelist()
        Dim counter, ctr, listcount As Integer

        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Method", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Ref No", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Amount", 120, HorizontalAlignment.Right)
        MastList.Columns.Add("Type", 70, HorizontalAlignment.Left)
        MastList.Columns.Add("Due Date", 100, HorizontalAlignment.Left)
        MastList.Columns.Add("Currency", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Curr Amt", 120, HorizontalAlignment.Right)
        MastList.Columns.Add("Ref Grp", 120, HorizontalAlignment.Left)
        MastList.Columns.Add("SalesMan1", 120, HorizontalAlignment.Left)

        Dim details(13) As String
        Dim ctrls_listview1 As ListViewItem

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        ' Each added item sets indexes 0 to 8, including empty strings for a missing ref group or
        ' salesman, so no value carries over from the previous item. Indexes 9 to 13 stay empty.
        details(0) = ""
        details(1) = ""
        details(2) = ""
        details(3) = ""
        details(4) = ""
        details(5) = ""
        details(6) = ""
        details(7) = ""
        details(8) = ""
        details(9) = ""
        details(10) = ""
        details(11) = ""
        details(12) = ""
        details(13) = ""

        Dim PayCtr As Integer = 0
        ' PayCtr ends as the index of the last filled row. If row 0 is empty it stays 0, and row 0
        ' is still scanned below.
        For counter = 0 To KpGridV1.Grid.RowCount - 1
            If Len(KpGridV1.Grid.Rows(counter).Cells(GrdTag_DC).Value) = 0 Or Len(KpGridV1.Grid.Rows(counter).Cells(GrdTag_Account).Value) = 0 Then Exit For
            PayCtr = counter
        Next

        listcount = 0
        For ctr = 0 To PayCtr
            ' UBound without a dimension gives the first bound (100). After this loop, listcount
            ' is the number of leading references in grid row ctr that have a non-empty RefNo.
            For listcount = 0 To UBound(udtAccountRefArray)
                If Len(udtAccountRefArray(ctr, listcount).RefNo) = 0 Then Exit For
            Next

            ' The end bound listcount - 1 is evaluated once, on entry, before listcount is reset
            ' to 0. A count of 3 therefore visits references 0, 1 and 2, and a count of 0 visits
            ' none.
            For listcount = 0 To listcount - 1
                ' The current row's account name is resolved to a master code again for each
                ' reference compared.
                If udtAccountRefArray(ctr, listcount).MasterCode = C_MS.MasterName2Code(KpGridV1.Grid.CurrentRow.Cells(GrdTag_Account).Value, 2, 0) Then

                    details(0) = udtAccountRefArray(ctr, listcount).Method
                    details(1) = udtAccountRefArray(ctr, listcount).RefNo
                    If udtAccountRefArray(ctr, listcount).DC_Nature = 2 Then
                        details(2) = KPCurrencyFormat(udtAccountRefArray(ctr, listcount).Amount * -1, 2)
                        details(3) = "Cr."
                        details(6) = KPCurrencyFormat(udtAccountRefArray(ctr, listcount).MiltiCurrAmt * -1, 2)
                    Else
                        details(2) = KPCurrencyFormat(udtAccountRefArray(ctr, listcount).Amount, 2)
                        details(3) = "Dr."
                        details(6) = KPCurrencyFormat(udtAccountRefArray(ctr, listcount).MiltiCurrAmt, 2)
                    End If
                    details(4) = Format(udtAccountRefArray(ctr, listcount).DueDate, "dd-MM-yyyy")
                    details(5) = C_MS.MasterCode2Name(udtAccountRefArray(ctr, listcount).MultiCur)
                    If udtAccountRefArray(ctr, listcount).RefGrp = 0 Then
                        details(7) = ""
                    Else
                        details(7) = C_MS.MasterCode2Name(udtAccountRefArray(ctr, listcount).RefGrp)
                    End If
                    If udtPaymentGridDetails(ctr).Saleman1 = 0 Then
                        details(8) = ""
                    Else
                        details(8) = C_MS.MasterCode2Name(udtPaymentGridDetails(ctr).Saleman1)
                    End If
                    ctrls_listview1 = New ListViewItem(details)
                    MastList.Items.Add(ctrls_listview1)
                End If
            Next listcount
        Next
    End Sub

    ''' <summary>
    ''' Follows ParentGrp links upward from Master_Code, one query per level, for at most 1000
    ''' levels. It stops and returns 116 or 117 when the parent is one of those. A parent of 0 or
    ''' less ends the walk and returns the last code reached: with 500 under 300 under 0 the result
    ''' is 300, and with 500 under 300 under 116 it is 116.
    ''' </summary>
    Public Function MasterCode2PrimaryGroupCode(ByVal Master_Code As Long) As Long
        Dim i As Integer
        Dim RsTemp As ADODB.Recordset
        Dim SqlStr As String

        RsTemp = New ADODB.Recordset
        For i = 1 To 1000
            SqlStr = "Select ParentGrp  from master1 where [code] = " & Master_Code & ""

            If RsTemp.State = ADODB.ObjectStateEnum.adStateOpen Then RsTemp.Close()
            RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            RsTemp = C_EQ.RunSqlQueryReturn(SqlStr, 1)
            ' Val is applied to the parent value before comparing, so a non-numeric result counts
            ' as 0 and ends the walk.
            If Val(RsTemp.Fields(0).Value) = 116 Or Val(RsTemp.Fields(0).Value) = 117 Then
                Master_Code = RsTemp.Fields(0).Value
                Exit For
            ElseIf Val(RsTemp.Fields(0).Value) > 0 Then
                Master_Code = RsTemp.Fields(0).Value
            Else
                Exit For
            End If
        Next
        MasterCode2PrimaryGroupCode = Master_Code
    End Function

End Class
