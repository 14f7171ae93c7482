''' <summary>
''' Collects a split of one item line's quantity across workers and processes. The caller fills the
''' public fields first. Each row is edited through floating lookup and number boxes that are placed
''' over the current cell, and pressing Enter in them writes the cell and moves to the next visible
''' column or the next row. RecalculateGrid keeps lblQty at the Qty column total, and the other
''' handlers compare that text with Grid_TagQty and Grid_MainQty. Shared globals carry results
''' between the master dialogs, frmMsgOk and the grid: Master_F3, Master_AltM, YesNoClick and the
''' EnterKey flags.
''' </summary>
Public Class FrmLabour
    ''' <summary>
    ''' Title-bar drag state: drag is True only between MouseDown and MouseUp on lblTitle, and
    ''' mousex/mousey hold the cursor's offset from the form's top-left corner.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    '--------------- for Dragging the Form --------------
    Public Rectype As Integer
    Public RectypeAdjustID As Integer
    Public Dated As Date
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public ItemGridSrno As Integer
    Public VchProcessName As String
    Public ItemCode As Long
    Public Grid_TagUnitCode As Long
    Public Grid_TagUnitName As String
    Public Grid_MainUnitName As String
    Public Grid_AltUnitName As String '  Alt unit name
    Public Grid_SubUnitName As String
    Public Grid_TagQty As Double
    Public Grid_MainQty As Double
    Public Grid_AltQty As Double ' ''Alt   Qty
    Public Grid_SubQty As Double

    ''' <summary>
    ''' Escape closes without touching YesNoClick; F2 runs the same check as the Save button.
    ''' </summary>
    Private Sub FrmLabour_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
        If e.KeyCode = Keys.F2 Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Column indexes, shared by every handler. The three hidden quantity columns come after the
    ''' visible ones, so the next-visible-column scan finds nothing after Unit and wraps to the next
    ''' row.
    ''' </summary>
    Dim GrdTag_Worker As Integer = 0
    Dim GrdTag_Process As Integer = 1
    Dim GrdTag_Qty As Integer = 2
    Dim GrdTag_Unit As Integer = 3
    Dim GrdTag_MainQty As Integer = 4
    Dim GrdTag_AltQty As Integer = 5
    Dim GrdTag_SubQty As Integer = 6
    ''' <summary>
    ''' Used as the column count, one past the last index (6).
    ''' </summary>
    Dim tmpGrdIndex As Integer = 7
    Private Sub FrmLabour_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Builds the seven columns, sets 100 fixed rows, aligns lblQty under Qty, shows the
        ' starting total and fills the unit choices from the caller's unit names.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        KpGridW1.Grid.Columns(GrdTag_Worker).Name = "Worker"
        KpGridW1.Grid.Columns(GrdTag_Process).Name = "Process"
        KpGridW1.Grid.Columns(GrdTag_Qty).Name = "Qty"
        KpGridW1.Grid.Columns(GrdTag_Unit).Name = "Unit"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "MainQty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "AltQty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "SubQty"
        KpGridW1.Grid.Columns(GrdTag_Worker).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Process).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Qty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Unit).Width = 100
        ' MainQty, AltQty and SubQty are stored per row but not shown; only the worker-default
        ' path and the reset path write them.
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Worker).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Process).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The grid has a fixed 100 rows and no code here adds more.
        KpGridW1.Grid.RowCount = 100
        ' lblQty is lined up under the Qty column, measured from the current row's Qty cell, so
        ' that the total sits below the quantities it sums.
        lblQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False).Width
        Dim r As DataGridViewRow
        ' Row headers show 1-based numbers, for example row index 0 shows "1".
        For Each r In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        Call RecalculateGrid()

        ' Main is always added. Alt is skipped only when it equals main, and sub is compared only
        ' with alt. For example, main "Kg", alt "Kg" and sub "Gm" give Kg, Gm.
        txtUnit.ListBox1.Items.Clear()
        txtUnit.ListBox1.Items.Add(Grid_MainUnitName)
        If Grid_MainUnitName = Grid_AltUnitName Then
        Else
            txtUnit.ListBox1.Items.Add(Grid_AltUnitName)
        End If
        If Grid_SubUnitName = Grid_AltUnitName Then
        Else
            txtUnit.ListBox1.Items.Add(Grid_SubUnitName)
        End If

    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' The offset is taken in screen coordinates so that MouseMove can subtract it and keep the
        ' same grab point under the cursor.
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
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' lblQty.Text is converted to Double for this comparison, so "50.000" matches 50. A
        ' mismatch shows frmMsgOk and returns to the grid unless the dialog leaves YesNoClick at
        ' something other than 0 or 27.
        If lblQty.Text <> Grid_MainQty Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Main qty. and Item Grid qty. are not matching."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then KpGridW1.Focus() : Exit Sub
        End If
        ' Leaves YesNoClick at 1 when the form closes this way. The Escape, Label6 and Button1
        ' paths close without setting it.
        YesNoClick = 1
        Me.Close()

    End Sub
    Private Sub Label6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.Click
        Me.Close()
    End Sub
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Whenever the grid or a cell gets focus, all four overlay boxes are hidden. This is the
        ' code in this form that hides txtUnit after a unit is chosen.
        KpGridW1.BackColor = Color.Transparent : KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtWorker.Visible = False
        txtProcess.Visible = False
        txtGrid1Qty.Visible = False
        txtUnit.Visible = False
    End Sub
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        ' The selection colour goes white when a cell loses focus and returns to silver on focus,
        ' so the highlight only shows while the grid is active.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    Private Sub KpGridW1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.GotFocus
        KpGridW1.BackColor = Color.Transparent : KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtWorker.Visible = False
        txtProcess.Visible = False
        txtGrid1Qty.Visible = False
        txtUnit.Visible = False
    End Sub

    ''' <summary>
    ''' Runs for keys on a grid cell. It handles F3/Alt+C (add master) and Alt/Ctrl+M (modify
    ''' master) on Worker and Process, and opens the overlay on Enter over an empty Worker, Process
    ''' or Unit cell. Otherwise it recalculates the total and, on Enter, moves on.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' And binds tighter than Or, so the key test reads F3 or (C with Alt).
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Worker And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Worker_Add = False Then Exit Sub

            frmWorker.Master_F3New = True
            ' Master_F3 is cleared before the add dialog and read after it. If it is still empty,
            ' the dialog added nothing and the handler stops without changing the cell.
            Master_F3 = ""
            frmWorker.KpBackScreen1.lblTitle.Text = "Worker  Master - Add"
            frmWorker.ShowDialog(Me) : frmWorker.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtWorker.ListBox1.Items.Clear()
            txtWorker.ListBox1.Items.Add(Master_F3) : txtWorker.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Master_F3
            ' Both return globals are cleared after use, so a later dialog never sees a stale
            ' name.
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub

            FrmProcessMaster.Master_F3New = True
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
            FrmProcessMaster.ShowDialog(Me) : FrmProcessMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(Master_F3) : txtProcess.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Worker And (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Worker_Modify = False Then Exit Sub

            ' The worker's code is looked up from the name in the cell, with category 210 for
            ' workers here and 206 for processes below. Master_AltM carries the possibly renamed
            ' master back, and an empty value leaves the cell as it was.
            frmWorker.KpBackScreen1.lblTitle.Text = "Modify Worker Master" : frmWorker.ModMasterCode = CInt(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value, 210, 0))
            frmWorker.ShowDialog(Me) : frmWorker.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtWorker.ListBox1.Items.Clear()
            txtWorker.ListBox1.Items.Add(Master_AltM) : txtWorker.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Master_AltM
            Master_AltM = ""
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub

            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Worker Master" : FrmProcessMaster.ModMasterCode = CInt(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value, 206, 0))
            FrmProcessMaster.ShowDialog(Me) : FrmProcessMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(Master_AltM) : txtProcess.ListBox1.SelectedIndex = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = Master_AltM
            Master_AltM = ""
        End If


        ' Enter on an empty Worker cell opens the lookup box over that cell instead of moving. The
        ' Process test below uses = "" and the Unit test uses Len = 0, and both are also true when
        ' the cell holds Nothing.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Worker And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = Nothing Then
            txtWorker.TextBox1.Text = ""
            txtWorker.TextBox1.SelectionStart = 1
            txtWorker.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtWorker.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtWorker.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtWorker.Visible = True
            txtWorker.Focus()
            txtWorker.TextBox1.Text = ""
            txtWorker.TextBox1.SelectionStart = 1
            If txtWorker.ListBox1.Items.Count > 0 Then
                ' Sends a space and a backspace to the focused lookup, which leaves its text empty
                ' while still feeding it key input. This is skipped when its list has no items.
                SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            End If
            Application.DoEvents()
            ' Each branch that opens an overlay sets EnterKey_NotValid and exits before the move
            ' logic, so this Enter does not also step the grid.
            EnterKey_NotValid = True
            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = "" Then
            txtProcess.TextBox1.Text = ""
            txtProcess.TextBox1.SelectionStart = 1
            txtProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtProcess.Visible = True
            txtProcess.Focus()
            txtProcess.TextBox1.Text = ""
            txtProcess.TextBox1.SelectionStart = 1
            If txtProcess.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            End If
            Application.DoEvents()
            EnterKey_NotValid = True
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) = 0 Then

            txtUnit.TextBox1.Text = ""
            txtUnit.TextBox1.SelectionStart = 1
            txtUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtUnit.Visible = True
            txtUnit.Focus()
            txtUnit.TextBox1.Text = ""
            txtUnit.TextBox1.SelectionStart = 1
            SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            EnterKey_NotValid = True : Exit Sub
        End If
        ' Finds the next visible column to the right. If one exists, cngrd and tmp both hold its
        ' index; if none does, the loop ends with tmp = ColumnCount (7) and cngrd still equals the
        ' current column.
        Dim tmp As Integer = 0
        Dim cngrd As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim Lastgrd_Insert As Integer = cngrd
        For tmp = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmp).Visible = True Then cngrd = tmp : Exit For
        Next
        ' Runs for every key that reaches this point, not only Enter, so lblQty is refreshed after
        ' each keystroke on the grid.
        Call RecalculateGrid()

        If e.KeyCode = Keys.Enter Then
            ' And binds before Or. With seven columns neither index reaches 75, so this takes the
            ' first branch exactly when a later visible column was found. For example, Qty (2)
            ' goes to Unit (3), while Unit (3) finds none and goes to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> cngrd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or cngrd > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmp)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                ' On wrapping to a new row, if that row has no worker and the total already equals
                ' Grid_TagQty, focus jumps to Save because the split is complete.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblQty.Text = Grid_TagQty Then
                    cmdSave.Focus()
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' A printable key typed on a grid cell opens that column's overlay, seeded with the typed
    ''' character and the caret after it. Keys on hidden columns do nothing.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Any runtime error jumps to the empty label at the end, so a failure here silently drops
        ' the keystroke.
        On Error GoTo err_Renamed
        ' Tab (9), Enter (13) and Escape (27) are left to the grid and RowColEnter.
        If Asc(e.KeyChar) = 9 Then Exit Sub
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Worker Then
            txtWorker.TextBox1.Text = ""
            txtWorker.TextBox1.SelectionStart = 1
            txtWorker.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtWorker.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtWorker.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtWorker.Visible = True
            txtWorker.Focus()
            txtWorker.TextBox1.Text = e.KeyChar
            txtWorker.TextBox1.SelectionStart = 1
            If txtWorker.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            End If
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Process Then
            txtProcess.TextBox1.Text = ""
            txtProcess.TextBox1.SelectionStart = 1
            txtProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtProcess.Visible = True
            txtProcess.Focus()
            txtProcess.TextBox1.Text = e.KeyChar
            txtProcess.TextBox1.SelectionStart = 1
            If txtProcess.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            End If
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
            txtUnit.TextBox1.Text = ""
            txtUnit.TextBox1.SelectionStart = 1
            txtUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtUnit.Visible = True
            txtUnit.Focus()
            txtUnit.TextBox1.Text = e.KeyChar
            txtUnit.TextBox1.SelectionStart = 1
            If txtUnit.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            End If
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
            txtGrid1Qty.TextBox1.Text = ""
            txtGrid1Qty.TextBox1.SelectionStart = 1
            txtGrid1Qty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGrid1Qty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGrid1Qty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGrid1Qty.Visible = True
            txtGrid1Qty.Focus()
            ' Val turns the typed character into a number, so typing "7" seeds "7" and typing a
            ' letter seeds "0".
            txtGrid1Qty.TextBox1.Text = Val(e.KeyChar)
            txtGrid1Qty.TextBox1.SelectionStart = 1


            Exit Sub
        End If
        Exit Sub
