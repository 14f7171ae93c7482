' Event handlers of the labour-charge setup form look up stored rates in LabourChargesStracture
' and show them in the list views of tabs four to six. Helpers number those rates and delete them.
' The lookup fields share the tmpCheckValidate flag: their GotFocus handlers clear it, Enter sets
' it, and Validated runs its query only while it is set, so leaving a field without pressing Enter
' leaves the list as it was. Each query filters on the tab's Type value and stores the row's Srno
' in the item Tag. TabList_KeyDown reads that Tag back to call DeleteData, which removes the row
' and rebuilds the tab's list.
Imports System.Data.SqlClient
Imports AxWBCXCLib
Imports System.Data.OleDb
Imports System.Object
Imports BarcodeLib
Imports ADODB
Imports System.Drawing.Printing
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Partial Public Class FrmConfigLabourCharges
    Inherits System.Windows.Forms.Form

    'Delclare Variable
    ''' <summary>
    ''' Tab 4 process field. Enter here arms the flag so that Validated lists the rows matching the
    ''' date, item group and process.
    ''' </summary>
    Private Sub txtTab4Process_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab4Process.Text_KeyDown

        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    Private Sub txtTab4Process_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab4Process.Validated
        ' The flag is not cleared here. It stays set until a GotFocus handler clears it, so
        ' another Validated that fires before then also runs its query.
        If tmpCheckValidate = False Then Exit Sub

        Dim RsTemp As ADODB.Recordset
        Dim RsTemp1 As ADODB.Recordset

        Dim SQuery As String


        RsTemp1 = New ADODB.Recordset
        RsTemp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsTemp = New ADODB.Recordset
        RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The date text passes through SetDateString_2_DateDDMM and C_MS.getLongDate, and the
        ' result goes straight into the SQL as the Dated value. Only rows whose Dated column
        ' equals that value exactly are found.
        SQuery = "SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False))
        ' Names become codes through C_MS.MasterName2Code with fixed arguments. Tab four matches
        ' ItemCode here, while tabs five and six match WorkerCode instead.
        SQuery = SQuery & " and ItemCode = " & C_MS.MasterName2Code(txtTab4ItemGrp.TextBox1.Text, 5, 0)
        SQuery = SQuery & " and ProcessCode = " & C_MS.MasterName2Code(txtTab4Process.TextBox1.Text, 206, 0)
        ' Type 4 keeps tab four's rates apart from the others. The tab N queries use Type = N, the
        ' same number that DeleteData and TabList_KeyDown work with.
        SQuery = SQuery & "  and Type =4 "
        RsTemp1 = C_EQ.RunSqlQueryReturn(SQuery, 0)
        ' The price is reset to a formatted zero first, so a search with no matching rows shows
        ' zero instead of the previous search's price.
        txtTab4Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        ' Clearing before the loop makes each search replace the list rather than add to it.
        Tab4List.Items.Clear()
        Tab4List.Refresh()
        ' The declaration gives eleven slots, indexes 0 to 10, and the same array is reused for
        ' every row.
        Dim TmpStrFOrTag(10) As String
        While Not RsTemp1.EOF
            ' Slots are blanked at the top of each row, so the columns this tab does not fill show
            ' empty text.
            TmpStrFOrTag(0) = ""
            TmpStrFOrTag(1) = ""
            TmpStrFOrTag(2) = ""
            TmpStrFOrTag(3) = ""
            TmpStrFOrTag(4) = ""
            TmpStrFOrTag(5) = ""
            TmpStrFOrTag(6) = ""
            TmpStrFOrTag(7) = ""
            TmpStrFOrTag(8) = ""
            TmpStrFOrTag(9) = ""
            'Fix all columns of that row

            TmpStrFOrTag(0) = Format(RsTemp1("Dated").Value, "dd-MM-yyyy")
            ' Stored codes are shown as names through C_MS.MasterCode2Name. The column order is
            ' date, ItemCode name, ProcessCode name, price, ApplyOn.
            TmpStrFOrTag(1) = C_MS.MasterCode2Name(RsTemp1("ItemCode").Value)
            TmpStrFOrTag(2) = C_MS.MasterCode2Name(RsTemp1("ProcessCode").Value)
            TmpStrFOrTag(3) = KPCurrencyFormat(RsTemp1("Price").Value, 2)
            ' This is overwritten on every row, so after the loop the price box holds the last
            ' returned row's price. With several matches that is whichever row the query returns
            ' last, since no ORDER BY is given.
            txtTab4Price.TextBox1.Text = KPCurrencyFormat(RsTemp1("Price").Value, 2)
            ' Only tab four fills slot 4 with ApplyOn. Tabs five and six leave it blank.
            TmpStrFOrTag(4) = RsTemp1("ApplyOn").Value

            'Loading into list
            Dim MydataRow As New ListViewItem(TmpStrFOrTag)
            ' The Tag holds Srno followed by a semicolon. TabList_KeyDown splits it on ';' and
            ' takes part 0, so Srno 12 is stored as "12;" and read back as 12.
            MydataRow.Tag = RsTemp1("Srno").Value & ";"
            Tab4List.Items.Add(MydataRow)

            ' MoveNext walks the rows until EOF. Without it the loop would repeat the first row
            ' forever.
            RsTemp1.MoveNext()

        End While
    End Sub



    ''' <summary>
    ''' Clearing the flag on focus means the next Validated does nothing unless Enter is pressed
    ''' while in this field.
    ''' </summary>
    Private Sub txtTab5Date_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab5Date.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab5Date_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab5Date.Text_KeyDown
        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    Private Sub txtTab5Date_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab5Date.Validated
        If tmpCheckValidate = False Then Exit Sub

        Dim RsTemp As ADODB.Recordset
        Dim RsTemp1 As ADODB.Recordset


        RsTemp1 = New ADODB.Recordset
        RsTemp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsTemp = New ADODB.Recordset
        RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The date alone filters tab five, so every Type 5 row on that date is listed, whatever
        ' its worker or process.
        RsTemp1 = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & "  and Type =5 ", 0)
        txtTab5Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab5List.Items.Clear()
        Tab5List.Refresh()
        Dim TmpStrFOrTag(10) As String
        While Not RsTemp1.EOF
            TmpStrFOrTag(0) = ""
            TmpStrFOrTag(1) = ""
            TmpStrFOrTag(2) = ""
            TmpStrFOrTag(3) = ""
            TmpStrFOrTag(4) = ""
            TmpStrFOrTag(5) = ""
            TmpStrFOrTag(6) = ""
            TmpStrFOrTag(7) = ""
            TmpStrFOrTag(8) = ""
            TmpStrFOrTag(9) = ""
            'Fix all columns of that row

            TmpStrFOrTag(0) = Format(RsTemp1("Dated").Value, "dd-MM-yyyy")
            ' Tab five puts the WorkerCode name in column 1 where tab four has ItemCode, and slot
            ' 4 stays blank.
            TmpStrFOrTag(1) = C_MS.MasterCode2Name(RsTemp1("WorkerCode").Value)
            TmpStrFOrTag(2) = C_MS.MasterCode2Name(RsTemp1("ProcessCode").Value)
            TmpStrFOrTag(3) = KPCurrencyFormat(RsTemp1("Price").Value, 2)
            ' As on tab four, the price box ends with the last row's price, or zero when nothing
            ' matched.
            txtTab5Price.TextBox1.Text = KPCurrencyFormat(RsTemp1("Price").Value, 2)


            'Loading into list
            Dim MydataRow As New ListViewItem(TmpStrFOrTag)
            ' The Tag uses the same "Srno;" format that TabList_KeyDown needs to find the row to
            ' delete.
            MydataRow.Tag = RsTemp1("Srno").Value & ";"
            Tab5List.Items.Add(MydataRow)

            RsTemp1.MoveNext()

        End While
    End Sub

    Private Sub txtTab5Worker_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab5Worker.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab5Worker_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab5Worker.Text_KeyDown
        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    ''' <summary>
    ''' This narrows tab five to the date and the typed worker, still across all processes.
    ''' </summary>
    Private Sub txtTab5Worker_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab5Worker.Validated
        If tmpCheckValidate = False Then Exit Sub

        Dim RsTemp As ADODB.Recordset
        Dim RsTemp1 As ADODB.Recordset

        Dim SQuery As String

        RsTemp1 = New ADODB.Recordset
        RsTemp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsTemp = New ADODB.Recordset
        RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        SQuery = "SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False))
        ' The worker name is looked up with argument 210, while tab six's worker group uses 209.
        SQuery = SQuery & " and WorkerCode = " & C_MS.MasterName2Code(txtTab5Worker.TextBox1.Text, 210, 0)
        SQuery = SQuery & "  and Type =5 "
        RsTemp1 = C_EQ.RunSqlQueryReturn(SQuery, 0)
        txtTab5Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab5List.Items.Clear()
        Tab5List.Refresh()
        Dim TmpStrFOrTag(10) As String
        While Not RsTemp1.EOF
            TmpStrFOrTag(0) = ""
            TmpStrFOrTag(1) = ""
            TmpStrFOrTag(2) = ""
            TmpStrFOrTag(3) = ""
            TmpStrFOrTag(4) = ""
            TmpStrFOrTag(5) = ""
            TmpStrFOrTag(6) = ""
            TmpStrFOrTag(7) = ""
            TmpStrFOrTag(8) = ""
            TmpStrFOrTag(9) = ""
            'Fix all columns of that row

            TmpStrFOrTag(0) = Format(RsTemp1("Dated").Value, "dd-MM-yyyy")
            TmpStrFOrTag(1) = C_MS.MasterCode2Name(RsTemp1("WorkerCode").Value)
            TmpStrFOrTag(2) = C_MS.MasterCode2Name(RsTemp1("ProcessCode").Value)
            TmpStrFOrTag(3) = KPCurrencyFormat(RsTemp1("Price").Value, 2)
            txtTab5Price.TextBox1.Text = KPCurrencyFormat(RsTemp1("Price").Value, 2)


            'Loading into list
            Dim MydataRow As New ListViewItem(TmpStrFOrTag)
            MydataRow.Tag = RsTemp1("Srno").Value & ";"
            Tab5List.Items.Add(MydataRow)

            RsTemp1.MoveNext()

        End While
    End Sub

    Private Sub txtTab5Process_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab5Process.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab5Process_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab5Process.Text_KeyDown
        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    ''' <summary>
    ''' This is the narrowest tab five search. Both the worker and the process text are read, so a
    ''' process search only returns rows for the worker currently typed.
    ''' </summary>
    Private Sub txtTab5Process_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab5Process.Validated
        If tmpCheckValidate = False Then Exit Sub

        Dim RsTemp As ADODB.Recordset
        Dim RsTemp1 As ADODB.Recordset

        Dim SQuery As String

        RsTemp1 = New ADODB.Recordset
        RsTemp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsTemp = New ADODB.Recordset
        RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        SQuery = "SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False))
        SQuery = SQuery & " and WorkerCode = " & C_MS.MasterName2Code(txtTab5Worker.TextBox1.Text, 210, 0)
        SQuery = SQuery & " and ProcessCode = " & C_MS.MasterName2Code(txtTab5Process.TextBox1.Text, 206, 0)
        SQuery = SQuery & "  and Type =5 "
        RsTemp1 = C_EQ.RunSqlQueryReturn(SQuery, 0)
        txtTab5Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab5List.Items.Clear()
        Tab5List.Refresh()
        Dim TmpStrFOrTag(10) As String
        While Not RsTemp1.EOF
            TmpStrFOrTag(0) = ""
            TmpStrFOrTag(1) = ""
            TmpStrFOrTag(2) = ""
            TmpStrFOrTag(3) = ""
            TmpStrFOrTag(4) = ""
            TmpStrFOrTag(5) = ""
            TmpStrFOrTag(6) = ""
            TmpStrFOrTag(7) = ""
            TmpStrFOrTag(8) = ""
            TmpStrFOrTag(9) = ""
            'Fix all columns of that row

            TmpStrFOrTag(0) = Format(RsTemp1("Dated").Value, "dd-MM-yyyy")
            TmpStrFOrTag(1) = C_MS.MasterCode2Name(RsTemp1("WorkerCode").Value)
            TmpStrFOrTag(2) = C_MS.MasterCode2Name(RsTemp1("ProcessCode").Value)
            TmpStrFOrTag(3) = KPCurrencyFormat(RsTemp1("Price").Value, 2)
            txtTab5Price.TextBox1.Text = KPCurrencyFormat(RsTemp1("Price").Value, 2)


            'Loading into list
            Dim MydataRow As New ListViewItem(TmpStrFOrTag)
            MydataRow.Tag = RsTemp1("Srno").Value & ";"
            Tab5List.Items.Add(MydataRow)

            RsTemp1.MoveNext()

        End While
    End Sub

    Private Sub txtTab6Date_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab6Date.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab6Date_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab6Date.Text_KeyDown
        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    ''' <summary>
    ''' Tab six repeats tab five's pattern with Type = 6.
    ''' </summary>
    Private Sub txtTab6Date_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab6Date.Validated
        If tmpCheckValidate = False Then Exit Sub

        Dim RsTemp As ADODB.Recordset
        Dim RsTemp1 As ADODB.Recordset


        RsTemp1 = New ADODB.Recordset
        RsTemp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsTemp = New ADODB.Recordset
        RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' With the date alone, every Type 6 row for that day is listed.
        RsTemp1 = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & "  and Type =6 ", 0)
        txtTab6Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab6List.Items.Clear()
        Tab6List.Refresh()
        Dim TmpStrFOrTag(10) As String
        While Not RsTemp1.EOF
            TmpStrFOrTag(0) = ""
            TmpStrFOrTag(1) = ""
            TmpStrFOrTag(2) = ""
            TmpStrFOrTag(3) = ""
            TmpStrFOrTag(4) = ""
            TmpStrFOrTag(5) = ""
            TmpStrFOrTag(6) = ""
            TmpStrFOrTag(7) = ""
            TmpStrFOrTag(8) = ""
            TmpStrFOrTag(9) = ""
            'Fix all columns of that row

            TmpStrFOrTag(0) = Format(RsTemp1("Dated").Value, "dd-MM-yyyy")
            TmpStrFOrTag(1) = C_MS.MasterCode2Name(RsTemp1("WorkerCode").Value)
            TmpStrFOrTag(2) = C_MS.MasterCode2Name(RsTemp1("ProcessCode").Value)
            TmpStrFOrTag(3) = KPCurrencyFormat(RsTemp1("Price").Value, 2)
            txtTab6Price.TextBox1.Text = KPCurrencyFormat(RsTemp1("Price").Value, 2)


            'Loading into list
            Dim MydataRow As New ListViewItem(TmpStrFOrTag)
            MydataRow.Tag = RsTemp1("Srno").Value & ";"
            Tab6List.Items.Add(MydataRow)

            RsTemp1.MoveNext()

        End While
    End Sub

    Private Sub txtTab6WorkerGrp_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab6WorkerGrp.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab6WorkerGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab6WorkerGrp.Text_KeyDown
        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    ''' <summary>
    ''' The worker-group box is matched against the WorkerCode column, unlike tab four, which
    ''' matches ItemCode.
    ''' </summary>
    Private Sub txtTab6WorkerGrp_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab6WorkerGrp.Validated
        If tmpCheckValidate = False Then Exit Sub

        Dim RsTemp As ADODB.Recordset
        Dim RsTemp1 As ADODB.Recordset

        Dim SQuery As String

        RsTemp1 = New ADODB.Recordset
        RsTemp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsTemp = New ADODB.Recordset
        RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        SQuery = "SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False))
        ' This lookup uses argument 209, not the 210 that tab five's worker field uses.
        SQuery = SQuery & " and WorkerCode = " & C_MS.MasterName2Code(txtTab6WorkerGrp.TextBox1.Text, 209, 0)
        SQuery = SQuery & "  and Type =6 "
        RsTemp1 = C_EQ.RunSqlQueryReturn(SQuery, 0)
        txtTab6Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab6List.Items.Clear()
        Tab6List.Refresh()
        Dim TmpStrFOrTag(10) As String
        While Not RsTemp1.EOF
            TmpStrFOrTag(0) = ""
            TmpStrFOrTag(1) = ""
            TmpStrFOrTag(2) = ""
            TmpStrFOrTag(3) = ""
            TmpStrFOrTag(4) = ""
            TmpStrFOrTag(5) = ""
            TmpStrFOrTag(6) = ""
            TmpStrFOrTag(7) = ""
            TmpStrFOrTag(8) = ""
            TmpStrFOrTag(9) = ""
            'Fix all columns of that row

            TmpStrFOrTag(0) = Format(RsTemp1("Dated").Value, "dd-MM-yyyy")
            TmpStrFOrTag(1) = C_MS.MasterCode2Name(RsTemp1("WorkerCode").Value)
            TmpStrFOrTag(2) = C_MS.MasterCode2Name(RsTemp1("ProcessCode").Value)
            TmpStrFOrTag(3) = KPCurrencyFormat(RsTemp1("Price").Value, 2)
            txtTab6Price.TextBox1.Text = KPCurrencyFormat(RsTemp1("Price").Value, 2)


            'Loading into list
            Dim MydataRow As New ListViewItem(TmpStrFOrTag)
            MydataRow.Tag = RsTemp1("Srno").Value & ";"
            Tab6List.Items.Add(MydataRow)

            RsTemp1.MoveNext()

        End While
    End Sub

    Private Sub txtTab6Process_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab6Process.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab6Process_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab6Process.Text_KeyDown
        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    ''' <summary>
    ''' The date, worker group and process are combined, so a process search on tab six only returns
    ''' rows for the group currently typed.
    ''' </summary>
    Private Sub txtTab6Process_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab6Process.Validated
        If tmpCheckValidate = False Then Exit Sub

        Dim RsTemp As ADODB.Recordset
        Dim RsTemp1 As ADODB.Recordset

        Dim SQuery As String

        RsTemp1 = New ADODB.Recordset
        RsTemp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsTemp = New ADODB.Recordset
        RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        SQuery = "SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False))
        SQuery = SQuery & " and WorkerCode = " & C_MS.MasterName2Code(txtTab6WorkerGrp.TextBox1.Text, 209, 0)
        SQuery = SQuery & " and ProcessCode = " & C_MS.MasterName2Code(txtTab6Process.TextBox1.Text, 206, 0)
        SQuery = SQuery & "  and Type =6 "
        RsTemp1 = C_EQ.RunSqlQueryReturn(SQuery, 0)
        txtTab6Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab6List.Items.Clear()
        Tab6List.Refresh()
        Dim TmpStrFOrTag(10) As String
        While Not RsTemp1.EOF
            TmpStrFOrTag(0) = ""
            TmpStrFOrTag(1) = ""
            TmpStrFOrTag(2) = ""
            TmpStrFOrTag(3) = ""
            TmpStrFOrTag(4) = ""
            TmpStrFOrTag(5) = ""
            TmpStrFOrTag(6) = ""
            TmpStrFOrTag(7) = ""
            TmpStrFOrTag(8) = ""
            TmpStrFOrTag(9) = ""
            'Fix all columns of that row

            TmpStrFOrTag(0) = Format(RsTemp1("Dated").Value, "dd-MM-yyyy")
            TmpStrFOrTag(1) = C_MS.MasterCode2Name(RsTemp1("WorkerCode").Value)
            TmpStrFOrTag(2) = C_MS.MasterCode2Name(RsTemp1("ProcessCode").Value)
            TmpStrFOrTag(3) = KPCurrencyFormat(RsTemp1("Price").Value, 2)
            txtTab6Price.TextBox1.Text = KPCurrencyFormat(RsTemp1("Price").Value, 2)


            'Loading into list
            Dim MydataRow As New ListViewItem(TmpStrFOrTag)
            MydataRow.Tag = RsTemp1("Srno").Value & ";"
            Tab6List.Items.Add(MydataRow)

            RsTemp1.MoveNext()

        End While
    End Sub

    ''' <summary>
    ''' Returns the next serial for a Type: the highest Srno among that Type's rows plus one, or 1
    ''' when there are none. Numbering is kept per Type, so two tabs can hold the same Srno. That is
    ''' why deletes filter on both Srno and Type.
    ''' </summary>
    Function MaxCode(ByVal Type As Integer) As Long
        Dim RsTemp As ADODB.Recordset
        Dim SQuery As String
        MaxCode = 1
        SQuery = "Select Max(Srno) from LabourChargesStracture where Type= " & Type & ""
        RsTemp = New ADODB.Recordset
        RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsTemp = C_EQ.RunSqlQueryReturn(SQuery, 0)
        ' MAX over no rows still returns one row holding NULL. The IsDBNull branch therefore keeps
        ' the result at 1 for an empty Type, while Srnos 3 and 7 give 8.
        If RsTemp.RecordCount > 0 Then
            If IsDBNull(RsTemp.Fields(0).Value) Then
            Else
                MaxCode = RsTemp.Fields(0).Value + 1
            End If
        End If
    End Function

    ''' <summary>
    ''' Deletes one rate and rebuilds only that Type's list. A Type outside 1 to 6 still deletes
    ''' matching rows but refreshes no list.
    ''' </summary>
    Private Sub DeleteData(ByVal Srno As Long, ByVal Type As Integer)
        C_EQ.RunSqlQueryExecute("delete from LabourChargesStracture where Srno = " & Srno & " and  Type = " & Type & "", 0, 0, "")
        If Type = 1 Then
            List1Load()
        End If
        If Type = 2 Then
            List2Load()
        End If
        If Type = 3 Then
            List3Load()
        End If
        If Type = 4 Then
            List4Load()
        End If
        If Type = 5 Then
            List5Load()
        End If
        If Type = 6 Then
            List6Load()
        End If
    End Sub

    ''' <summary>
    ''' Delete on a tab's list removes the selected rate after a prompt. The item Tag holds
    ''' "Srno;" and TabNList lists Type N.
    ''' </summary>
    Private Sub TabList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Tab1List.KeyDown, Tab2List.KeyDown, Tab3List.KeyDown, Tab4List.KeyDown, Tab5List.KeyDown, Tab6List.KeyDown
        ' One handler serves all six lists, and sender tells which list got the key.
        Dim Lst As ListView = CType(sender, ListView)
        ' Only the Delete key with a selection goes on. Other keys are left to the list.
        If e.KeyCode <> Keys.Delete OrElse Lst.SelectedItems.Count = 0 Then Exit Sub
        ' This is reset before the dialog so that an answer left from an earlier prompt cannot
        ' confirm this delete. Only a value of 1 goes on.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Delete"
        frmMsgYesNo.lblMsg.Text = "Do you want to delete selected entry ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick <> 1 Then Exit Sub
        ' The Type comes from the list's name: Mid("Tab5List", 4, 1) is "5", so list TabN deletes
        ' Type N, matching MaxCode and the load methods. Only the first selected item is removed,
        ' and Val turns the split part "12" of Tag "12;" into 12.
        DeleteData(Val(Split(Lst.SelectedItems(0).Tag, ";")(0)), Val(Mid(Lst.Name, 4, 1)))
    End Sub

End Class
