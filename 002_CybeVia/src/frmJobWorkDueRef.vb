' Presents a twelve-column entry grid for reference numbers, items, up to five configurable
' parameters, quantity, due date and job charges, with columns shown and captioned from an item
' group's parameter configuration. Load reads the item group master, may replace ItemGrpCode with
' -1, then loads ConfigParam, which the key handlers read to decide whether each parameter column
' takes free text or a predefined list. RowColEnter handles F9, F3/Alt+C pick dialogs and Enter
' navigation, while RowColKeyPress opens an overlay editor (txtParaOpen, txtParaPredifine or
' txtNumber) placed over the current cell and seeded with the typed character. The shared
' Master_F3 value carries a pick back from frmParameterPreDefine, and the title label works as a
' drag handle for moving the window.
Imports System.Threading

Public Class frmJobWorkDueRef
    ''' <summary>
    ''' Set by MouseDown and cleared by MouseUp on the title label, so MouseMove moves the form only
    ''' while the button is held.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' mousex and mousey hold the cursor's offset from the form's top-left corner at the press, so
    ''' the form keeps that offset while dragged: Left 200 and cursor X 230 give mousex 30, and a
    ''' cursor at X 300 then puts Left at 270.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer

    ''' <summary>
    ''' Both start at 5 and are overwritten in Load with ConfigParam.SrNo.
    ''' </summary>
    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ItemNoOfParaDefine As Integer = 5

    ''' <summary>
    ''' Must be set by the caller before the form loads, because Load reads it; Load may replace it
    ''' with -1, and that replaced value is what the list overlay and pick dialog receive
    ''' afterwards.
    ''' </summary>
    Public ItemGrpCode As Long

    ''' <summary>
    ''' Filled once in Load and read by every key handler: Predefine1..5 pick list (1) or free text
    ''' (0), ParaMaxChr1..5 give length limits, ParaCaption1..5 give headers and SrNo gives how many
    ''' parameter columns show.
    ''' </summary>
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting


    ''' <summary>
    ''' Column indexes 0 to 11; Param1 to Param5 must stay contiguous (2 to 6) because Load and the
    ''' Enter navigation address them as GrdTag_Param1 plus an offset, and ColumnCount in Load must
    ''' cover the highest index.
    ''' </summary>
    Dim GrdTag_RefNo As Integer = 0
    Dim GrdTag_ItemName As Integer = 1
    Dim GrdTag_Param1 As Integer = 2
    Dim GrdTag_Param2 As Integer = 3
    Dim GrdTag_Param3 As Integer = 4
    Dim GrdTag_Param4 As Integer = 5
    Dim GrdTag_Param5 As Integer = 6
    Dim GrdTag_Qty As Integer = 7
    Dim GrdTag_DueDate As Integer = 8
    Dim GrdTag_JobChargeItm As Integer = 9
    Dim GrdTag_JobCharges As Integer = 10
    Dim GrdTag_JobChargesAmt As Integer = 11


    ''' <summary>
    ''' Records where inside the form the title was grabbed, before any MouseMove uses the offset.
    ''' </summary>
    Private Sub lblTitle_MouseDown(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseDown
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

    Private Sub lblTitle_MouseUp(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub frmJobWorkDueRef_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape is tested before the Save-enabled check, so it closes the form even while Save is
        ' disabled.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Exit Sub
        End If

        If cmdSave.Enabled = False Then
            Exit Sub
        End If

        ' And binds tighter than Or here, so the test reads as S with Ctrl, or S with Alt, or F2
        ' while Save is enabled.
        If e.KeyCode = Keys.S And e.Control Or e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 And cmdSave.Enabled Then
            Exit Sub

        End If

    End Sub

    Private Sub frmJobWorkDueRef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Twelve columns, matching the GrdTag indexes 0 to 11; fewer would make the later
        ' Columns(...) lookups fail.
        KpGridW1.Grid.ColumnCount = 12

        KpGridW1.Grid.Columns(GrdTag_RefNo).Name = "Ref. No."
        KpGridW1.Grid.Columns(GrdTag_ItemName).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_Qty).Name = "Qty."
        KpGridW1.Grid.Columns(GrdTag_DueDate).Name = "Due Date"
        KpGridW1.Grid.Columns(GrdTag_JobChargeItm).Name = "Job Charges Item"
        KpGridW1.Grid.Columns(GrdTag_JobCharges).Name = "Job Charges"
        KpGridW1.Grid.Columns(GrdTag_JobChargesAmt).Name = "Job Charges Amt."

        KpGridW1.Grid.Columns(GrdTag_RefNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemName).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Qty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_DueDate).Width = 100
        KpGridW1.Grid.Columns(GrdTag_JobChargeItm).Width = 150
        KpGridW1.Grid.Columns(GrdTag_JobCharges).Width = 100
        KpGridW1.Grid.Columns(GrdTag_JobChargesAmt).Width = 150

        KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_DueDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_JobChargeItm).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_JobCharges).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_JobChargesAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' All five parameter columns start hidden; the configuration loop below shows only the
        ' first SrNo of them.
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False

        ' A fixed 100 rows, each numbered from 1 in its row header, so row index 0 shows "1".
        KpGridW1.Grid.RowCount = 100
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        Dim ParamGrp As MasterStuctures.udtMasterItemGrp
        ParamGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)

        ' A group whose ParameterConfigType is 0 has no parameter setup of its own, so -1 is used
        ' instead, and the configuration, list overlay and pick dialog all work with -1 from here
        ' on.
        If ParamGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If

        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' Passed after the fallback above, so the list overlay uses the same group code as
        ' ConfigParam.
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        ConfigNoOfParaDefine = ConfigParam.SrNo
        ItemNoOfParaDefine = ConfigParam.SrNo

        ' SrNo is expected to be 0 to 5: with SrNo 3, columns 2, 3 and 4 become visible with
        ' ParaCaption1 to 3 while Param4 and Param5 stay hidden, and with SrNo 0 the loop does not
        ' run.
        For i As Integer = 0 To ConfigParam.SrNo - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = True
            If i = 0 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption1
            End If
            If i = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption2
            End If
            If i = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption3
            End If
            If i = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption4
            End If
            If i = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption5
            End If
        Next

        ' Sums only visible columns; with SrNo 2 the visible widths are
        ' 100+150+150+150+100+100+150+100+150 = 1150, so the grid becomes 1235 wide and the form
        ' 1305.
        Dim GridWidth As Long = 0
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(i).Visible = True Then
                GridWidth = GridWidth + KpGridW1.Grid.Columns(i).Width
            End If
        Next
        KpGridW1.Width = GridWidth + 85
        ' This position is replaced below once the form width is known.
        cmdSave.Left = KpGridW1.Width - 135
        lblTitle.Width = KpGridW1.Width
        lblBottom.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        ' Puts Save's right edge 5 pixels left of the form's centre, with Quit starting 100 pixels
        ' right of Save's left edge, so the pair sits about the middle.
        cmdSave.Left = (Me.Width / 2) - (cmdSave.Width + 5)
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100
        KpGridW1.Focus()

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Silver selection while a grid cell has focus and white once focus leaves, so the cell
        ' under an overlay editor does not show a selection colour.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Runs the key checks in a fixed order: F9 first, then F3/Alt+C picks, then Enter on an empty
    ''' list column, then Enter navigation; a branch that exits skips every later one.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.F9 Then
            Call RecalculateGrid()
            Exit Sub
        End If

        ' F3 or Alt+C on Param1 opens the pick dialog only when Predefine1 is 1; Master_F3 is
        ' cleared before showing so a value left from an earlier pick cannot be taken as this one.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If ConfigParam.Predefine1 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
                frmParameterPreDefine.ShowDialog()
                ' Disposing the default form instance makes the next reference create a fresh one,
                ' which is why its properties are set again before each ShowDialog.
                frmParameterPreDefine.Dispose()
                ' An empty Master_F3 after the dialog means nothing was chosen, and the cell is
                ' left unchanged.
                If Master_F3 = "" Then
                    Exit Sub
                End If
                ' After a pick the handler does not exit; with F3 as the key none of the Enter
                ' checks match, so control reaches e.Handled = True at the end.
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""

                Call Application.DoEvents()
            End If

        End If

        ' Same pick flow for Param2, using Predefine2, ParaMaxChr2 and parameter number 2.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If ConfigParam.Predefine2 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                Call Application.DoEvents()

            End If
        End If

        ' Same pick flow for Param3 with its own settings.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If ConfigParam.Predefine3 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                Call Application.DoEvents()
            End If
        End If

        ' Same pick flow for Param4 with its own settings.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If ConfigParam.Predefine4 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                Call Application.DoEvents()
            End If
        End If

        ' Same pick flow for Param5 with its own settings.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If ConfigParam.Predefine5 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                Call Application.DoEvents()
            End If
        End If

        ' Len of an unset cell value (Nothing) is 0, so Enter on a never-filled Param1 cell opens
        ' the list overlay instead of moving on.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            If ConfigParam.Predefine1 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' The cell rectangle is relative to the grid, so the grid control's Left and Top
                ' are added to place the overlay over the cell in the form's coordinates.
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                ' Items are cleared first and ListLoadType then selects Param1's list, so entries
                ' from another column's list are not kept.
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                ' Lets queued window messages run before the overlay is shown and focused.
                Call Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' For Param1 the space-then-backspace keystrokes go only when the list already has
                ' items; Param2 to Param5 send them unconditionally. The pair leaves the text
                ' empty but passes two keystrokes through the focused overlay.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Application.DoEvents()
                ' Exits so this Enter does not also run the navigation below and move off the
                ' cell.
                Exit Sub
            End If
        End If
        ' Same empty-cell Enter handling for Param2 through its own Predefine flag and list type.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            If ConfigParam.Predefine2 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                Call Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Same empty-cell Enter handling for Param3.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            If ConfigParam.Predefine3 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                Call Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        ' Same empty-cell Enter handling for Param4.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            If ConfigParam.Predefine4 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                Call Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        ' Same empty-cell Enter handling for Param5.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            If ConfigParam.Predefine5 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                Call Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        ' Col ends as the next visible column to the right in this row, or stays the current
        ' column when none is visible; i keeps the found index only because of Exit For, since a
        ' finished loop leaves i at ColumnCount.
        Dim Col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim column As Integer = Col
        Dim i As Integer
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                Col = i
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' And binds before Or, and with 12 columns Col never exceeds 11, so this reduces to "a
            ' visible column lies to the right": from Qty (7) with Due Date visible, i is 8 and
            ' Enter moves there.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> Col And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or Col > 75 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            Else
                ' From the last visible column, Enter moves to the first visible column from Param1
                ' onward in the next row.
                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                    ' From Job Charges Amt. (11) nothing lies to the right, so Enter goes to the
                    ' next row; with SrNo 0 all parameter columns are hidden and the loop steps on
                    ' to Qty (7). On the last row (index 99) the cell stays put.
                    Dim NextCol As Integer = GrdTag_Param1
                    Do While Not KpGridW1.Grid.Columns(NextCol).Visible
                        NextCol = NextCol + 1
                    Loop
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(NextCol)
                End If
                KpGridW1.Focus()

                Exit Sub
            End If
        End If
        ' Reached by every key that did not exit earlier, including an Enter that moved within the
        ' row; an Enter that wrapped to the next row left through Exit Sub without setting
        ' Handled.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A printable key in a parameter or Qty cell opens the matching overlay editor over that cell
    ''' and passes it the typed character; other columns open nothing here.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
            ' For each parameter column, the choice between free text and a predefined list, and
            ' the maximum length, come from that column's own Predefine and ParaMaxChr settings.
            Dim CurCol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' For a parameter column exactly one of ColOpen and ColList is true when its Predefine
            ' flag is 0 or 1; any other flag value makes both false, and no overlay opens.
            Dim ColOpen As Boolean = (CurCol = GrdTag_Param1 And ConfigParam.Predefine1 = 0) Or (CurCol = GrdTag_Param2 And ConfigParam.Predefine2 = 0) Or (CurCol = GrdTag_Param3 And ConfigParam.Predefine3 = 0) Or (CurCol = GrdTag_Param4 And ConfigParam.Predefine4 = 0) Or (CurCol = GrdTag_Param5 And ConfigParam.Predefine5 = 0)
            Dim ColList As Boolean = (CurCol = GrdTag_Param1 And ConfigParam.Predefine1 = 1) Or (CurCol = GrdTag_Param2 And ConfigParam.Predefine2 = 1) Or (CurCol = GrdTag_Param3 And ConfigParam.Predefine3 = 1) Or (CurCol = GrdTag_Param4 And ConfigParam.Predefine4 = 1) Or (CurCol = GrdTag_Param5 And ConfigParam.Predefine5 = 1)
            If ColOpen Then
                txtParaOpen.TextLoadType = TextLoadType.ProperCase
                ' Starts from Param1's limit and is replaced by the current column's own limit
                ' below.
                txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr1
                If CurCol = GrdTag_Param2 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr2
                If CurCol = GrdTag_Param3 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr3
                If CurCol = GrdTag_Param4 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr4
                If CurCol = GrdTag_Param5 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr5
                txtParaOpen.TextBox1.SelectionStart = 1
                txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaOpen.Visible = True

                txtParaOpen.Focus()
                ' The typed key becomes the overlay's text, and SelectionStart 1 puts the caret
                ' after it so further typing appends.
                txtParaOpen.TextBox1.Text = e.KeyChar
                txtParaOpen.TextBox1.SelectionStart = 1

            ElseIf ColList Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                ' Selects which parameter's list the overlay loads, by the column that has the
                ' cell.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                End If

                ' Set again on every open, so the list uses the group code left by Load's
                ' fallback.
                txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.Text = e.KeyChar
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Sent after the typed character is in place, so the two keystrokes reach the
                ' overlay with that character already present.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        ' Typing in Qty opens the numeric overlay seeded with the key, then sets the shared
        ' CompInfo.EnterKey_NotValid flag, which nothing in this form resets.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If

    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtParaOpen_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtParaOpen.Text_KeyDown

    End Sub

    Private Sub txtParaOpen_Text_LostFocus(sender As Object, e As EventArgs) Handles txtParaOpen.Text_LostFocus
        ' Hides the free-text overlay once its text box loses focus, so it does not stay over a
        ' cell that is no longer current.
        txtParaOpen.Visible = False
    End Sub

    Private Sub txtParaPredifine_Load(sender As Object, e As EventArgs) Handles txtParaPredifine.Load

    End Sub
    Private Sub RecalculateGrid()

    End Sub
    Private Sub txtParaPredifine_LostFocus(sender As Object, e As EventArgs) Handles txtParaPredifine.LostFocus


    End Sub

    Private Sub frmItemParameter_Shown(sender As Object, e As EventArgs)
        ' Centres the form on the primary screen's working area: a 1920×1040 area and a 1305×600
        ' form give X 307.5, which converts to 308, and Y 220.
        Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2), (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2))
    End Sub
End Class
