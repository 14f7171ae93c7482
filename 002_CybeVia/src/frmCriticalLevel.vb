''' <summary>
''' A form that edits the shared array udtMasterItemCriticalDetails, which holds a minimum, maximum
''' and reorder quantity for each material centre. Load fills the ListMC picker from master1 rows of
''' type 11 and copies the array into a fixed 128-row grid. Key handlers then open ListMC over
''' column 0 or txtNumber over columns 1–3, and each one's Enter writes the value into the cell and
''' moves the cursor on. Enter from the last column checks the row's three levels. Save rebuilds the
''' array from the grid and closes; both close buttons leave the array as it was.
''' </summary>
Public Class frmCriticalLevel

    ''' <summary>
    ''' cmdSave_Click has no Handles clause, so it is wired here; the form's KeyDown handler also
    ''' calls it directly for Alt+S and F2.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub frmCriticalLevel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Saving by key obeys the button's Enabled state, so a disabled Save can't be reached from
        ' the keyboard either.
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmCriticalLevel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rsTemp As New ADODB.Recordset
        Dim SqlStr As String

        ' Type 11 is the same master type that Save passes to MasterName2Code when it turns a
        ' chosen name back into a code.
        SqlStr = "Select name from master1 where mastertype=11 order by name"
        rsTemp = C_EQ.RunSqlQueryReturn(SqlStr, 1)
        ' This entry goes in ahead of the sorted names, so it is always the list's first item.
        ListMC.ListBox1.Items.Add("--All MC--")
        If rsTemp.RecordCount > 0 Then
            Do While Not rsTemp.EOF
                ListMC.ListBox1.Items.Add(rsTemp.Fields("name").Value)
                rsTemp.MoveNext()
            Loop
        End If

        KpGridW1.Grid.ColumnCount = 4
        KpGridW1.Grid.Columns(0).Name = "Material Center"
        KpGridW1.Grid.Columns(1).Name = "Min. Level (Qty.)"
        KpGridW1.Grid.Columns(2).Name = "Max. Level (Qty.)"
        KpGridW1.Grid.Columns(3).Name = "Reorder Level (Qty.)"

        KpGridW1.Width = 785

        KpGridW1.Grid.Columns(0).Width = 250
        KpGridW1.Grid.Columns(1).Width = 150
        KpGridW1.Grid.Columns(2).Width = 150
        KpGridW1.Grid.Columns(3).Width = 150

        ' The grid has a fixed number of rows and no rows are added later, so the grid holds at
        ' most 128 centres.
        KpGridW1.Grid.RowCount = 128
        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        ' Entries are read in order until the first MCCode of 0, the end mark Save leaves after
        ' the last row it stored. For example, after saving three rows, entries 0–2 are shown and
        ' entry 3 stops the loop. Exit Sub leaves Load itself, so nothing may be placed after this
        ' loop. The bound stops one short of UBound, matching Save's own limit.
        For intCnt As Integer = 0 To UBound(udtMasterItemCriticalDetails) - 1
            If udtMasterItemCriticalDetails(intCnt).MCCode = 0 Then Exit Sub
            ' SrNo is renumbered from the array position, 1-based.
            udtMasterItemCriticalDetails(intCnt).SrNo = intCnt + 1
            ' Codes are shown as names, and quantities as text with two decimals; Save reverses
            ' both conversions.
            KpGridW1.Grid.Rows.Item(intCnt).Cells(0).Value = MasterCode2Name(udtMasterItemCriticalDetails(intCnt).MCCode)
            KpGridW1.Grid.Rows.Item(intCnt).Cells(1).Value = KPCurrencyFormat(udtMasterItemCriticalDetails(intCnt).MinQty, 2)
            KpGridW1.Grid.Rows.Item(intCnt).Cells(2).Value = KPCurrencyFormat(udtMasterItemCriticalDetails(intCnt).MaxQty, 2)
            KpGridW1.Grid.Rows.Item(intCnt).Cells(3).Value = KPCurrencyFormat(udtMasterItemCriticalDetails(intCnt).ReOrdQty, 2)
        Next
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    ' Takes the grid back into udtMasterItemCriticalDetails, one entry per row down to the first row without a
    ' centre (the end mark Load stops at), and closes.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ReDim udtMasterItemCriticalDetails(999)
        For I As Integer = 0 To KpGridW1.Grid.RowCount - 1
            Dim MC As String = KpGridW1.Grid.Rows(I).Cells(0).Value & ""
            ' Appending "" turns an empty (Nothing) cell into an empty string, so a blank centre
            ' ends the loop rather than failing.
            If Len(Trim(MC)) = 0 Or I >= UBound(udtMasterItemCriticalDetails) Then Exit For
            udtMasterItemCriticalDetails(I).SrNo = I + 1
            udtMasterItemCriticalDetails(I).MCCode = C_MS.MasterName2Code(MC, 11, 0)
            ' Val reads a number from the cell text and gives 0 for an empty cell.
            udtMasterItemCriticalDetails(I).MinQty = Val(KpGridW1.Grid.Rows(I).Cells(1).Value & "")
            udtMasterItemCriticalDetails(I).MaxQty = Val(KpGridW1.Grid.Rows(I).Cells(2).Value & "")
            udtMasterItemCriticalDetails(I).ReOrdQty = Val(KpGridW1.Grid.Rows(I).Cells(3).Value & "")
        Next
        Me.Close()
    End Sub

    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' And binds tighter than Or, so the test matches F3 alone or Alt+C. Both also require
        ' column 0 and EnterKey_GridList to be False. Without the MaterialCenter_Add right,
        ' nothing happens.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) And EnterKey_GridList = False Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            ' Master_F3 is cleared before the dialog and read after it; if it is still empty, no
            ' centre was added and the grid is left alone.
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC  Master - Add"
            frmMC.ShowDialog(Me)
            ' Disposing after ShowDialog means the next F3 gets a freshly built frmMC default
            ' instance.
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The picker list is cut down to the new centre alone, and that name is put straight
            ' into the cell.
            ListMC.ListBox1.Items.Clear()
            ListMC.ListBox1.Items.Add(Master_F3)
            ListMC.ListBox1.SelectedIndex = 0
            ListMC.TextBox1.Text = Master_F3
            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            ' The column is still 0 here, so the cursor moves on to the Min cell.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        ' This runs after the block above, so it tests whichever cell is current by then. Enter on
        ' a centre cell that is still empty opens the picker instead of moving on.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
            ' GetCellDisplayRectangle is relative to the grid, so the grid control's own Left and
            ' Top are added to place the picker over the cell.
            ListMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListMC.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListMC.Focus()
            ListMC.TextBox1.Text = ""
            ListMC.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            EnterKey_NotValid = True
        ElseIf e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                Dim nMin As Double = 0
                Dim nReOrd As Double = 0
                Dim nMax As Double = 0
                nMin = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value
                nMax = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value
                nReOrd = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value
                ' The inclusive test passes when Max ≥ Reorder ≥ Min. For example, Min 5, Reorder
                ' 5, Max 10 goes on to the next row.
                If nMax >= nReOrd And nReOrd >= nMin Then
                    ' The row check keeps Enter on the last row from moving past the grid's end.
                    If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                    Exit Sub
                End If
                ' A zero counts as unset. Min 5, Max 0, Reorder 0 fails the test above but passes
                ' here, because Max is 0 and Reorder is 0. Min 0, Max 10, Reorder 20 fails every
                ' part and shows the message.
                If nMax > nReOrd Or nMax = 0 Or nReOrd = 0 Then
                    If nReOrd > nMin Or nReOrd = 0 Or nMin = 0 Then
                        If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
                ' When the check fails, the message is shown and focus goes back to the grid; the
                ' cursor stays on the Reorder cell for correction.
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Critical Level!"
                frmMsgOk.lblMsg.Text = "Maximum Level > Reorder Level > Minimum Level."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
            End If
        Else
        End If

    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9) and Enter (13) are left to the RowColEnter handler; any other character opens an
        ' editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            ' The list is emptied before the typed character goes into its text box. FindString
            ' returns -1 when nothing matches, which leaves no item selected.
            ListMC.ListBox1.Items.Clear()
            ListMC.TextBox1.Text = ""
            ListMC.TextBox1.SelectionStart = 1
            ListMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMC.Visible = True
            ListMC.Focus()
            ListMC.TextBox1.Text = e.KeyChar
            ListMC.ListBox1.SelectedIndex = ListMC.ListBox1.FindString(e.KeyChar)
            ListMC.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
            ' Quantities can't be typed into a row until it has a centre.
            If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then Exit Sub
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            ' The key that opened the box becomes its first character, and SelectionStart 1 puts
            ' the caret after it so typing carries on.
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
        Else
        End If
    End Sub

    Private Sub txtNumber_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The typed text is stored back in the same two-decimal form Load uses.
            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            txtNumber.Visible = False
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                Dim nMin As Double = 0
                Dim nReOrd As Double = 0
                Dim nMax As Double = 0
                nMin = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value
                nMax = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value
                nReOrd = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value
                ' Unlike the Enter path in RowColEnter, these comparisons are strict. For example,
                ' Min 5, Reorder 5, Max 10 fails here; it passes the test below only if a value is
                ' zero, so it shows the message.
                If nMax > nReOrd And nReOrd > nMin Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                    Exit Sub
                End If
                If nMax > nReOrd Or nMax = 0 Or nReOrd = 0 Then
                    If nReOrd > nMin Or nReOrd = 0 Or nMin = 0 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Critical Level!"
                frmMsgOk.lblMsg.Text = "Maximum Level > Reorder Level > Minimum Level."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
            End If
        Else
        End If
    End Sub

    Private Sub ListMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMC.Text_KeyDown
        ' This is the same add-a-centre path as in RowColEnter, reached while the picker, not the
        ' grid, has the key.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) And EnterKey_GridList = False Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC  Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMC.ListBox1.Items.Clear()
            ListMC.ListBox1.Items.Add(Master_F3)
            ListMC.ListBox1.SelectedIndex = 0
            ListMC.TextBox1.Text = Master_F3
            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        ' EnterKey_NotValid and EnterKey_GridList are set to True; a True EnterKey_GridList closes
        ' the F3 path above.
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' Stops the Enter from also reaching the list's text box, whose Enter sends a Tab on (a second move, to Max); no
            ' DoEvents in this handler, which would hand the box that Enter's character before the suppression holds.
            e.SuppressKeyPress = True
            ' ListBox1.Text is the selected item's text; when nothing is selected, it is empty and
            ' the centre cell is left blank.
            ListMC.TextBox1.Text = ListMC.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = ListMC.TextBox1.Text
            ListMC.Visible = False
            KpGridW1.Focus()
            ListMC.ListBox1.Text = ""
            ' Choosing a centre, even the same one again, resets all three quantities to zero
            ' formatted with two decimals.
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = KPCurrencyFormat(0, 2)
            ' The column here is always 0, so the cursor moves on to the Min cell.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub


    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Any cell gaining focus hides the picker and clears GridValueValid.
        GridValueValid = False
        ListMC.Visible = False
    End Sub

    Private Sub ListMC_Load(sender As Object, e As EventArgs) Handles ListMC.Load

    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtNumber_Load(sender As Object, e As EventArgs) Handles txtNumber.Load

    End Sub
End Class
