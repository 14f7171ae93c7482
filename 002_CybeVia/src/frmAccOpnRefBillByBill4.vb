''' <summary>
''' Edits the bill-by-bill opening references of one account in one currency on a 21-column grid,
''' using small editors that are laid over the current cell. Load copies the references from
''' udtRefresh.udtRefreshMasterOpn into the rows, showing amounts unsigned beside a D/C letter.
''' cmdSave_Click writes the rows back to that same field with signed amounts, sets
''' CompInfo.YesNoClick to 1 and closes. Key presses on the grid open the editor for the current
''' column (text, number, date, D/C list or master list), and each editor's Enter handler stores the
''' value and moves to the next visible column; amount, D/C, reference and date entries also call
''' RecalculateGrid, which keeps OnAccountAmount and the summary labels current. The global fields
''' Master_F3 and Master_AltM carry names back from the master add and modify dialogs.
''' </summary>
Public Class frmAccOpnRefBillByBill4
    ''' <summary>
    ''' Account code copied into every saved reference; when it is 0, the number editor also fills
    ''' an empty original amount with the value typed in another amount column.
    ''' </summary>
    Public MasterCode As Long
    Public Master_F3New As Boolean

    Public MultiCurrINAccount As Boolean
    Public MultiCurrINAmount As Double
    ''' <summary>
    ''' Currency name shown in the title and turned into a code with C_MS.MasterName2Code(…, 7, 0),
    ''' which becomes each saved reference's currency code.
    ''' </summary>
    Public MultiCurrSymbol As String
    ''' <summary>
    ''' Combined with the bill-by-bill salesman setting it decides whether the three salesman
    ''' columns show, and it is one of the conditions for the salesman popup at the end of a row.
    ''' </summary>
    Public MasterAccountSaleman As Boolean
    Public AccountName As String
    ''' <summary>
    ''' Opening amount of the account in this currency; RecalculateGrid passes it with
    ''' AccountDC_Nataure to BillRefRecalculate as the total the rows are measured against.
    ''' </summary>
    Public AccountAmount As Double
    Public LimitSaleDays As Integer
    Public LimitPurDays As Integer
    ''' <summary>
    ''' Fallback date: Load sets it to the books-from date when it is unset, and rows with no date,
    ''' or a date that fails to parse, receive it on load and on save.
    ''' </summary>
    Public CrOpDate As Date
    ''' <summary>
    ''' Holds the latest result of BillRefRecalculate; cmdSave_Click quotes it in the
    ''' not-fully-allocated message.
    ''' </summary>
    Public OnAccountAmount As Double
    ''' <summary>
    ''' Nature letter of the account amount; the save message appends "r" to it, so "D" is shown as
    ''' "Dr" and "C" as "Cr".
    ''' </summary>
    Public AccountDC_Nataure As String

    Public tmpAccountAmt As Double
    Public CurrencyGridID As Integer
    ''' <summary>
    ''' Rate used when a row has none of its own: typed amounts are multiplied by it into Amount
    ''' (Rs.), and a zero rate is replaced by it on load and on save. For example, 250 at a rate of
    ''' 1.5 gives 375 with two decimals.
    ''' </summary>
    Public CurrConverRate As Double
    Public AccountAmountRS As Double

    Dim Acc As MasterStuctures.udtMasterAcc
    '----------Defualt Declaration----------
    Dim lastVisible_Colindex As Integer
    Dim GridLast_Colindex As Boolean
    ''' <summary>
    ''' Column indices 0 to 20, in the same order as the header names set in Load. Some code below
    ''' uses the literal numbers 0, 3, 4 and 5 for the Ref, Orig. Amount, D/C and Due Date columns,
    ''' so moving a column means changing both the field and those literals.
    ''' </summary>
    Dim GrdTag_Ref As Integer = 0
    Dim GrdTag_Dated As Integer = 1
    Dim GrdTag_Amount As Integer = 2
    Dim GrdTag_OrigAmt As Integer = 3
    Dim GrdTag_DC As Integer = 4
    Dim GrdTag_DueDate As Integer = 5
    Dim GrdTag_MultiCurr As Integer = 6
    Dim GrdTag_MultiCurrAmt As Integer = 7
    Dim GrdTag_Group As Integer = 8
    Dim GrdTag_Narration As Integer = 9
    Dim GrdTag_SaleMan1 As Integer = 10
    Dim GrdTag_SaleMan2 As Integer = 11
    Dim GrdTag_SaleMan3 As Integer = 12
    ''' <summary>
    ''' Hidden flag columns holding each row's SpecifySalesman values; they travel with the row to
    ''' the salesman popup and into the saved SaleManEnable fields.
    ''' </summary>
    Dim GrdTag_SaleManEnable1 As Integer = 13
    Dim GrdTag_SaleManEnable2 As Integer = 14
    Dim GrdTag_SaleManEnable3 As Integer = 15
    Dim GrdTag_ConvRate As Integer = 16
    Dim GrdTag_AmountRS As Integer = 17
    ''' <summary>
    ''' The hidden due-date and bill-date columns hold Roman-date conversions; GrdTag_NepaliDate
    ''' holds the Nepali string of the bill date and is the only one of the three that can be shown.
    ''' </summary>
    Dim GrdTag_NepaliDueDate As Integer = 18
    Dim GrdTag_NepaliDated As Integer = 19
    Dim GrdTag_NepaliDate As Integer = 20

    ''' <summary>
    ''' Total number of columns. Load sets Grid.ColumnCount from it and names that many columns from
    ''' its header array, so it must stay one more than the highest GrdTag index.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 21

    Public Sub New()
        InitializeComponent()
        ' Load and the save button are wired here rather than by Handles clauses; without these
        ' two lines the grid is never filled and the button does nothing.
        AddHandler Load, AddressOf frmAccOpnRefBillByBill4_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        ' Closes without touching udtRefresh or CompInfo.YesNoClick, so nothing edited here is
        ' handed back.
        Me.Close()
    End Sub

    Private Sub frmAccOpnRefBillByBill4_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes without saving, in the same way as Label4; Alt+S and F2 run cmdSave_Click,
        ' so they go through the same checks as the button.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2) Then cmdSave_Click(sender, e)
    End Sub

    Private Sub KpGridw1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    Private Sub KpGridw1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' The focused cell is highlighted in silver and reverts to white when focus leaves. Both
        ' master lists are hidden so that a list opened for another cell does not stay over the
        ' grid.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ListMaster.Visible = False

        ListMasterCurr.Visible = False

        Application.DoEvents()
    End Sub

    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListMaster.Text_KeyDown
        ' F3 or Alt+C creates a group through the shared frmF3DefaultMaster dialog. The new name
        ' comes back in the global Master_F3, which is cleared first, so an empty value afterwards
        ' means the dialog added nothing.
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 115
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The new name becomes the only list entry and is selected. This branch has no Exit
            ' Sub, so it runs on into Levattendt, which copies the selected entry into the grid
            ' cell.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            ' Alt+M or Ctrl+M edits the group named in the list's text box. The name is turned
            ' into a code with 115, the same code the save step uses for group names, and the
            ' edited name comes back in Master_AltM.
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 115, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_AltM = "" Then Exit Sub

            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter accepts the highlighted list entry; every other key returns here and is left
            ' to the list control's own handling.
            GoTo Levattendt
        Else
            Exit Sub
        End If

