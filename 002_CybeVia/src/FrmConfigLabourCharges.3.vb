' Handles keys and validation on the first tab of the labour charge configuration screen, which
' looks up LabourChargesStracture rows of Type 1 for the date, worker, item and process entered
' there. Pressing Enter in a field sets tmpCheckValidate. The Validated handlers of the date,
' worker and item boxes query only while that flag is True, and the date and item boxes clear it
' when they gain focus. Each lookup resets the price box to a formatted zero, then fills it from
' matching rows; the date and worker lookups also fill the Tab1List grid. Label31 shows the most
' recent price dated on or before the entered date. F3 or Alt+C opens the worker or item master to
' add an entry, and Alt+M or Ctrl+M opens it to modify one; the name that comes back is written
' into the field.
Partial Public Class FrmConfigLabourCharges
    Inherits System.Windows.Forms.Form

    Private Sub txtTab1Party_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTab1Worker.Text_KeyDown
        ' Enter arms the check so that the Validated event that follows runs its lookups; leaving
        ' the field any other way leaves the flag as it was.
        If e.KeyCode = Keys.Enter Then Me.tmpCheckValidate = True
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' Without the worker add permission the key does nothing and no dialog opens.
            If ConfUserControl.MasterDetails.Worker_Add = False Then Exit Sub
            frmWorker.Master_F3New = True
            ' Master_F3 is cleared before the dialog, so a non-empty value afterwards can only
            ' come from this add; if it is still empty after the dialog closes, nothing is filled
            ' in.
            Master_F3 = ""
            frmWorker.KpBackScreen1.lblTitle.Text = "Worker  Master - Add"
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The new name becomes the only list entry and is selected and shown, so later
            ' name-to-code lookups resolve to the new worker.
            txtTab1Worker.ListBox1.Items.Clear()
            txtTab1Worker.ListBox1.Items.Add(Master_F3)
            txtTab1Worker.ListBox1.SelectedIndex = 0
            txtTab1Worker.TextBox1.Text = Master_F3
            ' Cleared again so a later add does not pick up this name.
            Master_F3 = ""
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then '<========== ALT+M (Modify)
            If ConfUserControl.MasterDetails.Worker_Modify = False Then Exit Sub
            frmWorker.KpBackScreen1.lblTitle.Text = "Modify Worker Master"
            ' The name currently typed is turned into a code for the dialog; the queries below use
            ' the same name-to-code arguments for the worker.
            frmWorker.ModMasterCode = C_MS.MasterName2Code(txtTab1Worker.TextBox1.Text, 210, 0)
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            ' Master_AltM is cleared after use, so the next modify starts from an empty value.
            If Master_AltM = "" Then Exit Sub
            txtTab1Worker.ListBox1.Items.Clear()
            txtTab1Worker.ListBox1.Items.Add(Master_AltM)
            txtTab1Worker.ListBox1.SelectedIndex = 0
            txtTab1Worker.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtTab1Party_Validated(sender As Object, e As System.EventArgs) Handles txtTab1Worker.Validated
        ' Skipped unless Enter armed the flag, so the two queries run only on a confirmed entry.
        If Me.tmpCheckValidate = False Then Exit Sub

        Dim Oup As ADODB.Recordset
        Dim Orec As ADODB.Recordset
        Orec = New ADODB.Recordset
        Orec.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Oup = New ADODB.Recordset
        Oup.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Exact-date rows for this worker and process; the date box text passes through
        ' SetDateString_2_DateDDMM and getLongDate to match the stored Dated value.
        Orec = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & _
                                        C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & _
                                        " and WorkerCode=" & C_MS.MasterName2Code(txtTab1Worker.TextBox1.Text, 210, 0) & _
                                         " and ProcessCode=" & C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, 206, 0) & _
                                         "  and Type =1 ", 0)
        ' Reset first, so with no matching row the box shows a formatted zero and the grid is
        ' empty.
        txtTab1Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab1List.Items.Clear()
        Tab1List.Refresh()
        ' Only the first six columns are filled; the rest are set to empty strings on each pass so
        ' no values carry over from the previous row.
        Dim tmp(10) As String
        While Not Orec.EOF
            tmp(0) = "" : tmp(1) = "" : tmp(2) = "" : tmp(3) = "" : tmp(4) = "" : tmp(5) = "" : tmp(6) = "" : tmp(7) = "" : tmp(8) = "" : tmp(9) = ""
            tmp(0) = Format(Orec.Fields("Dated").Value, "dd-MM-yyyy")
            tmp(1) = C_MS.MasterCode2Name(Orec.Fields("WorkerCode").Value)
            tmp(2) = C_MS.MasterCode2Name(Orec.Fields("ItemCode").Value)
            tmp(3) = C_MS.MasterCode2Name(Orec.Fields("ProcessCode").Value)
            tmp(4) = KPCurrencyFormat(Orec.Fields("Price").Value, 2)
            ' Overwritten on every row, so with several matches the box ends with the price of the
            ' last row read.
            txtTab1Price.TextBox1.Text = KPCurrencyFormat(Orec.Fields("Price").Value, 2)
            tmp(5) = Orec.Fields("ApplyOn").Value
            Dim mitm As New ListViewItem(tmp)
            ' Srno with a trailing semicolon identifies the stored row behind each grid line.
            mitm.Tag = Orec.Fields("Srno").Value & ";"
            Tab1List.Items.Add(mitm)
            Orec.MoveNext()
        End While
        Label31.Text = ""
        ' Takes the latest price on or before the date. For example, with rows priced 12.00 and
        ' 14.00 on two earlier dates, only the later 14.00 row is returned and shown. With no such
        ' row the label stays blank.
        Orec = C_EQ.RunSqlQueryReturn("SELECT top 1  Price,Dated  FROM LabourChargesStracture where Dated <= " & C_MS. _
                           getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & _
                                        "  and WorkerCode=" & C_MS.MasterName2Code(txtTab1Worker.TextBox1.Text, 210, 0) & _
                                         " and ProcessCode=" & C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, 206, 0) & _
                                         " and Type =1 order by dated desc ", 0)
        ' Because the query uses top 1, this loop runs at most once.
        If Orec.RecordCount > 0 Then
            While Not Orec.EOF
                Label31.Text = "Last Price : " & KPCurrencyFormat(Orec.Fields("Price").Value, 2) & " On Dated : " & Format(Orec.Fields("Dated").Value, "dd-MM-yyyy")
                Orec.MoveNext()
            End While
        End If


    End Sub

    Private Sub txtTab1Date_Text_GotFocus(sender As Object, e As System.EventArgs) Handles txtTab1Date.Text_GotFocus
        ' Focusing the date box disarms the check until Enter is pressed again.
        Me.tmpCheckValidate = False
    End Sub

    Private Sub txtTab1Date_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTab1Date.Text_KeyDown
        If e.KeyCode = Keys.Enter Then Me.tmpCheckValidate = True
    End Sub

    Private Sub txtTab1Date_Validated(sender As Object, e As System.EventArgs) Handles txtTab1Date.Validated
        If Me.tmpCheckValidate = False Then Exit Sub
        Dim Oup As ADODB.Recordset
        Dim Orec As ADODB.Recordset
        Orec = New ADODB.Recordset
        Orec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Oup = New ADODB.Recordset
        Oup.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Filters only on date and Type, so the grid lists every worker, item and process priced
        ' on that date.
        Orec = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & _
                                        C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & _
                                        "  and Type =1 ", 0)
        txtTab1Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        Tab1List.Items.Clear()
        Tab1List.Refresh()
        Dim tmp(10) As String
        While Not Orec.EOF
            tmp(0) = "" : tmp(1) = "" : tmp(2) = "" : tmp(3) = "" : tmp(4) = "" : tmp(5) = "" : tmp(6) = "" : tmp(7) = "" : tmp(8) = "" : tmp(9) = ""
            tmp(0) = Format(Orec.Fields("Dated").Value, "dd-MM-yyyy")
            tmp(1) = C_MS.MasterCode2Name(Orec.Fields("WorkerCode").Value)
            tmp(2) = C_MS.MasterCode2Name(Orec.Fields("ItemCode").Value)
            tmp(3) = C_MS.MasterCode2Name(Orec.Fields("ProcessCode").Value)
            tmp(4) = KPCurrencyFormat(Orec.Fields("Price").Value, 2)
            ' As in the worker lookup, the box ends with the last row's price, whatever its worker
            ' or item.
            txtTab1Price.TextBox1.Text = KPCurrencyFormat(Orec.Fields("Price").Value, 2)
            tmp(5) = Orec.Fields("ApplyOn").Value
            Dim mitm As New ListViewItem(tmp)
            mitm.Tag = Orec.Fields("Srno").Value & ";"
            Tab1List.Items.Add(mitm)
            Orec.MoveNext()
        End While
        Label31.Text = ""
        ' Most recent Type 1 price on or before the date, across all workers, items and processes.
        Orec = C_EQ.RunSqlQueryReturn("SELECT top 1  Price,Dated  FROM LabourChargesStracture where Dated <= " & C_MS. _
                           getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & _
                                         "  and Type =1 order by dated desc ", 0)
        If Orec.RecordCount > 0 Then
            While Not Orec.EOF
                Label31.Text = "Last Price : " & KPCurrencyFormat(Orec.Fields("Price").Value, 2) & " On Dated : " & Format(Orec.Fields("Dated").Value, "dd-MM-yyyy")
                Orec.MoveNext()
            End While
        End If

    End Sub


    Private Sub txtTab1Item_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab1Item.Load

    End Sub

    Private Sub txtTab1Item_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab1Item.Text_GotFocus
        Me.tmpCheckValidate = False
    End Sub
    Private Sub txtTab1Item_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab1Item.Text_KeyDown
        If e.KeyCode = Keys.Enter Then Me.tmpCheckValidate = True
        ' Same add flow as the worker field, but against the item master and its add permission.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtTab1Item.ListBox1.Items.Clear()
            txtTab1Item.ListBox1.Items.Add(Master_F3)
            txtTab1Item.ListBox1.SelectedIndex = 0
            txtTab1Item.TextBox1.Text = Master_F3
            Master_F3 = ""
            ' Set only when a new item name came back from the add dialog.
            CompInfo.EnterKey_GridList = True
        End If
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then '<========== ALT+M (Modify)
            If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtTab1Item.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtTab1Item.ListBox1.Items.Clear()
            txtTab1Item.ListBox1.Items.Add(Master_AltM)
            txtTab1Item.ListBox1.SelectedIndex = 0
            txtTab1Item.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    Private Sub txtTab1Item_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab1Item.Validated
        If Me.tmpCheckValidate = False Then Exit Sub
        Dim Oup As ADODB.Recordset
        Dim Orec As ADODB.Recordset
        Orec = New ADODB.Recordset
        Orec.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Oup = New ADODB.Recordset
        Oup.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Dim ItemMaster As GALRAZO.NewMasterService.udtMasterItem
        ' The code comes from the list box text rather than the typed text; the item's units
        ' decide which unit choices are offered.
        ItemMaster = C_NMS.LoadItemMaster((C_MS.MasterName2Code(Me.txtTab1Item.ListBox1.Text, 6, 0)), "", False, 0, 9, Nothing, 0)
        Me.Label8.Text = C_MS.MasterCode2Name(ItemMaster.MainUnit)
        Me.txtTab1ApplicableOn.ListBox1.Items.Clear()
        Me.txtTab1ApplicableOn.ListBox1.Items.Add("Main Unit")
        ' Main Unit is always offered. Alt. Unit is added only when it differs from the main unit,
        ' and Sub Unit only when it differs from the alternate unit. For example, if the alternate
        ' and sub units are equal but the main unit differs, only Main Unit and Alt. Unit appear.
        If ItemMaster.MainUnit <> ItemMaster.AltUnit Then Me.txtTab1ApplicableOn.ListBox1.Items.Add("Alt. Unit")
        If ItemMaster.AltUnit <> ItemMaster.SubUnit Then Me.txtTab1ApplicableOn.ListBox1.Items.Add("Sub Unit")
        ' Defaults to Main Unit, which is always in the list.
        Me.txtTab1ApplicableOn.TextBox1.Text = "Main Unit"
        ' Matches on all four keys and sets only the price box; the grid is not touched here.
        Orec = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & _
                                      C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & _
                                      " and WorkerCode=" & C_MS.MasterName2Code(txtTab1Worker.TextBox1.Text, 210, 0) & _
                                      " and ItemCode=" & C_MS.MasterName2Code(Me.txtTab1Item.TextBox1.Text, 6, 0) & _
                                      " and ProcessCode=" & C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, 206, 0) & _
                                      "  and Type =1 ", 0)
        txtTab1Price.TextBox1.Text = KPCurrencyFormat(0, 2)
        While Not Orec.EOF
            txtTab1Price.TextBox1.Text = KPCurrencyFormat(Orec.Fields("Price").Value, 2)

            Orec.MoveNext()
        End While
        Label31.Text = ""
        ' Same latest-on-or-before lookup, narrowed to this worker, item and process.
        Orec = C_EQ.RunSqlQueryReturn("SELECT top 1  Price,Dated  FROM LabourChargesStracture where Dated <= " & C_MS. _
                           getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & _
                                         "  and WorkerCode=" & C_MS.MasterName2Code(txtTab1Worker.TextBox1.Text, 210, 0) & _
                                      " and ItemCode=" & C_MS.MasterName2Code(Me.txtTab1Item.TextBox1.Text, 6, 0) & _
                                     " and ProcessCode=" & C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, 206, 0) & _
                                        " and Type =1 order by dated desc ", 0)
        If Orec.RecordCount > 0 Then
            While Not Orec.EOF
                Label31.Text = "Last Price : " & KPCurrencyFormat(Orec.Fields("Price").Value, 2) & " On Dated : " & Format(Orec.Fields("Dated").Value, "dd-MM-yyyy")
                Orec.MoveNext()
            End While
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Button2, Button13 and Button12 switch to tabs 1, 2 and 0 by zero-based index.
        Me.TabControl1.SelectTab(1)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Me.TabControl1.SelectTab(2)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Me.TabControl1.SelectTab(0)
    End Sub

End Class
