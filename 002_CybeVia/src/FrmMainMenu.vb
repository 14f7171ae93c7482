' Shows a compact side menu docked at the top right of the screen, with master, transaction,
' report and administration buttons and an exit button stacked vertically. Each of the four
' section buttons can expand a tree of menu entries beneath it. Button clicks go through
' AllSetting, which opens the chosen tree, collapses the others, restacks every button below the
' trees and resizes the form between a collapsed and an expanded height. Each tree is filled on
' opening by a loader gated on the same user permission that enables its button. A left click or
' Enter on a leaf goes to MenuNodeEnter, which passes the node to the dispatcher for its tree.
Imports System.Windows.Forms.AxHost

Public Class frmMainMenu
    Inherits System.Windows.Forms.Form


    Private Sub frmShortCut_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmShortCut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Aligns the form's right edge with CompInfo.ScreenWidth and pins the form 22 pixels from
        ' the top.
        Me.Left = CompInfo.ScreenWidth - Me.Width
        Me.Top = 22
        ' A section button is disabled when its permission is off; the loaders check the same flag
        ' again before filling a tree.
        If ConfUserControl.MasterDetails.MasterPermission = False Then
            cmdMaster.Enabled = False
        End If
        If ConfUserControl.TransactionDetails.TransactionPermission = False Then
            cmdTransactions.Enabled = False
        End If
        If ConfUserControl.ReportDetails.ReportPermission = False Then
            cmdReports.Enabled = False
        End If
        If ConfUserControl.AdminDetails.AdminPermission = False Then
            cmdAdministration.Enabled = False
        End If

        ' An empty section name matches none of the branches in AllSetting, so this only stacks
        ' the buttons and trees into their collapsed layout without loading anything.
        Call AllSetting("")
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub AdminTV_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles AdminTV.AfterSelect

    End Sub

    ''' <summary>
    ''' Works from top to bottom: each tree first takes its button's top and height, then the named
    ''' tree is toggled, then the next button is placed 5 pixels below that tree, so every later
    ''' control moves with whatever opened above it. Every tree is reset to its button's height
    ''' before its check, so only the named tree can end up 400 pixels tall. Example: cmdMaster at
    ''' Top 10 with Height 30 puts cmdTransactions at 45 when collapsed; opening MasterTV moves the
    ''' tree to 45 with height 400, which pushes cmdTransactions to 450.
    ''' </summary>
    Private Sub AllSetting(ByRef TreeType As String)
        MasterTV.Height = cmdMaster.Height
        MasterTV.Top = cmdMaster.Top
        If TreeType = "MasterTV" Then
            ' Clicking the button of an open section closes it. All trees are hidden and the form
            ' drops back to its collapsed height of 217, which is 400 less than the expanded 617
            ' to match the tree height.
            If MasterTV.Visible Then
                MasterTV.Visible = False
                TransTV.Visible = False
                DispTV.Visible = False
                AdminTV.Visible = False
                Me.Height = 217
            Else
                ' The tree is rebuilt on every opening, so it reflects the current permission
                ' flags and node loaders.
                Call LoadMasterTV()

                ' Moving the tree 5 pixels below its button makes room for it; the following
                ' buttons are restacked below it further down this method.
                MasterTV.Top = cmdMaster.Top + cmdMaster.Height + 5
                MasterTV.Visible = True
                TransTV.Visible = False
                DispTV.Visible = False
                AdminTV.Visible = False
                MasterTV.Height = 400
                Me.Height = 617
                ' Focus goes to the tree so that the arrow keys and Enter work in it straight away
                ' through MenuTV_KeyDown.
                MasterTV.Focus()
            End If
        End If
        cmdTransactions.Top = MasterTV.Top + MasterTV.Height + 5
        TransTV.Height = cmdTransactions.Height
        TransTV.Top = cmdTransactions.Top
        If TreeType = "TransTV" Then
            If TransTV.Visible Then
                MasterTV.Visible = False
                TransTV.Visible = False
                DispTV.Visible = False
                AdminTV.Visible = False
                Me.Height = 217
            Else
                Call LoadTranTV()
                TransTV.Top = cmdTransactions.Top + cmdTransactions.Height + 5
                MasterTV.Visible = False
                TransTV.Visible = True
                DispTV.Visible = False
                AdminTV.Visible = False
                TransTV.Height = 400
                Me.Height = 617
                TransTV.Focus()

            End If
        End If
        cmdReports.Top = TransTV.Top + TransTV.Height + 5
        DispTV.Height = cmdReports.Height
        DispTV.Top = cmdReports.Top
        If TreeType = "DispTV" Then
            If DispTV.Visible Then
                MasterTV.Visible = False
                TransTV.Visible = False
                DispTV.Visible = False
                AdminTV.Visible = False
                Me.Height = 217
            Else
                Call LoadDispTv()
                DispTV.Top = cmdReports.Top + cmdReports.Height + 5
                MasterTV.Visible = False
                TransTV.Visible = False
                DispTV.Visible = True
                AdminTV.Visible = False
                DispTV.Height = 400
                Me.Height = 617
                DispTV.Focus()

            End If
        End If
        cmdAdministration.Top = DispTV.Top + DispTV.Height + 5
        AdminTV.Height = cmdAdministration.Height
        AdminTV.Top = cmdAdministration.Top
        If TreeType = "AdminTV" Then
            If AdminTV.Visible Then
                MasterTV.Visible = False
                TransTV.Visible = False
                DispTV.Visible = False
                AdminTV.Visible = False
                Me.Height = 217
            Else
                Call LoadAdminTV()
                AdminTV.Top = cmdAdministration.Top + cmdAdministration.Height + 5
                MasterTV.Visible = False
                TransTV.Visible = False
                DispTV.Visible = False
                AdminTV.Visible = True
                AdminTV.Height = 400
                Me.Height = 617
                AdminTV.Focus()
            End If
        End If
        ' cmdExit is placed last, below the administration tree, whether that tree is open or
        ' collapsed.
        cmdExit.Top = AdminTV.Top + AdminTV.Height + 5

    End Sub

    Private Sub cmdMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMaster.Click
        Call AllSetting("MasterTV")
    End Sub
    Private Sub cmdMaster_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMaster.GotFocus
        ' A focused button takes a fixed light highlight and loses it again on LostFocus; all five
        ' buttons follow the same pattern.
        cmdMaster.BackColor = Color.FromArgb(199, 209, 225)
    End Sub
    Private Sub cmdMaster_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMaster.LostFocus
        cmdMaster.BackColor = DefaultBackColor
    End Sub
    Private Sub cmdTransactions_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTransactions.GotFocus
        cmdTransactions.BackColor = Color.FromArgb(199, 209, 225)
    End Sub

    Private Sub cmdTransactions_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTransactions.LostFocus
        cmdTransactions.BackColor = DefaultBackColor
    End Sub

    Private Sub cmdReports_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReports.GotFocus
        cmdReports.BackColor = Color.FromArgb(199, 209, 225)
    End Sub

    Private Sub cmdReports_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReports.LostFocus
        cmdReports.BackColor = DefaultBackColor
    End Sub

    Private Sub cmdAdministration_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdministration.GotFocus
        cmdAdministration.BackColor = Color.FromArgb(199, 209, 225)
    End Sub

    Private Sub cmdAdministration_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdministration.LostFocus
        cmdAdministration.BackColor = DefaultBackColor
    End Sub

    Private Sub cmdExit_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.GotFocus
        cmdExit.BackColor = Color.FromArgb(199, 209, 225)
    End Sub
    Private Sub cmdExit_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.LostFocus
        cmdExit.BackColor = DefaultBackColor
    End Sub

    Private Sub cmdTransactions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTransactions.Click
        Call AllSetting("TransTV")
    End Sub

    Private Sub cmdReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReports.Click
        Call AllSetting("DispTV")
    End Sub

    Private Sub cmdAdministration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdministration.Click
        Call AllSetting("AdminTV")
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub


    Public Sub LoadMasterTV()
        On Error GoTo ErrHand
        MasterTV.Nodes.Clear()
        MasterTV.CheckBoxes = False
        Dim M, O, S, T, K, R, Mo As Integer
        ' BeginUpdate suspends repainting while LoadMasterNode adds nodes. EndUpdate runs on both
        ' the normal path and the error path so that the tree paints again either way.
        MasterTV.BeginUpdate()
        MasterTV.Nodes.Clear()
        If ConfUserControl.MasterDetails.MasterPermission Then
            Call LoadMasterNode(MasterTV)
        End If
        MasterTV.EndUpdate()
        Exit Sub
