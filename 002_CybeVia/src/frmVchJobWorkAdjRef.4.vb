' Sets up and drives an in-form grid that splits a quantity across reference rows. Loading defines
' every column, reveals only as many parameter columns as the item group's configuration defines,
' hides the alt and sub quantity columns when their units match, sizes the form to the visible
' columns and places the three total labels over the quantity columns before loading rows and
' recalculating totals. Three floating editors (a number box, a predefined parameter list and a
' date box) each commit on Enter by writing the current cell and moving to the next visible column
' or to the next row. They share the EnterKey_NotValid flag, tmpParaSetting (one "max
' chars@@@@@predefine" string per parameter column, built on load and split on F3), ItemGrpCode
' and the Master_F3 value returned by the predefine dialog.
Imports System.Data.SqlClient
Imports System.Math
Imports GALRAZO
Partial Public Class frmVchJobWorkAdjRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ColumnCount must be set first, because every Columns(GrdTag_...) lookup below indexes a
    ''' column that only exists after it. Widths are set for RefNo through Srno, so RefCode,
    ''' ItemSrno and DueDate keep the grid's default width.
    ''' </summary>
    Private Sub FrmDelevryNoteRef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpGridW1.Grid.ColumnCount = GrdTag_TotalColumn
        KpGridW1.Grid.Columns(GrdTag_RefNo).Name = "Ref No."
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        ' The bookkeeping columns are named after their own constants and hidden below, so they
        ' carry codes without being shown.
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Name = "GrdTag_ItemCode"
        KpGridW1.Grid.Columns(GrdTag_MCCode).Name = "GrdTag_MCCode"
        KpGridW1.Grid.Columns(GrdTag_Srno).Name = "GrdTag_Srno"
        KpGridW1.Grid.Columns(GrdTag_RefCode).Name = "GrdTag_RefCode"
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Name = "GrdTag_ItemSrno"
        KpGridW1.Grid.Columns(GrdTag_DueDate).Name = "Due Date"

        KpGridW1.Grid.Columns(GrdTag_RefNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MCCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Srno).Width = 100


        KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' All five parameter columns start hidden. The configuration loop below turns on only the
        ' first ConfigParam.SrNo of them. DueDate's visibility is never set here, so it stays at
        ' its default.
        KpGridW1.Grid.Columns(GrdTag_RefNo).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MCCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Srno).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Visible = False

        txtDate.TextDateBefore = Dated

        ' Row headers show 1-based numbers, so row index 0 is labelled "1".
        For Each curRow As DataGridViewRow In KpGridW1.Grid.Rows
            curRow.HeaderCell.Value = String.Format("{0}", curRow.Index + 1)
        Next

        ' Parameter columns appear only when both the global ParameterDetails setting and the
        ' item's own ParameterDet flag are true.
        Dim udtItem As NewMasterService.udtMasterItem = GlobalConstant.C_NMS.LoadItemMaster(ItemMasterCode, "", False, 0, 9, Dated, 0)
        If GlobalConstant.ConfInventoryVij.ParameterDetails And udtItem.ParameterDet Then
            Dim udtItemGrpMst As MasterStuctures.udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(udtItem.UnderGrp)

            ' ParameterConfigType 0 replaces ItemGrpCode with -1 before the configuration is
            ' loaded. The list editor and the F3 dialog then use that same -1 code. Only type 1
            ' copies the parameter count into ItemNoOfParaDefine.
            If udtItemGrpMst.ParameterConfigType = 0 Then ItemGrpCode = -1
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
            txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            ConfigNoOfParaDefine = ConfigParam.SrNo
            If udtItemGrpMst.ParameterConfigType = 1 Then ItemNoOfParaDefine = ConfigParam.SrNo

            ' Parameter columns are addressed as GrdTag_Param1 plus an offset, so Param1 to Param5
            ' must be consecutive indexes. For SrNo = 3, offsets 0 to 2 make Param1 to Param3
            ' visible and Param4 and Param5 stay hidden. The five If blocks cover offsets 0 to 4,
            ' each taking the matching caption and building the "@@@@@" setting string that the F3
            ' handler splits again.
            For PrmSrnoCnt As Integer = 0 To ConfigParam.SrNo - 1
                KpGridW1.Grid.Columns(GrdTag_Param1 + PrmSrnoCnt).Visible = True
                If PrmSrnoCnt = 0 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + PrmSrnoCnt).Name = ConfigParam.ParaCaption1
                    tmpParaSetting(PrmSrnoCnt) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
                End If
                If PrmSrnoCnt = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + PrmSrnoCnt).Name = ConfigParam.ParaCaption2
                    tmpParaSetting(PrmSrnoCnt) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                End If
                If PrmSrnoCnt = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + PrmSrnoCnt).Name = ConfigParam.ParaCaption3
                    tmpParaSetting(PrmSrnoCnt) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                End If
                If PrmSrnoCnt = 3 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + PrmSrnoCnt).Name = ConfigParam.ParaCaption4
                    tmpParaSetting(PrmSrnoCnt) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                End If
                If PrmSrnoCnt = 4 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + PrmSrnoCnt).Name = ConfigParam.ParaCaption5
                    tmpParaSetting(PrmSrnoCnt) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
                End If
            Next
        End If

        ' When two units are equal, both the grid column and its total label are hidden, so no
        ' second quantity is entered or totalled for a unit that adds nothing.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            lblAltQty.Visible = False
        End If

        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
            lblSubQty.Visible = False
        End If

        ' The grid width is the sum of the visible column widths plus an 80-pixel margin, and the
        ' form is 70 pixels wider still. If the visible columns total 500, the grid becomes 580
        ' and the form 650.
        Dim desireWidth As Long
        desireWidth = 0

        For I As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(I).Visible = True Then desireWidth += KpGridW1.Grid.Columns(I).Width
        Next I

        KpGridW1.Width = (desireWidth) + 80

        lblTitle.Width = KpGridW1.Width
        lblItem.Width = KpGridW1.Width
        lblOpnStk.Width = KpGridW1.Width
        lblBottom.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70

        ' The later assignment decides cmdSave's position: its right edge sits 5 pixels left of
        ' the form's centre. With a 650-wide form and a 90-wide button, Left = 325 - 95 = 230, and
        ' cmdQuit goes to 328.
        cmdSave.Left = (Me.Width / 2)
        lblClose.Left = Me.Width - lblClose.Width
        cmdSave.Left = ((Me.Width / 2) - (cmdSave.Width + 5))
        cmdQuit.Left = cmdSave.Left + 98
        lblClose.Left = Me.Width - lblClose.Width


        ' Each total label is lined up with its column by taking the current row's cell rectangle
        ' and offsetting it by the grid's Left. This needs a current row to exist at this point.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width


        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' The labels are positioned before the rows load. RecalculateGrid then fills them from the
        ' loaded rows.
        LoadGridBinModify()
        RecalculateGrid()
    End Sub


    ''' <summary>
    ''' Escape leaves without writing anything. For any other key, the scan looks for the next
    ''' visible column to the right of the current cell. If none is found, CurColIndex keeps the
    ''' current column index.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Escape Then Exit Sub
        Dim I As Integer
        Dim CurColIndex As Integer
        CurColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
        For I = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                CurColIndex = I
                Exit For
            End If
        Next I

        If e.KeyCode = Keys.Enter Then
            ' Val yields 0 for empty or non-numeric text, so both cases are stored as "0.00".
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"

            ' Only the three quantity columns are written, each rounded to its own configured
            ' decimal count. Any other column keeps its value.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' The key is suppressed so the grid does not also act on this Enter. EnterKey_NotValid
            ' tells the grid's own handlers that the editor has already consumed it.
            UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index)
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True


            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or CurColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            txtNumber.Visible = False
            ' The editor is hidden before the recalculation so the totals reflect the value just
            ' written.
            RecalculateGrid()


        End If
    End Sub

    ''' <summary>
    ''' On F3, the column's setting is found by its offset from Param1: a Param3 cell reads
    ''' tmpParaSetting(2), and its first part is the maximum character count. ParameterSrno 1 to 5
    ''' follows the editor's ListLoadType.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        If e.KeyCode = Keys.F3 Then

            Dim tmpString() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            frmParameterPreDefine.ParaMaxWidthChr = tmpString(0)
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 means nothing was picked. Otherwise the list is reduced to that
            ' single choice, and Master_F3 is cleared so a later F3 does not reuse it.
            If Master_F3 = "" Then Exit Sub
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If


        ' Escape is checked after the F3 block, so F3 still works, while Escape leaves the editor
        ' without committing.
        If e.KeyCode = Keys.Escape Then Exit Sub

        Dim I As Integer
        Dim CurColIndex As Integer

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True

            CurColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    CurColIndex = I
                    Exit For
                End If
            Next I

            ' The list text is turned into a code and back into a name, using the parameter number
            ' and ItemGrpCode. The cell therefore receives the master's own spelling of the
            ' selected entry.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))


            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()

            ' If the row has no main quantity yet, all three quantity cells are filled with what
            ' remains unallocated: the form's total minus the label total. For example, MainQty
            ' 100 with a label of 60 gives 40. The label text must convert to a number here.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - Me.lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - Me.lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - Me.lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            Application.DoEvents()

            ' Here the reserved index is 85 rather than 75. When no visible column lies further
            ' right, Enter on the last row moves focus to cmdSave. Otherwise the cursor goes to
            ' the first visible column of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    For I = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                            CurColIndex = I
                            Exit For
                        End If
                    Next I

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(CurColIndex)
                    KpGridW1.Focus()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' The next visible column is computed for every key, but only Enter commits. No Escape check
    ''' exists here.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim I As Integer
        Dim CurColIndex As Integer
        CurColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

        For I = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                CurColIndex = I
                Exit For
            End If
        Next I


        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            txtDate.Visible = False
            ' The current cell is reassigned to itself, so the value is written to the cell the
            ' editor was opened on.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()

            ' A later visible column takes the cursor right. Otherwise the cursor stays put unless
            ' the current column is 85, which is the only case that moves to column 0 of the next
            ' row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = CurColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then Exit Sub
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' A newly focused cell closes the reference list, its text box and the date editor. The number
    ''' and parameter editors are not hidden here.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridW1.Grid_CellGotFocus
        txtRefList.Visible = False
        RefList.Visible = False
        txtDate.Visible = False
    End Sub


    ''' <summary>
    ''' Enter is ignored here. With the caret at position 0, the text is cleared first, so typing
    ''' restarts the search.
    ''' </summary>
    Private Sub txtRefList_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRefList.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then Exit Sub
        If txtRefList.SelectionStart = 0 Then txtRefList.Text = ""
        ' A typed character is kept only if some list entry starts with the text plus that
        ' character. Otherwise KeyChar is set to Nothing and the key is dropped, so the text can
        ' only follow existing entries. Backspace searches again with the text as it stood before
        ' the deletion.
        If CStr(e.KeyChar) <> Chr(8) Then
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text & e.KeyChar)
            If RefList.SelectedIndex = -1 Then e.KeyChar = Nothing
        Else
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
        End If
    End Sub

End Class
