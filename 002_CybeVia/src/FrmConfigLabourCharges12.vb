' Maintains labour charge rates in the LabourChargesStracture table, keyed by date and by worker,
' item and process codes. Load sizes the form to the screen, sets up the unit choices and list
' columns for six tabs, and sets each tab's date to the newest date saved for its Type. It then
' removes the tab pages that the inventory setting does not call for. On tab 1, choosing a unit
' shows that unit's name for the selected item, and the down button updates or inserts a Type 1
' row and then reloads Tab1List. Focus and Enter handlers share the tmpCheckValidate flag.
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Math
Imports GALRAZO

Partial Public Class FrmConfigLabourCharges
    Inherits System.Windows.Forms.Form

#Region "Tab-1 : Item Wise Labour Charges"

    ''' <summary>
    ''' Runs on every change of the applicable-on text. It reloads the item whose name is in
    ''' txtTab1Item's list box, then shows the name of the matching unit code in Label8. Only the
    ''' three exact strings added in Load are matched, so any other text leaves Label8 showing its
    ''' previous unit name.
    ''' </summary>
    Private Sub txtListItemPer_Text_Change(ByVal sender As Object, ByVal e As EventArgs) Handles txtTab1ApplicableOn.Text_Change
        ' The item name is turned into a code with MasterName2Code before LoadItemMaster is
        ' called; the returned record supplies MainUnit, AltUnit and SubUnit below.
        Dim udtItem As NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(txtTab1Item.ListBox1.Text, MasterType.ItemName, 0), "", False, 0, 9, Date.MinValue, 0)

        If txtTab1ApplicableOn.TextBox1.Text = "Main Unit" Then
            Label8.Text = C_MS.MasterCode2Name(udtItem.MainUnit)
        ElseIf txtTab1ApplicableOn.TextBox1.Text = "Alt. Unit" Then
            Label8.Text = C_MS.MasterCode2Name(udtItem.AltUnit)
        ElseIf txtTab1ApplicableOn.TextBox1.Text = "Sub Unit" Then
            Label8.Text = C_MS.MasterCode2Name(udtItem.SubUnit)
        End If
    End Sub

    ''' <summary>
    ''' Entering the applicable-on box resets the shared flag to False, so it only becomes True
    ''' after Enter is pressed in that box (see the KeyDown handler below).
    ''' </summary>
    Private Sub txtListItemPer_Text_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtTab1ApplicableOn.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    ''' <summary>
    ''' Only the Enter key sets the flag; other keys leave it as it was since the last focus.
    ''' </summary>
    Private Sub txtListItemPer_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtTab1ApplicableOn.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            tmpCheckValidate = True
        End If
    End Sub

    ''' <summary>
    ''' Saves one item-wise (Type 1) rate. It looks for a row with the same date, item, worker and
    ''' process, updates it if found or inserts a new one otherwise, and then reloads the list for
    ''' the entered date, worker and process.
    ''' </summary>
    Private Sub cmdTab1Down_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTab1Down.Click

        Dim MyRecordSet As ADODB.Recordset
        Dim sbSql As String
        Dim lngSrno As Long
        Dim itmX As ListViewItem
        Dim strArr(0 To 10) As String

        ' CDbl is applied to this text further down, so non-numeric input has to stop here. For
        ' example "12.5" passes, while "abc" shows the message and returns focus to the price box
        ' without touching the table.
        If Not IsNumeric(txtTab1Price.TextBox1.Text) Then
            MsgBox("Enter a numeric price.")
            txtTab1Price.Focus()
            Exit Sub
        End If
        ' The label is filled before any query runs, so it shows the keys of the save that was
        ' attempted.
        lblLastSave1.Text = "Last Save (Worker : " & txtTab1Worker.TextBox1.Text & "  Item : " & txtTab1Item.TextBox1.Text & " Process : " & txtTab1Process.TextBox1.Text & " )"
        lblLastSave1.Visible = True

        ' Check if EXISTS.. then 
        sbSql = ""

        MyRecordSet = New ADODB.Recordset
        MyRecordSet.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Existence check. Each name goes through MasterName2Code and the date through
        ' SetDate_String_2_DateDDMM and getLongDate, so the WHERE clause compares codes and a long
        ' date value, not the text shown on screen.
        MyRecordSet = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & _
                             C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab1Item.TextBox1.Text, MasterType.ItemName, 0) & _
                             "  and WorkerCode = " & C_MS.MasterName2Code(txtTab1Worker.TextBox1.Text, MasterType.WorkerName, 0) & _
                             " and ProcessCode = " & C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, MasterType.ProcessName, 0) & " and Type =1 ", 0)

        ' NOW Check if we Update....
        lngSrno = MaxCode(1)

        ' lngSrno is worked out before this branch but only the insert uses it. The update leaves
        ' Srno alone, so an existing row keeps its serial number.
        If MyRecordSet.RecordCount > 0 Then

            ' The SET list writes the key columns back with the same values that the WHERE clause
            ' matches on. In effect, only Price and ApplyOn change.
            sbSql = "Update  LabourChargesStracture set "
            sbSql = sbSql & "[Type] = 1"
            sbSql = sbSql & ",[WorkerCode] = " & C_MS.MasterName2Code(txtTab1Worker.TextBox1.Text, MasterType.WorkerName, 0) & " "
            sbSql = sbSql & ",[ItemCode] = " & C_MS.MasterName2Code(txtTab1Item.TextBox1.Text, MasterType.ItemName, 0) & " "
            sbSql = sbSql & ",[ProcessCode] = " & C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, MasterType.ProcessName, 0) & " "
            sbSql = sbSql & ",[Dated] = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & " "
            sbSql = sbSql & ",[Price] = " & CDbl(txtTab1Price.TextBox1.Text) & " "
            ' Each apostrophe is doubled so that the unit text stays inside the SQL string
            ' literal. The three unit choices contain none, so they pass through unchanged.
            sbSql = sbSql & ",[ApplyOn] = '" & Replace(txtTab1ApplicableOn.TextBox1.Text, "'", "''") & "'"

            sbSql = sbSql & " where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab1Item.TextBox1.Text, MasterType.ItemName, 0) & _
                             "  and WorkerCode = " & C_MS.MasterName2Code(txtTab1Worker.TextBox1.Text, MasterType.WorkerName, 0) & _
                             " and ProcessCode = " & C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, MasterType.ProcessName, 0) & " and Type =1  "

            C_EQ.RunSqlQueryExecute(sbSql, 0, 0, "")

        Else
            ' New rows get lngSrno from MaxCode(1) and a fixed Type of 1, the same Type the search
            ' and list queries filter on.
            sbSql = "Insert into LabourChargesStracture " & _
                                 " ([Srno],[Type],[WorkerCode],[ItemCode],[ProcessCode],[Dated],[Price],[ApplyOn]) "
            sbSql = sbSql & " values (" & lngSrno & ",1" & "," & C_MS.MasterName2Code(txtTab1Worker.TextBox1.Text, MasterType.WorkerName, 0) & "," & C_MS.MasterName2Code(txtTab1Item.TextBox1.Text, MasterType.ItemName, 0) & "," & C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, MasterType.ProcessName, 0) & ","
            sbSql = sbSql & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & "," & CDbl(txtTab1Price.TextBox1.Text) & ","
            sbSql = sbSql & "'" & Replace(txtTab1ApplicableOn.TextBox1.Text, "'", "''") & "'"
            sbSql = sbSql & ")"
            C_EQ.RunSqlQueryExecute(sbSql, 0, 0, "")
        End If

        ' Refresh List
        MyRecordSet = C_EQ.RunSqlQueryReturn("SELECT *  FROM LabourChargesStracture where Dated = " & _
                         C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab1Date.TextBox1.Text, False)) & " and WorkerCode=" & C_MS.MasterName2Code(txtTab1Worker.TextBox1.Text, MasterType.WorkerName, 0) & " and ProcessCode=" & C_MS.MasterName2Code(txtTab1Process.TextBox1.Text, MasterType.ProcessName, 0) & "  and Type =1 ", 0)

        ' The reloaded list holds every item saved for the same date, worker and process, not just
        ' the one just saved. This lets the user see all item prices for that combination.
        Tab1List.Items.Clear()
        Tab1List.Refresh()

        ' Walks the recordset from its current position to EOF. If no rows come back, the list
        ' stays empty after the Clear above.
        While (MyRecordSet.EOF = False)
            ' strArr is reused for each row, so its slots are blanked first and a value from the
            ' previous row cannot carry over.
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

            ' The date is shown in the same dd-MM-yyyy form used for the date text boxes.
            strArr(0) = Format(MyRecordSet.Fields("Dated").Value, "dd-MM-yyyy")
            ' The stored codes are turned back into names for display, the reverse of the
            ' MasterName2Code lookups used when saving.
            strArr(1) = C_MS.MasterCode2Name(MyRecordSet.Fields("WorkerCode").Value)
            strArr(2) = C_MS.MasterCode2Name(MyRecordSet.Fields("ItemCode").Value)
            strArr(3) = C_MS.MasterCode2Name(MyRecordSet.Fields("ProcessCode").Value)
            ' KPCurrencyFormat is given 2 as its second argument before the price goes into the
            ' Price column.
            strArr(4) = KPCurrencyFormat(MyRecordSet.Fields("Price").Value, 2)
            strArr(5) = MyRecordSet.Fields("ApplyOn").Value

            ' The array has eleven slots. Slots 0 to 5 fill, in order, the six columns set up for
            ' Tab1List in Load.
            itmX = New ListViewItem(strArr)
            ' The Tag holds the row's Srno followed by a semicolon; for example, Srno 17 gives
            ' "17;".
            itmX.Tag = MyRecordSet.Fields("Srno").Value & ";"
            Tab1List.Items.Add(itmX)
            MyRecordSet.MoveNext()
        End While

        ' Item and price are cleared, but date, worker and process are kept. Focus moves to the
        ' process box, ready for the next entry.
        txtTab1Item.TextBox1.Text = ""
        txtTab1Price.TextBox1.Text = "0.00"
        txtTab1Process.Focus()
        ' Lets pending window messages, such as the focus change and list repaint, be handled
        ' before the handler returns.
        Application.DoEvents()

    End Sub

