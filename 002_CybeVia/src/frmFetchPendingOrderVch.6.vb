' Fills the MastList list view with pending rows from the tempPendingRefDet table, narrowed by
' three user-chosen filters. LoadJobWorkOutVchfltr3 turns each column/condition/value triple into
' one SQL condition and joins the three with the connector texts held in AndOrEnd.ListBox1 and
' AndOrEnd3.ListBox1. It then runs the query through C_EQ.RunTmpSqlQueryReturn and writes one
' checkable row per record. Before any quantity typed for the pending quantity column enters the
' query, NumericFilterText normalises it. The header columns and the cell order of each row both
' depend on the ConfInventoryVij parameter settings, so those two blocks must change together.
' Each row's Tag carries the record's keys as semicolon-separated text.
Partial Public Class frmFetchPendingOrderVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each fltrcol must be one of the list view header captions, and each fltrcondtn must be
    ''' Having, Not Having, Starting or Containing. All three conditions are always written into the
    ''' WHERE clause, so every triple has to match one of the branches below. The list's items and
    ''' columns are rebuilt from scratch on every call.
    ''' </summary>
    Private Sub LoadJobWorkOutVchfltr3(ByVal fltrcol As String, ByVal fltrcondtn As String, ByVal fltrvalue As String, ByVal fltrcol2 As String, ByVal fltrcondtn2 As String, ByVal fltrvalue2 As String, ByVal fltrcol3 As String, ByVal fltrcondtn3 As String, ByVal fltrvalue3 As String)
        ' Each of these stays Nothing when its column/condition pair matches no branch, and
        ' Nothing concatenates as empty text in the query string.
        Dim str1 As String
        Dim str2 As String
        Dim str3 As String

        ' Doubling every single quote keeps a value such as 3' pipe inside its quoted SQL literal
        ' as '3'' pipe'. Only quotes are altered, so a % typed by the user still acts as a
        ' wildcard in the Starting and Containing branches.
        fltrvalue = Replace(fltrvalue, "'", "''")
        fltrvalue2 = Replace(fltrvalue2, "'", "''")
        fltrvalue3 = Replace(fltrvalue3, "'", "''")

        ConfigMisc3 = MasterStuctures.LoadConfigMiscInfo3(7)


        ' Items and columns are cleared before any value is parsed. If a date or quantity below
        ' fails to parse, the list is left empty with no headers.
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()

        ' Date filters expect the value in dd-MM-yyyy form, the same form the Date column
        ' displays, and rewrite it as a #MM/dd/yyyy# literal. Formatting with the invariant
        ' culture keeps the slash separators and the month-first order whatever the machine's
        ' regional settings are. A value in any other form makes ParseExact throw.
        If fltrcol = "Date" And fltrcondtn = "Having" Then
            ' The day and month swap places, so an input of 07-02-yyyy comes out as #02/07/yyyy#.
            ' The spaces around the literal keep it apart from the connector that follows.
            str1 = " dated = #" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Having" Then
            ' Text fields compare with = against a quoted literal. The caption-to-field mapping
            ' used here (Job ID to refno, Open Job Card No to t1, Process to v4, Tracking ID to
            ' NepaliDate) is repeated in all four condition groups of all three filter blocks, so
            ' a renamed field must be changed in each of them.
            str1 = " refno = '" & fltrvalue & "'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Having" Then
            str1 = " itemname = '" & fltrvalue & "'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Having" Then
            str1 = " partyname = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Having" Then
            str1 = " para1 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Having" Then
            str1 = " para2 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Having" Then
            str1 = " para3 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Having" Then
            str1 = " para4 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Having" Then
            str1 = " para5 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Having" Then
            ' The quantity goes through NumericFilterText and is written without quotes, so
            ' pendingqty is compared as a number. The comparison uses the stored signed value,
            ' while the Pen. Qty. column shows the value without its sign; a row displayed as 3.00
            ' may hold -3.
            str1 = " pendingqty = " & NumericFilterText(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Having" Then
            ' Due Date is matched as quoted text and does not get the dd-MM-yyyy parsing used for
            ' the Date column.
            str1 = " duedate = '" & fltrvalue & "'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Having" Then
            str1 = " t1 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Having" Then
            str1 = " v4 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Having" Then
            ' The Tracking ID caption filters on the NepaliDate field, which is the same field
            ' shown in the Tracking ID column.
            str1 = " NepaliDate = '" & fltrvalue & "'"


        ElseIf fltrcol = "Date" And fltrcondtn = "Not Having" Then
            ' Not Having is a plain <> test. Rows whose field is NULL drop out as well, because a
            ' comparison with NULL is never true.
            str1 = " dated <> #" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Not Having" Then
            str1 = " refno <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Not Having" Then
            str1 = " itemname <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Not Having" Then
            str1 = " partyname <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Not Having" Then
            str1 = " para1 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Not Having" Then
            str1 = " para2 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Not Having" Then
            str1 = " para3 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Not Having" Then
            str1 = " para4 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Not Having" Then
            str1 = " para5 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Not Having" Then
            str1 = " pendingqty <> " & NumericFilterText(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Not Having" Then
            str1 = " duedate <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Not Having" Then
            str1 = " t1 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Not Having" Then
            str1 = " v4 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Not Having" Then
            str1 = " NepaliDate <> '" & fltrvalue & "'"


        ElseIf fltrcol = "Date" And fltrcondtn = "Starting" Then
            ' For the Date column, Starting falls back to the same equality test as Having, and so
            ' does Containing further down.
            str1 = " dated =#" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Starting" Then
            ' Starting appends % to the LIKE pattern, so a value of AB matches AB, AB1 and AB-9
            ' but not XAB.
            str1 = " refno like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Starting" Then
            str1 = " itemname like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Starting" Then
            str1 = " partyname like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Starting" Then
            str1 = " para1 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Starting" Then
            str1 = " para2 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Starting" Then
            str1 = " para3 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Starting" Then
            str1 = " para4 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Starting" Then
            str1 = " para5 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Starting" Then
            ' Pen. Qty. has no prefix or substring form: Starting and Containing both produce the
            ' same numeric equality as Having.
            str1 = " pendingqty = " & NumericFilterText(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Starting" Then
            str1 = " duedate like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Starting" Then
            str1 = " t1 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Starting" Then
            str1 = " v4 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Starting" Then
            str1 = " NepaliDate like '" & fltrvalue & "%'"


        ElseIf fltrcol = "Date" And fltrcondtn = "Containing" Then
            str1 = " dated = #" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Containing" Then
            ' Containing puts % on both sides, so bolt matches any refno with bolt anywhere in it.
            str1 = " refno like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Containing" Then
            str1 = " itemname like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Containing" Then
            str1 = " partyname like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Containing" Then
            str1 = " para1 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Containing" Then
            str1 = " para2 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Containing" Then
            str1 = " para3 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Containing" Then
            str1 = " para4 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Containing" Then
            str1 = " para5 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Containing" Then
            str1 = " pendingqty = " & NumericFilterText(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Containing" Then
            str1 = " duedate like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Containing" Then
            str1 = " t1 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Containing" Then
            str1 = " v4 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Containing" Then
            str1 = " NepaliDate like '%" & fltrvalue & "%'"
        End If

        ' The second triple becomes str2, using the same captions, fields and conditions as the
        ' first.
        If fltrcol2 = "Date" And fltrcondtn2 = "Having" Then
            str2 = " dated = #" & Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol2 = "Job ID" And fltrcondtn2 = "Having" Then
            str2 = " refno = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Having" Then
            str2 = " itemname = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Having" Then
            str2 = " partyname = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Having" Then
            str2 = " para1 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Having" Then
            str2 = " para2 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Having" Then
            str2 = " para3 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Having" Then
            str2 = " para4 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Having" Then
            str2 = " para5 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Having" Then
            str2 = " pendingqty = " & NumericFilterText(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Having" Then
            str2 = " duedate = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Open Job Card No" And fltrcondtn2 = "Having" Then
            str2 = " t1 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Having" Then
            str2 = " v4 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Having" Then
            str2 = " NepaliDate  = '" & fltrvalue2 & "'"

        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Not Having" Then
            str2 = " dated <> #" & Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol2 = "Job ID" And fltrcondtn2 = "Not Having" Then
            str2 = " refno <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Not Having" Then
            str2 = " itemname <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Not Having" Then
            str2 = " partyname <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Not Having" Then
            str2 = " para1 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Not Having" Then
            str2 = " para2 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Not Having" Then
            str2 = " para3 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Not Having" Then
            str2 = " para4 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Not Having" Then
            str2 = " para5 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Not Having" Then
            str2 = " pendingqty <> " & NumericFilterText(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Not Having" Then
            str2 = " duedate <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Open Job Card No" And fltrcondtn2 = "Not Having" Then
            str2 = " t1  <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Not Having" Then
            str2 = " v4  <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Not Having" Then
            str2 = " NepaliDate  <> '" & fltrvalue2 & "'"


        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Starting" Then
            str2 = " dated = #" & Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol2 = "Job ID" And fltrcondtn2 = "Starting" Then
            str2 = " refno like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Starting" Then
            str2 = " itemname like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Starting" Then
            str2 = " partyname like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Starting" Then
            str2 = " para1 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Starting" Then
            str2 = " para2 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Starting" Then
            str2 = " para3 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Starting" Then
            str2 = " para4 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Starting" Then
            str2 = " para5 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Starting" Then
            str2 = " pendingqty = " & NumericFilterText(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Starting" Then
            str2 = " duedate like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Open Job Card No" And fltrcondtn2 = "Starting" Then
            str2 = " t1 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Starting" Then
            str2 = " v4 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Starting" Then
            str2 = " NepaliDate like '" & fltrvalue2 & "%'"

        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Containing" Then
            str2 = " dated = #" & Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol2 = "Job ID" And fltrcondtn2 = "Containing" Then
            str2 = " refno like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Containing" Then
            str2 = " itemname like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Containing" Then
            str2 = " Partyname like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Containing" Then
            str2 = " para1 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Containing" Then
            str2 = " para2 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Containing" Then
            str2 = " para3 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Containing" Then
            str2 = " para4 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Containing" Then
            str2 = " para5 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Containing" Then
            str2 = " pendingqty = " & NumericFilterText(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Containing" Then
            str2 = " duedate like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Open Job Card No" And fltrcondtn2 = "Containing" Then
            str2 = " t1 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Containing" Then
            str2 = " v4 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Containing" Then
            str2 = " NepaliDate like '%" & fltrvalue2 & "%'"
        End If

        ' The third triple becomes str3 through the same mapping again.
        If fltrcol3 = "Date" And fltrcondtn3 = "Having" Then
            str3 = " dated = #" & Date.ParseExact(fltrvalue3, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol3 = "Job ID" And fltrcondtn3 = "Having" Then
            str3 = " refno = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Item Name" And fltrcondtn3 = "Having" Then
            str3 = " itemname = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Party Name" And fltrcondtn3 = "Having" Then
            str3 = " partyname = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para1" And fltrcondtn3 = "Having" Then
            str3 = " para1 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para2" And fltrcondtn3 = "Having" Then
            str3 = " para2 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para3" And fltrcondtn3 = "Having" Then
            str3 = " para3 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para4" And fltrcondtn3 = "Having" Then
            str3 = " para4 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para5" And fltrcondtn3 = "Having" Then
            str3 = " para5 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Pen. Qty." And fltrcondtn3 = "Having" Then
            str3 = " pendingqty = " & NumericFilterText(fltrvalue3) & ""
        ElseIf fltrcol3 = "Due Date" And fltrcondtn3 = "Having" Then
            str3 = " duedate = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Open Job Card No" And fltrcondtn3 = "Having" Then
            str3 = " t1 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Process" And fltrcondtn3 = "Having" Then
            str3 = " v4 = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Tracking ID" And fltrcondtn3 = "Having" Then
            str3 = " NepaliDate  = '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Date" And fltrcondtn3 = "Not Having" Then
            str3 = " dated <> #" & Date.ParseExact(fltrvalue3, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol3 = "Job ID" And fltrcondtn3 = "Not Having" Then
            str3 = " refno <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Item Name" And fltrcondtn3 = "Not Having" Then
            str3 = " itemname <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Party Name" And fltrcondtn3 = "Not Having" Then
            str3 = " partyname <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para1" And fltrcondtn3 = "Not Having" Then
            str3 = " para1 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para2" And fltrcondtn3 = "Not Having" Then
            str3 = " para2 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para3" And fltrcondtn3 = "Not Having" Then
            str3 = " para3 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para4" And fltrcondtn3 = "Not Having" Then
            str3 = " para4 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Para5" And fltrcondtn3 = "Not Having" Then
            str3 = " para5 <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Pen. Qty." And fltrcondtn3 = "Not Having" Then
            str3 = " pendingqty <> " & NumericFilterText(fltrvalue3) & ""
        ElseIf fltrcol3 = "Due Date" And fltrcondtn3 = "Not Having" Then
            str3 = " duedate <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Open Job Card No" And fltrcondtn3 = "Not Having" Then
            str3 = " t1  <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Process" And fltrcondtn3 = "Not Having" Then
            str3 = " v4  <> '" & fltrvalue3 & "'"
        ElseIf fltrcol3 = "Tracking ID" And fltrcondtn3 = "Not Having" Then
            str3 = " NepaliDate  <> '" & fltrvalue3 & "'"


        ElseIf fltrcol3 = "Date" And fltrcondtn3 = "Starting" Then
            str3 = " dated = #" & Date.ParseExact(fltrvalue3, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol3 = "Job ID" And fltrcondtn3 = "Starting" Then
            str3 = " refno like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Item Name" And fltrcondtn3 = "Starting" Then
            str3 = " itemname like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Party Name" And fltrcondtn3 = "Starting" Then
            str3 = " partyname like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para1" And fltrcondtn3 = "Starting" Then
            str3 = " para1 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para2" And fltrcondtn3 = "Starting" Then
            str3 = " para2 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para3" And fltrcondtn3 = "Starting" Then
            str3 = " para3 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para4" And fltrcondtn3 = "Starting" Then
            str3 = " para4 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para5" And fltrcondtn3 = "Starting" Then
            str3 = " para5 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Pen. Qty." And fltrcondtn3 = "Starting" Then
            str3 = " pendingqty = " & NumericFilterText(fltrvalue3) & ""
        ElseIf fltrcol3 = "Due Date" And fltrcondtn3 = "Starting" Then
            str3 = " duedate like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Open Job Card No" And fltrcondtn3 = "Starting" Then
            str3 = " t1 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Process" And fltrcondtn3 = "Starting" Then
            str3 = " v4 like '" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Tracking ID" And fltrcondtn3 = "Starting" Then
            str3 = " NepaliDate like '" & fltrvalue3 & "%'"

        ElseIf fltrcol3 = "Date" And fltrcondtn3 = "Containing" Then
            str3 = " dated = #" & Date.ParseExact(fltrvalue3, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol3 = "Job ID" And fltrcondtn3 = "Containing" Then
            str3 = " refno like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Item Name" And fltrcondtn3 = "Containing" Then
            str3 = " itemname like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Party Name" And fltrcondtn3 = "Containing" Then
            str3 = " partyname like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para1" And fltrcondtn3 = "Containing" Then
            str3 = " para1 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para2" And fltrcondtn3 = "Containing" Then
            str3 = " para2 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para3" And fltrcondtn3 = "Containing" Then
            str3 = " para3 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para4" And fltrcondtn3 = "Containing" Then
            str3 = " para4 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Para5" And fltrcondtn3 = "Containing" Then
            str3 = " para5 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Pen. Qty." And fltrcondtn3 = "Containing" Then
            str3 = " pendingqty = " & NumericFilterText(fltrvalue3) & ""
        ElseIf fltrcol3 = "Due Date" And fltrcondtn3 = "Containing" Then
            str3 = " duedate like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Open Job Card No" And fltrcondtn3 = "Containing" Then
            str3 = " t1 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Process" And fltrcondtn3 = "Containing" Then
            str3 = " v4 like '%" & fltrvalue3 & "%'"
        ElseIf fltrcol3 = "Tracking ID" And fltrcondtn3 = "Containing" Then
            str3 = " NepaliDate like '%" & fltrvalue3 & "%'"
        End If

        ' The connector texts go in verbatim, so each list box must hold a SQL keyword such as And
        ' or Or. With connectors Or and And, the result reads refno = 'A1' Or itemname = 'Bolt'
        ' And pendingqty = 5. Because AND binds tighter than OR, this means refno = 'A1' Or
        ' (itemname = 'Bolt' And pendingqty = 5).
        Dim qrystr As String = str1 & " " & AndOrEnd.ListBox1.Text & " " & str2 & " " & AndOrEnd3.ListBox1.Text & " " & str3

        ' The header order here fixes the cell order that the row loop fills through strArr. A
        ' column added, removed or moved here needs the same change in the loop.
        MastList.Columns.Add("Date", CInt(110), HorizontalAlignment.Left)
        MastList.Columns.Add("Job ID", CInt(80), HorizontalAlignment.Left)
        MastList.Columns.Add("Party Name", CInt(150), HorizontalAlignment.Left)
        MastList.Columns.Add("Item Name", CInt(150), HorizontalAlignment.Left)
        MastList.Columns.Add("Tracking ID", CInt(150), HorizontalAlignment.Left)


        ' The number of Para columns follows NumberofParameter: values 1 to 4 give that many
        ' columns, and any other value, including 0, gives all five. The row loop branches on the
        ' same setting so that its cells line up with these headers.
        If ConfInventoryVij.ParameterDetails Then
            If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Left)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Left)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Left)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Left)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Left)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Left)
                MastList.Columns.Add("Para4", hsize4, HorizontalAlignment.Left)
            Else
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Left)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Left)
                MastList.Columns.Add("Para4", hsize4, HorizontalAlignment.Left)
                MastList.Columns.Add("Para5", hsize5, HorizontalAlignment.Left)
            End If
        End If


        ' Pen. Qty. and Due Date always come last, after whatever Para columns were added.
        MastList.Columns.Add("Pen. Qty.", CInt(100), HorizontalAlignment.Right)
        MastList.Columns.Add("Due Date", CInt(110), HorizontalAlignment.Left)

        ' The array has twenty-one slots, and at most twelve are filled per row: five fixed
        ' fields, up to five parameters, the quantity and the due date.
        Dim strArr(20) As String

        ' With check boxes on, the user can tick several rows. Each ticked row is tied back to its
        ' record through its Tag.
        MastList.CheckBoxes = True
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Dim n As Integer = 0


        Dim lstRow As ListViewItem
        Dim RS As ADODB.Recordset
        RS = New ADODB.Recordset
        ' The WHERE clause is exactly qrystr. The returned recordset is read forward with MoveNext
        ' until EOF, so an empty result leaves the list with headers only.
        RS = C_EQ.RunTmpSqlQueryReturn("select * from tempPendingRefDet where " & qrystr & "", 1)
        Do While Not RS.EOF
            ' The reset keeps values from the previous record out of cells that this record does
            ' not write. With fewer parameters the quantity and due date move to lower indexes,
            ' and the blank slots after them fall outside the header columns.
            strArr(0) = ""
            strArr(1) = ""
            strArr(2) = ""
            strArr(3) = ""
            strArr(4) = ""
            strArr(5) = ""
            strArr(6) = ""
            strArr(7) = ""
            strArr(8) = ""
            strArr(9) = ""
            strArr(10) = ""

            ' n is the next free cell index and restarts at 0 for each record, which is what keeps
            ' the cells aligned with the headers.
            n = 0
            ' The date is formatted with dd-MM-yyyy, the same pattern the Date filter parses, so a
            ' displayed date can be typed back as a filter value.
            strArr(n) = Format(RS.Fields("dated").Value, "dd-MM-yyyy")
            n = n + 1

            ' The Job ID, Party Name, Item Name and Tracking ID cells follow in header order.
            strArr(n) = RS.Fields("refno").Value
            n = n + 1

            strArr(n) = RS.Fields("partyname").Value

            n = n + 1

            strArr(n) = RS.Fields("itemname").Value

            n = n + 1

            ' The Tracking ID cell shows the NepaliDate field as stored, without formatting.
            strArr(n) = RS.Fields("NepaliDate").Value
            n = n + 1

            ' This mirrors the header branch: the same NumberofParameter value decides how many
            ' Para cells are written, which keeps each cell under its own header.
            If ConfInventoryVij.ParameterDetails Then
                If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                    ' A NULL parameter gives an empty cell and is not passed on. A non-null value
                    ' is shown as returned by C_MS.MasterParameterCode2Name, not as stored. Either
                    ' way n advances, so later cells keep their positions.
                    If Not IsDBNull(RS.Fields("para1").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para1").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                    If Not IsDBNull(RS.Fields("para1").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para1").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                    If Not IsDBNull(RS.Fields("para2").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para2").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                    If Not IsDBNull(RS.Fields("para1").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para1").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                    If Not IsDBNull(RS.Fields("para2").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para2").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                    If Not IsDBNull(RS.Fields("para3").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para3").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                    If Not IsDBNull(RS.Fields("para1").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para1").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                    If Not IsDBNull(RS.Fields("para2").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para2").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                    If Not IsDBNull(RS.Fields("para3").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para3").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                    If Not IsDBNull(RS.Fields("para4").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para4").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If
                Else
                    ' This is the same fallback as the headers: any setting other than 1 to 4
                    ' writes all five Para cells, para1 through para5.
                    If Not IsDBNull(RS.Fields("para1").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para1").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                    If Not IsDBNull(RS.Fields("para2").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para2").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                    If Not IsDBNull(RS.Fields("para3").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para3").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                    If Not IsDBNull(RS.Fields("para4").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para4").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If

                    If Not IsDBNull(RS.Fields("para5").Value) Then
                        strArr(n) = C_MS.MasterParameterCode2Name(RS.Fields("para5").Value)
                        n = n + 1
                    Else
                        strArr(n) = ""
                        n = n + 1
                    End If
                End If
            End If

            ' Only this tempvchtype/temprectype pair lets the v6 field choose how the quantity is
            ' displayed.
            If tempvchtype = 8 And temprectype = 41 Then


                ' Rows with v6 = 1 show the plain magnitude. All other rows show the magnitude
                ' inside parentheses, so a pending quantity of -12.5 appears as (12.50) after
                ' formatting to two places.
                If RS.Fields("v6").Value = 1 Then
                    If RS.Fields("pendingqty").Value < 0 Then
                        strArr(n) = KPCurrencyFormat(RS.Fields("pendingqty").Value * -1, 2)
                        n = n + 1
                    Else
                        strArr(n) = KPCurrencyFormat(RS.Fields("pendingqty").Value, 2)
                        n = n + 1
                    End If
                Else
                    If RS.Fields("pendingqty").Value < 0 Then
                        strArr(n) = "(" & KPCurrencyFormat(RS.Fields("pendingqty").Value * -1, 2) & ")"
                        n = n + 1
                    Else
                        strArr(n) = "(" & KPCurrencyFormat(RS.Fields("pendingqty").Value, 2) & ")"
                        n = n + 1
                    End If
                End If

            Else
                ' Every other case shows the magnitude only, so stored values of -3 and 3 both
                ' appear as the same text after KPCurrencyFormat with two places.
                If RS.Fields("pendingqty").Value < 0 Then
                    strArr(n) = KPCurrencyFormat(RS.Fields("pendingqty").Value * -1, 2)
                    n = n + 1
                Else
                    strArr(n) = KPCurrencyFormat(RS.Fields("pendingqty").Value, 2)
                    n = n + 1
                End If
            End If

            ' The due date uses the same dd-MM-yyyy display as the Date column and is the last
            ' cell filled.
            strArr(n) = Format(RS.Fields("duedate").Value, "dd-MM-yyyy")
            n = n + 1

            ' The item takes the whole array, so its sub-items follow strArr index for index,
            ' blanks included.
            lstRow = New ListViewItem(strArr)
            ' The Tag packs vchcode;refcode;itemsrno;srno;itemname; with a trailing semicolon, and
            ' a NULL srno is written as 0. For example, vchcode 12, refcode 4, itemsrno 2, no srno
            ' and item Bolt give 12;4;2;0;Bolt;. Splitting that on ';' yields six parts, and the
            ' last one is empty.
            If IsDBNull(RS.Fields("srno").Value) Then
                lstRow.Tag = RS.Fields("vchcode").Value & ";" & RS.Fields("refcode").Value & ";" & RS.Fields("itemsrno").Value & ";" & "0" & ";" & RS.Fields("itemname").Value & ";"
            Else
                lstRow.Tag = RS.Fields("vchcode").Value & ";" & RS.Fields("refcode").Value & ";" & RS.Fields("itemsrno").Value & ";" & RS.Fields("srno").Value & ";" & RS.Fields("itemname").Value & ";"
            End If
            ' Rows are appended in the order the recordset returns them.
            MastList.Items.Add(lstRow)
            RS.MoveNext()
        Loop
        ' The recordset is closed once the loop has added every row.
        RS.Close()
    End Sub

    ''' <summary>
    ''' This normalises a typed quantity before it goes into SQL. NumberStyles.Number accepts group
    ''' commas, a decimal point, a leading or trailing sign and surrounding spaces, all read with
    ''' invariant rules. For example, 1,250.50 becomes 1250.50 and " -7 " becomes -7. Text that is
    ''' not a number, including an empty string, makes Decimal.Parse throw before any query runs.
    ''' </summary>
    Private Function NumericFilterText(ByVal value As String) As String
        ' Decimal keeps the scale of its input, so 5.00 is written as 5.00, which still compares
        ' equal to a stored 5.
        Return Decimal.Parse(value, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
