' Lets the user set up the item grid of one voucher series, whose code is in the shared
' tmpSeriesCode. ShowGridSetting reads that series' GridSetting rows into a preview grid,
' KpGridV1, with one column per row, and into a setup grid, KpGridV2, with one row per column.
' Whenever KpGridV2 raises RowColEnter2, the setup rows' captions and widths are copied back onto
' the preview columns, and grdCal shows the total width of the visible columns in lblGrd. The
' shared tmpGrdIndex holds the column count from the last load and bounds those loops. The Field
' Type cell is picked from the floating ListPriceOn list, and Ctrl+S, Alt+S or F2 save through
' cmdSave_Click.
Partial Public Class frmConfigGridSetting4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Focusing KpGridV1 and then KpGridV2 leaves the setup grid with the focus, and the width
    ''' total is recomputed each time the form is activated.
    ''' </summary>
    Private Sub frmConfigGridSetting4_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        KpGridV1.Focus()
        KpGridV2.Focus()
        grdCal()
    End Sub

    Private Sub frmConfigGridSetting4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' YesNoClick is reset to 0 before the dialog opens, so the form closes only when the
        ' dialog has set it to 1; the dialog is disposed after each use, so My.Forms builds a new
        ' one the next time.
        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            My.Forms.frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            My.Forms.frmMsgYesNo.lblTitle.Text = "Quit"
            My.Forms.frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            My.Forms.frmMsgYesNo.ShowDialog(Me)
            My.Forms.frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf (e.KeyCode = Keys.S) And (e.Control) Or (e.KeyCode = Keys.S) And (e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigGridSetting4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The list is refilled on each load so that its three entries match the Field Type texts
        ' that ShowGridSetting writes into column 5.
        ListPriceOn.ListBox1.Items.Clear()
        ListPriceOn.ListBox1.Items.AddRange(New Object() {"Fixed", "Variable", "Semi-Variable"})
        ' The row counts and column-header height come from the series configuration and are shown
        ' as text.
        With C_Config.LoadVoucherSeriesConfig(tmpSeriesCode, "")
            txtShowRowInGrid.TextBox1.Text = .RowsShowItem
            txtShowRowBSunGrid.TextBox1.Text = .RowsShowBSun
            txtColHeaderHeight.TextBox1.Text = .ColHeight
        End With
        ' SrNo order loads the saved layout with the saved Width, while Reset Default uses DefSeq
        ' order with Defwidth.
        ShowGridSetting("SrNo")
        SetupGrid_Trans()
    End Sub

    ''' <summary>
    ''' Reset Default: every column back to its default place (DefSeq) and width.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ShowGridSetting("DefSeq")
    End Sub

    ''' <summary>
    ''' Fills the preview grid KpGridV1 and the setup grid KpGridV2 from the series' GridSetting
    ''' rows. A KpGridV2 row is 0 caption, 1 width, 2 position, 3 visible, 4 field tag, 5 field
    ''' type, 6 default sequence, as cmdSave and the up/down buttons read it.
    ''' </summary>
    Private Sub ShowGridSetting(ByVal P_Order As String)
        Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("select * from GridSetting where SeriesCode = " & tmpSeriesCode & " order by " & P_Order, 1)
        ' With no rows for the series, both grids keep what they showed before and tmpGrdIndex is
        ' left unchanged.
        If Rs.RecordCount = 0 Then Exit Sub
        tmpGrdIndex = Rs.RecordCount
        KpGridV2.Grid.CurrentCell = Nothing
        KpGridV1.Grid.ColumnCount = tmpGrdIndex
        KpGridV2.Grid.ColumnCount = 7
        KpGridV2.Grid.RowCount = tmpGrdIndex
        Dim Caps() As String = {"Caption", "Width", "Position", "Visible", "Field", "Field Type", "Def. Seq."}
        For I As Integer = 0 To 6
            KpGridV2.Grid.Columns(I).Name = Caps(I)
            ' Only Caption, Width and Field Type are shown; the other four columns stay hidden but
            ' still hold their values.
            KpGridV2.Grid.Columns(I).Visible = (I = 0 Or I = 1 Or I = 5)
        Next
        For I As Integer = 0 To tmpGrdIndex - 1
            ' Any non-zero number or the text TRUE in any case counts as visible, so both 1 and -1
            ' do, while an empty or null field counts as hidden.
            Dim Vis As Boolean = Val(Rs.Fields("Visible").Value & "") <> 0 Or UCase(Rs.Fields("Visible").Value & "") = "TRUE"
            ' Any FldType other than the Fixed or Variable enum values, including an empty one,
            ' shows as Semi-Variable.
            Dim FldType As String = "Semi-Variable"
            If Val(Rs.Fields("FldType").Value & "") = Grid_FieldType.Fixed Then FldType = "Fixed"
            If Val(Rs.Fields("FldType").Value & "") = Grid_FieldType.Variable Then FldType = "Variable"
            KpGridV1.Grid.Columns(I).Name = Rs.Fields("Caption").Value & ""
            ' A grid column is at least 5 wide (its MinimumWidth), also for a stored 0.
            KpGridV1.Grid.Columns(I).Width = Math.Max(5, Val(Rs.Fields(If(P_Order = "DefSeq", "Defwidth", "Width")).Value & ""))
            KpGridV1.Grid.Columns(I).Tag = Rs.Fields("GridID").Value & ""
            KpGridV1.Grid.Columns(I).Visible = Vis
            With KpGridV2.Grid.Rows(I)
                .Cells(0).Value = KpGridV1.Grid.Columns(I).Name
                .Cells(1).Value = KpGridV1.Grid.Columns(I).Width
                ' Position is the row's place in the chosen order, from 0 to tmpGrdIndex - 1, not
                ' a stored value.
                .Cells(2).Value = I
                .Cells(3).Value = Vis
                .Cells(4).Value = KpGridV1.Grid.Columns(I).Tag
                .Cells(5).Value = FldType
                .Cells(6).Value = Val(Rs.Fields("DefSeq").Value & "")
                .Tag = KpGridV1.Grid.Columns(I).Tag
                ' The setup row of a hidden column is hidden too, so the row search in
                ' RowColEnter2 passes over it.
                .Visible = Vis
            End With
            Rs.MoveNext()
        Next
        T1()
        grdCal()
    End Sub

    Private Sub KpGridV2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV2.Load
        KpGridV2.BackColor = Color.Transparent
    End Sub

    Private Sub grdCal()
        ' The count starts from 0 and adds each visible width; late conversion adds the label text
        ' and the width as numbers, so visible widths 100 and 60 with a hidden 40 give 160.
        lblGrd.Text = 0
        For i As Integer = 0 To tmpGrdIndex - 1
            If KpGridV1.Grid.Columns(i).Visible = True Then
                If KpGridV1.Grid.Columns(i).Visible = True Then
                    lblGrd.Text = lblGrd.Text + KpGridV1.Grid.Columns(i).Width
                End If
            End If
        Next
    End Sub

    Private Sub KpGridV2_RowColEnter2(ByVal sender As Object) Handles KpGridV2.RowColEnter2
        ' The cursor moves through Caption, Width and Field Type in turn: column 0 jumps to 1,
        ' column 1 jumps to 5, and an empty Field Type keeps the cursor on column 5 until a type
        ' is chosen.
        Dim tmpCurrGrdCellIndex As Integer = KpGridV2.Grid.CurrentCell.ColumnIndex
        Dim tmpNextRowsrchIndex As Integer
        If KpGridV2.Grid.CurrentCell.ColumnIndex = 0 Then
            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(1)

        ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 1 Then
            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(5)
        ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 5 And Len(KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(5).Value) = 0 Then
            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(5)
        Else
            ' This finds the next row below whose caption cell is visible; if there is none, the
            ' loop ends at RowCount and the cursor stays where it is.
            For tmpNextRowsrchIndex = KpGridV2.Grid.CurrentCell.RowIndex + 1 To KpGridV2.Grid.RowCount - 1
                If KpGridV2.Grid.Rows(tmpNextRowsrchIndex).Cells(0).Visible = True Then
                    Exit For
                End If
            Next
            If tmpNextRowsrchIndex >= KpGridV2.Grid.RowCount Then
            ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex <> tmpCurrGrdCellIndex And KpGridV2.Grid.CurrentCell.ColumnIndex <> 50 Or tmpCurrGrdCellIndex > 50 Then
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(tmpNextRowsrchIndex)
            Else
                ' The cursor goes to the caption cell of that next visible row.
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(tmpNextRowsrchIndex).Cells(0)
            End If
        End If
        ' Copies each row's name and width back onto the matching column; a width cell that holds
        ' no number, or one below the column's minimum width, leaves that column's width as it is.
        Dim tmpWidth As Double
        For tmpNextRowsrchIndex = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(tmpNextRowsrchIndex).Name = KpGridV2.Grid.Rows(tmpNextRowsrchIndex).Cells(0).Value
            ' CInt rounds the parsed width, so 120.6 becomes 121.
            If Double.TryParse(Convert.ToString(KpGridV2.Grid.Rows(tmpNextRowsrchIndex).Cells(1).Value), tmpWidth) AndAlso CInt(tmpWidth) >= KpGridV1.Grid.Columns(tmpNextRowsrchIndex).MinimumWidth Then
                KpGridV1.Grid.Columns(tmpNextRowsrchIndex).Width = CInt(tmpWidth)
            End If
        Next
        KpGridV2.Grid.Rows(0).Cells(2).Value = KpGridV2.Grid.Rows(0).Cells(2).Value
        ' The total in lblGrd is refreshed after the widths have changed.
        grdCal()
    End Sub

    Private Sub KpGridV2_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV2.RowColKeyDown
        If KpGridV2.Grid.CurrentCell Is Nothing Then Exit Sub
        ' Enter on an empty Field Type cell opens ListPriceOn over that cell. The cell's display
        ' rectangle is relative to the grid, so KpGridV2's Left and Top are added to place the
        ' list in the same coordinates as KpGridV2.
        If KpGridV2.Grid.CurrentCell.ColumnIndex = 5 And e.KeyCode = Keys.Enter And Len(KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(5).Value) = 0 Then
            ListPriceOn.Left = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Left + KpGridV2.Left
            ListPriceOn.Top = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Top + KpGridV2.Top
            ListPriceOn.Width = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Width
            ' DoEvents lets the move and resize be processed before the list is shown and focused.
            Application.DoEvents()
            ListPriceOn.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListPriceOn.Focus()
            ListPriceOn.TextBox1.Text = ""
            ListPriceOn.TextBox1.SelectionStart = 1
            ' A space keystroke is queued to whichever control has the focus then, normally the
            ' list that was just focused.
            SendKeys.Send(" ")
            EnterKey_NotValid = True
        End If
    End Sub

    Private Sub KpGridV2_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV2.RowColKeyPress
        ' Keys.Tab and Keys.Enter equal the character codes 9 and 13, so tab and carriage return
        ' are ignored here, as is any key while the grid has no current cell.
        If KpGridV2.Grid.CurrentCell Is Nothing Then Exit Sub
        If Asc(e.KeyChar) = Keys.Tab Then
        ElseIf Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Enter Then
            Exit Sub
        ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 5 Then
            ListPriceOn.TextBox1.Text = ""
            ListPriceOn.TextBox1.SelectionStart = 1

            ListPriceOn.Left = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Left + KpGridV2.Left
            ListPriceOn.Top = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Top + KpGridV2.Top
            ListPriceOn.Width = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Width
            ListPriceOn.Visible = True

            ListPriceOn.Focus()
            ListPriceOn.TextBox1.Text = e.KeyChar
            ListPriceOn.TextBox1.SelectionStart = 1
        Else
        End If
    End Sub

    Private Sub KpGridV2_RowColValid(ByVal sender As Object) Handles KpGridV2.RowColValid
        ' Every cell value is accepted here, because the flag is set without checking the value.
        GridValueValid = True
    End Sub
End Class
