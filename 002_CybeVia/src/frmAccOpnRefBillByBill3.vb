''' <summary>
''' Edits a grid of bill-by-bill reference rows for one account amount. Each row holds a reference,
''' date, amount, debit/credit, due date, currency, group, narration and three salesmen. Typing a
''' printable key in a cell opens an overlay editor over that cell: a text box, a date box, a number
''' box or a lookup list. Pressing Enter in the overlay writes the value back and moves the caret to
''' the next visible column, or to the first cell of the next row. Most commits then call
''' RecalculateGrid, which measures the amount and debit/credit columns against AccountAmount and
''' AccountDC_Nataure and stores the remainder in OnAccountAmount. Add and modify dialogs for
''' masters return the chosen name through the shared Master_F3 and Master_AltM values, which the
''' handlers clear before and after use.
''' </summary>
Public Class frmAccOpnRefBillByBill3

    Public Master_F3New As Boolean
    Public MultiCurrINAccount As Boolean
    Public MultiCurrINAmount As Double
    Public MultiCurrSymbol As String
    ''' <summary>
    ''' Read only when a row is finished in KpGridW1_RowColEnter, where it must be True together
    ''' with ConfAcctVij.SalesManBroker before the per-reference salesman dialog opens.
    ''' </summary>
    Public MasterAccountSaleman As Boolean

    ''' <summary>
    ''' Set to the current column plus one when KpGridW1_RowColEnter finds no visible column to the
    ''' right. When a finished row leaves it equal to that value, focus can pass to the save button.
    ''' </summary>
    Dim lastVisible_Colindex As Integer
    ''' <summary>
    ''' True only between a mouse press and release on the title label. While it is set, mouse moves
    ''' drag the form.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' Horizontal offset between the cursor and the form's left edge, taken at mouse-down, so the
    ''' form keeps the same grab point while it is dragged.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Only ever cleared, at the point where focus jumps to the save button after the last row.
    ''' </summary>
    Dim GridLast_Colindex As Boolean

    Public AccountName As String
    ''' <summary>
    ''' Total that RecalculateGrid measures the grid rows against; its debit or credit side is given
    ''' by AccountDC_Nataure.
    ''' </summary>
    Public AccountAmount As Double
    Public LimitSaleDays As Integer
    Public LimitPurDays As Integer
    Public CrOpDate As Date
    ''' <summary>
    ''' Holds the value RecalculateGrid returns, refreshed after each recalculation.
    ''' </summary>
    Public OnAccountAmount As Double
    Public AccountDC_Nataure As String
    Public tmpAccountAmt As Double

    Public CurrencyGridID As Integer
    ''' <summary>
    ''' Multiplier from an entered amount to the AmountRS column. With an entry of 250 and a rate of
    ''' 2, the number editor writes 250 to the amount cells and formats 500 for AmountRS.
    ''' </summary>
    Public CurrConverRate As Double
    Public AccountAmountRS As Double

    ''' <summary>
    ''' Attaches the form's Load event and the save button's Click to their handlers when the form
    ''' is built. The handlers themselves are declared elsewhere in the class.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmAccOpnRefBillByBill2_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    ''' <summary>
    ''' Clicking Label4 closes the form the same way Escape does.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes the form. Alt+S and F2 call the save handler directly and pass the key
    ''' arguments through as its event arguments.
    ''' </summary>
    Private Sub frmAccOpnRefBillByBill2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()

        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Column indexes into KpGridW1.Grid, fixed by the order in which the grid's columns are laid
    ''' out. Some handlers also use the literal indexes 0, 3, 4 and 5 for these same columns, so
    ''' reordering columns means changing both the names here and those literals.
    ''' </summary>
    Private GrdTag_Ref As Integer = 0
    Private GrdTag_Dated As Integer = 1
    Private GrdTag_Amount As Integer = 2
    Private GrdTag_OrigAmt As Integer = 3
    Private GrdTag_DC As Integer = 4
    Private GrdTag_DueDate As Integer = 5
    Private GrdTag_MultiCurr As Integer = 6
    Private GrdTag_MultiCurrAmt As Integer = 7
    Private GrdTag_Group As Integer = 8
    Private GrdTag_Narration As Integer = 9
    Private GrdTag_SaleMan1 As Integer = 10
    Private GrdTag_SaleMan2 As Integer = 11
    Private GrdTag_SaleMan3 As Integer = 12
    Private GrdTag_SaleManEnable1 As Integer = 13
    Private GrdTag_SaleManEnable2 As Integer = 14
    Private GrdTag_SaleManEnable3 As Integer = 15
    Private GrdTag_ConvRate As Integer = 16
    Private GrdTag_AmountRS As Integer = 17
    Private tmpGrdIndex As Integer = 18

    ''' <summary>
    ''' Restores a white selection color when a cell loses focus, so only the focused cell shows the
    ''' silver highlight.
    ''' </summary>
    Private Sub KpGridw1_Grid_CellLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Entering any cell hides the group and currency lookup lists, so a list left open for another
    ''' cell does not stay drawn over the grid. DoEvents lets the hide repaint at once.
    ''' </summary>
    Private Sub KpGridw1_Grid_CellGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ListMaster.Visible = False
        ListMasterCurr.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Handles keys in the group lookup list. F3 or Alt+C opens the group master in add mode. Alt+M
    ''' or Ctrl+M opens it in modify mode for the typed name. Enter commits the selection. Any other
    ''' key returns at once, so only these keys reach the commit code at the bottom.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            frmF3DefaultMaster.Master_F3New = True
            ' Cleared before the dialog opens so that an empty value afterwards means nothing was
            ' added, and the handler leaves the list untouched.
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 115 'Reference Group
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The new name becomes the only item, already selected, so the commit below writes
            ' exactly that name into the cell.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            ' The modify dialog receives the code that MasterName2Code returns for the list's
            ' current text.
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 115, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        ' Commit: the list's selected text goes into the grid's current cell. The list is then
        ' emptied and hidden so the next lookup starts fresh.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        KpGridW1.Focus()
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        ListMaster.Visible = False
        KpGridW1.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Stores the cursor-to-form offset. For example, with the cursor at X 500 and Left at 420,
    ''' mousex is 80; moving the cursor to 600 then sets Left to 520.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Currency lookup: unlike the group and salesman lists it has no add or modify keys, and only
    ''' Enter writes the selection into the current cell.
    ''' </summary>
    Private Sub ListMasterCurr_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMasterCurr.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ListMasterCurr.TextBox1.Text = ListMasterCurr.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = ListMasterCurr.TextBox1.Text
            KpGridW1.Focus()
            ListMasterCurr.TextBox1.Text = ""
            ListMasterCurr.ListBox1.Items.Clear()
            ListMasterCurr.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Commits the number editor on Enter. Any runtime error jumps to err_Renamed, which ends the
    ''' handler with no message and leaves the grid as it stood at that point.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        On Error GoTo err_Renamed
        Dim intCol As Integer
        Dim intNextToColum As Integer
        Dim intLProcessColumn As Integer
maxtake: If e.KeyCode = Keys.Escape Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            intCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Finds the first visible column to the right of the current cell. If none is visible,
            ' intCol stays on the current column, and the move below takes its second branch.
            For intNextToColum = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intNextToColum).Visible = True Then
                    intCol = intNextToColum
                    Exit For
                End If
            Next
            ' Val gives 0 for empty or non-numeric text, so such entries are stored as "0.00".
            ' This also gives the multiplication on the AmountRS line a numeric string.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If
            ' Each committed value goes to the current cell and also to the OrigAmt column, so
            ' both amount columns agree. AmountRS gets the entry times CurrConverRate.
            KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AmountRS).Value = GlobalConstant.KPCurrencyFormat(txtNumber.TextBox1.Text * CurrConverRate, 2)

            ' The overlay is hidden and cleared before the caret moves, so it is not left showing
            ' stale text over a different cell.
            txtNumber.Visible = False
            KpGridW1.Focus()
            txtNumber.TextBox1.Text = ""
            Application.DoEvents()

            ' And binds tighter than Or here, so the test reads as (current is not intCol and not
            ' 85) or intCol is above 85. When the scan found a visible column, for example amount
            ' column 2 with column 4 next visible, the caret moves to column 4.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> intCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or intCol > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intCol)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = intCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                    ' No visible column follows the amount, so entry continues at the first cell
                    ' of the next row. If there is no next row, the caret stays where it is.
                    If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.Rows.Count Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                    KpGridW1.Focus()
                End If
            End If
            ' Totals are refreshed after every committed amount, whichever way the caret moved.
            RecalculateGrid()
        End If
        Exit Sub

err_Renamed:

    End Sub

    ''' <summary>
    ''' Losing focus only hides the number editor. The value reaches the grid on Enter alone, so
    ''' clicking away discards the typed amount.
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        If Val(txtNumber.TextBox1.Text) = 0 Then
            txtNumber.TextBox1.Text = "0.00"
        End If
        txtNumber.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the overlay editor that matches the current column, seeded with the typed character.
    ''' Tab (9) and Escape (27) are left to the grid.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 27 Then Exit Sub

        ' Group column: shows the group list over the cell, using the cell's display rectangle
        ' offset by KpGridW1's position, then focuses it with the typed character.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1
            ' A space followed by a backspace goes to the now-focused list. Once both keys are
            ' processed the text is back to the typed character, but the list has received fresh
            ' key input.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If

        ' Salesman column: same overlay steps as the group list, using the salesman list.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleMan1 Then
            ListMasterSaleman.TextBox1.Text = ""
            ListMasterSaleman.TextBox1.SelectionStart = 1
            ListMasterSaleman.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMasterSaleman.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMasterSaleman.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMasterSaleman.Visible = True
            ListMasterSaleman.Focus()
            ListMasterSaleman.TextBox1.Text = e.KeyChar
            ListMasterSaleman.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If

        ' Currency column: same overlay steps, using the currency list.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MultiCurr Then
            ListMasterCurr.TextBox1.Text = ""
            ListMasterCurr.TextBox1.SelectionStart = 1
            ListMasterCurr.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMasterCurr.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMasterCurr.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMasterCurr.Visible = True
            ListMasterCurr.Focus()
            ListMasterCurr.TextBox1.Text = e.KeyChar
            ListMasterCurr.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If

        ' Column 0 is the reference column. It opens a proper-case text editor capped at 25
        ' characters; narration uses the same settings.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtReference.TextLoadType = TextLoadType.ProperCase
            txtReference.TextMaxLength = 25
            txtReference.TextBox1.Text = ""
            txtReference.TextBox1.SelectionStart = 1
            txtReference.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtReference.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtReference.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtReference.Visible = True
            txtReference.Focus()
            txtReference.TextBox1.Text = e.KeyChar
            txtReference.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then
            txtNarration.TextLoadType = TextLoadType.ProperCase
            txtNarration.TextMaxLength = 25
            txtNarration.TextBox1.Text = ""
            txtNarration.TextBox1.SelectionStart = 1
            txtNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNarration.Visible = True
            txtNarration.Focus()
            txtNarration.TextBox1.Text = e.KeyChar
            txtNarration.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_OrigAmt Then
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Dated Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DueDate Then
            txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
            txtDate.TextBox1.SelectionStart = 1
            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

    End Sub

    Private Sub txtReference_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReference.Load

    End Sub

    ''' <summary>
    ''' The scan for the next visible column runs on every key, before the Enter check. When it
    ''' finds a column, intNextToColum equals intCol.
    ''' </summary>
    Private Sub txtReference_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReference.Text_KeyDown
        Dim intNextToColum As Integer
        Dim intCol As Integer
        intCol = KpGridW1.Grid.CurrentCell.ColumnIndex
        For intNextToColum = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intNextToColum).Visible = True Then
                intCol = intNextToColum
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            ' Salesman defaults from udtAccountSalemanDetail are copied into the row only while
            ' its first enable cell is empty. A row therefore gets them once, and later edits to
            ' its salesmen are not overwritten.
            If Convert.ToString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value) = "" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value = udtAccountSalemanDetail.SpecifySalesman1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value = udtAccountSalemanDetail.SalesmanName1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable2).Value = udtAccountSalemanDetail.SpecifySalesman2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value = udtAccountSalemanDetail.SalesmanName2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable3).Value = udtAccountSalemanDetail.SpecifySalesman3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value = udtAccountSalemanDetail.SalesmanName3
            End If
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text
            txtReference.Visible = False
            KpGridW1.Focus()
            txtReference.TextBox1.Text = ""
            Application.DoEvents()

            ' Same move rule as the number editor. When no visible column follows, the empty
            ' branch below leaves the caret where it is.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> intCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or intCol > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intNextToColum)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = intCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            RecalculateGrid()
        End If
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Runs on keys that reach the grid itself. It checks for a blank reference, handles master
    ''' add, modify and lookup keys on the group and salesman columns, opens lookups on empty group,
    ''' salesman and currency cells, and otherwise moves to the next column or finishes the row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim intNextToColum As Integer
        If e.KeyCode = Keys.Enter Then
            ' A reference that is unset or empty blocks Enter. The message is shown, e.Handled
            ' stops the grid's own Enter handling, and the caret is put back on the reference
            ' column of the same row.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = Nothing Then
                GridValueValid = False
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Bill by bill reference can't be blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Grid.Focus()
                txtReference.Visible = False
                e.Handled = True
                EnterKey_NotValid = True
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref)
                KpGridW1.Focus()
                Exit Sub
            End If
        End If
        ' F3 or Alt+C on the group column adds a group, as the group list handler does. A returned
        ' name is left in ListMaster, and the code after the If block writes it into the cell.
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 115 'Reference Group
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) And _
        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            ' On the grid, the modify dialog gets its code from the cell's stored value rather
            ' than from the list's text.
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 115, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value) = 0 Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            If ListMaster.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Exit Sub
        ElseIf (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleMan1 Then
            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Reference Saleman Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMasterSaleman.ListBox1.Items.Clear()
            ListMasterSaleman.ListBox1.Items.Add(Master_F3)
            ListMasterSaleman.ListBox1.SelectedIndex = 0
            ListMasterSaleman.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) And _
        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleMan1 Then
            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Reference Saleman Master - Modify"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 19, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListMasterSaleman.ListBox1.Items.Clear()
            ListMasterSaleman.ListBox1.Items.Add(Master_AltM)
            ListMasterSaleman.ListBox1.SelectedIndex = 0
            ListMasterSaleman.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleMan1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value) = 0 Then
            ListMasterSaleman.TextBox1.Text = ""
            ListMasterSaleman.TextBox1.SelectionStart = 1
            ListMasterSaleman.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMasterSaleman.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMasterSaleman.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMasterSaleman.Visible = True
            ListMasterSaleman.Focus()
            ListMasterSaleman.TextBox1.Text = ""
            ListMasterSaleman.TextBox1.SelectionStart = 1
            If ListMasterSaleman.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MultiCurr And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MultiCurr).Value) = 0 Then
            ListMasterCurr.TextBox1.Text = ""
            ListMasterCurr.TextBox1.SelectionStart = 1
            ListMasterCurr.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMasterCurr.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMasterCurr.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMasterCurr.Visible = True
            ListMasterCurr.Focus()
            ListMasterCurr.TextBox1.Text = ""
            ListMasterCurr.TextBox1.SelectionStart = 1
            If ListMasterCurr.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            Exit Sub
        Else
            ' The loop runs one step past the last column. Reaching ColumnCount means no visible
            ' column follows, so the target falls back to the current column and
            ' lastVisible_Colindex records current plus one. For example, with 18 columns, current
            ' column 9 and columns 10 to 17 hidden, the target stays 9 and lastVisible_Colindex
            ' becomes 10.
            If KpGridW1.Grid.CurrentCell.ColumnIndex + 1 <> KpGridW1.Grid.ColumnCount Then
                For intNextToColum = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount
                    If intNextToColum = KpGridW1.Grid.ColumnCount Then
                        intNextToColum = KpGridW1.Grid.CurrentCell.ColumnIndex
                        lastVisible_Colindex = intNextToColum + 1
                        Exit For
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intNextToColum).Visible = True Then Exit For
                Next
            Else
                intNextToColum = KpGridW1.Grid.CurrentCell.ColumnIndex
            End If

            ' Duplicate check on the reference column: it compares this row's reference with every
            ' earlier row only. On a match it shows the message and returns with the caret still
            ' on the reference.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then
                For lngRowIndex As Integer = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = KpGridW1.Grid.Rows(lngRowIndex).Cells(GrdTag_Ref).Value Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Duplicate Ref No."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                Next
            End If
            ' Enter on the amount column copies the amount into OrigAmt, keeping both columns
            ' equal as the number editor does.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 4 Then
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 5 Then

            End If

            ' When a visible column follows, the caret moves there and totals are refreshed.
            ' Otherwise the row is finished and the Else branch runs.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> intNextToColum And KpGridW1.Grid.CurrentCell.ColumnIndex <> 36 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intNextToColum)
                RecalculateGrid()
            Else
                ' The row's six salesman cells travel to the salesman dialog through
                ' udtAccountRefSalemanDetail and are read back after it closes. Whatever the
                ' dialog leaves in that structure replaces the row's salesmen.
                If ConfAcctVij.SalesManBroker And MasterAccountSaleman = True Then
                    udtAccountRefSalemanDetail.SpecifySalesman1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value
                    udtAccountRefSalemanDetail.SalesmanName1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value
                    udtAccountRefSalemanDetail.SpecifySalesman2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable2).Value
                    udtAccountRefSalemanDetail.SalesmanName2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value
                    udtAccountRefSalemanDetail.SpecifySalesman3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable3).Value
                    udtAccountRefSalemanDetail.SalesmanName3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value
                    frmAccountRefSaleman.ShowDialog(Me)
                    frmAccountRefSaleman.Dispose()

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value = udtAccountRefSalemanDetail.SpecifySalesman1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value = udtAccountRefSalemanDetail.SalesmanName1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable2).Value = udtAccountRefSalemanDetail.SpecifySalesman2
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value = udtAccountRefSalemanDetail.SalesmanName2
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable3).Value = udtAccountRefSalemanDetail.SpecifySalesman3
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value = udtAccountRefSalemanDetail.SalesmanName3

                End If

                ' A finished row moves the caret to the first cell of the next row, when there is one.
                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.Rows.Count Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
                RecalculateGrid()
                ' After the move, CurrentRow is the next row. Focus goes to the save button only
                ' when the last scan found no visible column, the on-account label is hidden and
                ' that row has no reference yet. When there is no next row, CurrentRow is still
                ' the finished row, whose reference is not empty, so focus stays.
                If lastVisible_Colindex = intNextToColum + 1 And lblOnAccount.Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                    GridLast_Colindex = False
                    cmdSave.Focus()
                End If
            End If
            Exit Sub
        End If

        ' Reached only after an add or modify branch that didn't exit, since every other path
        ' exits above. On the salesman column it writes the salesman list's text into the cell;
        ' otherwise it writes ListMaster's current text into the cell and then selects the
        ' group column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleMan1 Then
            KpGridW1.Grid.CurrentCell.Value = ListMasterSaleman.ListBox1.Text
            KpGridW1.Focus()
            ListMasterSaleman.TextBox1.Text = ""
            ListMasterSaleman.ListBox1.Items.Clear()
            ListMasterSaleman.Visible = False
            Exit Sub
        End If
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Group)
        KpGridW1.Focus()
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value) > 0 Then
        End If
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        ListMaster.Visible = False
    End Sub

    Private Sub ListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMaster.Load

    End Sub

    Private Sub txtDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.Load

    End Sub

    ''' <summary>
    ''' Commits the date editor on Enter. The text is stored exactly as typed; this handler does no
    ''' date parsing.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim intNextToColum As Integer
        Dim intCol As Integer
        intCol = KpGridW1.Grid.CurrentCell.ColumnIndex
        For intNextToColum = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intNextToColum).Visible = True Then
                intCol = intNextToColum
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            txtDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()

            ' Same move rule as the reference editor, followed by a recalculation.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> intCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or intCol > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intNextToColum)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = intCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            RecalculateGrid()
        End If
    End Sub

    Private Sub txtNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    ''' <summary>
    ''' Sets the current column's width to the number typed in TextBox3. Val turns non-numeric text
    ''' into 0.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        KpGridW1.Grid.Columns(KpGridW1.Grid.CurrentCell.ColumnIndex).Width = Val(TextBox3.Text)
    End Sub

    Private Sub ListMasterSaleman_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMasterSaleman.Load

    End Sub

    ''' <summary>
    ''' Salesman lookup list: it mirrors the group list handler, but add and modify are gated by the
    ''' Salesman_Add and Salesman_Modify permissions, and a different master number is passed to
    ''' MasterName2Code.
    ''' </summary>
    Private Sub ListMasterSaleman_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMasterSaleman.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Reference SaleMan Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMasterSaleman.ListBox1.Items.Clear()
            ListMasterSaleman.ListBox1.Items.Add(Master_F3)
            ListMasterSaleman.ListBox1.SelectedIndex = 0
            ListMasterSaleman.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Reference SaleMan Master - Modify"
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(ListMasterSaleman.TextBox1.Text, 19, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListMasterSaleman.ListBox1.Items.Clear()
            ListMasterSaleman.ListBox1.Items.Add(Master_AltM)
            ListMasterSaleman.ListBox1.SelectedIndex = 0
            ListMasterSaleman.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        ' Enter, or a successful add or modify, writes the list's selected text into the current
        ' cell, then empties and hides the list.
        ListMasterSaleman.TextBox1.Text = ListMasterSaleman.ListBox1.Text
        KpGridW1.Grid.CurrentCell.Value = ListMasterSaleman.TextBox1.Text
        KpGridW1.Focus()
        ListMasterSaleman.TextBox1.Text = ""
        ListMasterSaleman.ListBox1.Items.Clear()
        ListMasterSaleman.Visible = False
        KpGridW1.Focus()
        Application.DoEvents()
    End Sub

    Private Sub txtNarration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration.Load

    End Sub

    ''' <summary>
    ''' Commits the narration editor on Enter, with the same silent error handling as the number
    ''' editor. RecalculateGrid is not called, since narration is not among the columns passed to
    ''' it.
    ''' </summary>
    Private Sub txtNarration_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.Text_KeyDown
        Dim intNextToColum As Integer
        Dim intCol As Integer
        On Error GoTo err_Renamed
maxtake:
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            intCol = KpGridW1.Grid.CurrentCell.ColumnIndex
            For intNextToColum = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intNextToColum).Visible = True Then
                    intCol = intNextToColum
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtNarration.TextBox1.Text
            txtNarration.Visible = False
            KpGridW1.Focus()
            txtNarration.TextBox1.Text = ""
            Application.DoEvents()

            ' Same move rule as the other editors. When no visible column follows, the empty
            ' branch leaves the caret in place.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> intCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or intCol > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(intCol)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = intCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
        Exit Sub

err_Renamed:

    End Sub

    ''' <summary>
    ''' Losing focus hides the narration editor without writing its text into the grid.
    ''' </summary>
    Private Sub txtNarration_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration.Text_LostFocus
        txtNarration.Visible = False
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub

    ''' <summary>
    ''' Makes every column visible and sets any column narrower than 300 to a width of 100. For
    ''' example, widths of 40 and 120 both become 100, while 350 is kept.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For intX As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(intX).Visible = True
            If KpGridW1.Grid.Columns(intX).Width < 300 Then
                KpGridW1.Grid.Columns(intX).Width = 100
            End If
        Next
    End Sub

    ' Allocated total and the part of the account amount left on account.
    Private Sub RecalculateGrid()
        ' Passes the grid, the indexes of the amount and debit/credit columns, the account total
        ' and its nature, and three labels to BillRefRecalculate, then stores its result in
        ' OnAccountAmount.
        OnAccountAmount = BillRefRecalculate(KpGridW1.Grid, GrdTag_Amount, GrdTag_DC, AccountAmount, AccountDC_Nataure, lblCrDr_Amt, lblCrDr_Nature, lblOnAccount)
    End Sub
End Class
