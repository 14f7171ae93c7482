' Records a blend production voucher. The user picks a blend in KpListBox1, and LoadBomMaster
' loads it by code. Rows in KpGridW1 are then edited through floating editors (process list, item
' list, quantity, GPL percentage, weight) that RowColKeyPress places over the current cell. Each
' editor's Enter handler writes its value back to the cell, calls CalcGridWeight when the value
' feeds the weight, and moves to the next visible column or to column 0 of the next row. Edits to
' MLR, lot size and KpText10 rerun SetBlendQty. Saving checks the job card, blend name and first
' item row, packs the header controls and grid rows into one type 8 voucher structure, and passes
' it to SaveInvTransaction2.
Imports VB = Microsoft.VisualBasic
Partial Public Class FrmBlendProduction
    ''' <summary>
    ''' VchCode is passed to the save as the voucher's code. A ModVchCode above zero makes a
    ''' successful save close the form instead of resetting it for the next entry.
    ''' </summary>
    Public VchCode, ModVchCode As Long
    ''' <summary>
    ''' Copied unchanged into the voucher header on save.
    ''' </summary>
    Dim AutoVchNo As Integer
    ''' <summary>
    ''' Set to 8 inside cmdSave_Click. The item block check in ListMaster_Text_KeyDown reads this
    ''' same field, so it uses whatever value the field holds at that moment.
    ''' </summary>
    Dim InventryVchtype As Integer
    ''' <summary>
    ''' Key of the JobCard row read on save. Single quotes in it are doubled before it is put into
    ''' the SQL text, so the string literal stays closed.
    ''' </summary>
    Dim FormID As String
    ''' <summary>
    ''' Column indexes of KpGridW1. On save, columns 0 to 9 are copied in this order into Desc1 to
    ''' Desc10, so renumbering a column changes which Desc field receives it.
    ''' </summary>
    Dim GrdTagProcessName As Integer = 0
    Dim GrdTagItemName As Integer = 1
    Dim GrdTagPtype As Integer = 2
    Dim GrdTagPercantageGPL As Integer = 3
    Dim GrdTagWT As Integer = 4
    Dim GrdTagConcentration As Integer = 5
    Dim GrdTagWtGram As Integer = 6
    Dim GrdTagPricePerKg As Integer = 7
    Dim GrdTagPercentage As Integer = 8
    Dim GrdTagCalcWeight As Integer = 9
    ''' <summary>
    ''' Equals the number of grid columns described above, indexes 0 through 9.
    ''' </summary>
    Dim GrdTagConsumed_ColCount As Integer = 10
    Dim SelectedBomCode As Long

    ''' <summary>
    ''' These four handlers are attached with AddHandler, not Handles clauses. They run in addition
    ''' to the handlers bound declaratively below.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf FrmBlendProduction_Load
        AddHandler txtBlend1.Text_Change, AddressOf txtBlend1_Text_Change
        AddHandler KpGridW1.RowColEnter, AddressOf KpGridW1_RowColEnter
        AddHandler txtDate.Text_KeyDown, AddressOf txtDate_Text_KeyDown
    End Sub

    Private Sub FrmBlendProduction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F2 or Alt+S saves and Esc closes. Both checks run on every key, so each shortcut works
        ' no matter which child control raised the form's KeyDown.
        If e.KeyCode = Keys.F2 Or (e.Alt And e.KeyCode = Keys.S) Then
            cmdSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            cmdQuit_Click(sender, e)
        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides every overlay editor whenever a grid cell regains focus, so a half-used editor is not
    ''' left floating over a different cell.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtGridProcess.Visible = False
        txtGridQty.Visible = False
        ListMaster.Visible = False
        txtGPLPer.Visible = False
        txtWT.Visible = False
    End Sub
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        ' The selection colour follows the back colour of the current row's first cell. White is
        ' used when that cell has no colour set, so a coloured row keeps its shade while selected.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Style.BackColor.IsEmpty Then
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        Else
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Style.BackColor
        End If

    End Sub

    ''' <summary>
    ''' Commits the GPL percentage editor on Enter. Other keys are left to the editor control.
    ''' </summary>
    Private Sub txtGPLPer_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGPLPer.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim Ri As Integer
            Dim c As Integer
            Dim g As Integer
            Dim CellIndex As Integer
            Dim TextQty As String

            Dim CurCellSelected As Integer

            CurCellSelected = KpGridW1.Grid.CurrentCell.ColumnIndex
            c = CurCellSelected
            Ri = 0
            ' Looks for the next visible column to the right in the current row. On Exit For, Ri
            ' and CurCellSelected both hold that column. If none is visible, the loop finishes
            ' with Ri equal to ColumnCount and CurCellSelected still equal to the current column.
            For Ri = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Ri).Visible = True Then
                    CurCellSelected = Ri
                    Exit For
                End If
            Next
            g = Ri

            ' The value shown in the list part is taken as the entry, replacing whatever was
            ' typed.
            txtGPLPer.TextBox1.Text = txtGPLPer.ListBox1.Text


            ' Stores the text as entered, without numeric formatting, and then has CalcGridWeight
            ' recompute the row's derived columns.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTagPercantageGPL).Value = txtGPLPer.TextBox1.Text
            Call CalcGridWeight(KpGridW1.Grid.CurrentRow.Index)

            ' And binds tighter than Or. When a visible column was found to the right (for example
            ' current 3, next visible 4), CurCellSelected differs from the current column and
            ' focus moves to cell g of the same row. When none was found, CurCellSelected equals
            ' the current column and focus goes to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurCellSelected And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurCellSelected > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(g)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            ' Lets the grid process the focus change before the editor is hidden, then lets the
            ' hide repaint.
            Application.DoEvents()
            txtGPLPer.Visible = False
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Same commit sequence as the GPL editor, but for the weight column.
    ''' </summary>
    Private Sub txtWT_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWT.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim Ri As Integer
            Dim c As Integer
            Dim g As Integer
            Dim CellIndex As Integer
            Dim TextQty As String

            Dim CurCellSelected As Integer

            CurCellSelected = KpGridW1.Grid.CurrentCell.ColumnIndex
            c = CurCellSelected
            Ri = 0
            For Ri = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Ri).Visible = True Then
                    CurCellSelected = Ri
                    Exit For
                End If
            Next
            g = Ri

            txtWT.TextBox1.Text = txtWT.ListBox1.Text


            ' The raw text goes into the WT cell, and CalcGridWeight then recalculates the row
            ' from it.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTagWT).Value = txtWT.TextBox1.Text
            Call CalcGridWeight(KpGridW1.Grid.CurrentRow.Index)

            ' Moves to the next visible column, or to column 0 of the next row, by the same test
            ' as in the GPL handler.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurCellSelected And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurCellSelected > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(g)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            Application.DoEvents()
            txtWT.Visible = False
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the item master in add mode, but only when the user's item-add permission
    ''' is set.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then
                Exit Sub
            End If
            ' The dialog reports the new item's name through GlobalConstant.Master_F3. An empty
            ' value after it closes means nothing was added.
            frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is reduced to the returned name only. Execution then falls through to the
            ' Enter logic below, so a newly added item goes straight into the grid.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then
                Exit Sub
            End If
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Dim Vch_Item_Text As String
        Dim Vch_Item_Dis_Per As Double
        Dim Vch_Item_Tax_Per As Double
        Dim Vch_Item_Gst_Per As Double
        Dim Vch_Item_Comp_Dis_Per(4) As String
        Dim Vch_Item_Manu_Dis_Per(4) As String
        Dim CurCellSelected As Integer
        Dim CellIndex As Integer
        Dim Ri As Integer
        Dim c As Integer
        Dim g As Integer
        Vch_Item_Text = ""
        Vch_Item_Dis_Per = 0
        Vch_Item_Tax_Per = 0
        Vch_Item_Gst_Per = 0


        CurCellSelected = KpGridW1.Grid.CurrentCell.ColumnIndex
        c = CurCellSelected
        Ri = 0
        ' Finds the next visible column in the row, as in the other editors. Here CurCellSelected
        ' is used directly as the new current cell, so with no visible column to the right the
        ' focus stays on the item cell.
        For Ri = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Ri).Visible = True Then
                CurCellSelected = Ri
                Exit For
            End If
        Next
        g = Ri
        ' Sets the shared Enter-key flags before the entry is committed to the grid.
        EnterkeyForDllProcess = True
        EnterKey_GridList = True
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        ' A blocked item for this voucher type is refused. A message gives the block remark, and
        ' the editor is cleared and left open for another choice.
        If MasterStuctures.BlockMasterYesNo(GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0), InventryVchtype) = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Block Master"
            frmMsgOk.lblMsg.Text = ListMaster.TextBox1.Text & " Master is blocked .( " & MasterStuctures.BlockMasterRemark(GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0), InventryVchtype) & " )"
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()
            ListMaster.TextBox1.Text = ""
            ListMaster.StopValidListAfterEnter = True
            ListMaster.Focus()

            Exit Sub
        End If


        ' An empty name shows a warning and then leaves the editor open without touching the grid.
        If ListMaster.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListMaster.TextBox1.Text = "" Then


            Exit Sub
        End If

        Vch_Item_Text = ListMaster.TextBox1.Text
        tmptestEnter_ProcessComplete = True
        ' Writes the item name, and writes into the Ptype column the name of the item's parent
        ' group, found by resolving name to code, code to group code, and group code to name.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTagItemName).Value = Vch_Item_Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTagPtype).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterCode2ParGrpCode(GlobalConstant.C_MS.MasterName2Code(Vch_Item_Text, 6, 0)))
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurCellSelected)
        Application.DoEvents()

        KpGridW1.Focus()

        ' Hides and empties the item list after the grid has taken focus, so the next key press in
        ' another item cell starts with no leftover entries.
        ListMaster.Visible = False
        ListMaster.TextBox1.Text = ""
        ListMaster.ListBox1.Items.Clear()

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Mirrors the item list handler for the process column, using the process master's add and
    ''' modify permissions and dialogs.
    ''' </summary>
    Private Sub txtGridProcess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridProcess.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then
                Exit Sub
            End If
            FrmProcessMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            ' The add dialog returns the new process name in Master_F3, and the list is reduced to
            ' that name before the Enter logic below commits it.
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            txtGridProcess.ListBox1.Items.Clear()
            txtGridProcess.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtGridProcess.ListBox1.SelectedIndex = 0
            txtGridProcess.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then
                Exit Sub
            End If
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            FrmProcessMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtGridProcess.TextBox1.Text, ConstMasters.ProcessMaster, 0)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            txtGridProcess.ListBox1.Items.Clear()
            txtGridProcess.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtGridProcess.ListBox1.SelectedIndex = 0
            txtGridProcess.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Dim CurCellSelected As Integer
        Dim Vch_Process_Info As MasterStuctures.udtMasterProcess
        Dim CellIndex As Integer
        Dim Ri As Integer
        Dim c As Integer
        Dim g As Integer


        CurCellSelected = KpGridW1.Grid.CurrentCell.ColumnIndex
        c = CurCellSelected
        Ri = 0
        For Ri = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Ri).Visible = True Then
                CurCellSelected = Ri
                Exit For
            End If
        Next
        g = Ri

        ' The selected list entry replaces the typed text before lookup.
        txtGridProcess.TextBox1.Text = txtGridProcess.ListBox1.Text

        ' The process record is loaded by code. The cell receives the record's stored Name, not
        ' the typed text, so the grid shows the master's own spelling.
        Vch_Process_Info = MasterStuctures.LoadProcessMaster(GlobalConstant.C_MS.MasterName2Code(txtGridProcess.TextBox1.Text, ConstMasters.ProcessMaster, 0))
        If txtGridProcess.TextBox1.Text <> "" Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTagProcessName).Value = Vch_Process_Info.Name

        ' With no name selected, a warning is shown and the method returns. The editor stays
        ' visible and the cursor does not move.
        If txtGridProcess.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Process Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If txtGridProcess.TextBox1.Text = "" Then
            Exit Sub
        End If

        ' Advances to the next visible column or to column 0 of the next row, by the same And/Or
        ' test used by the other editors.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurCellSelected And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurCellSelected > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(g)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If

        Application.DoEvents()
        txtGridProcess.Visible = False
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Opens the overlay editor for the current column on the first typed character. Any error
    ''' inside jumps to errhand and is ignored, so the key press simply has no effect.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        On Error GoTo errhand
        Dim text_visible As Boolean
        Dim Vch_Item_Text As String
        Dim Rec_S_NO As String
        Dim Rec_Total As String
        Dim Rec_Pur_Date As String
        Dim Rec_Col(4) As String
        Dim Rec_Row As Integer
        Dim Vch_Item_Rect As Rectangle

        ' Tab, Enter and Escape never open an editor. They are left to the grid's own navigation.
        If Asc(e.KeyChar) = 9 Then Exit Sub
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        text_visible = 0


        ' Each branch places its editor over the current cell. The grid's position on the form is
        ' added to the cell rectangle, and the editor's width is set to the cell's width.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTagProcessName Then


            txtGridProcess.TextBox1.Text = ""
            txtGridProcess.TextBox1.SelectionStart = 1

            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtGridProcess.Left = KpGridW1.Left + Vch_Item_Rect.Left
            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtGridProcess.Top = KpGridW1.Top + Vch_Item_Rect.Top
            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtGridProcess.Width = Vch_Item_Rect.Width
            txtGridProcess.Visible = 1
            txtGridProcess.Focus()
            ' The typed character seeds the search text. When the list already has entries, a
            ' space and a backspace are sent so the control reruns its filtering on the seeded
            ' text.
            txtGridProcess.TextBox1.Text = CStr(e.KeyChar)
            txtGridProcess.TextBox1.SelectionStart = 1
            If txtGridProcess.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTagItemName Then

            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1

            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            ListMaster.Left = KpGridW1.Left + Vch_Item_Rect.Left
            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            ListMaster.Top = KpGridW1.Top + Vch_Item_Rect.Top
            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            ListMaster.Width = Vch_Item_Rect.Width

            ListMaster.Visible = 1
            ListMaster.Focus()

            ' Same seeding as the process editor, applied to the item list.
            ListMaster.TextBox1.Text = CStr(e.KeyChar)
            ListMaster.TextBox1.SelectionStart = 1
            If ListMaster.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If


        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTagConcentration And Not text_visible Then


            txtGridQty.TextBox1.Text = ""
            txtGridQty.TextBox1.SelectionStart = 1

            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtGridQty.Left = KpGridW1.Left + Vch_Item_Rect.Left
            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtGridQty.Top = KpGridW1.Top + Vch_Item_Rect.Top
            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtGridQty.Width = Vch_Item_Rect.Width
            txtGridQty.Visible = 1
            txtGridQty.Focus()
            ' Val keeps only a numeric start, so typing 5 shows "5" while typing a letter shows
            ' "0".
            txtGridQty.TextBox1.Text = CStr(Val(e.KeyChar))
            txtGridQty.TextBox1.SelectionStart = 1

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTagPercantageGPL Then


            ' GPL and weight editors open empty. The typed character is not carried over, and
            ' EnterKey_NotValid is raised before the user types the value.
            txtGPLPer.TextBox1.Text = ""
            txtGPLPer.TextBox1.SelectionStart = 1

            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtGPLPer.Left = KpGridW1.Left + Vch_Item_Rect.Left
            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtGPLPer.Top = KpGridW1.Top + Vch_Item_Rect.Top
            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtGPLPer.Width = Vch_Item_Rect.Width

            txtGPLPer.Visible = 1
            txtGPLPer.Focus()
            txtGPLPer.TextBox1.Text = ""
            txtGPLPer.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTagWT Then

            txtWT.TextBox1.Text = ""
            txtWT.TextBox1.SelectionStart = 1


            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtWT.Left = KpGridW1.Left + Vch_Item_Rect.Left
            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtWT.Top = KpGridW1.Top + Vch_Item_Rect.Top
            Vch_Item_Rect = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtWT.Width = Vch_Item_Rect.Width

            txtWT.Visible = 1
            txtWT.Focus()
            txtWT.TextBox1.Text = ""
            txtWT.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True


        End If

        Exit Sub
