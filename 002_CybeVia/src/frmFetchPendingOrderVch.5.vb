' Fills the MastList grid with rows from tempPendingRefDet that match two filter conditions, and
' converts typed numbers into query text. LoadJobWorkOutVchfltr2 turns each pair of column caption
' and condition word (Having, Not Having, Starting, Containing) into a WHERE fragment. It joins
' the two fragments with the text of AndOrEnd.ListBox1 and runs one select through C_EQ. It then
' rebuilds the columns, using ConfInventoryVij to decide how many Para columns to show and the
' hsize1 to hsize5 fields for their widths, and adds one checkable row per record. FilterNumber is
' called only for the Pen. Qty. fragments, and the cell order of each row must match the column
' order built just before the loop.
Partial Class frmFetchPendingOrderVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' fltrcol and fltrcol2 must be one of the grid's own column captions, and fltrcondtn and
    ''' fltrcondtn2 one of the four condition words, or no branch matches. The grid is emptied and
    ''' rebuilt on every call, and it is filled only when the query returns a recordset.
    ''' </summary>
    Private Sub LoadJobWorkOutVchfltr2(ByVal fltrcol As String, ByVal fltrcondtn As String, ByVal fltrvalue As String, ByVal fltrcol2 As String, ByVal fltrcondtn2 As String, ByVal fltrvalue2 As String)
        ConfigMisc3 = LoadConfigMiscInfo3(7)
        ' Columns are cleared as well as items, because every call adds the full column set again.
        ' Without this, a second call would double the headers.
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()
        Dim fltrstr As String, fltr1 As String, fltr2 As String
        ' A single quote inside either value is doubled, so a party name such as Rao's Tools
        ' becomes Rao''s Tools and stays inside its quoted literal. This happens before any branch
        ' uses the values.
        fltrvalue = Replace(fltrvalue, "'", "''")
        fltrvalue2 = Replace(fltrvalue2, "'", "''")
        ' The branches pair a caption with a table column: Job ID is refno, Open Job Card No is
        ' t1, Process is v4 and Tracking ID is NepaliDate. Only the first matching pair sets
        ' fltr1. If none matches, fltr1 stays Nothing and & joins it as an empty string.
        If fltrcol = "Date" And fltrcondtn = "Having" Then
            ' The value must be exactly dd-MM-yyyy, or ParseExact throws FormatException before
            ' any query runs. The parsed Date is then turned back into text as MM/dd/yyyy, the
            ' order the engine reads, inside the # delimiters.
            fltr1 = " dated = #" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Having" Then
            ' Having is an exact, whole-value match on the text column.
            fltr1 = " refno = '" & fltrvalue & "'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Having" Then
            fltr1 = " itemname = '" & fltrvalue & "'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Having" Then
            fltr1 = " partyname = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Having" Then
            fltr1 = " para1 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Having" Then
            fltr1 = " para2 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Having" Then
            fltr1 = " para3 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Having" Then
            fltr1 = " para4 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Having" Then
            fltr1 = " para5 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Having" Then
            ' Pen. Qty. is compared as a number with no quotes. FilterNumber must return plain
            ' digits here, and input it cannot parse throws before the query is built.
            fltr1 = " pendingqty = " & FilterNumber(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Having" Then
            fltr1 = " duedate = '" & fltrvalue & "'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Having" Then
            fltr1 = " t1 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Having" Then
            fltr1 = " v4 = '" & fltrvalue & "'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Having" Then
            ' The Tracking ID caption filters the NepaliDate column, the same column the grid
            ' shows under Tracking ID.
            fltr1 = " NepaliDate = '" & fltrvalue & "'"

        ElseIf fltrcol = "Date" And fltrcondtn = "Not Having" Then
            ' Not Having keeps every row whose value differs. For dates it uses the same parse and
            ' reformat as Having, with <> in place of =.
            fltr1 = " dated <> #" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Not Having" Then
            fltr1 = " refno <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Not Having" Then
            fltr1 = " itemname <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Not Having" Then
            fltr1 = " partyname <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Not Having" Then
            fltr1 = " para1 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Not Having" Then
            fltr1 = " para2 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Not Having" Then
            fltr1 = " para3 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Not Having" Then
            fltr1 = " para4 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Not Having" Then
            fltr1 = " para5 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Not Having" Then
            fltr1 = " pendingqty <> " & FilterNumber(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Not Having" Then
            fltr1 = " duedate <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Not Having" Then
            fltr1 = " t1 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Not Having" Then
            fltr1 = " v4 <> '" & fltrvalue & "'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Not Having" Then
            fltr1 = " NepaliDate <> '" & fltrvalue & "'"

        ElseIf fltrcol = "Date" And fltrcondtn = "Starting" Then
            ' For Date, Starting gives the same exact-day test as Having, because a # date literal
            ' cannot take a LIKE pattern.
            fltr1 = " dated = #" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Starting" Then
            ' Starting appends % only after the value, so Job ID "J1" matches J1, J10 and J1A.
            fltr1 = " refno like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Starting" Then
            fltr1 = " itemname like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Starting" Then
            fltr1 = " partyname like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Starting" Then
            fltr1 = " para1 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Starting" Then
            fltr1 = " para2 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Starting" Then
            fltr1 = " para3 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Starting" Then
            fltr1 = " para4 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Starting" Then
            fltr1 = " para5 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Starting" Then
            ' For Pen. Qty., Starting and Containing both fall back to the equality test used by
            ' Having.
            fltr1 = " pendingqty = " & FilterNumber(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Starting" Then
            fltr1 = " duedate like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Starting" Then
            fltr1 = " t1 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Starting" Then
            fltr1 = " v4 like '" & fltrvalue & "%'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Starting" Then
            fltr1 = " NepaliDate like '" & fltrvalue & "%'"

        ElseIf fltrcol = "Date" And fltrcondtn = "Containing" Then
            ' Containing on Date is also an exact-day equality, identical to the Having branch.
            fltr1 = " dated = #" & Date.ParseExact(fltrvalue, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol = "Job ID" And fltrcondtn = "Containing" Then
            ' Containing puts % on both sides, so "J1" also matches AJ1B.
            fltr1 = " refno like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Item Name" And fltrcondtn = "Containing" Then
            fltr1 = " itemname like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Party Name" And fltrcondtn = "Containing" Then
            fltr1 = " partyname like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para1" And fltrcondtn = "Containing" Then
            fltr1 = " para1 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para2" And fltrcondtn = "Containing" Then
            fltr1 = " para2 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para3" And fltrcondtn = "Containing" Then
            fltr1 = " para3 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para4" And fltrcondtn = "Containing" Then
            fltr1 = " para4 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Para5" And fltrcondtn = "Containing" Then
            fltr1 = " para5 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Pen. Qty." And fltrcondtn = "Containing" Then
            fltr1 = " pendingqty = " & FilterNumber(fltrvalue) & ""
        ElseIf fltrcol = "Due Date" And fltrcondtn = "Containing" Then
            fltr1 = " duedate like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Open Job Card No" And fltrcondtn = "Containing" Then
            fltr1 = " t1 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Process" And fltrcondtn = "Containing" Then
            fltr1 = " v4 like '%" & fltrvalue & "%'"
        ElseIf fltrcol = "Tracking ID" And fltrcondtn = "Containing" Then
            fltr1 = " NepaliDate like '%" & fltrvalue & "%'"
        End If

        ' The second condition is built by a mirror of the first chain, reading fltrcol2,
        ' fltrcondtn2 and fltrvalue2 into fltr2. The extra spaces in some of its fragments do not
        ' change the SQL meaning.
        If fltrcol2 = "Date" And fltrcondtn2 = "Having" Then
            fltr2 = " dated = #" & Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol2 = "Job ID" And fltrcondtn2 = "Having" Then
            fltr2 = " refno = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Having" Then
            fltr2 = " itemname = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Having" Then
            fltr2 = " partyname = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Having" Then
            fltr2 = " para1 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Having" Then
            fltr2 = " para2 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Having" Then
            fltr2 = " para3 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Having" Then
            fltr2 = " para4 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Having" Then
            fltr2 = " para5 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Having" Then
            fltr2 = " pendingqty = " & FilterNumber(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Having" Then
            fltr2 = " duedate = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Open Job Card No" And fltrcondtn2 = "Having" Then
            fltr2 = " t1 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Having" Then
            fltr2 = " v4 = '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Having" Then
            fltr2 = " NepaliDate  = '" & fltrvalue2 & "'"


        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Not Having" Then
            fltr2 = " dated <> #" & Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol2 = "Job ID" And fltrcondtn2 = "Not Having" Then
            fltr2 = " refno <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Not Having" Then
            fltr2 = " itemname <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Not Having" Then
            fltr2 = " partyname <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Not Having" Then
            fltr2 = " para1 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Not Having" Then
            fltr2 = " para2 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Not Having" Then
            fltr2 = " para3 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Not Having" Then
            fltr2 = " para4 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Not Having" Then
            fltr2 = " para5 <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Not Having" Then
            fltr2 = " pendingqty <> " & FilterNumber(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Not Having" Then
            fltr2 = " duedate <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Open Job Card No" And fltrcondtn2 = "Not Having" Then
            fltr2 = " t1  <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Not Having" Then
            fltr2 = " v4  <> '" & fltrvalue2 & "'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Not Having" Then
            fltr2 = " NepaliDate  <> '" & fltrvalue2 & "'"

        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Starting" Then
            fltr2 = " dated = #" & Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol2 = "Job ID" And fltrcondtn2 = "Starting" Then
            fltr2 = " refno like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Starting" Then
            fltr2 = " itemname like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Starting" Then
            fltr2 = " partyname like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Starting" Then
            fltr2 = " para1 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Starting" Then
            fltr2 = " para2 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Starting" Then
            fltr2 = " para3 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Starting" Then
            fltr2 = " para4 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Starting" Then
            fltr2 = " para5 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Starting" Then
            fltr2 = " pendingqty = " & FilterNumber(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Starting" Then
            fltr2 = " duedate like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Open Job Card No" And fltrcondtn2 = "Starting" Then
            fltr2 = " t1 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Starting" Then
            fltr2 = " v4 like '" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Starting" Then
            fltr2 = " NepaliDate like '" & fltrvalue2 & "%'"

        ElseIf fltrcol2 = "Date" And fltrcondtn2 = "Containing" Then
            fltr2 = " dated = #" & Date.ParseExact(fltrvalue2, "dd-MM-yyyy", Nothing).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        ElseIf fltrcol2 = "Job ID" And fltrcondtn2 = "Containing" Then
            fltr2 = " refno like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Item Name" And fltrcondtn2 = "Containing" Then
            fltr2 = " itemname like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Party Name" And fltrcondtn2 = "Containing" Then
            fltr2 = " partyname like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para1" And fltrcondtn2 = "Containing" Then
            fltr2 = " para1 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para2" And fltrcondtn2 = "Containing" Then
            fltr2 = " para2 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para3" And fltrcondtn2 = "Containing" Then
            fltr2 = " para3 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para4" And fltrcondtn2 = "Containing" Then
            fltr2 = " para4 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Para5" And fltrcondtn2 = "Containing" Then
            fltr2 = " para5 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Pen. Qty." And fltrcondtn2 = "Containing" Then
            fltr2 = " pendingqty = " & FilterNumber(fltrvalue2) & ""
        ElseIf fltrcol2 = "Due Date" And fltrcondtn2 = "Containing" Then
            fltr2 = " duedate like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Open Job Card No" And fltrcondtn2 = "Containing" Then
            fltr2 = " t1 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Process" And fltrcondtn2 = "Containing" Then
            fltr2 = " v4 like '%" & fltrvalue2 & "%'"
        ElseIf fltrcol2 = "Tracking ID" And fltrcondtn2 = "Containing" Then
            fltr2 = " NepaliDate like '%" & fltrvalue2 & "%'"
        End If

        ' Whatever text AndOrEnd.ListBox1 holds goes between the two fragments as the SQL joiner.
        ' For example, " refno = 'J1'" and " itemname like 'Bolt%'" with "AND" give " refno = 'J1'
        ' AND  itemname like 'Bolt%'".
        fltrstr = fltr1 & " " & AndOrEnd.ListBox1.Text & " " & fltr2

        ' Column order here defines the cell order that the loop below must fill. The order is
        ' Date, Job ID, Party Name, Item Name, Tracking ID, then the Para columns, then Pen. Qty.
        ' and Due Date.
        MastList.Columns.Add("Date", 110, HorizontalAlignment.Left)
        MastList.Columns.Add("Job ID", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Party Name", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Item Name", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Tracking ID", 150, HorizontalAlignment.Left)
        ' The Para columns appear only when ParameterDetails is on. How many appear depends on
        ' NumberofParameter, and each one's width comes from the matching hsize field.
        If ConfInventoryVij.ParameterDetails = True Then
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

                ' Any NumberofParameter other than 1 to 4, including 0, shows all five Para
                ' columns. The row loop uses the same rule, so headers and cells stay aligned.
                MastList.Columns.Add("Para1", hsize1, HorizontalAlignment.Left)
                MastList.Columns.Add("Para2", hsize2, HorizontalAlignment.Left)
                MastList.Columns.Add("Para3", hsize3, HorizontalAlignment.Left)
                MastList.Columns.Add("Para4", hsize4, HorizontalAlignment.Left)
                MastList.Columns.Add("Para5", hsize5, HorizontalAlignment.Left)

            End If
        End If
        ' Pen. Qty. is right-aligned so formatted amounts line up by their decimal places.
        MastList.Columns.Add("Pen. Qty.", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Due Date", 110, HorizontalAlignment.Left)

        ' mfields holds the cells of one row and is reused for every record. With all five Para
        ' columns a row fills indices 0 to 11, so the array has spare room.
        Dim mfields(20) As String, lvitem As ListViewItem
        ' Check boxes let the user mark several rows at once. Details view is needed for the
        ' column headers to show.
        MastList.CheckBoxes = True
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Dim j As Integer
        Dim rs_Temp As New ADODB.Recordset
        ' The finished WHERE text is appended to a select over tempPendingRefDet. The call returns
        ' an ADODB recordset, which the loop reads forward until EOF.
        rs_Temp = C_EQ.RunTmpSqlQueryReturn("select * from tempPendingRefDet where " & fltrstr & "", 1)
        Do While Not rs_Temp.EOF
            ' Indices 0 to 10 are blanked so nothing from the previous record shows through. Index
            ' 11, used only with five Para columns, is always overwritten later in that case.
            mfields(0) = ""
            mfields(1) = ""
            mfields(2) = ""
            mfields(3) = ""
            mfields(4) = ""
            mfields(5) = ""
            mfields(6) = ""
            mfields(7) = ""
            mfields(8) = ""
            mfields(9) = ""
            mfields(10) = ""
            ' j is the next cell to write. Every branch below advances it by one, null or not, so
            ' each value lands under its header.
            j = 0
            ' Dates are shown as dd-MM-yyyy, the same form the Date filter parses. A value read
            ' from this column can therefore be typed back as a filter.
            mfields(j) = Format(rs_Temp.Fields("dated").Value, "dd-MM-yyyy") : j = j + 1
            mfields(j) = rs_Temp.Fields("refno").Value : j = j + 1
            mfields(j) = rs_Temp.Fields("partyname").Value : j = j + 1
            mfields(j) = rs_Temp.Fields("itemname").Value : j = j + 1
            mfields(j) = rs_Temp.Fields("NepaliDate").Value : j = j + 1

            If ConfInventoryVij.ParameterDetails = True Then
                If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                    ' A stored parameter code is passed through C_MS.MasterParameterCode2Name
                    ' before it is shown. A null code becomes an empty cell without calling it.
                    If Not (IsDBNull(rs_Temp.Fields("para1").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para1").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                    If Not (IsDBNull(rs_Temp.Fields("para1").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para1").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                    If Not (IsDBNull(rs_Temp.Fields("para2").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para2").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                    If Not (IsDBNull(rs_Temp.Fields("para1").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para1").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                    If Not (IsDBNull(rs_Temp.Fields("para2").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para2").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                    If Not (IsDBNull(rs_Temp.Fields("para3").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para3").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                    If Not (IsDBNull(rs_Temp.Fields("para1").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para1").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                    If Not (IsDBNull(rs_Temp.Fields("para2").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para2").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                    If Not (IsDBNull(rs_Temp.Fields("para3").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para3").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                    If Not (IsDBNull(rs_Temp.Fields("para4").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para4").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                Else
                    ' This fallback reads para1 to para5 for the same NumberofParameter values
                    ' that received five headers above.
                    If Not (IsDBNull(rs_Temp.Fields("para1").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para1").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                    If Not (IsDBNull(rs_Temp.Fields("para2").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para2").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                    If Not (IsDBNull(rs_Temp.Fields("para3").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para3").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                    If Not (IsDBNull(rs_Temp.Fields("para4").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para4").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                    If Not (IsDBNull(rs_Temp.Fields("para5").Value)) Then
                        mfields(j) = C_MS.MasterParameterCode2Name(rs_Temp.Fields("para5").Value) : j = j + 1
                    Else
                        mfields(j) = "" : j = j + 1
                    End If
                End If
            End If


            ' Only when tempvchtype is 8 and temprectype is 41 does the row's v6 value decide how
            ' the quantity is shown. A v6 of 1 gives a plain figure, and any other v6 gives a
            ' figure in brackets.
            If tempvchtype = 8 And temprectype = 41 Then
                If rs_Temp.Fields("v6").Value = 1 Then
                    If rs_Temp.Fields("pendingqty").Value < 0 Then
                        ' A negative pending quantity is shown as its magnitude, negated before it
                        ' is formatted, so -12.5 is shown as 12.50.
                        mfields(j) = (KPCurrencyFormat(rs_Temp.Fields("pendingqty").Value * -1, 2)) : j = j + 1
                    Else
                        mfields(j) = KPCurrencyFormat(rs_Temp.Fields("pendingqty").Value, 2) : j = j + 1
                    End If
                Else
                    If rs_Temp.Fields("pendingqty").Value < 0 Then
                        ' Same sign removal as above, then wrapped in brackets, so -12.5 shows as
                        ' "(12.50)".
                        mfields(j) = "(" & (KPCurrencyFormat(rs_Temp.Fields("pendingqty").Value * -1, 2)) & ")" : j = j + 1
                    Else
                        ' For a non-negative quantity with v6 not 1, the figure is still
                        ' bracketed, so 7 shows as "(7.00)".
                        mfields(j) = "(" & KPCurrencyFormat(rs_Temp.Fields("pendingqty").Value, 2) & ")" : j = j + 1
                    End If
                End If
            Else
                ' Outside that combination the quantity is always shown without sign or brackets,
                ' so both -3 and 3 show as 3.00.
                If rs_Temp.Fields("pendingqty").Value < 0 Then
                    mfields(j) = (KPCurrencyFormat(rs_Temp.Fields("pendingqty").Value * -1, 2)) : j = j + 1
                Else
                    mfields(j) = KPCurrencyFormat(rs_Temp.Fields("pendingqty").Value, 2) : j = j + 1
                End If
            End If
            ' Due Date uses the same dd-MM-yyyy form as Date. The Due Date filter, however,
            ' compares the typed text against the column as a quoted string, not as a # date.
            mfields(j) = Format(rs_Temp.Fields("duedate").Value, "dd-MM-yyyy") : j = j + 1

            ' The row is built from the whole mfields array, so its first cell is Date and the
            ' rest follow as subitems.
            lvitem = New ListViewItem(mfields)
            ' The Tag carries the row's keys as five semicolon-separated fields ending in a
            ' semicolon. A null srno is written as 0, so vchcode 15, refcode 3, itemsrno 2, null
            ' srno and item Bolt give "15;3;2;0;Bolt;".
            If IsDBNull(rs_Temp.Fields("srno").Value) Then
                lvitem.Tag = rs_Temp.Fields("vchcode").Value & ";" & rs_Temp.Fields("refcode").Value & ";" & rs_Temp.Fields("itemsrno").Value & ";" & "0" & ";" & rs_Temp.Fields("itemname").Value & ";"
            Else
                lvitem.Tag = rs_Temp.Fields("vchcode").Value & ";" & rs_Temp.Fields("refcode").Value & ";" & rs_Temp.Fields("itemsrno").Value & ";" & rs_Temp.Fields("srno").Value & ";" & rs_Temp.Fields("itemname").Value & ";"
            End If
            MastList.Items.Add(lvitem)
            ' MoveNext must run on every pass, or EOF never becomes true and the loop does not
            ' end.
            rs_Temp.MoveNext()
        Loop
        ' The recordset is closed only after the last record has been read.
        rs_Temp.Close()
    End Sub

    ''' <summary>
    ''' Normalizes a typed quantity into plain invariant digits for the Pen. Qty. filters.
    ''' Surrounding spaces are trimmed first.
    ''' </summary>
    Private Function FilterNumber(ByVal value As String) As String
        ' NumberStyles.Number accepts a sign, a '.' decimal point and ',' group separators, so "
        ' 1,250.50 " becomes "1250.50". Decimal keeps the typed scale, so "5.0" stays "5.0". An
        ' empty or non-numeric value throws FormatException, and the query is never run.
        Return Decimal.Parse(value.Trim(), System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function


End Class
