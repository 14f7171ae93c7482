' Six routines each fill one tab's list view with the LabourChargesStracture rows whose Dated
' matches the date typed in that tab and whose Type equals the tab number, 1 to 6. Each one builds
' a SQL string, runs it through C_EQ.RunSqlQueryReturn, clears its list and then walks the
' recordset to the end. Every row becomes a ListViewItem whose columns are the formatted date,
' names looked up through C_MS.MasterCode2Name, a price formatted to two decimals and, for tabs 1
' to 4, ApplyOn. List2Load to List5Load do nothing unless the form-level flag tmpCheckValidate is
' True, while List1Load and List6Load have no such check.
Imports VB = Microsoft.VisualBasic
Partial Public Class FrmConfigLabourCharges
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads tab 1 (Type 1) with worker, item, process, price and ApplyOn columns; it runs whatever
    ''' the value of tmpCheckValidate.
    ''' </summary>
    Private Sub List1Load()
        '----------------------------------------------------------------------
        Dim C_SQLStr As String
        Dim cItem As ListViewItem
        ' The client-side cursor is set on this new object, but the variable is then replaced by
        ' the recordset that RunSqlQueryReturn returns, and the loop reads that returned
        ' recordset.
        Dim cRecSet As New ADODB.Recordset
        cRecSet.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Indices 0 to 10 exist, but only 0 to 5 are written for this tab, and the whole array is
        ' handed to the ListViewItem constructor.
        Dim C_ARR(10) As String

        '----------------------------------------------------------------------
        C_SQLStr = "SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & "  and Type =1 "

        ' The date text goes through SetDateString_2_DateDDMM and then getLongDate, and the result
        ' is joined into the SQL without quotes, so it must be a value the database can compare
        ' with Dated as it stands.
        cRecSet = C_EQ.RunSqlQueryReturn(C_SQLStr, 0)

        ' Clearing first means a repeated call replaces the rows instead of appending duplicates,
        ' and Refresh repaints the emptied list before the loop starts.
        Tab1List.Items.Clear()
        Tab1List.Refresh()

        '-----------------------------------------------
        Do While Not cRecSet.EOF()
            '--------------------------------------------
            C_ARR(0) = ""
            C_ARR(1) = ""
            C_ARR(2) = ""
            C_ARR(3) = ""
            C_ARR(4) = ""
            C_ARR(5) = ""

            '---------------------------
            C_ARR(0) = Format(cRecSet.Fields("Dated").Value, "dd-MM-yyyy")
            ' Worker, item and process are stored as codes and shown as names by the same
            ' MasterCode2Name lookup.
            C_ARR(1) = C_MS.MasterCode2Name(cRecSet.Fields("WorkerCode").Value)
            C_ARR(2) = C_MS.MasterCode2Name(cRecSet.Fields("ItemCode").Value)
            C_ARR(3) = C_MS.MasterCode2Name(cRecSet.Fields("ProcessCode").Value)
            ' The 2 is the number of decimals requested for the displayed price.
            C_ARR(4) = KPCurrencyFormat(cRecSet.Fields("Price").Value, 2)
            C_ARR(5) = cRecSet.Fields("ApplyOn").Value

            cItem = New ListViewItem(C_ARR)
            ' Tag holds the row's Srno followed by a semicolon (Srno 17 gives "17;"), which is the
            ' only link from a list row back to its database record.
            cItem.Tag = cRecSet.Fields("Srno").Value & ";"
            Tab1List.Items.Add(cItem)
            ' Without MoveNext, EOF would never become True and the loop would not end.
            cRecSet.MoveNext()
        Loop
        ' Closing releases the recordset once every row has been copied into the list.
        cRecSet.Close()
        '----------------------------------------------------------------------
    End Sub

    '----------------------------------------------------------------------
    Private Sub List2Load()
        '----------------------------------------------------------------------
        Dim C_SQLStr As String
        Dim cItem As ListViewItem
        Dim cRecSet As ADODB.Recordset
        Dim C_ARR(10) As String

        '----------------------------------------------------------------------
        If tmpCheckValidate = False Then Exit Sub
        ' Reached only when tmpCheckValidate is True. Otherwise Tab2List is not cleared and keeps
        ' whatever it showed before.
        cRecSet = New ADODB.Recordset
        cRecSet.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The same query as tab 1, filtered on the tab 2 date box and Type 2.
        C_SQLStr = "SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab2Date.TextBox1.Text, False)) & "  and Type =2 "

        cRecSet = C_EQ.RunSqlQueryReturn(C_SQLStr, 0)

        Tab2List.Items.Clear()
        Tab2List.Refresh()

        '-----------------------------------------------
        Do While Not cRecSet.EOF()
            '--------------------------------------------
            C_ARR(0) = ""
            C_ARR(1) = ""
            C_ARR(2) = ""
            C_ARR(3) = ""
            C_ARR(4) = ""
            C_ARR(5) = ""

            '---------------------------
            C_ARR(0) = Format(cRecSet.Fields("Dated").Value, "dd-MM-yyyy")
            C_ARR(1) = C_MS.MasterCode2Name(cRecSet.Fields("WorkerCode").Value)
            C_ARR(2) = C_MS.MasterCode2Name(cRecSet.Fields("ItemCode").Value)
            C_ARR(3) = C_MS.MasterCode2Name(cRecSet.Fields("ProcessCode").Value)
            C_ARR(4) = KPCurrencyFormat(cRecSet.Fields("Price").Value, 2)
            C_ARR(5) = cRecSet.Fields("ApplyOn").Value

            cItem = New ListViewItem(C_ARR)
            ' As on tab 1, the Srno plus ";" in Tag identifies the record behind each row.
            cItem.Tag = cRecSet.Fields("Srno").Value & ";"
            Tab2List.Items.Add(cItem)
            cRecSet.MoveNext()
        Loop
        cRecSet.Close()
        '----------------------------------------------------------------------
    End Sub
    '----------------------------------------------------------------------
    Private Sub List3Load()
        '----------------------------------------------------------------------
        Dim C_SQLStr As String
        Dim cItem As ListViewItem
        Dim cRecSet As ADODB.Recordset
        Dim C_ARR(10) As String

        '----------------------------------------------------------------------
        If tmpCheckValidate = False Then Exit Sub
        ' Like List2Load, this returns early when tmpCheckValidate is False and leaves Tab3List
        ' untouched.
        cRecSet = New ADODB.Recordset
        cRecSet.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Tab 3 filters on Type 3 and its own date box.
        C_SQLStr = "SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & "  and Type =3 "

        cRecSet = C_EQ.RunSqlQueryReturn(C_SQLStr, 0)

        Tab3List.Items.Clear()
        Tab3List.Refresh()

        '-----------------------------------------------
        Do While Not cRecSet.EOF()
            '--------------------------------------------
            C_ARR(0) = ""
            C_ARR(1) = ""
            C_ARR(2) = ""
            C_ARR(3) = ""
            C_ARR(4) = ""

            '---------------------------
            C_ARR(0) = Format(cRecSet.Fields("Dated").Value, "dd-MM-yyyy")
            ' Tab 3 has no worker column, so item, process, price and ApplyOn move into columns 1
            ' to 4, and index 5 is never written.
            C_ARR(1) = C_MS.MasterCode2Name(cRecSet.Fields("ItemCode").Value)
            C_ARR(2) = C_MS.MasterCode2Name(cRecSet.Fields("ProcessCode").Value)
            C_ARR(3) = KPCurrencyFormat(cRecSet.Fields("Price").Value, 2)
            C_ARR(4) = cRecSet.Fields("ApplyOn").Value

            ' The item gets five filled columns here, compared with six on tabs 1 and 2.
            cItem = New ListViewItem(C_ARR)
            cItem.Tag = cRecSet.Fields("Srno").Value & ";"
            Tab3List.Items.Add(cItem)
            cRecSet.MoveNext()
        Loop
        cRecSet.Close()
        '----------------------------------------------------------------------
    End Sub
    '----------------------------------------------------------------------
    Private Sub List4Load()
        '----------------------------------------------------------------------
        Dim C_SQLStr As String
        Dim cItem As ListViewItem
        Dim cRecSet As ADODB.Recordset
        Dim C_ARR(10) As String

        '----------------------------------------------------------------------
        If tmpCheckValidate = False Then Exit Sub
        ' Guarded by tmpCheckValidate in the same way as tabs 2 and 3.
        cRecSet = New ADODB.Recordset
        cRecSet.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Type 4 rows for the tab 4 date, shown in the same column layout as tab 3.
        C_SQLStr = "SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)) & "  and Type =4 "

        cRecSet = C_EQ.RunSqlQueryReturn(C_SQLStr, 0)

        Tab4List.Items.Clear()
        Tab4List.Refresh()

        '-----------------------------------------------
        Do While Not cRecSet.EOF()
            '--------------------------------------------
            C_ARR(0) = ""
            C_ARR(1) = ""
            C_ARR(2) = ""
            C_ARR(3) = ""
            C_ARR(4) = ""

            '---------------------------
            C_ARR(0) = Format(cRecSet.Fields("Dated").Value, "dd-MM-yyyy")
            ' ItemCode comes first here, as on tab 3, with no WorkerCode column.
            C_ARR(1) = C_MS.MasterCode2Name(cRecSet.Fields("ItemCode").Value)
            C_ARR(2) = C_MS.MasterCode2Name(cRecSet.Fields("ProcessCode").Value)
            C_ARR(3) = KPCurrencyFormat(cRecSet.Fields("Price").Value, 2)
            C_ARR(4) = cRecSet.Fields("ApplyOn").Value

            cItem = New ListViewItem(C_ARR)
            cItem.Tag = cRecSet.Fields("Srno").Value & ";"
            Tab4List.Items.Add(cItem)
            cRecSet.MoveNext()
        Loop
        cRecSet.Close()
        '----------------------------------------------------------------------
    End Sub
    '----------------------------------------------------------------------
    Private Sub List5Load()
        '----------------------------------------------------------------------
        Dim C_SQLStr As String
        Dim cItem As ListViewItem
        Dim cRecSet As ADODB.Recordset
        Dim C_ARR(10) As String

        '----------------------------------------------------------------------
        If tmpCheckValidate = False Then Exit Sub
        ' Tab 5 is also skipped entirely when tmpCheckValidate is False.
        cRecSet = New ADODB.Recordset
        cRecSet.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Type 5 rows for the tab 5 date box.
        C_SQLStr = "SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & "  and Type =5 "

        cRecSet = C_EQ.RunSqlQueryReturn(C_SQLStr, 0)

        Tab5List.Items.Clear()
        Tab5List.Refresh()

        '-----------------------------------------------
        Do While Not cRecSet.EOF()
            '--------------------------------------------
            C_ARR(0) = ""
            C_ARR(1) = ""
            C_ARR(2) = ""
            C_ARR(3) = ""

            '---------------------------
            C_ARR(0) = Format(cRecSet.Fields("Dated").Value, "dd-MM-yyyy")
            ' Tab 5 shows only worker, process and price, without ItemCode or ApplyOn, so only
            ' indices 0 to 3 are written.
            C_ARR(1) = C_MS.MasterCode2Name(cRecSet.Fields("WorkerCode").Value)
            C_ARR(2) = C_MS.MasterCode2Name(cRecSet.Fields("ProcessCode").Value)
            C_ARR(3) = KPCurrencyFormat(cRecSet.Fields("Price").Value, 2)

            cItem = New ListViewItem(C_ARR)
            ' Srno plus ";" again keys each list row to its record.
            cItem.Tag = cRecSet.Fields("Srno").Value & ";"
            Tab5List.Items.Add(cItem)
            cRecSet.MoveNext()
        Loop
        cRecSet.Close()
        '----------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Loads tab 6 (Type 6) with the same worker, process and price layout as tab 5. Like
    ''' List1Load, it has no tmpCheckValidate check and always rebuilds its list.
    ''' </summary>
    Private Sub List6Load()
        '----------------------------------------------------------------------
        Dim C_SQLStr As String
        Dim cItem As ListViewItem
        Dim cRecSet As New ADODB.Recordset
        cRecSet.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim C_ARR(10) As String

        '----------------------------------------------------------------------
        C_SQLStr = "SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & "  and Type =6 "

        ' As in List1Load, the recordset created above is replaced by the query result.
        cRecSet = C_EQ.RunSqlQueryReturn(C_SQLStr, 0)

        Tab6List.Items.Clear()
        Tab6List.Refresh()

        '-----------------------------------------------
        Do While Not cRecSet.EOF()
            '--------------------------------------------
            C_ARR(0) = ""
            C_ARR(1) = ""
            C_ARR(2) = ""
            C_ARR(3) = ""

            '---------------------------
            C_ARR(0) = Format(cRecSet.Fields("Dated").Value, "dd-MM-yyyy")
            ' The worker and process codes are shown as names, and no item or ApplyOn column is
            ' filled for this tab.
            C_ARR(1) = C_MS.MasterCode2Name(cRecSet.Fields("WorkerCode").Value)
            C_ARR(2) = C_MS.MasterCode2Name(cRecSet.Fields("ProcessCode").Value)
            C_ARR(3) = KPCurrencyFormat(cRecSet.Fields("Price").Value, 2)

            cItem = New ListViewItem(C_ARR)
            ' Tag again carries Srno followed by ";" for each row.
            cItem.Tag = cRecSet.Fields("Srno").Value & ";"
            Tab6List.Items.Add(cItem)
            cRecSet.MoveNext()
        Loop
        ' Closed after the last row, leaving Tab6List holding one item per matching record.
        cRecSet.Close()
        '----------------------------------------------------------------------
    End Sub

End Class
