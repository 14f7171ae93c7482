' Edits a grid of bill-by-bill opening references for one account, one reference per row, with
' columns addressed through the GrdTag_ indexes. Typing on a cell opens a floating editor or pick
' list laid over that cell. That editor's Enter handler writes the value back, moves the caret to
' the next visible column or to the first cell of the next row, and calls RecalculateGrid to
' refresh the totals labels and OnAccountAmount. Enter on the grid itself (RowColEnter) rejects a
' blank or repeated reference and, at the end of a row, can open the per-row salesman dialog.
' F3/Alt+C and Alt+M/Ctrl+M open master forms to add or modify a group or salesman, and the
' resulting name comes back through GlobalConstant.Master_F3 or Master_AltM.
Imports GALRAZO
Imports AxWBCXCLib
Public Class frmAccOpnRefBillByBill2
    Public Master_F3New As Boolean
    Public MultiCurrINAccount As Boolean
    Public MultiCurrINAmount As Double
    Public MultiCurrSymbol As String
    ''' <summary>
    ''' When this is True and ConfAcctVij.SalesManBroker is also set, finishing a row with Enter
    ''' opens frmAccountRefSaleman for that row's salesmen.
    ''' </summary>
    Public MasterAccountSaleman As Boolean
    Public AccountName As String
    ''' <summary>
    ''' AccountAmount and AccountDC_Nataure are passed to BillRefRecalculate together with the
    ''' grid's Amount and DC column indexes.
    ''' </summary>
    Public AccountAmount As Double
    Public LimitSaleDays As Integer
    Public LimitPurDays As Integer
    Public CrOpDate As Date
    ''' <summary>
    ''' Receives the result of every RecalculateGrid call.
    ''' </summary>
    Public OnAccountAmount As Double
    Public AccountDC_Nataure As String
    Public tmpAccountAmt As Double
    ''' <summary>
    ''' Set in RowColEnter to one past the current column when no visible column follows it, then
    ''' compared there to decide whether focus moves to cmdSave.
    ''' </summary>
    Dim lastVisible_Colindex As Integer
    Public CurrencyGridID As Integer
    ''' <summary>
    ''' Title-bar drag state: drag is set while the mouse is held on lblTitle, and mousex/mousey
    ''' hold the cursor's offset from the form's top-left corner.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Cleared in RowColEnter just before focus moves to cmdSave.
    ''' </summary>
    Dim GridLast_Colindex As Boolean

    ''' <summary>
    ''' Column indexes of KpGridW1.Grid, used in place of literal numbers when cells are read or
    ''' written, so they must match the grid's column order; GrdTag_Ref is the same column as the
    ''' literal 0 used for a row's first cell.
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
    ''' The SaleManEnable columns hold the flags paired with the three salesman name columns, and
    ''' they are always copied together with the names.
    ''' </summary>
    Dim GrdTag_SaleManEnable1 As Integer = 13
    Dim GrdTag_SaleManEnable2 As Integer = 14
    Dim GrdTag_SaleManEnable3 As Integer = 15
    Dim tmpGrdIndex As Integer = 16

    ''' <summary>
    ''' Runs the designer setup first so that the controls exist, then attaches the form's load
    ''' handler and the save button's click handler in code.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmAccOpnRefBillByBill2_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes the form, and F2 or Alt+S saves it. VB's And binds tighter than Or, so the
    ''' test reads (S and Alt) or F2: F2 alone saves, but a plain S does not.
    ''' </summary>
    Private Sub frmAccOpnRefBillByBill2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Silver marks the selected cell only while the grid has focus, and white hides the selection
    ''' when focus leaves.
    ''' </summary>
    Private Sub KpGridw1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Also hides the group and currency lists so a list left open from another cell does not stay
    ''' over the grid; DoEvents lets the hide repaint at once.
    ''' </summary>
    Private Sub KpGridw1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ListMaster.Visible = False
        ListMasterCurr.Visible = False
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Keys typed into the group pick list: F3 or Alt+C adds a group, Alt+M or Ctrl+M modifies the
    ''' named one, and Enter accepts the highlighted item. Any other key exits early and leaves the
    ''' list open.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' Master_F3 is emptied before the dialog, so an empty value afterwards means no group
            ' was added and the handler stops there.
            frmF3DefaultMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = MasterType.RefGrp
            frmF3DefaultMaster.ShowDialog(Me)
            ' Disposing the default instance means the next use of frmF3DefaultMaster builds a
            ' fresh form, so the title and codes set here do not carry over to later calls.
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The list is cut down to just the returned name, which is then selected, so the
            ' shared commit steps below write that name into the cell.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_F3
            ' Cleared after use so that a later add again starts from empty.
            GlobalConstant.Master_F3 = ""
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            ' The name in the list's text box and the RefGrp type go to C_MS.MasterName2Code, and
            ' its result is the code the dialog is asked to modify.
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, MasterType.RefGrp, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If
        ' Shared commit for the three accepted keys: the selected list item becomes the cell
        ' value, the list is emptied and hidden, and focus returns to the grid.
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
    ''' Stores the cursor's position relative to the form's top-left corner; with the cursor at
    ''' (500,300) and the form at (450,280) the offsets are 50 and 20.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' Keeps that offset while dragging, so moving the cursor to (600,350) places the form at
    ''' (550,330).
    ''' </summary>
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
    ''' Only Enter commits: the highlighted currency becomes the cell value and the list is cleared
    ''' and hidden. Other keys do nothing here.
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
    ''' Enter commits the amount editor. The text is turned into a number and formatted to 2
    ''' decimals through KPCurrencyFormat into the current cell and the row's OrigAmt cell, the
    ''' editor is hidden, the caret moves on and the totals are recalculated.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        ' Any runtime error jumps to errHand and the sub returns silently. Text that CDbl cannot
        ' read, such as "12abc", is first replaced by its Val value (here 12).
        On Error GoTo errHand


        ' store current selected column index in "NxtColumn"
        Dim NxtColumn As Integer

        ' Escape leaves the cell unchanged.
        If e.KeyCode = Keys.Escape Then
            Goto ExitSub
        End If
        ' if key pressd is "Enter key" then perform this event
        If e.KeyCode = Keys.Enter Then
            ' assign the current selected column index to the variable "NxtColumn"
            NxtColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
            'Finding the next  column that has visible value fro NxtColumn
            Dim Column_Index As Integer
            ' Finds the first visible column to the right of the current one. If there is none,
            ' NxtColumn keeps the current index.
            For Column_Index = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Column_Index).Visible = True Then
                    NxtColumn = Column_Index
                    Exit For
                End If
            Next Column_Index
            ' Blank or zero input becomes "0.00", so CDbl below never receives an empty string.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
            If Not IsNumeric(txtNumber.TextBox1.Text) Then txtNumber.TextBox1.Text = CStr(Val(txtNumber.TextBox1.Text))
            ' Assigning the  value of text box to the cell where cursor pointer is present
            KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            ' OrigAmt gets the same formatted value whichever of the two amount columns was
            ' edited.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(txtNumber.TextBox1.Text), 2)
            txtNumber.Visible = False
            ' focusing the current cursor pointer 
            KpGridW1.Focus()
            ' assigning the blank tot textbox
            txtNumber.TextBox1.Text = ""
            Application.DoEvents()
            'Moving the cursor pointer to  the NxtColumn
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> NxtColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or NxtColumn > 85 Then
                ' After Exit For, Column_Index holds the same index as NxtColumn.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Column_Index)
                KpGridW1.Focus()
            Else
                ' The caret stays put when no visible column follows and the current column is not
                ' 85; from column 85 it goes to the first cell of the next row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = NxtColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            ' Amounts have changed, so the totals and OnAccountAmount are refreshed.
            RecalculateGrid()
        End If
        Exit Sub
