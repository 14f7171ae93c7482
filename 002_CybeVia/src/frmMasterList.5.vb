' Fills the MastList list view with one kind of master record at a time, read from the master1
' table by a fixed mastertype value and ordered by name. Every loader follows the same sequence:
' reset the columns and rows, switch to a gridded details view, show a wait cursor and a tooltip
' while the query runs, then walk the recordset adding one row per record while advancing
' KpBackScreen1.ProgBar. Each loader fully replaces what the previous one showed, so the last one
' called decides the list's contents. The record code travels in each row's Tag with a trailing
' semicolon. prg and tempentercnt are not declared in these methods, so their values persist on
' the form between loads.
Partial Public Class frmMasterList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the master rows whose mastertype is 114 as a single visible Name column, with the code
    ''' kept in a hidden first column and in the row Tag.
    ''' </summary>
    Private Sub LoadCity()
        KpBackScreen1.lblTitle.Text = "List Of Cities"
        ' Columns are cleared before any are added; otherwise the columns of whatever list was
        ' shown before would stay and these would be appended after them.
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        ' Of the loaders here, only this one and LoadBin call Clear_Total before filling.
        Call Clear_Total()
        ' A zero width hides the code column while keeping the code as the row's first text, so
        ' the visible row shows only the name.
        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)

        ' Five slots but only two columns; the extra slots are blanked on every row so nothing
        ' from a previous record carries over.
        Dim arr(4) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim MyTollTip As New ToolTip()
        Dim pt As Point = Cursor.Position
        ' Moving the point down by the cursor's height puts the tooltip just below the pointer;
        ' PointToClient turns the screen position into form coordinates, which Show expects.
        pt.Y += Cursor.Size.Height
        MyTollTip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        Dim rsentry As New  _
        ADODB.Recordset
        Dim sql As String
        Dim Mob As String
        sql = " select  code,name  " & _
        " from master1 where mastertype=" & 114 & " order by name "
        ' The query runs while the wait cursor and tooltip are showing; both are removed as soon
        ' as it returns, before any rows are added.
        rsentry = C_EQ.RunSqlQueryReturn(sql, 1)
        Mob = ""
        prg = 1
        MyTollTip.Hide(Me)
        MyTollTip.Dispose()
        Cursor.Current = Cursors.Arrow
        ' With no matching records the loop body never runs, the progress bar is never shown, and
        ' the list keeps only its headers.
        Do While rsentry.EOF = False
            ' The percentage is taken before prg is incremented, so row n of N shows n/N. For 3
            ' records the Integer Value gets 33 (from 33.3), then 67 (from 66.7), then 100 on the
            ' last row.
            KpBackScreen1.ProgBar.Value = prg / rsentry.RecordCount * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            ' Resetting every slot guarantees unused trailing cells are empty strings rather than
            ' values from the prior record.
            arr(0) = ""
            arr(1) = ""
            arr(2) = ""
            arr(3) = ""
            arr(4) = ""
            arr(0) = rsentry.Fields("code").Value
            arr(1) = rsentry.Fields("name").Value
            Dim itm As New ListViewItem(arr)
            ' The Tag holds the code followed by a semicolon, so a selected row yields its key
            ' without reading the hidden column.
            itm.Tag = rsentry.Fields("code").Value & ";"
            MastList.Items.Add(itm)
            rsentry.MoveNext()
        Loop
        ' The bar is hidden once the loop ends, and DoEvents lets the form repaint before control
        ' returns.
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        ' Set after every load, even when no rows were found.
        tempentercnt = True
    End Sub
    ''' <summary>
    ''' Same sequence as LoadCity, with mastertype 55 and its own title, and without a Clear_Total
    ''' call.
    ''' </summary>
    Private Sub LoadCounty()
        KpBackScreen1.lblTitle.Text = "List Of Countries"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)

        Dim arr(4) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim MyTollTip As New ToolTip()
        Dim pt As Point = Cursor.Position
        pt.Y += Cursor.Size.Height
        MyTollTip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        Dim rsentry As New  _
        ADODB.Recordset
        Dim sql As String
        Dim Mob As String
        sql = " select  code,name  " & _
        " from master1 where mastertype=" & 55 & " order by name "
        rsentry = C_EQ.RunSqlQueryReturn(sql, 1)
        Mob = ""
        prg = 1
        MyTollTip.Hide(Me)
        MyTollTip.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While rsentry.EOF = False
            KpBackScreen1.ProgBar.Value = prg / rsentry.RecordCount * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            arr(0) = ""
            arr(1) = ""
            arr(2) = ""
            arr(3) = ""
            arr(4) = ""
            arr(0) = rsentry.Fields("code").Value
            arr(1) = rsentry.Fields("name").Value
            Dim itm As New ListViewItem(arr)
            itm.Tag = rsentry.Fields("code").Value & ";"
            MastList.Items.Add(itm)
            rsentry.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub
    ''' <summary>
    ''' Loads mastertype 201 rows with a wider Name column plus a Section Code column taken from t1.
    ''' </summary>
    Private Sub LoadTDSTCS()
        KpBackScreen1.lblTitle.Text = "List Of TDS/TCS"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        ' Section Code is centred, unlike the left-aligned text columns elsewhere.
        MastList.Columns.Add("Section Code", 240, HorizontalAlignment.Center)

        ' Six slots for three columns; only the first three are filled from the record.
        Dim arr(5) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim MyTollTip As New ToolTip()
        Dim pt As Point = Cursor.Position
        pt.Y += Cursor.Size.Height
        MyTollTip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        Dim rsentry As New  _
        ADODB.Recordset
        Dim sql As String
        Dim Mob As String
        sql = " select  code,name,t1 " & _
        "from master1 where mastertype=" & 201 & " order by name "
        rsentry = C_EQ.RunSqlQueryReturn(sql, 1)
        Mob = ""
        prg = 1
        MyTollTip.Hide(Me)
        MyTollTip.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While rsentry.EOF = False
            KpBackScreen1.ProgBar.Value = prg / rsentry.RecordCount * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            arr(0) = ""
            arr(1) = ""
            arr(2) = ""
            arr(3) = ""
            arr(4) = ""
            arr(0) = rsentry.Fields("code").Value
            arr(1) = rsentry.Fields("name").Value
            ' t1 feeds the third column, Section Code; the other slots stay empty.
            arr(2) = rsentry.Fields("t1").Value

            Dim itm As New ListViewItem(arr)
            itm.Tag = rsentry.Fields("code").Value & ";"
            MastList.Items.Add(itm)
            rsentry.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub
    ''' <summary>
    ''' Loads mastertype 130 rows with name, alias, the name of the master referenced by v1, and a
    ''' maximum quantity that depends on b1.
    ''' </summary>
    Private Sub LoadBin()
        KpBackScreen1.lblTitle.Text = "List Of Bin"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        Call Clear_Total()
        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 200, HorizontalAlignment.Left)
        ' Under MC shows a looked-up name, not the raw v1 code, because the query resolves it with
        ' a subquery.
        MastList.Columns.Add("Under MC", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Max Qty.", 200, HorizontalAlignment.Right)
        Dim arr(5) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim MyTollTip As New ToolTip()
        Dim pt As Point = Cursor.Position
        pt.Y += Cursor.Size.Height
        MyTollTip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        Dim rsentry As New  _
        ADODB.Recordset
        Dim sql As String
        Dim Mob As String
        ' The subquery looks up the name of the master whose code is stored in v1. When no row
        ' matches, mcname comes back NULL and the Under MC cell is left empty.
        sql = " select  code,name,alias,b1,(select m1.name from master1 as m1 where m1.code=master1.v1) as mcname,v2 " & _
        " from master1 where mastertype=" & 130 & " order by name "
        rsentry = C_EQ.RunSqlQueryReturn(sql, 1)
        Mob = ""
        prg = 1
        MyTollTip.Hide(Me)
        MyTollTip.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While rsentry.EOF = False
            KpBackScreen1.ProgBar.Value = prg / rsentry.RecordCount * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            arr(0) = ""
            arr(1) = ""
            arr(2) = ""
            arr(3) = ""
            arr(4) = ""
            arr(0) = rsentry.Fields("code").Value
            arr(1) = rsentry.Fields("name").Value
            arr(2) = rsentry.Fields("alias").Value
            arr(3) = Convert.ToString(rsentry.Fields("mcname").Value)
            ' A b1 of -1 is the true value in this check. For a record with b1 = -1 and v2 = 250,
            ' Max Qty shows 250; any other b1 value shows 0 regardless of v2.
            If rsentry.Fields("b1").Value = -1 Then
                arr(4) = rsentry.Fields("v2").Value

            Else
                ' The numeric 0 is converted to the string "0" on assignment to the String array.
                arr(4) = 0
            End If
            Dim itm As New ListViewItem(arr)
            itm.Tag = rsentry.Fields("code").Value & ";"
            MastList.Items.Add(itm)
            rsentry.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub
    ''' <summary>
    ''' Same two-column pattern as LoadCity, filtered on mastertype 70, with no Clear_Total call.
    ''' </summary>
    Private Sub LoadTransport()
        KpBackScreen1.lblTitle.Text = "List Of Transport"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)

        Dim arr(4) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim MyTollTip As New ToolTip()
        Dim pt As Point = Cursor.Position
        pt.Y += Cursor.Size.Height
        MyTollTip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        Dim rsentry As New  _
        ADODB.Recordset
        Dim sql As String
        Dim Mob As String
        sql = " select  code,name  " & _
        " from master1 where mastertype=" & 70 & " order by name "
        rsentry = C_EQ.RunSqlQueryReturn(sql, 1)
        Mob = ""
        prg = 1
        MyTollTip.Hide(Me)
        MyTollTip.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While rsentry.EOF = False
            KpBackScreen1.ProgBar.Value = prg / rsentry.RecordCount * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            arr(0) = ""
            arr(1) = ""
            arr(2) = ""
            arr(3) = ""
            arr(4) = ""
            arr(0) = rsentry.Fields("code").Value
            arr(1) = rsentry.Fields("name").Value
            Dim itm As New ListViewItem(arr)
            itm.Tag = rsentry.Fields("code").Value & ";"
            MastList.Items.Add(itm)
            rsentry.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub
    ''' <summary>
    ''' Same two-column pattern, filtered on mastertype 112.
    ''' </summary>
    Private Sub LoadDepartement()
        KpBackScreen1.lblTitle.Text = "List Of Departements"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)

        Dim arr(4) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim MyTollTip As New ToolTip()
        Dim pt As Point = Cursor.Position
        pt.Y += Cursor.Size.Height
        MyTollTip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        Dim rsentry As New  _
        ADODB.Recordset
        Dim sql As String
        Dim Mob As String
        sql = " select  code,name  " & _
        " from master1 where mastertype=" & 112 & " order by name "
        rsentry = C_EQ.RunSqlQueryReturn(sql, 1)
        Mob = ""
        prg = 1
        MyTollTip.Hide(Me)
        MyTollTip.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While rsentry.EOF = False
            KpBackScreen1.ProgBar.Value = prg / rsentry.RecordCount * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            arr(0) = ""
            arr(1) = ""
            arr(2) = ""
            arr(3) = ""
            arr(4) = ""
            arr(0) = rsentry.Fields("code").Value
            arr(1) = rsentry.Fields("name").Value
            Dim itm As New ListViewItem(arr)
            itm.Tag = rsentry.Fields("code").Value & ";"
            MastList.Items.Add(itm)
            rsentry.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True

    End Sub

    ''' <summary>
    ''' Same two-column pattern, filtered on mastertype 111.
    ''' </summary>
    Private Sub loadtradelist()
        KpBackScreen1.lblTitle.Text = "List Of Trade"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)


        Dim arr(4) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim MyTollTip As New ToolTip()
        Dim pt As Point = Cursor.Position
        pt.Y += Cursor.Size.Height
        MyTollTip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        Dim rsentry As New  _
        ADODB.Recordset
        Dim sql As String
        Dim Mob As String
        sql = " select  code,name  " & _
        " from master1 where mastertype=" & 111 & " order by name "
        rsentry = C_EQ.RunSqlQueryReturn(sql, 1)
        Mob = ""
        prg = 1
        MyTollTip.Hide(Me)
        MyTollTip.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While rsentry.EOF = False
            KpBackScreen1.ProgBar.Value = prg / rsentry.RecordCount * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            arr(0) = ""
            arr(1) = ""
            arr(2) = ""
            arr(3) = ""
            arr(4) = ""
            arr(0) = rsentry.Fields("code").Value
            arr(1) = rsentry.Fields("name").Value
            Dim itm As New ListViewItem(arr)
            itm.Tag = rsentry.Fields("code").Value & ";"
            MastList.Items.Add(itm)
            rsentry.MoveNext()
        Loop
        ' Here tempentercnt is set before the progress bar is hidden, the reverse of the other
        ' loaders; either way it ends True.
        tempentercnt = True
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same two-column pattern, filtered on mastertype 115.
    ''' </summary>
    Private Sub loadReferenceGroup()
        KpBackScreen1.lblTitle.Text = "List Of ReferenceGroup"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)

        Dim arr(4) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim MyTollTip As New ToolTip()
        Dim pt As Point = Cursor.Position
        pt.Y += Cursor.Size.Height
        MyTollTip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        Dim rsentry As New  _
        ADODB.Recordset
        Dim sql As String
        Dim Mob As String
        sql = " select  code,name  " & _
        " from master1 where mastertype=" & 115 & " order by name "
        rsentry = C_EQ.RunSqlQueryReturn(sql, 1)
        Mob = ""
        prg = 1
        MyTollTip.Hide(Me)
        MyTollTip.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While rsentry.EOF = False
            KpBackScreen1.ProgBar.Value = prg / rsentry.RecordCount * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            arr(0) = ""
            arr(1) = ""
            arr(2) = ""
            arr(3) = ""
            arr(4) = ""
            arr(0) = rsentry.Fields("code").Value
            arr(1) = rsentry.Fields("name").Value
            Dim itm As New ListViewItem(arr)
            itm.Tag = rsentry.Fields("code").Value & ";"
            MastList.Items.Add(itm)
            rsentry.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True

    End Sub
    ''' <summary>
    ''' Loads mastertype 116 rows. Each row holds the hidden code followed by name, t1, t2 and t3
    ''' under the four visible headers in that order.
    ''' </summary>
    Private Sub LoadStandardNarration()
        KpBackScreen1.lblTitle.Text = "List Of Standard Narration"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Code", 0, HorizontalAlignment.Left)
        ' The visible headers map in order to name, t1, t2 and t3, so all five array slots are
        ' used.
        MastList.Columns.Add("Voucher Type", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Long Narration", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Long Narration ", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Short Narration ", 200, HorizontalAlignment.Left)

        Dim arr(4) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim MyTollTip As New ToolTip()
        Dim pt As Point = Cursor.Position
        pt.Y += Cursor.Size.Height
        MyTollTip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        Dim rsentry As New  _
        ADODB.Recordset
        Dim sql As String
        Dim Mob As String
        sql = " select  code,name,t1,t2,t3 " & _
        " from master1 where mastertype=" & 116 & " order by name "
        rsentry = C_EQ.RunSqlQueryReturn(sql, 1)
        Mob = ""
        prg = 1
        MyTollTip.Hide(Me)
        MyTollTip.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While rsentry.EOF = False
            KpBackScreen1.ProgBar.Value = prg / rsentry.RecordCount * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            arr(0) = ""
            arr(1) = ""
            arr(2) = ""
            arr(3) = ""
            arr(4) = ""
            arr(0) = rsentry.Fields("code").Value
            arr(1) = rsentry.Fields("name").Value
            arr(2) = rsentry.Fields("t1").Value
            arr(3) = rsentry.Fields("t2").Value
            arr(4) = rsentry.Fields("t3").Value
            Dim itm As New ListViewItem(arr)
            itm.Tag = rsentry.Fields("code").Value & ";"
            MastList.Items.Add(itm)
            rsentry.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Loads mastertype 103 rows with the name, the parent group's name and a category label
    ''' derived from v1.
    ''' </summary>
    Private Sub LoadItemCatMaster()
        KpBackScreen1.lblTitle.Text = "List Of Item Category"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        ' There is no hidden code column here, so the row Tag is the only place the code is kept.
        MastList.Columns.Add("Group Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Under Group", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Select Category", 200, HorizontalAlignment.Left)

        Dim arr(3) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Cursor.Current = Cursors.WaitCursor
        Dim MyTollTip As New ToolTip()
        Dim pt As Point = Cursor.Position
        pt.Y += Cursor.Size.Height
        MyTollTip.Show("Processing......... , Please Wait...", Me, PointToClient(pt))

        Dim rsentry As New  _
        ADODB.Recordset
        Dim sql As String
        Dim Mob As String
        ' The mastertype filter is written directly into the SQL text instead of being
        ' concatenated in; the result is the same.
        sql = " select  code,name,v1,parentgrp " & _
        " from master1 where mastertype=103 order by name "

        rsentry = C_EQ.RunSqlQueryReturn(sql, 1)
        Mob = ""
        prg = 1
        MyTollTip.Hide(Me)
        MyTollTip.Dispose()
        Cursor.Current = Cursors.Arrow
        Do While rsentry.EOF = False
            KpBackScreen1.ProgBar.Value = prg / rsentry.RecordCount * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            arr(0) = ""
            arr(1) = ""
            arr(2) = ""
            arr(0) = rsentry.Fields("name").Value
            ' parentgrp holds a code, which C_MS.MasterCode2Name turns into the text shown under
            ' Under Group.
            arr(1) = C_MS.MasterCode2Name(rsentry.Fields("parentgrp").Value)
            ' v1 selects the label: 0 gives " Category1", 1 gives " Category2", and any other
            ' value, for example 2, gives " Both". Each label starts with a space, which is part
            ' of the stored cell text.
            If rsentry.Fields("v1").Value = 0 Then
                arr(2) = " Category1"
            ElseIf rsentry.Fields("v1").Value = 1 Then
                arr(2) = " Category2"
            Else
                arr(2) = " Both"
            End If

            Dim itm As New ListViewItem(arr)
            ' Tag is set the same way as in the other loaders, so code that reads the selected
            ' row's key works for this list too.
            itm.Tag = rsentry.Fields("code").Value & ";"
            MastList.Items.Add(itm)
            rsentry.MoveNext()
        Loop
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

End Class