err_Renamed:
    End Sub
    ''' <summary>
    ''' Lets the user add or modify a worker from inside the lookup. After either action it falls
    ''' through to the same commit as Enter, and any other key returns to the lookup.
    ''' </summary>
    Private Sub txtWorker_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWorker.Text_KeyDown
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Worker_Add = False Then Exit Sub

            frmWorker.Master_F3New = True
            Master_F3 = ""
            frmWorker.KpBackScreen1.lblTitle.Text = "Worker  Master - Add"
            frmWorker.ShowDialog(Me) : frmWorker.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtWorker.ListBox1.Items.Clear()
            txtWorker.ListBox1.Items.Add(Master_F3) : txtWorker.ListBox1.SelectedIndex = 0
            txtWorker.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True

        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Worker_Modify = False Then Exit Sub

            frmWorker.KpBackScreen1.lblTitle.Text = "Modify Worker Master" : frmWorker.ModMasterCode = CInt(C_MS.MasterName2Code(txtWorker.TextBox1.Text, 210, 0))
            frmWorker.ShowDialog(Me) : frmWorker.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtWorker.ListBox1.Items.Clear()
            txtWorker.ListBox1.Items.Add(Master_AltM) : txtWorker.ListBox1.SelectedIndex = 0
            txtWorker.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        Dim tmp As Integer = 0
        Dim cngrd As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim Lastgrd_Insert As Integer = cngrd
        For tmp = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmp).Visible = True Then cngrd = tmp : Exit For
        Next

        ' The committed value is the lookup's current list text, not what was typed, and it is
        ' written to the cell before the empty check. A failed lookup therefore leaves the Worker
        ' cell empty.
        txtWorker.TextBox1.Text = txtWorker.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = txtWorker.TextBox1.Text

        ' With nothing selected, the message is shown and the overlay stays open on the same cell.
        If txtWorker.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "No Worker Found"
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            Exit Sub
        End If

        ' An empty Process cell marks a fresh row, which is filled with defaults. The quantity is
        ' the remainder: Grid_TagQty minus the current total, where lblQty.Text is converted to
        ' Double. For example, tag 100 with "60.00" shown gives 40.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = VchProcessName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPQuantityFormat(Grid_TagQty - lblQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = Grid_TagUnitName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(Grid_MainQty, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(Grid_AltQty, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(Grid_SubQty, 2)

        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = Grid_TagUnitName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"

        End If

        ' Same move rule as in RowColEnter, with 85 in place of 75 and the same outcome with seven
        ' columns. From Worker (0) it goes to Process (1).
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> cngrd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or cngrd > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmp) : KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0) : KpGridW1.Focus()

        End If

        ' Focus is moved to the grid before the overlay is hidden, with DoEvents letting the focus
        ' change be processed on either side.
        Application.DoEvents()
        txtWorker.Visible = False
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Same flow as the worker lookup, but a committed process fills no defaults; it only writes
    ''' the cell and moves on, normally to Qty.
    ''' </summary>
    Private Sub txtProcess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcess.Text_KeyDown
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub

            FrmProcessMaster.Master_F3New = True
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Worker  Master - Add"
            FrmProcessMaster.ShowDialog(Me) : FrmProcessMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(Master_F3) : txtProcess.ListBox1.SelectedIndex = 0
            txtProcess.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True

        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub

            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Worker Master" : FrmProcessMaster.ModMasterCode = CInt(C_MS.MasterName2Code(txtProcess.TextBox1.Text, 206, 0))
            FrmProcessMaster.ShowDialog(Me) : FrmProcessMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(Master_AltM) : txtProcess.ListBox1.SelectedIndex = 0
            txtProcess.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        Dim tmp As Integer = 0
        Dim cngrd As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim Lastgrd_Insert As Integer = cngrd
        For tmp = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmp).Visible = True Then cngrd = tmp : Exit For
        Next
        ' As with workers, the cell gets the list text before the empty check, so a failed lookup
        ' clears the Process cell and leaves the overlay open.
        txtProcess.TextBox1.Text = txtProcess.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = txtProcess.TextBox1.Text

        If txtProcess.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "No Process Found"
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
        End If
        If txtProcess.TextBox1.Text = "" Then Exit Sub
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> cngrd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or cngrd > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmp) : KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0) : KpGridW1.Focus()

        End If

        Application.DoEvents()
        txtProcess.Visible = False
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Commits the typed quantity on Enter and does nothing on Escape. Other keys do the column
    ''' scan but change nothing, because every action is inside the Enter branch.
    ''' </summary>
    Private Sub txtGrid1Qty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid1Qty.Text_KeyDown
        If e.KeyCode = Keys.Escape Then Exit Sub

        Dim tmp As Integer = 0
        Dim cngrd As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        For tmp = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmp).Visible = True Then cngrd = tmp : Exit For
        Next

        If e.KeyCode = Keys.Enter Then
            ' Non-numeric or zero input is stored as "0.00", so the Qty cell never holds text that
            ' cannot be summed.
            If Not IsNumeric(txtGrid1Qty.TextBox1.Text) OrElse CDbl(txtGrid1Qty.TextBox1.Text) = 0 Then txtGrid1Qty.TextBox1.Text = "0.00"
            ' The value is written only when the current cell really is Qty, and it is formatted
            ' with 2 decimals while lblQty uses QtyDecimal.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtGrid1Qty.TextBox1.Text, 2)
            ' Marks Enter as handled and suppresses its key press so it does not reach the box
            ' after the cell has been written.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            ' From Qty (2) the next visible column is Unit (3), so this normally stays on the same
            ' row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> cngrd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or cngrd > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmp) : KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0) : KpGridW1.Focus()
            End If

            txtGrid1Qty.Visible = False
            ' The total is recalculated only after the overlay is hidden and the cell is
            ' committed, so lblQty includes the new quantity.
            Call RecalculateGrid()
        End If


    End Sub
    ''' <summary>
    ''' Like the other overlays, this scan takes the next visible column after the current one.
    ''' </summary>
    Private Sub txtUnit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.Text_KeyDown
        ' Only Enter is acted on; all other keys stay with the lookup.
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            Dim tmp As Integer = 0
            Dim cngrd As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            For tmp = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmp).Visible = True Then cngrd = tmp : Exit For
            Next

            ' The cell takes the list's current text. Unlike the worker and process lookups, there
            ' is no empty check, so an empty list text is written as is.
            txtUnit.TextBox1.Text = txtUnit.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = txtUnit.TextBox1.Text

            ' Unit (3) has no visible column after it, so tmp ends at 7 and this normally takes
            ' the second branch, to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> cngrd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or cngrd > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmp)
                ' tmptestEnter_ProcessComplete is set on both branches before the grid gets focus;
                ' txtUnit itself is hidden by the grid focus handlers, not here.
                tmptestEnter_ProcessComplete = True : KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                tmptestEnter_ProcessComplete = True : KpGridW1.Focus()

            End If

        End If

    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' lblQty.Text is the value that the save check, the enter-to-save jump and the worker
        ' default quantity all read back. Any change to its format must still convert to a number.
        lblQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Qty), ConfInventoryVij.QtyDecimal)
    End Sub
End Class