#End Region

    ''' <summary>
    ''' Sets up the form once, as described in the overview. The steps run in order: default dates
    ''' first, then the newest saved date per Type overrides them, then unused tabs are removed.
    ''' </summary>
    Private Sub frmPartyWiseSaleDiscMark_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Dim MyRecordset As ADODB.Recordset

        KpBackScreen1.frm = Me

        ' The form is sized from the stored screen size; for example, a screen height of 768 gives
        ' a form height of 656, placed 22 pixels from the top.
        Me.Height = CInt(CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' The top, left and bottom group boxes share one blue, and the background screen and the
        ' form share one pale colour.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(64, 128, 200)

        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        KpBackScreen1.lblTitle.Text = "Labour Charges Configuration"

        ' These three strings are the exact values compared in the applicable-on Text_Change
        ' handler, so both places must change together.
        txtTab1ApplicableOn.ListBox1.Items.Add("Main Unit")
        txtTab1ApplicableOn.ListBox1.Items.Add("Alt. Unit")
        txtTab1ApplicableOn.ListBox1.Items.Add("Sub Unit")
        txtTab1ApplicableOn.TextBox1.Text = "Main Unit"

        txtTab2ApplicableOn.ListBox1.Items.Add("Main Unit")
        txtTab2ApplicableOn.ListBox1.Items.Add("Alt. Unit")
        txtTab2ApplicableOn.ListBox1.Items.Add("Sub Unit")
        txtTab2ApplicableOn.TextBox1.Text = "Main Unit"

        txtTab3ApplicableOn.ListBox1.Items.Add("Main Unit")
        txtTab3ApplicableOn.ListBox1.Items.Add("Alt. Unit")
        txtTab3ApplicableOn.ListBox1.Items.Add("Sub Unit")
        txtTab3ApplicableOn.TextBox1.Text = "Main Unit"

        txtTab4ApplicableOn.ListBox1.Items.Add("Main Unit")
        txtTab4ApplicableOn.ListBox1.Items.Add("Alt. Unit")
        txtTab4ApplicableOn.ListBox1.Items.Add("Sub Unit")
        txtTab4ApplicableOn.TextBox1.Text = "Main Unit"

        ' Columns.Clear comes before Columns.Add so that the list never shows a doubled set of
        ' columns. Tabs 1 and 2 have worker and unit columns, tabs 3 and 4 have no worker, and
        ' tabs 5 and 6 have neither item nor unit.
        Tab1List.Columns.Clear()
        Tab1List.Items.Clear()
        Tab1List.Refresh()
        Tab1List.Columns.Add("Date", 100, HorizontalAlignment.Left)
        Tab1List.Columns.Add("Worker Name", 160, HorizontalAlignment.Left)
        Tab1List.Columns.Add("Item Name", 160, HorizontalAlignment.Left)
        Tab1List.Columns.Add("Process Name", 160, HorizontalAlignment.Left)
        Tab1List.Columns.Add("Price", 100, HorizontalAlignment.Left)
        Tab1List.Columns.Add("Applicable On", 100, HorizontalAlignment.Left)
        Tab1List.View = View.Details
        Tab1List.GridLines = True
        Tab1List.FullRowSelect = True


        Tab2List.Columns.Clear()
        Tab2List.Items.Clear()
        Tab2List.Refresh()
        Tab2List.Columns.Add("Date", 100, HorizontalAlignment.Left)
        Tab2List.Columns.Add("Worker Name", 160, HorizontalAlignment.Left)
        Tab2List.Columns.Add("Item Group Name", 160, HorizontalAlignment.Left)
        Tab2List.Columns.Add("Process Name", 160, HorizontalAlignment.Left)
        Tab2List.Columns.Add("Price", 100, HorizontalAlignment.Left)
        Tab2List.Columns.Add("Applicable On", 100, HorizontalAlignment.Left)
        Tab2List.View = View.Details
        Tab2List.GridLines = True
        Tab2List.FullRowSelect = True

        Tab3List.Columns.Clear()
        Tab3List.Items.Clear()
        Tab3List.Refresh()
        Tab3List.Columns.Add("Date", 100, HorizontalAlignment.Left)
        Tab3List.Columns.Add("Item Name", 160, HorizontalAlignment.Left)
        Tab3List.Columns.Add("Process Name", 160, HorizontalAlignment.Left)
        Tab3List.Columns.Add("Price", 100, HorizontalAlignment.Left)
        Tab3List.Columns.Add("Applicable On", 100, HorizontalAlignment.Left)
        Tab3List.View = View.Details
        Tab3List.GridLines = True
        Tab3List.FullRowSelect = True

        Tab4List.Columns.Clear()
        Tab4List.Items.Clear()
        Tab4List.Refresh()
        Tab4List.Columns.Add("Date", 100, HorizontalAlignment.Left)
        Tab4List.Columns.Add("Item Group Name", 160, HorizontalAlignment.Left)
        Tab4List.Columns.Add("Process Name", 160, HorizontalAlignment.Left)
        Tab4List.Columns.Add("Price", 100, HorizontalAlignment.Left)
        Tab4List.Columns.Add("Applicable On", 100, HorizontalAlignment.Left)
        Tab4List.View = View.Details
        Tab4List.GridLines = True
        Tab4List.FullRowSelect = True

        Tab5List.Columns.Clear()
        Tab5List.Items.Clear()
        Tab5List.Refresh()
        Tab5List.Columns.Add("Date", 100, HorizontalAlignment.Left)
        Tab5List.Columns.Add("Worker Name", 160, HorizontalAlignment.Left)
        Tab5List.Columns.Add("Process Name", 160, HorizontalAlignment.Left)
        Tab5List.Columns.Add("Price", 100, HorizontalAlignment.Left)
        Tab5List.View = View.Details
        Tab5List.GridLines = True
        Tab5List.FullRowSelect = True

        Tab6List.Columns.Clear()
        Tab6List.Items.Clear()
        Tab6List.Refresh()
        Tab6List.Columns.Add("Date", 100, HorizontalAlignment.Left)
        Tab6List.Columns.Add("Worker Group Name", 160, HorizontalAlignment.Left)
        Tab6List.Columns.Add("Process Name", 160, HorizontalAlignment.Left)
        Tab6List.Columns.Add("Price", 100, HorizontalAlignment.Left)
        Tab6List.View = View.Details
        Tab6List.GridLines = True
        Tab6List.FullRowSelect = True

        ' CompInfo.LastCheckDate is stored as today's date in dd-MM-yyyy form.
        CompInfo.LastCheckDate = Format(Now, "dd-MM-yyyy")

        ' Every tab starts on the same default date: the books-from date when LoadBooksFromFY is
        ' True, otherwise today. The queries below may replace this default for each tab.
        If NewGlobalConstant.CompanyInfoIxdatix.LoadBooksFromFY = True Then
            txtTab1Date.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            txtTab2Date.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            txtTab3Date.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            txtTab4Date.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            txtTab5Date.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            txtTab6Date.TextBox1.Text = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        Else
            txtTab1Date.TextBox1.Text = Format(Now, "dd-MM-yyyy")
            txtTab2Date.TextBox1.Text = Format(Now, "dd-MM-yyyy")
            txtTab3Date.TextBox1.Text = Format(Now, "dd-MM-yyyy")
            txtTab4Date.TextBox1.Text = Format(Now, "dd-MM-yyyy")
            txtTab5Date.TextBox1.Text = Format(Now, "dd-MM-yyyy")
            txtTab6Date.TextBox1.Text = Format(Now, "dd-MM-yyyy")
        End If

        'Load Last Entry Here...
        MyRecordset = New ADODB.Recordset
        ' A client-side cursor is set on the new recordset before it is replaced by the value that
        ' RunSqlQueryReturn returns.
        MyRecordset.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Tab
        MyRecordset = C_EQ.RunSqlQueryReturn("SELECT top 1 dated  FROM LabourChargesStracture where Type =1 order by dated desc", 0)
        ' Each query takes the newest date saved for one Type (1 to 6) and puts it in the matching
        ' tab's date box. A Type with no rows leaves that tab on the default date set above.
        If MyRecordset.RecordCount > 0 Then
            txtTab1Date.TextBox1.Text = SetDate_2_TextBoxDDMM(MyRecordset.Fields("dated").Value)
        End If

        MyRecordset = C_EQ.RunSqlQueryReturn("SELECT top 1 dated  FROM LabourChargesStracture where Type =2 order by dated desc", 0)
        If MyRecordset.RecordCount > 0 Then
            txtTab2Date.TextBox1.Text = SetDate_2_TextBoxDDMM(MyRecordset.Fields("dated").Value)
        End If

        MyRecordset = C_EQ.RunSqlQueryReturn("SELECT top 1 dated  FROM LabourChargesStracture where Type =3 order by dated desc", 0)
        If MyRecordset.RecordCount > 0 Then
            txtTab3Date.TextBox1.Text = SetDate_2_TextBoxDDMM(MyRecordset.Fields("dated").Value)
        End If

        MyRecordset = C_EQ.RunSqlQueryReturn("SELECT top 1 dated  FROM LabourChargesStracture where Type =4 order by dated desc", 0)
        If MyRecordset.RecordCount > 0 Then
            txtTab4Date.TextBox1.Text = SetDate_2_TextBoxDDMM(MyRecordset.Fields("dated").Value)
        End If

        MyRecordset = C_EQ.RunSqlQueryReturn("SELECT top 1 dated  FROM LabourChargesStracture where Type =5 order by dated desc", 0)
        If MyRecordset.RecordCount > 0 Then
            txtTab5Date.TextBox1.Text = SetDate_2_TextBoxDDMM(MyRecordset.Fields("dated").Value)
        End If

        MyRecordset = C_EQ.RunSqlQueryReturn("SELECT top 1 dated  FROM LabourChargesStracture where Type =6 order by dated desc", 0)
        If MyRecordset.RecordCount > 0 Then
            txtTab6Date.TextBox1.Text = SetDate_2_TextBoxDDMM(MyRecordset.Fields("dated").Value)
        End If

        'Load Tabs From Here... Make YES /NO from inventory setings
        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesAppiedOn = EnumLabourChargesApplied.NotApplied Then
            ' Each branch removes five of the six pages and so leaves exactly one; for example,
            ' NotApplied keeps TabPage1 and Item keeps TabPage2. If the setting matches no branch,
            ' all six pages stay.
            TabControl1.TabPages.Remove(TabPage2)
            TabControl1.TabPages.Remove(TabPage3)
            TabControl1.TabPages.Remove(TabPage4)
            TabControl1.TabPages.Remove(TabPage5)
            TabControl1.TabPages.Remove(TabPage6)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesAppiedOn = EnumLabourChargesApplied.Item Then
            ' TabPage1 is removed here, so its Type 1 save path cannot be reached under this
            ' setting.
            TabControl1.TabPages.Remove(TabPage1)
            TabControl1.TabPages.Remove(TabPage3)
            TabControl1.TabPages.Remove(TabPage4)
            TabControl1.TabPages.Remove(TabPage5)
            TabControl1.TabPages.Remove(TabPage6)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesAppiedOn = EnumLabourChargesApplied.ItemProcess Then
            TabControl1.TabPages.Remove(TabPage1)
            TabControl1.TabPages.Remove(TabPage2)
            TabControl1.TabPages.Remove(TabPage4)
            TabControl1.TabPages.Remove(TabPage5)
            TabControl1.TabPages.Remove(TabPage6)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesAppiedOn = EnumLabourChargesApplied.ItemGroupProcess Then
            TabControl1.TabPages.Remove(TabPage1)
            TabControl1.TabPages.Remove(TabPage2)
            TabControl1.TabPages.Remove(TabPage3)
            TabControl1.TabPages.Remove(TabPage5)
            TabControl1.TabPages.Remove(TabPage6)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesAppiedOn = EnumLabourChargesApplied.Worker Then
            TabControl1.TabPages.Remove(TabPage1)
            TabControl1.TabPages.Remove(TabPage2)
            TabControl1.TabPages.Remove(TabPage3)
            TabControl1.TabPages.Remove(TabPage4)
            TabControl1.TabPages.Remove(TabPage6)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesAppiedOn = EnumLabourChargesApplied.WorkerProcess Then
            TabControl1.TabPages.Remove(TabPage1)
            TabControl1.TabPages.Remove(TabPage2)
            TabControl1.TabPages.Remove(TabPage3)
            TabControl1.TabPages.Remove(TabPage4)
            TabControl1.TabPages.Remove(TabPage6)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.LabourChargesAppiedOn = EnumLabourChargesApplied.WorkerWorkerGroupProcess Then
            TabControl1.TabPages.Remove(TabPage1)
            TabControl1.TabPages.Remove(TabPage2)
            TabControl1.TabPages.Remove(TabPage3)
            TabControl1.TabPages.Remove(TabPage4)
            TabControl1.TabPages.Remove(TabPage5)
        End If

    End Sub

#Region "tab3"

    ''' <summary>
    ''' Focus on the worker box also resets the shared tmpCheckValidate flag, just as focus on the
    ''' applicable-on box does.
    ''' </summary>
    Private Sub txtTab1Party_Text_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtTab1Worker.Text_GotFocus
        tmpCheckValidate = False
    End Sub

#End Region

End Class
