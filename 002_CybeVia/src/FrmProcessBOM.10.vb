' Handles keyboard input for two in-grid editors of the form's item grid: a Yes/No list that
' writes the current row's parameter flag, and an item picker that fills the whole row. In the
' item picker, F3 or Alt+C opens the item master to add an item, and Alt+M or Ctrl+M opens it to
' modify one; when the dialog returns a name, handling continues as if Enter had been pressed. On
' Enter, the item's master record sets the row's name, unit, parameter flag and unit choices. The
' row's process details then travel to frmProcessBOMPopUp and back through the shared
' GlobalConstant.ProcessBom_* fields. Price and amount are recomputed, parameter details may be
' carried over from the row above, and the cursor moves on before the editor is hidden.
Imports System.Data.SqlClient
Imports GALRAZO

Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form

#Region " Declaration "

#End Region

#Region "Key Event"
    ''' <summary>
    ''' Only Enter does anything here: the highlighted Yes/No choice is written into the current
    ''' row's parameter-flag cell and the list is closed.
    ''' </summary>
    Private Sub ListYesNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim nextcolindex, cellnotvisible, theColumn As Integer
            Dim m As NewMasterService.udtMasterItem


            'Cursor on Next Visible Column
            theColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
            cellnotvisible = theColumn
            nextcolindex = 0
            For nextcolindex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextcolindex).Visible = True Then
                    theColumn = nextcolindex
                    Exit For
                End If
            Next

            Dim strItemName As String = ""
            Dim boolBatchExpiry As Boolean = False
            Dim lngColumnType As Long = 0
            Dim lngRecType As Long = 9
            Dim dtExpDate As Date = Nothing
            Dim lngExpDays As Integer = 0
            Dim lngMCode As Long = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6, 0)
            m = GlobalConstant.C_NMS.LoadItemMaster(lngMCode, strItemName, boolBatchExpiry, lngColumnType, lngRecType, dtExpDate, lngExpDays)

            ' Both shared CompInfo flags are raised before the list is hidden; the item-picker
            ' handler raises EnterKey_NotValid in the same way before its pop-up.
            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True
            ' The list selection goes into the text box first and the cell then takes the text box
            ' value, so the box and the cell end up with the same text.
            ListYesNo.TextBox1.Text = ListYesNo.ListBox1.Text
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = ListYesNo.TextBox1.Text
            ' DoEvents runs pending messages both before and after the hide, so the grid repaints
            ' with the new value before the editor disappears.
            Application.DoEvents()
            ListYesNo.Visible = False
            Application.DoEvents()

        End If
    End Sub
    ''' <summary>
    ''' F3, Alt+C, Alt+M, Ctrl+M and Enter are handled; every other key leaves at the final ElseIf.
    ''' A shortcut whose dialog returns a name falls through into the Enter path below with that
    ''' name selected.
    ''' </summary>
    Private Sub txtGridItem_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridItem.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            ' Without the add permission the key is ignored and the row is not touched.
            If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub

            frmItem.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so a non-empty value after it closes
            ' can only have been set while the dialog was open.
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            Else
                ' The list is reduced to the returned name and selected, because the Enter path
                ' below reads the chosen item from ListBox1.Text.
                txtGridItem.ListBox1.Items.Clear()
                txtGridItem.ListBox1.Items.Add(Master_F3)
                txtGridItem.ListBox1.SelectedIndex = 0
                txtGridItem.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                CompInfo.EnterKey_GridList = True
            End If
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            txtGridItem.TextBox1.Text = txtGridItem.ListBox1.Text
            ' The item's master code is looked up from its name with type 6, the same lookup used
            ' for items throughout this handler.
            frmItem.ModMasterCode = C_MS.MasterName2Code((txtGridItem.TextBox1.Text), 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' An empty Master_AltM ends handling; otherwise the modified name replaces the list
            ' and Enter processing follows.
            If Master_AltM = "" Then
                Exit Sub
            Else
                txtGridItem.ListBox1.Items.Clear()
                txtGridItem.ListBox1.Items.Add(Master_AltM)
                txtGridItem.ListBox1.SelectedIndex = 0
                txtGridItem.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Dim nextcolindex, cellnotvisible, theColumn As Integer
        'Cursor on Next Visible Column
        theColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
        cellnotvisible = theColumn
        nextcolindex = 0
        ' Searches right of the current cell for the first visible cell. After Exit For,
        ' nextcolindex equals theColumn; when nothing is found, theColumn stays at the current
        ' column.
        For nextcolindex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextcolindex).Visible = True Then
                theColumn = nextcolindex
                Exit For
            End If
        Next

        Dim m As NewMasterService.udtMasterItem
        ' The picked item is the list's selected text, not whatever was typed into the box.
        txtGridItem.TextBox1.Text = txtGridItem.ListBox1.Text

        ' The empty-item message appears before the row is changed, and the exit then leaves the
        ' cursor where it is.
        If txtGridItem.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If

        Dim strItemName As String = ""
        Dim boolBatchExpiry As Boolean = False
        Dim lngColumnType As Long = 0
        Dim lngRecType As Long = 9
        Dim dtExpDate As Date = Nothing
        Dim lngExpDays As Integer = 0
        ' The name is turned into a code and LoadItemMaster returns the item record m, which
        ' drives every value written to the row below.
        Dim lngMCode As Long = GlobalConstant.C_MS.MasterName2Code(txtGridItem.TextBox1.Text, 6, 0)
        m = GlobalConstant.C_NMS.LoadItemMaster(lngMCode, strItemName, boolBatchExpiry, lngColumnType, lngRecType, dtExpDate, lngExpDays)

        ' When the item in the row differs from the loaded name, the row index is passed to
        ' DeleteRow before the new values are written.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value <> m.Name Then
            DeleteRow(KpGridW1.Grid.CurrentRow.Index)
        End If

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = m.Name
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = m.MainUnitName

        ' The parameter flag is stored as the text "Y" or "N"; later code compares against "Y".
        If m.ParameterDet = True Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "Y"
        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "N"
        End If

        ' The main unit is always listed. The alternate unit is added when it differs from the
        ' main unit, and the sub unit when it differs from both the alternate unit and the main
        ' unit.
        txtGridUnit.ListBox1.Items.Clear()
        txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(m.MainUnit))
        If Not m.MainUnit = m.AltUnit Then
            txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(m.AltUnit))
        End If
        ' Example: main unit Kg, alternate Box and sub unit Kg list Kg and Box only, because the
        ' sub unit equals the main unit.
        If Not m.AltUnit = m.SubUnit And Not m.MainUnit = m.SubUnit Then
            txtGridUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(m.SubUnit))
        End If
        ' The conversion factors and ratio labels go into form fields for later calculations. A
        ' subConType outside 0 to 3, or an AltConType outside 0 to 1, leaves the label from the
        ' previous item unchanged.
        tmpConFAU = m.AltConFact
        tmpConFSU = m.SubConFact
        If m.subConType = 0 Then
            tmpSubContype = m.SubUnitName & "/" & m.AltUnitName
        End If
        If m.subConType = 1 Then
            tmpSubContype = m.AltUnitName & "/" & m.SubUnitName
        End If
        ' Example: subConType 2 with sub unit Gm and main unit Kg gives the label "Gm/Kg".
        If m.subConType = 2 Then
            tmpSubContype = m.SubUnitName & "/" & m.MainUnitName
        End If
        If m.subConType = 3 Then
            tmpSubContype = m.MainUnitName & "/" & m.SubUnitName
        End If
        If m.AltConType = 0 Then
            tmpAltContype = m.AltUnitName & "/" & m.MainUnitName
        End If
        If m.AltConType = 1 Then
            tmpAltContype = m.MainUnitName & "/" & m.AltUnitName
        End If
        MainUnit = m.MainUnitName
        SubUnit = m.SubUnitName
        AltUnit = m.AltUnitName


        'whenever recalulate this grid call GridCellEditCalculate 
        GridCellEditCalculate(GrdTag_Qty)

        ' The ProcessBom_* globals carry the row's process details to frmProcessBOMPopUp. Each one
        ' is loaded from the current row's cell just before the pop-up opens.
        GlobalConstant.ProcessBom_MC = ""
        GlobalConstant.ProcessBom_BIN = ""
        GlobalConstant.ProcessBom_WorkArea = ""
        GlobalConstant.ProcessBom_Worker = ""
        GlobalConstant.ProcessBom_Machine = ""
        GlobalConstant.ProcessBom_DefaultMC = ""
        GlobalConstant.ProcessBom_Labourcharges = 0
        GlobalConstant.ProcessBom_CostCal = ""
        GlobalConstant.ProcessBom_Remark = ""
        GlobalConstant.ProcessBom_Remark1 = ""
        GlobalConstant.ProcessBom_WorkArea = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value
        GlobalConstant.ProcessBom_MC = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value
        GlobalConstant.ProcessBom_BIN = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value
        GlobalConstant.ProcessBom_Worker = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value
        GlobalConstant.ProcessBom_Machine = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value
        GlobalConstant.ProcessBom_DefaultMC = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessMC).Value
        GlobalConstant.ProcessBom_Labourcharges = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value
        GlobalConstant.ProcessBom_CostCal = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CostCal).Value
        GlobalConstant.ProcessBom_Remark = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Remark).Value
        GlobalConstant.ProcessBom_Remark1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Remark1).Value

        ' Scans only the rows above. The first earlier row with the same item and mode "Output
        ' Goods" marks this row as "Semi FG (Previous Process)". Example: row 0 outputs item X, so
        ' entering X on row 3 sets that type; if no such row exists, the existing type is kept.
        For looper As Integer = 0 To KpGridW1.Grid.CurrentRow.Index - 1
            If KpGridW1.Grid.Rows(looper).Cells(GrdTag_Item).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value Then
                If KpGridW1.Grid.Rows(looper).Cells(GrdTag_ModeType).Value = "Output Goods" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemType).Value = "Semi FG (Previous Process)"
                    Exit For
                End If
            End If
        Next

        GlobalConstant.ProcessBom_TransferToFrom = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemType).Value
        GlobalConstant.ProcessBom_BaseItem = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value
        GlobalConstant.ProcessBom_WastageType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WasteageType).Value
        CompInfo.EnterKey_NotValid = True
        ' The pop-up gets the process name, item and mode type of the current row as properties.
        ' It opens modal, with no owner, and is disposed when it closes.
        frmProcessBOMPopUp.ProcessName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value
        frmProcessBOMPopUp.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value
        frmProcessBOMPopUp.ProcessType = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value
        frmProcessBOMPopUp.ShowDialog()
        frmProcessBOMPopUp.Dispose()
        ' The pop-up's edits reach the grid only through the ProcessBom_* globals, which are
        ' copied back into the same cells they were read from.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WorkArea).Value = GlobalConstant.ProcessBom_WorkArea
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = GlobalConstant.ProcessBom_MC
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Bin).Value = GlobalConstant.ProcessBom_BIN
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = GlobalConstant.ProcessBom_Worker
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = GlobalConstant.ProcessBom_Machine
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessMC).Value = GlobalConstant.ProcessBom_DefaultMC
        ' Labour charges are passed through KPCurrencyFormat with 2 before being stored, while the
        ' other values are stored as they come back.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.ProcessBom_Labourcharges, 2)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemType).Value = GlobalConstant.ProcessBom_TransferToFrom
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value = GlobalConstant.ProcessBom_BaseItem
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WasteageType).Value = GlobalConstant.ProcessBom_WastageType
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CostCal).Value = GlobalConstant.ProcessBom_CostCal
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Remark).Value = GlobalConstant.ProcessBom_Remark
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Remark1).Value = GlobalConstant.ProcessBom_Remark1

        ' Price and amount are recomputed only while the price column is shown. The cost comes
        ' from ItemCosting, using the item code (type 6), the row's MC code (type 11) and the form
        ' date.
        If KpGridW1.Grid.Columns(GrdTag_Price).Visible = True Then
            Dim tmpCurrentPrice As Double = 0
            ' CDate throws if txtDate does not hold a valid date, so a valid document date is a
            ' precondition here.
            tmpCurrentPrice = C_MS.ItemCosting(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6, 0), C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, 11, 0), CDate(txtDate.TextBox1.Text).Date, 0, 0, 0)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = GlobalConstant.KPCurrencyFormat(tmpCurrentPrice, 2)
            ' The amount is the quantity times the unformatted price; for example, quantity 4 at
            ' price 12.5 gives 50 before formatting.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * tmpCurrentPrice, 2)
        End If

        RecalculateGrid()


        ' The Index > 0 test keeps the row above from being read when the current row is the first
        ' row.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Index > 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "Y" Then


            ' Parameter details are handed from the previous row only when both items map to the
            ' same parameter group code.
            If C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6, 0)) = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Item).Value, 6, 0)) Then
                SavePrevParamDetail(KpGridW1.Grid.CurrentRow.Index - 1, KpGridW1.Grid.CurrentRow.Index)
            End If
        End If
        If txtGridItem.TextBox1.Text = "" Then
            Exit Sub
        End If


        ' And binds tighter than Or, so the test reads (column differs from theColumn And column
        ' is not 85) Or theColumn > 85.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> theColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or theColumn > 85 Then
            ' nextcolindex equals theColumn here, so the cursor lands on the next visible column
            ' of the same row. Example: from column 3 with column 6 the next visible one, it moves
            ' to column 6.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextcolindex)
            KpGridW1.Focus()
        Else
            ' When no later visible column was found, the cursor moves to the first cell of the
            ' next row.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        ' The editor is hidden only after the cursor has moved, with pending messages run before
        ' and after the hide.
        Application.DoEvents()
        txtGridItem.Visible = False
        Application.DoEvents()
    End Sub
#End Region

End Class
