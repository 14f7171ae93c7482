''' <summary>
''' Lets the user enter the opening bill-by-bill references of one account in the KpGridV1 grid, one
''' row per reference, with each column addressed through the GrdTag_ position fields. The grid's
''' RowColKeyDown, RowColKeyPress and RowColEnter events check the reference and open the ListMaster
''' (reference group) or ListMasterCurr (currency) lookup over the current cell, and each lookup's
''' Text_KeyDown handler writes the chosen text back into that cell. RowColEnter2 moves the cursor
''' to the next visible column or the next row, rejects a reference already used in an earlier row,
''' and calls RecalculateGrid, which stores the result of BillRefRecalculate in OnAccountAmount.
''' RowColKeyDown and RowColEnter2 share the global EnterKey_NotValid flag, so a rejected blank
''' reference stops the move. The globals Master_F3 and Master_AltM carry names back from the group
''' master dialog.
''' </summary>
Public Class frmAccOpnRefBillByBill
    Public Master_F3New As Boolean
    Public MultiCurrINAccount As Boolean
    ''' <summary>
    ''' Rate that TextKeyDown multiplies a row's Amount by to fill its MultiCurr cell.
    ''' </summary>
    Public MultiCurrINAmount As Double
    Public MultiCurrSymbol As String
    ''' <summary>
    ''' Set by RowColEnter2 to one past the current column when no visible column follows it. A
    ''' later Enter uses it to decide whether to jump to Save.
    ''' </summary>
    Private lastVisible_Colindex As Integer
    ''' <summary>
    ''' True only while the mouse button is held on lblTitle. MouseMove drags the form only while it
    ''' is set.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private GridLast_Colindex As Boolean
    Public AccountName As String
    ''' <summary>
    ''' Account total passed to BillRefRecalculate, which compares it with the grid's rows.
    ''' </summary>
    Public AccountAmount As Double
    Public LimitSaleDays As Integer
    ''' <summary>
    ''' Days added to a row's Dated value to give its due date in TextKeyDown.
    ''' </summary>
    Public LimitPurDays As Integer
    ''' <summary>
    ''' Scratch holder for the parsed Dated value of the current row. TextKeyDown overwrites it on
    ''' each call.
    ''' </summary>
    Public CrOpDate As Date
    ''' <summary>
    ''' Receives the value that BillRefRecalculate returns each time RecalculateGrid runs.
    ''' </summary>
    Public OnAccountAmount As Double
    ''' <summary>
    ''' Compared with "C" in TextKeyDown, and passed to BillRefRecalculate together with each row's
    ''' DC cell.
    ''' </summary>
    Public AccountDC_Nataure As String
    Public tmpAccountAmt As Double
    ''' <summary>
    ''' Column positions of the grid, numbered 0 to 9. Several handlers also test the literal
    ''' numbers 2, 3, 4 and 5, which match Amount, OrigAmt, DC and DueDate here. Renumbering these
    ''' fields alone would split those tests from the columns they mean.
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
    ''' <summary>
    ''' Equals the number of GrdTag_ positions declared above.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 10

    ''' <summary>
    ''' Wires Save and Load by AddHandler, after InitializeComponent has created cmdSave.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler Me.Load, AddressOf frmAccBillByBillOpn_Load
    End Sub

    ''' <summary>
    ''' Clicking Label4 closes the form without saving.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Form-level shortcuts: Escape closes the form, and Alt+S or F2 runs the same save as the
    ''' button.
    ''' </summary>
    Private Sub frmAccBillByBillOpn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' And binds tighter than Or in VB, so this reads (S with Alt) Or F2. F2 saves with or
        ' without modifiers.
        If e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Handles keys typed into the group lookup. F3 or Alt+C adds a new group, Alt+M or Ctrl+M
    ''' modifies the typed one, and Enter commits. Every other key returns early so the lookup keeps
    ''' filtering.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' The dialog is opened in add mode. Master_F3 is cleared first so an empty value
            ' afterwards means the dialog was closed without a new name.
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Add"
            ' The same 115 is passed to MasterName2Code in the modify branch, so add and modify
            ' work on one master list.
            frmF3DefaultMaster.CreateF3MasterCode = 115
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ' The lookup list is reduced to the single new name and selected, so the commit below
            ' writes exactly that name.
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            ' Looks up the code of the name typed in the lookup box so the dialog opens on that
            ' record.
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 115, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            ' An empty Master_AltM is taken as a cancelled modify, and the grid cell is left
            ' unchanged.
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Return Then
            Exit Sub
        End If

        ' Copies the selected list item into the current grid cell. The lookup is then emptied and
        ' hidden so the next popup starts blank.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        KpGridV1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        KpGridV1.Focus()
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        ListMaster.Visible = False
        KpGridV1.Focus()
        ' Lets pending focus and repaint messages run before the handler returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Enter on a row whose Ref cell is empty shows "Blank Reference" and hides every editor
    ''' overlay of the grid. On other keys it may refresh totals and move focus to Save. Escape does
    ''' nothing.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellkeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
        Else
            If e.KeyCode = Keys.Return Then
                ' An empty reference stops here. The remaining steps run only for rows that have a
                ' Ref value.
                If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = Nothing Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Reference. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridV1.Grid.Focus()
                    KpGridV1.txtLst.Visible = False
                    KpGridV1.txtLstMaster.Visible = False
                    KpGridV1.ListBox1.Visible = False
                    KpGridV1.ListMaster.Visible = False
                    KpGridV1.TextBox1.Visible = False
                    Exit Sub
                End If
            End If

            ' F9GridRefesh is a global switch. When it is set, each key refreshes the on-account
            ' figures.
            If F9GridRefesh = True Then Call RecalculateGrid()
            ' Focus jumps to Save only when the cursor is in the last column, no on-account
            ' balance is shown, and the next row has not been started. For example, with 10
            ' columns the cursor must be at index 9 and row n+1 must have an empty column 0.
            If KpGridV1.Grid.ColumnCount = (KpGridV1.Grid.CurrentCell.ColumnIndex + 1) And lblOnAccount.Visible = False And KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(0).Value = Nothing Then
                GridLast_Colindex = False
                cmdSave.Focus()
            Else
                GridLast_Colindex = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills values derived from the current row while the user edits it: the due date from the
    ''' date column, and the foreign amount from the amount.
    ''' </summary>
    Private Sub KpGridV1_Grid_TextKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Recomputes the due date only when the row already has one. The Dated text must be in
        ' dd-MM-yyyy, or ParseExact throws.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = 2 Then
            If Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value) > 0 Then
                If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value Then
                    CrOpDate = DateTime.ParseExact(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Dated).Value, "dd-MM-yyyy", Nothing)
                    ' Both branches add LimitPurDays. With LimitPurDays = 30, the DueDate cell
                    ' becomes the parsed Dated value plus 30 days, written back in dd-MM-yyyy.
                    If AccountDC_Nataure = "C" Then
                        KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = Format(CrOpDate.AddDays(LimitPurDays), "dd-MM-yyyy")
                    Else
                        KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_DueDate).Value = Format(CrOpDate.AddDays(LimitPurDays), "dd-MM-yyyy")
                    End If
                End If
            End If
        End If

        If KpGridV1.Grid.CurrentCell.ColumnIndex = 3 Then
            ' Writes Amount times MultiCurrINAmount, rounded to two places, into the MultiCurr
            ' cell. Amount 100 at rate 1.25 gives "125.00".
            KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MultiCurr).Value = FormatNumber(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value * MultiCurrINAmount, 2)
        End If
    End Sub

    ''' <summary>
    ''' Whitens the selection colour when the grid loses focus, matching CellLostFocus.
    ''' </summary>
    Private Sub KpGridV1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's corner, so MouseMove can keep that offset
        ' while dragging.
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

    Private Sub KpGridV1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub KpGridV1_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridV1.Load

    End Sub

    Private Sub KpGridV1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellLostFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Grey selection marks the grid as active. Both lookups are hidden so neither stays open over
    ''' a cell the user has left.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellGotFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ListMaster.Visible = False
        ListMasterCurr.Visible = False
        Application.DoEvents()
    End Sub

    Private Sub KpGridV1_RowColValid(ByVal sender As Object) Handles KpGridV1.RowColValid
        ' Sets the global GridValueValid flag, which RowColKeyDown clears when it rejects a blank
        ' reference.
        GridValueValid = True
    End Sub

    ''' <summary>
    ''' Runs after Enter is accepted on a cell. It opens the lookups for empty Group or MultiCurr
    ''' cells, otherwise it checks the reference, copies the amount and moves the cursor,
    ''' recalculating the totals on each move.
    ''' </summary>
    Private Sub KpGridV1_RowColEnter2(ByVal sender As Object) Handles KpGridV1.RowColEnter2
        Dim i As Integer, x As Integer

        ' Any runtime error, such as moving past the last row, jumps to NoError1 and ends the
        ' handler silently.
        On Error GoTo NoError1
        ' RowColKeyDown sets this flag after rejecting a blank reference. It is consumed here once
        ' so the cursor stays on the Ref cell.
        If EnterKey_NotValid = True Then
            EnterKey_NotValid = False
            Exit Sub
        End If

        ' An empty Group cell only has the lookup placed over it, in form coordinates.
        ' RowColKeyDown and RowColEnter are where it becomes visible.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value) = 0 Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
        ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_MultiCurr And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MultiCurr).Value) = 0 Then
            ListMasterCurr.TextBox1.Text = ""
            ListMasterCurr.TextBox1.SelectionStart = 1
            ListMasterCurr.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListMasterCurr.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListMasterCurr.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
        Else
            ' Searches right for the next visible cell in this row. If none is found, i falls back
            ' to the current column and lastVisible_Colindex records current + 1. With 10 columns
            ' and the cursor at 7, cells 8 and 9 hidden, i becomes 7 and lastVisible_Colindex 8.
            If KpGridV1.Grid.CurrentCell.ColumnIndex + 1 <> KpGridV1.Grid.ColumnCount Then
                For i = KpGridV1.Grid.CurrentCell.ColumnIndex + 1 To KpGridV1.Grid.ColumnCount
                    If i = KpGridV1.Grid.ColumnCount Then
                        i = KpGridV1.Grid.CurrentCell.ColumnIndex
                        lastVisible_Colindex = i + 1
                        Exit For
                    End If
                    If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        Exit For
                    End If
                Next
            Else
                ' On the last column, i equals the current column, which sends the cursor to the
                ' next row below.
                i = KpGridV1.Grid.CurrentCell.ColumnIndex
            End If
            ' Compares this row's reference with every earlier row, nearest first. A match shows
            ' "Duplicate Ref No." and leaves the cursor where it is.
            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then
                For x = KpGridV1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                    If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = KpGridV1.Grid.Rows(x).Cells(GrdTag_Ref).Value Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Duplicate Ref No."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridV1.Focus()
                        Exit Sub
                    End If
                Next
            End If
            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                ' Keeps OrigAmt equal to the amount just entered.
                KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_OrigAmt).Value = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value
            ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = 3 Then
            ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = 4 Then
            ElseIf KpGridV1.Grid.CurrentCell.ColumnIndex = 5 Then
            End If
            ' A different target column means move right within the row. Column 36 is also
            ' excluded from this move.
            If KpGridV1.Grid.CurrentCell.ColumnIndex <> i And KpGridV1.Grid.CurrentCell.ColumnIndex <> 36 Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(i)
                Call RecalculateGrid()
                Exit Sub
            Else
                ' Otherwise the cursor wraps to column 0 of the next row, and totals are refreshed
                ' before the Save check.
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(0)
                Call RecalculateGrid()
                ' Focus goes to Save only when this row had no visible column after the cursor, no
                ' on-account label is shown, and the row just entered is still empty.
                If lastVisible_Colindex = (i + 1) And lblOnAccount.Visible = False And KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
                    GridLast_Colindex = False
                    cmdSave.Focus()
                End If
            End If
        End If