Levattendt:     ' Master Grid Cell Filling With Return
        ' ListBox1.Text is the selected entry, so the cell receives the chosen group name. The
        ' list is then emptied and hidden so that the next opening starts blank.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        KpGridW1.Focus()
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        ListMaster.Visible = False

        KpGridW1.Focus()

        Application.DoEvents()

        Exit Sub
    End Sub

    Private Sub lblTitle_MouseDown(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseDown

        ' The title label acts as a drag handle, keeping the offset between the cursor and the
        ' form's corner while the button is down. For example, with the cursor at (500, 300) and
        ' the form at (400, 250) the offset is (100, 50), so a move to (520, 310) puts the form at
        ' (420, 260).
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    ''' <summary>
    ''' Drag state shared by the three title-label mouse handlers; drag is true only between
    ''' MouseDown and MouseUp.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub lblTitle_MouseUp(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    Private Sub ListMasterCurr_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListMasterCurr.Text_KeyDown

        ' Enter writes the selected currency entry into the current cell, then empties and hides
        ' the list. Other keys are left to the list itself.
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


    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtNumber.Text_KeyDown

        Dim tmpColIndex As Integer
        Dim ErrLocation As Integer 'ErrHandler
        Dim v As Integer
        ErrLocation = 3 'ErrHandler

        ' Any runtime error below jumps to ErrPart, which simply ends the sub. Cell values written
        ' before the error stay in place, and the editor stays visible if the error comes before
        ' it is hidden.
        On Error GoTo ErrPart

        ' Escape returns without writing anything to the grid.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        ErrLocation = 4 'ErrHandler

        ErrLocation = 5 'ErrHandler

        ErrLocation = 14 'ErrHandler
        If e.KeyCode = Keys.Enter Then
            tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

            ErrLocation = 7
            ' Finds the first visible column to the right of the current one. If there is one, v
            ' and tmpColIndex both hold it. If there is none, v ends at ColumnCount and
            ' tmpColIndex keeps the current column, which the navigation below reads as staying in
            ' this cell.
            For v = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1 'i is the start index
                ErrLocation = 8
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v).Visible = True Then
                    ErrLocation = 9
                    tmpColIndex = v
                    ErrLocation = 10
                    Exit For
                End If
                ErrLocation = 13
            Next v

            ErrLocation = 15
            ' Val returns 0 for empty or non-numeric text, so such input is stored as 0.00 instead
            ' of being left blank.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"

            ErrLocation = 17
            ' Stores the typed amount, formatted to two decimals, in the column being edited,
            ' which is either Amount or Orig. Amount.
            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ' For an account whose code is 0, an empty original amount takes the value typed in
            ' another column.
            If MasterCode = 0 And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_OrigAmt And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value) = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ' Editing either amount column overwrites the original amount, so a new Amount
            ' replaces any Orig. Amount entered earlier on that row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_OrigAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            ' Unless the original amount is being edited, Amount (Rs.) becomes the typed amount
            ' times CurrConverRate; for example, 250 at 1.5 stores 375 with two decimals. The
            ' row's own Conv. Rate cell is not read here.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_OrigAmt Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AmountRS).Value = KPCurrencyFormat(txtNumber.TextBox1.Text * CurrConverRate, 2)

            ' The editor is hidden and its text cleared before the cursor moves, so the next
            ' opening starts empty.
            txtNumber.Visible = False
            KpGridW1.Focus()

            txtNumber.TextBox1.Text = ""

            Application.DoEvents()
            ' When a visible column follows, the first branch moves to column v. When none
            ' follows, the current column equals tmpColIndex, and the middle branch leaves the
            ' cursor where it is.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            ' Recalculates after the move so that the allocated total and the on-account label
            ' reflect the new amount.
            RecalculateGrid()

        End If
        Exit Sub

ErrPart:
    End Sub

    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        ' Leaving the number editor only hides it. The grid cell changes only through the Enter
        ' handler, so an amount that is typed but not confirmed with Enter is not stored.
        If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
        txtNumber.Visible = False
    End Sub
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9) and Escape (27) never open an editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 27 Then Exit Sub

        ' Typing in the group column opens ListMaster over the cell. Its position is the cell's
        ' display rectangle offset by the grid's position on the form, and the typed character
        ' becomes its starting text.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then 'Reference Group
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1

            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True

            ListMaster.Focus()
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1

            ' A space followed by a backspace leaves the typed character as the text while passing
            ' two real key presses to the list control.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If

        ' The D/C column opens txtDC with the typed character. Unlike the master lists, no extra
        ' keys are sent.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC Then
            txtDC.TextBox1.Text = ""
            txtDC.TextBox1.SelectionStart = 1

            txtDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDC.Visible = True

            txtDC.Focus()
            txtDC.TextBox1.Text = e.KeyChar
            txtDC.TextBox1.SelectionStart = 1
        End If

        ' Only the first salesman column gets a list editor from typing; Salesman 2 and 3 are
        ' filled through the salesman popup or from defaults.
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

        ' The currency column opens ListMasterCurr in the same way as the group list.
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

        ' This chain covers the reference, narration, both amount columns and both date columns.
        ' Any other column ends the sub here, after the separate checks above may already have
        ' opened a list.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then 'Bill By Bill Reference
            ' References are entered in proper case and limited to 25 characters; narration uses
            ' the same settings below.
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

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then 'Narration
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


        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_OrigAmt Then 'Amount
            ' Amount and Orig. Amount share the number editor; its Enter handler decides which
            ' other cells the value also reaches.
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True

            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Dated Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DueDate Then 'Due Date
            ' Bill date and due date share txtDateNepali, and its Enter handler decides which cell
            ' receives the text. The cell value loaded here is replaced by the typed character a
            ' few lines further down.
            txtDateNepali.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
            txtDateNepali.TextBox1.SelectionStart = 1

            txtDateNepali.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDateNepali.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDateNepali.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDateNepali.Visible = True

            txtDateNepali.Focus()
            txtDateNepali.TextBox1.Text = e.KeyChar
            txtDateNepali.TextBox1.SelectionStart = 1

        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtReference_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReference.Text_KeyDown
        Dim tmpColIndex As Integer
        Dim v As Integer
        ' This runs on every key in the reference editor. The next visible column is found first,
        ' in the same way as in the number editor, but only Enter acts on it.
        tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        For v = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1 'i is the start index
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v).Visible = True Then
                tmpColIndex = v
                Exit For
            End If
        Next v

        If e.KeyCode = Keys.Enter Then
            ' The first time a row's reference is confirmed, its salesman flag cell is still
            ' empty, so the account's default salesmen in udtAccountSalemanDetail are copied into
            ' all six salesman cells. Later edits keep whatever the row already holds.
            If Convert.ToString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value) = "" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value = udtAccountSalemanDetail.SpecifySalesman1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value = udtAccountSalemanDetail.SalesmanName1

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable2).Value = udtAccountSalemanDetail.SpecifySalesman2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value = udtAccountSalemanDetail.SalesmanName2

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable3).Value = udtAccountSalemanDetail.SpecifySalesman3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value = udtAccountSalemanDetail.SalesmanName3
            End If

            ' Reselects the same cell before the reference text is written into it.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text

            ' Gives txtDateNepali.TextDateBefore the books-from date, using its Roman form when
            ' the company date type is Nepali. The first assignment is always replaced by one of
            ' the two branches that follow.
            txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom

            If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then
                txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom_Roman
            Else
                txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom
            End If


            RecalculateGrid()

            ' Nepali companies keep three converted copies: NepaliDate from the bill date, plus
            ' Roman forms of the bill date and the due date. Each conversion is skipped while its
            ' source cell is empty.
            If CompanyInfoIxdatix.NepaliCompany = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value <> Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDate).Value = GlobalConstant.SetDateString_2_NepaliDateString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value)
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value <> Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDated).Value = GlobalConstant.SetDateString_2_RomanDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value)
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value <> Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDueDate).Value = GlobalConstant.SetDateString_2_RomanDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value)
                End If
            End If


            txtReference.Visible = False
            KpGridW1.Focus()

            txtReference.TextBox1.Text = ""

            Application.DoEvents()
            ' Same navigation as in the number editor: move to the next visible column v, or stay
            ' put when there is none.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub KpGridW1_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim tmpColIndex As Integer
        Dim SaleManSelecte As Boolean

        If e.KeyCode = Keys.F9 Then
            ' F9 recalculates the totals without moving the cursor.
            RecalculateGrid()
        End If

        If e.KeyCode = Keys.Enter Then
            ' Enter on any column of a row with no reference number is refused. A message is
            ' shown, CompInfo.EnterKey_NotValid and e.Handled are set, and the cursor returns to
            ' the Ref column.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = Nothing Then
                CompInfo.GridValueValid = False
                CompInfo.YesNoClick = 0 '1 for yes '2 for no
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Bill by bill reference can't be blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Grid.Focus()
                txtReference.Visible = False
                e.Handled = True
                CompInfo.EnterKey_NotValid = True
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref)
                KpGridW1.Focus()

                Exit Sub

            End If


        End If

        ' F3 on the group column runs the same add-group dialog as the list handler. Afterwards,
        ' Levattendt writes the new name into the cell and reselects the group cell.
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = 115
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            GoTo Levattendt
        ElseIf ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then ' Modify Master GROUP
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 115, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_AltM = "" Then Exit Sub

            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
            GoTo Levattendt

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DC And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DC).Value) = 0 Then
            txtDC.TextBox1.Text = ""
            txtDC.TextBox1.SelectionStart = 1
            txtDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDC.Visible = True

            txtDC.Focus()
            txtDC.TextBox1.Text = ""
            txtDC.TextBox1.SelectionStart = 1
            Exit Sub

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
        ElseIf (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleMan1 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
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
            KpGridW1.Grid.CurrentCell.Value = ListMasterSaleman.TextBox1.Text
            ListMasterSaleman.TextBox1.Text = ""
            ListMasterSaleman.ListBox1.Items.Clear()
            KpGridW1.Focus()
            Exit Sub
        ElseIf ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleMan1 Then
            ' Modifying a salesman needs the Salesman_Modify right. The cell's name is turned into
            ' a code with 19, and the edited name from Master_AltM replaces the cell value.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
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
            KpGridW1.Grid.CurrentCell.Value = ListMasterSaleman.TextBox1.Text
            ListMasterSaleman.TextBox1.Text = ""
            ListMasterSaleman.ListBox1.Items.Clear()
            KpGridW1.Focus()
            Exit Sub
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

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex + 1 <> KpGridW1.Grid.ColumnCount Then
            ' Finds the column Enter moves to. The loop runs one step past the last index, so
            ' reaching ColumnCount means no visible column follows: tmpColIndex falls back to the
            ' current column, and lastVisible_Colindex is set to the current column plus one as an
            ' end-of-row marker. For example, on column 17 with columns 18 to 20 hidden,
            ' tmpColIndex stays 17 and lastVisible_Colindex becomes 18.
            For tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount 'i is the start index
                If tmpColIndex = KpGridW1.Grid.ColumnCount Then
                    tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
                    lastVisible_Colindex = tmpColIndex + 1
                    Exit For
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex).Visible = True Then
                    Exit For
                End If
            Next tmpColIndex
        Else
            ' On the last column index, tmpColIndex is the current column and lastVisible_Colindex
            ' keeps its earlier value.
            tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then
            ' On the Ref column, the entered number is compared with every row above it. A match
            ' shows "Duplicate Ref No." and returns before the cursor moves, so Enter keeps the
            ' cursor on that row until the number differs. Rows below are not compared.
            For t As Integer = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = KpGridW1.Grid.Rows(t).Cells(GrdTag_Ref).Value Then
                    CompInfo.YesNoClick = 0 '1 for yes '2 for no
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Ref No."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
            Next t
        End If


        ' Leaving Amount while Orig. Amount is empty copies the amount text across unchanged.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value) = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value
        Else
            ' Columns 3, 4 and 5 (Orig. Amount, D/C and Due Date) skip the Nepali date refresh;
            ' every other column refreshes the three converted date cells first.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 5 Then
                GoTo LastLevel
            End If

            If CompanyInfoIxdatix.NepaliCompany = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value <> Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDueDate).Value = GlobalConstant.SetDateString_2_RomanDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value)
                End If

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value <> Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDated).Value = GlobalConstant.SetDateString_2_RomanDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value)
                End If

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value <> Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDate).Value = GlobalConstant.SetDateString_2_NepaliDateString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value)
                End If
            End If
        End If

LastLevel:
        ' When the target column differs from the current one, the cursor moves there and the
        ' totals are refreshed. The Else branch handles Enter on a row with no visible column left
        ' to its right.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 36 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)

            RecalculateGrid()

        Else
            ' SaleManSelecte becomes true when any of the first NumberOfSaleman commission
            ' settings is "Voucher Level". For example, with two salesmen and only CommissionApp2
            ' at Voucher Level it is true, and CommissionApp3 is not looked at.
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 1 And GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 = "Voucher Level" Then
                SaleManSelecte = True
            End If
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 2 And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 = "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 = "Voucher Level") Then
                SaleManSelecte = True
            End If
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 3 And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 = "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 = "Voucher Level" Or GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp3 = "Voucher Level") Then
                SaleManSelecte = True
            End If


            ' The salesman popup opens only when SalesManBroker is on, MasterAccountSaleman is
            ' set, and either all commission masters are shown or SaleManSelecte is true. The
            ' row's six salesman cells go out through the shared udtAccountRefSalemanDetail, and
            ' the popup's values are copied back after it closes.
            If GlobalConstant.ConfAcctVij.SalesManBroker = True And MasterAccountSaleman = True And (GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.AllCommissionMasterShow = True Or SaleManSelecte = True) Then
                udtAccountRefSalemanDetail.SpecifySalesman1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value
                udtAccountRefSalemanDetail.SalesmanName1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value

                udtAccountRefSalemanDetail.SpecifySalesman2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable2).Value
                udtAccountRefSalemanDetail.SalesmanName2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value

                udtAccountRefSalemanDetail.SpecifySalesman3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable3).Value
                udtAccountRefSalemanDetail.SalesmanName3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value

                'Call Show As Popup Transaction Saleman Details

                frmAccountRefSaleman.ShowDialog(Me)
                frmAccountRefSaleman.Dispose()

                'Roll Back Show As Popup Transaction Saleman Details Attribute to Grid

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value = udtAccountRefSalemanDetail.SpecifySalesman1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value = udtAccountRefSalemanDetail.SalesmanName1

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable2).Value = udtAccountRefSalemanDetail.SpecifySalesman2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value = udtAccountRefSalemanDetail.SalesmanName2

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable3).Value = udtAccountRefSalemanDetail.SpecifySalesman3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value = udtAccountRefSalemanDetail.SalesmanName3
            End If


            ' The cursor then goes to column 0 of the next row, and the totals are refreshed.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

            RecalculateGrid()


            ' Focus jumps to Save only when this Enter ended a row (lastVisible_Colindex equals
            ' tmpColIndex + 1), nothing is left on account, and the new row has no reference.
            If (lastVisible_Colindex = tmpColIndex + 1 And lblOnAccount.Visible = False) And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                GridLast_Colindex = False
                cmdSave.Focus()
            End If
        End If
        Exit Sub

Levattendt:     ' Master Grid Cell Filling With Return
        ' Reached only through the GoTo statements above: the list's selected group name is
        ' written into the cell, the group cell is reselected, and the list is emptied and hidden.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Group)
        KpGridW1.Focus()
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        ListMaster.Visible = False
    End Sub

    Private Sub txtDate_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateNepali.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Clears the flag that the blank-reference check sets, before the date is stored.
            CompInfo.EnterKey_NotValid = False
            e.SuppressKeyPress = False
            txtDateNepali.Visible = False

            KpGridW1.Focus()
            Application.DoEvents()
            ' The date text goes to Due Date when that column is current. When the grid is already
            ' on column 0, it goes to the Due Date of the row above. In every other case it goes
            ' to Date.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DueDate Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate)
                KpGridW1.Grid.CurrentCell.Value = txtDateNepali.TextBox1.Text

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_DueDate)
                KpGridW1.Grid.CurrentCell.Value = txtDateNepali.TextBox1.Text

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated)
                KpGridW1.Grid.CurrentCell.Value = txtDateNepali.TextBox1.Text
            End If

            KpGridW1.Focus()
            ' Refreshes the same three converted date cells as the reference editor, each skipped
            ' while its source is empty.
            If CompanyInfoIxdatix.NepaliCompany = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value <> Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDate).Value = GlobalConstant.SetDateString_2_NepaliDateString(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value)
                End If

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value <> Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDated).Value = GlobalConstant.SetDateString_2_RomanDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value)
                End If

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value <> Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NepaliDueDate).Value = GlobalConstant.SetDateString_2_RomanDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value)
                End If
            End If

            txtDateNepali.Visible = False

            KpGridW1.Focus()
            Application.DoEvents()
            Dim tmpColIndex As Integer
            Dim v As Integer
            tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Same next-visible-column search and navigation as the other editors, followed by a
            ' recalculation.
            For v = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1 'i is the start index
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v).Visible = True Then
                    tmpColIndex = v
                    Exit For
                End If
            Next v
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

                KpGridW1.Focus()
            End If
            RecalculateGrid()
        End If


    End Sub

    Private Sub ListMasterSaleman_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListMasterSaleman.Text_KeyDown
        ' Works like the group list handler, but adding or modifying a salesman first checks the
        ' user's rights, and the code-19 lookup uses the list's text. F3 and Alt+M also fall
        ' through into Levattendt.
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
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
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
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
        ElseIf e.KeyCode = Keys.Enter Then
            GoTo Levattendt
        Else
            Exit Sub
        End If

Levattendt:     ' Master Grid Cell Filling With Return
        ' The selected salesman name is written into the cell, and the list is then emptied and
        ' hidden.
        ListMasterSaleman.TextBox1.Text = ListMasterSaleman.ListBox1.Text
        KpGridW1.Grid.CurrentCell.Value = ListMasterSaleman.TextBox1.Text
        KpGridW1.Focus()
        ListMasterSaleman.TextBox1.Text = ""
        ListMasterSaleman.ListBox1.Items.Clear()
        ListMasterSaleman.Visible = False

        KpGridW1.Focus()

        Application.DoEvents()

    End Sub

    Private Sub txtNarration_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtNarration.Text_KeyDown

        Dim tmpColIndex As Integer
        Dim ErrLocation As Integer 'ErrHandler
        Dim v As Integer
        ErrLocation = 3 'ErrHandler

        ' Any error jumps to ErrPart and ends the sub silently, as in the number editor.
        On Error GoTo ErrPart

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        ErrLocation = 4 'ErrHandler

        ErrLocation = 5 'ErrHandler

        ErrLocation = 14 'ErrHandler
        ' Works like the number editor, but the narration is stored exactly as typed and no
        ' recalculation follows, because narration does not affect the totals.
        If e.KeyCode = Keys.Enter Then
            tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

            ErrLocation = 7
            For v = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1 'i is the start index
                ErrLocation = 8
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v).Visible = True Then
                    ErrLocation = 9
                    tmpColIndex = v
                    ErrLocation = 10
                    Exit For
                End If
                ErrLocation = 13
            Next v

            ErrLocation = 15
            ErrLocation = 17

            KpGridW1.Grid.CurrentCell.Value = txtNarration.TextBox1.Text

            txtNarration.Visible = False
            KpGridW1.Focus()

            txtNarration.TextBox1.Text = ""

            Application.DoEvents()

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()

            End If


        End If
        Exit Sub

ErrPart:
    End Sub


    Private Sub txtNarration_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration.Text_LostFocus

        ' Leaving the narration editor only hides it; text not confirmed with Enter never reaches
        ' the grid.
        txtNarration.Visible = False

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Shows every column, including the hidden flag and Roman-date columns, and sets each
        ' column narrower than 300 to a width of 100. For example, widths of 60 and 250 both
        ' become 100, while 320 stays unchanged.
        For k As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(k).Visible = True
            If KpGridW1.Grid.Columns(k).Width < 300 Then
                KpGridW1.Grid.Columns(k).Width = 100
            End If
        Next k

    End Sub

    Private Sub txtDC_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDC.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter writes the selected list entry ("D" or "C") into the cell and recalculates,
            ' since the D/C letter decides the sign of each row in the totals.
            txtDC.TextBox1.Text = txtDC.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = txtDC.TextBox1.Text

            KpGridW1.Focus()

            txtDC.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()

            RecalculateGrid()

        End If
    End Sub
    ' Allocated total and the part of the account amount left on account.
    Private Sub RecalculateGrid()
        ' Passes the amount and D/C column indices, the account amount and nature, and the three
        ' summary labels; the value returned becomes OnAccountAmount, which the save message
        ' reports.
        OnAccountAmount = BillRefRecalculate(KpGridW1.Grid, GrdTag_Amount, GrdTag_DC, AccountAmount, AccountDC_Nataure, lblCrDr_Amt, lblCrDr_Nature, lblOnAccount)
    End Sub

    ' Sets up the reference grid of one currency's opening balance (its columns by the bill-by-bill settings) and
    ' fills it from udtRefresh.udtRefreshMasterOpn, the references frmMultiCurrency hands over.
    Private Sub frmAccOpnRefBillByBill4_Load(ByVal sender As Object, ByVal e As EventArgs)
        ' BBB is the bill-by-bill configuration, which decides below whether the group, narration
        ' and salesman columns are shown.
        Dim BBB = GlobalConstant.ConfAcctVij.udtAccountBillByBillConfigDet
        ' Nepali decides whether the Nepali Date column is shown and whether each loaded row gets
        ' its Nepali date string.
        Dim Nepali As Boolean = (NewGlobalConstant.CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate)
        If CrOpDate = Nothing Then CrOpDate = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        ' Columns are created from tmpGrdIndex and named from Names, which therefore needs exactly
        ' 21 entries. The three empty headers belong to the hidden salesman flag columns.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        Dim Names() As String = {"Ref. No.", "Date", "Amount", "Orig. Amount", "D/C", "Due Date", "Currency", "Currency Amt.", "Ref. Group", "Narration", "Salesman 1", "Salesman 2", "Salesman 3", "", "", "", "Conv. Rate", "Amount (Rs.)", "Due Date", "Date", "Nepali Date"}
        For k As Integer = 0 To tmpGrdIndex - 1
            KpGridW1.Grid.Columns(k).Name = Names(k)
            ' Sorting is off for every column, so rows stay in entry order; the save loop and the
            ' duplicate check both rely on that order.
            KpGridW1.Grid.Columns(k).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' Currency, currency amount, salesman flags and the two Roman-date columns are always
        ' hidden, although they still hold values.
        For Each k As Integer In New Integer() {GrdTag_MultiCurr, GrdTag_MultiCurrAmt, GrdTag_SaleManEnable1, GrdTag_SaleManEnable2, GrdTag_SaleManEnable3, GrdTag_NepaliDueDate, GrdTag_NepaliDated}
            KpGridW1.Grid.Columns(k).Visible = False
        Next
        KpGridW1.Grid.Columns(GrdTag_NepaliDate).Visible = Nepali
        ' Group and narration follow the bill-by-bill settings. The save step requires a group
        ' only while this column is visible.
        KpGridW1.Grid.Columns(GrdTag_Group).Visible = BBB.EnableGrpRef
        KpGridW1.Grid.Columns(GrdTag_Narration).Visible = BBB.EnableBillRefNarration
        For Each k As Integer In New Integer() {GrdTag_SaleMan1, GrdTag_SaleMan2, GrdTag_SaleMan3}
            ' The salesman columns need both the bill-by-bill salesman setting and
            ' MasterAccountSaleman.
            KpGridW1.Grid.Columns(k).Visible = BBB.EnableSaleMan And MasterAccountSaleman
        Next
        ' lastVisible_Colindex starts as the index of the rightmost visible column: 20 for a
        ' Nepali-dated company, because Nepali Date is then visible, and otherwise 17, the Amount
        ' (Rs.) column.
        For k As Integer = tmpGrdIndex - 1 To 0 Step -1
            If KpGridW1.Grid.Columns(k).Visible Then lastVisible_Colindex = k : Exit For
        Next
        ' The grid has a fixed 100 rows, and their headers are numbered from 1 to 100.
        KpGridW1.Grid.RowCount = 100
        For Each Row As DataGridViewRow In KpGridW1.Grid.Rows
            Row.HeaderCell.Value = String.Format("{0}", Row.Index + 1)
        Next
        txtDC.ListBox1.Items.Clear()
        ' The D/C list offers only "D" and "C". The save step treats any value other than "D" as
        ' credit.
        txtDC.ListBox1.Items.Add("D")
        txtDC.ListBox1.Items.Add("C")
        ' The title names the account and, in brackets, the currency symbol.
        lblTitle.Text = "Bill By Bill Reference : " & AccountName & " (" & MultiCurrSymbol & ")"

        Dim Refs() As InventryVoucherUDT.udtMasterOpn = udtRefresh.udtRefreshMasterOpn
        ' With no array there is nothing to load, and the grid starts blank.
        If Refs IsNot Nothing Then
            ' At most 100 references load; for example, 120 references fill the 100 rows. Loading
            ' stops at the first blank reference number, which is where the trailing empty element
            ' that cmdSave_Click leaves ends the loop.
            For i As Integer = 0 To Math.Min(Refs.Length, KpGridW1.Grid.RowCount) - 1
                If Len(Trim(Refs(i).RefNo)) = 0 Then Exit For
                With KpGridW1.Grid.Rows(i)
                    .Cells(GrdTag_Ref).Value = Refs(i).RefNo
                    ' A missing bill date shows CrOpDate; dates are shown as dd-MM-yyyy, which is
                    ' the same pattern the save step parses back.
                    .Cells(GrdTag_Dated).Value = Format(If(Refs(i).Dated = Nothing, CrOpDate, Refs(i).Dated), "dd-MM-yyyy")
                    ' Amounts are shown without sign, and the D/C cell carries the direction. For
                    ' example, a stored −500 with a credit nature shows as 500 and C, and saving
                    ' turns it back into −500.
                    .Cells(GrdTag_Amount).Value = KPCurrencyFormat(Math.Abs(Refs(i).Amount), 2)
                    .Cells(GrdTag_OrigAmt).Value = KPCurrencyFormat(Math.Abs(Refs(i).OrgnalBillAmt), 2)
                    ' The nature code becomes a D/C letter; the save step converts the letter back
                    ' with MasterDrCr2Code.
                    .Cells(GrdTag_DC).Value = GlobalConstant.MasterCode2DrCr(Refs(i).DC_Nature)
                    ' A missing due date leaves the cell empty, so the save step leaves DueDate
                    ' unset for that row.
                    .Cells(GrdTag_DueDate).Value = If(Refs(i).DueDate = Nothing, "", Format(Refs(i).DueDate, "dd-MM-yyyy"))
                    ' The group is stored as a code and shown by name; the save step converts the
                    ' name back with code 115.
                    .Cells(GrdTag_Group).Value = C_MS.MasterCode2Name(Refs(i).RefGrp)
                    .Cells(GrdTag_Narration).Value = Refs(i).Narration
                    .Cells(GrdTag_SaleMan1).Value = Refs(i).SaleMan1
                    .Cells(GrdTag_SaleMan2).Value = Refs(i).SaleMan2
                    .Cells(GrdTag_SaleMan3).Value = Refs(i).SaleMan3
                    .Cells(GrdTag_SaleManEnable1).Value = Refs(i).SaleManEnable1
                    .Cells(GrdTag_SaleManEnable2).Value = Refs(i).SaleManEnable2
                    .Cells(GrdTag_SaleManEnable3).Value = Refs(i).SaleManEnable3
                    ' A stored rate of 0 is replaced by the form's CurrConverRate.
                    .Cells(GrdTag_ConvRate).Value = If(Refs(i).CurrencyRate = 0, CurrConverRate, Refs(i).CurrencyRate)
                    .Cells(GrdTag_AmountRS).Value = KPCurrencyFormat(Math.Abs(Refs(i).DefaultAmtRS), 2)
                    ' The Nepali date string is built from the formatted bill-date text just
                    ' written above.
                    If Nepali Then .Cells(GrdTag_NepaliDate).Value = GlobalConstant.SetDateString_2_NepaliDateString(.Cells(GrdTag_Dated).Value)
                End With
            Next
        End If
        ' Totals and the on-account label are computed once from the loaded rows before any
        ' editing.
        RecalculateGrid()
        ' Editing starts at the Ref column of the first row.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_Ref)
    End Sub

    ' Hands the references back in udtRefresh.udtRefreshMasterOpn (rows up to the first without a reference number;
    ' credit amounts negative) with YesNoClick 1; an amount left on account is reported first and may be accepted.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The on-account label means part of the amount is unallocated. The message form is shown,
        ' and if CompInfo.YesNoClick is still 0 afterwards the save stops; any other value lets it
        ' continue.
        If lblOnAccount.Visible = True Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Bill By Bill Amount is Not Fully Allocated. : " & OnAccountAmount & " " & AccountDC_Nataure & "r and Allocated Amt. : " & lblCrDr_Amt.Text & " " & lblCrDr_Nature.Text & " Bill By Bill Ref. is not fully adjusted."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If CompInfo.YesNoClick = 0 Then Exit Sub
        End If
        ' Refs starts with one element, and each saved row grows it by one with ReDim Preserve, so
        ' the array always ends with one empty element. For example, two rows give three elements,
        ' the last one blank.
        Dim Refs(0) As InventryVoucherUDT.udtMasterOpn
        Dim n As Integer = 0
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            With KpGridW1.Grid.Rows(i)
                ' Saving stops at the first row with a blank reference, so rows below a gap are
                ' dropped.
                If Len(Trim(.Cells(GrdTag_Ref).Value & "")) = 0 Then Exit For
                ' A missing group is rejected only while the group column is visible; the message
                ' gives the 1-based row number, and nothing is handed back.
                If .Cells(GrdTag_Group).Value & "" = "" And KpGridW1.Grid.Columns(GrdTag_Group).Visible = True Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Invalid Ref Group Name Row No : " & (i + 1)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                ReDim Preserve Refs(n + 1)
                ' Any D/C value other than "D", including an empty one, is saved as credit.
                Dim Credit As Boolean = (.Cells(GrdTag_DC).Value & "") <> "D"
                ' Commas are removed before Val, because Val stops at the first comma: "1,250.00"
                ' would read as 1, but "1250.00" reads as 1250.
                Dim Amt As Double = Val(Replace(.Cells(GrdTag_Amount).Value & "", ",", ""))
                Refs(n).SrNo = n + 1
                Refs(n).MasterCode = MasterCode
                Refs(n).Method = "New Ref."
                Refs(n).RefNo = Trim(.Cells(GrdTag_Ref).Value & "")
                Dim D As Date
                ' An unparsable or empty bill date falls back to CrOpDate.
                Refs(n).Dated = If(Date.TryParseExact(.Cells(GrdTag_Dated).Value & "", "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.None, D), D, CrOpDate)
                ' The due date is set only when the text parses as dd-MM-yyyy; otherwise the field
                ' keeps its default.
                If Date.TryParseExact(.Cells(GrdTag_DueDate).Value & "", "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.None, D) Then Refs(n).DueDate = D
                Refs(n).DC_Nature = GlobalConstant.MasterDrCr2Code(If(Credit, "C", "D"))
                If Credit Then Refs(n).CreditAmt = Amt Else Refs(n).DebitAmt = Amt
                ' The signed amount is negative for credit: a C row of 500 saves CreditAmt 500 and
                ' Amount −500.
                Refs(n).Amount = If(Credit, -Amt, Amt)
                Refs(n).OrgnalBillAmt = Val(Replace(.Cells(GrdTag_OrigAmt).Value & "", ",", ""))
                ' Every row gets the currency code looked up from MultiCurrSymbol, so all rows of
                ' one save share one currency.
                Refs(n).CurrencyCode = C_MS.MasterName2Code(MultiCurrSymbol, 7, 0)
                Refs(n).MultiCur = Refs(n).CurrencyCode
                ' The currency amount equals the signed Amount, since the grid amounts are already
                ' in this currency.
                Refs(n).MiltiCurrAmt = Refs(n).Amount
                ' A zero or empty Conv. Rate cell falls back to CurrConverRate.
                Refs(n).CurrencyRate = If(Val(.Cells(GrdTag_ConvRate).Value & "") = 0, CurrConverRate, Val(.Cells(GrdTag_ConvRate).Value & ""))
                ' Amount (Rs.) takes the same sign as Amount: a credit row showing 375.00 saves
                ' −375.
                Refs(n).DefaultAmtRS = Val(Replace(.Cells(GrdTag_AmountRS).Value & "", ",", "")) * If(Credit, -1, 1)
                Refs(n).DefCurrencyAmt = Refs(n).DefaultAmtRS
                Refs(n).Narration = .Cells(GrdTag_Narration).Value & ""
                ' The group name is turned back into its code with 115, the same code used by the
                ' group dialogs.
                Refs(n).RefGrp = C_MS.MasterName2Code(.Cells(GrdTag_Group).Value & "", 115, 0)
                ' Val reads only a leading number from the salesman cell text.
                Refs(n).SaleMan1 = Val(.Cells(GrdTag_SaleMan1).Value & "")
                Refs(n).SaleMan2 = Val(.Cells(GrdTag_SaleMan2).Value & "")
                Refs(n).SaleMan3 = Val(.Cells(GrdTag_SaleMan3).Value & "")
                ' An empty flag cell counts as False before CBool is applied.
                Refs(n).SaleManEnable1 = CBool(If(.Cells(GrdTag_SaleManEnable1).Value, False))
                Refs(n).SaleManEnable2 = CBool(If(.Cells(GrdTag_SaleManEnable2).Value, False))
                Refs(n).SaleManEnable3 = CBool(If(.Cells(GrdTag_SaleManEnable3).Value, False))
                n += 1
            End With
        Next
        ' Replaces the shared reference array, and setting YesNoClick to 1 reports a completed
        ' save once the form has closed.
        udtRefresh.udtRefreshMasterOpn = Refs
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub
End Class
