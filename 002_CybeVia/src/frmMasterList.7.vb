' Fills the shared MastList list view with one kind of MASTER1 record at a time: units, cost
' centers, accounts, processes or process categories, each read by master type through
' C_EQ.RunSqlQueryReturn. Every loader follows the same order: set the title, reset columns and
' items, show a wait cursor and tooltip while the query runs, then walk the recordset while
' driving KpBackScreen1.ProgBar and adding one ListViewItem per row. Each item's Tag holds the row
' code followed by a semicolon. The cost-center and account loaders also add opening balances into
' Throw_Total_Footer between Clear_Total and Load_Totals_Footer. getAccGrp collects the group
' codes under a named account group, which the account loader uses when filter1 is not "ALL".
Imports ADODB
Imports System.Data.SqlClient
Imports System.Math


Partial Public Class frmMasterList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists MASTER1 rows of mastertype 8, sorted by name, in three columns. Alias and print name
    ''' show blank when NULL, but name is copied without a NULL check.
    ''' </summary>
    Private Sub LoadUnitMaster()
        Dim Mritem As ListViewItem
        Dim Fldvalue(3) As String
        Dim Mrs As ADODB.Recordset
        Dim tPoint As Point
        Dim tempTooltip As New ToolTip()
        Dim strSql As String

        KpBackScreen1.lblTitle.Text = "List Of Unit"

        ' Columns are cleared as well as items because every loader reuses MastList with its own
        ' column layout; leftover columns would misalign the new subitems.
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 300, HorizontalAlignment.Left)
        MastList.Columns.Add("Print Name", 400, HorizontalAlignment.Left)

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        ' The tooltip is placed one cursor height below the pointer, in client coordinates, so it
        ' does not sit under the pointer. It is hidden as soon as the query returns, so it covers
        ' only the query and the progress bar covers the row loop.
        Cursor.Current = Cursors.WaitCursor
        tPoint = Cursor.Position
        tPoint.Y = tPoint.Y + Me.Cursor.Size.Height
        tempTooltip.Show("Processing......... , Please Wait...", Me, Me.PointToClient(tPoint))

        Mrs = New ADODB.Recordset
        strSql = " select  code,name,alias,printname  from master1 where mastertype=8 order by name "
        Mrs = C_EQ.RunSqlQueryReturn(strSql, 1)

        ' prg starts at 1 and is raised after each row, so the bar reaches 100 on the last row.
        prg = 1
        tempTooltip.Hide(Me)
        tempTooltip.Dispose()
        Cursor.Current = Cursors.Arrow

        While Not Mrs.EOF
            ' Percentage of rows loaded so far: with 4 rows the bar reads 25, 50, 75 and then 100.
            KpBackScreen1.ProgBar.Value = (prg / Mrs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1
            Fldvalue(0) = ""
            Fldvalue(1) = ""
            Fldvalue(2) = ""
            Fldvalue(0) = Mrs.Fields("name").Value
            If Not IsDBNull(Mrs.Fields("alias").Value) Then Fldvalue(1) = Mrs.Fields("alias").Value
            If Not IsDBNull(Mrs.Fields("printname").Value) Then Fldvalue(2) = Mrs.Fields("printname").Value
            Mritem = New ListViewItem(Fldvalue)
            ' The code is stored with a trailing semicolon, the same Tag format every loader in
            ' this class uses.
            Mritem.Tag = Mrs.Fields("code").Value & ";"
            MastList.Items.Add(Mritem)
            Mrs.MoveNext()
        End While
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        ' tempentercnt is set only after the list is fully loaded.
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists cost centers (mastertype 4) with their parent group name and an opening balance shown
    ''' in either the debit or the credit column, and totals both columns in the footer.
    ''' </summary>
    Private Sub LoadCostCenterMaster()
        Dim Mritem As ListViewItem
        Dim Fldvalue(5) As String
        Dim Mrs As ADODB.Recordset
        Dim tPoint As Point
        Dim tempTooltip As New ToolTip()
        Dim i As Integer
        Dim strSql As String

        KpBackScreen1.lblTitle.Text = "List Of Cost Center"

        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        ' Clear_Total resets the footer totals before this loop adds to Throw_Total_Footer;
        ' Load_Totals_Footer after the loop displays them. Skipping the reset would carry totals
        ' over from the previous list.
        Call Clear_Total()
        MastList.Columns.Add("Name", 300, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Parent Group", 300, HorizontalAlignment.Left)
        MastList.Columns.Add("Op. Bal.(Dr)", 150, HorizontalAlignment.Right)
        MastList.Columns.Add("Op. Bal.(Cr)", 150, HorizontalAlignment.Right)

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        tPoint = Cursor.Position
        tPoint.Y = tPoint.Y + Me.Cursor.Size.Height
        tempTooltip.Show("Processing......... , Please Wait...", Me, Me.PointToClient(tPoint))
        Mrs = New ADODB.Recordset
        ' The subquery turns ParentGrp into the name of a mastertype 3 row. Top 1 keeps it to one
        ' value, and a missing match gives NULL, which becomes a blank Parent Group cell.
        strSql = " SELECT M1.Code, M1.Name, M1.Alias, M1.V1,M1.V2,M1.parentgrp, (Select Top 1 name from master1 as H1 where H1.mastertype=3  and H1.Code = M1.ParentGrp) AS ParentGrp1 FROM MASTER1 AS m1 WHERE m1.MASTERTYPE = 4 ORDER BY M1.NAME "
        Mrs = C_EQ.RunSqlQueryReturn(strSql, 1)

        prg = 1
        tempTooltip.Hide(Me)
        tempTooltip.Dispose()
        Cursor.Current = Cursors.Arrow

        i = 0
        While Not Mrs.EOF
            KpBackScreen1.ProgBar.Value = (prg / Mrs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1
            Fldvalue(0) = ""
            Fldvalue(1) = ""
            Fldvalue(2) = ""
            Fldvalue(3) = ""
            Fldvalue(4) = ""

            If (IsDBNull(Mrs.Fields("name").Value) = False) Then
                Fldvalue(0) = Mrs.Fields("name").Value
            Else
                Fldvalue(0) = ""
            End If

            If (IsDBNull(Mrs.Fields("alias").Value) = False) Then
                Fldvalue(1) = Mrs.Fields("alias").Value
            Else
                Fldvalue(1) = ""
            End If

            If (IsDBNull(Mrs.Fields("ParentGrp1").Value) = False) Then
                Fldvalue(2) = Mrs.Fields("ParentGrp1").Value
            Else
                Fldvalue(2) = ""
            End If

            ' v2 picks the side for the v1 amount. 1 means debit and 2 means credit; any other
            ' value leaves both cells blank and adds nothing. Example: rows (v1=100, v2=1) and
            ' (v1=50, v2=2) give footer totals of 100 debit and 50 credit.
            If Mrs.Fields("v2").Value = 1 Then
                Fldvalue(3) = KPCurrencyFormat(Mrs.Fields("v1").Value, 2)
                ' The running total is read back through Val on each row, so an empty starting
                ' entry counts as zero.
                Throw_Total_Footer(3) = Val(Throw_Total_Footer(3)) + CDbl(Mrs.Fields("v1").Value)
                Fldvalue(4) = ""
            ElseIf Mrs.Fields("v2").Value = 2 Then
                Fldvalue(3) = ""
                Fldvalue(4) = KPCurrencyFormat(Mrs.Fields("v1").Value, 2)
                Throw_Total_Footer(4) = Val(Throw_Total_Footer(4)) + CDbl(Mrs.Fields("v1").Value)
            Else
                Fldvalue(3) = ""
                Fldvalue(4) = ""
            End If

            Mritem = New ListViewItem(Fldvalue)
            Mritem.Tag = Mrs.Fields("code").Value & ";"
            MastList.Items.Add(Mritem)
            Mrs.MoveNext()
        End While
        Call Load_Totals_Footer()
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Returns a comma-separated list of group codes: the named group's own code, then codes of
    ''' mastertype 1 groups below it. The list always ends in ", ", so the caller must append a
    ''' closing value before using it in an IN clause.
    ''' </summary>
    Public Function getAccGrp(ByVal tempGrpName As String) As String
        Getaccgrp = ""
        Dim tempCode As String
        Dim mainGrpCode As String
        Dim i As Integer
        ' mainGrpCode is the set whose children the next query reads. tempCode gathers the result
        ' and starts with the same code.
        mainGrpCode = C_MS.MasterName2Code(tempGrpName, 1, 0)
        tempCode = C_MS.MasterName2Code(tempGrpName, 1, 0) & " , "
        ' Each pass queries the children of mainGrpCode. mainGrpCode is then replaced by all the
        ' children read, so later passes walk down through every child of each level. Codes
        ' can repeat in the list, which does not change the result of an IN filter.
        For i = 0 To 20
            Dim nextGrpCode As String = ""
            Dim Frs As ADODB.Recordset
            Dim strSql1 As String
            Frs = New ADODB.Recordset
            strSql1 = "select code from master1 where  mastertype=1 and parentgrp in(" & mainGrpCode & " )"
            Frs = C_EQ.RunSqlQueryReturn(strSql1, 1)
            ' When no children are found, mainGrpCode is left as it was, so the remaining passes
            ' repeat the same empty query and add nothing.
            If Frs.RecordCount = 0 Then
            Else
                While Not Frs.EOF
                    ' This list feeds the next pass of the outer loop, not the queries in
                    ' this pass.
                    nextGrpCode = nextGrpCode & Frs.Fields("Code").Value & ", "
                    Dim Irs As ADODB.Recordset
                    Dim strSql2 As String
                    Irs = New ADODB.Recordset
                    ' Besides each child, a pass also adds that child's children and
                    ' grandchildren. Pass 0 therefore reaches three levels below the named group,
                    ' and since each pass starts one level lower, the 21 passes reach at most 23
                    ' levels down.
                    strSql2 = "select code from master1 where  mastertype=1 and parentgrp in(" & Frs.Fields("Code").Value & " )"
                    Irs = C_EQ.RunSqlQueryReturn(strSql2, 1)
                    If Irs.RecordCount > 0 Then
                        While Not Irs.EOF
                            tempCode = tempCode & Irs.Fields("Code").Value & ", "
                            Dim jrs As ADODB.Recordset
                            Dim strSql3 As String
                            jrs = New ADODB.Recordset
                            strSql3 = "select code from master1 where  mastertype=1 and parentgrp in(" & Irs.Fields("Code").Value & " )"
                            jrs = C_EQ.RunSqlQueryReturn(strSql3, 1)
                            If jrs.RecordCount > 0 Then
                                While Not jrs.EOF
                                    tempCode = tempCode & jrs.Fields("Code").Value & ", "
                                    jrs.MoveNext()
                                End While
                            End If
                            jrs.Close()
                            Irs.MoveNext()
                        End While
                    End If
                    Irs.Close()
                    ' A child's own code is added after its descendants, so codes appear in the
                    ' result in no tree order.
                    tempCode = tempCode & Frs.Fields("Code").Value & ", "
                    Frs.MoveNext()
                End While
                ' nextGrpCode ends in ", ", so "-1" is appended to close the IN list for the next
                ' query. Any row whose parentgrp is -1 would also match.
                mainGrpCode = nextGrpCode & "-1"
            End If
            Frs.Close()
        Next
        ' Example: group 5 has child 7, 7 has child 9, and 9 has no children. Pass 0 yields "5 ,
        ' 9, 7, ", pass 1 (children of 7) adds "9, ", and later passes find nothing, so the result
        ' is "5 , 9, 7, 9, ".
        getAccGrp = tempCode
    End Function

    ''' <summary>
    ''' Lists accounts (mastertype 2) with parent group name and opening balance, either all of them
    ''' or only those under the group named in filter2.
    ''' </summary>
    Private Sub LoadAccountListMaster()
        Dim Mritem As ListViewItem
        Dim Fldvalue(5) As String
        Dim Mrs As ADODB.Recordset
        Dim tPoint As Point
        Dim tempTooltip As New ToolTip()
        Dim i As Integer
        Dim strSql As String

        KpBackScreen1.lblTitle.Text = "List Of Accounts"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        Call Clear_Total()
        MastList.Columns.Add("Name", 300, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Parent Group", 300, HorizontalAlignment.Left)
        MastList.Columns.Add("Op. Bal.(Dr)", 150, HorizontalAlignment.Right)
        MastList.Columns.Add("Op. Bal.(Cr)", 150, HorizontalAlignment.Right)

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        tPoint = Cursor.Position
        tPoint.Y = tPoint.Y + Me.Cursor.Size.Height
        tempTooltip.Show("Processing......... , Please Wait...", Me, Me.PointToClient(tPoint))

        Mrs = New ADODB.Recordset

        ' filter1 decides the scope. "ALL" lists every account; any other value limits the list to
        ' accounts whose parent is in the tree that getAccGrp builds from filter2.
        If filter1 = "ALL" Then
            strSql = " SELECT M1.Code, M1.Name, M1.Alias, M1.V12,M1.parentgrp, (Select Top 1 name from master1 as H1 where H1.mastertype=1  and H1.Code = M1.ParentGrp) AS ParentGrp1 FROM MASTER1 AS m1 WHERE m1.MASTERTYPE = 2 ORDER BY M1.NAME "
            Mrs = C_EQ.RunSqlQueryReturn(strSql, 1)
        Else
            ' "-1" closes the trailing ", " that getAccGrp always leaves on its result.
            strSql = " select  M1.Code,M1.name,M1.alias,M1.parentgrp,(Select Top 1 name from master1 as H1 where H1.mastertype=1  and H1.Code = M1.ParentGrp) AS ParentGrp1,M1.v12  from master1 as M1 where M1.mastertype=2 and M1.parentgrp in(" & getAccGrp(filter2) & "-1) order by M1.name "
            Mrs = C_EQ.RunSqlQueryReturn(strSql, 1)
        End If

        prg = 1
        tempTooltip.Hide(Me)
        tempTooltip.Dispose()
        Cursor.Current = Cursors.Arrow
        i = 0
        While Not Mrs.EOF
            KpBackScreen1.ProgBar.Value = (prg / Mrs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1
            Fldvalue(0) = ""
            Fldvalue(1) = ""
            Fldvalue(2) = ""
            Fldvalue(3) = ""
            Fldvalue(4) = ""
            If (IsDBNull(Mrs.Fields("name").Value) = False) Then
                Fldvalue(0) = Mrs.Fields("name").Value
            Else
                Fldvalue(0) = ""
            End If

            If (IsDBNull(Mrs.Fields("alias").Value) = False) Then
                Fldvalue(1) = Mrs.Fields("alias").Value
            Else
                Fldvalue(1) = ""
            End If

            If (IsDBNull(Mrs.Fields("ParentGrp1").Value) = False) Then
                Fldvalue(2) = Mrs.Fields("ParentGrp1").Value
            Else
                Fldvalue(2) = ""
            End If

            ' The sign of v12 picks the column. A negative value is shown as debit with its sign
            ' removed, a positive value as credit, and zero in neither. Example: v12 = -250 shows
            ' 250 in Op. Bal.(Dr) and adds 250 to the debit total.
            If Mrs.Fields("v12").Value < 0 Then
                Fldvalue(3) = KPCurrencyFormat(Mrs.Fields("v12").Value * (-1), 2)
                Throw_Total_Footer(3) = Val(Throw_Total_Footer(3)) + CDbl(Mrs.Fields("v12").Value * (-1))
                Fldvalue(4) = ""
            ElseIf Mrs.Fields("v12").Value > 0 Then
                Fldvalue(3) = ""
                Fldvalue(4) = KPCurrencyFormat(Mrs.Fields("v12").Value, 2)
                Throw_Total_Footer(4) = Val(Throw_Total_Footer(4)) + CDbl(Mrs.Fields("v12").Value)
            Else
                Fldvalue(3) = ""
                Fldvalue(4) = ""
            End If

            Mritem = New ListViewItem(Fldvalue)
            Mritem.Tag = Mrs.Fields("code").Value & ";"
            MastList.Items.Add(Mritem)
            Mrs.MoveNext()
        End While
        Call Load_Totals_Footer()
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists process masters (mastertype 206) in sequence order (v1), with parent group name, a
    ''' work-area label taken from V2 and the name of the master row referenced by V3.
    ''' </summary>
    Private Sub LoadProcessMaster()
        Dim Mritem As ListViewItem
        Dim Fldvalue(7) As String
        Dim Mrs As ADODB.Recordset
        Dim tPoint As Point
        Dim tempTooltip As New ToolTip()
        Dim strSql As String
        KpBackScreen1.lblTitle.Text = "List Of Process Master"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Seq. No.", 100, HorizontalAlignment.Left)
        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Parent Group", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Work Area", 150, HorizontalAlignment.Left)
        MastList.Columns.Add("Default MC", 150, HorizontalAlignment.Left)

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        tPoint = Cursor.Position
        tPoint.Y = tPoint.Y + Me.Cursor.Size.Height
        tempTooltip.Show("Processing......... , Please Wait...", Me, Me.PointToClient(tPoint))
        ' Both subqueries match on code alone, with no mastertype filter, so parentgrp and V3 can
        ' point at any master row.
        strSql = " select code,v1,V2,name,alias,parentgrp,(select m1.name from master1 as m1 where m1.code = master1.parentgrp) as parentgrpname "
        strSql = strSql & " ,(select m1.name from master1 as m1 where m1.code = master1.V3) as MCName from master1 where mastertype=206 order by v1 "
        Mrs = New ADODB.Recordset
        Mrs = C_EQ.RunSqlQueryReturn(strSql, 1)

        prg = 1
        tempTooltip.Hide(Me)
        tempTooltip.Dispose()
        Cursor.Current = Cursors.Arrow
        While Not Mrs.EOF

            KpBackScreen1.ProgBar.Value = (prg / Mrs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1
            Fldvalue(0) = ""
            Fldvalue(1) = ""
            Fldvalue(2) = ""
            Fldvalue(3) = ""
            Fldvalue(4) = ""
            Fldvalue(5) = ""
            Fldvalue(6) = ""
            ' v1 and name are copied without a NULL check, unlike alias and the looked-up names.
            Fldvalue(0) = Mrs.Fields("v1").Value
            Fldvalue(1) = Mrs.Fields("name").Value
            If Not IsDBNull(Mrs.Fields("alias").Value) Then Fldvalue(2) = Mrs.Fields("alias").Value

            If (IsDBNull(Mrs.Fields("parentgrpname").Value) = False) Then
                Fldvalue(3) = Mrs.Fields("parentgrpname").Value
            End If

            ' V2 values 0, 1 and 2 map to the three work-area labels; any other value leaves Work
            ' Area blank.
            If Mrs.Fields("V2").Value = 0 Then
                Fldvalue(4) = "In-house"
            End If
            If Mrs.Fields("V2").Value = 1 Then
                Fldvalue(4) = "Out-Side Job Work"
            End If
            If Mrs.Fields("V2").Value = 2 Then
                Fldvalue(4) = "Open Area"
            End If

            If Not IsDBNull(Mrs.Fields("MCName").Value) Then Fldvalue(5) = Mrs.Fields("MCName").Value
            Mritem = New ListViewItem(Fldvalue)
            Mritem.Tag = Mrs.Fields("code").Value & ";"
            MastList.Items.Add(Mritem)
            Mrs.MoveNext()
        End While

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists process categories (mastertype 207) by name, with alias and parent group name.
    ''' </summary>
    Private Sub LoadProcessCategory()
        Dim Mritem As ListViewItem
        Dim Fldvalue(7) As String
        Dim Mrs As ADODB.Recordset
        Dim tPoint As Point
        Dim tempTooltip As New ToolTip()

        KpBackScreen1.lblTitle.Text = "List Of Process Category"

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
        tPoint = Cursor.Position
        tPoint.Y = tPoint.Y + Me.Cursor.Size.Height
        tempTooltip.Show("Processing......... , Please Wait...", Me, Me.PointToClient(tPoint))
        Dim StrSql As String
        Mrs = New ADODB.Recordset
        ' The subquery is aliased parentgrp but returns the parent's name, not its code; that name
        ' is what fills the Parent Group column.
        StrSql = " select code,name,alias,(select m1.name from master1 as m1 where m1.code = master1.parentgrp) as parentgrp from master1 where mastertype=" & 207 & " order by name "
        Mrs = C_EQ.RunSqlQueryReturn(StrSql, 1)

        prg = 1
        tempTooltip.Hide(Me)
        tempTooltip.Dispose()
        Cursor.Current = Cursors.Arrow
        While Not Mrs.EOF

            KpBackScreen1.ProgBar.Value = (prg / Mrs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1
            Fldvalue(0) = ""
            Fldvalue(1) = ""
            Fldvalue(2) = ""
            Fldvalue(3) = ""
            Fldvalue(4) = ""
            Fldvalue(5) = ""
            Fldvalue(6) = ""
            Fldvalue(0) = Mrs.Fields("name").Value
            If Not IsDBNull(Mrs.Fields("alias").Value) Then Fldvalue(1) = Mrs.Fields("alias").Value

            If (IsDBNull(Mrs.Fields("parentgrp").Value) = False) Then
                Fldvalue(2) = Mrs.Fields("parentgrp").Value
            Else
                Fldvalue(2) = ""
            End If
            Mritem = New ListViewItem(Fldvalue)
            Mritem.Tag = Mrs.Fields("code").Value & ";"
            MastList.Items.Add(Mritem)
            Mrs.MoveNext()
        End While

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

End Class
