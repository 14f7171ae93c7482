' Fills the shared MastList list view with one kind of master record at a time: currency
' conversions, currencies, markup structures, discount structures or states. Each loader follows
' the same order. It sets the title on KpBackScreen1 and rebuilds the columns, then shows a wait
' cursor and tooltip while C_EQ.RunSqlQueryReturn runs the query. Finally it walks the recordset,
' turns coded numeric fields into readable text and adds one ListViewItem per row. Progress is
' shown on KpBackScreen1.ProgBar through the form-level counter prg, which each loader resets to 1
' before its loop. Every row's Tag holds a key, either a formatted date or a code followed by a
' semicolon, and every loader ends by setting tempentercnt to True.
Partial Public Class frmMasterList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists currency conversion rates by date and then srno, showing the date only on the first
    ''' row of each run of equal dates, so rates entered for the same day read as one group.
    ''' </summary>
    Private Sub LoadCurrencyCoversion()
        Dim ITEM() As String
        Dim Lvitem As ListViewItem
        Dim rs As ADODB.Recordset
        Dim oldcode As String

        KpBackScreen1.lblTitle.Text = "List Of Currency Conversion"
        ' MastList is reused by every loader here, so its columns and items must be cleared first;
        ' otherwise leftover columns from another list would misalign the new cells.
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Date", 120, HorizontalAlignment.Left)
        MastList.Columns.Add("Currency Name", 180, HorizontalAlignment.Left)
        MastList.Columns.Add("Standard Rate", 230, HorizontalAlignment.Right)
        MastList.Columns.Add("Selling Rate ", 230, HorizontalAlignment.Right)
        MastList.Columns.Add("Buying Rate ", 230, HorizontalAlignment.Right)

        ' ITEM is refilled for each row and passed to a new ListViewItem, which builds its own
        ' subitems from the strings, so reusing the array does not alter rows already added.
        ReDim ITEM(5)

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        ' The wait cursor and tooltip cover only the query; both are removed before the row loop
        ' starts.
        Cursor.Current = Cursors.WaitCursor
        Dim p As Point
        Dim tp As New ToolTip
        p = Cursor.Position
        ' Places the tooltip one cursor height below the pointer, converted to client coordinates
        ' because ToolTip.Show with a window expects a point relative to that window.
        p.Y = p.Y + Me.Cursor.Size.Height
        tp.Show("Processing......... , Please Wait...", Me, Me.PointToClient(p))
        rs = New ADODB.Recordset
        ' The correlated subquery looks up the currency name in master1 from mastercode; ordering
        ' by date first keeps rows of the same day adjacent, which the grouping below relies on.
        rs = C_EQ.RunSqlQueryReturn(" select srno,date,mastercode,(select name from master1 where code=currencyconver.mastercode) as currname,stdrate,sellrate,buyrate from currencyconver order by date,srno ", 1)

        ' A starting value that can never equal a dd-MM-yyyy string, so the first row always shows
        ' its date.
        oldcode = "mmmmm"
        prg = 1
        tp.Hide(Me)
        tp.Dispose()
        Cursor.Current = Cursors.Arrow
        ' On an empty result the loop body never runs, so no rows are added and the division by
        ' RecordCount below is never reached.
        Do While rs.EOF <> True

            ' Share of rows read so far: with 4 rows, prg runs 1 to 4 and the bar shows 25, 50, 75
            ' and 100.
            KpBackScreen1.ProgBar.Value = prg / (rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1
            ITEM(0) = ""
            ITEM(1) = ""
            ITEM(2) = ""
            ITEM(3) = ""
            ITEM(4) = ""
            ' Dates are compared after formatting, so any time part is dropped and entries on the
            ' same calendar day group together; rows on days A, A, B show the date on the first
            ' and third rows only.
            If oldcode <> Format(rs.Fields("date").Value, "dd-MM-yyyy") Then

                ITEM(0) = Format(rs.Fields("date").Value, "dd-MM-yyyy")
                ITEM(1) = rs.Fields("currname").Value
                ' Rates are rounded to the currency decimal count held in the multi-currency
                ' configuration.
                ITEM(2) = FormatNumber(rs.Fields("stdrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
                ITEM(3) = FormatNumber(rs.Fields("sellrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
                ITEM(4) = FormatNumber(rs.Fields("buyrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
            Else
                ITEM(0) = ""
                ITEM(1) = rs.Fields("currname").Value
                ITEM(2) = FormatNumber(rs.Fields("stdrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
                ITEM(3) = FormatNumber(rs.Fields("sellrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
                ITEM(4) = FormatNumber(rs.Fields("buyrate").Value, ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal)
            End If

            ' Updated after every row, so each row is compared only with the one directly before
            ' it.
            oldcode = Format(rs.Fields("date").Value, "dd-MM-yyyy")
            Lvitem = New ListViewItem(ITEM)
            ' The Tag keeps the date even when the visible date cell is blank, so code reading the
            ' Tag gets every row's date.
            Lvitem.Tag = Format(rs.Fields("date").Value, "dd-MM-yyyy")
            MastList.Items.Add(Lvitem)
            rs.MoveNext()
        Loop

        KpBackScreen1.ProgBar.Visible = False
        ' Lets pending paint messages run so the hidden progress bar and the filled list appear at
        ' once.
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists currencies, the master1 rows with mastertype 7, sorted by name.
    ''' </summary>
    Private Sub LoadCurrency()
        Dim ITEM() As String
        Dim Lvitem As ListViewItem
        Dim rs As ADODB.Recordset
        Dim oldcode As String

        KpBackScreen1.lblTitle.Text = "List Of Currency"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Currency Symbol", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Currency String", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Currency Sub String", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Currency Conv. Mode ", 200, HorizontalAlignment.Left)

        ReDim ITEM(4)

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim p As Point
        Dim tp As New ToolTip
        p = Cursor.Position
        p.Y = p.Y + Me.Cursor.Size.Height
        tp.Show("Processing......... , Please Wait...", Me, Me.PointToClient(p))
        rs = New ADODB.Recordset
        rs = C_EQ.RunSqlQueryReturn("select code,name,printname,v1,t1 from master1 where mastertype=7 order by name", 1)

        oldcode = ""
        prg = 1
        tp.Hide(Me)
        tp.Dispose()
        Cursor.Current = Cursors.Arrow
        ' Each row maps name, printname and t1 directly to the first three cells; the fourth is
        ' derived from v1.
        Do While rs.EOF <> True

            KpBackScreen1.ProgBar.Value = prg / (rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1
            ITEM(0) = ""
            ITEM(1) = ""
            ITEM(2) = ""
            ITEM(3) = ""
            ITEM(4) = ""

            ITEM(0) = rs.Fields("name").Value
            ITEM(1) = rs.Fields("printname").Value
            ITEM(2) = rs.Fields("t1").Value

            ' v1 chooses the conversion mode label: 0 shows BPA and any other value shows APB.
            If rs.Fields("v1").Value = 0 Then
                ITEM(3) = "BPA"
            Else
                ITEM(3) = "APB"
            End If

            Lvitem = New ListViewItem(ITEM)
            ' The row key is the code plus a trailing semicolon, the same form used by the
            ' structure and state lists.
            Lvitem.Tag = rs.Fields("code").Value & ";"
            MastList.Items.Add(Lvitem)
            rs.MoveNext()
        Loop

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists markup structures (mastertype 31) and, for each, its lines from disstructure, one list
    ''' row per line; a structure with no lines adds no rows.
    ''' </summary>
    Private Sub LoadMarkStructure()
        Dim ITEM() As String
        Dim Lvitem As ListViewItem
        Dim rs, rsdisstru As ADODB.Recordset
        Dim oldcode As String

        KpBackScreen1.lblTitle.Text = "List Of Markup Structure"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        ' Zero width hides the code column while its value still fills the first cell of each row.
        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Structure Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Discount Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Nature of Disc", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Value Calculated", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Account Posting", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Account Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Affect Cost of Good", 150, HorizontalAlignment.Left)

        ReDim ITEM(8)

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim p As Point
        Dim tp As New ToolTip
        p = Cursor.Position
        p.Y = p.Y + Me.Cursor.Size.Height
        tp.Show("Processing......... , Please Wait...", Me, Me.PointToClient(p))
        rs = New ADODB.Recordset
        rs = C_EQ.RunSqlQueryReturn("select code,name from master1 where mastertype=" & 31 & " order by name", 1)

        oldcode = ""
        prg = 1
        tp.Hide(Me)
        tp.Dispose()
        Cursor.Current = Cursors.Arrow
        ' The outer loop walks structures sorted by name; the inner loop adds that structure's
        ' lines.
        Do While rs.EOF <> True

            ' The bar advances per structure, not per line, because prg changes only in the outer
            ' loop.
            KpBackScreen1.ProgBar.Value = prg / (rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            rsdisstru = New ADODB.Recordset
            ' A second query runs once per structure, filtered by its code and ordered by srno;
            ' disname comes from master1 via mastercode and accname via accheadpost.
            rsdisstru = C_EQ.RunSqlQueryReturn("select mastercode,discaption,naturedisc,valuecalon,accpost,(select name from master1 where code= disstructure.accheadpost) as accname,(select name from master1 where code= disstructure.mastercode) as disname,affectcostgoods from disstructure where mastercode=" & rs.Fields("code").Value & " order by srno", 1)
            Do While rsdisstru.EOF <> True
                ' Clearing slots 0 to 4 matters for the coded fields: if naturedisc or valuecalon
                ' holds a value not matched below, that cell stays empty instead of repeating the
                ' previous line's text. Slots 5 to 7 need no clearing because every path below
                ' sets them.
                ITEM(0) = ""
                ITEM(1) = ""
                ITEM(2) = ""
                ITEM(3) = ""
                ITEM(4) = ""
                ITEM(0) = rsdisstru.Fields("mastercode").Value
                ITEM(1) = rsdisstru.Fields("disname").Value
                ITEM(2) = rsdisstru.Fields("discaption").Value
                ' Only naturedisc 0, a percentage, uses valuecalon to name the base the percentage
                ' applies to; every other nature leaves the base cell blank.
                If rsdisstru.Fields("naturedisc").Value = 0 Then
                    ITEM(3) = "Percentage"
                    If rsdisstru.Fields("valuecalon").Value = 0 Then
                        ITEM(4) = "Item Price"
                    ElseIf rsdisstru.Fields("valuecalon").Value = 1 Then
                        ITEM(4) = "Item MRP"
                    ElseIf rsdisstru.Fields("valuecalon").Value = 2 Then
                        ITEM(4) = "Item List Price"
                    ElseIf rsdisstru.Fields("valuecalon").Value = 3 Then
                        ITEM(4) = "Item Amount"
                    End If
                ElseIf rsdisstru.Fields("naturedisc").Value = 1 Then
                    ITEM(3) = "Absolute Amt"
                    ITEM(4) = ""
                ElseIf rsdisstru.Fields("naturedisc").Value = 2 Then
                    ITEM(3) = "Per Main Qty"
                    ITEM(4) = ""
                ElseIf rsdisstru.Fields("naturedisc").Value = 3 Then
                    ITEM(3) = "Per Alt Qty"
                    ITEM(4) = ""
                ElseIf rsdisstru.Fields("naturedisc").Value = 4 Then
                    ITEM(3) = "Per Sub Qty"
                    ITEM(4) = ""
                End If
                ' accpost and affectcostgoods both map 0 to N and any other value to Y.
                If rsdisstru.Fields("accpost").Value = 0 Then
                    ITEM(5) = "N"
                Else
                    ITEM(5) = "Y"
                End If
                ' accname is NULL when accheadpost matches no master1 row, so it is shown as an
                ' empty cell.
                If IsDBNull(rsdisstru.Fields("accname").Value) <> True Then
                    ITEM(6) = rsdisstru.Fields("accname").Value
                Else
                    ITEM(6) = ""
                End If
                If rsdisstru.Fields("affectcostgoods").Value = 0 Then
                    ITEM(7) = "N"
                Else
                    ITEM(7) = "Y"
                End If

                Lvitem = New ListViewItem(ITEM)
                ' Every line of one structure gets the same Tag, the structure's code followed by
                ' a semicolon.
                Lvitem.Tag = rsdisstru.Fields("mastercode").Value & ";"
                MastList.Items.Add(Lvitem)
                rsdisstru.MoveNext()
            Loop
            ' The outer recordset moves only after the inner loop ends, keeping each structure's
            ' lines together in list order.
            rs.MoveNext()
        Loop

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Same columns, query and mappings as the markup list, but reads the structures with
    ''' mastertype 30.
    ''' </summary>
    Private Sub LoadDiscStructure()
        Dim ITEM() As String
        Dim Lvitem As ListViewItem
        Dim rs, rsdisstru As ADODB.Recordset
        Dim oldcode As String

        KpBackScreen1.lblTitle.Text = "List Of Discount Structure"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Structure Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Discount Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Nature of Disc", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Value Calculated", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Account Posting", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Account Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Affect Cost of Good", 150, HorizontalAlignment.Left)

        ReDim ITEM(8)

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim p As Point
        Dim tp As New ToolTip
        p = Cursor.Position
        p.Y = p.Y + Me.Cursor.Size.Height
        tp.Show("Processing......... , Please Wait...", Me, Me.PointToClient(p))
        rs = New ADODB.Recordset
        rs = C_EQ.RunSqlQueryReturn("select code,name from master1 where mastertype=" & 30 & " order by name", 1)

        oldcode = ""
        prg = 1
        tp.Hide(Me)
        tp.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While rs.EOF <> True

            ' As in the markup list, progress counts structures rather than discount lines.
            KpBackScreen1.ProgBar.Value = prg / (rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            rsdisstru = New ADODB.Recordset
            ' The per-structure query is identical to the markup list's, so both lists share the
            ' same disstructure layout.
            rsdisstru = C_EQ.RunSqlQueryReturn("select mastercode,discaption,naturedisc,valuecalon,accpost,(select name from master1 where code= disstructure.accheadpost) as accname,(select name from master1 where code= disstructure.mastercode) as disname,affectcostgoods from disstructure where mastercode=" & rs.Fields("code").Value & " order by srno", 1)
            Do While rsdisstru.EOF <> True
                ITEM(0) = ""
                ITEM(1) = ""
                ITEM(2) = ""
                ITEM(3) = ""
                ITEM(4) = ""
                ITEM(0) = rsdisstru.Fields("mastercode").Value
                ITEM(1) = rsdisstru.Fields("disname").Value
                ITEM(2) = rsdisstru.Fields("discaption").Value
                If rsdisstru.Fields("naturedisc").Value = 0 Then
                    ITEM(3) = "Percentage"
                    If rsdisstru.Fields("valuecalon").Value = 0 Then
                        ITEM(4) = "Item Price"
                    ElseIf rsdisstru.Fields("valuecalon").Value = 1 Then
                        ITEM(4) = "Item MRP"
                    ElseIf rsdisstru.Fields("valuecalon").Value = 2 Then
                        ITEM(4) = "Item List Price"
                    ElseIf rsdisstru.Fields("valuecalon").Value = 3 Then
                        ITEM(4) = "Item Amount"
                    End If
                ElseIf rsdisstru.Fields("naturedisc").Value = 1 Then
                    ITEM(3) = "Absolute Amt"
                    ITEM(4) = ""
                ElseIf rsdisstru.Fields("naturedisc").Value = 2 Then
                    ITEM(3) = "Per Main Qty"
                    ITEM(4) = ""
                ElseIf rsdisstru.Fields("naturedisc").Value = 3 Then
                    ITEM(3) = "Per Alt Qty"
                    ITEM(4) = ""
                ElseIf rsdisstru.Fields("naturedisc").Value = 4 Then
                    ITEM(3) = "Per Sub Qty"
                    ITEM(4) = ""
                End If
                If rsdisstru.Fields("accpost").Value = 0 Then
                    ITEM(5) = "N"
                Else
                    ITEM(5) = "Y"
                End If
                If IsDBNull(rsdisstru.Fields("accname").Value) <> True Then
                    ITEM(6) = rsdisstru.Fields("accname").Value
                Else
                    ITEM(6) = ""
                End If
                If rsdisstru.Fields("affectcostgoods").Value = 0 Then
                    ITEM(7) = "N"
                Else
                    ITEM(7) = "Y"
                End If

                Lvitem = New ListViewItem(ITEM)
                Lvitem.Tag = rsdisstru.Fields("mastercode").Value & ";"
                MastList.Items.Add(Lvitem)
                rsdisstru.MoveNext()
            Loop
            rs.MoveNext()
        Loop

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists states, the master1 rows with mastertype 56, by name together with their two-digit
    ''' state code.
    ''' </summary>
    Private Sub LoadState()

        Dim ITEM() As String
        Dim Lvitem As ListViewItem
        Dim rs As ADODB.Recordset

        KpBackScreen1.lblTitle.Text = "List Of States"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        ' The hidden zero-width column carries the code as the first cell without showing it.
        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("State Code", 100, HorizontalAlignment.Right)

        ReDim ITEM(4)

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor

        Dim p As Point
        Dim tp As New ToolTip
        p = Cursor.Position
        p.Y = p.Y + Me.Cursor.Size.Height
        tp.Show("Processing......... , Please Wait...", Me, Me.PointToClient(p))
        rs = New ADODB.Recordset
        rs = C_EQ.RunSqlQueryReturn(" select  code,name,v2  from master1 where mastertype=" & 56 & " order by name ", 1)
        Dim oldcode As String = ""
        prg = 1
        tp.Hide(Me)
        tp.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While rs.EOF <> True

            KpBackScreen1.ProgBar.Value = prg / (rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1
            ITEM(0) = ""
            ITEM(1) = ""
            ITEM(2) = ""
            ITEM(3) = ""
            ITEM(4) = ""
            ITEM(0) = rs.Fields("code").Value
            ITEM(1) = rs.Fields("name").Value
            ' The 00 format pads to two digits: a v2 of 7 shows as 07, while 12 stays 12.
            ITEM(2) = Format(rs.Fields("v2").Value, "00")

            Lvitem = New ListViewItem(ITEM)
            ' The code plus a semicolon forms the row key, matching the other lists.
            Lvitem.Tag = rs.Fields("code").Value & ";"

            MastList.Items.Add(Lvitem)
            rs.MoveNext()

        Loop

        ' Hidden after the loop even when no rows were read, in which case it was never shown.
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub
End Class
