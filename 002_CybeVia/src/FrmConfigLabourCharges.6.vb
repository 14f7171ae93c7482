' Two button handlers each save one labour charge row into LabourChargesStracture and then reload
' matching rows into a list view. Each handler checks the price and looks for a row with the same
' date, process and either item group (Type 4) or worker (Type 5). If such a row exists it is
' updated; otherwise a new row is inserted, numbered by MaxCode. Typed names become codes through
' C_MS.MasterName2Code, and the date goes through SetDateString_2_DateDDMM and getLongDate. After
' the write the list is rebuilt and the item group or worker box is cleared for the next entry.
Imports ADODB
Partial Public Class FrmConfigLabourCharges
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the Type 4 charge for the date, item group and process in the tab 4 boxes, then lists
    ''' the Type 4 rows for that date and process.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTab4Down.Click
        Dim oitem As ListViewItem
        Dim oRs As ADODB.Recordset
        Dim oStr(10) As String
        Dim strSql As String
        Dim lMaxID As Long

        ' Checked first because CDbl on the price text later would throw on non-numeric input; on
        ' failure nothing is written and the label is left unchanged.
        If Not IsNumeric(txtTab4Price.TextBox1.Text) Then
            MsgBox("Enter a numeric price.")
            txtTab4Price.Focus()
            Exit Sub
        End If
        ' Built from the box text before the boxes are cleared at the end, so it keeps naming the
        ' pair just saved.
        Label38.Text = "Last Save (Item Group : " + txtTab4ItemGrp.TextBox1.Text + " Process : " + txtTab4Process.TextBox1.Text + " )"
        Label38.Visible = True
        strSql = ""

        oRs = New ADODB.Recordset
        oRs.CursorLocation = CursorLocationEnum.adUseClient

        ' Looks up the key of date, item group code, process code and Type 4; any match turns the
        ' save into an update instead of an insert.
        oRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab4ItemGrp.TextBox1.Text, 5, 0) & "   and ProcessCode = " & C_MS.MasterName2Code(txtTab4Process.TextBox1.Text, 206, 0) & " and Type =4 ", 0)
        ' Fetched before the branch, but its value becomes Srno only in the insert.
        lMaxID = MaxCode(4)
        If oRs.RecordCount > 0 Then
            ' The key columns are rewritten with the same values the where clause filters on, so
            ' only Price and ApplyOn change; doubling apostrophes in ApplyOn keeps a quote in the
            ' text from closing the SQL literal.
            strSql = "Update  LabourChargesStracture set "
            strSql = strSql + "[Type] = 4"
            strSql = strSql + ",[ItemCode] = " & C_MS.MasterName2Code(txtTab4ItemGrp.TextBox1.Text, 5, 0) & " "
            strSql = strSql + ",[ProcessCode] = " & C_MS.MasterName2Code(txtTab4Process.TextBox1.Text, 206, 0) & " "
            strSql = strSql + ",[Dated] = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)) & " "
            strSql = strSql + ",[Price] = " & CDbl(txtTab4Price.TextBox1.Text) & " "
            strSql = strSql + ",[ApplyOn] = '" & Replace(txtTab4ApplicableOn.TextBox1.Text, "'", "''") & "'"
            strSql = strSql + " where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab4ItemGrp.TextBox1.Text, 5, 0) & "  and ProcessCode = " & C_MS.MasterName2Code(txtTab4Process.TextBox1.Text, 206, 0) & " and Type =4  "

            C_EQ.RunSqlQueryExecute(strSql, 0, 0, "")
        Else
            ' Example: with item group code 12, process code 40 and price "150", the values part
            ' reads (Srno,4,12,40,date,150,'text').
            strSql = "Insert into LabourChargesStracture  ([Srno],[Type],[ItemCode],[ProcessCode],[Dated],[Price],[ApplyOn]) "
            strSql = strSql + " values ("
            strSql = strSql & lMaxID & ",4,"
            strSql = strSql & C_MS.MasterName2Code(txtTab4ItemGrp.TextBox1.Text, 5, 0) & ","
            strSql = strSql & C_MS.MasterName2Code(txtTab4Process.TextBox1.Text, 206, 0) & ","
            strSql = strSql + C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)) & ","
            strSql = strSql & CDbl(txtTab4Price.TextBox1.Text) & ","
            strSql = strSql + "'" & Replace(txtTab4ApplicableOn.TextBox1.Text, "'", "''") & "'"
            strSql = strSql + ")"

            C_EQ.RunSqlQueryExecute(strSql, 0, 0, "")
        End If

        oRs.CursorLocation = CursorLocationEnum.adUseClient
        ' The reload filters on date, process and Type 4 but not item group, so the list shows
        ' every item group's charge for that process on that date.
        oRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)) & " and ProcessCode=" & C_MS.MasterName2Code(txtTab4Process.TextBox1.Text, 206, 0) & "  and Type =4 ", 0)
        ' The loop below puts each row's price into this box, but it is set back to "0.00" after
        ' the loop.
        txtTab4Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab4List.Items.Clear()
        Tab4List.Refresh()
        Do While Not oRs.EOF
            ' The array has 11 slots (0 to 10), all passed to ListViewItem as column texts; these
            ' resets keep the columns this tab does not fill empty.
            oStr(0) = ""
            oStr(1) = ""
            oStr(2) = ""
            oStr(3) = ""
            oStr(4) = ""
            oStr(5) = ""
            oStr(6) = ""
            oStr(7) = ""
            oStr(8) = ""
            oStr(9) = ""
            oStr(0) = Format(oRs.Fields("Dated").Value, "dd-MM-yyyy")
            oStr(1) = (C_MS.MasterCode2Name(CLng(oRs.Fields("ItemCode").Value)))
            oStr(2) = (C_MS.MasterCode2Name(CLng(oRs.Fields("ProcessCode").Value)))
            oStr(3) = KPCurrencyFormat(CDbl(oRs.Fields("Price").Value), 2)
            txtTab4Price.TextBox1.Text = KPCurrencyFormat(CDbl(oRs.Fields("Price").Value), 2)
            oStr(4) = CStr(oRs.Fields("ApplyOn").Value)

            oitem = New ListViewItem(oStr)
            ' The tag is Srno followed by a semicolon, tying the list entry to its stored row.
            oitem.Tag = oRs.Fields("Srno").Value & ";"
            Tab4List.Items.Add(oitem)
            oRs.MoveNext()
        Loop
        ' Date, process and ApplicableOn are kept, so the next entry for the same process needs
        ' only a new item group and price.
        txtTab4ItemGrp.TextBox1.Text = ""
        txtTab4Price.TextBox1.Text = "0.00"
        txtTab4ItemGrp.Focus()
        ' Lets the form repaint the list and label before the handler returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same flow as the Type 4 handler, keyed by worker instead of item group, with no ApplyOn
    ''' column.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTab5Down.Click
        Dim oitem As ListViewItem
        Dim oRs As ADODB.Recordset
        Dim oStr(10) As String
        Dim strSql As String
        Dim lMaxID As Long

        If Not IsNumeric(txtTab5Price.TextBox1.Text) Then
            MsgBox("Enter a numeric price.")
            txtTab5Price.Focus()
            Exit Sub
        End If
        Label39.Text = "Last Save (Worker : " + txtTab5Worker.TextBox1.Text + "  Process : " + txtTab5Process.TextBox1.Text + " )"
        Label39.Visible = True
        strSql = ""

        oRs = New ADODB.Recordset
        oRs.CursorLocation = CursorLocationEnum.adUseClient

        ' Key is date, worker code, process code and Type 5; a match means update, none means
        ' insert.
        oRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & "  and WorkerCode = " & C_MS.MasterName2Code(txtTab5Worker.TextBox1.Text, 210, 0) & " and ProcessCode = " & C_MS.MasterName2Code(txtTab5Process.TextBox1.Text, 206, 0) & " and Type =5 ", 0)
        lMaxID = MaxCode(5)
        If oRs.RecordCount > 0 Then
            strSql = "Update  LabourChargesStracture set "
            strSql = strSql + "[Type] = 5"
            strSql = strSql + ",[WorkerCode] = " & C_MS.MasterName2Code(txtTab5Worker.TextBox1.Text, 210, 0) & " "
            strSql = strSql + ",[ProcessCode] = " & C_MS.MasterName2Code(txtTab5Process.TextBox1.Text, 206, 0) & " "
            strSql = strSql + ",[Dated] = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & " "
            strSql = strSql + ",[Price] = " & CDbl(txtTab5Price.TextBox1.Text) & " "
            ' Only Price actually changes, since every other column is set to the value it is
            ' filtered on.
            strSql = strSql + " where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & "  and WorkerCode = " & C_MS.MasterName2Code(txtTab5Worker.TextBox1.Text, 210, 0) & " and ProcessCode = " & C_MS.MasterName2Code(txtTab5Process.TextBox1.Text, 206, 0) & " and Type =5  "

            C_EQ.RunSqlQueryExecute(strSql, 0, 0, "")
        Else
            ' Unlike Type 4, no ApplyOn value is written for worker rows.
            strSql = "Insert into LabourChargesStracture  ([Srno],[Type],[WorkerCode],[ProcessCode],[Dated],[Price]) "
            strSql = strSql + " values ("
            strSql = strSql & lMaxID & ",5,"
            strSql = strSql & C_MS.MasterName2Code(txtTab5Worker.TextBox1.Text, 210, 0) & ","
            strSql = strSql & C_MS.MasterName2Code(txtTab5Process.TextBox1.Text, 206, 0) & ","
            strSql = strSql + C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & ","
            strSql = strSql & CDbl(txtTab5Price.TextBox1.Text) & ""
            strSql = strSql + ")"

            C_EQ.RunSqlQueryExecute(strSql, 0, 0, "")
        End If

        oRs.CursorLocation = CursorLocationEnum.adUseClient
        ' This reload also filters on worker, so it lists only rows for the worker and process
        ' just saved.
        oRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text, False)) & " and WorkerCode=" & C_MS.MasterName2Code(txtTab5Worker.TextBox1.Text, 210, 0) & " and ProcessCode=" & C_MS.MasterName2Code(txtTab5Process.TextBox1.Text, 206, 0) & "  and Type =5 ", 0)
        txtTab5Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab5List.Items.Clear()
        Tab5List.Refresh()
        Do While Not oRs.EOF
            oStr(0) = ""
            oStr(1) = ""
            oStr(2) = ""
            oStr(3) = ""
            oStr(4) = ""
            oStr(5) = ""
            oStr(6) = ""
            oStr(7) = ""
            oStr(8) = ""
            oStr(9) = ""
            ' Only columns 0 to 3 are filled for worker rows.
            oStr(0) = Format(oRs.Fields("Dated").Value, "dd-MM-yyyy")
            oStr(1) = (C_MS.MasterCode2Name(CLng(oRs.Fields("WorkerCode").Value)))
            oStr(2) = (C_MS.MasterCode2Name(CLng(oRs.Fields("ProcessCode").Value)))
            oStr(3) = KPCurrencyFormat(CDbl(oRs.Fields("Price").Value), 2)
            txtTab5Price.TextBox1.Text = KPCurrencyFormat(CDbl(oRs.Fields("Price").Value), 2)
            oitem = New ListViewItem(oStr)
            oitem.Tag = oRs.Fields("Srno").Value & ";"
            Tab5List.Items.Add(oitem)
            oRs.MoveNext()
        Loop
        ' The worker is cleared while the date and process stay, ready for the next worker's rate.
        txtTab5Worker.TextBox1.Text = ""
        txtTab5Price.TextBox1.Text = "0.00"
        txtTab5Worker.Focus()
        Application.DoEvents()
    End Sub

End Class
