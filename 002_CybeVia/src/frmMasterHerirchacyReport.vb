' Shows the master records of one master type as a tree of groups read from the master1 table, and
' fills a detail list for whichever node the user picks. The caller sets NewMasterType before the
' form loads. Load then styles and sizes the form, builds the tree through LoadMasterTV, and adds
' the list columns for types 1 and 5. Each tree node carries its record's code in Tag, and the
' Enter-key and mouse-click handlers pass that code to the list loaders. ModifyMaster is cleared
' on each such selection.
Imports ADODB
Public Class frmMasterHerirchacyReport
    Dim prg As Integer
    Dim firsttimeActivate As Boolean
    ''' <summary>
    ''' Read by Load to choose both the master1 rows and the list columns, so it must be set before
    ''' the form is shown. Nothing assigned to an Integer gives 0, so an unset value loads rows of
    ''' mastertype 0 and adds no columns.
    ''' </summary>
    Public NewMasterType As Integer = Nothing
    ''' <summary>
    ''' Set to False by both the Enter handler and the mouse-click handler each time a node is
    ''' chosen.
    ''' </summary>
    Dim ModifyMaster As Boolean

    Public Sub New()
        InitializeComponent()
        ' Attached with AddHandler instead of a Handles clause. Because the constructor runs once
        ' per instance, the list's key handler is wired exactly once, just after
        ' InitializeComponent has created MastList.
        AddHandler MastList.KeyDown, AddressOf MastList_KeyDown
    End Sub

    Private Sub frmMasterHerirchacyReport_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    ''' <summary>
    ''' Escape closes the form from anywhere this event reaches.
    ''' </summary>
    Private Sub frmMasterHerirchacyReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Order matters here: the back-screen control and the colours are set first, then the tree is
    ''' filled, and the list columns are added last.
    ''' </summary>
    Private Sub frmMasterHerirchacyReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Gives the back-screen control a reference to this form and sets up its three shortcut
        ' captions.
        KpBackScreen1.frm = Me
        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "Export XLS"
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True

        ' Sizes the form from the screen dimensions held in CompInfo: full screen width, pinned to
        ' the left edge.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        ' Top and bottom bars share one colour, and the side panel, backdrop and form share
        ' another, all taken from ColorModule.
        KpBackScreen1.TopGrpBox.BackColor = ColorModule.Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = ColorModule.Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = ColorModule.Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = ColorModule.Default_Form_BackScreen
        Me.BackColor = ColorModule.Default_Form_BackScreen

        ' Filling the tree before the columns exist is harmless, because MastList is only filled
        ' later, once the user picks a node.
        LoadMasterTV(NewMasterType)

        ' Only types 1 and 5 get columns. For any other value the tree still loads, but MastList
        ' has no columns.
        If NewMasterType = 1 Then
            KpBackScreen1.lblTitle.Text = "Account Chart"
            MastList.Columns.Add("Name", 300, HorizontalAlignment.Left)
            MastList.Columns.Add("Alias", 200, HorizontalAlignment.Left)
            MastList.Columns.Add("Parent Group", 300, HorizontalAlignment.Left)
            MastList.Columns.Add("Op. Bal.(Dr)", 150, HorizontalAlignment.Right)
            MastList.Columns.Add("Op. Bal.(Cr)", 150, HorizontalAlignment.Right)
        ElseIf NewMasterType = 5 Then
            KpBackScreen1.lblTitle.Text = "Item Chart"
            MastList.Columns.Add("Name", 300, HorizontalAlignment.Left)
            MastList.Columns.Add("Alias", 200, HorizontalAlignment.Left)
            MastList.Columns.Add("Parent Group", 300, HorizontalAlignment.Left)
            MastList.Columns.Add("Op. Stock", 150, HorizontalAlignment.Right)
            MastList.Columns.Add("Unit", 150, HorizontalAlignment.Left)
        End If
    End Sub


    ''' <summary>
    ''' Builds the tree one level at a time with one query per parent. It takes the root rows
    ''' (parentgrp 0) and, for each row, fetches the rows whose parentgrp equals that row's code,
    ''' nesting this fifteen levels deep. Rows below the fifteenth level are never read. Query count
    ''' is one plus the number of nodes added at levels one to fourteen. For example, 3 roots with 2
    ''' children each and nothing below gives 1 + 3 + 6 = 10 queries.
    ''' </summary>
    Public Sub LoadMasterTV(ByVal NewMasterType As Integer)

        ' The tree is emptied first because the index counters below count positions from zero in
        ' empty node collections. Leftover nodes would make them point at the wrong parent.
        MasterTV.Nodes.Clear()
        MasterTV.CheckBoxes = False
        ' Suspends redrawing while thousands of nodes may be added. EndUpdate at the end of the
        ' method is its pair.
        MasterTV.BeginUpdate()
        ' larr and i1 to i13 hold the position of the current parent at each level among its
        ' siblings. Together they form the index path used to reach the node a child must be added
        ' to.
        Dim larr As Integer
        Dim i1 As Integer
        Dim i2 As Integer
        Dim i3 As Integer
        Dim i4 As Integer
        Dim i5 As Integer
        Dim i6 As Integer
        Dim i7 As Integer
        Dim i8 As Integer
        Dim i9 As Integer
        Dim i10 As Integer
        Dim i11 As Integer
        Dim i12 As Integer
        Dim i13 As Integer
        Dim TvRs As Recordset
        Dim TvRs2 As Recordset
        Dim TvRs3 As Recordset
        Dim TvRs4 As Recordset
        Dim TvRs5 As Recordset
        Dim TvRs6 As Recordset
        Dim TvRs7 As Recordset
        Dim TvRs8 As Recordset
        Dim TvRs9 As Recordset
        Dim TvRs10 As Recordset
        Dim TvRs11 As Recordset
        Dim TvRs12 As Recordset
        Dim TvRs13 As Recordset
        Dim TvRs14 As Recordset
        Dim TvRs15 As Recordset
        larr = 0
        ' Every counter starts at zero, matching the first node that will be added at each level.
        i1 = 0 : i2 = 0 : i3 = 0 : i4 = 0 : i5 = 0 : i6 = 0 : i7 = 0 : i8 = 0 : i9 = 0 : i10 = 0 : i11 = 0 : i12 = 0 : i13 = 0

        ' Top-level groups are the rows with parentgrp 0. The master type is concatenated into the
        ' SQL as a number.
        TvRs = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=0", 1, 0, "")

        While TvRs.EOF = False
            ' The node text is the record name, and both the normal and the selected image use
            ' image index 0.
            Dim node1 As New TreeNode(TvRs.Fields("name").Value, 0, 0)
            ' Tag holds the record code. The selection handlers pass it to LoadAccountListMaster
            ' or LoadItemMaster.
            node1.Tag = (TvRs.Fields("code").Value)
            ' For a root node, Name is the record's own name.
            node1.Name = TvRs.Fields("name").Value
            MasterTV.Nodes.Add(node1)

            ' Fetches the children of the root just added, keyed on that root's code.
            TvRs2 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs.Fields("code").Value, 1, 0, "")
            While TvRs2.EOF = False
                Dim node2 As New TreeNode(TvRs2.Fields("name").Value, 0, 0)
                node2.Tag = (TvRs2.Fields("code").Value)
                node2.Name = TvRs.Fields("name").Value
                ' larr still indexes the root just added, because it only increases after all of
                ' that root's children are done.
                MasterTV.Nodes(larr).Nodes.Add(node2)

                ' Same pattern one level down: each child row's code becomes the parentgrp filter
                ' for the next query.
                TvRs3 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs2.Fields("code").Value, 1, 0, "")
                While TvRs3.EOF = False
                    Dim node3 As New TreeNode(TvRs3.Fields("name").Value, 0, 0)
                    node3.Tag = (TvRs3.Fields("code").Value)
                    node3.Name = TvRs.Fields("name").Value
                    ' Reaches the parent by index path. For example, the third child of the second
                    ' root is Nodes(1).Nodes(2), with larr = 1 and i1 = 2 at that moment.
                    MasterTV.Nodes(larr).Nodes(i1).Nodes.Add(node3)

                    TvRs4 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs3.Fields("code").Value, 1, 0, "")
                    While TvRs4.EOF = False
                        Dim node4 As New TreeNode(TvRs4.Fields("name").Value, 0, 0)
                        node4.Tag = (TvRs4.Fields("code").Value)
                        node4.Name = TvRs.Fields("name").Value
                        ' Each extra level adds one more counter to the path. This relies on nodes
                        ' staying in insertion order, so that an index equals the count of
                        ' siblings added before.
                        MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes.Add(node4)

                        TvRs5 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs4.Fields("code").Value, 1, 0, "")
                        While TvRs5.EOF = False
                            Dim node5 As New TreeNode(TvRs5.Fields("name").Value, 0, 0)
                            node5.Tag = (TvRs5.Fields("code").Value)
                            node5.Name = TvRs.Fields("name").Value
                            MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes(i3).Nodes.Add(node5)

                            TvRs6 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs5.Fields("code").Value, 1, 0, "")
                            While TvRs6.EOF = False
                                Dim node6 As New TreeNode(TvRs6.Fields("name").Value, 0, 0)
                                node6.Tag = (TvRs6.Fields("code").Value)
                                node6.Name = TvRs.Fields("name").Value
                                MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes(i3).Nodes(i4).Nodes.Add(node6)

                                TvRs7 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs6.Fields("code").Value, 1, 0, "")
                                While TvRs7.EOF = False
                                    Dim node7 As New TreeNode(TvRs7.Fields("name").Value, 0, 0)
                                    node7.Tag = (TvRs7.Fields("code").Value)
                                    node7.Name = TvRs.Fields("name").Value
                                    MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes(i3).Nodes(i4).Nodes(i5).Nodes.Add(node7)

                                    TvRs8 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs7.Fields("code").Value, 1, 0, "")
                                    While TvRs8.EOF = False
                                        Dim node8 As New TreeNode(TvRs8.Fields("name").Value, 0, 0)
                                        node8.Tag = (TvRs8.Fields("code").Value)
                                        node8.Name = TvRs.Fields("name").Value
                                        MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes(i3).Nodes(i4).Nodes(i5).Nodes(i6).Nodes.Add(node8)

                                        TvRs9 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs8.Fields("code").Value, 1, 0, "")
                                        While TvRs9.EOF = False
                                            Dim node9 As New TreeNode(TvRs9.Fields("name").Value, 0, 0)
                                            node9.Tag = (TvRs9.Fields("code").Value)
                                            node9.Name = TvRs.Fields("name").Value
                                            MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes(i3).Nodes(i4).Nodes(i5).Nodes(i6).Nodes(i7).Nodes.Add(node9)

                                            TvRs10 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs9.Fields("code").Value, 1, 0, "")
                                            While TvRs10.EOF = False
                                                Dim node10 As New TreeNode(TvRs10.Fields("name").Value, 0, 0)
                                                node10.Tag = (TvRs10.Fields("code").Value)
                                                node10.Name = TvRs.Fields("name").Value
                                                MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes(i3).Nodes(i4).Nodes(i5).Nodes(i6).Nodes(i7).Nodes(i8).Nodes.Add(node10)

                                                TvRs11 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs10.Fields("code").Value, 1, 0, "")
                                                While TvRs11.EOF = False
                                                    Dim node11 As New TreeNode(TvRs11.Fields("name").Value, 0, 0)
                                                    node11.Tag = (TvRs11.Fields("code").Value)
                                                    node11.Name = TvRs.Fields("name").Value
                                                    MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes(i3).Nodes(i4).Nodes(i5).Nodes(i6).Nodes(i7).Nodes(i8).Nodes(i9).Nodes.Add(node11)

                                                    TvRs12 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs11.Fields("code").Value, 1, 0, "")
                                                    While TvRs12.EOF = False
                                                        Dim node12 As New TreeNode(TvRs12.Fields("name").Value, 0, 0)
                                                        node12.Tag = (TvRs12.Fields("code").Value)
                                                        node12.Name = TvRs.Fields("name").Value
                                                        MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes(i3).Nodes(i4).Nodes(i5).Nodes(i6).Nodes(i7).Nodes(i8).Nodes(i9).Nodes(i10).Nodes.Add(node12)

                                                        TvRs13 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs12.Fields("code").Value, 1, 0, "")
                                                        While TvRs13.EOF = False
                                                            Dim node13 As New TreeNode(TvRs13.Fields("name").Value, 0, 0)
                                                            node13.Tag = (TvRs13.Fields("code").Value)
                                                            node13.Name = TvRs.Fields("name").Value
                                                            MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes(i3).Nodes(i4).Nodes(i5).Nodes(i6).Nodes(i7).Nodes(i8).Nodes(i9).Nodes(i10).Nodes(i11).Nodes.Add(node13)

                                                            TvRs14 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs13.Fields("code").Value, 1, 0, "")
                                                            While TvRs14.EOF = False
                                                                Dim node14 As New TreeNode(TvRs14.Fields("name").Value, 0, 0)
                                                                node14.Tag = (TvRs14.Fields("code").Value)
                                                                node14.Name = TvRs.Fields("name").Value
                                                                MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes(i3).Nodes(i4).Nodes(i5).Nodes(i6).Nodes(i7).Nodes(i8).Nodes(i9).Nodes(i10).Nodes(i11).Nodes(i12).Nodes.Add(node14)

                                                                ' Deepest level read. Records at this level are
                                                                ' added, but no query is run for their children.
                                                                TvRs15 = C_EQ.RunSqlQueryExecute("select code,name from master1 where mastertype=" & NewMasterType & " and parentgrp=" & TvRs14.Fields("code").Value, 1, 0, "")
                                                                While TvRs15.EOF = False
                                                                    Dim node15 As New TreeNode(TvRs15.Fields("name").Value, 0, 0)
                                                                    node15.Tag = (TvRs15.Fields("code").Value)
                                                                    node15.Name = TvRs.Fields("name").Value
                                                                    ' Adds the level-15 node under the path of fourteen
                                                                    ' indices that leads to its level-14 parent.
                                                                    MasterTV.Nodes(larr).Nodes(i1).Nodes(i2).Nodes(i3).Nodes(i4).Nodes(i5).Nodes(i6).Nodes(i7).Nodes(i8).Nodes(i9).Nodes(i10).Nodes(i11).Nodes(i12).Nodes(i13).Nodes.Add(node15)
                                                                    TvRs15.MoveNext()
                                                                End While
                                                                ' Each recordset is closed once all of its rows are
                                                                ' consumed, before the enclosing recordset moves on.
                                                                ' At most one recordset per level is open at a time.
                                                                TvRs15.Close()
                                                                ' Moves the level-14 position forward only after
                                                                ' that node's children are all added, so the next
                                                                ' sibling gets the next index.
                                                                i13 = i13 + 1
                                                                TvRs14.MoveNext()
                                                            End While
                                                            TvRs14.Close()
                                                            ' A new parent starts a fresh sibling list, so the
                                                            ' index for its children restarts at 0. For example,
                                                            ' after a node with 2 children, i13 goes 2 → 0.
                                                            i13 = 0
                                                            ' Each level repeats this step: reset the child
                                                            ' counter, then advance its own counter, then move
                                                            ' the recordset.
                                                            i12 = i12 + 1
                                                            TvRs13.MoveNext()
                                                        End While
                                                        TvRs13.Close()
                                                        i12 = 0
                                                        i11 = i11 + 1
                                                        TvRs12.MoveNext()
                                                    End While
                                                    TvRs12.Close()
                                                    i11 = 0
                                                    i10 = i10 + 1
                                                    TvRs11.MoveNext()
                                                End While
                                                TvRs11.Close()
                                                i10 = 0
                                                i9 = i9 + 1
                                                TvRs10.MoveNext()
                                            End While
                                            TvRs10.Close()
                                            i9 = 0
                                            i8 = i8 + 1
                                            TvRs9.MoveNext()
                                        End While
                                        TvRs9.Close()
                                        i8 = 0
                                        i7 = i7 + 1
                                        TvRs8.MoveNext()
                                    End While
                                    TvRs8.Close()
                                    i7 = 0
                                    i6 = i6 + 1
                                    TvRs7.MoveNext()
                                End While
                                TvRs7.Close()
                                i6 = 0
                                i5 = i5 + 1
                                TvRs6.MoveNext()
                            End While
                            TvRs6.Close()
                            i5 = 0
                            i4 = i4 + 1
                            TvRs5.MoveNext()
                        End While
                        TvRs5.Close()
                        i4 = 0
                        i3 = i3 + 1
                        TvRs4.MoveNext()
                    End While
                    TvRs4.Close()
                    i3 = 0
                    i2 = i2 + 1
                    TvRs3.MoveNext()
                End While
                TvRs3.Close()
                i2 = 0
                ' Once a second-level node's subtree is complete, i1 moves on. For example, after
                ' the first child, i1 goes 0 → 1, so its sibling's children go under
                ' Nodes(larr).Nodes(1).
                i1 = i1 + 1
                TvRs2.MoveNext()
            End While
            TvRs2.Close()
            ' i1 is reset before the next root, because the next root's children are numbered from
            ' 0 again.
            i1 = 0
            ' larr advances once per root, matching that root's index in MasterTV.Nodes.
            larr = larr + 1
            TvRs.MoveNext()
        End While
        TvRs.Close()
        ' Redrawing resumes only after the root recordset is closed and every level has been
        ' added.
        MasterTV.EndUpdate()
    End Sub
    Private Sub MasterTV_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles MasterTV.AfterSelect

    End Sub

    ''' <summary>
    ''' Enter toggles the selected node open or closed and then fills the list for it. Right arrow
    ''' moves keyboard focus to the list.
    ''' </summary>
    Private Sub MasterTV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MasterTV.KeyDown
        If e.KeyCode.Equals(Keys.Enter) = True Then
            ' Marks Enter as handled so the key is not processed further once the handler has
            ' acted on it.
            e.Handled = True
            ' With no node selected there is nothing to toggle or load.
            If MasterTV.SelectedNode Is Nothing Then Exit Sub
            ' Enter collapses an open node and expands a closed one, so pressing it twice restores
            ' the tree.
            If MasterTV.SelectedNode.IsExpanded = True Then
                MasterTV.SelectedNode.Collapse()
            Else
                MasterTV.SelectedNode.Expand()
            End If

            ModifyMaster = False
            If NewMasterType = 1 Then
                ' For account charts, MasterName2Code is called with the node's Name before the
                ' list is loaded. Its return value is not used here.
                GlobalConstant.C_MS.MasterName2Code(MasterTV.SelectedNode.Name, 1, 0)
                ' The node's Tag, which is the master1 code set in LoadMasterTV, selects what the
                ' list shows.
                LoadAccountListMaster((MasterTV.SelectedNode.Tag))
            ElseIf NewMasterType = 5 Then
                LoadItemMaster(MasterTV.SelectedNode.Tag)
            End If
            ' Focus returns to the tree, so the user can keep moving through nodes after the list
            ' has been loaded.
            MasterTV.Focus()
        End If
        ' This is checked separately from Enter, so Right arrow only moves focus and never loads
        ' the list.
        If e.KeyCode.Equals(Keys.Right) = True Then
            MastList.Focus()
        End If
    End Sub
    ''' <summary>
    ''' A mouse click on a node loads the list for that node, using e.Node rather than SelectedNode.
    ''' Unlike Enter, it neither toggles expansion nor calls MasterName2Code.
    ''' </summary>
    Private Sub MasterTV_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles MasterTV.NodeMouseClick
        ModifyMaster = False
        ' Same dispatch as the Enter handler: type 1 goes to the account list, type 5 goes to the
        ' item list, and any other type loads nothing.
        If NewMasterType = 1 Then
            LoadAccountListMaster(e.Node.Tag)
        ElseIf NewMasterType = 5 Then
            LoadItemMaster(e.Node.Tag)

        End If
    End Sub
End Class