NoError1:
    End Sub

    ''' <summary>
    ''' Key handling inside a grid cell. Enter on a blank reference is rejected, and F3/Alt+C or
    ''' Alt+M/Ctrl+M in the Group column add or modify a group. Enter on an empty Group or MultiCurr
    ''' cell opens its lookup.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColKeyDown
        If e.KeyCode = Keys.Return Then
            ' Rejects Enter on an empty reference. The key is marked handled, EnterKey_NotValid
            ' stops RowColEnter2 from moving, and the cursor is put back on the Ref cell.
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Ref).Value = Nothing Then
                GridValueValid = False
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Reference. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridV1.Grid.Focus()
                KpGridV1.txtLst.Visible = False
                KpGridV1.txtLstMaster.Visible = False
                KpGridV1.ListBox1.Visible = False
                KpGridV1.ListMaster.Visible = False
                KpGridV1.TextBox1.Visible = False
                e.Handled = True
                EnterKey_NotValid = True
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Ref)
                KpGridV1.Focus()
                Exit Sub
            End If

        End If
        ' The add and modify shortcuts apply only in the Group column, so the same keys elsewhere
        ' fall to the Else branch.
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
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
        ElseIf ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) And KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
            frmF3DefaultMaster.lblTitle.Text = "Reference Group Master - Modify"
            ' Unlike the lookup's own handler, this takes the name from the grid cell rather than
            ' from the lookup box.
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridV1.Grid.CurrentCell.Value, 115, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        Else
            ' Enter on an empty Group cell places the lookup over the cell and gives it focus with
            ' an empty filter.
            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group And e.KeyCode = Keys.Return And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value) = 0 Then
                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1
                ListMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                ListMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                ListMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
                ListMaster.Visible = True
                ListMaster.Focus()
                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1
                If ListMaster.ListBox1.Items.Count > 0 Then
                    ' A space followed by a backspace leaves the filter text empty while the
                    ' lookup receives key input. This is sent only when the list already has
                    ' items.
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
            End If
            ' Same popup for an empty MultiCurr cell, using the currency lookup.
            If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_MultiCurr And e.KeyCode = Keys.Return And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MultiCurr).Value) = 0 Then
                ListMasterCurr.TextBox1.Text = ""
                ListMasterCurr.TextBox1.SelectionStart = 1
                ListMasterCurr.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
                ListMasterCurr.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
                ListMasterCurr.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
                ListMasterCurr.Visible = True
                ListMasterCurr.Focus()
                ListMasterCurr.TextBox1.Text = ""
                ListMasterCurr.TextBox1.SelectionStart = 1
                If ListMasterCurr.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
            End If
            ' Ordinary keys end here. Only the add and modify branches reach the commit below.
            Exit Sub
        End If

        ' Commits the lookup's selection, which the add or modify branch has just set to the new
        ' name, into the Group cell. The lookup is then cleared and hidden.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        KpGridV1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Group)
        KpGridV1.Focus()
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value) > 0 Then
        End If
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()
        ListMaster.Visible = False
    End Sub

    ''' <summary>
    ''' A printable key typed in the Group or MultiCurr cell opens that column's lookup, seeded with
    ''' the typed character.
    ''' </summary>
    Private Sub KpGridV1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.RowColKeyPress
        ' Tab (character 9) is ignored so it can move between cells without opening a lookup.
        If Asc(e.KeyChar) = 9 Then Exit Sub

        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ' The typed character becomes the filter text, with the caret after it. The space and
            ' backspace that follow leave that text in place.
            ListMaster.TextBox1.Text = e.KeyChar
            ListMaster.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If

        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_MultiCurr Then
            ListMasterCurr.TextBox1.Text = ""
            ListMasterCurr.TextBox1.SelectionStart = 1
            ListMasterCurr.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListMasterCurr.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListMasterCurr.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListMasterCurr.Visible = True
            ListMasterCurr.Focus()
            ListMasterCurr.TextBox1.Text = e.KeyChar
            ListMasterCurr.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If

        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Ref Then
            ' Sets the Ref column's nature to TextNumBox and its Grd_TextChr value to 25 before
            ' the key is processed.
            KpGridV1.Grd_Nature(GrdTag_Ref) = Enum_Grd_Nature.TextNumBox
            KpGridV1.Grd_TextChr(GrdTag_Ref) = 25
        End If
    End Sub

    ''' <summary>
    ''' Opens the Group or MultiCurr lookup over an empty cell on Enter. Unlike RowColKeyDown, it
    ''' sends the space and backspace even when the list is empty.
    ''' </summary>
    Private Sub KpGridV1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColEnter
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Group And e.KeyCode = Keys.Return And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_Group).Value) = 0 Then
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListMaster.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListMaster.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_MultiCurr And e.KeyCode = Keys.Return And Len(KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index).Cells(GrdTag_MultiCurr).Value) = 0 Then
            ListMasterCurr.TextBox1.Text = ""
            ListMasterCurr.TextBox1.SelectionStart = 1
            ListMasterCurr.Left = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Left + KpGridV1.Left
            ListMasterCurr.Top = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Top + KpGridV1.Top
            ListMasterCurr.Width = KpGridV1.Grid.GetCellDisplayRectangle(KpGridV1.Grid.CurrentCell.ColumnIndex, KpGridV1.Grid.CurrentCell.RowIndex, False).Width
            ListMasterCurr.Visible = True
            ListMasterCurr.Focus()
            ListMasterCurr.TextBox1.Text = ""
            ListMasterCurr.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If
    End Sub

    Private Sub ListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMaster.Load

    End Sub

    ''' <summary>
    ''' Sets the width of the column whose index is typed in TextBox2 to the number typed in
    ''' TextBox1, and makes that column visible. Non-numeric text gives Val 0, so column 0 is
    ''' resized. An index outside the grid throws.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Dim i As Integer = Val(TextBox2.Text)
        KpGridV1.Grid.Columns.Item(i).Width = Val(TextBox1.Text)
        KpGridV1.Grid.Columns.Item(i).Visible = True
    End Sub

    Private Sub ListMasterCurr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMasterCurr.Load

    End Sub

    ''' <summary>
    ''' Enter commits the selected currency into the current grid cell, then empties and hides the
    ''' currency lookup.
    ''' </summary>
    Private Sub ListMasterCurr_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMasterCurr.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            ListMasterCurr.TextBox1.Text = ListMasterCurr.ListBox1.Text
            KpGridV1.Grid.CurrentCell.Value = ListMasterCurr.TextBox1.Text
            KpGridV1.Focus()
            ListMasterCurr.TextBox1.Text = ""
            ListMasterCurr.ListBox1.Items.Clear()
            ListMasterCurr.Visible = False
            KpGridV1.Focus()
            Application.DoEvents()
        End If
    End Sub

    Private Sub lblTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click

    End Sub
    ' Allocated total and the part of the account amount left on account.
    Private Sub RecalculateGrid()
        ' Passes the Amount and DC column positions with the account total and nature. The three
        ' labels are handed over for BillRefRecalculate to update.
        OnAccountAmount = BillRefRecalculate(KpGridV1.Grid, GrdTag_Amount, GrdTag_DC, AccountAmount, AccountDC_Nataure, lblCrDr_Amt, lblCrDr_Nature, lblOnAccount)
    End Sub
End Class
