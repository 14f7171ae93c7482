' Holds part of the labour-charges setup form: saving the type 6 price and requerying the type 3
' and type 4 lists, all against the LabourChargesStracture table through C_EQ, with C_MS turning
' master names into codes and back. Saving on tab 6 looks for a row with the same date, worker
' group, process and Type 6, then updates it or inserts a new one, and reloads the matching rows
' into Tab6List. On tabs 3 and 4, each field's GotFocus handler clears the shared tmpCheckValidate
' flag and its KeyDown handler sets it on Enter. Each Validated handler therefore requeries only
' when the user pressed Enter in that field, so leaving by mouse or Tab shows nothing new. Each
' requery narrows the filter by one more field: tab 3 goes date, then item, then process, and tab
' 4 goes date, then item group.
Partial Public Class FrmConfigLabourCharges
    Inherits System.Windows.Forms.Form

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTab6Down.Click
        Dim TmpArr(10) As String
        Dim LItem As ListViewItem
        Dim PreRec As ADODB.Recordset
        Dim TmpCode As Long
        Dim SqlStr As String

        ' The price is checked before anything else because its CDbl value is pasted straight into
        ' the SQL text below; on a non-numeric entry the user gets a message, focus returns to the
        ' price box and nothing is written.
        If Not IsNumeric(txtTab6Price.TextBox1.Text) Then
            MsgBox("Enter a numeric price.")
            txtTab6Price.Focus()
            Exit Sub
        End If
        ' The label shows the worker group and process that were saved last. It is set before the
        ' database call, so it changes even if the write below does not complete.
        Label40.Text = "Last Save (Worker Group : " & txtTab6WorkerGrp.TextBox1.Text & " Process : " & txtTab6Process.TextBox1.Text & " )"
        Label40.Visible = True

        SqlStr = ""
        PreRec = New ADODB.Recordset
        PreRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' This is the existence check for the upsert. The date text is read in day-month order by
        ' SetDateString_2_DateDDMM and turned into the stored number by getLongDate.
        ' MasterName2Code maps each name to its code within the given master type. The same three
        ' expressions are rebuilt in every query below, so all of them must be changed together.
        PreRec = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & "  and WorkerCode = " & C_MS.MasterName2Code(txtTab6WorkerGrp.TextBox1.Text, Mastertype.MastLabourWorkerGrp, 0) & " and ProcessCode = " & C_MS.MasterName2Code(txtTab6Process.TextBox1.Text, Mastertype.MASTLabourProcess, 0) & " and Type =6 ", 0)

        ' MaxCode(6) is called on every save, but its result is used only as the Srno of a newly
        ' inserted row.
        TmpCode = MaxCode(6)

        ' If a row already matches, it is updated rather than adding a second row for the same
        ' date, worker group, process and Type 6.
        If PreRec.RecordCount > 0 Then
            ' The SET list writes the type, codes and date back to the same values the WHERE
            ' clause matches on, so in practice only Price changes.
            SqlStr = "Update  LabourChargesStracture set "
            SqlStr = SqlStr & "[Type] = 6"
            SqlStr = SqlStr & ",[WorkerCode] = " & C_MS.MasterName2Code(txtTab6WorkerGrp.TextBox1.Text, Mastertype.MastLabourWorkerGrp, 0) & " "
            SqlStr = SqlStr & ",[ProcessCode] = " & C_MS.MasterName2Code(txtTab6Process.TextBox1.Text, Mastertype.MASTLabourProcess, 0) & " "
            SqlStr = SqlStr & ",[Dated] = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & " "
            SqlStr = SqlStr & ",[Price] = " & CDbl(txtTab6Price.TextBox1.Text) & " "
            SqlStr = SqlStr & " where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & "  and WorkerCode = " & C_MS.MasterName2Code(txtTab6WorkerGrp.TextBox1.Text, Mastertype.MastLabourWorkerGrp, 0) & " and ProcessCode = " & C_MS.MasterName2Code(txtTab6Process.TextBox1.Text, Mastertype.MASTLabourProcess, 0) & " and Type =6  "
            C_EQ.RunSqlQueryExecute(SqlStr, 0, 0, "")
        Else
            ' A new row gets Srno from TmpCode, Type fixed at 6, and the same codes, date and
            ' price used in the lookup.
            SqlStr = "Insert into LabourChargesStracture  ([Srno],[Type],[WorkerCode],[ProcessCode],[Dated],[Price]) "
            SqlStr = SqlStr & " values ("
            SqlStr = SqlStr & TmpCode & ",6," & C_MS.MasterName2Code(txtTab6WorkerGrp.TextBox1.Text, Mastertype.MastLabourWorkerGrp, 0) & ","
            SqlStr = SqlStr & C_MS.MasterName2Code(txtTab6Process.TextBox1.Text, Mastertype.MASTLabourProcess, 0) & ","
            SqlStr = SqlStr & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & ","
            ' The Double is turned into text by concatenation. For example, an entry of 1,250.50
            ' passes IsNumeric, CDbl yields 1250.5, and the statement receives 1250.5.
            SqlStr = SqlStr & CDbl(txtTab6Price.TextBox1.Text) & ""
            SqlStr = SqlStr & ")"

            C_EQ.RunSqlQueryExecute(SqlStr, 0, 0, "")
        End If


        PreRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The reload uses the same filter as the existence check, so Tab6List shows only the rows
        ' for the combination just saved, not everything on that date.
        PreRec = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & " and WorkerCode=" & C_MS.MasterName2Code(txtTab6WorkerGrp.TextBox1.Text, Mastertype.MastLabourWorkerGrp, 0) & " and ProcessCode=" & C_MS.MasterName2Code(txtTab6Process.TextBox1.Text, Mastertype.MASTLabourProcess, 0) & "  and Type =6 ", 0)
        ' The price box is reset before the loop, so if no rows come back it reads 0.00; otherwise
        ' the loop leaves it holding the last row's price.
        txtTab6Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab6List.Items.Clear()
        Tab6List.Refresh()
        Do While PreRec.EOF = False
            ' TmpArr is reused on every pass, so slots 0 to 9 are blanked to stop values carrying
            ' over from the previous row. Slot 10 is never assigned, and type 6 rows fill only
            ' columns 0 to 3.
            TmpArr(0) = ""
            TmpArr(1) = ""
            TmpArr(2) = ""
            TmpArr(3) = ""
            TmpArr(4) = ""
            TmpArr(5) = ""
            TmpArr(6) = ""
            TmpArr(7) = ""
            TmpArr(8) = ""
            TmpArr(9) = ""
            TmpArr(0) = Format(PreRec.Fields("Dated").Value, "dd-MM-yyyy")
            ' MasterCode2Name takes only the code, with no master type, to turn the stored codes
            ' back into display names.
            TmpArr(1) = C_MS.MasterCode2Name(PreRec.Fields("WorkerCode").Value)
            TmpArr(2) = C_MS.MasterCode2Name(PreRec.Fields("ProcessCode").Value)
            TmpArr(3) = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)
            txtTab6Price.TextBox1.Text = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)

            LItem = New ListViewItem(TmpArr)
            ' The tag holds the row's Srno followed by a semicolon; for example, Srno 15 gives
            ' "15;".
            LItem.Tag = PreRec.Fields("Srno").Value & ";"
            Tab6List.Items.Add(LItem)
            PreRec.MoveNext()

        Loop

        ' After a save the worker group is cleared and focused, while the date and process stay in
        ' place for the next entry. The price is forced back to 0.00, overriding whatever the
        ' reload loop left in it. DoEvents lets pending UI messages run before the handler
        ' returns.
        txtTab6WorkerGrp.TextBox1.Text = ""
        txtTab6Price.TextBox1.Text = "0.00"
        txtTab6WorkerGrp.Focus()
        System.Windows.Forms.Application.DoEvents()


    End Sub

    ''' <summary>
    ''' Entering the tab 3 date field clears the shared flag, so its Validated handler will do
    ''' nothing unless Enter is pressed in the field.
    ''' </summary>
    Private Sub txtTab3Date_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab3Date.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab3Date_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab3Date.Text_KeyDown
        ' Enter is the only key that arms the flag, and the Validated handler below reads it when
        ' focus leaves the field.
        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    Private Sub txtTab3Date_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab3Date.Validated
        Dim TmpArr(10) As String
        Dim LItem As ListViewItem
        Dim PreRec As ADODB.Recordset
        Dim PreRec1 As ADODB.Recordset

        ' This guard skips the requery when the user left without pressing Enter. Nothing in this
        ' handler clears the flag, so it stays set until the next GotFocus handler that clears it
        ' runs.
        If tmpCheckValidate = False Then
            Exit Sub
        End If

        PreRec1 = New ADODB.Recordset
        PreRec1.CursorLocation = ADODB.CursorLocationEnum.adUseClient


        PreRec = New ADODB.Recordset
        PreRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' With only the date entered, every Type 3 row for that day is listed, across all items
        ' and processes.
        PreRec = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & "  and Type =3 ", 0)
        ' As on tab 6, the price box falls back to 0.00 when no rows match, or ends up showing the
        ' last listed row's price.
        txtTab3Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab3List.Items.Clear()
        Tab3List.Refresh()
        Do While PreRec.EOF = False
            TmpArr(0) = ""
            TmpArr(1) = ""
            TmpArr(2) = ""
            TmpArr(3) = ""
            TmpArr(4) = ""
            TmpArr(5) = ""
            TmpArr(6) = ""
            TmpArr(7) = ""
            TmpArr(8) = ""
            TmpArr(9) = ""
            TmpArr(0) = Format(PreRec.Fields("Dated").Value, "dd-MM-yyyy")
            ' Type 3 rows keep their code in ItemCode instead of WorkerCode. Column 4 of the list
            ' shows ApplyOn.
            TmpArr(1) = C_MS.MasterCode2Name(PreRec.Fields("ItemCode").Value)
            TmpArr(2) = C_MS.MasterCode2Name(PreRec.Fields("ProcessCode").Value)
            TmpArr(3) = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)
            txtTab3Price.TextBox1.Text = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)
            TmpArr(4) = PreRec.Fields("ApplyOn").Value

            LItem = New ListViewItem(TmpArr)
            LItem.Tag = PreRec.Fields("Srno").Value & ";"
            Tab3List.Items.Add(LItem)
            PreRec.MoveNext()

        Loop


    End Sub

    ''' <summary>
    ''' Entering the item field clears the flag in the same way as the date field, so only Enter
    ''' there triggers the item-level requery.
    ''' </summary>
    Private Sub txtTab3Item_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab3Item.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab3Item_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab3Item.Text_KeyDown
        ' Pressing Enter in the item field arms the item-level requery.
        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    Private Sub txtTab3Item_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab3Item.Validated
        Dim TmpArr(10) As String
        Dim LItem As ListViewItem
        Dim PreRec As ADODB.Recordset
        Dim PreRec1 As ADODB.Recordset


        ' Without Enter, the list keeps whatever the previous lookup showed.
        If tmpCheckValidate = False Then
            Exit Sub
        End If

        PreRec1 = New ADODB.Recordset
        PreRec1.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        PreRec = New ADODB.Recordset
        PreRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The filter narrows to the entered date plus the item code, looked up in the MASTITEM
        ' master; the date is read from the date field, not from this one.
        PreRec = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab3Item.TextBox1.Text, Mastertype.MASTITEM, 0) & "  and Type =3 ", 0)
        txtTab3Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab3List.Items.Clear()
        Tab3List.Refresh()
        Do While PreRec.EOF = False
            TmpArr(0) = ""
            TmpArr(1) = ""
            TmpArr(2) = ""
            TmpArr(3) = ""
            TmpArr(4) = ""
            TmpArr(5) = ""
            TmpArr(6) = ""
            TmpArr(7) = ""
            TmpArr(8) = ""
            TmpArr(9) = ""
            TmpArr(0) = Format(PreRec.Fields("Dated").Value, "dd-MM-yyyy")
            TmpArr(1) = C_MS.MasterCode2Name(PreRec.Fields("ItemCode").Value)
            TmpArr(2) = C_MS.MasterCode2Name(PreRec.Fields("ProcessCode").Value)
            TmpArr(3) = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)
            txtTab3Price.TextBox1.Text = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)
            TmpArr(4) = PreRec.Fields("ApplyOn").Value

            LItem = New ListViewItem(TmpArr)
            LItem.Tag = PreRec.Fields("Srno").Value & ";"
            Tab3List.Items.Add(LItem)
            PreRec.MoveNext()

        Loop

    End Sub

    ''' <summary>
    ''' The process field follows the same pattern of clearing the flag on focus and setting it on
    ''' Enter.
    ''' </summary>
    Private Sub txtTab3Process_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab3Process.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab3Process_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab3Process.Text_KeyDown
        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    ''' <summary>
    ''' The process field completes the tab 3 key, so its requery filters on date, item and process
    ''' together.
    ''' </summary>
    Private Sub txtTab3Process_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab3Process.Validated
        Dim TmpArr(10) As String
        Dim LItem As ListViewItem

        Dim PreRec As ADODB.Recordset
        Dim PreRec1 As ADODB.Recordset

        If tmpCheckValidate = False Then
            Exit Sub
        End If

        PreRec1 = New ADODB.Recordset
        PreRec1.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        PreRec = New ADODB.Recordset
        PreRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' All three tab 3 fields are used here, so the list narrows to the rows for exactly that
        ' item, process and date.
        PreRec = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab3Item.TextBox1.Text, Mastertype.MASTITEM, 0) & " and ProcessCode = " & C_MS.MasterName2Code(txtTab3Process.TextBox1.Text, Mastertype.MASTLabourProcess, 0) & "  and Type =3 ", 0)
        txtTab3Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab3List.Items.Clear()
        Tab3List.Refresh()
        Do While PreRec.EOF = False
            TmpArr(0) = ""
            TmpArr(1) = ""
            TmpArr(2) = ""
            TmpArr(3) = ""
            TmpArr(4) = ""
            TmpArr(5) = ""
            TmpArr(6) = ""
            TmpArr(7) = ""
            TmpArr(8) = ""
            TmpArr(9) = ""
            TmpArr(0) = Format(PreRec.Fields("Dated").Value, "dd-MM-yyyy")
            TmpArr(1) = C_MS.MasterCode2Name(PreRec.Fields("ItemCode").Value)
            TmpArr(2) = C_MS.MasterCode2Name(PreRec.Fields("ProcessCode").Value)
            TmpArr(3) = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)
            txtTab3Price.TextBox1.Text = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)
            TmpArr(4) = PreRec.Fields("ApplyOn").Value

            LItem = New ListViewItem(TmpArr)
            LItem.Tag = PreRec.Fields("Srno").Value & ";"
            Tab3List.Items.Add(LItem)
            PreRec.MoveNext()

        Loop

    End Sub

    ''' <summary>
    ''' Tab 4 uses the same flag pattern, starting with its date field.
    ''' </summary>
    Private Sub txtTab4Date_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab4Date.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab4Date_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab4Date.Text_KeyDown
        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    ''' <summary>
    ''' On Enter, this lists every Type 4 row for the entered date.
    ''' </summary>
    Private Sub txtTab4Date_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab4Date.Validated
        Dim TmpArr(10) As String
        Dim LItem As ListViewItem

        Dim PreRec As ADODB.Recordset
        Dim PreRec1 As ADODB.Recordset


        If tmpCheckValidate = False Then
            Exit Sub
        End If

        PreRec1 = New ADODB.Recordset
        PreRec1.CursorLocation = ADODB.CursorLocationEnum.adUseClient


        PreRec = New ADODB.Recordset
        PreRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Rows are selected only by date and Type 4, whatever item group or process they carry.
        PreRec = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)) & "  and Type =4 ", 0)
        txtTab4Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab4List.Items.Clear()
        Tab4List.Refresh()
        Do While PreRec.EOF = False
            TmpArr(0) = ""
            TmpArr(1) = ""
            TmpArr(2) = ""
            TmpArr(3) = ""
            TmpArr(4) = ""
            TmpArr(5) = ""
            TmpArr(6) = ""
            TmpArr(7) = ""
            TmpArr(8) = ""
            TmpArr(9) = ""
            TmpArr(0) = Format(PreRec.Fields("Dated").Value, "dd-MM-yyyy")
            TmpArr(1) = C_MS.MasterCode2Name(PreRec.Fields("ItemCode").Value)
            TmpArr(2) = C_MS.MasterCode2Name(PreRec.Fields("ProcessCode").Value)
            TmpArr(3) = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)
            txtTab4Price.TextBox1.Text = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)
            ' ApplyOn goes into column 4, matching the tab 3 layout.
            TmpArr(4) = PreRec.Fields("ApplyOn").Value

            LItem = New ListViewItem(TmpArr)
            LItem.Tag = PreRec.Fields("Srno").Value & ";"
            Tab4List.Items.Add(LItem)
            PreRec.MoveNext()

        Loop


    End Sub

    ''' <summary>
    ''' The item group field clears the flag on focus like the other fields.
    ''' </summary>
    Private Sub txtTab4ItemGrp_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab4ItemGrp.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab4ItemGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab4ItemGrp.Text_KeyDown
        If e.KeyCode = Keys.Enter Then tmpCheckValidate = True
    End Sub

    ''' <summary>
    ''' This narrows the tab 4 list to the entered date and item group.
    ''' </summary>
    Private Sub txtTab4ItemGrp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab4ItemGrp.Validated
        Dim TmpArr(10) As String
        Dim LItem As ListViewItem
        Dim PreRec As ADODB.Recordset
        Dim PreRec1 As ADODB.Recordset


        If tmpCheckValidate = False Then
            Exit Sub
        End If

        PreRec1 = New ADODB.Recordset
        PreRec1.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        PreRec = New ADODB.Recordset
        PreRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Tab 4 stores an item group code in the ItemCode column; the name is resolved against
        ' MASTITEMGRP rather than MASTITEM.
        PreRec = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab4ItemGrp.TextBox1.Text, Mastertype.MASTITEMGRP, 0) & "  and Type =4 ", 0)
        txtTab4Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab4List.Items.Clear()
        Tab4List.Refresh()
        Do While PreRec.EOF = False
            TmpArr(0) = ""
            TmpArr(1) = ""
            TmpArr(2) = ""
            TmpArr(3) = ""
            TmpArr(4) = ""
            TmpArr(5) = ""
            TmpArr(6) = ""
            TmpArr(7) = ""
            TmpArr(8) = ""
            TmpArr(9) = ""
            TmpArr(0) = Format(PreRec.Fields("Dated").Value, "dd-MM-yyyy")
            TmpArr(1) = C_MS.MasterCode2Name(PreRec.Fields("ItemCode").Value)
            TmpArr(2) = C_MS.MasterCode2Name(PreRec.Fields("ProcessCode").Value)
            TmpArr(3) = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)
            txtTab4Price.TextBox1.Text = KPCurrencyFormat(PreRec.Fields("Price").Value, 2)
            TmpArr(4) = PreRec.Fields("ApplyOn").Value

            LItem = New ListViewItem(TmpArr)
            LItem.Tag = PreRec.Fields("Srno").Value & ";"
            Tab4List.Items.Add(LItem)
            PreRec.MoveNext()

        Loop

    End Sub

    ''' <summary>
    ''' Entering the tab 4 process field clears the shared flag, so a flag armed by an Enter in an
    ''' earlier field does not carry into it.
    ''' </summary>
    Private Sub txtTab4Process_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab4Process.Text_GotFocus
        tmpCheckValidate = False
    End Sub

End Class
