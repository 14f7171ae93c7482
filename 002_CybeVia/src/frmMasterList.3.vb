' Fills the shared MastList list view with one kind of master record at a time, each read from the
' master1 table by a mastertype code. Every loader follows the same path: set the title, rebuild
' the columns, show a wait cursor and tooltip while C_EQ.RunSqlQueryReturn runs, then walk the
' recordset to add one row per record and drive the progress bar. Each row's Tag holds the record
' code followed by ";", and tempentercnt is set True once a list has finished loading. The shared
' fields filter1 and filter2 can limit the material center and item lists to one parent group. The
' item list also adds up opening stock into Throw_Total_Footer and shows it in the footer labels,
' and those labels are repositioned whenever MastList scrolls.
Imports ADODB
Partial Public Class frmMasterList
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Prepares the form once when it loads: it resets firsttimeActivate, gives the back-screen
    ''' control a reference to this form, sets the shortcut captions and applies layout and colours.
    ''' The footer totals labels start hidden because only a loader that calls Load_Totals_Footer
    ''' fills them.
    ''' </summary>
    Private Sub frmMasterList_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        firsttimeActivate = False
        KpBackScreen1.frm = Me

        ' These captions only display the shortcut keys, and none of the key handling happens in
        ' this method.
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "Export XLS-[E]"
        KpBackScreen1.lbl_Short4.Text = "F8 - Delete"
        KpBackScreen1.lbl_Short5.Text = "Alt C - Copy"

        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short4.Visible = True
        KpBackScreen1.lbl_Short5.Visible = True

        ' Sizes the form to the full screen width and to the screen height minus 112, placed 22
        ' pixels from the top. For example, a screen height of 768 gives a form height of 656.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = ColorModule.Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = ColorModule.Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = ColorModule.Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = ColorModule.Default_Form_BackScreen
        Me.BackColor = ColorModule.Default_Form_BackScreen
        ' The totals labels are right-aligned so they match the right-aligned numeric columns,
        ' such as Op. Stock in the item list.
        Lbl_Totals1.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals2.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals3.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals4.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals5.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals6.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals7.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals8.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals9.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals10.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals1.Visible = False
        Lbl_Totals2.Visible = False
        Lbl_Totals3.Visible = False
        Lbl_Totals4.Visible = False
        Lbl_Totals5.Visible = False
        Lbl_Totals6.Visible = False
        Lbl_Totals7.Visible = False
        Lbl_Totals8.Visible = False
        Lbl_Totals9.Visible = False
        Lbl_Totals10.Visible = False
        ' Hooks MastList scrolling to listview1_scroll so the footer totals can follow the list's
        ' scroll position.
        Dim csl As New ControlScrollListener(MastList)
        AddHandler csl.Scroll, AddressOf listview1_scroll


    End Sub

    ''' <summary>
    ''' The sender is cast to ListView, so this handler only works when the listener raises Scroll
    ''' with the list view itself as sender.
    ''' </summary>
    Private Sub listview1_scroll(ByVal sender As Object, ByVal e As EventArgs)
        Load_Totals_Footer_Location(CType(sender, ListView))

    End Sub

    ''' <summary>
    ''' Lists material center groups (mastertype 10) with the columns Name, Primary and Under Group.
    ''' </summary>
    Private Sub LoadMCGroupMaster()
        KpBackScreen1.lblTitle.Text = "List Of Material Center Group"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Primary", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Under Group", 400, HorizontalAlignment.Left)

        Dim ms_items(3) As String
        Dim lvi1 As ListViewItem

        Dim Rs As Recordset

        MastList.View = System.Windows.Forms.View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        ' A wait cursor and a tooltip just below the pointer cover only the query itself. They are
        ' hidden and the tooltip is disposed before the row loop begins, and the progress bar
        ' covers the loop.
        Cursor.Current = Cursors.WaitCursor
        Dim mspoint As Point
        Dim Pleasewait As ToolTip = New ToolTip()
        mspoint = Cursor.Position
        mspoint.Y += Cursor.Size.Height

        Pleasewait.Show("Processing......... , Please Wait...", Me, Me.PointToClient(mspoint))
        Rs = New Recordset

        ' The correlated subquery turns parentgrp into the parent's name from the same master1
        ' table, and it yields null when no row has that code. The column b1 is aliased as v1
        ' here.
        Rs = C_EQ. _
        RunSqlQueryReturn(" select code,name,b1 as v1," & _
                                        "(select m.name from master1 as m where m.code=master1.parentgrp) as UnderGroup,parentgrp " & _
                                        " from master1 where mastertype=10 order by name ", 1)

        Pleasewait.Hide(Me)
        Pleasewait.Dispose()
        Cursor.Current = Cursors.Arrow

        ' prg starts at 1 and is read before it is incremented, so the bar reaches 100 on the last
        ' row. With 4 records the values are 25, 50, 75 and 100.
        prg = 1
        While Not (Rs.EOF)
            KpBackScreen1.ProgBar.Value = (prg / Rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            ' The same array is reused for every row, so the cells are blanked first. Otherwise a
            ' null UnderGroup would leave the previous row's parent name in the new row.
            ms_items(0) = "" : ms_items(1) = "" : ms_items(2) = ""

            ' The name is read without a DBNull check, so every mastertype 10 row is expected to
            ' have a name.
            ms_items(0) = Rs.Fields("name").Value

            ' Here B1 (read as v1) drives the Primary column. Only non-primary groups show their parent in
            ' "Under Group"; primary groups always get an empty parent cell.
            If Rs.Fields("v1").Value = 0 Then
                ms_items(1) = "N"
                If Not IsDBNull(Rs.Fields("UnderGroup").Value) Then
                    ms_items(2) = Rs.Fields("UnderGroup").Value
                End If

            ElseIf Rs.Fields("v1").Value <> 0 Then
                ms_items(1) = "Y"
                ms_items(2) = ""
            End If

            lvi1 = New ListViewItem(ms_items)
            ' The Tag is the only link from a row back to its master1 record. For example, code 45
            ' is stored as "45;".
            lvi1.Tag = Rs.Fields("code").Value & ";"
            MastList.Items.Add(lvi1)
            Rs.MoveNext()
        End While

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        ' tempentercnt is set only after all rows are added and the progress bar is hidden.
        tempentercnt = True

    End Sub
    ''' <summary>
    ''' Lists material centers (mastertype 11) with their alias and parent group name.
    ''' </summary>
    Private Sub LoadMCMaster()
        KpBackScreen1.lblTitle.Text = "List Of Material Center"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Parent Group", 400, HorizontalAlignment.Left)

        Dim ms_items(3) As String
        Dim lvi1 As ListViewItem

        Dim Rs As Recordset

        MastList.View = System.Windows.Forms.View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor

        Dim mspoint As Point
        Dim Pleasewait As ToolTip = New ToolTip()
        mspoint = Cursor.Position
        mspoint.Y += Cursor.Size.Height

        Pleasewait.Show("Processing......... , Please Wait...", Me, Me.PointToClient(mspoint))
        Rs = New Recordset
        ' When filter1 is "ALL", every material center is listed. Otherwise only those whose
        ' parentgrp equals the code that C_MS.MasterName2Code returns for the group named in
        ' filter2, looked up as mastertype 10, the type LoadMCGroupMaster lists. That code is
        ' concatenated straight into the SQL.
        If filter1 = "ALL" Then
            Rs = C_EQ.RunSqlQueryReturn(" select  code,name,alias,parentgrp,(select m.name from master1 as m where m.code=master1.parentgrp) as pgrp  from master1 where mastertype=11 order by name ", 1)
        Else
            Rs = C_EQ.RunSqlQueryReturn(" select  code,name,alias,parentgrp,(select m.name from master1 as m where m.code=master1.parentgrp) as pgrp  from master1 where mastertype=11 and parentgrp=" & C_MS.MasterName2Code(filter2, 10, 0) & " order by name ", 1)
        End If

        prg = 1

        Pleasewait.Hide(Me)
        Pleasewait.Dispose()
        Cursor.Current = Cursors.Arrow


        While Not (Rs.EOF)
            KpBackScreen1.ProgBar.Value = (prg / Rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            ms_items(0) = "" : ms_items(1) = "" : ms_items(2) = ""

            ms_items(0) = Rs.Fields("name").Value
            ' A null alias or an unresolved parent leaves its cell as the blank set at the start
            ' of the row.
            If Not IsDBNull(Rs.Fields("alias").Value) Then ms_items(1) = Rs.Fields("alias").Value
            If Not IsDBNull(Rs.Fields("pgrp").Value) Then ms_items(2) = Rs.Fields("pgrp").Value

            lvi1 = New ListViewItem(ms_items)
            lvi1.Tag = Rs.Fields("code").Value & ";"
            MastList.Items.Add(lvi1)
            Rs.MoveNext()
        End While

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True

    End Sub

    ''' <summary>
    ''' Lists item groups (mastertype 5). The b16 column is aliased as b1, and that alias feeds the
    ''' Primary check below.
    ''' </summary>
    Private Sub LoadItemGroupMaster()
        KpBackScreen1.lblTitle.Text = "List Of Item Groups"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Primary", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Under Group", 400, HorizontalAlignment.Left)


        Dim ms_items(3) As String
        Dim lvi1 As ListViewItem

        Dim Rs As Recordset

        MastList.View = System.Windows.Forms.View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor

        Dim mspoint As Point
        Dim Pleasewait As ToolTip = New ToolTip()
        mspoint = Cursor.Position
        mspoint.Y += Cursor.Size.Height

        Pleasewait.Show("Processing......... , Please Wait...", Me, Me.PointToClient(mspoint))
        Rs = New Recordset

        Rs = C_EQ. _
        RunSqlQueryReturn(" select code,name,b16 as b1," & _
                                                        "(select m.name from master1 as m where m.code=master1.parentgrp) as UnderGroup,Parentgrp " & _
                                         " from master1 where mastertype=5 order by name asc ", 1)

        prg = 1

        Pleasewait.Hide(Me)
        Pleasewait.Dispose()
        Cursor.Current = Cursors.Arrow


        ' The progress arithmetic matches the other loaders: value = prg / RecordCount × 100
        ' before the increment, so 2 records show 50 and then 100.
        While Not (Rs.EOF)
            KpBackScreen1.ProgBar.Value = (prg / Rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            ms_items(0) = "" : ms_items(1) = "" : ms_items(2) = ""


            ms_items(0) = Rs.Fields("name").Value


            ' For item groups B16 (read as b1) decides primary. The parent name is shown only for
            ' non-primary groups.
            If Rs.Fields("b1").Value = 0 Then
                ms_items(1) = "N"

                If Not IsDBNull(Rs.Fields("UnderGroup").Value) Then
                    ms_items(2) = Rs.Fields("UnderGroup").Value
                End If

            ElseIf Rs.Fields("b1").Value <> 0 Then
                ms_items(1) = "Y"
                ms_items(2) = ""
            End If

            lvi1 = New ListViewItem(ms_items)
            ' The Tag takes the same "code;" form as in the other lists.
            lvi1.Tag = Rs.Fields("code").Value & ";"
            MastList.Items.Add(lvi1)
            Rs.MoveNext()
        End While

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()

        tempentercnt = True

    End Sub

    ''' <summary>
    ''' Lists items (mastertype 6) with five columns and is the only loader here that builds a
    ''' footer total. The subqueries resolve parentgrp to the group name and v1 to the unit name,
    ''' and v2 is read as the opening stock.
    ''' </summary>
    Private Sub LoadItemMaster()


        KpBackScreen1.lblTitle.Text = "List Of Items"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        ' Clear_Total runs before the row loop, which adds into Throw_Total_Footer(3), and before
        ' Load_Totals_Footer shows the result.
        Clear_Total()

        MastList.Columns.Add("Name", 300, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Parent Group", 300, HorizontalAlignment.Left)
        MastList.Columns.Add("Op. Stock", 150, HorizontalAlignment.Right)
        MastList.Columns.Add("Unit", 150, HorizontalAlignment.Left)

        ' Five cells are filled per row, with indexes 0 to 4 matching the five columns added
        ' above.
        Dim ms_items(5) As String
        Dim lvi1 As ListViewItem

        Dim Rs As Recordset
        Dim sql_str As String
        MastList.View = System.Windows.Forms.View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True


        ' Unlike the material center filter, the group code is looked up as mastertype 5, the item
        ' group type, so filter2 must name an item group.
        If filter1 = "ALL" Then
            sql_str = " select  code,name,alias,parentgrp,v2 as OpeningStock,(select m1.name from master1 as m1 where m1.code=master1.parentgrp) as pgrp,(select m.name from master1 as m where m.code=master1.v1) as UnitName  from master1 where mastertype=6 order by name "
        Else
            sql_str = " select  code,name,alias,parentgrp,v2 as OpeningStock,(select m1.name from master1 as m1 where m1.code=master1.parentgrp) as pgrp,(select m.name from master1 as m where m.code=master1.v1) as UnitName  from master1 where mastertype=6 and parentgrp=" & C_MS.MasterName2Code(filter2, 5, 0) & " order by name "

        End If


        Cursor.Current = Cursors.WaitCursor

        Dim mspoint As Point
        Dim Pleasewait As ToolTip = New ToolTip()
        mspoint = Cursor.Position
        mspoint.Y += Cursor.Size.Height

        Pleasewait.Show("Processing......... , Please Wait...", Me, Me.PointToClient(mspoint))
        Rs = New Recordset
        Rs = C_EQ.RunSqlQueryReturn(sql_str, 1)


        Pleasewait.Hide(Me)
        Pleasewait.Dispose()
        Cursor.Current = Cursors.Arrow

        prg = 1
        While Not (Rs.EOF)
            KpBackScreen1.ProgBar.Value = (prg / Rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            ' All five cells are blanked each row, so nullable fields left unset stay empty rather
            ' than keeping the previous item's values.
            ms_items(0) = "" : ms_items(1) = "" : ms_items(2) = "" : ms_items(3) = "" : ms_items(4) = ""

            If Not IsDBNull(Rs.Fields("name").Value) Then
                ms_items(0) = Rs.Fields("name").Value
            End If
            If Not IsDBNull(Rs.Fields("alias").Value) Then
                ms_items(1) = Rs.Fields("alias").Value
            End If
            If Not IsDBNull(Rs.Fields("pgrp").Value) Then
                ms_items(2) = Rs.Fields("pgrp").Value
            End If

            If Not IsDBNull(Rs.Fields("OpeningStock").Value) Then
                ' The cell shows the value through KPCurrencyFormat with 2 decimals, while the
                ' total below adds the raw field value.
                ms_items(3) = KPCurrencyFormat(Rs.Fields("OpeningStock").Value, 2)
                ' Index 3 of Throw_Total_Footer lines up with the Op. Stock column. Val reads the
                ' running total back as a number before the next value is added, so a stored 10.5
                ' plus a stock of 4 becomes 14.5. Rows with a null opening stock add nothing.
                Throw_Total_Footer(3) = Val(Throw_Total_Footer(3)) + CDbl(Rs.Fields("OpeningStock").Value)
            End If

            ' A null unit link gives an empty unit cell.
            If Not IsDBNull(Rs.Fields("UnitName").Value) Then
                ms_items(4) = Rs.Fields("UnitName").Value
            Else
                ms_items(4) = ""
            End If

            lvi1 = New ListViewItem(ms_items)
            lvi1.Tag = Rs.Fields("code").Value & ";"
            MastList.Items.Add(lvi1)
            Rs.MoveNext()
        End While


        ' The footer is loaded only after every row has been summed, so it shows the grand total
        ' of the listed items.
        Load_Totals_Footer()
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True

    End Sub

    ''' <summary>
    ''' Lists cost center groups (mastertype 3). Unlike the item and material center groups, Primary
    ''' here comes from Parentgrp rather than a flag column.
    ''' </summary>
    Private Sub LoadCostCenterGrpMaster()
        KpBackScreen1.lblTitle.Text = "List Of Cost Center Groups"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 250, HorizontalAlignment.Left)
        MastList.Columns.Add("Primary", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Under Group", 400, HorizontalAlignment.Left)

        Dim ms_items(3) As String
        Dim lvi1 As ListViewItem

        Dim Rs As Recordset

        MastList.View = System.Windows.Forms.View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor

        Dim mspoint As Point
        Dim Pleasewait As ToolTip = New ToolTip()
        mspoint = Cursor.Position
        mspoint.Y += Cursor.Size.Height

        Pleasewait.Show("Processing......... , Please Wait...", Me, Me.PointToClient(mspoint))
        Rs = New Recordset

        Rs = C_EQ. _
        RunSqlQueryReturn(" select  code,alias,name," & _
                                          "(select m.name from master1 as m where m.code=master1.parentgrp) as UnderGroup,Parentgrp " & _
                                          " from master1 where mastertype=3 order by name asc ", 1)

        prg = 1


        Pleasewait.Hide(Me)
        Pleasewait.Dispose()
        Cursor.Current = Cursors.Arrow

        While Not (Rs.EOF)
            KpBackScreen1.ProgBar.Value = (prg / Rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            ' The array has four cells, one for each of the four columns added above.
            ms_items(0) = "" : ms_items(1) = "" : ms_items(2) = "" : ms_items(3) = ""

            ms_items(0) = Rs.Fields("name").Value
            ' The alias is read without a DBNull check, so each cost center group row is expected
            ' to have an alias.
            ms_items(1) = Rs.Fields("alias").Value

            ' A Parentgrp of 0 marks a primary group and shows "Y"; any other code shows "N". The
            ' Under Group cell is filled whenever the subquery resolves a name, whatever the
            ' Primary value.
            If Rs.Fields("Parentgrp").Value = 0 Then
                ms_items(2) = "Y"

            Else
                ms_items(2) = "N"

            End If

            If Not IsDBNull(Rs.Fields("UnderGroup").Value) Then
                ms_items(3) = Rs.Fields("UnderGroup").Value
            Else
                ms_items(3) = ""
            End If

            lvi1 = New ListViewItem(ms_items)
            ' The Tag format is the same "code;" as in the other lists, so the selection code can
            ' treat every list alike.
            lvi1.Tag = Rs.Fields("code").Value & ";"
            MastList.Items.Add(lvi1)
            Rs.MoveNext()
        End While

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True

    End Sub

    ''' <summary>
    ''' Lists account groups (mastertype 1) with the columns Name, Alias, Primary and Under Group.
    ''' The query also fetches b5 for the Primary decision.
    ''' </summary>
    Private Sub LoadAccountGroupMaster()


        KpBackScreen1.lblTitle.Text = "List Of Account Groups"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        ' The totals are cleared here even though this loader adds nothing to Throw_Total_Footer.
        Clear_Total()


        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 250, HorizontalAlignment.Left)
        MastList.Columns.Add("Primary", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Under Group", 400, HorizontalAlignment.Left)

        Dim ms_items(3) As String
        Dim lvi1 As ListViewItem

        Dim Rs As Recordset

        MastList.View = System.Windows.Forms.View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor

        Dim mspoint As Point
        Dim Pleasewait As ToolTip = New ToolTip()
        mspoint = Cursor.Position
        mspoint.Y += Cursor.Size.Height

        Pleasewait.Show("Processing......... , Please Wait...", Me, Me.PointToClient(mspoint))
        Rs = New Recordset
        Rs = C_EQ. _
        RunSqlQueryReturn(" select  code,alias,name,b5," & _
                                        "(select m.name from master1 as m where m.code=master1.parentgrp) as UnderGroup,Parentgrp " & _
                                        " from master1 where mastertype=1 order by name asc ", 1)

        ' prg restarts at 1 for each load, so the bar does not carry progress over from an earlier
        ' list.
        prg = 1


        Pleasewait.Hide(Me)
        Pleasewait.Dispose()
        Cursor.Current = Cursors.Arrow

        While Not (Rs.EOF)
            KpBackScreen1.ProgBar.Value = (prg / Rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            ms_items(0) = "" : ms_items(1) = "" : ms_items(2) = "" : ms_items(3) = ""

            ms_items(0) = Rs.Fields("name").Value
            ' As with cost center groups, the alias goes into the cell without a DBNull check.
            ms_items(1) = Rs.Fields("alias").Value

            ' For account groups the b5 flag (PrimaryGrp), not Parentgrp, decides the Primary column. The
            ' parent name is shown only when b5 is 0.
            If Rs.Fields("b5").Value = 0 Then
                ms_items(2) = "N"

                If Not IsDBNull(Rs.Fields("UnderGroup").Value) Then
                    ms_items(3) = Rs.Fields("UnderGroup").Value
                End If

            ElseIf Rs.Fields("b5").Value <> 0 Then
                ms_items(2) = "Y"
                ms_items(3) = ""
            End If

            lvi1 = New ListViewItem(ms_items)
            lvi1.Tag = Rs.Fields("code").Value & ";"
            ' Rows appear in the order the query returns them, which is ascending by name.
            MastList.Items.Add(lvi1)
            Rs.MoveNext()
        End While

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        ' The list is fully loaded at this point, so the flag is set last, the same as in the
        ' other loaders.
        tempentercnt = True


    End Sub

    ''' <summary>
    ''' Lists contact groups (mastertype 110). Like cost center groups, Primary is derived from
    ''' Parentgrp = 0 rather than from a flag column.
    ''' </summary>
    Private Sub LoadContactGroupMaster()


        KpBackScreen1.lblTitle.Text = "List Of Contact Groups"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        Clear_Total()


        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Primary", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Under Group", 400, HorizontalAlignment.Left)

        Dim ms_items(3) As String
        Dim lvi1 As ListViewItem

        Dim Rs As Recordset

        MastList.View = System.Windows.Forms.View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor

        Dim mspoint As Point
        Dim Pleasewait As ToolTip = New ToolTip()
        mspoint = Cursor.Position
        mspoint.Y += Cursor.Size.Height

        Pleasewait.Show("Processing......... , Please Wait...", Me, Me.PointToClient(mspoint))
        Rs = New Recordset
        ' The number 110 is concatenated into the WHERE clause, producing "mastertype= 110".
        Rs = C_EQ. _
        RunSqlQueryReturn(" select  code,name," & _
                                        "(select m.name from master1 as m where m.code=master1.parentgrp) as UnderGroup,Parentgrp " & _
                                        " from master1 where mastertype= " & 110 & " order by name asc ", 1)

        prg = 1

        Pleasewait.Hide(Me)
        Pleasewait.Dispose()
        Cursor.Current = Cursors.Arrow

        While Not (Rs.EOF)
            KpBackScreen1.ProgBar.Value = (prg / Rs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg += 1
            ' Three cells are reset for the three columns Name, Primary and Under Group.
            ms_items(0) = "" : ms_items(1) = "" : ms_items(2) = ""

            ms_items(0) = Rs.Fields("name").Value

            ' A group with Parentgrp 0 shows "Y". Its Under Group stays empty unless some master1
            ' row has code 0 and the subquery resolves it.
            If Rs.Fields("Parentgrp").Value = 0 Then
                ms_items(1) = "Y"

            Else
                ms_items(1) = "N"

            End If

            ' An unresolved parent name is written as an explicit empty string instead of relying
            ' on the reset above.
            If Not IsDBNull(Rs.Fields("UnderGroup").Value) Then
                ms_items(2) = Rs.Fields("UnderGroup").Value
            Else
                ms_items(2) = ""
            End If

            lvi1 = New ListViewItem(ms_items)
            ' Each row is tagged "code;" so a selection in this list points back to its master1
            ' record in the same way as the other lists.
            lvi1.Tag = Rs.Fields("code").Value & ";"
            MastList.Items.Add(lvi1)
            Rs.MoveNext()
        End While

        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True

    End Sub

End Class