errhand:
    End Sub
    ''' <summary>
    ''' Commits the quantity editor, which sits over the concentration column. Escape returns at
    ''' once and leaves the editor visible.
    ''' </summary>
    Private Sub txtGrid1Qty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridQty.Text_KeyDown
        Dim c As Integer
        Dim Ri As Integer

        Dim g As Integer
        Dim CellIndex As Integer
        Dim TextQty As String
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        Dim CurCellSelected As Integer

        CurCellSelected = KpGridW1.Grid.CurrentCell.ColumnIndex

        ' The next visible column is found for every key, but it is used only when the key is
        ' Enter.
        For Ri = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Ri).Visible = True Then
                CurCellSelected = Ri
                Exit For
            End If
        Next
        g = Ri
        If e.KeyCode = Keys.Enter Then

            ' Text that is not numeric, or is zero, becomes "1.00". For example, "abc" or "0" are
            ' stored as 1.00, while "2.5" is kept and formatted.
            If Not IsNumeric(txtGridQty.TextBox1.Text) OrElse CDbl(txtGridQty.TextBox1.Text) = 0 Then
                txtGridQty.TextBox1.Text = "1.00"
            End If
            ' The value goes into whichever cell is current, formatted to the configured quantity
            ' decimals, and CalcGridWeight then recomputes the row.
            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtGridQty.TextBox1.Text), ConfInventoryVij.QtyDecimal)
            Call CalcGridWeight(KpGridW1.Grid.CurrentRow.Index)

            ' Marking the key handled stops the Enter from also reaching the text box after the
            ' editor is committed.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            ' Same navigation test as the other editors, but compared against 75.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurCellSelected And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or CurCellSelected > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(g)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()

            End If
            txtGridQty.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' On Return, the blend name chosen in KpListBox1 is turned into its code, and LoadBomMaster
    ''' fills the form from that code.
    ''' </summary>
    Private Sub KpListBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListBox1.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            Dim BomCode As Long
            Dim rst As New ADODB.Recordset
            BomCode = GlobalConstant.C_MS.BlendMasterName2Code(KpListBox1.ListBox1.Text)

            LoadBomMaster(BomCode)
        End If
    End Sub

    Private Sub txtDate_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Every edit of MLR, lot size or KpText10 recalculates the blend quantity through SetBlendQty.
    ''' </summary>
    Private Sub txtMLR_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMLR.Text_Change
        Call SetBlendQty()
    End Sub

    Private Sub txtLotSize_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotSize.Text_Change
        Call SetBlendQty()
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim rs As New ADODB.Recordset
        Dim Vch_Stock_info As MasterStuctures.TranSaleVchHeaderDetails
        Dim TmpStr(20) As String
        Dim Rslt As Boolean
        Dim VchApprovalStatus As MasterStuctures.udtMasterVchApproval
        Dim Sta_CloseProgress As Boolean

        Dim p As Progress(Of Integer)
        Dim ItemInto As GALRAZO.NewMasterService.udtMasterItem
        ' Only the first JobCard row for this FormID is read. When no row exists, the job card
        ' fields of the voucher are left at their defaults.
        rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("select * from JobCard where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
        If rs.RecordCount > 0 Then
            ' A job card marked as required must have a number. Otherwise the save is refused and
            ' focus returns to the date.
            If rs("JobCardType").Value = True And (Trim(rs("JobCardNo").Value) = "") Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Can not save this voucher without Jobcard Number."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtDate.Focus()
                Exit Sub
            End If
            Vch_Stock_info.JobCardCode = rs("Vchcode").Value
            Vch_Stock_info.JobCardNo = rs("JobCardNo").Value
            Vch_Stock_info.JobCardRequire = rs("JobCardType").Value
            Vch_Stock_info.JobCardStatus = rs("Status").Value
            ' JobCardProcess is copied only when the column is not DBNull, because assigning
            ' DBNull to the structure field would fail.
            If IsDBNull(rs("JobCardProcess").Value) = False Then
                Vch_Stock_info.JobCardProcess = rs("JobCardProcess").Value
            End If

        End If
        ' The blend selection and the first grid row's item name are both required before anything
        ' is written.
        If KpListBox1.TextBox1.Text.ToString.Trim.Length = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Please Select A Valid Process Name"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtDate.Focus()
            Exit Sub
        End If
        If Convert.ToString(KpGridW1.Grid.Rows(0).Cells(GrdTagItemName).Value) = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Please Select A Valid Item Name"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtDate.Focus()
            Exit Sub
        End If

        ' Save and the back screen stay disabled for the whole save. DoEvents repaints them as
        ' disabled before the long call starts.
        cmdSave.Enabled = False
        KpBackScreen1.Enabled = False
        Application.DoEvents()

        Vch_Stock_info.Vchno = txtVchNo.TextBox1.Text
        Vch_Stock_info.AutoVchNo = AutoVchNo
        ' Header for a type 8 voucher in the "Blend" series. Party and material centre are both
        ' resolved from the name "Main Store", and the dual date equals the entry date.
        Vch_Stock_info.VchType = 8
        Vch_Stock_info.VchDate = txtDate.TextDateBefore
        Vch_Stock_info.VchDualDate = Vch_Stock_info.VchDate
        Vch_Stock_info.VchCode = VchCode
        Vch_Stock_info.SeriesCode = GlobalConstant.C_MS.MasterSeriesName2Code("Blend", 8)
        Vch_Stock_info.VchType = 8
        Vch_Stock_info.MatCentName = "Main Store"
        Vch_Stock_info.PartyName = "Main Store"
        Vch_Stock_info.Party = GlobalConstant.C_MS.MasterName2Code(Vch_Stock_info.PartyName, 11, 0)
        Vch_Stock_info.MatCent = GlobalConstant.C_MS.MasterName2Code(Vch_Stock_info.MatCentName, 11, 0)
        ' Set before the approval lookup and the save, both of which use it.
        InventryVchtype = 8
        Vch_Stock_info.CreationTime = Now
        Vch_Stock_info.CreationDate = Now


        VchApprovalStatus = LoadMasterVchApproval(InventryVchtype, ENUM_SECTION.SEC_STOCK_ENTRY, Vch_Stock_info.SeriesCode)
        Vch_Stock_info.ApprovalStatus = VchApprovalStatus.MasterApprovalStatus
        Vch_Stock_info.UserName = CurrentUser
        Vch_Stock_info.PrintingTime = Now
        Vch_Stock_info.PrintingDate = Now
        Vch_Stock_info.ApprovedBy = CurrentUser
        Vch_Stock_info.AuditBy = CurrentUser
        Vch_Stock_info.CurrencyFact = 0
        Vch_Stock_info.CurrencySymbol = 1
        ' Builds the Nepali date as year-month-day with two-digit month and day, so month 4 and
        ' day 9 become "04" and "09". The empty slots 5 to 20 of TmpStr add nothing to the Join.
        TmpStr(0) = CStr(txtDate.NepaliYear)
        TmpStr(1) = "-"
        TmpStr(2) = CStr(txtDate.NepaliMonth.ToString.PadLeft(2, "0"))
        TmpStr(3) = "-"
        TmpStr(4) = CStr(txtDate.NepaliDay.ToString.PadLeft(2, "0"))
        Vch_Stock_info.NepaliDate = Join(TmpStr, "")
        ' The fiscal year label is the year of FYBegin and the following year, joined by a hyphen.
        Vch_Stock_info.NepaliFY = CStr(Year(CompanyInfoIxdatix.FYBegin)) & "-" & CStr(Year(CompanyInfoIxdatix.FYBegin) + 1)

        ' A fresh 21-slot array holds the header control values by position, slots 0 to 17.
        ' Changing a slot index changes which OFld entry stores that control.
        ReDim TmpStr(20)
        TmpStr(0) = txtJobCardNo.TextControl
        TmpStr(1) = txtMLR.TextControl
        TmpStr(2) = KpText2.TextControl
        TmpStr(3) = KpListBox1.TextControl
        TmpStr(4) = txtLotSize.TextControl
        TmpStr(5) = KpText10.TextControl
        TmpStr(6) = txtBlend1.TextControl
        TmpStr(7) = txtBlend2.TextControl
        TmpStr(8) = txtWt1.TextControl
        TmpStr(9) = txtWt2.TextControl
        TmpStr(10) = KpListBox3.TextControl
        TmpStr(11) = KpText4.TextControl
        TmpStr(12) = KpText8.TextControl
        TmpStr(13) = KpText6.TextControl
        TmpStr(14) = txtTotal.TextControl
        TmpStr(15) = KpText5.TextControl
        TmpStr(16) = txtGridMachine.TextControl
        TmpStr(17) = txtProcessName.TextControl


        Vch_Stock_info.OFld = TmpStr
        ' Erase followed by ReDim Preserve leaves each grid array new and empty, with 1000 slots
        ' numbered 0 to 999.
        Erase Vch_Stock_info.GridInfo
        ReDim Preserve Vch_Stock_info.GridInfo(999)

        Erase Vch_Stock_info.GridInfoConsumed
        ReDim Preserve Vch_Stock_info.GridInfoConsumed(999)

        Erase Vch_Stock_info.GridBSInfo
        ReDim Preserve Vch_Stock_info.GridBSInfo(999)

        Erase Vch_Stock_info.GridInfoWorkOrder
        ReDim Preserve Vch_Stock_info.GridInfoWorkOrder(999)
        Dim RowIndex As Integer
        RowIndex = 0
        ' Rows are copied until the first row whose item cell is Nothing. Rows after a blank item
        ' row are not saved.
        For RowIndex = 0 To 9999
            If KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagItemName).Value = Nothing Then
                Exit For
            End If

            ' Serial numbers start at 1001 for the first grid row.
            Vch_Stock_info.GridInfoConsumed(RowIndex).SrNo = RowIndex + 1001
            Vch_Stock_info.GridInfoConsumed(RowIndex).Desc1 = Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagProcessName).Value)
            Vch_Stock_info.GridInfoConsumed(RowIndex).Desc2 = Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagItemName).Value)
            Vch_Stock_info.GridInfoConsumed(RowIndex).Desc3 = Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagPtype).Value)
            Vch_Stock_info.GridInfoConsumed(RowIndex).Desc4 = Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagPercantageGPL).Value)
            Vch_Stock_info.GridInfoConsumed(RowIndex).Desc5 = Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagWT).Value)
            Vch_Stock_info.GridInfoConsumed(RowIndex).Desc6 = Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagConcentration).Value)
            Vch_Stock_info.GridInfoConsumed(RowIndex).Desc7 = Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagWtGram).Value)
            Vch_Stock_info.GridInfoConsumed(RowIndex).Desc8 = Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagPricePerKg).Value)
            Vch_Stock_info.GridInfoConsumed(RowIndex).Desc9 = Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagPercentage).Value)
            Vch_Stock_info.GridInfoConsumed(RowIndex).Desc10 = Convert.ToString(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagCalcWeight).Value)

            ' The item code is found from the name in the grid, and LoadItemInfo_Vch supplies that
            ' item's units, alias, MRP and conversion factors.
            Vch_Stock_info.GridInfoConsumed(RowIndex).ItemCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagItemName).Value.ToString, 6, 0)

            Vch_Stock_info.GridInfoConsumed(RowIndex).VchType = Vch_Stock_info.VchType
            Vch_Stock_info.GridInfoConsumed(RowIndex).VchDate = Vch_Stock_info.VchDate
            Vch_Stock_info.GridInfoConsumed(RowIndex).VchDualDate = Vch_Stock_info.VchDate
            Vch_Stock_info.GridInfoConsumed(RowIndex).VchCode = Vch_Stock_info.VchCode
            ' The lot size text is stored as each row's voucher number.
            Vch_Stock_info.GridInfoConsumed(RowIndex).Vchno = txtLotSize.TextControl
            ItemInto = GALRAZO.NewMasterService.LoadItemInfo_Vch(Vch_Stock_info.GridInfoConsumed(RowIndex).ItemCode, "", False, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)
            Vch_Stock_info.GridInfoConsumed(RowIndex).MainUnit = ItemInto.MainUnit
            Vch_Stock_info.GridInfoConsumed(RowIndex).AltUnit = ItemInto.AltUnit
            Vch_Stock_info.GridInfoConsumed(RowIndex).SubUnit = ItemInto.SubUnit
            Vch_Stock_info.GridInfoConsumed(RowIndex).ItemName = ItemInto.Name
            Vch_Stock_info.GridInfoConsumed(RowIndex).MatCentName = Vch_Stock_info.MatCentName
            Vch_Stock_info.GridInfoConsumed(RowIndex).PerUnitSelectionName = ItemInto.MainUnit
            Vch_Stock_info.GridInfoConsumed(RowIndex).GrdTag_UnitName = ItemInto.MainUnit
            Vch_Stock_info.GridInfoConsumed(RowIndex).RatePerUnit = ItemInto.MainUnit
            Vch_Stock_info.GridInfoConsumed(RowIndex).GrdTag_Unit = ItemInto.MainUnit
            Vch_Stock_info.GridInfoConsumed(RowIndex).ItemAlias = ItemInto.AliasName
            Vch_Stock_info.GridInfoConsumed(RowIndex).ItemAliasName = ItemInto.AliasName
            Vch_Stock_info.GridInfoConsumed(RowIndex).ItemMRP = ItemInto.MainMRPPrice
            ' Main, alt and sub quantities all take the WtGram column's text, and the Bill
            ' quantities repeat them.
            Vch_Stock_info.GridInfoConsumed(RowIndex).MainQty = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagWtGram).Value.ToString
            Vch_Stock_info.GridInfoConsumed(RowIndex).ConFAU = ItemInto.AltConFact
            Vch_Stock_info.GridInfoConsumed(RowIndex).ConFTypeAU = ItemInto.AltConType
            Vch_Stock_info.GridInfoConsumed(RowIndex).AltQty = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagWtGram).Value.ToString
            Vch_Stock_info.GridInfoConsumed(RowIndex).ConFSU = ItemInto.SubConFact
            Vch_Stock_info.GridInfoConsumed(RowIndex).ConFTypeSU = ItemInto.subConType
            Vch_Stock_info.GridInfoConsumed(RowIndex).SubQty = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTagWtGram).Value.ToString
            Vch_Stock_info.GridInfoConsumed(RowIndex).MatCentCode = Vch_Stock_info.MatCent
            ' All three PlusFreeQty fields are the main quantity negated. For example, a WtGram of
            ' 250 gives -250 in each.
            Vch_Stock_info.GridInfoConsumed(RowIndex).MainQtyPlusFreeQty = Vch_Stock_info.GridInfoConsumed(RowIndex).MainQty * (-1)
            Vch_Stock_info.GridInfoConsumed(RowIndex).AltQtyPlusFreeQty = Vch_Stock_info.GridInfoConsumed(RowIndex).MainQty * (-1)
            Vch_Stock_info.GridInfoConsumed(RowIndex).SubQtyPlusFreeQty = Vch_Stock_info.GridInfoConsumed(RowIndex).MainQty * (-1)

            Vch_Stock_info.GridInfoConsumed(RowIndex).BillMainQty = Vch_Stock_info.GridInfoConsumed(RowIndex).MainQty
            Vch_Stock_info.GridInfoConsumed(RowIndex).BillAltQty = Vch_Stock_info.GridInfoConsumed(RowIndex).AltQty
            Vch_Stock_info.GridInfoConsumed(RowIndex).BillSubQty = Vch_Stock_info.GridInfoConsumed(RowIndex).SubQty

        Next RowIndex
        Sta_CloseProgress = False

        ' The Progress instance is created on the UI thread, so its callback runs there and can
        ' set the progress bar value directly.
        p = New Progress(Of Integer)(Sub(x) KpBackScreen1.ProgBar.Value = x)

        ' Saves the whole voucher, passing VchCode as the code to write under.
        Call MasterStuctures.SaveInvTransaction2(Vch_Stock_info, InventryVchtype, p, Vch_Stock_info.VchCode, "")

        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Voucher Save !"
        frmMsgOk.lblMsg.Text = "Voucher Saved Successfully !"
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()

        ' After an edit the form closes. For a new voucher the grid, settings and header fields
        ' are reset, txtBlend1 goes back to "100", the controls are re-enabled, and focus returns
        ' to the date for the next entry.
        If ModVchCode > 0 Then
            Me.Close()
        Else
            Call SetGrid()
            Call LoadVchSetting()
            txtJobCardNo.TextBox1.Text = ""
            KpText2.TextBox1.Text = ""
            KpListBox1.TextControl = ""
            txtLotSize.TextBox1.Text = ""
            KpText10.TextBox1.Text = ""
            txtBlend1.TextBox1.Text = "100"
            KpListBox3.TextBox1.Text = ""
            KpText4.TextBox1.Text = ""
            KpText8.TextBox1.Text = ""
            KpText6.TextBox1.Text = ""
            KpText5.TextBox1.Text = ""
            txtGridMachine.TextControl = ""
            txtProcessName.TextBox1.Text = ""
            txtWt1.TextBox1.Text = ""
            txtWt2.TextBox1.Text = ""
            cmdSave.Enabled = True
            KpBackScreen1.Enabled = True
            Application.DoEvents()
            txtDate.Focus()
        End If

    End Sub

    Private Sub txtLotSize_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLotSize.Load

    End Sub

    Private Sub KpText10_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpText10.Load

    End Sub

    Private Sub KpText10_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpText10.Text_Change
        Call SetBlendQty()
    End Sub

    Private Sub txtDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.Load

    End Sub

    Private Sub txtMLR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMLR.Load

    End Sub
End Class
