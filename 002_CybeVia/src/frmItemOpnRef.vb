''' <summary>
''' Splits an item's opening quantities and amount across references entered in a grid. The caller
''' sets MainQty, AltQty, SubQty and MainAmount as targets. A reference is picked in column 0
''' through the ListMaster lookup. When that row's main-quantity cell is still empty, the four value
''' cells are filled with the target minus the running totals shown in the labels. RecalculateGrid
''' re-sums the columns into those labels after each fill or move, so each new row's remainder
''' reflects the rows above it. Enter walks across visible columns and then to the next row, and
''' moves focus to Save once the main total matches MainQty.
''' </summary>
Public Class frmItemOpnRef

    ''' <summary>
    ''' Set by KpGridV1_RowColEnter2 to the current column plus one when no visible column lies to
    ''' its right. It is compared with iCol + 1 there to decide whether to move focus to Save.
    ''' </summary>
    Private lastVisible_Colindex As Integer
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private GridLast_Colindex As Boolean
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public ItemName As String
    ''' <summary>
    ''' Target totals to allocate. A blank row receives target minus the matching label total, so
    ''' with MainQty 100 and lblMainQty showing 60 the new row gets 40.
    ''' </summary>
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    ''' <summary>
    ''' Column indexes into KpGridV1.Grid: 0 is the reference and 1 to 4 are main, alt and sub
    ''' quantity and amount. Both the remainder fill and RecalculateGrid address cells by these.
    ''' </summary>
    Private GrdTag_MC As Integer = 0
    Private GrdTag_MainQty As Integer = 1
    Private GrdTag_AltQty As Integer = 2
    Private GrdTag_SubQty As Integer = 3
    Private GrdTag_Amount As Integer = 4
    Private tmpGrdIndex As Integer = 5

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmItemOpnRef_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub frmItemOpnRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' YesNoClick is reset before the dialog so a value left over from an earlier prompt cannot
        ' close this form. Disposing the default instance lets the next access build a fresh
        ' dialog.
        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub ListMaster_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        ' Enter in the lookup copies the highlighted list entry into the grid cell, then clears
        ' and hides the lookup.
        If e.KeyCode = 13 Then
            Me.ListMaster.TextBox1.Text = Me.ListMaster.ListBox1.Text
            Me.KpGridV1.Grid.CurrentCell.Value = Me.ListMaster.TextBox1.Text
            Me.KpGridV1.Focus()
            Me.ListMaster.TextBox1.Text = ""
            Me.ListMaster.ListBox1.Items.Clear()
            Me.ListMaster.Visible = False
            ' Only the main-quantity cell is tested, but all four cells are overwritten when it is
            ' empty. The label texts are converted implicitly to numbers for the subtraction, so
            ' they must hold numeric text, which RecalculateGrid provides.
            If Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(MainQty - Me.lblMainQty.Text, 2)
                Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(AltQty - Me.lblAltQty.Text, 2)
                Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(SubQty - Me.lblSubQty.Text, 2)
                Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(MainAmount - Me.lblAmount.Text, 2)
            End If
            ' Totals are refreshed after the fill so the next blank row's remainder accounts for
            ' this one.
            Call RecalculateGrid()
            Me.KpGridV1.Focus()
            Application.DoEvents()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Val returns 0 for text that does not start with a number, which puts lblItem at the left
        ' edge.
        Me.lblItem.Left = Val(Me.TextBox1.Text)
    End Sub

    Private Sub KpGridV1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellGotFocus
        ' CellLostFocus sets the selection colour back to white, so only the focused cell shows
        ' silver. Any visible lookup is hidden when a cell gains focus.
        Me.KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Me.ListMaster.Visible = False
        Application.DoEvents()
    End Sub

    Private Sub KpGridV1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridV1.Load
    End Sub

    Private Sub KpGridV1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColEnter
        ' Enter on an empty reference cell opens the lookup over that cell. The cell rectangle is
        ' relative to the grid, so the grid control's Left and Top are added to place it.
        If Me.KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And e.KeyCode = 13 And Len(Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then
            Me.ListMaster.TextBox1.Text = ""
            Me.ListMaster.TextBox1.SelectionStart = 1
            Me.ListMaster.Left = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridV1.Left
            Me.ListMaster.Top = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridV1.Top
            Me.ListMaster.Width = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            Me.ListMaster.Visible = True
            Me.ListMaster.Focus()
            Me.ListMaster.TextBox1.Text = ""
            Me.ListMaster.TextBox1.SelectionStart = 1
            ' A space followed by a backspace sends key input to the now-focused lookup while
            ' leaving its text empty.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If
    End Sub

    Private Sub KpGridV1_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.RowColKeyPress
        ' Tab (character 9) is ignored. Any other character typed on the reference column opens
        ' the lookup with that character as its text and the caret after it.
        If Asc(e.KeyChar) = 9 Then
        Else
            If Me.KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_MC Then
                Me.ListMaster.TextBox1.Text = ""
                Me.ListMaster.TextBox1.SelectionStart = 1
                Me.ListMaster.Left = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridV1.Left
                Me.ListMaster.Top = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridV1.Top
                Me.ListMaster.Width = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Width
                Me.ListMaster.Visible = True
                Me.ListMaster.Focus()
                Me.ListMaster.TextBox1.Text = e.KeyChar
                Me.ListMaster.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        End If
    End Sub

    Private Sub KpGridV1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColKeyDown
        ' Enter on any column other than 0 while the reference is blank is rejected.
        ' GridValueValid is cleared, the grid's own list and text controls are hidden, and the
        ' cursor returns to the reference cell.
        If e.KeyCode = 13 Then '13 - Enter Key
            If Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = Nothing And Me.KpGridV1.Grid.CurrentCell.ColumnIndex > 0 Then
                GridValueValid = False ' Block Enter when blank
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Reference. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Me.KpGridV1.Grid.Focus()
                Me.KpGridV1.txtLst.Visible = False
                Me.KpGridV1.txtLstMaster.Visible = False
                Me.KpGridV1.ListBox1.Visible = False
                Me.KpGridV1.ListMaster.Visible = False
                Me.KpGridV1.TextBox1.Visible = False
                ' Marking the key as handled keeps the grid from acting on this Enter.
                e.Handled = True
                Me.KpGridV1.Grid.CurrentCell = Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MC)
                Me.KpGridV1.Focus()
                Exit Sub
            End If
        End If
        ' Same lookup opening as in KpGridV1_RowColEnter, but the space and backspace keystrokes
        ' are sent only when the list already has items.
        If Me.KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And e.KeyCode = 13 And Len(Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then
            Me.ListMaster.TextBox1.Text = ""
            Me.ListMaster.TextBox1.SelectionStart = 1
            Me.ListMaster.Left = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridV1.Left
            Me.ListMaster.Top = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridV1.Top
            Me.ListMaster.Width = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            Me.ListMaster.Visible = True
            Me.ListMaster.Focus()
            Me.ListMaster.TextBox1.Text = ""
            Me.ListMaster.TextBox1.SelectionStart = 1
            If Me.ListMaster.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        End If
    End Sub

    Private Sub KpGridV1_RowColEnter2(ByVal sender As Object) Handles KpGridV1.RowColEnter2
        ' Any runtime error jumps to ErrH, which simply ends the sub and keeps whatever cell
        ' values or moves were already made.
        On Error GoTo ErrH
        ' With an empty reference the lookup is only repositioned over the cell, and the cursor
        ' does not move.
        If Me.KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And Len(Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then
            Me.ListMaster.TextBox1.Text = ""
            Me.ListMaster.TextBox1.SelectionStart = 1
            Me.ListMaster.Left = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridV1.Left
            Me.ListMaster.Top = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridV1.Top
            Me.ListMaster.Width = Me.KpGridV1.Grid.GetCellDisplayRectangle(Me.KpGridV1.Grid.CurrentCell.ColumnIndex, Me.KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            Exit Sub
        End If
        Dim iCol As Integer
        ' This searches right for the next visible cell. For example, with five columns, the
        ' cursor in column 2 and column 3 hidden, iCol becomes 4. If the loop reaches ColumnCount,
        ' iCol falls back to the current column and lastVisible_Colindex records current + 1.
        If Me.KpGridV1.Grid.CurrentCell.ColumnIndex + 1 <> Me.KpGridV1.Grid.ColumnCount Then
            For iCol = Me.KpGridV1.Grid.CurrentCell.ColumnIndex + 1 To Me.KpGridV1.Grid.ColumnCount
                If iCol = Me.KpGridV1.Grid.ColumnCount Then
                    iCol = Me.KpGridV1.Grid.CurrentCell.ColumnIndex
                    Me.lastVisible_Colindex = iCol + 1
                    Exit For
                ElseIf Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(iCol).Visible = True Then
                    Exit For
                End If
            Next
        Else
            ' On the last column iCol is the current column and lastVisible_Colindex keeps
            ' whatever value it last held.
            iCol = Me.KpGridV1.Grid.CurrentCell.ColumnIndex
        End If
        ' This path fills an empty row with the unallocated remainder, as in
        ' ListMaster_Text_KeyDown.
        If Me.KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(MainQty - Me.lblMainQty.Text, 2)
            Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(AltQty - Me.lblAltQty.Text, 2)
            Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(SubQty - Me.lblSubQty.Text, 2)
            Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(MainAmount - Me.lblAmount.Text, 2)
        ElseIf Me.KpGridV1.Grid.CurrentCell.ColumnIndex = 3 Then
        ElseIf Me.KpGridV1.Grid.CurrentCell.ColumnIndex = 4 Then
        ElseIf Me.KpGridV1.Grid.CurrentCell.ColumnIndex = 5 Then
        Else
        End If

        ' If a later visible column exists, the cursor moves there. Otherwise, or when the current
        ' column index is 36, it goes to column 0 of the next row.
        If Me.KpGridV1.Grid.CurrentCell.ColumnIndex <> iCol And Me.KpGridV1.Grid.CurrentCell.ColumnIndex <> 36 Then
            Me.KpGridV1.Grid.CurrentCell = Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index).Cells(iCol)
            Call RecalculateGrid()
        Else
            ' On the last row there is no next row, so the cursor stays where it is.
            If Me.KpGridV1.Grid.CurrentRow.Index + 1 < Me.KpGridV1.Grid.RowCount Then
                Me.KpGridV1.Grid.CurrentCell = Me.KpGridV1.Grid.Rows(Me.KpGridV1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            Call RecalculateGrid()
            ' The comparison converts the label text to a number, so "100.00" equals a MainQty of
            ' 100. Save gets focus only when the search above ran off the row's end and the
            ' allocation is complete.
            If Me.lastVisible_Colindex = iCol + 1 And lblMainQty.Text = MainQty Then
                Me.GridLast_Colindex = False
                cmdSave.Focus()
            End If
        End If

        Exit Sub
ErrH:
    End Sub

    Private Sub KpGridV1_RowColValid(ByVal sender As Object) Handles KpGridV1.RowColValid
        ' This is the only shown place where GridValueValid is set back to True after the
        ' blank-reference check cleared it.
        GridValueValid = True
    End Sub

    Private Sub ListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMaster.Load

    End Sub

    Private Sub KpGridV1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellLostFocus
        Me.KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        ' Unlike Escape, this closes the form without asking for confirmation.
        Me.Close()
    End Sub

    Private Sub lblTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click

    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' The cursor's offset from the form corner is stored so the form keeps the same grab point
        ' while dragging. With Left at 200 and the cursor at 250, mousex is 50, and a cursor at
        ' 400 puts Left at 350.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Quantity decimals come from the ConfInventoryVij settings, while the amount always uses
        ' 2. These labels feed the remainder fill and the Save-focus check, so this runs after
        ' every fill or move.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridV1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridV1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridV1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridV1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
