' Lists pending work-order references from the temporary table tempPendingRefDet in the checkable
' ListView MastList, narrowed by up to three column/condition/value filters.
' LoadPurchaseOrderVchfltr3 escapes the three values, turns each triple into a SQL predicate and
' joins them with the operator text selected in AndOrEnd and AndOrEnd3. It then rebuilds the
' ListView columns from the inventory configuration and reads the matching rows into cells in that
' same column order. QtyLiteral normalises numeric quantity filters before they are spliced into
' the query. Column choice and cell formatting also depend on the form-level values
' tmpGetProcessRange, tempvchtype, temprectype and hsize1 to hsize5, which must hold their
' intended values before the list is loaded.
Partial Public Class FrmPendingOrderWO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each filter is a display column name such as "Ref No" or "Pen. Qty.", a condition of
    ''' "Having", "Not Having", "Starting" or "Containing", and a value. The names must match the
    ''' literal strings tested below exactly, including case and punctuation. The method returns
    ''' nothing; its result is the rebuilt MastList. A Date filter value must be in dd-MM-yyyy form
    ''' and a Pen. Qty. value must be a number. Otherwise the parse calls throw before any rows are
    ''' read, and by then the list has already been emptied.
    ''' </summary>
    Private Sub LoadPurchaseOrderVchfltr3(ByVal fltrcol As String, ByVal fltrcondtn As String, ByVal fltrvalue As String, ByVal fltrcol2 As String, ByVal fltrcondtn2 As String, ByVal fltrvalue2 As String, ByVal fltrcol3 As String, ByVal fltrcondtn3 As String, ByVal fltrvalue3 As String)
        Dim str1 As String
        Dim srchexpr1 As String
        Dim srcexpr2 As String
        Dim srchexpr3 As String
        Dim itmlist As ListViewItem
        ' Cell buffer for one row with 21 slots. A row fills at most 12 of them (tracking,
        ' process, ref no, item, five parameters, pending qty, due date, party), so only indices 0
        ' to 11 are ever written.
        Dim tempgrd(20) As String
        ' This recordset is replaced by the one returned from the query further down, and that one
        ' is closed after the loop.
        Dim tempRS As New ADODB.Recordset
        Dim i As Integer
        ' Refreshes the form-level ConfigMisc3 from LoadConfigMiscInfo3 each time the list is
        ' reloaded.
        ConfigMisc3 = LoadConfigMiscInfo3(7)
        ' Both items and columns are cleared because the column set is rebuilt below from
        ' configuration that may differ between calls. Old columns left in place would sit out of
        ' line with the new cells.
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()
        ' Single quotes are doubled so each value can sit inside a quoted SQL string literal; for
        ' example Bolt's becomes Bolt''s. This also runs before the Date and Pen. Qty. parsing, so
        ' a quote in those values reaches the parser doubled.
        fltrvalue = Replace(fltrvalue, "'", "''")
        fltrvalue2 = Replace(fltrvalue2, "'", "''")
        fltrvalue3 = Replace(fltrvalue3, "'", "''")
        ' In the first filter, each display name maps to a table column: Ref No and Work Order
        ' both go to refno, Tracking ID to t1, Process to v4 and Pen. Qty. to pendingqty. The
        ' condition picks the operator: Having is =, Not Having is <>, Starting is LIKE 'value%'
        ' and Containing is LIKE '%value%'. If no branch matches, srchexpr1 stays Nothing and is
        ' joined below as an empty string.
        If fltrcol = "Date" And fltrcondtn = "Having" Then
            ' The value is parsed strictly as dd-MM-yyyy, and ParseExact throws FormatException
            ' otherwise. It is turned back into text with CStr in the current culture and passed
            ' to C_MS.getLongDate. For = and <> that result goes into the SQL unquoted, while the
            ' LIKE forms below wrap it in quotes and wildcards.
            srchexpr1 = " dated = " & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & " "
        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Having" Then
            ' Ref No and Work Order are two labels for the same refno column, so either filter
            ' name gives the same predicate.
            srchexpr1 = " refno = '" & fltrvalue & "'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Having" Then
            srchexpr1 = " itemname = '" & fltrvalue & "'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Having" Then
            srchexpr1 = " partyname = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Having" Then
            srchexpr1 = " para1 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Having" Then
            srchexpr1 = " para2 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Having" Then
            srchexpr1 = " para3 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Having" Then
            srchexpr1 = " para4 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Having" Then
            srchexpr1 = " para5 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Having" Then
            ' Quantities go through QtyLiteral and are compared unquoted as numbers; for example
            ' an input of 1,250.50 produces pendingqty = 1250.50.
            srchexpr1 = " pendingqty = " & QtyLiteral(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Having" Then
            ' Due Date values are compared as the raw escaped text with no date parsing, unlike
            ' the Date filter above.
            srchexpr1 = " duedate = '" & fltrvalue & "'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Having" Then
            srchexpr1 = " t1 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Having" Then
            srchexpr1 = " v4 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Date" And fltrcondtn = "Not Having" Then
            ' Not Having mirrors Having with <> in place of =, and this holds for every column,
            ' including the unquoted date and quantity forms.
            srchexpr1 = " dated <> " & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & " "
        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Not Having" Then
            srchexpr1 = " refno <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Not Having" Then
            srchexpr1 = " itemname <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Not Having" Then
            srchexpr1 = " partyname <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Not Having" Then
            srchexpr1 = " para1 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Not Having" Then
            srchexpr1 = " para2 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Not Having" Then
            srchexpr1 = " para3 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Not Having" Then
            srchexpr1 = " para4 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Not Having" Then
            srchexpr1 = " para5 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Not Having" Then
            ' Because this comparison is numeric and unquoted, an input of 5 and one of 5.00
            ' exclude the same rows.
            srchexpr1 = " pendingqty <> " & QtyLiteral(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Not Having" Then
            srchexpr1 = " duedate <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Not Having" Then
            srchexpr1 = " t1 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Not Having" Then
            srchexpr1 = " v4 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Date" And fltrcondtn = "Starting" Then
            ' Starting adds a trailing % so LIKE matches values that begin with the text. For a
            ' date, the getLongDate result is quoted and used as the prefix.
            srchexpr1 = " dated like '" & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & "%'"
        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Starting" Then
            srchexpr1 = " refno like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Starting" Then
            srchexpr1 = " itemname like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Starting" Then
            srchexpr1 = " partyname like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Starting" Then
            srchexpr1 = " para1 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Starting" Then
            srchexpr1 = " para2 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Starting" Then
            srchexpr1 = " para3 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Starting" Then
            srchexpr1 = " para4 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Starting" Then
            srchexpr1 = " para5 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Starting" Then
            ' For LIKE the normalised quantity is quoted and matched as text rather than compared
            ' as a number. An input of 12 gives the pattern '12%'.
            srchexpr1 = " pendingqty like '" & QtyLiteral(fltrvalue) & "%'"
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Starting" Then
            srchexpr1 = " duedate like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Starting" Then
            srchexpr1 = " t1 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Starting" Then
            srchexpr1 = " v4 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Date" And fltrcondtn = "Containing" Then
            ' Containing puts % on both sides, so the text may appear anywhere in the column.
            srchexpr1 = " dated like '%" & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing))) & "%'"
        ElseIf (fltrcol = "Ref No" Or fltrcol = "Work Order") And fltrcondtn = "Containing" Then
            srchexpr1 = " refno like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Containing" Then
            srchexpr1 = " itemname like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Containing" Then
            srchexpr1 = " partyname like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Containing" Then
            srchexpr1 = " para1 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Containing" Then
            srchexpr1 = " para2 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Containing" Then
            srchexpr1 = " para3 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Containing" Then
            srchexpr1 = " para4 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Containing" Then
            srchexpr1 = " para5 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Containing" Then
            ' The normalised number is quoted here too, so an input of 1,000 searches for
            ' '%1000%'.
            srchexpr1 = " pendingqty like '%" & QtyLiteral(fltrvalue) & "%'"
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Containing" Then
            srchexpr1 = " duedate like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Containing" Then
            srchexpr1 = " t1 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Containing" Then
            srchexpr1 = " v4 like '%" & fltrvalue & "%'"
        End If

        ' The second filter uses the same table of column names and conditions as the first and
        ' writes srcexpr2 from fltrcol2, fltrcondtn2 and fltrvalue2. Unmatched input again leaves
        ' the expression Nothing.
        If fltrcol2 = "Date" And fltrcondtn2 = "Having" Then
            srcexpr2 = " dated = " & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing))) & " "
        ElseIf (fltrcol2 = "Ref No" Or fltrcol2 = "Work Order") And fltrcondtn2 = "Having" Then
            srcexpr2 = " refno = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Having" Then
            srcexpr2 = " itemname = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Having" Then
            srcexpr2 = " partyname = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Having" Then
            srcexpr2 = " para1 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Having" Then
            srcexpr2 = " para2 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Having" Then
            srcexpr2 = " para3 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Having" Then
            srcexpr2 = " para4 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Having" Then
            srcexpr2 = " para5 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Having" Then
            srcexpr2 = " pendingqty = " & QtyLiteral(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Having" Then
            srcexpr2 = " duedate = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Having" Then
            srcexpr2 = " t1 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Having" Then
            srcexpr2 = " v4 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Not Having" Then
            ' A second Date filter must also be dd-MM-yyyy. A bad value throws here even when the
            ' first filter parsed correctly.
            srcexpr2 = " dated <> " & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing))) & " "
        ElseIf (fltrcol2 = "Ref No" Or fltrcol2 = "Work Order") And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " refno <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " itemname <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " partyname <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " para1 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " para2 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " para3 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " para4 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " para5 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " pendingqty <> " & QtyLiteral(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " duedate <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " t1 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Not Having" Then
            srcexpr2 = " v4 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Starting" Then
            srcexpr2 = " dated like '" & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing))) & "%'"
        ElseIf (fltrcol2 = "Ref No" Or fltrcol2 = "Work Order") And fltrcondtn2 = "Starting" Then
            srcexpr2 = " refno like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Starting" Then
            srcexpr2 = " itemname like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Starting" Then
            srcexpr2 = " partyname like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Starting" Then
            srcexpr2 = " para1 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Starting" Then
            srcexpr2 = " para2 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Starting" Then
            srcexpr2 = " para3 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Starting" Then
            srcexpr2 = " para4 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Starting" Then
            srcexpr2 = " para5 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Starting" Then
            srcexpr2 = " pendingqty like '" & QtyLiteral(fltrvalue2) & "%'"
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Starting" Then
            srcexpr2 = " duedate like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Starting" Then
            srcexpr2 = " t1 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Starting" Then
            srcexpr2 = " v4 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Containing" Then
            srcexpr2 = " dated like '%" & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing))) & "%'"
        ElseIf (fltrcol2 = "Ref No" Or fltrcol2 = "Work Order") And fltrcondtn2 = "Containing" Then
            srcexpr2 = " refno like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Containing" Then
            srcexpr2 = " itemname like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Containing" Then
            srcexpr2 = " Partyname like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Containing" Then
            srcexpr2 = " para1 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Containing" Then
            srcexpr2 = " para2 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Containing" Then
            srcexpr2 = " para3 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Containing" Then
            srcexpr2 = " para4 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Containing" Then
            srcexpr2 = " para5 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Containing" Then
            srcexpr2 = " pendingqty like '%" & QtyLiteral(fltrvalue2) & "%'"
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Containing" Then
            srcexpr2 = " duedate like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Containing" Then
            srcexpr2 = " t1 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Containing" Then
            srcexpr2 = " v4 like '%" & fltrvalue2 & "%'"
        End If

        ' The third filter repeats the same mapping and produces srchexpr3.
        If fltrcol3 = "Date" And fltrcondtn3 = "Having" Then
            srchexpr3 = " dated = " & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue3, "dd-MM-yyyy", Nothing))) & " "
        ElseIf (fltrcol3 = "Ref No" Or fltrcol3 = "Work Order") And fltrcondtn3 = "Having" Then
            srchexpr3 = " refno = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Item Name" And fltrcondtn3 = "Having" Then
            srchexpr3 = " itemname = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Party Name" And fltrcondtn3 = "Having" Then
            srchexpr3 = " partyname = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para1" And fltrcondtn3 = "Having" Then
            srchexpr3 = " para1 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para2" And fltrcondtn3 = "Having" Then
            srchexpr3 = " para2 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para3" And fltrcondtn3 = "Having" Then
            srchexpr3 = " para3 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para4" And fltrcondtn3 = "Having" Then
            srchexpr3 = " para4 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para5" And fltrcondtn3 = "Having" Then
            srchexpr3 = " para5 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Pen. Qty." And fltrcondtn3 = "Having" Then
            srchexpr3 = " pendingqty = " & QtyLiteral(fltrvalue3) & ""
        ElseIf fltrcol3 = "Due Date" And fltrcondtn3 = "Having" Then
            srchexpr3 = " duedate = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Tracking ID" And fltrcondtn3 = "Having" Then
            srchexpr3 = " t1 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Process" And fltrcondtn3 = "Having" Then
            srchexpr3 = " v4 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Date" And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " dated <> " & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue3, "dd-MM-yyyy", Nothing))) & " "
        ElseIf (fltrcol3 = "Ref No" Or fltrcol3 = "Work Order") And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " refno <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Item Name" And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " itemname <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Party Name" And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " partyname <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para1" And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " para1 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para2" And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " para2 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para3" And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " para3 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para4" And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " para4 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para5" And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " para5 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Pen. Qty." And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " pendingqty <> " & QtyLiteral(fltrvalue3) & ""
        ElseIf fltrcol3 = "Due Date" And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " duedate <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Tracking ID" And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " t1 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Process" And fltrcondtn3 = "Not Having" Then
            srchexpr3 = " v4 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Date" And fltrcondtn3 = "Starting" Then
            srchexpr3 = " dated like '" & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue3, "dd-MM-yyyy", Nothing))) & "%'"
        ElseIf (fltrcol3 = "Ref No" Or fltrcol3 = "Work Order") And fltrcondtn3 = "Starting" Then
            srchexpr3 = " refno like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Item Name" And fltrcondtn3 = "Starting" Then
            srchexpr3 = " itemname like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Party Name" And fltrcondtn3 = "Starting" Then
            srchexpr3 = " partyname like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para1" And fltrcondtn3 = "Starting" Then
            srchexpr3 = " para1 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para2" And fltrcondtn3 = "Starting" Then
            srchexpr3 = " para2 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para3" And fltrcondtn3 = "Starting" Then
            srchexpr3 = " para3 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para4" And fltrcondtn3 = "Starting" Then
            srchexpr3 = " para4 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para5" And fltrcondtn3 = "Starting" Then
            srchexpr3 = " para5 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Pen. Qty." And fltrcondtn3 = "Starting" Then
            srchexpr3 = " pendingqty like '" & QtyLiteral(fltrvalue3) & "%'"
        ElseIf fltrcol3 = "Due Date" And fltrcondtn3 = "Starting" Then
            srchexpr3 = " duedate like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Tracking ID" And fltrcondtn3 = "Starting" Then
            srchexpr3 = " t1 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Process" And fltrcondtn3 = "Starting" Then
            srchexpr3 = " v4 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Date" And fltrcondtn3 = "Containing" Then
            srchexpr3 = " dated like '%" & C_MS.getLongDate(CStr(Date.ParseExact(fltrvalue3, "dd-MM-yyyy", Nothing))) & "%'"
        ElseIf (fltrcol3 = "Ref No" Or fltrcol3 = "Work Order") And fltrcondtn3 = "Containing" Then
            srchexpr3 = " refno like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Item Name" And fltrcondtn3 = "Containing" Then
            srchexpr3 = " itemname like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Party Name" And fltrcondtn3 = "Containing" Then
            srchexpr3 = " partyname like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para1" And fltrcondtn3 = "Containing" Then
            srchexpr3 = " para1 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para2" And fltrcondtn3 = "Containing" Then
            srchexpr3 = " para2 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para3" And fltrcondtn3 = "Containing" Then
            srchexpr3 = " para3 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para4" And fltrcondtn3 = "Containing" Then
            srchexpr3 = " para4 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para5" And fltrcondtn3 = "Containing" Then
            srchexpr3 = " para5 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Pen. Qty." And fltrcondtn3 = "Containing" Then
            srchexpr3 = " pendingqty like '%" & QtyLiteral(fltrvalue3) & "%'"
        ElseIf fltrcol3 = "Due Date" And fltrcondtn3 = "Containing" Then
            srchexpr3 = " duedate like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Tracking ID" And fltrcondtn3 = "Containing" Then
            srchexpr3 = " t1 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Process" And fltrcondtn3 = "Containing" Then
            srchexpr3 = " v4 like '%" & fltrvalue3 & "%'"
        End If

        ' The three predicates are joined with the text currently selected in AndOrEnd.ListBox1
        ' and AndOrEnd3.ListBox1, with every piece separated by a space. For example, " refno =
        ' 'A1'", " itemname like '%bolt%'" and " t1 like 'T%'" with joiners And and Or give "
        ' refno = 'A1' And  itemname like '%bolt%' Or  t1 like 'T%'". No parentheses are added, so
        ' the database's own AND/OR precedence decides grouping.
        str1 = srchexpr1 & " " & AndOrEnd.ListBox1.Text & " " & srcexpr2 & " " & AndOrEnd3.ListBox1.Text & " " & srchexpr3

        ' Columns are added in a fixed order: Tracking ID, Process, Ref No, Item Name, parameters,
        ' Pen. Qty., Due Date, then party. The row loop fills tempgrd in exactly this order under
        ' the same conditions, so any column added, removed or moved here must be changed there as
        ' well.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
            MastList.Columns.Add("Tracking ID", 120, HorizontalAlignment.Left)
        End If
        ' The Process column appears only when tmpGetProcessRange is exactly "ALL". The loop tests
        ' the same value before writing v4.
        If tmpGetProcessRange = ("ALL") Then
            MastList.Columns.Add("Process", 80, HorizontalAlignment.Left)
        End If
        MastList.Columns.Add("Ref No", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Item Name", 150, HorizontalAlignment.Left)

        ' A NumberofParameter of 1 to 4 adds that many parameter columns. Any other value,
        ' including 0 or more than 5, falls to the Else branch and adds all five. Widths come from
        ' the form-level hsize1 to hsize5.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Right)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Right)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Right)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Right)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Right)
                MastList.Columns.Add("Para4", hsize4, HorizontalAlignment.Right)
            Else
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Right)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Right)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Right)
                MastList.Columns.Add("Para4", hsize4, HorizontalAlignment.Right)
                MastList.Columns.Add("Para5", hsize5, HorizontalAlignment.Right)
            End If
        End If

        ' The pending quantity and due date columns are always present, whatever the
        ' configuration.
        MastList.Columns.Add("Pen. Qty.", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Due Date", 110, HorizontalAlignment.Left)

        ' One party column is added when either party option is enabled. Its header is Party Name
        ' when any of the four list settings is 0 or 1, and Saleman otherwise. The loop fills it
        ' from partyname in both cases.
        If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty = True Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationParty = True Then
            If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 0 Or GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 1 Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 0 Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 1 Then
                MastList.Columns.Add("Party Name", 150, HorizontalAlignment.Left)
            Else
                MastList.Columns.Add("Saleman", 150, HorizontalAlignment.Left)
            End If
        End If

        ' Check boxes let the user tick rows, and details view with full-row selection shows the
        ' columns built above.
        MastList.CheckBoxes = True
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        i = 0

        ' str1 forms the entire WHERE clause. C_EQ.RunTmpSqlQueryReturn returns the recordset that
        ' the loop walks until EOF.
        tempRS = C_EQ.RunTmpSqlQueryReturn("select * from tempPendingRefDet where " & str1 & "", 1)
        Do While tempRS.EOF = False
            ' Slots 0 to 10 are blanked before each row. Every slot the row uses is then written
            ' again in column order.
            tempgrd(0) = ""
            tempgrd(1) = ""
            tempgrd(2) = ""
            tempgrd(3) = ""
            tempgrd(4) = ""
            tempgrd(5) = ""
            tempgrd(6) = ""
            tempgrd(7) = ""
            tempgrd(8) = ""
            tempgrd(9) = ""
            tempgrd(10) = ""

            ' i is the next free cell index. It restarts at 0 for each row and advances once for
            ' each column added above.
            i = 0
            ' These are the same conditions as the column setup. With tracking and process both
            ' shown, t1 goes to cell 0, v4 to cell 1 and refno to cell 2.
            If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
                tempgrd(i) = tempRS.Fields("t1").Value
                i = i + 1
            End If
            If tmpGetProcessRange = ("ALL") Then
                tempgrd(i) = tempRS.Fields("v4").Value
                i = i + 1
            End If
            ' Ref No and Item Name are always written, so they sit at cells 0 and 1 when neither
            ' optional column is shown.
            tempgrd(i) = tempRS.Fields("refno").Value
            i = i + 1
            tempgrd(i) = tempRS.Fields("itemname").Value
            i = i + 1

            ' Parameter cells follow the same count rule as the columns: 1 to 4 fills that many,
            ' and any other value fills five.
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                    ' A DBNull code still writes an empty string and advances i, so the cells
                    ' after it stay under their own columns. A non-null code is passed through
                    ' C_MS.MasterParameterCode2Name, and its result is what the cell shows.
                    If Not IsDBNull(tempRS.Fields("para1").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para1").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                    If Not IsDBNull(tempRS.Fields("para1").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para1").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                    If Not IsDBNull(tempRS.Fields("para2").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para2").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                    If Not IsDBNull(tempRS.Fields("para1").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para1").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                    If Not IsDBNull(tempRS.Fields("para2").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para2").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                    If Not IsDBNull(tempRS.Fields("para3").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para3").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                    If Not IsDBNull(tempRS.Fields("para1").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para1").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                    If Not IsDBNull(tempRS.Fields("para2").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para2").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                    If Not IsDBNull(tempRS.Fields("para3").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para3").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                    If Not IsDBNull(tempRS.Fields("para4").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para4").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                Else
                    ' This branch is reached for any NumberofParameter other than 1 to 4, matching
                    ' the five columns added in the column setup.
                    If Not IsDBNull(tempRS.Fields("para1").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para1").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                    If Not IsDBNull(tempRS.Fields("para2").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para2").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                    If Not IsDBNull(tempRS.Fields("para3").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para3").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                    If Not IsDBNull(tempRS.Fields("para4").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para4").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                    If Not IsDBNull(tempRS.Fields("para5").Value) Then
                        tempgrd(i) = C_MS.MasterParameterCode2Name(tempRS.Fields("para5").Value)
                        i = i + 1
                    Else
                        tempgrd(i) = ""
                        i = i + 1
                    End If
                End If
            End If

            ' v6 affects the quantity text only when tempvchtype is 8 and temprectype is 41. Every
            ' other case shows the plain magnitude.
            If tempvchtype = 8 And temprectype = 41 Then
                ' v6 is checked row by row, so one list can mix plain and bracketed quantities.
                If tempRS.Fields("v6").Value = 1 Then
                    ' A negative pending quantity is multiplied by -1 before formatting, so the
                    ' cell shows its size without the minus sign.
                    If tempRS.Fields("pendingqty").Value < 0 Then
                        tempgrd(i) = KPCurrencyFormat(tempRS.Fields("pendingqty").Value * -1, 2)
                        i = i + 1
                    Else
                        tempgrd(i) = KPCurrencyFormat(tempRS.Fields("pendingqty").Value, 2)
                        i = i + 1
                    End If
                Else
                    ' When v6 is not 1, the magnitude is wrapped in parentheses whatever its sign.
                    ' So -12.5 and 12.5 both show as the KPCurrencyFormat text of 12.5 inside ( ),
                    ' and the parentheses follow v6, not the sign.
                    If tempRS.Fields("pendingqty").Value < 0 Then
                        tempgrd(i) = "(" & KPCurrencyFormat(tempRS.Fields("pendingqty").Value * -1, 2) & ")"
                        i = i + 1
                    Else
                        tempgrd(i) = "" & "(" & KPCurrencyFormat(tempRS.Fields("pendingqty").Value, 2) & ")" & ""
                        i = i + 1
                    End If
                End If
            Else
                ' Outside that case a negative quantity is also shown by its magnitude only, so no
                ' branch here puts a minus sign in this column.
                If tempRS.Fields("pendingqty").Value < 0 Then
                    tempgrd(i) = KPCurrencyFormat(tempRS.Fields("pendingqty").Value * -1, 2)
                    i = i + 1
                Else
                    tempgrd(i) = KPCurrencyFormat(tempRS.Fields("pendingqty").Value, 2)
                    i = i + 1
                End If
            End If

            ' The due date is shown as dd-MM-yyyy, the same pattern the Date filter expects as
            ' input.
            tempgrd(i) = Format(tempRS.Fields("duedate").Value, "dd-MM-yyyy")
            i = i + 1

            ' This is written under the same condition that added the party column, and always
            ' from partyname, even when the header reads Saleman.
            If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty = True Or GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationParty = True Then
                tempgrd(i) = tempRS.Fields("partyname").Value
                i = i + 1
            End If

            ' The whole 21-slot array is passed, so slots beyond the defined columns become extra
            ' sub-items that no column displays.
            itmlist = New ListViewItem(tempgrd)
            ' The Tag holds the row's key as vchcode;refcode;itemsrno;srno; with a trailing
            ' semicolon, and a null srno is written as 0. For example, vchcode 15, refcode 3,
            ' itemsrno 2 and a null srno give "15;3;2;0;". Splitting that on ';' yields four keys
            ' and a final empty piece.
            If IsDBNull(tempRS.Fields("srno").Value) = True Then
                itmlist.Tag = tempRS.Fields("vchcode").Value & ";" & tempRS.Fields("refcode").Value & ";" & tempRS.Fields("itemsrno").Value & ";" & "0" & ";"
            Else
                itmlist.Tag = tempRS.Fields("vchcode").Value & ";" & tempRS.Fields("refcode").Value & ";" & tempRS.Fields("itemsrno").Value & ";" & tempRS.Fields("srno").Value & ";"
            End If
            MastList.Items.Add(itmlist)
            ' Without this step EOF would never become true and the loop would not end.
            tempRS.MoveNext()
        Loop
        ' The recordset is closed once every matching row has been added to MastList.
        tempRS.Close()

    End Sub

    ''' <summary>
    ''' Parses the text under invariant culture rules and writes it back invariantly, so the SQL
    ''' literal always uses a dot as the decimal point. NumberStyles.Number accepts a leading sign,
    ''' surrounding spaces, thousands commas and a decimal point. Decimal keeps the scale, so
    ''' 1,250.50 becomes 1250.50 and 007 becomes 7. Non-numeric text throws FormatException, and
    ''' values beyond Decimal's range throw OverflowException.
    ''' </summary>
    Private Function QtyLiteral(ByVal value As String) As String
        Return Decimal.Parse(value, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
