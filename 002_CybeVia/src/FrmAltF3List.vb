''' <summary>
''' "F3 - All Voucher": the transaction tree of the main menu (LoadTransactionNode) on its own. Enter or a
''' click on an Add/Modify/List leaf opens it through TransEnterClick and closes the list, as frmMasterAltF3
''' does for masters; Enter on an entry opens or shuts its branch; Esc quits.
''' </summary>
Public Class FrmAltF3List
    Inherits System.Windows.Forms.Form
    Friend WithEvents VchTV As New TreeView

    Public Sub New()
        Text = "All Vouchers"
        KeyPreview = True
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(380, 560)
        VchTV.Dock = DockStyle.Fill
        VchTV.Font = New Font("Microsoft Sans Serif", 12.0!)
        VchTV.FullRowSelect = True
        Controls.Add(VchTV)
    End Sub

    Private Sub FrmAltF3List_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        VchTV.BeginUpdate()
        LoadTransactionNode(VchTV)
        VchTV.EndUpdate()
    End Sub

    Private Sub FrmAltF3List_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub VchTV_KeyDown(sender As Object, e As KeyEventArgs) Handles VchTV.KeyDown
        If e.KeyCode <> Keys.Enter OrElse VchTV.SelectedNode Is Nothing Then Exit Sub
        e.Handled = True
        If VchTV.SelectedNode.Nodes.Count > 0 Then VchTV.SelectedNode.Toggle() Else OpenLeaf(VchTV.SelectedNode)
    End Sub

    Private Sub VchTV_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles VchTV.NodeMouseClick
        If e.Node.Nodes.Count = 0 Then OpenLeaf(e.Node)
    End Sub

    Private Sub OpenLeaf(Node As TreeNode)
        If Node.Parent Is Nothing Then Exit Sub
        TransEnterClick(Node)
        Close()
    End Sub
End Class
