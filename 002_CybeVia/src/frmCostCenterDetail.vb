''' <summary>
''' Lets the user split one voucher line's amount across cost centres in a three-column grid (cost
''' centre, D/C, amount), and hands the split back in CCInfo. The caller sets the public fields
''' before showing the dialog. Load fills the grid from any earlier CCInfo, and RecalculateGrid
''' keeps lblExpAmt and UnAdjAmt (the remainder) in step after each change. Enter on an empty cell
''' opens a floating editor over it (GridAcc, lstDC or GridOpnBal); the editors' Enter handlers
''' write the value back and call RowColEnter again, so the cursor moves on. TakeCostCentre gives a
''' picked cost centre's row the whole remainder, and Save rebuilds CCInfo from the rows that have a
''' cost centre.
''' </summary>
Public Class frmCostCenterDetail
    Public FormID As String
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Public CCAccName As String
    Public CCAccCode As Long
    Public CCCode As Long
    Public CCVchtype As Long
    Public CCSeriesCode As Long
    ''' <summary>
    ''' With CCDC, the total to split: a CCDC starting with C makes the target negative in
    ''' RecalculateGrid, and any other value makes it positive.
    ''' </summary>
    Public CCAmt As Double
    Public CCDC As String
    Public CCVchDate As String
    Public ModifyVchCode As Long
    Public CCVchNo As String
    ''' <summary>The line's allocations: given to the dialog (Nothing for none yet) and, after OK, the grid's rows.</summary>
    Public CCInfo As InventryVoucherUDT.udtCostCentreAlloc()
    ''' <summary>
    ''' Target minus allocated net, rounded to two places, Dr positive; zero means fully allocated,
    ''' so Enter on the last column goes to Save instead of a new row.
    ''' </summary>
    Dim UnAdjAmt As Double

    ''' <summary>
    ''' Key handler for grid cells, also called directly by the key-press and editor handlers with
    ''' an Enter key. The F3 and Alt+M branches fall through to TakeCostCentre at the end; every
    ''' other branch exits first.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim ColIndex As Integer
        Dim StrValue As Integer
        Dim K As Integer
        Dim L As Integer
        Dim movecolumn As Integer

        ' Alt+C or F3 on the cost centre column adds a new cost centre when the user may; a name
        ' returned in Master_F3 becomes the list's only, selected item, so TakeCostCentre writes
        ' it into the row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And (e.Alt = True And e.KeyCode = Keys.C Or e.KeyCode = Keys.F3) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenter_Add = False Then Exit Sub
            FrmCostCenter.Master_F3New = True
            Master_F3 = ""
            FrmCostCenter.KpBackScreen1.lblTitle.Text = "Account  Master - Add"

            FrmCostCenter.ShowDialog(Me)

            FrmCostCenter.Dispose()
            ' An empty Master_F3 after the dialog leaves the row untouched.
            If Master_F3 = "" Then
                Exit Sub
            End If

            GridAcc.ListBox1.Items.Clear()
            GridAcc.ListBox1.Items.Add(Master_F3)
            GridAcc.ListBox1.SelectedIndex = 0
            GridAcc.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
            Master_F3 = ""

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then

            ' Alt+M or Ctrl+M edits the cost centre named in the cell, looked up to its code; a
            ' name returned in Master_AltM replaces the cell and list text and is then taken by
            ' TakeCostCentre.
            If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenter_Modify = False Then Exit Sub

            FrmCostCenter.KpBackScreen1.lblTitle.Text = "Modify Account Master"

            FrmCostCenter.ModMasterCode = C_MS.MasterName2Code(CStr(KpGridW1.Grid.CurrentCell.Value), 4, 0)

            FrmCostCenter.ShowDialog(Me)

            FrmCostCenter.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            End If


            GridAcc.ListBox1.Items.Clear()
            GridAcc.ListBox1.Items.Add(Master_AltM)
            GridAcc.ListBox1.SelectedIndex = 0
            GridAcc.TextBox1.Text = Master_AltM
            KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Master_AltM = ""
            KpGridW1.Focus()

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then


            GridAcc.TextBox1.Text = ""
            GridAcc.TextBox1.SelectionStart = 1
            ' The editor is placed over the current cell's on-screen rectangle, offset by the
            ' grid's own position on the form.
            GridAcc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            GridAcc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            GridAcc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            GridAcc.Visible = True
            GridAcc.Focus()
            GridAcc.TextBox1.Text = ""
            GridAcc.TextBox1.SelectionStart = 1
            ' No space and backspace are sent into the empty box: the list would take that
            ' backspace as one on an empty box, which clears the list and leaves it.
            EnterKey_NotValid = True
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0 Then
            lstDC.TextBox1.Text = ""
            lstDC.TextBox1.SelectionStart = 1
            lstDC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            lstDC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            lstDC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            lstDC.Visible = True
            lstDC.Focus()
            lstDC.TextBox1.Text = ""
            lstDC.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = "" Then

            EnterKey_NotValid = True
            e.SuppressKeyPress = True
            GridOpnBal.TextBox1.Text = ""
            GridOpnBal.TextBox1.SelectionStart = 1
            GridOpnBal.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            GridOpnBal.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            GridOpnBal.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            GridOpnBal.Visible = True
            GridOpnBal.Focus()
            GridOpnBal.TextBox1.Text = ""
            GridOpnBal.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then

            ' Finds the next visible column to the right; K stays on the current column when there
            ' is none. With three columns, Enter moves 0 to 1 and 1 to 2, while Enter on column 2
            ' goes to Save if UnAdjAmt is 0, else to column 0 of the next row.
            K = KpGridW1.Grid.CurrentCell.ColumnIndex
            StrValue = K
            For L = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(L).Visible = True Then
                    K = L
                    Exit For
                End If
            Next
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> K And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or K > 75 Then
                ' After Exit For, L equals K, so this is the next visible cell.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(L)
                Exit Sub
            End If
            If UnAdjAmt = 0 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            Exit Sub
        Else
            ' Any other key only refreshes the totals.
            RecalculateGrid()
            Exit Sub
        End If
        TakeCostCentre()
    End Sub

    ' The cost centre selected in GridAcc goes into the current row, with the amount still to allocate (D for a
    ' remainder above zero, C below), and the cursor moves on.
    Private Sub TakeCostCentre()
        Dim ColIndex As Integer
        Dim StrValue As Integer
        Dim movecolumn As Integer
        ColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        StrValue = ColIndex
        movecolumn = 0

        ' ColIndex and movecolumn end on the next visible column, which the cursor moves to once
        ' the row is filled.
        For movecolumn = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(movecolumn).Visible = True Then
                ColIndex = movecolumn
                Exit For
            End If
        Next

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = GridAcc.ListBox1.Text
        ' Uses the remainder from before this row, so the row absorbs all of it: a remainder of
        ' -250 gives C 250.00, and UnAdjAmt is 0 after RecalculateGrid. A remainder of zero leaves
        ' D/C and amount as they were.
        If UnAdjAmt > 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "D"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = KPCurrencyFormat(UnAdjAmt, 2)
        ElseIf UnAdjAmt < 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "C"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = KPCurrencyFormat((UnAdjAmt * -1), 2)
        End If

        RecalculateGrid()
        ' The current cell is still column 0 here, so empty means the list had no selected text;
        ' the row keeps no name and the list is not hidden.
        If KpGridW1.Grid.CurrentCell.Value = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Cost Center Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        End If

        If KpGridW1.Grid.CurrentCell.Value = "" Then
            Exit Sub
        End If

        ' With three columns this moves from column 0 to column 1, the D/C cell, already filled
        ' when the remainder was non-zero.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColIndex > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(movecolumn)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        Application.DoEvents()
        GridAcc.Visible = False
        Application.DoEvents()
    End Sub

    ' Net of the allocated Dr (D) and Cr (C) amounts (column 1 nature, column 2 amount), shown in
    ' lblExpAmt; UnAdjAmt is what is left of the amount to allocate (Dr positive).
    Private Sub RecalculateGrid()
        Dim Net As Double = 0
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            ' Rows with no D/C are left out of the net, and the grid's new-row placeholder is
            ' skipped.
            If Not R.IsNewRow AndAlso CStr(R.Cells(1).Value & "") <> "" Then Net += RowAmount(R)
        Next
        ' Example: target 1000 Dr with rows D 600 and C 100 gives Net 500, lblExpAmt 500.00 and
        ' UnAdjAmt 500. Only the magnitude is shown.
        lblExpAmt.Text = KPCurrencyFormat(Math.Abs(Net), 2)
        UnAdjAmt = Math.Round(If(Strings.Left(CCDC & "", 1) = "C", -CCAmt, CCAmt) - Net, 2)
    End Sub

    ' A row's amount, Dr positive and Cr negative.
    Private Shared Function RowAmount(ByVal R As DataGridViewRow) As Double
        ' Thousands separators are stripped before Val; a blank or non-numeric amount gives 0, and
        ' any nature other than C counts as Dr.
        Dim A As Double = Val(Replace(CStr(R.Cells(2).Value & ""), ",", ""))
        Return If(CStr(R.Cells(1).Value & "") = "C", -A, A)
    End Function

    ' The grid (cost centre, D/C, amount), its pick lists, the account line being allocated, and the rows of its
    ' earlier allocation.
    Private Sub frmCostCenterDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Lets the form's KeyDown see F2 and Escape before the focused control does.
        Me.KeyPreview = True
        KpGridW1.Grid.ColumnCount = 3
        KpGridW1.Grid.Columns(0).Name = "Cost Centre"
        KpGridW1.Grid.Columns(1).Name = "D/C"
        KpGridW1.Grid.Columns(2).Name = "Amount"
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(0).Width = 450
        KpGridW1.Grid.Columns(1).Width = 60
        KpGridW1.Grid.Columns(2).Width = 150
        ' A fixed 100 rows; earlier allocations are written into them from row 0.
        KpGridW1.Grid.RowCount = 100
        GridAcc.ListLoadType = ListLoadType.CostCenter
        lstDC.ListBox1.Items.AddRange(New Object() {"D", "C"})
        Label2.Text = CCAccName & " : " & KPCurrencyFormat(CCAmt, 2) & " " & CCDC
        Label1.Text = "Amount Allocated"
        If CCInfo IsNot Nothing Then
            For i As Integer = 0 To UBound(CCInfo)
                KpGridW1.Grid.Rows(i).Cells(0).Value = C_MS.MasterCode2Name(CCInfo(i).CostCentre)
                ' Stored amounts are signed: the sign becomes the D/C cell and the magnitude the
                ' amount, the reverse of what RowAmount does on Save.
                KpGridW1.Grid.Rows(i).Cells(1).Value = If(CCInfo(i).Amount < 0, "C", "D")
                KpGridW1.Grid.Rows(i).Cells(2).Value = KPCurrencyFormat(Math.Abs(CCInfo(i).Amount), 2)
            Next
        End If
        RecalculateGrid()
    End Sub

    ' A key typed on a cell clears it and opens its editor, as Enter on an empty cell does, with that key.
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Control characters such as Enter and Backspace are left to RowColEnter.
        If Asc(e.KeyChar) < 32 Then Exit Sub
        KpGridW1.Grid.CurrentCell.Value = ""
        ' With the cell emptied, the simulated Enter opens that column's editor, and SendKeys then
        ' types the pressed key into it.
        KpGridW1_RowColEnter(KpGridW1, New KeyEventArgs(Keys.Enter))
        SendKeys.Send(e.KeyChar)
    End Sub

    ' Enter on the cost centre list takes the selected one into the row.
    Private Sub GridAcc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridAcc.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        EnterKey_NotValid = True
        TakeCostCentre()
    End Sub

    ' Enter on the D/C list or the amount box puts its value in the cell, and the cursor moves on as Enter on a
    ' filled cell does.
    Private Sub GridEditor_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDC.Text_KeyDown, GridOpnBal.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.Handled = True : e.SuppressKeyPress = True
        EnterKey_NotValid = True
        ' Column 1 takes the selected D or C; any other column is the amount, re-formatted to two
        ' places after its separators are removed.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            KpGridW1.Grid.CurrentCell.Value = lstDC.ListBox1.Text
        Else
            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(Val(Replace(GridOpnBal.TextBox1.Text, ",", "")), 2)
        End If
        lstDC.Visible = False : GridOpnBal.Visible = False
        RecalculateGrid()
        KpGridW1.Focus()
        ' The cell now has a value, so this call reaches the plain Enter branch and moves the
        ' cursor on.
        KpGridW1_RowColEnter(KpGridW1, e)
    End Sub

    ' OK: the rows with a cost centre become CCInfo and the dialog closes.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim L As New List(Of InventryVoucherUDT.udtCostCentreAlloc)
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            ' Rows without a cost centre name are dropped, so an empty grid returns an empty
            ' array, not Nothing.
            If Len(Trim(R.Cells(0).Value & "")) = 0 Then Continue For
            Dim A As New InventryVoucherUDT.udtCostCentreAlloc
            ' The name is turned back into a code with the same arguments RowColEnter uses for its
            ' lookup.
            A.CostCentre = C_MS.MasterName2Code(R.Cells(0).Value & "", 4, 0)
            A.Amount = RowAmount(R)
            L.Add(A)
        Next
        CCInfo = L.ToArray()
        Me.Close()
    End Sub

    ' F2 is OK, Escape leaves the allocation as it was.
    Private Sub frmCostCenterDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            e.Handled = True : e.SuppressKeyPress = True
            ' F2 runs the same save as the OK button, with the key suppressed so the focused
            ' control does not get it.
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.Escape Then
            e.Handled = True : e.SuppressKeyPress = True
            ' Escape closes without touching CCInfo, so the caller reads back the array it passed
            ' in.
            Me.Close()
        End If
    End Sub
End Class
