' Edits the labour lines attached to one item row of a voucher: each grid line names a worker, a
' process, a quantity with its unit, and a price and amount, and is stored as one LabourCharges
' record keyed by FormID and ItemGridSrno. The caller fills the public fields before the form
' loads; Load builds the 11-column grid, fills the unit picker and then calls LoadGridModify to
' read back saved lines and set the Y/N apply flag. Typing on a cell opens an overlay editor
' placed over that cell, and pressing Enter in the overlay writes the value back, moves to the
' next visible column or the next row's first cell, and hides the overlay. RecalculateGrid keeps
' lblQty equal to the Qty column total. cmdSave checks that total against Grid_MainQty, then
' InsertGridChanges deletes and rewrites the item's lines and YesNoClick is set to 1 before
' closing.
Partial Public Class frmLabourCharges
    ''' <summary>
    ''' drag is true between a MouseDown and a MouseUp on lblTitle; mousex and mousey hold the
    ''' cursor's offset from the form's top-left corner at MouseDown, so the form follows the cursor
    ''' without jumping.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer


    ''' <summary>
    ''' Identity of the voucher and item row being edited, set by the caller before the form is
    ''' shown. FormID with ItemGridSrno selects the LabourCharges rows that LoadGridModify reads and
    ''' InsertGridChanges deletes; the other values are copied into every inserted line.
    ''' </summary>
    Public FormID As String
    Public Rectype As Integer
    Public RectypeAdjustID As Integer
    Public Dated As Date
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public ItemGridSrno As Integer
    ''' <summary>
    ''' Process name put into the Process cell when a worker is chosen on a line whose Process is
    ''' still empty.
    ''' </summary>
    Public VchProcessName As String


    ''' <summary>
    ''' Item master code; saved as MasterCode and passed to C_MS.Labourcharges to look up a default
    ''' price.
    ''' </summary>
    Public ItemCode As Long
    ''' <summary>
    ''' Unit names and quantities of the item row as passed in by the caller. The main, alt and sub
    ''' unit names fill the unit picker and are saved as V10 to V12; Grid_TagUnitName and
    ''' Grid_TagQty seed new lines; Grid_MainQty is the total the Qty column must match when saving.
    ''' </summary>
    Public Grid_TagUnitCode As Long
    Public Grid_TagUnitName As String
    Public Grid_MainUnitName As String
    Public Grid_AltUnitName As String
    Public Grid_SubUnitName As String
    Public Grid_ConFAU As Double
    Public Grid_ConFTypeAU As Double
    Public Grid_ConFSU As Double
    Public Grid_ConFTypeSU As Double
    Public Grid_TagQty As Double
    Public Grid_MainQty As Double
    Public Grid_AltQty As Double
    Public Grid_SubQty As Double
    Public Grid_Price As Double
    Public Grid_Amount As Double


    ''' <summary>
    ''' Column indexes of the labour grid. tmpGrdIndex is the column count, one past the last index,
    ''' so a new column needs its own index, a shift of every later index, and a larger tmpGrdIndex.
    ''' </summary>
    Dim GrdTag_Worker As Integer = 0
    Dim GrdTag_Process As Integer = 1
    Dim GrdTag_Qty As Integer = 2
    Dim GrdTag_Unit As Integer = 3
    Dim GrdTag_Price As Integer = 4
    Dim GrdTag_Amt As Integer = 5
    Dim GrdTag_MainQty As Integer = 6
    Dim GrdTag_AltQty As Integer = 7
    Dim GrdTag_SubQty As Integer = 8
    Dim GrdTag_TrackingID As Integer = 9
    Dim GrdTag_Remarks As Integer = 10
    Dim tmpGrdIndex As Integer = 11

    ''' <summary>
    ''' Escape closes without saving; F2 goes through cmdSave_Click, so the quantity check runs
    ''' exactly as it does for the Save button.
    ''' </summary>
    Private Sub frmLabourCharges_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Lays out the grid, places the total labels under their columns, fills the unit list, and
    ''' only then loads the saved lines.
    ''' </summary>
    Private Sub frmLabourCharges_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ColumnCount has to be set before any Columns(index) access below, otherwise those
        ' indexes would be out of range.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex

        KpGridW1.Grid.Columns(GrdTag_Worker).Name = "Worker"
        KpGridW1.Grid.Columns(GrdTag_Process).Name = "Process"
        KpGridW1.Grid.Columns(GrdTag_Qty).Name = "Qty"
        KpGridW1.Grid.Columns(GrdTag_Unit).Name = "Unit"
        KpGridW1.Grid.Columns(GrdTag_Price).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_Amt).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "MainQty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "AltQty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "SubQty"
        KpGridW1.Grid.Columns(GrdTag_TrackingID).Name = "TrackingID"
        KpGridW1.Grid.Columns(GrdTag_Remarks).Name = "Remarks"

        KpGridW1.Grid.Columns(GrdTag_Worker).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Process).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Qty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Unit).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Price).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amt).Width = 100
        ' The three quantity columns stay hidden but are still filled and saved as V7, V8 and V9.
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False

        ' For RectypeAdjustID 36 the Price and Amount columns are hidden and their width goes to
        ' the four columns still shown; the hidden cells are still written by InsertGridChanges.
        If RectypeAdjustID = 36 Then ' Process
            KpGridW1.Grid.Columns(GrdTag_Price).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Amt).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Worker).Width = 200
            KpGridW1.Grid.Columns(GrdTag_Process).Width = 200
            KpGridW1.Grid.Columns(GrdTag_Qty).Width = 150
            KpGridW1.Grid.Columns(GrdTag_Unit).Width = 150
        End If

        KpGridW1.Grid.Columns(GrdTag_Worker).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Process).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Price).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Amt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' All rows exist up front; LoadGridModify fills saved lines into them by position starting
        ' at row 0, and the Enter moves step to CurrentRow.Index + 1.
        KpGridW1.Grid.RowCount = 100

        ' The labels take the display rectangle of the Qty and Amount cells of the current row,
        ' offset by the grid's Left, so they line up under those columns. GetCellDisplayRectangle
        ' gives an empty rectangle for a column that is not shown, so when Amount is hidden for
        ' RectypeAdjustID 36 lblTotalAmt gets width 0.
        lblQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblTotalAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amt, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblTotalAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amt, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' Row headers show 1-based numbers: row index 0 is labelled 1.
        For Each r As DataGridViewRow In Me.KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
        ' Shows the total for the still empty grid; LoadGridModify recalculates again once saved
        ' lines are in.
        RecalculateGrid()

        ' The main unit is always listed. Alt is added only when it differs from Main, and Sub
        ' only when it differs from Alt; for example Main Kg, Alt Kg, Sub Gm lists Kg and Gm.
        txtUnit.ListBox1.Items.Clear()
        txtUnit.ListBox1.Items.Add(Grid_MainUnitName)
        If Grid_MainUnitName <> Grid_AltUnitName Then
            txtUnit.ListBox1.Items.Add(Grid_AltUnitName)
        End If
        If Grid_SubUnitName <> Grid_AltUnitName Then
            txtUnit.ListBox1.Items.Add(Grid_SubUnitName)
        End If

        ' Runs after the grid and unit list are ready; it fills the rows and sets the apply flag,
        ' whose Text_Change handler shows or hides the grid.
        LoadGridModify()
    End Sub

    ''' <summary>
    ''' Captures the cursor's offset from the form's corner so MouseMove can keep that offset while
    ''' the title is dragged.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True  'Sets drag true so we can move form
        mousex = Windows.Forms.Cursor.Position.X - Me.Left 'Sets x position
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top 'Sets y position
    End Sub

    ''' <summary>
    ''' Keeps the captured offset: if the press was 30 px right of the form's Left, a cursor at X
    ''' 500 puts Left at 470.
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag = True Then 'checks to see if we are aloud to move the form
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub


    ''' <summary>
    ''' After this, mouse moves over the title leave the form in place.
    ''' </summary>
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub


    ''' <summary>
    ''' Validates the Qty total, saves, and closes with YesNoClick = 1 as the success result.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' lblQty.Text is compared with the Double Grid_MainQty through VB's implicit conversion.
        ' The check applies only while the grid is visible, that is while the apply flag is Y;
        ' with N the save runs straight away, which deletes the item's lines and inserts none.
        If lblQty.Text <> Grid_MainQty And KpGridW1.Visible = True Then
            ' YesNoClick is reset before the message so that a result of 0 or 27 after it closes
            ' returns focus to the grid and skips saving.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Main qty. and Item Grid qty. are not matching."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If (YesNoClick = 27 Or YesNoClick = 0) Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If
        ' Errors inside InsertGridChanges are caught there and not reported, so execution reaches
        ' the close with YesNoClick = 1 even when a statement fails.
        InsertGridChanges()
        YesNoClick = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads this item's saved lines in Srno order into grid rows 0, 1, 2 and so on, turning stored
    ''' master codes back into names, then sets the apply flag from whether row 0 has a worker.
    ''' </summary>
    Private Sub LoadGridModify()
        Dim rs As New ADODB.Recordset
        Dim tmpSql As String
        Dim tmpCount As Integer

        ' Single quotes inside FormID are doubled so the SQL string literal stays closed;
        ' ItemGridSrno is numeric and concatenated as is.
        tmpSql = "SELECT *  FROM LabourCharges  where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and   ItemSrno = " & ItemGridSrno & "   order by Srno "
        tmpCount = 0
        rs = C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)
        While Not rs.EOF
            ' Stored columns map by position: v1 worker, v2 process and v4 unit are master codes
            ' shown as names, v3 and v5 to v9 are numbers shown with two decimals, and
            ' InsertGridChanges writes them back in the same order.
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Worker).Value = C_MS.MasterCode2Name(rs.Fields("v1").Value)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Process).Value = C_MS.MasterCode2Name(rs.Fields("v2").Value)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Qty).Value = KPCurrencyFormat(rs.Fields("v3").Value, 2)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(rs.Fields("v4").Value)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Price).Value = KPCurrencyFormat(rs.Fields("v5").Value, 2)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Amt).Value = KPCurrencyFormat(rs.Fields("v6").Value, 2)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(rs.Fields("v7").Value, 2)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(rs.Fields("v8").Value, 2)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(rs.Fields("v9").Value, 2)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_TrackingID).Value = rs.Fields("TrackingID").Value
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Remarks).Value = rs.Fields("Remarks").Value
            ' Each record goes into the next grid row, so the grid order follows the query's Srno
            ' order.
            tmpCount = tmpCount + 1
            rs.MoveNext()
        End While
        rs.Close()
        ' Recompute lblQty from the loaded Qty cells so the save check sees the saved total.
        RecalculateGrid()

        ' Row 0's Worker decides the flag: a saved line gives Y and shows the grid, none gives N
        ' and hides it. Len of an empty cell's Nothing value is 0.
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_Worker).Value) > 0 Then
            txtApplyLabour.TextBox1.Text = "Y"
        Else
            txtApplyLabour.TextBox1.Text = "N"
        End If
    End Sub

    ''' <summary>
    ''' Replaces the item's saved lines: deletes every LabourCharges row for FormID and
    ''' ItemGridSrno, then, when the grid is visible, inserts one row per grid line from the top
    ''' down to the first line whose Worker is empty.
    ''' </summary>
    Private Sub InsertGridChanges()
        Dim rs As ADODB.Recordset
        Dim GridInsertRecordString As String
        Dim tmpSql As String
        Dim i As Integer
        Dim tmpIns_Group As List(Of Galaxy)
        Dim j As Integer

        Try
            rs = New ADODB.Recordset

            ' The delete comes first and does not depend on the grid, so with the apply flag at N
            ' the item ends with no saved lines.
            tmpSql = "Delete from  LabourCharges where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  ItemSrno = " & ItemGridSrno & " "
            rs = C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)


            If KpGridW1.Visible = True Then
                For i = 0 To Me.KpGridW1.Grid.Rows.Count - 1 'Loop for rows count 
                    ' The first empty Worker ends the save, so lines typed below a gap are not
                    ' stored. VB's = treats an empty string as equal to Nothing, so a blank worker
                    ' name also stops the loop.
                    If KpGridW1.Grid.Rows(i).Cells(GrdTag_Worker).Value = Nothing Then
                        Exit For
                    End If
                    ' Each Galaxy pairs a column name with the value text that goes into the
                    ' statement; the list order becomes the column order of the INSERT.
                    tmpIns_Group = New List(Of Galaxy)()
                    GridInsertRecordString = ""

                    tmpIns_Group.Add(New Galaxy("FormID ", KP_StringValue(FormID)))
                    tmpIns_Group.Add(New Galaxy("VchCode", KP_LongValue(Vchcode)))
                    tmpIns_Group.Add(New Galaxy("VchType", Vchtype))
                    tmpIns_Group.Add(New Galaxy("VchNo", KP_StringValue(VchNo)))
                    tmpIns_Group.Add(New Galaxy("RecType", Rectype))
                    tmpIns_Group.Add(New Galaxy("AdjRecType", RectypeAdjustID))
                    tmpIns_Group.Add(New Galaxy("ItemSrno", ItemGridSrno))
                    ' SrNo is the 1-based grid position, which LoadGridModify's ORDER BY Srno uses
                    ' to put lines back in the same rows.
                    tmpIns_Group.Add(New Galaxy("SrNo", i + 1))
                    tmpIns_Group.Add(New Galaxy("MasterCode", ItemCode))
                    ' The date is written between # signs, the Access SQL date literal form, as
                    ' dd-MMM-yyyy text.
                    tmpIns_Group.Add(New Galaxy("Dated", "#" & Format(Dated, "dd-MMM-yyyy") & "#"))

                    ' Names are turned back into master codes; the numeric second argument selects
                    ' which master is searched, and the same argument is used for each lookup of
                    ' worker, process and unit in this form.
                    tmpIns_Group.Add(New Galaxy("V1", C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Worker).Value, 210, 0)))
                    tmpIns_Group.Add(New Galaxy("V2", C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Process).Value, 206, 0)))
                    tmpIns_Group.Add(New Galaxy("V3", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value, 0)))
                    tmpIns_Group.Add(New Galaxy("V4", C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value, 8, 0)))
                    tmpIns_Group.Add(New Galaxy("V5", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Price).Value, 0)))
                    tmpIns_Group.Add(New Galaxy("V6", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amt).Value, 0)))
                    tmpIns_Group.Add(New Galaxy("V7", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value, 0)))
                    tmpIns_Group.Add(New Galaxy("V8", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value, 0)))
                    tmpIns_Group.Add(New Galaxy("V9", KP_DoubleValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value, 0)))
                    ' V10 to V12 hold the item's three unit codes from the form fields, identical
                    ' for every line of this item.
                    tmpIns_Group.Add(New Galaxy("V10", C_MS.MasterName2Code(Me.Grid_MainUnitName, 8, 0)))
                    tmpIns_Group.Add(New Galaxy("V11", C_MS.MasterName2Code(Me.Grid_AltUnitName, 8, 0)))
                    tmpIns_Group.Add(New Galaxy("V12", C_MS.MasterName2Code(Me.Grid_SubUnitName, 8, 0)))


                    ' V13 and V14 hold account codes derived from the line's worker code and
                    ' process code.
                    tmpIns_Group.Add(New Galaxy("V13", C_MS.MasterWorkerCode2AccountCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Worker).Value, 210, 0))))

                    tmpIns_Group.Add(New Galaxy("V14", C_MS.MasterProcessCode2AccountCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Process).Value, 206, 0))))

                    tmpIns_Group.Add(New Galaxy("V15", 0))
                    tmpIns_Group.Add(New Galaxy("TrackingID", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackingID).Value)))
                    tmpIns_Group.Add(New Galaxy("Remarks", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Remarks).Value)))


                    ' Builds "Insert into LabourCharges (c1,...,cn) values (v1,...,vn )" in two
                    ' passes over the same list, so names and values stay aligned; a comma goes
                    ' before every entry except the first.
                    GridInsertRecordString = ""
                    GridInsertRecordString = GridInsertRecordString & "Insert into  LabourCharges ("
                    For j = 0 To tmpIns_Group.Count - 1
                        If j > 0 Then
                            GridInsertRecordString = GridInsertRecordString & ","
                        End If
                        GridInsertRecordString = GridInsertRecordString & tmpIns_Group(j).ColumnName
                    Next
                    GridInsertRecordString = GridInsertRecordString & ") values ("
                    j = 0
                    For j = 0 To tmpIns_Group.Count - 1
                        If j > 0 Then
                            GridInsertRecordString = GridInsertRecordString & ","
                        End If
                        GridInsertRecordString = GridInsertRecordString & tmpIns_Group(j).ColumnValue
                    Next
                    GridInsertRecordString = GridInsertRecordString & " )"
                    ' Each line is inserted with its own statement.
                    C_EQ.RunTmpSqlQueryExecute(GridInsertRecordString, 1)
                Next

            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Closes with nothing saved and YesNoClick left as it was.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Same as the Label6 close: nothing saved.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' When a grid cell takes focus the worker, process, qty and unit overlays are hidden and the
    ''' selection turns silver; txtDescription is hidden by its own Enter handling instead.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtWorker.Visible = False
        txtProcess.Visible = False
        txtGrid1Qty.Visible = False
        txtUnit.Visible = False
    End Sub

    ''' <summary>
    ''' The selection colour turns white while the grid has no focused cell, so only the active grid
    ''' shows a highlighted cell.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Editor for TrackingID and Remarks. The next visible column to the right is found before the
    ''' key is checked; on Enter the text goes into the current cell, the editor is cleared and
    ''' hidden, and the cursor moves on.
    ''' </summary>
    Private Sub txtDescription_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        Dim i As Integer
        Dim SrollCol As Integer

        SrollCol = KpGridW1.Grid.CurrentCell.ColumnIndex

        ' If no later column is visible the loop runs out and i ends at ColumnCount. Example: on
        ' Remarks (10) the loop from 11 to 10 never runs, i is 11, and the i < ColumnCount test
        ' below sends the cursor to the next row; on TrackingID (9) i becomes 10 and the cursor
        ' moves to Remarks.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                SrollCol = i
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            txtDescription.Visible = False
            KpGridW1.Focus()
            txtDescription.TextBox1.Text = ""
            ' Lets the hide and the focus change take effect before the current cell is moved.
            Application.DoEvents()


            If i < KpGridW1.Grid.ColumnCount And (KpGridW1.Grid.CurrentCell.ColumnIndex <> SrollCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_Remarks Or SrollCol > GrdTag_Remarks) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same reset as the cell focus handler, for focus arriving on the grid control itself rather
    ''' than on a cell.
    ''' </summary>
    Private Sub KpGridW1_GotFocus(sender As Object, e As EventArgs) Handles KpGridW1.GotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtWorker.Visible = False
        txtProcess.Visible = False
        txtGrid1Qty.Visible = False
        txtUnit.Visible = False
    End Sub

    ''' <summary>
    ''' Key handling for the current cell. In the Worker and Process columns F3 or Alt+C opens the
    ''' master's add form and Alt+M or Ctrl+M its modify form; Enter on an empty Worker, Process or
    ''' Unit cell opens that picker; any other key recalculates the total, and Enter moves on.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim tmplng As Long

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Worker And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            ' Without add rights for workers the key is ignored.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Worker_Add = False Then Exit Sub
            frmWorker.Master_F3New = True
            ' Master_F3 is cleared before the dialog; a non-empty value after it closes is taken
            ' as the new worker's name, and an empty one ends the handler with the cell unchanged.
            GlobalConstant.Master_F3 = ""
            frmWorker.KpBackScreen1.lblTitle.Text = "Worker  Master - Add"
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtWorker.ListBox1.Items.Clear()
            txtWorker.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtWorker.ListBox1.SelectedIndex = 0
            ' Column 0 is the Worker column.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = GlobalConstant.Master_F3
            ' Both shared names are cleared so the next add or modify check here starts from
            ' empty.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            ' Without add rights for processes the key is ignored.
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            ' As for workers, a non-empty Master_F3 after the dialog becomes the cell's process
            ' name.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtProcess.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        End If

        ' The modify form gets the code of the worker now in the cell; a non-empty Master_AltM
        ' after it closes is written back as the worker's current name.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Worker And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Worker_Modify = False Then Exit Sub

            frmWorker.KpBackScreen1.lblTitle.Text = "Modify Worker Master"
            frmWorker.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value, 210, 0)
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtWorker.ListBox1.Items.Clear()
            txtWorker.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtWorker.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

        ' Same modify flow for the process in the current cell, using Master_AltM as the returned
        ' name.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub

            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Worker Master"
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value, 206, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtProcess.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

        ' Enter on an empty Worker cell opens txtWorker over it. Each overlay is placed at the
        ' cell's display rectangle plus the grid's own Left and Top, since the rectangle is
        ' relative to the grid while the overlay sits on the form.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Worker And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = Nothing Then
            txtWorker.TextBox1.Text = ""
            txtWorker.TextBox1.SelectionStart = 1
            txtWorker.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtWorker.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtWorker.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtWorker.Visible = True
            txtWorker.Focus()
            txtWorker.TextBox1.Text = ""
            txtWorker.TextBox1.SelectionStart = 1
            If txtWorker.ListBox1.Items.Count > 0 Then
                ' A space and a backspace are sent to the focused overlay, leaving its text empty
                ' while passing through its key input; this is skipped when the list has no items.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Application.DoEvents()

            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = "" Then
            txtProcess.TextBox1.Text = ""
            txtProcess.TextBox1.SelectionStart = 1
            txtProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtProcess.Visible = True
            txtProcess.Focus()
            txtProcess.TextBox1.Text = ""
            txtProcess.TextBox1.SelectionStart = 1
            If txtProcess.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Application.DoEvents()

            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) = 0 Then
            txtUnit.TextBox1.Text = ""
            txtUnit.TextBox1.SelectionStart = 1
            txtUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtUnit.Visible = True
            txtUnit.Focus()
            txtUnit.TextBox1.Text = ""
            txtUnit.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")

            EnterKey_NotValid = True
        Else
            ' Any other key: find the next visible column k, recompute the Qty total, and on Enter
            ' move the cursor.
            Dim SrollCol As Integer
            Dim k As Integer
            SrollCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            tmplng = SrollCol
            For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                    SrollCol = k
                    Exit For
                End If
            Next
            RecalculateGrid()

            ' Enter moves within the row to column k, or to the first cell of the next row.
            If e.KeyCode = Keys.Enter Then
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> SrollCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or SrollCol > 75) Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ' After stepping to a new row, focus goes to Save when that row has no worker
                    ' yet and the Qty total equals Grid_TagQty, so a fully assigned quantity lands
                    ' on the Save button.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblQty.Text = Grid_TagQty Then
                        cmdSave.Focus()
                    End If
                End If
            Else
                ' Keys other than Enter only trigger the recalculation above.
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' A printable key typed on a cell opens that column's overlay seeded with the typed character,
    ''' so typing starts editing at once. Keys.Tab, Keys.Enter and Keys.Escape have values 9, 13 and
    ''' 27, the same as those characters' codes, which is why Asc(e.KeyChar) can be compared with
    ''' them.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        Try
            If Asc(e.KeyChar) = Keys.Tab Then
                Exit Sub
            End If
            If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Enter Or Asc(e.KeyChar) = Keys.Escape Then
                Exit Sub
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Worker Then
                txtWorker.TextBox1.Text = ""
                txtWorker.TextBox1.SelectionStart = 1
                txtWorker.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtWorker.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtWorker.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtWorker.Visible = True
                txtWorker.Focus()
                ' The typed character becomes the overlay text and the caret goes after it, so
                ' further typing appends.
                txtWorker.TextBox1.Text = e.KeyChar
                txtWorker.TextBox1.SelectionStart = 1
                If txtWorker.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Exit Sub
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process Then
                txtProcess.TextBox1.Text = ""
                txtProcess.TextBox1.SelectionStart = 1
                txtProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtProcess.Visible = True
                txtProcess.Focus()
                txtProcess.TextBox1.Text = e.KeyChar
                txtProcess.TextBox1.SelectionStart = 1
                If txtProcess.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Exit Sub
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
                txtUnit.TextBox1.Text = ""
                txtUnit.TextBox1.SelectionStart = 1
                txtUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtUnit.Visible = True
                txtUnit.Focus()
                txtUnit.TextBox1.Text = e.KeyChar
                txtUnit.TextBox1.SelectionStart = 1
                If txtUnit.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Exit Sub
            End If

            ' Qty, Price and Amount share the numeric overlay txtGrid1Qty; its Enter handler
            ' decides which cell is being edited.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amt Then
                txtGrid1Qty.TextBox1.Text = ""
                txtGrid1Qty.TextBox1.SelectionStart = 1
                txtGrid1Qty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrid1Qty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrid1Qty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrid1Qty.Visible = True
                txtGrid1Qty.Focus()
                txtGrid1Qty.TextBox1.Text = e.KeyChar
                txtGrid1Qty.TextBox1.SelectionStart = 1
                Exit Sub
            End If

            ' TrackingID and Remarks share txtDescription in normal case; its KeyDown handler
            ' writes the text back.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingID Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Remarks Then
                txtDescription.TextLoadType = TextLoadType.NormalCase
                txtDescription.TextBox1.Text = ""
                txtDescription.TextBox1.SelectionStart = 1
                txtDescription.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDescription.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDescription.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDescription.Visible = True
                txtDescription.Focus()
                txtDescription.TextBox1.Text = e.KeyChar
                txtDescription.TextBox1.SelectionStart = 1
                Exit Sub
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtWorker_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWorker.Text_GotFocus

    End Sub


    ''' <summary>
    ''' Add or modify keys refresh the list and text from the master forms and then fall through to
    ''' the same commit as Enter; any other key returns at once. The commit takes the list's
    ''' selected text as the worker, fills defaults on a fresh line, refuses an empty name and moves
    ''' to the next column.
    ''' </summary>
    Private Sub txtWorker_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWorker.Text_KeyDown
        Dim i As Integer
        Dim k As Integer
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Worker_Add = False Then Exit Sub
            frmWorker.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmWorker.KpBackScreen1.lblTitle.Text = "Worker  Master - Add"
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtWorker.ListBox1.Items.Clear()
            txtWorker.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtWorker.ListBox1.SelectedIndex = 0
            txtWorker.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Worker_Modify = False Then Exit Sub
            frmWorker.KpBackScreen1.lblTitle.Text = "Modify Worker Master"
            frmWorker.ModMasterCode = C_MS.MasterName2Code(txtWorker.TextBox1.Text, 210, 0)
            frmWorker.ShowDialog(Me)
            frmWorker.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtWorker.ListBox1.Items.Clear()
            txtWorker.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtWorker.ListBox1.SelectedIndex = 0
            txtWorker.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then

        Else
            Exit Sub
        End If

        i = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim SrollCol As Integer = i
        k = 0
        ' Finds the next visible column after Worker; normally Process, so i and k become 1.
        For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                i = k
                Exit For
            End If
        Next
        ' The list's selected entry decides the value, not the typed text; with no selection a
        ' ListBox's Text is empty, and that empty name is written and then refused below.
        txtWorker.TextBox1.Text = txtWorker.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = txtWorker.TextBox1.Text

        ' A line whose Process is still empty counts as new and gets defaults: VchProcessName, a
        ' Qty equal to what is still unassigned (Grid_TagQty minus the current total), the tag
        ' unit, and the voucher number as TrackingID. Example: TagQty 10 with 6 already on earlier
        ' lines gives Qty 4.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = VchProcessName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPQuantityFormat(Grid_TagQty - lblQty.Text, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = Grid_TagUnitName
            ' For RectypeAdjustID 36 price and amount are zero. Otherwise the price comes from
            ' C_MS.Labourcharges for this item, worker, process and date, and Amount is Qty ×
            ' Price with two decimals, e.g. 4 × 12.50 gives 50.00.
            If RectypeAdjustID = 36 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = KPCurrencyFormat(0, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(C_MS.Labourcharges(ItemCode, C_MS.MasterName2Code(txtWorker.TextBox1.Text, 210, 0), C_MS.MasterName2Code(VchProcessName, 206, 0), Dated), 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value, 2)
            End If
            ' The hidden quantity columns copy the item row's main, alt and sub quantities.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(Me.Grid_MainQty, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(Me.Grid_AltQty, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(Me.Grid_SubQty, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingID).Value = VchNo

        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = Grid_TagUnitName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingID).Value = VchNo

        End If

        ' An empty worker shows a message, and the handler then stops with the overlay still
        ' visible and the cursor unmoved.
        If txtWorker.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Worker Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If txtWorker.TextBox1.Text = "" Then
            Exit Sub
        End If

        ' Moves to column k in the same row, normally Process, or to the next row's first cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or i > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        ' DoEvents before and after hiding lets the pending focus change to the grid run before
        ' the overlay disappears.
        Application.DoEvents()
        txtWorker.Visible = False
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Same flow as the worker overlay but for the Process column; it fills no defaults, so
    ''' quantity and price are left as they are.
    ''' </summary>
    Private Sub txtProcess_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcess.Text_KeyDown
        Dim i As Integer
        Dim k As Integer
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtProcess.ListBox1.SelectedIndex = 0
            txtProcess.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Worker Master"
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(txtProcess.TextBox1.Text, 206, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtProcess.ListBox1.SelectedIndex = 0
            txtProcess.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        ElseIf e.KeyCode = Keys.Enter Then

        Else
            Exit Sub
        End If


        i = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim SrollCol As Integer = i
        k = 0
        For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                i = k
                Exit For
            End If
        Next
        ' As with workers, the list selection decides the value and an empty one is refused after
        ' being written.
        txtProcess.TextBox1.Text = txtProcess.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = txtProcess.TextBox1.Text
        If txtProcess.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Process Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If txtProcess.TextBox1.Text = "" Then
            Exit Sub
        End If

        ' Moves to the next visible column, normally Qty, or to the next row's first cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or i > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        Application.DoEvents()
        txtProcess.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Numeric editor for Qty, Price and Amount. On Enter the number is formatted to two decimals
    ''' and Amount = Qty × Price is kept: editing Qty or Price recomputes Amount, and editing Amount
    ''' recomputes Price as Amount ÷ Qty when Qty is not zero.
    ''' </summary>
    Private Sub txtGrid1Qty_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid1Qty.Text_KeyDown
        Dim i As Integer
        Dim k As Integer
        ' Escape returns without writing anything, leaving the overlay and its text as they are.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        i = KpGridW1.Grid.CurrentCell.ColumnIndex
        For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                i = k
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' Val reads only leading digits and gives 0 for empty or non-numeric text, so "12x"
            ' becomes 12 and "abc" becomes 0.00.
            If Val(txtGrid1Qty.TextBox1.Text) = 0 Then
                txtGrid1Qty.TextBox1.Text = "0.00"
            End If

            ' Example: Qty 4 with Price 12.50 gives Amount 50.00.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGrid1Qty.TextBox1.Text, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value, 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Price Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGrid1Qty.TextBox1.Text, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value, 2)
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amt Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGrid1Qty.TextBox1.Text, 2)
                ' Example: Amount 50 with Qty 4 gives Price 12.50; with Qty 0 the price is left
                ' unchanged, avoiding a division by zero.
                If Val(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)) <> 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)
                End If
            End If

            ' Handled and SuppressKeyPress keep this Enter from reaching the overlay's text box as
            ' a key press.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or i > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            txtGrid1Qty.Visible = False

            ' The total is recomputed after the edit so lblQty and the save check see the new
            ' quantity.
            RecalculateGrid()
            Exit Sub
        End If
    End Sub

    Private Sub txtWorker_Load(sender As Object, e As EventArgs) Handles txtWorker.Load

    End Sub

    Private Sub txtGrid1Qty_Load(sender As Object, e As EventArgs) Handles txtGrid1Qty.Load

    End Sub

    Private Sub txtUnit_Load(sender As Object, e As EventArgs) Handles txtUnit.Load

    End Sub

    ''' <summary>
    ''' Enter commits the list's selected unit to the current cell and moves on; other keys do
    ''' nothing here. From Unit the next visible column is Price, but for RectypeAdjustID 36 Price,
    ''' Amount and the quantity columns are hidden, so k becomes TrackingID (9).
    ''' </summary>
    Private Sub txtUnit_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUnit.Text_KeyDown
        Dim i As Integer
        Dim k As Integer


        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True


            i = KpGridW1.Grid.CurrentCell.ColumnIndex

            For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                    i = k
                    Exit For
                End If
            Next
            txtUnit.TextBox1.Text = txtUnit.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = txtUnit.TextBox1.Text
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or i > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                GlobalVariables.tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                GlobalVariables.tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtApplyLabour_Load(sender As Object, e As EventArgs) Handles txtApplyLabour.Load

    End Sub

    ''' <summary>
    ''' Only the exact text Y shows the grid and its total labels; any other text hides them and
    ''' every overlay except txtDescription. Saving uses the grid's visibility to decide whether to
    ''' check quantities and insert lines.
    ''' </summary>
    Private Sub txtApplyLabour_Text_Change(sender As Object, e As EventArgs) Handles txtApplyLabour.Text_Change
        If txtApplyLabour.TextBox1.Text = "Y" Then
            KpGridW1.Visible = True
            lblQty.Visible = True
            lblTotalAmt.Visible = True
        Else
            KpGridW1.Visible = False
            lblQty.Visible = False
            lblTotalAmt.Visible = False
            txtWorker.Visible = False
            txtProcess.Visible = False
            txtGrid1Qty.Visible = False
            txtUnit.Visible = False
        End If
    End Sub

    Private Sub txtApplyLabour_Text_Validate(sender As Object) Handles txtApplyLabour.Text_Validate

    End Sub

    Private Sub txtWorker_Text_Validate(sender As Object, e As EventArgs) Handles txtWorker.Text_Validate

    End Sub
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' The Qty column total is formatted with the inventory quantity decimals; cmdSave compares
        ' this text with Grid_MainQty, and the grid's Enter handling compares it with Grid_TagQty.
        lblQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Qty), ConfInventoryVij.QtyDecimal)
    End Sub
End Class
