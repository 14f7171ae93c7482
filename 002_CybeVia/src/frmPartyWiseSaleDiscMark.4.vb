' Tab 1 of this form stores one price row per party, item, date and voucher type in
' PartyPriceStracture. The row holds MRP, sale, alternate and sub prices, a notional figure and
' compound discount and markup strings. The save handler reads the entry boxes and updates the row
' with the same key if one exists, otherwise inserts it. It then clears the item fields and
' refills KpGridW1 with every Type 1 row for that party and date. The party and date boxes share
' the tmpCheckValidate flag: GotFocus clears it, Enter sets it, and Validated reloads the same
' grid only while it is set, then clears it again.
Imports GALRAZO

Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form


#Region "TAB1 : "
    ''' <summary>
    ''' Upserts the current entry, keyed on date, item, party, tmpVchtype and Type, then resets the
    ''' item-level boxes and reloads the grid for the party and date.
    ''' </summary>
    Private Sub cmdTab1Down_Click(sender As Object, e As EventArgs) Handles cmdTab1Down.Click


        Dim mItemCode As Long
        Dim mPartyCode As Long
        Dim mItemGrpCode As Long
        Dim mPartyGrpCode As Long
        Dim mDate As Date
        Dim mMRP As Double
        Dim mDiscount As String
        Dim mMarkup As String
        Dim mSalePrice As Double
        Dim mAltPrice As Double

        Dim mSubPrice As Double
        Dim mNotionalDisc As Double


        ' Parsed day-first, the same way the reload handlers read this box.
        mDate = SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)
        ' The same lookup is used with 6 for the item box and 2 for the party box. The Alt+M
        ' handler below uses 2 for the party as well.
        mItemCode = C_MS.MasterName2Code(txtTab1Item.TextBox1.Text, 6, 0)
        mPartyCode = C_MS.MasterName2Code(txtTab1Party.TextBox1.Text, 2, 0)
        ' The group codes are derived from the resolved codes rather than typed in, and are stored
        ' in the PartyGrp and ItemGrp columns.
        mItemGrpCode = C_MS.MasterCode2ParGrpCode(mItemCode)
        mPartyGrpCode = C_MS.MasterCode2ParGrpCode(mPartyCode)
        ' These rely on implicit String to Double conversion under the current culture. Text that
        ' does not convert, such as an empty box, throws here before any query runs.
        mMRP = txtTab1MRP.TextBox1.Text
        mSalePrice = txtTab1SalePrice.TextBox1.Text
        mAltPrice = txtTab1AltPrice.TextBox1.Text
        mSubPrice = txtTab1SubPrice.TextBox1.Text
        mNotionalDisc = txtTab1Notional.TextBox1.Text
        ' Discount and markup stay as text, for example "0+0+0+0+0", which is also the reset
        ' value. They are stored verbatim, with single quotes doubled inside the SQL literal.
        mDiscount = txtTab1Discount.TextBox1.Text
        mMarkup = txtTab1Markup.TextBox1.Text
        lblLastSave1.Text = "Last Save (Party : " & txtTab1Party.TextBox1.Text & "  Item : " & txtTab1Item.TextBox1.Text & ")"
        lblLastSave1.Visible = True
        ' The reload handlers filter on a literal Type =1, so they show the same set of rows this
        ' handler writes.
        Dim mType As Integer = 1 ''discount & markup
        Dim tmpQry As String = ""
        Dim RS As New ADODB.Recordset
        Dim RS1 As New ADODB.Recordset


        ' The existence check uses the same five columns as the UPDATE's WHERE clause, so a match
        ' here is exactly the row or rows the update rewrites.
        tmpQry = "SELECT *  FROM PartyPriceStracture where Dated = " & KP_DateQry(mDate, 0) & " and ItemCode = " & mItemCode & "  and PartyCode = " & mPartyCode & " and VchType = " & tmpVchtype & " and Type = " & mType & " "
        RS = C_EQ.RunSqlQueryReturn(tmpQry, 0)

        If RS.RecordCount > 0 Then

            ' The key columns are written back with the values they were matched on, so only the
            ' price and discount columns actually change.
            tmpQry = "Update  PartyPriceStracture set "
            tmpQry = tmpQry & " [VchType] = " & tmpVchtype & ",[Type] = " & mType & ""
            tmpQry = tmpQry & " ,[PartyCode] = " & mPartyCode & ",[PartyGrp] = " & mPartyGrpCode & " "
            tmpQry = tmpQry & " ,[ItemCode] = " & mItemCode & ",[ItemGrp] = " & mItemGrpCode & " "
            tmpQry = tmpQry & " ,[Dated] = " & KP_DateQry(mDate, 0) & " "
            ' Numbers go through SqlNum so the decimal separator in the SQL is always a dot. Under
            ' a comma-decimal locale, 12.5 is written as 12.5, not 12,5.
            tmpQry = tmpQry & " ,[MRP]=" & SqlNum(mMRP) & ",[SalePrice] = " & SqlNum(mSalePrice) & ",[AltPrice] = " & SqlNum(mAltPrice) & ""
            tmpQry = tmpQry & " ,[SubPrice] = " & SqlNum(mSubPrice) & ",[CompDiscount] = '" & Replace(mDiscount, "'", "''") & "',[CompMarkup] = '" & Replace(mMarkup, "'", "''") & "' "
            tmpQry = tmpQry & " ,[Notional]  = " & SqlNum(mNotionalDisc) & ""
            tmpQry = tmpQry & " where Dated = " & KP_DateQry(mDate, 0) & " and ItemCode = " & mItemCode & "  and PartyCode = " & mPartyCode & " and VchType = " & tmpVchtype & " and Type =" & mType & "  "
            C_EQ.RunSqlQueryExecute(tmpQry, 0, 0, "")

        Else



            ' The column list order must match the value order built on the next lines: VchType,
            ' Type, PartyCode, PartyGrp, ItemCode, ItemGrp, Dated, then the prices, discount,
            ' markup and notional.
            tmpQry = "Insert into PartyPriceStracture  ([VchType] ,[Type] ,[PartyCode] ,[PartyGrp] ,[ItemCode] ,[ItemGrp] ,[Dated] ,[MRP] ,[SalePrice] ,[AltPrice] , [SubPrice],[CompDiscount] ,[CompMarkup] ,[Notional] ) "
            tmpQry = tmpQry & " values ("
            tmpQry = tmpQry & tmpVchtype & ", " & mType & "," & mPartyCode & "," & mPartyGrpCode & "," & mItemCode & "," & mItemGrpCode & "," & KP_DateQry(mDate, 0) & "," & SqlNum(mMRP) & "," & SqlNum(mSalePrice) & "," & SqlNum(mAltPrice) & "," & SqlNum(mSubPrice) & ",'" & Replace(mDiscount, "'", "''") & "','" & Replace(mMarkup, "'", "''") & "'," & SqlNum(mNotionalDisc) & ""
            tmpQry = tmpQry & ")"
            RS1 = C_EQ.RunSqlQueryExecute(tmpQry, 0, 0, "")
        End If

        ' Party and date are left as entered, so the next item can be keyed for the same party and
        ' date without retyping them.
        txtTab1Item.TextBox1.Text = ""
        txtTab1MRP.TextBox1.Text = "0.00"
        txtTab1SalePrice.TextBox1.Text = "0.00"
        txtTab1AltPrice.TextBox1.Text = "0.00"
        txtTab1SubPrice.TextBox1.Text = "0.00"
        txtTab1Discount.TextBox1.Text = "0+0+0+0+0"
        txtTab1Markup.TextBox1.Text = "0+0+0+0+0"
        txtTab1Notional.TextBox1.Text = "0.00"
        txtTab1Item.Focus()
        ' Lets the cleared boxes and the focus change paint before the reload query runs.
        Application.DoEvents()

        Dim i As Integer

        ' Unlike the existence check, this query has no ItemCode filter, so the grid lists every
        ' item saved for this party, date, voucher type and Type 1, including the row just
        ' written.
        tmpQry = "SELECT *  FROM PartyPriceStracture where Dated = " & KP_DateQry(mDate, 0) & " and PartyCode = " & mPartyCode & " and VchType = " & tmpVchtype & " and Type = " & mType & " "
        RS = C_EQ.RunSqlQueryReturn(tmpQry, 0)

        i = 0
        ' The grid is sized from RecordCount up front and filled by index i. With no matching
        ' rows, the count is zero and the loop never runs, leaving the grid empty.
        KpGridW1.Grid.RowCount = RS.RecordCount
        Do While Not RS.EOF

            ' Display columns get names from the master lookup. The raw codes are also written to
            ' their own cells below, so later code can read codes without reversing the name
            ' lookup.
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Party).Value = C_MS.MasterCode2Name(RS.Fields("PartyCode").Value)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Item).Value = C_MS.MasterCode2Name(RS.Fields("ItemCode").Value)
            ' Shown day-first, matching the day-first parse of the date box.
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Date).Value = Format(RS.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(i).Cells(KpGrid_MRP).Value = KPCurrencyFormat(RS.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_SalePurPrice).Value = KPCurrencyFormat(RS.Fields("SalePrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_AltPrice).Value = KPCurrencyFormat(RS.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_SubPrice).Value = KPCurrencyFormat(RS.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Discount).Value = RS.Fields("CompDiscount").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Markup).Value = RS.Fields("CompMarkup").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Notional).Value = KPCurrencyFormat(RS.Fields("Notional").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Type).Value = mType

            KpGridW1.Grid.Rows(i).Cells(KpGrid_PartyCode).Value = RS.Fields("PartyCode").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_PartyGrpCode).Value = RS.Fields("PartyGrp").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_ItemCode).Value = RS.Fields("ItemCode").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_ItemGrpCode).Value = RS.Fields("ItemGrp").Value
            ' This sets the same grid-wide style on every pass. It does not depend on the row.
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            i = i + 1

            RS.MoveNext()
        Loop

    End Sub
    ''' <summary>
    ''' Formats with the invariant culture so SQL numeric literals do not follow the machine's
    ''' regional settings. For example, 1234.5 becomes "1234.5".
    ''' </summary>
    Private Function SqlNum(ByVal v As Double) As String
        Return v.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
    Private Sub txtTab1Date_Load(sender As Object, e As EventArgs) Handles txtTab1Date.Load

    End Sub
    Private Sub txtTab1MRP_Load(sender As Object, e As EventArgs) Handles txtTab1MRP.Load

    End Sub
    Private Sub txtTab1SalePrice_Load(sender As Object, e As EventArgs) Handles txtTab1SalePrice.Load

    End Sub
    Private Sub txtTab1Party_Load(sender As Object, e As EventArgs) Handles txtTab1Party.Load

    End Sub
    Private Sub txtTab1Party_Text_GotFocus(sender As Object, e As EventArgs) Handles txtTab1Party.Text_GotFocus
        ' Focus arriving without Enter leaves the flag off, so tabbing or clicking out of the box
        ' does not trigger the reload in the Validated handler.
        tmpCheckValidate = False
    End Sub
    Private Sub txtTab1Party_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTab1Party.Text_KeyDown
        ' Enter arms the reload that runs when this box validates.
        If e.KeyCode = Keys.Enter Then
            tmpCheckValidate = True
        End If

        'Account Master
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            ' F3 or Alt+C opens the account add dialog, gated by the user's add permission.
            ' Master_F3 is cleared first, so a non-empty value afterwards can only come from that
            ' dialog.
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            ' Disposing the default instance after the modal dialog closes means the next access
            ' to frmAccount builds a new form, and the title and flags are set again each time.
            frmAccount.Dispose()

            ' An empty value means the dialog returned no new account, and the box keeps its text.
            If Master_F3 = "" Then Exit Sub
            txtTab1Party.ListBox1.Items.Clear()
            ' The new name becomes the list's only entry and the box text, so the lookup control
            ' shows it as selected.
            txtTab1Party.ListBox1.Items.Add(Master_F3)
            txtTab1Party.ListBox1.SelectedIndex = 0
            txtTab1Party.TextBox1.Text = Master_F3
            ' Cleared after use so a later F3 round starts from empty.
            Master_F3 = ""
        End If
        'ModifyMaster
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            ' Alt+M or Ctrl+M opens the same account form for the account currently named in the
            ' box, gated by the modify permission. The code is resolved with the same 2 argument
            ' used when saving.
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtTab1Party.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            ' The dialog's result comes back through Master_AltM and is cleared once copied into
            ' the box.
            If Master_AltM = "" Then Exit Sub
            txtTab1Party.ListBox1.Items.Clear()
            txtTab1Party.ListBox1.Items.Add(Master_AltM)
            txtTab1Party.ListBox1.SelectedIndex = 0
            txtTab1Party.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub
    Private Sub txtTab1Party_Validated(sender As Object, e As EventArgs) Handles txtTab1Party.Validated
        ' Runs only after Enter in this box. Without it, validation on focus loss does nothing.
        If tmpCheckValidate = False Then Exit Sub

        Dim RS As New ADODB.Recordset
        Dim RS1 As New ADODB.Recordset
        RS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim tmpQry As String
        RS1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Same filter as the save handler's reload: date, party, tmpVchtype and Type 1. The date
        ' is passed through C_MS.getLongDate instead of KP_DateQry.
        tmpQry = "SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & " and PartyCode = " & C_MS.MasterName2Code(txtTab1Party.TextBox1.Text, 2, 0) & " and VchType = " & tmpVchtype & " and Type =1 "

        RS = C_EQ.RunSqlQueryReturn(tmpQry, 0)
        Dim i As Integer
        i = 0
        KpGridW1.Grid.RowCount = RS.RecordCount
        Do While Not RS.EOF

            KpGridW1.Grid.Rows(i).Cells(KpGrid_Party).Value = C_MS.MasterCode2Name(RS.Fields("PartyCode").Value)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Item).Value = C_MS.MasterCode2Name(RS.Fields("ItemCode").Value)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Date).Value = Format(RS.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(i).Cells(KpGrid_MRP).Value = KPCurrencyFormat(RS.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_SalePurPrice).Value = KPCurrencyFormat(RS.Fields("SalePrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_AltPrice).Value = KPCurrencyFormat(RS.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_SubPrice).Value = KPCurrencyFormat(RS.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Discount).Value = RS.Fields("CompDiscount").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Markup).Value = RS.Fields("CompMarkup").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Notional).Value = KPCurrencyFormat(RS.Fields("Notional").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Type).Value = 1

            KpGridW1.Grid.Rows(i).Cells(KpGrid_PartyCode).Value = RS.Fields("PartyCode").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_PartyGrpCode).Value = RS.Fields("PartyGrp").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_ItemCode).Value = RS.Fields("ItemCode").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_ItemGrpCode).Value = RS.Fields("ItemGrp").Value
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            i = i + 1
            ' Lets the form repaint during long loads without running other queued events in
            ' the middle of the fill.
            Me.Refresh()

            RS.MoveNext()
        Loop
        ' Cleared after the fill so a later validation without a fresh Enter does not query again.
        tmpCheckValidate = False
    End Sub
    Private Sub txtTab1Date_Text_GotFocus(sender As Object, e As EventArgs) Handles txtTab1Date.Text_GotFocus
        ' The date box shares the flag with the party box, so Enter in either one arms only that
        ' box's own reload.
        tmpCheckValidate = False
    End Sub
    Private Sub txtTab1Date_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTab1Date.Text_KeyDown
        ' Enter here arms the date box's Validated reload.
        If e.KeyCode = Keys.Enter Then
            tmpCheckValidate = True
        End If


    End Sub
    Private Sub txtTab1Date_Validated(sender As Object, e As EventArgs) Handles txtTab1Date.Validated
        ' Only reloads when Enter armed the flag. Otherwise changing the date leaves the grid
        ' showing the previous date's rows until a save or another Enter.
        If tmpCheckValidate = False Then Exit Sub
        Dim RS As New ADODB.Recordset
        Dim RS1 As New ADODB.Recordset
        RS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim tmpQry As String

        RS1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Identical to the party handler's query, so pressing Enter in either box gives the same
        ' grid for the current date and party pair.
        tmpQry = "SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & " and PartyCode = " & C_MS.MasterName2Code(txtTab1Party.TextBox1.Text, 2, 0) & " and VchType = " & tmpVchtype & " and Type =1 "

        RS = C_EQ.RunSqlQueryReturn(tmpQry, 0)
        Dim i As Integer
        i = 0
        KpGridW1.Grid.RowCount = RS.RecordCount
        Do While Not RS.EOF

            KpGridW1.Grid.Rows(i).Cells(KpGrid_Party).Value = C_MS.MasterCode2Name(RS.Fields("PartyCode").Value)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Item).Value = C_MS.MasterCode2Name(RS.Fields("ItemCode").Value)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Date).Value = Format(RS.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(i).Cells(KpGrid_MRP).Value = KPCurrencyFormat(RS.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_SalePurPrice).Value = KPCurrencyFormat(RS.Fields("SalePrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_AltPrice).Value = KPCurrencyFormat(RS.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_SubPrice).Value = KPCurrencyFormat(RS.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Discount).Value = RS.Fields("CompDiscount").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Markup).Value = RS.Fields("CompMarkup").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Notional).Value = KPCurrencyFormat(RS.Fields("Notional").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(KpGrid_Type).Value = 1

            KpGridW1.Grid.Rows(i).Cells(KpGrid_PartyCode).Value = RS.Fields("PartyCode").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_PartyGrpCode).Value = RS.Fields("PartyGrp").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_ItemCode).Value = RS.Fields("ItemCode").Value
            KpGridW1.Grid.Rows(i).Cells(KpGrid_ItemGrpCode).Value = RS.Fields("ItemGrp").Value
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            i = i + 1
            Me.Refresh()

            RS.MoveNext()
        Loop

        ' Reset after the fill, as in the party handler, so each reload needs its own Enter.
        tmpCheckValidate = False

    End Sub

    Private Sub txtTab1Item_Load(sender As Object, e As EventArgs) Handles txtTab1Item.Load

    End Sub
    Private Sub txtTab1Item_Text_GotFocus(sender As Object, e As EventArgs) Handles txtTab1Item.Text_GotFocus
        ' Focus entering the item box also drops any pending flag. Among these handlers, only the
        ' party and date boxes set it.
        tmpCheckValidate = False
    End Sub

#End Region


End Class