ErrHand:
        MasterTV.EndUpdate()
        ' Errors are shown in a message box titled with Err.Erl instead of being raised to the
        ' caller.
        MsgBox(Err.Description, , Err.Erl)
    End Sub


    Public Sub LoadTranTV()
        ' Transaction nodes are cleared and refilled between BeginUpdate and EndUpdate. There is
        ' no error handler here, so an error in LoadTransactionNode passes up to the click handler
        ' that opened the section.
        TransTV.Nodes.Clear()
        TransTV.CheckBoxes = False
        TransTV.Nodes.Clear()
        TransTV.BeginUpdate()
        If ConfUserControl.TransactionDetails.TransactionPermission Then
            Call LoadTransactionNode(TransTV)
        End If
        TransTV.EndUpdate()

    End Sub

    Public Sub LoadDispTv()
        ' Report nodes come from LoadDisplayNode and are later dispatched by node name through
        ' MenuEnterClick.
        DispTV.Nodes.Clear()
        If ConfUserControl.ReportDetails.ReportPermission Then
            Call LoadDisplayNode(DispTV)
        End If
        DispTV.EndUpdate()
    End Sub

    Public Sub LoadAdminTV()
        On Error GoTo ErrHand
        ' As with the master tree, the loader is called only when the admin permission is set, and
        ' errors are shown in a message box.
        AdminTV.Nodes.Clear()
        AdminTV.CheckBoxes = False
        Dim Imp, AutoBack As Integer
        AdminTV.Nodes.Clear()
        If ConfUserControl.AdminDetails.AdminPermission Then
            Call LoadAdminNode(AdminTV)
        End If
        Exit Sub
