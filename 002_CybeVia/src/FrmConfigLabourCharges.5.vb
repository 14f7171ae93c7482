' Manages a tabbed labour-charge setup form backed by the LabourChargesStracture table, where each
' row carries a Type number matching its tab. Process fields on tabs 1 and 2 open the process
' master dialog through shortcut keys and write the name it returns back into the field, using the
' shared Master_F3 and Master_AltM variables to pass it. A shared flag, tmpCheckValidate, is
' cleared when a process field gains focus and set by Enter, so the Validated handlers reload a
' tab's list only after the user confirms with Enter. The tab-3 down button saves one priced row,
' inserting or updating it, and then reloads that tab's list.
Imports ADODB
Imports System.Data.SqlClient

Partial Public Class FrmConfigLabourCharges
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves focus to the date field of whichever tab became selected, matching by tab page name; a
    ''' tab whose name is not one of the six listed gets no focus change.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab.Name = "TabPage1" Then txtTab1Date.Focus()
        If TabControl1.SelectedTab.Name = "TabPage2" Then txtTab2Date.Focus()
        If TabControl1.SelectedTab.Name = "TabPage3" Then txtTab3Date.Focus()
        If TabControl1.SelectedTab.Name = "TabPage4" Then txtTab4Date.Focus()
        If TabControl1.SelectedTab.Name = "TabPage5" Then txtTab5Date.Focus()
        If TabControl1.SelectedTab.Name = "TabPage6" Then txtTab6Date.Focus()
    End Sub

    ''' <summary>
    ''' Enter arms tmpCheckValidate so the later Validated handler reloads the list; F3 or Alt+C
    ''' opens the process master for a new entry; Alt+M or Ctrl+M opens it to modify the entry named
    ''' in the field.
    ''' </summary>
    Private Sub txtTab2Process_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab2Process.Text_KeyDown
        If (e.KeyCode = Keys.Enter) Then
            tmpCheckValidate = True
        End If
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' The user's add right is checked first; without it the key is ignored.
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            ' Clearing these variables before showing the dialog means an empty Master_F3
            ' afterwards signals that nothing came back, which the check below relies on.
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            FrmProcessMaster.ShowDialog(Me)
            ' Disposing the default instance after the modal dialog closes means the next
            ' reference to FrmProcessMaster creates a new form.
            FrmProcessMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is reduced to the one returned name and selected at index 0 so the field's
            ' list selection and its text agree.
            txtTab2Process.ListBox1.Items.Clear()
            txtTab2Process.ListBox1.Items.Add(Master_F3)
            txtTab2Process.ListBox1.SelectedIndex = 0
            txtTab2Process.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            ' The name currently in the field is turned into a master code with the same 206
            ' argument used wherever ProcessCode is built in this form, so the dialog opens on
            ' that record.
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(txtTab2Process.TextBox1.Text, 206, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            ' Master_AltM is read as the dialog's result; an empty value leaves the field
            ' unchanged.
            If Master_AltM = "" Then Exit Sub
            txtTab2Process.ListBox1.Items.Clear()
            txtTab2Process.ListBox1.Items.Add(Master_AltM)
            txtTab2Process.ListBox1.SelectedIndex = 0
            txtTab2Process.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If

    End Sub
    ''' <summary>
    ''' Same key handling as the tab-2 process field, applied to the tab-1 process field and its own
    ''' list box.
    ''' </summary>
    Private Sub txtTab1Process_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab1Process.Text_KeyDown
        If (e.KeyCode = Keys.Enter) Then
            tmpCheckValidate = True
        End If
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtTab1Process.ListBox1.Items.Clear()
            txtTab1Process.ListBox1.Items.Add(Master_F3)
            txtTab1Process.ListBox1.SelectedIndex = 0
            txtTab1Process.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, 206, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtTab1Process.ListBox1.Items.Clear()
            txtTab1Process.ListBox1.Items.Add(Master_AltM)
            txtTab1Process.ListBox1.SelectedIndex = 0
            txtTab1Process.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If

    End Sub
    ''' <summary>
    ''' Focus entry disarms the flag so that tabbing through the field without pressing Enter does
    ''' not trigger a reload in txtTab1Process_Validated.
    ''' </summary>
    Private Sub txtTab1Process_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab1Process.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    ''' <summary>
    ''' Reloads tab 1 for the chosen date and process: rows of Type 1 with exactly that date fill
    ''' Tab1List, then Label31 shows the most recent Type 1 price on or before that date.
    ''' </summary>
    Private Sub txtTab1Process_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab1Process.Validated
        If tmpCheckValidate = False Then Exit Sub
        Dim tmpArray(10) As String
        Dim tmpMItem As ListViewItem
        Dim RecLabourChargesParties As ADODB.Recordset
        Dim CRec As ADODB.Recordset
        RecLabourChargesParties = New ADODB.Recordset
        RecLabourChargesParties.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        CRec = New ADODB.Recordset
        CRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The date text is parsed as day-month and passed through getLongDate before being
        ' compared with the Dated column; the process name is converted to its code as in the key
        ' handlers.
        RecLabourChargesParties = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & " and ProcessCode=" & C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, 206, 0) & "  and Type =1 ", 0)
        ' Price starts at 0.00 so it stays there when no row matches; otherwise it ends holding
        ' the price of the last row read, e.g. rows priced 12 and 15 read in that order leave
        ' 15.00.
        txtTab1Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab1List.Items.Clear()
        Tab1List.Refresh()
        Do While Not (RecLabourChargesParties.EOF)
            ' Resetting every slot before filling keeps values from the previous row out of
            ' columns this row does not set; the filled columns are date, worker, item, process,
            ' price and apply-on.
            tmpArray(0) = ""
            tmpArray(1) = ""
            tmpArray(2) = ""
            tmpArray(3) = ""
            tmpArray(4) = ""
            tmpArray(5) = ""
            tmpArray(6) = ""
            tmpArray(7) = ""
            tmpArray(8) = ""
            tmpArray(9) = ""
            tmpArray(0) = Format(RecLabourChargesParties.Fields("Dated").Value, "dd-MM-yyyy")
            tmpArray(1) = C_MS.MasterCode2Name(RecLabourChargesParties.Fields("WorkerCode").Value)
            tmpArray(2) = C_MS.MasterCode2Name(RecLabourChargesParties.Fields("ItemCode").Value)
            tmpArray(3) = C_MS.MasterCode2Name(RecLabourChargesParties.Fields("ProcessCode").Value)
            tmpArray(4) = KPCurrencyFormat(RecLabourChargesParties.Fields("Price").Value, 2)
            txtTab1Price.TextBox1.Text = KPCurrencyFormat(RecLabourChargesParties.Fields("Price").Value, 2)
            tmpArray(5) = RecLabourChargesParties.Fields("ApplyOn").Value
            tmpMItem = New ListViewItem(tmpArray)
            ' Tag holds the row's Srno followed by a semicolon, tying the list entry to its table
            ' row.
            tmpMItem.Tag = RecLabourChargesParties.Fields("Srno").Value & ";"
            Tab1List.Items.Add(tmpMItem)
            RecLabourChargesParties.MoveNext()
        Loop
        ' Cleared first so the label stays blank when no earlier price exists.
        Label31.Text = ""
        ' TOP 1 with ORDER BY dated DESC picks the latest row not after the chosen date, so the
        ' loop below runs at most once; with rows dated two and five days before the chosen date,
        ' the price from two days before is shown.
        RecLabourChargesParties = C_EQ.RunSqlQueryReturn("SELECT top 1  Price,Dated  FROM LabourChargesStracture where Dated <= " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & "   and ProcessCode=" & C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, 206, 0) & " and Type =1 order by dated desc ", 0)
        If RecLabourChargesParties.RecordCount > 0 Then
            Do While Not (RecLabourChargesParties.EOF)
                Label31.Text = "Last Price : " & KPCurrencyFormat(RecLabourChargesParties.Fields("Price").Value, 2) & " On Dated : " & Format(RecLabourChargesParties.Fields("Dated").Value, "dd-MM-yyyy")
                RecLabourChargesParties.MoveNext()
            Loop

        End If

    End Sub

    ''' <summary>
    ''' Same disarming as for the tab-1 process field.
    ''' </summary>
    Private Sub txtTab2Process_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2Process.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    ''' <summary>
    ''' Same reload as tab 1 but for Type 2 rows into Tab2List and txtTab2Price; unlike tab 1 it
    ''' sets no last-price label.
    ''' </summary>
    Private Sub txtTab2Process_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2Process.Validated
        If tmpCheckValidate = False Then Exit Sub
        Dim tmpArray(10) As String
        Dim tmpMItem As ListViewItem
        Dim RecLabourChargesParties As ADODB.Recordset
        Dim CRec As ADODB.Recordset
        RecLabourChargesParties = New ADODB.Recordset
        RecLabourChargesParties.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        CRec = New ADODB.Recordset
        CRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RecLabourChargesParties = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab2Date.TextBox1.Text, False)) & " and ProcessCode=" & C_MS.MasterName2Code(txtTab2Process.TextBox1.Text, 206, 0) & "  and Type =2 ", 0)
        txtTab2Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab2List.Items.Clear()
        Tab2List.Refresh()
        Do While Not (RecLabourChargesParties.EOF)
            tmpArray(0) = ""
            tmpArray(1) = ""
            tmpArray(2) = ""
            tmpArray(3) = ""
            tmpArray(4) = ""
            tmpArray(5) = ""
            tmpArray(6) = ""
            tmpArray(7) = ""
            tmpArray(8) = ""
            tmpArray(9) = ""
            tmpArray(0) = Format(RecLabourChargesParties.Fields("Dated").Value, "dd-MM-yyyy")
            tmpArray(1) = C_MS.MasterCode2Name(RecLabourChargesParties.Fields("WorkerCode").Value)
            tmpArray(2) = C_MS.MasterCode2Name(RecLabourChargesParties.Fields("ItemCode").Value)
            tmpArray(3) = C_MS.MasterCode2Name(RecLabourChargesParties.Fields("ProcessCode").Value)
            tmpArray(4) = KPCurrencyFormat(RecLabourChargesParties.Fields("Price").Value, 2)
            txtTab2Price.TextBox1.Text = KPCurrencyFormat(RecLabourChargesParties.Fields("Price").Value, 2)
            tmpArray(5) = RecLabourChargesParties.Fields("ApplyOn").Value
            tmpMItem = New ListViewItem(tmpArray)
            tmpMItem.Tag = RecLabourChargesParties.Fields("Srno").Value & ";"
            Tab2List.Items.Add(tmpMItem)
            RecLabourChargesParties.MoveNext()
        Loop

    End Sub
    ''' <summary>
    ''' Saves one Type 3 labour charge for the date, item and process on tab 3, then lists every
    ''' Type 3 row for that date and process and clears the item and price for the next entry.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTab3Down.Click
        ' The check runs before the label update and any query, so a non-numeric price changes
        ' nothing.
        If Not IsNumeric(txtTab3Price.TextBox1.Text) Then
            MsgBox("Enter a numeric price.")
            txtTab3Price.Focus()
            Exit Sub
        End If
        ' Label37 keeps the item and process that were saved last visible, since the item field is
        ' cleared at the end.
        Label37.Text = "Last Save (Item : " & txtTab3Item.TextBox1.Text & " Process : " & txtTab3Process.TextBox1.Text & " )"
        Label37.Visible = True
        Dim strSql As String
        strSql = ""
        Dim tmpArray(10) As String
        Dim tmpMItem As ListViewItem
        Dim RecLabourChargesParties As ADODB.Recordset
        Dim NewCode As Long
        RecLabourChargesParties = New ADODB.Recordset
        RecLabourChargesParties.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' An existing row with the same date, item and process decides between update and insert;
        ' item names are converted with argument 6 and process names with 206.
        RecLabourChargesParties = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab3Item.TextBox1.Text, 6, 0) & " and ProcessCode = " & C_MS.MasterName2Code(txtTab3Process.TextBox1.Text, 206, 0) & " and Type =3 ", 0)
        ' A new Srno is taken from MaxCode(3) before the branch, though only the insert path uses
        ' it.
        NewCode = MaxCode(3)
        If (RecLabourChargesParties.RecordCount > 0) Then
            strSql = "Update  LabourChargesStracture set "
            strSql += "[Type] = 3"
            strSql = strSql & ",[ItemCode] = " & C_MS.MasterName2Code(txtTab3Item.TextBox1.Text, 6, 0) & " "
            strSql = strSql & ",[ProcessCode] = " & C_MS.MasterName2Code(txtTab3Process.TextBox1.Text, 206, 0) & " "
            strSql = strSql & ",[Dated] = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & " "
            ' The price text is checked as numeric at the start of this handler, so CDbl here
            ' converts it before any SQL is run.
            strSql = strSql & ",[Price] = " & CDbl(txtTab3Price.TextBox1.Text) & " "
            ' Single quotes in the apply-on text are doubled so the text stays inside its SQL
            ' string literal.
            strSql = strSql & ",[ApplyOn] = '" & txtTab3ApplicableOn.TextBox1.Text.Replace("'", "''") & "'"
            ' The WHERE clause repeats the same four keys used in the lookup, so the update
            ' touches only the rows that lookup found.
            strSql = strSql & " where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab3Item.TextBox1.Text, 6, 0) & "  and ProcessCode = " & C_MS.MasterName2Code(txtTab3Process.TextBox1.Text, 206, 0) & " and Type =3  "
            C_EQ.RunSqlQueryExecute(strSql, 0, 0, "")
        Else
            ' The insert writes the Srno from MaxCode(3) together with Type 3 and the tab's item,
            ' process, date, price and apply-on values.
            strSql = "Insert into LabourChargesStracture  ([Srno],[Type],[ItemCode],[ProcessCode],[Dated],[Price],[ApplyOn]) "
            strSql = strSql & " values ("
            strSql = strSql & NewCode & ",3," & C_MS.MasterName2Code(txtTab3Item.TextBox1.Text, 6, 0) & "," & C_MS.MasterName2Code(txtTab3Process.TextBox1.Text, 206, 0) & "," & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & "," & CDbl(txtTab3Price.TextBox1.Text) & "," & "'" & txtTab3ApplicableOn.TextBox1.Text.Replace("'", "''") & "'"
            strSql = strSql & ")"
            C_EQ.RunSqlQueryExecute(strSql, 0, 0, "")
        End If
        RecLabourChargesParties.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Reloading filters by date and process but not item, so the list shows every item priced
        ' for that process on that date, including the one just saved.
        RecLabourChargesParties = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab3Date.TextBox1.Text, False)) & " and ProcessCode=" & C_MS.MasterName2Code(txtTab3Process.TextBox1.Text, 206, 0) & "  and Type =3 ", 0)
        txtTab3Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab3List.Items.Clear()
        Tab3List.Refresh()
        Do While Not (RecLabourChargesParties.EOF)
            tmpArray(0) = ""
            tmpArray(1) = ""
            tmpArray(2) = ""
            tmpArray(3) = ""
            tmpArray(4) = ""
            tmpArray(5) = ""
            tmpArray(6) = ""
            tmpArray(7) = ""
            tmpArray(8) = ""
            tmpArray(9) = ""
            ' Tab 3 has no worker column, so its columns are date, item, process, price and
            ' apply-on.
            tmpArray(0) = Format(RecLabourChargesParties.Fields("Dated").Value, "dd-MM-yyyy")
            tmpArray(1) = C_MS.MasterCode2Name(RecLabourChargesParties.Fields("ItemCode").Value)
            tmpArray(2) = C_MS.MasterCode2Name(RecLabourChargesParties.Fields("ProcessCode").Value)
            tmpArray(3) = KPCurrencyFormat(RecLabourChargesParties.Fields("Price").Value, 2)
            ' The price box is set per row here but is reset to 0.00 after the loop.
            txtTab3Price.TextBox1.Text = KPCurrencyFormat(RecLabourChargesParties.Fields("Price").Value, 2)
            tmpArray(4) = RecLabourChargesParties.Fields("ApplyOn").Value

            tmpMItem = New ListViewItem(tmpArray)
            tmpMItem.Tag = RecLabourChargesParties.Fields("Srno").Value & ";"

            Tab3List.Items.Add(tmpMItem)
            RecLabourChargesParties.MoveNext()
        Loop


        ' Clearing the item and resetting the price prepares the form for the next item under the
        ' same date and process, which stay filled.
        txtTab3Item.TextBox1.Text = ""
        txtTab3Price.TextBox1.Text = "0.00"
        txtTab3Item.Focus()
        ' DoEvents lets the form repaint and handle the focus change before the handler returns.
        Application.DoEvents()
    End Sub


End Class
