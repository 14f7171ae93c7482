' Splits an item's quantity for one bin into rows by MRP. Each row holds optional sale prices, the
' quantity in up to three units and a value. The caller fills the public fields before the form
' loads, and Load reads them to build eight fixed columns, hide the unneeded ones, fill rows saved
' for the item and bin, or else seed the first row from the master values. Typing into a cell
' opens the floating txtNumber editor over it, and Enter there writes the value back, derives the
' row's other quantities and value through GridCellEditCalculate, and refreshes the totals under
' the grid. Save replaces the bin's rows in ItemMRPWiseDetails with one row per grid line, in grid
' order.
Partial Public Class frmItemMRPConfig
    ''' <summary>
    ''' Set while the mouse button is held on the title label, so that only that drag moves the
    ''' form.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' Offset of the cursor from the form's left edge when the drag starts, kept so the form moves
    ''' with the cursor instead of jumping its corner to it.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Copies of the master alternate and sub quantities and the master sale price, filled in Load.
    ''' </summary>
    Dim ItmAlt As Double
    Dim ItmSub As Double
    Dim SalePrice1 As Double
    Dim SalePrice2 As Double
    Dim SalePrice3 As Double

    ''' <summary>
    ''' Master values supplied by the caller; tmpMasterMrp and tmpMasterSalePrice seed the first row
    ''' when nothing is saved for the item and bin.
    ''' </summary>
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double

    ''' <summary>
    ''' ItemCode and BINCode select the saved rows on load, and save deletes by BINCode before
    ''' inserting; MCCode goes into MasterCode1 and Dated into both date columns of each inserted
    ''' row.
    ''' </summary>
    Public ItemCode As Long
    Public MCCode As Long
    Public BINCode As Long
    Public WarrantyMonth As Integer
    Public ItemAlias As String
    Public ItemGrpCode As Long
    ''' <summary>
    ''' Written into an alternate or sub quantity cell that is zero or blank at save time, so the
    ''' per-unit prices computed from those cells are not divided by zero.
    ''' </summary>
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public PartyCode As Long
    Public Dated As Date
    Public ItemOpnValue As Double
    Public ItemOpnAmount As Double
    ''' <summary>
    ''' Only the False case builds the query in LoadGridModify.
    ''' </summary>
    Public VchMasterType As Boolean
    Public VchType As Integer
    ''' <summary>
    ''' Conversion factors between units; tmpAltContype and tmpSubContype are compared with unit
    ''' names joined by "/" to choose whether GridCellEditCalculate multiplies or divides by them.
    ''' </summary>
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public MCSrno As Integer
    Public GridSrNo As Integer
    Public ItemName As String
    ''' <summary>
    ''' The row totals the splits are checked against: MainAmount / MainQty gives the rate that
    ''' turns an edited main quantity into a row value, and the totals under the grid are compared
    ''' with these quantities when Enter leaves the last column.
    ''' </summary>
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    ''' <summary>
    ''' Unit names used in the quantity column headers, in the visibility tests and in the
    ''' conversion-type comparisons, so they must be set before the form loads.
    ''' </summary>
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double

    ''' <summary>
    ''' Fixed column indices; Load sets ColumnCount to 8 to match, and every cell access goes
    ''' through these values.
    ''' </summary>
    Dim GrdTag_MRP As Integer = 0
    Dim GrdTag_SalePrice1 As Integer = 1
    Dim GrdTag_SalePrice2 As Integer = 2
    Dim GrdTag_SalePrice3 As Integer = 3
    Dim GrdTag_MainQty As Integer = 4
    Dim GrdTag_AltQty As Integer = 5
    Dim GrdTag_SubQty As Integer = 6
    Dim GrdTag_Amount As Integer = 7

    ''' <summary>
    ''' cmdSave and the txtNumber editor are wired here because their handlers carry no Handles
    ''' clause; without these lines the Save button and Enter in the editor would do nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler txtNumber.Text_KeyDown, AddressOf txtqty_Text_KeyDown
    End Sub
    ''' <summary>
    ''' Cursor position minus the form's corner, so during the move the form keeps the same point
    ''' under the cursor.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Escape closes the form. Ctrl+S, Alt+S and F2 save, and they run only while cmdSave is
    ''' enabled, so a disabled Save button also blocks the shortcuts.
    ''' </summary>
    Private Sub frmItemMRPConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If cmdSave.Enabled = False Then
            Exit Sub
        End If
        If (e.KeyCode = Keys.S And e.Control) _
        Or (e.KeyCode = Keys.S And e.Alt) _
        Or (e.KeyCode = Keys.F2 And cmdSave.Enabled) Then
            cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Builds and sizes the grid from the caller's fields and the inventory configuration, fills
    ''' it, lines the total labels up under their columns and computes the first totals.
    ''' </summary>
    Private Sub frmItemMRPConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim udtMisc3 As udtConfigMisc3
        KpGridW1.Grid.ColumnCount = 8
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = "Sale Price 1"
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = "Sale Price 2"
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = "Sale Price 3"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Qty. (" & MainUnit & ")"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Qty. (" & AltUnit & ")"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Qty. (" & SubUnit & ")"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Value"
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Numbers each row header from 1.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        ' Sale price columns start hidden, and NoofSalePriceFld shows the first one, two or three
        ' of them only when MaintainSalePrice is on; any other count leaves all three hidden.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False

        If ConfInventoryVij.udtInvMRPDet.MaintainSalePrice = True Then
            If ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
            ElseIf ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
            ElseIf ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True
            End If
        End If

        ' The alternate quantity column shows only when its unit differs from the main unit, and
        ' the sub column only when the sub unit differs from the alternate unit; for example main,
        ' alternate and sub all "PCS" leave just the main quantity column.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        End If

        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        End If

        ' Fills the grid with any rows already saved for this item and bin.
        LoadGridModify(0)
        ' An empty MRP in the first row means nothing was saved, so that row is seeded with the
        ' master MRP, the master sale price in all three price cells, and the caller's full
        ' quantities and value, one row holding the whole quantity.
        If KpGridW1.Grid.Rows(0).Cells(GrdTag_MRP).Value = Nothing Then
            KpGridW1.Grid.Rows(0).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_Amount).Value = KPCurrencyFormat(MainAmount, 2)
        End If
        ' The grid is as wide as its visible columns plus 80, up to 755; for example MRP, main
        ' quantity and value visible give 300 + 80 = 380, so the grid is 380 wide and the form
        ' 450.
        Dim FrmWidth As Long
        FrmWidth = 0
        For ColNo As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(ColNo).Visible = True Then
                FrmWidth = FrmWidth + KpGridW1.Grid.Columns(ColNo).Width
            End If
        Next ColNo
        KpGridW1.Width = FrmWidth + 80
        If KpGridW1.Width > 755 Then KpGridW1.Width = 755
        ' The buttons, labels and close box are placed from the grid width so they follow the
        ' columns that are shown.
        cmdQuit.Left = KpGridW1.Width - 80
        cmdSave.Left = cmdQuit.Left - 81
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblOpnStkAmt.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        lblClose.Left = Me.Width - lblClose.Width

        ItmAlt = tmpMasterAltQty
        ItmSub = tmpMasterSubQty
        SalePrice1 = tmpMasterSalePrice
        SalePrice2 = tmpMasterSalePrice
        SalePrice3 = tmpMasterSalePrice
        ' Each total label is given the left edge and width of its column's cell in the current
        ' row, offset by the grid's position, so each total sits under its own column; this needs
        ' a current row to exist.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width
        ' Fills the total labels, which the Enter handling and the MRP edit read back as numbers.
        RecalculateGrid()
        udtMisc3 = LoadConfigMiscInfo3(7)
        ' The sale price headers are renamed from the configuration after the layout is done.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3
    End Sub
    ''' <summary>
    ''' Any cell taking focus hides the floating editor, dropping an edit that was not confirmed
    ''' with Enter.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        txtNumber.Visible = False
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    ''' <summary>
    ''' Tab and Enter are left to the grid's own movement. Any other key pressed on one of the eight
    ''' columns opens the same floating editor over the current cell, sized to the cell's rectangle,
    ''' with the typed character as its first text and the caret after it.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        ' The eight blocks below are identical except for the column they test.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If


        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
    End Sub
    ''' <summary>
    ''' F9 refreshes the totals. Enter moves to the next visible column to the right, or, from the
    ''' last visible column, to the first cell of the next row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
        ElseIf e.KeyCode = Keys.Return Then
            Dim i As Integer
            Dim j As Integer
            ' j keeps the current column unless a later visible column is found; when one is found
            ' the loop exits with i equal to it, and the move below uses i.
            j = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    j = i
                    Exit For
                End If
            Next i
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> j And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or j > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index()).Cells(i)
            Else
                ' Enter on the last visible column moves to the first cell of the next row, if
                ' there is one.
                If KpGridW1.Grid.CurrentRow.Index() + 1 >= KpGridW1.Grid.RowCount Then Exit Sub
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index() + 1).Cells(0)
                ' On the new row, an empty first cell with all three totals equal to the caller's
                ' quantities means the whole quantity is already split, so focus goes to Save.
                If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And CDbl(lblMainQty.Text) = MainQty And CDbl(lblAltQty.Text) = AltQty And CDbl(lblSubQty.Text) = SubQty) Then
                    cmdSave.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Derives the other cells of the current row from the column just edited. A main quantity sets
    ''' the alternate and sub quantities and the value, an alternate quantity sets the sub quantity
    ''' and the value, and an MRP fills an empty value with what is left unassigned.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        If ColNumber = GrdTag_MainQty Then
            ' When the alternate conversion type reads alternate unit "/" main unit, the factor
            ' multiplies; otherwise it divides. For example factor 12 and main quantity 2 give 24
            ' the first way and 2 / 12 the second.
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU, 2)
            End If
            ' The row value keeps the caller's rate: MainAmount 500 over MainQty 10 is 50, so a
            ' main quantity of 4 gives 200.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat((MainAmount / MainQty) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            ' The sub quantity is multiplied or divided by its factor, from the main quantity or
            ' from the alternate quantity, depending on which unit pair the sub conversion type
            ' names; anything else multiplies the alternate quantity.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                ' This reads the alternate quantity that the step above has already rewritten, so
                ' the order of the two steps matters.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, 2)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
            End If
        End If

        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, 2)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat((MainAmount / MainQty) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If
        ' An MRP entered on a row with no value yet gets the caller's amount less the current
        ' value total; for example 500 with 300 already assigned fills in 200.
        If ColNumber = GrdTag_MRP Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat((MainAmount) - CDbl(lblAmount.Text), 2)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills grid rows from index 0 with the saved rows in Srno order, stopping early if the grid
    ''' has fewer rows than the query returns. Quantities are shown with two decimals, and the value
    ''' comes from V3, where the save stores it.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim i As Integer
        Dim mSql As String
        Dim MRecordSet As New ADODB.Recordset
        If VchMasterType = False Then
            ' Saved rows are read with vchcode 0, which is the Vchcode the save writes.
            mSql = "SELECT *  FROM ItemMRPWiseDetails " & _
                    " where ItemCode = " & ItemCode & _
                    " and  vchcode = 0 " & _
                    " and  bincode = " & BINCode & _
                    " order by Srno "
        Else

        End If

        i = 0
        MRecordSet = C_EQ.RunTmpSqlQueryExecute(mSql, 1)
        Do While Not MRecordSet.EOF
            If KpGridW1.Grid.RowCount = i Then Exit Do
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(MRecordSet.Fields("MainQty").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(MRecordSet.Fields("AltQty").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(MRecordSet.Fields("SubQty").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = KPCurrencyFormat(MRecordSet.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(MRecordSet.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(MRecordSet.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(MRecordSet.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value = KPCurrencyFormat(MRecordSet.Fields("v3").Value, 2)
            i = i + 1
            MRecordSet.MoveNext()
        Loop
        MRecordSet.Close()
    End Sub
    ''' <summary>
    ''' Deletes every saved row for the bin and then inserts one row per grid line. Rows are written
    ''' from the top and stop at the first row whose MRP is empty, so rows below a gap are not
    ''' saved. Any runtime error jumps to the exit, leaving the rows written before it.
    ''' </summary>
    Private Sub InsertGridChanges()
        On Error GoTo er_Renamed
        Dim MRecordSet As New ADODB.Recordset
        Dim BatchValueMainPrice As Double
        Dim BatchValueAltPrice As Double
        Dim BatchValueSubPrice As Double
        Dim StrInsert As String
        Dim i As Integer
        MRecordSet = C_EQ.RunTmpSqlQueryExecute("Delete from  ItemMRPWiseDetails where bincode  = " & BINCode, 1)
        For i = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = Nothing Then Exit Sub
            ' MRP and sale prices that Val reads as zero become "0.00" so CDbl can convert them in
            ' the insert.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = "0.00"
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = "0.00"
            ' A zero or blank alternate or sub quantity takes the conversion factor value, keeping
            ' the divisions below away from zero for those two columns.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = AltConfactorValue
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = SubConFactorValue

            BatchValueMainPrice = 0
            BatchValueAltPrice = 0
            BatchValueSubPrice = 0
            ' Per-unit prices are the row value over each quantity; for example value 200 and main
            ' quantity 4 give a main price of 50.
            BatchValueMainPrice = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) / CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value)
            BatchValueAltPrice = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) / CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value)
            BatchValueSubPrice = CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) / CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value)
            ' The row is stored with Vchcode, Vchtype and Rectype 0 and an empty VchNo, and Dated
            ' is written as a #-delimited date literal in dd-MMM-yyyy form.
            StrInsert = "Insert into  ItemMRPWiseDetails (Vchcode,Vchtype,Rectype,VchNo,VchDate,Dated,ItemCode,MasterCode1,BinCode,ItemSrno,Srno,MainQty,MainPrice,AltQty,AltPrice,SubQty,SubPrice,MRP,SalePrice1,SalePrice2,SalePrice3,V1,V2,V3,V4,V5)"
            ' Srno is the grid row number from 1, so loading by Srno gives back the same order.
            StrInsert = StrInsert & " VALUES (0,0,0,'',#" & Format(Dated, "dd-MMM-yyyy") & "# ,#" & Format(Dated, "dd-MMM-yyyy") & "# ," & ItemCode & "," & MCCode & "," & BINCode & ",1," & i + 1 & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) & "," & BatchValueMainPrice & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) & "," & BatchValueAltPrice & " ," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) & "," & BatchValueSubPrice & ","
            ' V1, V3 and V5 receive the row value, V2 receives 0 and V4 the main price;
            ' LoadGridModify reads the value back from V3.
            StrInsert = StrInsert & "" & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) & " ," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & ", 0, " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & "," & BatchValueMainPrice & ", " & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value) & ") "
            C_EQ.RunTmpSqlQueryExecute(StrInsert, 1)
        Next
Quiterr_Renamed:
        Exit Sub
er_Renamed:
        Resume Quiterr_Renamed
    End Sub
    ' Enter writes the editor's value into the current cell (quantities to their decimals, MRP and
    ' prices to two), recalculates the row and totals and moves to the next visible column.
    Private Sub txtqty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Escape drops the edit, hides the editor and gives focus back to the grid.
        If e.KeyCode = Keys.Escape Then
            txtNumber.Visible = False
            KpGridW1.Focus()
            Exit Sub
        End If
        If e.KeyCode <> Keys.Return Then Exit Sub
        ' The next visible column is found before the cell is written; if none is found NextCol
        ' stays equal to Col.
        Dim Col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim NextCol As Integer = Col
        For i As Integer = Col + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then NextCol = i : Exit For
        Next
        ' Text that Val reads as zero, blank included, is replaced with "0.00" before CDbl
        ' converts it.
        If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
        If Col = GrdTag_MainQty Then
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(CDbl(txtNumber.TextBox1.Text), ConfInventoryVij.QtyDecimal)
        ElseIf Col = GrdTag_AltQty Then
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(CDbl(txtNumber.TextBox1.Text), ConfInventoryVij.AltQtyDecimal)
        ElseIf Col = GrdTag_SubQty Then
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(CDbl(txtNumber.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
        Else
            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
        End If
        ' Runs after the cell is written, because the derived quantities and value are read from
        ' the grid cells.
        GridCellEditCalculate(Col)
        ' The key is marked handled and suppressed so the Enter does not also reach the grid.
        e.Handled = True
        e.SuppressKeyPress = True
        EnterKey_NotValid = True
        If NextCol <> Col Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCol)
        ElseIf KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
        txtNumber.Visible = False
        KpGridW1.Focus()
        RecalculateGrid()
    End Sub
    ''' <summary>
    ''' Save writes the grid and closes whatever happens in the insert, since InsertGridChanges ends
    ''' quietly on an error.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        InsertGridChanges()
        Me.Close()
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    Private Sub txtNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Load
    End Sub
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