ErrHand:
        MsgBox(Err.Description, , Err.Erl)
    End Sub
    Private Sub TransTV_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TransTV.AfterSelect
    End Sub

    ''' <summary>
    ''' As on the main window: a click on a leaf, or Enter on it, hands the leaf to the dispatcher
    ''' of its tree, and Enter on a group opens or closes it. The menu stays open afterwards.
    ''' </summary>
    Private Sub MenuTV_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles MasterTV.NodeMouseClick, TransTV.NodeMouseClick, DispTV.NodeMouseClick, AdminTV.NodeMouseClick
        ' Only a left click on a node without children is dispatched; clicks on group nodes are
        ' not handled here.
        If e.Button = MouseButtons.Left And e.Node.Nodes.Count = 0 Then MenuNodeEnter(sender, e.Node)
    End Sub

    Private Sub MenuTV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MasterTV.KeyDown, TransTV.KeyDown, DispTV.KeyDown, AdminTV.KeyDown
        ' SelectedNode is read through late binding on sender, which is one of the four menu trees
        ' wired to this handler.
        Dim Node As TreeNode = sender.SelectedNode
        If e.KeyCode <> Keys.Enter Or Node Is Nothing Then Exit Sub
        ' Enter is marked as handled so the tree does not process the key further.
        e.Handled = True
        If Node.Nodes.Count > 0 Then Node.Toggle() Else MenuNodeEnter(sender, Node)
    End Sub

    ''' <summary>
    ''' The tree that raised the event decides the dispatcher. The transaction dispatcher receives
    ''' the whole node and the others receive only its Name, so node names must match what those
    ''' dispatchers expect.
    ''' </summary>
    Private Sub MenuNodeEnter(ByVal Tree As TreeView, ByVal Node As TreeNode)
        If Tree Is MasterTV Then
            MasterEnterClick2(Node.Name)
        ElseIf Tree Is TransTV Then
            TransEnterClick(Node)
        ElseIf Tree Is DispTV Then
            MenuEnterClick(Node.Name)
        Else
            ' Any tree not matched above, which among the wired trees can only be AdminTV, goes to
            ' AdminEnterClick.
            AdminEnterClick(Node.Name)
        End If
    End Sub

End Class
