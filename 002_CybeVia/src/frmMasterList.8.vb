' Fills the shared MastList list view with one kind of master1 record at a time (process BOMs,
' machines, workers, worker groups or contacts), each chosen by its mastertype number. Every
' loader follows the same path: it sets the title on KpBackScreen1, rebuilds the columns, and
' shows a wait tooltip while the query runs. It then walks the recordset row by row, where
' subqueries against master1 have already turned stored codes into names, and adds a ListViewItem
' tagged with the record code. The loaders share the class-level prg counter, which drives
' KpBackScreen1.ProgBar, and each one ends by setting tempentercnt to True. Each loader first
' clears both columns and items, so any loader can follow another without leaving rows or columns
' behind.
Imports ADODB
Imports GALRAZO
Partial Public Class frmMasterList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists mastertype 208 records: the query resolves the v1 and v2 codes to names through
    ''' correlated subqueries on master1, and shows v3 as the quantity.
    ''' </summary>
    Private Sub LoadProcessBOM()
        ' itmarr(7) gives eight slots, 0 to 7; the loop resets 0 through 6 on each row, which
        ' covers the six columns this list uses.
        Dim itmarr(7) As String
        Dim pos As Point
        Dim It As ListViewItem
        Dim RS As Recordset
        Dim PrgDlg As New ToolTip
        Dim SQLStr As String

        KpBackScreen1.lblTitle.Text = "List Of Process BOM"

        ' Columns as well as items are cleared because every loader reuses MastList, and the
        ' previous list may have had a different column layout.
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        ' This column is 0 wide and so hidden; a ListViewItem's first string becomes the item
        ' text, and here that text is the BOM name, shown again in the visible name column.
        MastList.Columns.Add("Item to be Produce", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Item to be Produce", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Qty.", 150, HorizontalAlignment.Right)
        MastList.Columns.Add("Unit", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Process BOM Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 150, HorizontalAlignment.Left)
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        ' The wait tooltip goes one cursor height below the pointer; Cursor.Position is in screen
        ' coordinates, so PointToClient converts it, because ToolTip.Show places text relative to
        ' the form.
        pos = Cursor.Position
        pos.Y = pos.Y + Me.Cursor.Size.Height
        PrgDlg.Show("Processing......... , Please Wait...", Me, PointToClient(pos))
        RS = New Recordset
        ' The subqueries alias master1 as m1 so each inner lookup matches on the outer row's v1 or
        ' v2; a code with no match yields NULL, and ordering by name fixes the row order.
        SQLStr = "select code,Name,Alias,(select m1.name from master1 as m1 where m1.code=master1.v1) as IName,(select m1.name from master1 as m1 where m1.code=master1.v2) as UName,v3 from master1 where mastertype=" & 208 & " order by name "
        RS = C_EQ.RunSqlQueryReturn(SQLStr, 1)
        ' prg starts at 1, not 0, so the first row already moves the progress bar.
        prg = 1
        ' The tooltip covers only the query; it is hidden and disposed before rows are added,
        ' where the progress bar takes over as the feedback.
        PrgDlg.Hide(Me)
        PrgDlg.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While Not RS.EOF
            ' The bar shows prg as a share of the total rows: with 4 rows it reads 25, 50, 75 and
            ' then 100. An empty recordset skips the loop, so the bar never appears.
            KpBackScreen1.ProgBar.Value = (prg / RS.RecordCount) * 100 : KpBackScreen1.ProgBar.Visible = True : prg = prg + 1
            ' One array is reused for every row, so blanking it first stops a skipped NULL field
            ' from showing the previous row's value.
            itmarr(0) = "" : itmarr(1) = "" : itmarr(2) = "" : itmarr(3) = "" : itmarr(4) = "" : itmarr(5) = "" : itmarr(6) = ""
            ' The hidden first cell gets Name only when the IName lookup found an item; otherwise
            ' it stays empty.
            If IsDBNull(RS.Fields("IName").Value) = False Then itmarr(0) = RS.Fields("Name").Value
            If IsDBNull(RS.Fields("IName").Value) = False Then itmarr(1) = RS.Fields("IName").Value
            itmarr(2) = KPCurrencyFormat(RS.Fields("v3").Value, 2)
            If IsDBNull(RS.Fields("UName").Value) = False Then itmarr(3) = RS.Fields("UName").Value
            If IsDBNull(RS.Fields("Name").Value) = False Then itmarr(4) = RS.Fields("Name").Value
            If IsDBNull(RS.Fields("Alias").Value) = False Then itmarr(5) = RS.Fields("Alias").Value
            It = New ListViewItem(itmarr)
            ' The Tag holds the record's code followed by ";", the only link from a list row back
            ' to its master1 record.
            It.Tag = RS.Fields("code").Value & ";"
            MastList.Items.Add(It)
            RS.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        ' Application.DoEvents lets the form process pending messages, so it repaints with the bar
        ' hidden and the full list shown.
        Application.DoEvents()
        ' Every loader ends by setting the shared tempentercnt flag to True once its list is
        ' filled.
        tempentercnt = True
    End Sub
    ''' <summary>
    ''' Lists mastertype 211 records, showing the name found by resolving v1 as the location column.
    ''' </summary>
    Private Sub LoadMachineMaster()
        Dim itmarr(7) As String
        Dim pos As Point
        Dim It As ListViewItem
        Dim RS As Recordset
        Dim PrgDlg As New ToolTip
        Dim SQLStr As String

        KpBackScreen1.lblTitle.Text = "List Of Machine Master"

        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("location", 150, HorizontalAlignment.Left)
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        pos = Cursor.Position
        pos.Y = pos.Y + Me.Cursor.Size.Height
        PrgDlg.Show("Processing......... , Please Wait...", Me, PointToClient(pos))
        RS = New Recordset
        SQLStr = " select code,name,alias,(select m1.name from master1 as m1 where m1.code = master1.v1) as location from master1 where mastertype=" & 211 & " order by name "
        RS = C_EQ.RunSqlQueryReturn(SQLStr, 1)
        prg = 1
        PrgDlg.Hide(Me)
        PrgDlg.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While Not RS.EOF
            ' Same progress rule as the other loaders: prg divided by RecordCount, scaled to 0 to
            ' 100.
            KpBackScreen1.ProgBar.Value = (prg / RS.RecordCount) * 100 : KpBackScreen1.ProgBar.Visible = True : prg = prg + 1
            itmarr(0) = "" : itmarr(1) = "" : itmarr(2) = "" : itmarr(3) = "" : itmarr(4) = "" : itmarr(5) = "" : itmarr(6) = ""
            itmarr(0) = RS.Fields("name").Value
            itmarr(1) = RS.Fields("alias").Value
            ' A v1 code that matches no master1 record makes the subquery return NULL, which is
            ' shown as an empty location cell.
            If IsDBNull(RS.Fields("location").Value) = False Then
                itmarr(2) = RS.Fields("location").Value
            Else
                itmarr(2) = ""
            End If
            It = New ListViewItem(itmarr)
            It.Tag = RS.Fields("code").Value & ";"
            MastList.Items.Add(It)
            RS.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub
    ''' <summary>
    ''' Fills the list with mastertype 210 records and the name of each one's parent group (V2, where
    ''' the worker form keeps it).
    ''' </summary>
    Private Sub LoadWorkerMaster()
        Dim itmarr(7) As String
        Dim pos As Point
        Dim It As ListViewItem
        Dim RS As Recordset
        Dim PrgDlg As New ToolTip
        Dim SQLStr As String

        KpBackScreen1.lblTitle.Text = "List Of Worker Master"

        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Parent Group", 150, HorizontalAlignment.Left)
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        pos = Cursor.Position
        pos.Y = pos.Y + Me.Cursor.Size.Height
        PrgDlg.Show("Processing......... , Please Wait...", Me, PointToClient(pos))
        RS = New Recordset
        ' The only difference from the worker group loader is the column the parent name is
        ' resolved from and the mastertype filter.
        SQLStr = " select code,name,alias,(select m1.name from master1 as m1 where m1.code = master1.v2) as parentgrp from master1 where mastertype=" & 210 & " order by name "
        RS = C_EQ.RunSqlQueryReturn(SQLStr, 1)
        prg = 1
        PrgDlg.Hide(Me)
        PrgDlg.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While Not RS.EOF
            KpBackScreen1.ProgBar.Value = (prg / RS.RecordCount) * 100 : KpBackScreen1.ProgBar.Visible = True : prg = prg + 1
            itmarr(0) = "" : itmarr(1) = "" : itmarr(2) = "" : itmarr(3) = "" : itmarr(4) = "" : itmarr(5) = "" : itmarr(6) = ""
            itmarr(0) = RS.Fields("name").Value
            itmarr(1) = RS.Fields("alias").Value
            ' An unmatched or empty parent code gives NULL here, which becomes an empty Parent
            ' Group cell.
            If IsDBNull(RS.Fields("parentgrp").Value) = False Then
                itmarr(2) = RS.Fields("parentgrp").Value
            Else
                itmarr(2) = ""
            End If
            It = New ListViewItem(itmarr)
            It.Tag = RS.Fields("code").Value & ";"
            MastList.Items.Add(It)
            RS.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub
    ''' <summary>
    ''' Fills the list with mastertype 209 records and the name of each one's parent group (V1, where
    ''' the worker group form keeps it), using the same layout as the worker list.
    ''' </summary>
    Private Sub LoadWorkerGroup()
        Dim itmarr(7) As String
        Dim pos As Point
        Dim It As ListViewItem
        Dim RS As Recordset
        Dim PrgDlg As New ToolTip
        Dim SQLStr As String

        KpBackScreen1.lblTitle.Text = "List Of Worker Group"

        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Parent Group", 150, HorizontalAlignment.Left)
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        pos = Cursor.Position
        pos.Y = pos.Y + Me.Cursor.Size.Height
        PrgDlg.Show("Processing......... , Please Wait...", Me, PointToClient(pos))
        RS = New Recordset
        SQLStr = " select code,name,alias,(select m1.name from master1 as m1 where m1.code = master1.v1) as parentgrp from master1 where mastertype=" & 209 & " order by name "
        RS = C_EQ.RunSqlQueryReturn(SQLStr, 1)
        prg = 1
        PrgDlg.Hide(Me)
        PrgDlg.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While Not RS.EOF
            ' The bar percentage again depends on RecordCount from the returned recordset, with
            ' prg counting rows from 1.
            KpBackScreen1.ProgBar.Value = (prg / RS.RecordCount) * 100 : KpBackScreen1.ProgBar.Visible = True : prg = prg + 1
            itmarr(0) = "" : itmarr(1) = "" : itmarr(2) = "" : itmarr(3) = "" : itmarr(4) = "" : itmarr(5) = "" : itmarr(6) = ""
            itmarr(0) = RS.Fields("name").Value
            itmarr(1) = RS.Fields("alias").Value
            If IsDBNull(RS.Fields("parentgrp").Value) = False Then
                itmarr(2) = RS.Fields("parentgrp").Value
            Else
                itmarr(2) = ""
            End If
            It = New ListViewItem(itmarr)
            It.Tag = RS.Fields("code").Value & ";"
            MastList.Items.Add(It)
            RS.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists contacts, which are mastertype 109. Unlike the other loaders, it resolves the parent
    ''' group from the parentgrp column, shows t22 as stored text under Organization, and resolves
    ''' v13 and v14 to trade type and department names.
    ''' </summary>
    Private Sub LoadContactMaster()
        Dim itmarr(7) As String
        Dim pos As Point
        Dim It As ListViewItem
        Dim RS As Recordset
        Dim PrgDlg As New ToolTip
        Dim SQLStr As String

        KpBackScreen1.lblTitle.Text = "List Of Contact"

        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Parent Group", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Organization ", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Trade Type ", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Department ", 150, HorizontalAlignment.Left)
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        pos = Cursor.Position
        pos.Y = pos.Y + Me.Cursor.Size.Height
        PrgDlg.Show("Processing......... , Please Wait...", Me, PointToClient(pos))
        RS = New Recordset
        ' Three separate aliases over the same master1 table, m1, m2 and m3, keep each correlated
        ' lookup tied to its own code column on the outer row.
        SQLStr = " select code,name,alias,(select m1.name from master1 as m1 where m1.code = master1.parentgrp) as parentgrp,t22,(select m2.name from master1 as m2 where m2.code = master1.v13) as trade,(select m3.name from master1 as m3 where m3.code = master1.v14) as dept from master1 where mastertype=109 order by name "
        RS = C_EQ.RunSqlQueryReturn(SQLStr, 1)
        prg = 1
        PrgDlg.Hide(Me)
        PrgDlg.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While Not RS.EOF
            KpBackScreen1.ProgBar.Value = (prg / RS.RecordCount) * 100 : KpBackScreen1.ProgBar.Visible = True : prg = prg + 1
            ' Cells 2 to 5 are filled only when their field is not NULL, so this reset is what
            ' leaves them blank otherwise.
            itmarr(0) = "" : itmarr(1) = "" : itmarr(2) = "" : itmarr(3) = "" : itmarr(4) = "" : itmarr(5) = "" : itmarr(6) = ""
            itmarr(0) = RS.Fields("name").Value
            itmarr(1) = RS.Fields("alias").Value
            If IsDBNull(RS.Fields("parentgrp").Value) = False Then itmarr(2) = RS.Fields("parentgrp").Value
            If IsDBNull(RS.Fields("t22").Value) = False Then itmarr(3) = RS.Fields("t22").Value
            If IsDBNull(RS.Fields("trade").Value) = False Then
                itmarr(4) = RS.Fields("trade").Value
            End If
            If IsDBNull(RS.Fields("dept").Value) = False Then
                itmarr(5) = RS.Fields("dept").Value
            End If
            It = New ListViewItem(itmarr)
            ' Rows carry the same code-plus-";" Tag format as every other loader, so code that
            ' reads the Tag works the same on every list.
            It.Tag = RS.Fields("code").Value & ";"
            MastList.Items.Add(It)
            RS.MoveNext()
        Loop
        ' The bar is hidden again after the last row, whatever value it reached.
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub
End Class
