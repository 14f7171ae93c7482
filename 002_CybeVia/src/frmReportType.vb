' One work order report: pick a work order voucher (type 30); its Tran2 lines of TranType
' tmpreportval (1, the ordered items) are listed.
Public Class frmReportType
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Used as the trantype parameter of the lines query. Set it before the form loads, since Load
    ''' selects the first order and so runs that query.
    ''' </summary>
    Public tmpreportval As Integer
    Private WithEvents CboOrder As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    ''' <summary>
    ''' Voucher codes in the same order as the CboOrder entries, so the selected index finds its
    ''' order's code.
    ''' </summary>
    Private Codes As New List(Of Long)

    Public Sub New()
        Text = "Work Order Report" : StartPosition = FormStartPosition.CenterScreen
        Width = 760 : Height = 480 : KeyPreview = True
        ' The grid is added before the combo so docking places the combo at the top and the grid
        ' fills the rest.
        Controls.Add(Grid) : Controls.Add(CboOrder)
    End Sub

    Private Sub frmReportType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cancelled work orders are left out, and the rest are listed oldest first.
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select vchcode, VchNo, dated From Tran1 Where vchtype = 30 And vchcode Not In (Select vchcode From Tran1 Where Cancelled <> 0) Order By dated, vchcode", 1)
        Do While Not rs.EOF
            Codes.Add(CLng(rs.Fields("vchcode").Value))
            CboOrder.Items.Add(rs.Fields("VchNo").Value & "  (" & Format(rs.Fields("dated").Value, "dd-MM-yyyy") & ")")
            rs.MoveNext()
        Loop
        ' Setting the index raises SelectedIndexChanged, which fills the grid. With no work orders
        ' the grid stays empty with no columns.
        If CboOrder.Items.Count > 0 Then CboOrder.SelectedIndex = 0
    End Sub

    Private Sub CboOrder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboOrder.SelectedIndexChanged
        ' Columns are rebuilt on each change, along with the rows.
        Grid.Rows.Clear() : Grid.Columns.Clear()
        For Each H In {"Item", "Qty", "Unit", "Amount"}
            Grid.Columns.Add(H, H)
        Next
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select (Select name From Master1 Where code = T.mastercode1) as Item, T.MainQty, (Select name From Master1 Where code = T.MainUnit) as Unit, T.Amount From Tran2 T Where T.vchcode = ? And T.trantype = ? Order By T.SrNo", 1, Codes(CboOrder.SelectedIndex), tmpreportval)
        Do While Not rs.EOF
            Grid.Rows.Add(rs.Fields("Item").Value & "", Format(Val(rs.Fields("MainQty").Value & ""), "0.000"), rs.Fields("Unit").Value & "", Format(Val(rs.Fields("Amount").Value & ""), "0.00"))
            rs.MoveNext()
        Loop
    End Sub

    Private Sub frmReportType_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' This fires from anywhere in the form only because KeyPreview is set in New.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
End Class
