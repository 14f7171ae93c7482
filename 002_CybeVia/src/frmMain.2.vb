' Runs the main window's menu trees. The Reports header hides the other trees and shows a freshly
' loaded display tree. Each tree's expand and collapse events re-size it to fit its visible rows.
' A mouse click or an Enter on a leaf goes to one dispatcher, which picks a handler by tree, and
' the field MenuEnterNode carries a leaf from an Enter key-down to the matching key-up. A user
' can't close the window while a company is open, and once the window has closed the process is
' killed.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Management
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Private Sub Form1_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a user close, such as the title-bar button or Alt+F4, is blocked; closes from code
        ' or a Windows shutdown carry other reasons and go through.
        If e.CloseReason = CloseReason.UserClosing And CurrentCompOpen = True Then
            e.Cancel = True
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Can't Quit !"
            frmMsgOk.lblMsg.Text = "Can not quit till you have company open. Kindly make sure to close the company before quitiing."
            frmMsgOk.ShowDialog(Me)
            ' Disposing the default instance makes the next use of frmMsgOk build a new form with
            ' fresh labels.
            frmMsgOk.Dispose()
        End If
    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Killing the process ends the program at once, whatever other forms or threads are still
        ' open, and nothing after this call runs.
        System.Diagnostics.Process.GetCurrentProcess().Kill()
    End Sub

    Private Sub lblReports_click(sender As System.Object, e As System.EventArgs) Handles lblReports.Click
        ' The clicked header is marked as active with white-smoke and black text, and every other
        ' header gets the strip colour and white text.
        lblCompany.BackColor = MENUHeaderFooterBackColor
        lblMaster.BackColor = MENUHeaderFooterBackColor
        lblAdminstrator.BackColor = MENUHeaderFooterBackColor
        lblBulkPrint.BackColor = MENUHeaderFooterBackColor
        lblTransactions.BackColor = MENUHeaderFooterBackColor
        lblAddons.BackColor = MENUHeaderFooterBackColor
        lblReports.BackColor = Color.WhiteSmoke

        lblCompany.ForeColor = Color.White
        lblMaster.ForeColor = Color.White
        lblAdminstrator.ForeColor = Color.White
        lblBulkPrint.ForeColor = Color.White
        lblTransactions.ForeColor = Color.White
        lblReports.ForeColor = Color.Black
        lblAddons.ForeColor = Color.White

        ' Only one menu tree is visible at a time.
        CompTV.Visible = False
        MasterTV.Visible = False
        AdminTV.Visible = False
        TransTV.Visible = False
        AddonsTV.Visible = False
        BulkPrintTV.Visible = False
        ' LoadDispTv already ends with ResizeDispTV, so the tree is sized twice.
        LoadDispTv()
        ResizeDispTV()
        DispTV.Visible = True
        DispTV.BringToFront()
        ' Selecting and focusing the first root lets Enter work at once, but it needs
        ' LoadDisplayNode to have added at least one root, or Nodes(0) throws.
        DispTV.SelectedNode = DispTV.Nodes(0)
        DispTV.Focus()
    End Sub

    Public Sub LoadDispTv()
        DispTV.Nodes.Clear()
        LoadDisplayNode(DispTV)
        DispTV.EndUpdate()
        Call ResizeDispTV()
    End Sub

    ''' <summary>
    ''' Height counts visible rows only to three levels: each root, the children of expanded roots,
    ''' and the grandchildren of expanded children. With three roots, one expanded with four
    ''' children, one of them expanded with five, that is 12 rows, and 12 * 19.2 = 230.4, which is
    ''' stored as 230.
    ''' </summary>
    Private Sub ResizeDispTV()
        Dim mnode, node As Object
        Dim i, slaves, masters As Integer
        slaves = 0 : masters = 0 : i = 0
        DispTV.Height = 550

        For Each mnode In DispTV.Nodes
            i = i + 1
            ' mnode and node are Object, so .nodes.count is bound at run time; masters and slaves
            ' keep the index that matches the current node.
            If mnode.nodes.count > 0 Then
                If DispTV.Nodes(masters).IsExpanded Then
                    slaves = 0
                    For Each node In DispTV.Nodes(masters).Nodes
                        i = i + 1
                        If node.nodes.count > 0 Then
                            If DispTV.Nodes(masters).Nodes.Item(slaves).IsExpanded Then i = i + DispTV.Nodes(masters).Nodes.Item(slaves).Nodes.Count
                        End If
                        slaves = slaves + 1
                    Next
                End If
            End If
            masters = masters + 1
        Next
        DispTV.Height = i * 19.2
        ' The result is clamped to 50..550. At 29 rows, 556.8 becomes 550, and at 2 rows, 38
        ' becomes 50.
        If DispTV.Height > 550 Then DispTV.Height = 550
        If DispTV.Height < 50 Then DispTV.Height = 50

        ' A second pass finds the deepest level that is shown, which sets the width to 250, 300 or
        ' 350. A root that is expanded but has no children leaves the level at 1. An empty tree
        ' leaves it at 0, so the width stays as it was.
        Dim treelevel, p, q, r As Integer
        treelevel = 0
        For p = 0 To DispTV.Nodes.Count - 1
            If treelevel < 1 Then treelevel = 1
            If DispTV.Nodes(p).IsExpanded Then
                For q = 0 To DispTV.Nodes(p).Nodes.Count - 1
                    If treelevel < 2 Then treelevel = 2
                    If DispTV.Nodes(p).Nodes(q).IsExpanded Then
                        For r = 0 To DispTV.Nodes(p).Nodes(q).Nodes.Count - 1
                            If treelevel < 3 Then treelevel = 3
                        Next
                    End If
                Next
            End If
        Next
        If treelevel = 1 Then DispTV.Width = 250
        If treelevel = 2 Then DispTV.Width = 300
        If treelevel = 3 Then DispTV.Width = 350
    End Sub

    Public Sub LoadTranTV()
        TransTV.Nodes.Clear() : TransTV.CheckBoxes = False
        TransTV.Nodes.Clear()
        ' BeginUpdate and EndUpdate hold off redrawing while LoadTransactionNode adds the nodes.
        TransTV.BeginUpdate()
        LoadTransactionNode(TransTV)
        TransTV.EndUpdate()
        ResizeTranTV()
    End Sub

    ''' <summary>
    ''' Rows and height are found as in ResizeDispTV, but the width is always 230.
    ''' </summary>
    Private Sub ResizeTranTV()
        Dim mnode, node As Object
        Dim i, slaves, masters As Integer
        slaves = 0 : masters = 0 : i = 0
        TransTV.Height = 550

        For Each mnode In TransTV.Nodes
            i = i + 1
            If mnode.nodes.count > 0 Then
                If TransTV.Nodes(masters).IsExpanded Then
                    slaves = 0
                    For Each node In TransTV.Nodes(masters).Nodes
                        i = i + 1
                        If node.nodes.count > 0 Then
                            If TransTV.Nodes(masters).Nodes.Item(slaves).IsExpanded Then i = i + TransTV.Nodes(masters).Nodes.Item(slaves).Nodes.Count
                        End If
                        slaves = slaves + 1
                    Next
                End If
            End If
            masters = masters + 1
        Next
        TransTV.Height = i * 19.2
        If TransTV.Height > 550 Then TransTV.Height = 550
        If TransTV.Height < 50 Then TransTV.Height = 50
        TransTV.Width = 230
    End Sub
    ''' <summary>
    ''' Each tree's expand and collapse handlers re-run that tree's resizer, so its height follows
    ''' the rows shown.
    ''' </summary>
    Private Sub TransTV_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TransTV.AfterCollapse
        Call ResizeTranTV()
    End Sub

    Private Sub TransTV_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TransTV.AfterExpand
        Call ResizeTranTV()
    End Sub
    Private Sub MasterTV_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles MasterTV.AfterCollapse
        Call ResizeMasterTV()
    End Sub

    Private Sub MasterTV_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles MasterTV.AfterExpand
        Call ResizeMasterTV()
    End Sub

    Private Sub DispTV_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles DispTV.AfterCollapse
        Call ResizeDispTV()
    End Sub

    Private Sub DispTV_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles DispTV.AfterExpand
        Call ResizeDispTV()
    End Sub

    Private Sub AdminTV_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles AdminTV.AfterCollapse
        Call ResizeAdminTV()
    End Sub

    Private Sub AdminTV_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles AdminTV.AfterExpand
        Call ResizeAdminTV()
    End Sub

    ''' <summary>
    ''' The trees are the program's menu. A click on a leaf, or Enter on it, hands the leaf to the
    ''' dispatcher of its tree, and Enter on a group opens or closes it. A click on a group does
    ''' nothing more, since its sign already opens or closes it. A leaf opens when its Enter is let
    ''' go, so that key (and its repeats while held) never reaches the screen the leaf opens.
    ''' </summary>
    Private Sub MenuTV_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles CompTV.NodeMouseClick, MasterTV.NodeMouseClick, TransTV.NodeMouseClick, DispTV.NodeMouseClick, AdminTV.NodeMouseClick, AddonsTV.NodeMouseClick, BulkPrintTV.NodeMouseClick
        ' Only the left button opens a leaf; a click on a group, or a click with any other button,
        ' does nothing here.
        If e.Button = MouseButtons.Left And e.Node.Nodes.Count = 0 Then MenuNodeEnter(sender, e.Node)
    End Sub

    Private Sub MenuTV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CompTV.KeyDown, MasterTV.KeyDown, TransTV.KeyDown, DispTV.KeyDown, AdminTV.KeyDown, AddonsTV.KeyDown, BulkPrintTV.KeyDown
        ' sender is typed Object, so SelectedNode is bound at run time.
        Dim Node As TreeNode = sender.SelectedNode
        If e.KeyCode <> Keys.Enter Or Node Is Nothing Then Exit Sub
        ' Marking Enter as handled keeps the TreeView from acting on it as well.
        e.Handled = True
        ' A leaf is only stored here and opened on key-up; auto-repeat just stores the same node
        ' again.
        If Node.Nodes.Count > 0 Then Node.Toggle() Else MenuEnterNode = Node
    End Sub

    ''' <summary>
    ''' Holds the leaf from the last Enter key-down. It is shared by all seven trees and cleared on
    ''' every key-up.
    ''' </summary>
    Private MenuEnterNode As TreeNode

    Private Sub MenuTV_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CompTV.KeyUp, MasterTV.KeyUp, TransTV.KeyUp, DispTV.KeyUp, AdminTV.KeyUp, AddonsTV.KeyUp, BulkPrintTV.KeyUp
        Dim Node As TreeNode = MenuEnterNode
        ' Any key-up clears the pending leaf. If another key is let go before Enter, or the
        ' selection has moved, releasing Enter opens nothing.
        MenuEnterNode = Nothing
        If e.KeyCode = Keys.Enter And Node IsNot Nothing And Node Is sender.SelectedNode Then MenuNodeEnter(sender, Node)
    End Sub

    ''' <summary>
    ''' The trees keep their keys in the node names; the company tree has only captions. The
    ''' financial-year keys of the admin tree are AdminEnterClick2's, which shares none with
    ''' AdminEnterClick.
    ''' </summary>
    Private Sub MenuNodeEnter(ByVal Tree As TreeView, ByVal Node As TreeNode)
        If Tree Is CompTV Then
            CompEnterClick(Node.Text)
        ElseIf Tree Is MasterTV Then
            MasterEnterClick(Node.Name)
        ElseIf Tree Is TransTV Then
            TransEnterClick(Node)
        ElseIf Tree Is DispTV Then
            MenuEnterClick(Node.Name)
        ElseIf Tree Is AdminTV Then
            AdminEnterClick(Node.Name)
            ' Every admin leaf is passed to both dispatchers, with its name and with its name and
            ' caption.
            AdminEnterClick2(Node.Name, Node.Text)
        ElseIf Tree Is AddonsTV Then
            AddOnEnterClick(Node.Name)
        Else
            ' Any tree not matched above, BulkPrintTV included, is sent to BulkPrintingEnterClick.
            BulkPrintingEnterClick(Node.Name)
        End If
    End Sub

End Class
