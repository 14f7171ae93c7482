' Lets the user set labour charges (rows marked Type 2 in LabourChargesStracture) for a date,
' worker, item group and process, and shows the stored rows in Tab2List. The worker, item group
' and date boxes share the form-level tmpCheckValidate flag: GotFocus clears it, Enter sets it,
' and each Validated handler reloads data only when it is set, so leaving a box without pressing
' Enter triggers no query. The down button saves the price by updating the matching row or
' inserting a new one, then reloads the list for that date, worker and process. F3/Alt+C and
' Alt+M/Ctrl+M on the worker and item group boxes open their master forms and copy the name those
' forms leave in Master_F3 or Master_AltM back into the box.
Partial Public Class FrmConfigLabourCharges
    Inherits System.Windows.Forms.Form

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTab2Down.Click
        Dim tmp1() As String
        Dim lstFA As ListViewItem
        Dim rsTmp As ADODB.Recordset
        Dim lSRNO As Long
        Dim sSql As String

        ' Only the price is checked here; CDbl in the update and insert depends on this check to
        ' avoid a conversion error.
        If Not IsNumeric(txtTab2Price.TextBox1.Text) Then
            MsgBox("Enter a numeric price.")
            txtTab2Price.Focus()
            Exit Sub
        End If
        ' The label is set from the box texts before the write runs, so it shows these names even
        ' if the save below fails.
        lblLastSave2.Text = "Last Save (Worker : " & txtTab2Worker.TextBox1.Text & "  Item Group : " & txtTab2ItemGrp.TextBox1.Text & " Process : " & txtTab2Process.TextBox1.Text & " )"
        lblLastSave2.Visible = True
        sSql = ""


        rsTmp = New ADODB.Recordset
        rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Existence check on all four keys plus Type 2. Every filter and stored value is built by
        ' concatenating converted values into the SQL text, and each name box always goes through
        ' MasterName2Code with its own fixed second argument.
        rsTmp = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab2Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab2ItemGrp.TextBox1.Text, 5) & "  and WorkerCode = " & C_MS.MasterName2Code(txtTab2Worker.TextBox1.Text, 210) & " and ProcessCode = " & C_MS.MasterName2Code(txtTab2Process.TextBox1.Text, 206) & " and Type =2 ", 0)


        ' MaxCode(2) is fetched on both paths but only the insert uses it, as the new Srno.
        lSRNO = MaxCode(2)
        ' One or more matching rows means update; the update's where clause is the same as the
        ' check, so every matching row gets the new price and ApplyOn, and the key columns are
        ' rewritten with the values they already hold.
        If rsTmp.RecordCount > 0 Then
            sSql = "Update  LabourChargesStracture set "
            sSql = sSql & "[Type] = 2"
            sSql = sSql & ",[WorkerCode] = " & C_MS.MasterName2Code(txtTab2Worker.TextBox1.Text, 210) & " "
            sSql = sSql & ",[ItemCode] = " & C_MS.MasterName2Code(txtTab2ItemGrp.TextBox1.Text, 5) & " "
            sSql = sSql & ",[ProcessCode] = " & C_MS.MasterName2Code(txtTab2Process.TextBox1.Text, 206) & " "
            sSql = sSql & ",[Dated] = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab2Date.TextBox1.Text, False)) & " "
            sSql = sSql & ",[Price] = " & CDbl(txtTab2Price.TextBox1.Text) & " "
            ' Single quotes are doubled so the text stays inside the SQL literal, e.g. O'Brien
            ' becomes 'O''Brien'.
            sSql = sSql & ",[ApplyOn] = '" & Replace(txtTab2ApplicableOn.TextBox1.Text, "'", "''") & "'"
            sSql = sSql & " where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab2Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab2ItemGrp.TextBox1.Text, 5) & "  and WorkerCode = " & C_MS.MasterName2Code(txtTab2Worker.TextBox1.Text, 210) & " and ProcessCode = " & C_MS.MasterName2Code(txtTab2Process.TextBox1.Text, 206) & " and Type =2  "

            C_EQ.RunSqlQueryExecute(sSql, 0, 0, "")
        Else
            ' New row: Srno from MaxCode(2), Type fixed at 2, then the same converted codes, date,
            ' price and escaped ApplyOn that the update uses.
            sSql = "Insert into LabourChargesStracture "
            sSql = sSql & " ([Srno],[Type],[WorkerCode],[ItemCode],[ProcessCode],[Dated],[Price],[ApplyOn]) "
            sSql = sSql & " values ("
            sSql = sSql & lSRNO & ",2,"
            sSql = sSql & C_MS.MasterName2Code(txtTab2Worker.TextBox1.Text, 210) & ","
            sSql = sSql & C_MS.MasterName2Code(txtTab2ItemGrp.TextBox1.Text, 5) & ","
            sSql = sSql & C_MS.MasterName2Code(txtTab2Process.TextBox1.Text, 206) & ","
            sSql = sSql & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab2Date.TextBox1.Text, False)) & ","
            sSql = sSql & CDbl(txtTab2Price.TextBox1.Text) & ","
            sSql = sSql & "'" & Replace(txtTab2ApplicableOn.TextBox1.Text, "'", "''") & "'"

            sSql = sSql & ")"

            C_EQ.RunSqlQueryExecute(sSql, 0, 0, "")
        End If
        rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The reload leaves out ItemCode, so the list shows every item group's rate for this date,
        ' worker and process, not just the row just saved.
        rsTmp = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab2Date.TextBox1.Text, False)) & " and WorkerCode=" & C_MS.MasterName2Code(txtTab2Worker.TextBox1.Text, 210) & " and ProcessCode=" & C_MS.MasterName2Code(txtTab2Process.TextBox1.Text, 206) & "  and Type =2 ", 0)

        txtTab2Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab2List.Items.Clear()

        Tab2List.Refresh()
        ' ReDim gives 11 elements (0 to 10); the loop blanks 0 to 9 and fills only 0 to 5, so each
        ' ListViewItem still gets 11 texts, with the unused columns empty.
        ReDim tmp1(10)
        Do While rsTmp.EOF = False
            tmp1(0) = ""
            tmp1(1) = ""
            tmp1(2) = ""
            tmp1(3) = ""
            tmp1(4) = ""
            tmp1(5) = ""
            tmp1(6) = ""
            tmp1(7) = ""
            tmp1(8) = ""
            tmp1(9) = ""

            tmp1(0) = Format(rsTmp.Fields("Dated").Value, "dd-MM-yyyy")
            tmp1(1) = C_MS.MasterCode2Name(rsTmp.Fields("WorkerCode").Value)
            tmp1(2) = C_MS.MasterCode2Name(rsTmp.Fields("ItemCode").Value)
            tmp1(3) = C_MS.MasterCode2Name(rsTmp.Fields("ProcessCode").Value)
            tmp1(4) = KPCurrencyFormat(rsTmp.Fields("Price").Value, 2)
            txtTab2Price.TextBox1.Text = KPCurrencyFormat(rsTmp.Fields("Price").Value, 2)
            tmp1(5) = rsTmp.Fields("ApplyOn").Value
            lstFA = New ListViewItem(tmp1)
            ' The tag is Srno followed by ';', so code that reads the tag has to strip or split on
            ' the semicolon to get the row number.
            lstFA.Tag = rsTmp.Fields("Srno").Value & ";"
            Tab2List.Items.Add(lstFA)

            rsTmp.MoveNext()
        Loop
        ' Clearing the item group and price while focus returns to the process box keeps the
        ' worker and date, so the next item group for the same worker can be entered straight
        ' away.
        txtTab2ItemGrp.TextBox1.Text = ""
        txtTab2Price.TextBox1.Text = "0.00"
        txtTab2Process.Focus()
        ' Lets pending window messages, such as the focus change and list repaint, run before the
        ' handler returns.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub txtTab2Party_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2Worker.Text_GotFocus
        ' Entering the box clears the flag, so the Validated handler runs only if Enter is pressed
        ' while the box has focus.
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab2Party_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab2Worker.Text_KeyDown
        Dim lMasterCode As Long

        If e.KeyCode = Windows.Forms.Keys.Enter Then tmpCheckValidate = True


        ' F3 or Alt+C opens the worker master in add mode when the Worker_Add right allows it;
        ' without that right the handler exits at once.
        If (e.KeyCode = Windows.Forms.Keys.F3) Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Worker_Add = False Then Exit Sub

            frmWorker.Master_F3New = True
            ' Master_F3 is cleared before the dialog, so after it closes a non-empty value means a
            ' worker name was returned and an empty one means nothing changes.
            Master_F3 = ""
            frmWorker.KpBackScreen1.lblTitle.Text = "Worker  Master - Add"
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The returned name replaces the lookup list as its only, selected entry and is copied
            ' into the text box; Master_F3 is then cleared so later handlers don't pick it up
            ' again.
            txtTab2Worker.ListBox1.Items.Clear()
            txtTab2Worker.ListBox1.Items.Add(Master_F3)
            txtTab2Worker.ListBox1.SelectedIndex = 0

            txtTab2Worker.TextBox1.Text = Master_F3
            Master_F3 = ""

        End If
        ' Alt+M or Ctrl+M opens the worker master in modify mode for the worker now in the box, if
        ' the Worker_Modify right allows it.
        If (e.Alt And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control And e.KeyCode = Windows.Forms.Keys.M) Then
            If ConfUserControl.MasterDetails.Worker_Modify = False Then Exit Sub

            frmWorker.KpBackScreen1.lblTitle.Text = "Modify Worker Master"
            frmWorker.ModMasterCode = C_MS.MasterName2Code(txtTab2Worker.TextBox1.Text, 210, lMasterCode)
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            ' A non-empty Master_AltM after the dialog closes is used as the worker's new name and
            ' is then cleared.
            If Master_AltM = "" Then Exit Sub
            txtTab2Worker.ListBox1.Items.Clear()
            txtTab2Worker.ListBox1.Items.Add(Master_AltM)
            txtTab2Worker.ListBox1.SelectedIndex = 0
            txtTab2Worker.TextBox1.Text = Master_AltM
            Master_AltM = ""


        End If

    End Sub

    Private Sub txtTab2Party_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2Worker.Validated
        Dim tmp1() As String
        Dim lstFA As ListViewItem
        Dim rsTmp As ADODB.Recordset
        Dim rsTmp2 As ADODB.Recordset

        ' Runs only after Enter was pressed in the worker box; leaving it any other way keeps the
        ' current list.
        If tmpCheckValidate = False Then Exit Sub
        rsTmp = New ADODB.Recordset
        rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        rsTmp2 = New ADODB.Recordset
        rsTmp2.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Same filter as the reload after a save (date, worker, process, Type 2, any item group).
        ' With an empty result the list stays empty and the price shows 0.00.
        rsTmp = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab2Date.TextBox1.Text, False)) & " and WorkerCode=" & C_MS.MasterName2Code(txtTab2Worker.TextBox1.Text, 210) & " and ProcessCode=" & C_MS.MasterName2Code(txtTab2Process.TextBox1.Text, 206) & "   and Type =2 ", 0)

        txtTab2Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab2List.Items.Clear()

        Tab2List.Refresh()
        ReDim tmp1(10)
        Do While rsTmp.EOF = False
            tmp1(0) = ""
            tmp1(1) = ""
            tmp1(2) = ""
            tmp1(3) = ""
            tmp1(4) = ""
            tmp1(5) = ""
            tmp1(6) = ""
            tmp1(7) = ""
            tmp1(8) = ""
            tmp1(9) = ""

            tmp1(0) = Format(rsTmp.Fields("Dated").Value, "dd-MM-yyyy")
            tmp1(1) = C_MS.MasterCode2Name(rsTmp.Fields("WorkerCode").Value)
            tmp1(2) = C_MS.MasterCode2Name(rsTmp.Fields("ItemCode").Value)
            tmp1(3) = C_MS.MasterCode2Name(rsTmp.Fields("ProcessCode").Value)
            tmp1(4) = KPCurrencyFormat(rsTmp.Fields("Price").Value, 2)
            ' As in the save handler, the price box ends up with the last row's price; here
            ' nothing resets it, so it stays visible after the loop.
            txtTab2Price.TextBox1.Text = KPCurrencyFormat(rsTmp.Fields("Price").Value, 2)
            tmp1(5) = rsTmp.Fields("ApplyOn").Value
            lstFA = New ListViewItem(tmp1)
            lstFA.Tag = rsTmp.Fields("Srno").Value & ";"
            Tab2List.Items.Add(lstFA)

            rsTmp.MoveNext()
        Loop
    End Sub


    Private Sub txtTab2Date_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2Date.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab2Date_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab2Date.Text_KeyDown

        ' Enter arms the date box's Validated handler, as in the worker box.
        If e.KeyCode = Windows.Forms.Keys.Enter Then tmpCheckValidate = True

    End Sub

    Private Sub txtTab2Date_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2Date.Validated
        Dim tmp1() As String
        Dim lstFA As ListViewItem
        Dim rsTmp As ADODB.Recordset
        Dim rsTmp2 As ADODB.Recordset

        If tmpCheckValidate = False Then Exit Sub
        rsTmp = New ADODB.Recordset
        rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        rsTmp2 = New ADODB.Recordset
        rsTmp2.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Filters on date and Type 2 alone, so every worker's and process's Type 2 rows for that
        ' date are listed.
        rsTmp = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab2Date.TextBox1.Text, False)) & "  and Type =2 ", 0)

        txtTab2Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab2List.Items.Clear()

        Tab2List.Refresh()
        ReDim tmp1(10)
        Do While rsTmp.EOF = False
            tmp1(0) = ""
            tmp1(1) = ""
            tmp1(2) = ""
            tmp1(3) = ""
            tmp1(4) = ""
            tmp1(5) = ""
            tmp1(6) = ""
            tmp1(7) = ""
            tmp1(8) = ""
            tmp1(9) = ""

            tmp1(0) = Format(rsTmp.Fields("Dated").Value, "dd-MM-yyyy")
            tmp1(1) = C_MS.MasterCode2Name(rsTmp.Fields("WorkerCode").Value)
            tmp1(2) = C_MS.MasterCode2Name(rsTmp.Fields("ItemCode").Value)
            tmp1(3) = C_MS.MasterCode2Name(rsTmp.Fields("ProcessCode").Value)
            tmp1(4) = KPCurrencyFormat(rsTmp.Fields("Price").Value, 2)
            ' If rows came back, the price box is left with the last listed row's price.
            txtTab2Price.TextBox1.Text = KPCurrencyFormat(rsTmp.Fields("Price").Value, 2)
            tmp1(5) = rsTmp.Fields("ApplyOn").Value
            lstFA = New ListViewItem(tmp1)
            lstFA.Tag = rsTmp.Fields("Srno").Value & ";"
            Tab2List.Items.Add(lstFA)

            rsTmp.MoveNext()
        Loop
    End Sub

    Private Sub txtTab2ItemGrp_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2ItemGrp.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab2ItemGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab2ItemGrp.Text_KeyDown
        Dim lMasterCode As Long

        ' Enter arms the item group Validated handler; the F3 and modify keys below work the same
        ' way as in the worker box.
        If e.KeyCode = Windows.Forms.Keys.Enter Then tmpCheckValidate = True


        If (e.KeyCode = Windows.Forms.Keys.F3) Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.ItemGroup_Add = False Then Exit Sub

            frmItmGrp.Master_F3New = True
            Master_F3 = ""
            ' Category and HSN code are cleared with Master_F3 before the item group dialog; this
            ' handler uses only Master_F3 afterwards.
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            frmItmGrp.ShowDialog(Me)
            frmItmGrp.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtTab2ItemGrp.ListBox1.Items.Clear()
            txtTab2ItemGrp.ListBox1.Items.Add(Master_F3)
            txtTab2ItemGrp.ListBox1.SelectedIndex = 0

            txtTab2ItemGrp.TextBox1.Text = Master_F3
            Master_F3 = ""

        End If
        If (e.Alt And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control And e.KeyCode = Windows.Forms.Keys.M) Then
            ' Modify mode needs the ItemGroup_Modify right and takes the group named in the box.
            If ConfUserControl.MasterDetails.ItemGroup_Modify = False Then Exit Sub

            frmItmGrp.KpBackScreen1.lblTitle.Text = "Modify Item Group Master"
            frmItmGrp.ModMasterCode = C_MS.MasterName2Code(txtTab2ItemGrp.TextBox1.Text, 5, lMasterCode)
            frmItmGrp.ShowDialog(Me)
            frmItmGrp.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtTab2ItemGrp.ListBox1.Items.Clear()
            txtTab2ItemGrp.ListBox1.Items.Add(Master_AltM)
            txtTab2ItemGrp.ListBox1.SelectedIndex = 0
            txtTab2ItemGrp.TextBox1.Text = Master_AltM
            Master_AltM = ""


        End If
    End Sub

    Private Sub txtTab2ItemGrp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2ItemGrp.Validated
        Dim rsTmp As ADODB.Recordset
        Dim rsTmp2 As ADODB.Recordset

        ' Only runs when Enter was pressed in the item group box.
        If tmpCheckValidate = False Then Exit Sub
        rsTmp = New ADODB.Recordset
        rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        rsTmp2 = New ADODB.Recordset
        rsTmp2.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Matches all four keys plus Type 2, the same filter the save handler uses to choose
        ' between update and insert, so the price shown is the one a save would overwrite.
        rsTmp = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab2Date.TextBox1.Text, False)) & " and WorkerCode=" & C_MS.MasterName2Code(txtTab2Worker.TextBox1.Text, 210) & " and ItemCode=" & C_MS.MasterName2Code(txtTab2ItemGrp.TextBox1.Text, 5) & " and ProcessCode=" & C_MS.MasterName2Code(txtTab2Process.TextBox1.Text, 206) & "   and Type =2 ", 0)

        txtTab2Price.TextBox1.Text = KPCurrencyFormat(0, 2)



        ' Only the price box changes; the list is left as it is. With several matches the last one
        ' wins, and with none the box keeps 0.00.
        Do While rsTmp.EOF = False


            txtTab2Price.TextBox1.Text = KPCurrencyFormat(rsTmp.Fields("Price").Value, 2)

            rsTmp.MoveNext()
        Loop
    End Sub


End Class
