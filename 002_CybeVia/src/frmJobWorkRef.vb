''' <summary>
''' Shows a job-work reference window whose grid has 17 columns and 199 numbered rows; the form can
''' be dragged by its title label and closed from a label, the Escape key or the save button. The
''' grid index fields name each column's position, and the load handler reads them to name, align
''' and size every column, so they must agree with the column count. The load handler also lines
''' Label9 up with column 1 of the current row and places lblAltSubTotal just to its right. Saving
''' only closes the form, and no grid data is read or stored here.
''' </summary>
Public Class frmJobWorkRef

#Region " Common Titlebar "

    ''' <summary>
    ''' Set only while the mouse button is held on the title label, so that moving the mouse without
    ''' a press does not move the form.
    ''' </summary>
    Private drag As Boolean
    ''' <summary>
    ''' Distance from the form's left edge to the cursor at the moment of the press; mousey holds
    ''' the same distance from the top edge.
    ''' </summary>
    Private mousex As Integer
    Private mousey As Integer

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Example: the cursor is at screen X 500 and the form's Left is 420, giving an offset of
        ' 80; moving to X 600 sets Left to 520, so the grabbed point stays under the cursor.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        ' MouseMove fires even when no button is pressed, and this flag limits repositioning to
        ' the time between MouseDown and MouseUp.
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Runs when Label4 is clicked, despite the handler's name.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

#End Region

#Region " Grid Format "

    ''' <summary>
    ''' Zero-based column positions, 0 through 16, used by every column setting in the load handler;
    ''' reordering columns means renumbering these values.
    ''' </summary>
    Dim GrdTag_RefType As Integer = 0
    Dim GrdTag_RefNo As Integer = 1
    Dim GrdTag_ItmName As Integer = 2
    Dim GrdTag_Par1 As Integer = 3
    Dim GrdTag_Par2 As Integer = 4
    Dim GrdTag_Par3 As Integer = 5
    Dim GrdTag_Par4 As Integer = 6
    Dim GrdTag_Par5 As Integer = 7
    Dim GrdTag_MainQty As Integer = 8
    Dim GrdTag_AltQty As Integer = 9
    Dim GrdTag_SubQty As Integer = 10
    Dim GrdTag_ListPriceMU As Integer = 11
    Dim GrdTag_ListPriceAU As Integer = 12
    Dim GrdTag_ListPriceSU As Integer = 13
    Dim GrdTag_NetPrice As Integer = 14
    Dim GrdTag_Amount As Integer = 15
    Dim GrdTag_DueDate As Integer = 16

    ''' <summary>
    ''' Equals the last index plus one (16 + 1 = 17), so adding a column needs a new index and a
    ''' higher count here.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 17

#End Region

#Region " Form Events "

    Private Sub frmJobWorkRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Alt+S or F2 calls the save handler directly; the KeyEventArgs can be passed because it
        ' derives from EventArgs.
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    Private Sub frmJobWorkRef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The columns must exist before they are indexed below, or Columns.Item would throw for
        ' any index beyond the count.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex

        KpGridW1.Grid.Columns.Item(GrdTag_RefType).Name = "Ref. Type"
        KpGridW1.Grid.Columns.Item(GrdTag_RefNo).Name = "Ref. No."
        KpGridW1.Grid.Columns.Item(GrdTag_ItmName).Name = "Item Name"
        KpGridW1.Grid.Columns.Item(GrdTag_Par1).Name = "Param1"
        KpGridW1.Grid.Columns.Item(GrdTag_Par2).Name = "Param2"
        KpGridW1.Grid.Columns.Item(GrdTag_Par3).Name = "Param3"
        KpGridW1.Grid.Columns.Item(GrdTag_Par4).Name = "Param4"
        KpGridW1.Grid.Columns.Item(GrdTag_Par5).Name = "Param5"
        KpGridW1.Grid.Columns.Item(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns.Item(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns.Item(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceMU).Name = "Main Price"
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceAU).Name = "Alt Price"
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceSU).Name = "Sub Price"
        KpGridW1.Grid.Columns.Item(GrdTag_NetPrice).Name = "Nett Price"
        KpGridW1.Grid.Columns.Item(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns.Item(GrdTag_DueDate).Name = "Due Date"

        ' Text columns are left-aligned, quantities and prices right-aligned, and the due date
        ' centered.
        KpGridW1.Grid.Columns.Item(GrdTag_RefType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_RefNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_Par1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_Par2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_Par3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_Par4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_Par5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceAU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceSU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_NetPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_DueDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' The column widths add up to 1830 pixels (100 + 90 + 240 + 14 × 100), far wider than the
        ' 670-pixel control, so only some columns are visible at once.
        KpGridW1.Width = 670
        KpGridW1.Grid.Columns.Item(GrdTag_RefType).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_RefNo).Width = 90
        KpGridW1.Grid.Columns.Item(GrdTag_ItmName).Width = 240
        KpGridW1.Grid.Columns.Item(GrdTag_Par1).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_Par2).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_Par3).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_Par4).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_Par5).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceMU).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceAU).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceSU).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_NetPrice).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_Amount).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_DueDate).Width = 100

        KpGridW1.Grid.RowCount = 199

        ' A cell's display rectangle is relative to the grid, so the grid's own Left is added to
        ' get form coordinates; for example, a cell Left of 141 inside a grid at Left 12 puts
        ' Label9 at 153.
        Label9.Left = KpGridW1.Grid.GetCellDisplayRectangle(1, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        Label9.Width = KpGridW1.Grid.GetCellDisplayRectangle(1, KpGridW1.Grid.CurrentRow.Index, False).Width
        ' Keeps a 10-pixel gap between Label9's right edge and lblAltSubTotal.
        lblAltSubTotal.Left = Label9.Left + Label9.Width + 10

        Dim oRow As DataGridViewRow
        ' Numbers the row headers from 1, so row index 0 shows "1" and the last of the 199 rows
        ' shows "199".
        For Each oRow In KpGridW1.Grid.Rows
            oRow.HeaderCell.Value = String.Format("{0}", oRow.Index + 1)
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Closes the form for the save button, Alt+S and F2 alike.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Me.Close()
    End Sub

End Class