ExitSub:
        Exit Sub
errHand:
    End Sub

    ''' <summary>
    ''' Hiding on lost focus writes nothing to the grid; only Enter in the handler above puts a
    ''' value into a cell.
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
        txtNumber.Visible = False
    End Sub

    ''' <summary>
    ''' A key typed on a grid cell opens the editor that matches that cell's column, seeded with the
    ''' typed character. Tab (character 9) and Escape are ignored.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = Keys.Escape Then
        Else
            ' The three list columns are tested by separate Ifs, but the GrdTag indexes are
            ' distinct, so at most one of them matches a given column.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1
                ' Each editor is laid over the cell by adding KpGridW1's own Left and Top to the
                ' cell's rectangle within the grid, and it takes the cell's width.
                ListMaster.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left)
                ListMaster.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top)
                ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMaster.Visible = True
                ListMaster.Focus()
                ' The typed key becomes the first character, and SelectionStart = 1 puts the caret
                ' after it, so the first keystroke is not lost.
                ListMaster.TextBox1.Text = e.KeyChar
                ListMaster.TextBox1.SelectionStart = 1
                ' A space followed by a backspace leaves the text as it was but sends real
                ' keystrokes to the focused list, so its key handling runs on the seeded
                ' character.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleMan1 Then
                ListMasterSaleman.TextBox1.Text = ""
                ListMasterSaleman.TextBox1.SelectionStart = 1
                ListMasterSaleman.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left)
                ListMasterSaleman.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top)
                ListMasterSaleman.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMasterSaleman.Visible = True
                ListMasterSaleman.Focus()
                ListMasterSaleman.TextBox1.Text = e.KeyChar
                ListMasterSaleman.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MultiCurr Then
                ListMasterCurr.TextBox1.Text = ""
                ListMasterCurr.TextBox1.SelectionStart = 1
                ListMasterCurr.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left)
                ListMasterCurr.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top)
                ListMasterCurr.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMasterCurr.Visible = True
                ListMasterCurr.Focus()
                ListMasterCurr.TextBox1.Text = e.KeyChar
                ListMasterCurr.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            ' The reference editor (column 0) and the narration editor both use proper case and
            ' accept at most 25 characters.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                txtReference.TextLoadType = TextLoadType.ProperCase
                txtReference.TextMaxLength = 25
                txtReference.TextBox1.Text = ""
                txtReference.TextBox1.SelectionStart = 1
                txtReference.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left)
                txtReference.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top)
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
                txtNarration.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left)
                txtNarration.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top)
                txtNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNarration.Visible = True
                txtNarration.Focus()
                txtNarration.TextBox1.Text = e.KeyChar
                txtNarration.TextBox1.SelectionStart = 1
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_OrigAmt Then
                txtNumber.TextBox1.Text = ""
                txtNumber.TextBox1.SelectionStart = 1

                txtNumber.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left)
                txtNumber.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top)
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Dated Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DueDate Then
                ' The editor is first filled with the cell's date, but the typed key replaces that
                ' text two lines below.
                txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
                txtDate.TextBox1.SelectionStart = 1
                txtDate.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left)
                txtDate.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top)
                txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDate.Visible = True
                txtDate.Focus()
                txtDate.TextBox1.Text = e.KeyChar
                txtDate.TextBox1.SelectionStart = 1
                ' Sets the shared EnterKey_NotValid flag, as the blank-reference check in
                ' RowColEnter also does.
                EnterKey_NotValid = True
            Else
            End If

        End If
    End Sub


    Private Sub txtReference_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReference.Load

    End Sub

    ''' <summary>
    ''' Reference editor: the next visible column is worked out on every key, but only Enter writes
    ''' the text into the cell, moves on and recalculates.
    ''' </summary>
    Private Sub txtReference_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReference.Text_KeyDown
        Dim columnindex As Integer
        Dim Column_Index As Integer

        columnindex = KpGridW1.Grid.CurrentCell.ColumnIndex

        For Column_Index = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Column_Index).Visible = True Then
                columnindex = Column_Index
                Exit For
            End If
        Next Column_Index

        If e.KeyCode = Keys.Enter Then
            ' An empty SaleManEnable1 cell marks a row whose salesman fields were never filled, so
            ' they are seeded from the account's defaults in udtAccountSalemanDetail. Rows that
            ' already have values keep them. An unset cell compares equal to "" in VB, so a new
            ' row is also seeded.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value = "" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value = udtAccountSalemanDetail.SpecifySalesman1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value = udtAccountSalemanDetail.SalesmanName1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable2).Value = udtAccountSalemanDetail.SpecifySalesman2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value = udtAccountSalemanDetail.SalesmanName2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable3).Value = udtAccountSalemanDetail.SpecifySalesman3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value = udtAccountSalemanDetail.SalesmanName3
            End If
            ' Re-selects the current cell before writing, so the value lands in the column the
            ' editor was opened over.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text
            txtReference.Visible = False
            KpGridW1.Focus()
            txtReference.TextBox1.Text = ""
            Application.DoEvents()
            ' Uses the same navigation rule as the amount editor: move right to the next visible
            ' column, stay when none follows, or go to the next row's first cell from column 85.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> columnindex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or columnindex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Column_Index)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = columnindex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
            Else
                ' for last row of the grid
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            RecalculateGrid()

        End If
    End Sub


    Private Sub KpGridW1_Load(sender As System.Object, e As System.EventArgs) Handles KpGridW1.Load
    End Sub

    ''' <summary>
    ''' Enter and the master keys pressed on the grid itself. Enter first requires a reference on
    ''' the row. Then, depending on the column, it opens a pick list for an empty group, salesman or
    ''' currency cell, or otherwise checks for a duplicate reference, copies Amount to OrigAmt and
    ''' moves to the next visible column or, at the end of the row, to the next row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.Enter Then
            ' A blank reference blocks every Enter on the row, in whatever column it is pressed:
            ' the message is shown and the caret goes back to the reference cell.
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
        ' On the Group column, F3 or Alt+C adds a group; a created name is placed in ListMaster
        ' and then written to the cell by the commit steps after this If.
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
            frmF3DefaultMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
            frmF3DefaultMaster.CreateF3MasterCode = MasterType.RefGrp
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        ElseIf ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            ' The cell's current group name is passed to C_MS.MasterName2Code to get the code the
            ' dialog modifies.
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, MasterType.RefGrp, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Group And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value) = 0 Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left)
            ListMaster.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top)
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

            ' Adding a salesman is skipped when ConfUserControl.MasterDetails does not allow it,
            ' and modifying one is checked the same way below.
            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Reference Saleman Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ListMasterSaleman.ListBox1.Items.Clear()
            ListMasterSaleman.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMasterSaleman.ListBox1.SelectedIndex = 0
            ListMasterSaleman.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""

        ElseIf ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleMan1 Then
            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Reference Saleman Master - Modify"
            ' Salesman names are looked up with the Salesman master type rather than RefGrp.
            frmSaleMan.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, MasterType.Salesman, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListMasterSaleman.ListBox1.Items.Clear()
            ListMasterSaleman.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMasterSaleman.ListBox1.SelectedIndex = 0
            ListMasterSaleman.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleMan1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value) = 0 Then
            ListMasterSaleman.TextBox1.Text = ""
            ListMasterSaleman.TextBox1.SelectionStart = 1
            ListMasterSaleman.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left)
            ListMasterSaleman.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top)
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
            ListMasterCurr.Left = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left)
            ListMasterCurr.Top = (KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top)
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
            ' Finds the next visible column to the right. The loop runs one past the last index;
            ' reaching ColumnCount means no visible column follows, so columnindex falls back to
            ' the current column and lastVisible_Colindex becomes current + 1. Example: with 16
            ' columns, current column 9 and columns 10 to 15 hidden, columnindex is 9 and
            ' lastVisible_Colindex is 10. On the last column the loop is skipped and
            ' lastVisible_Colindex keeps its old value.
            Dim columnindex As Integer

            If KpGridW1.Grid.CurrentCell.ColumnIndex + 1 <> KpGridW1.Grid.ColumnCount Then
                For columnindex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount
                    If columnindex = KpGridW1.Grid.ColumnCount Then
                        columnindex = KpGridW1.Grid.CurrentCell.ColumnIndex
                        lastVisible_Colindex = columnindex + 1
                        Exit For
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(columnindex).Visible = True Then
                        Exit For
                    End If
                Next columnindex
            Else
                columnindex = KpGridW1.Grid.CurrentCell.ColumnIndex
            End If

            ' The reference is compared only with the rows above it, so a duplicate is reported on
            ' the later of the two rows; Exit Sub leaves the caret on the reference for
            ' correction.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then 'Avoiding duplicate entry of Bill by Bill Ref No.
                For Row As Integer = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = KpGridW1.Grid.Rows(Row).Cells(GrdTag_Ref).Value Then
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
            ' Enter on the Amount cell copies its value into OrigAmt, so the two cells match after
            ' an Enter there.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 4 Then
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 5 Then
            End If

            ' While a visible column remains to the right (and the current column is not 36),
            ' Enter only moves there and recalculates. The rest of this branch runs only at the
            ' row's last visible column.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> columnindex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 36 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(columnindex)
                RecalculateGrid()
                Exit Sub
            End If

            ' At the end of a row, when both salesman settings are on, the row's three salesman
            ' flags and names are copied into udtAccountRefSalemanDetail, edited in
            ' frmAccountRefSaleman, and copied back into the same cells.
            If ConfAcctVij.SalesManBroker And MasterAccountSaleman Then
                udtAccountRefSalemanDetail.SpecifySalesman1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value
                udtAccountRefSalemanDetail.SalesmanName1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value
                udtAccountRefSalemanDetail.SpecifySalesman2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable2).Value
                udtAccountRefSalemanDetail.SalesmanName2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value
                udtAccountRefSalemanDetail.SpecifySalesman3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable3).Value
                udtAccountRefSalemanDetail.SalesmanName3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value
                ' Disposing the default instance means the next end-of-row opens a fresh
                ' frmAccountRefSaleman.
                frmAccountRefSaleman.ShowDialog(Me)
                frmAccountRefSaleman.Dispose()
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable1).Value = udtAccountRefSalemanDetail.SpecifySalesman1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan1).Value = udtAccountRefSalemanDetail.SalesmanName1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable2).Value = udtAccountRefSalemanDetail.SpecifySalesman2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan2).Value = udtAccountRefSalemanDetail.SalesmanName2
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleManEnable3).Value = udtAccountRefSalemanDetail.SpecifySalesman3
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SaleMan3).Value = udtAccountRefSalemanDetail.SalesmanName3

            End If
            ' The caret then goes to the first cell of the next row and the totals are refreshed.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            RecalculateGrid()

            ' Focus jumps to cmdSave when lastVisible_Colindex still marks this column as the
            ' row's last visible one, lblOnAccount is hidden, and the new row has no reference
            ' yet.
            If lastVisible_Colindex = columnindex + 1 And lblOnAccount.Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                GridLast_Colindex = False
                cmdSave.Focus()
            End If
            Exit Sub
        End If
        ' Every other branch above exits, so this is reached only after a successful add or modify
        ' from the grid keys. On the salesman column it writes the salesman list selection into
        ' the cell and resets ListMasterSaleman. Otherwise it writes the group list selection into
        ' the current cell, moves to the Group column and resets ListMaster.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SaleMan1 Then
            ListMasterSaleman.TextBox1.Text = ListMasterSaleman.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = ListMasterSaleman.TextBox1.Text
            ListMasterSaleman.TextBox1.Text = ""
            ListMasterSaleman.ListBox1.Items.Clear()
            ListMasterSaleman.Visible = False
            KpGridW1.Focus()
            Exit Sub
        End If
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        ' The caret is placed back on the Group column before the list is cleared and hidden.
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

    Private Sub txtDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.Load

    End Sub

    ''' <summary>
    ''' Date editor: like the reference editor, Enter writes the text into the cell exactly as
    ''' typed, moves by the same rule and recalculates. Other keys only recompute the next column.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim columnindex As Integer
        Dim Column_Index As Integer

        columnindex = KpGridW1.Grid.CurrentCell.ColumnIndex

        For Column_Index = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Column_Index).Visible = True Then
                columnindex = Column_Index
                Exit For
            End If
        Next Column_Index

        If e.KeyCode = Keys.Enter Then
            txtDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> columnindex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or columnindex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Column_Index)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = columnindex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            RecalculateGrid()
        End If
    End Sub


    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
    End Sub
    ''' <summary>
    ''' Sets the current column's width from this box; Val reads the leading digits, so "120px"
    ''' gives 120.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        KpGridW1.Grid.Columns(KpGridW1.Grid.CurrentCell.ColumnIndex).Width = CInt(Val(TextBox3.Text))
    End Sub

    Private Sub ListMasterSaleman_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMasterSaleman.Load
    End Sub
    ''' <summary>
    ''' Salesman pick list keys, built like the group list handler: F3/Alt+C adds and Alt+M/Ctrl+M
    ''' modifies, each only when ConfUserControl.MasterDetails allows it, and Enter accepts the
    ''' highlighted name.
    ''' </summary>
    Private Sub ListMasterSaleman_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMasterSaleman.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Salesman_Add = False Then Exit Sub
            frmSaleMan.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Reference SaleMan Master - Add"
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ListMasterSaleman.ListBox1.Items.Clear()
            ListMasterSaleman.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMasterSaleman.ListBox1.SelectedIndex = 0
            ListMasterSaleman.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Salesman_Modify = False Then Exit Sub
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Reference SaleMan Master - Modify"
            frmSaleMan.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListMasterSaleman.TextBox1.Text, MasterType.Salesman, 0)
            frmSaleMan.ShowDialog(Me)
            frmSaleMan.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListMasterSaleman.ListBox1.Items.Clear()
            ListMasterSaleman.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMasterSaleman.ListBox1.SelectedIndex = 0
            ListMasterSaleman.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If
        ' Shared commit: the chosen name becomes the current cell's value, and the list is emptied
        ' and hidden.
        ListMasterSaleman.TextBox1.Text = ListMasterSaleman.ListBox1.Text
        KpGridW1.Grid.CurrentCell.Value = ListMasterSaleman.TextBox1.Text
        KpGridW1.Focus()
        ListMasterSaleman.TextBox1.Text = ""
        ListMasterSaleman.ListBox1.Items.Clear()
        ListMasterSaleman.Visible = False
        KpGridW1.Focus()
        Application.DoEvents()
    End Sub

    Private Sub txtNarration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNarration.Load

    End Sub

    ''' <summary>
    ''' Narration editor: follows the same Enter flow as the amount editor, but with no number
    ''' handling and no call to RecalculateGrid.
    ''' </summary>
    Private Sub txtNarration_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.Text_KeyDown
        ' Any runtime error ends the handler silently through errHand.
        On Error GoTo errHand

        ' store current selected column index in "NxtColumn"
        Dim NxtColumn As Integer

        If e.KeyCode = Keys.Escape Then
            Goto ExitSub
        End If
        ' if key pressd is "Enter key" then perform this event
        If e.KeyCode = Keys.Enter Then
            ' assign the current selected column index to the variable "NxtColumn"
            NxtColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
            'Finding the next  column that has visible value fro NxtColumn
            Dim Column_Index As Integer
            For Column_Index = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Column_Index).Visible = True Then
                    NxtColumn = Column_Index
                    Exit For
                End If
            Next Column_Index
            ' Assigning the  value of text box to the cell where cursor pointer is present
            KpGridW1.Grid.CurrentCell.Value = txtNarration.TextBox1.Text
            txtNarration.Visible = False
            ' focusing the current cursor pointer 
            KpGridW1.Focus()
            ' assigning the blank tot textbox
            txtNarration.TextBox1.Text = ""
            Application.DoEvents()
            'Moving the cursor pointer to  the NxtColumn
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> NxtColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or NxtColumn > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Column_Index)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = NxtColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
        Exit Sub
ExitSub:
        Exit Sub
errHand:
    End Sub

    ''' <summary>
    ''' Hiding on lost focus discards uncommitted narration text, so the cell keeps its previous
    ''' value.
    ''' </summary>
    Private Sub txtNarration_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration.Text_LostFocus
        txtNarration.Visible = False
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub
    ' Allocated total and the part of the account amount left on account.
    Private Sub RecalculateGrid()
        ' Called after each committed edit in the reference, amount and date editors and after
        ' Enter moves in the grid. BillRefRecalculate receives the grid, the Amount and DC column
        ' indexes, the account amount and its nature, and the three labels, and its result becomes
        ' OnAccountAmount.
        OnAccountAmount = BillRefRecalculate(KpGridW1.Grid, GrdTag_Amount, GrdTag_DC, AccountAmount, AccountDC_Nataure, lblCrDr_Amt, lblCrDr_Nature, lblOnAccount)
    End Sub
End Class
