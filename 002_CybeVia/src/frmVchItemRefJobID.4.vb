' Lets the user spread an item's quantity over rows keyed by Job ID in a grid. The Load handler
' builds the 18-column grid and shows the parameter columns configured for the item group. It
' hides the Alt and Sub quantity columns when units coincide and sizes the form to the visible
' columns. It then fills rows through LoadGridBinModify or LoadMIRECRef, depending on Vchcode and
' on existing VchItemRef records. Cells are edited through floating editors (txtNumber,
' txtParaPredifine, txtDate), whose Enter handlers write into the current cell and move to the
' next visible column, the next row or the Save button. Shared state includes
' MainQty/AltQty/SubQty, ItemGrpCode, tmpParaSetting and the EnterKey_ flags.
Imports ADODB
Partial Public Class frmVchItemRefJobID
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Order matters here: columns must exist before parameter captions rename them, visibility
    ''' must be final before widths are summed, and the grid needs a current row when the quantity
    ''' labels are aligned, since CurrentRow.Index is read before any loader runs.
    ''' </summary>
    Private Sub FrmDelevryNoteRef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim recByPurch As Recordset
        Dim UdtMasterItem As GALRAZO.NewMasterService.udtMasterItem
        Dim ItemName As String
        Dim dgvr As DataGridViewRow
        Dim objUdtItemMaster As MasterStuctures.udtMasterItemGrp
        Dim I As Integer

        Dim ColumnVisibleWidth As Long

        ' Quantities are made non-negative first, so a value of -12 becomes 12 before any balance
        ' is worked out from it.
        If MainQty < 0 Then MainQty = MainQty * -1
        If AltQty < 0 Then AltQty = AltQty * -1
        If SubQty < 0 Then SubQty = SubQty * -1

        ' Creates the unbound columns addressed by every GrdTag_ index below; an index of 18 or
        ' more would be out of range.
        KpGridW1.Grid.ColumnCount = 18

        ' These names are defaults; visible parameter columns are renamed later from ConfigParam
        ' captions.
        KpGridW1.Grid.Columns(GrdTag_RefNo).Name = "Job ID."
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_Price).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"

        KpGridW1.Grid.Columns(GrdTag_Date).Name = "Due Date"
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Name = "ItemCode"
        KpGridW1.Grid.Columns(GrdTag_MCCode).Name = "MCCode"
        KpGridW1.Grid.Columns(GrdTag_BinCode).Name = "BinCode"

        KpGridW1.Grid.Columns(GrdTag_Price).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_RefCode).Name = "RefCode"

        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Name = "Row No."
        ' Widths feed the visible-width sum further down, so changing one resizes both the grid
        ' and the form.
        KpGridW1.Grid.Columns(GrdTag_RefNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150

        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100

        KpGridW1.Grid.Columns(GrdTag_Date).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MCCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_BinCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Srno).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Price).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 100

        ' Text columns are left-aligned and the three quantity columns right-aligned.
        KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_Date).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' Default visibility; parameter columns appear only if the item group configuration
        ' enables them, and Alt/Sub quantity may be hidden again by the unit checks.
        KpGridW1.Grid.Columns(GrdTag_RefNo).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Visible = True

        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False

        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True

        KpGridW1.Grid.Columns(GrdTag_Date).Visible = True

        KpGridW1.Grid.Columns(GrdTag_ItemCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MCCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BinCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Srno).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Price).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False

        KpGridW1.Grid.Columns(GrdTag_RefCode).Visible = False

        ' Numbers existing row headers from 1; rows added later by the loaders are not touched by
        ' this loop.
        For Each dgvr In KpGridW1.Grid.Rows
            dgvr.HeaderCell.Value = String.Format("{0}", dgvr.Index + 1)
        Next

        ' The returned item's ParameterDet flag, together with the inventory setting, decides
        ' whether parameter columns are shown.
        UdtMasterItem = C_NMS.LoadItemMaster(ItemMasterCode, ItemName, False, 0, 9, GetSQLDateToday, GetSQLTimeNow)

        If ConfInventoryVij.ParameterDetails And UdtMasterItem.ParameterDet Then
            objUdtItemMaster = LoadItemGrpMaster(ItemGrpCode)

            ' When the group's ParameterConfigType is 0, ItemGrpCode becomes -1 before
            ' configuration is loaded, and that -1 is also what the parameter editor and name/code
            ' lookups use afterwards.
            If objUdtItemMaster.ParameterConfigType = 0 Then ItemGrpCode = -1
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

            txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            ' ConfigParam.SrNo is the count of configured parameters and sets how many Param
            ' columns are shown.
            ConfigNoOfParaDefine = ConfigParam.SrNo

            If objUdtItemMaster.ParameterConfigType = 1 Then ItemNoOfParaDefine = ConfigParam.SrNo

            For I = 0 To ConfigParam.SrNo - 1
                KpGridW1.Grid.Columns(GrdTag_Param1 + I).Visible = True
                If I = 0 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption1
                    tmpParaSetting(I) = CStr(ConfigParam.ParaMaxChr1) & "@@@@@" & CStr(ConfigParam.Predefine1)
                End If
                If I = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption2
                    tmpParaSetting(I) = CStr(ConfigParam.ParaMaxChr2) & "@@@@@" & CStr(ConfigParam.Predefine2)
                End If
                If I = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption3
                    tmpParaSetting(I) = CStr(ConfigParam.ParaMaxChr3) & "@@@@@" & CStr(ConfigParam.Predefine3)
                End If
                If I = 3 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption4
                    tmpParaSetting(I) = CStr(ConfigParam.ParaMaxChr4) & "@@@@@" & CStr(ConfigParam.Predefine4)
                End If
                If I = 4 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption5
                    tmpParaSetting(I) = CStr(ConfigParam.ParaMaxChr5) & "@@@@@" & CStr(ConfigParam.Predefine5)
                End If
            Next
        End If

        ' The Alt column and its label are hidden when main and alt units match; the Sub check
        ' compares against AltUnit, not MainUnit.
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

        ' Sums visible widths; four visible columns of 100 plus one parameter column of 150 give
        ' 550, so the grid becomes 630 and the form 700.
        ColumnVisibleWidth = 0
        For I = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(I).Visible = True Then
                ColumnVisibleWidth = ColumnVisibleWidth + KpGridW1.Grid.Columns(I).Width
            End If
        Next I

        ''The Calculation is for Padding of the Grid

        KpGridW1.Width = CInt(ColumnVisibleWidth) + CInt(80)
        ' Title, item and opening stock labels are stretched to the grid's width.
        lblTitle.Width = KpGridW1.Width
        lblItem.Width = KpGridW1.Width
        lblOpnStk.Width = KpGridW1.Width

        ''Adjust the postion of the Command buttons...
        ''     Center them in the form.

        Me.Width = KpGridW1.Width + 70

        cmdSave.Left = CInt(Me.Width / 2)
        lblClose.Left = Me.Width - lblClose.Width

        ' Puts Save's right edge 5 pixels left of centre; with a 700-wide form and a 90-wide
        ' button, Left = 350 - 95 = 255, and Quit sits 98 further right at 353.
        cmdSave.Left = CInt(Me.Width / 2 - (cmdSave.Width + 5))
        cmdQuit.Left = cmdSave.Left + 98


        ' Keeps lblClose against the right edge after the form width changed.
        lblClose.Left = Me.Width - lblClose.Width

        ''Set The Position of the Sub tital of the Grid ...
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' When Vchcode is nonzero this fresh Recordset is never opened, which is why it is closed
        ' below only if its State is open.
        recByPurch = New Recordset
        recByPurch.CursorLocation = CursorLocationEnum.adUseClient
        ' With no voucher code, existing VchItemRef rows for the item decide the loader: none
        ' calls LoadMIRECRef with RefList, otherwise LoadGridBinModify; a nonzero Vchcode always
        ' uses LoadGridBinModify.
        If Vchcode = 0 Then
            recByPurch = C_EQ.RunTmpSqlQueryReturn("select *  from VchItemRef  where ItemCode =  " & ItemMasterCode, 1)
        End If

        If Vchcode = 0 Then
            If recByPurch.RecordCount = 0 Then
                LoadMIRECRef(RefList, ItemMasterCode)
            Else
                LoadGridBinModify()
            End If
        Else
            LoadGridBinModify()
        End If

        ' ADO raises an error when Close is called on a recordset that is not open, hence the
        ' State check.
        If recByPurch.State = ObjectStateEnum.adStateOpen Then recByPurch.Close()

        ' After loading, the sign is normalised again, flipping all three quantities together when
        ' MainQty is negative.
        If MainQty < 0 Then
            MainQty = MainQty * -1
            AltQty = AltQty * -1
            SubQty = SubQty * -1
        End If

        ' If loading left the first row without a Job ID, LoadMIRECRef is called as a fallback;
        ' Rows(0) must exist here.
        If KpGridW1.Grid.Rows(0).Cells(GrdTag_RefNo).Value = Nothing Then
            LoadMIRECRef(RefList, ItemMasterCode)
        End If

        ' Recalculation runs last so it sees whatever the loaders put in the grid.
        Call RecalculateGrid()
    End Sub


    ''' <summary>
    ''' Commits the numeric editor into the current quantity cell on Enter and moves on.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim I As Integer
        Dim J As Integer

        ' Esc leaves the editor without writing anything.
        If e.KeyCode = 27 Then
            Exit Sub
        End If

        J = KpGridW1.Grid.CurrentCell.ColumnIndex

        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                J = I
                Exit For
            End If
        Next

        ' Empty or non-numeric text, for which Val gives 0, is stored as "0.00"; each quantity
        ' column is then formatted with its own decimal setting.
        If e.KeyCode = 13 Then
            ''Package Qty is Set to Zero ...
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            ' GridCellEditCalculate is told which column changed, then UpdateRowSetting refreshes
            ' the row before focus moves.
            Call GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index)
            ' Handling and suppressing Enter keeps the key from also acting on the grid;
            ' EnterKey_NotValid is left set for code that reads it elsewhere.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> J And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or J > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' The editor is hidden and the grid recalculated after every committed value.
            txtNumber.Visible = False
            RecalculateGrid()
        End If
    End Sub


    ''' <summary>
    ''' F3 opens the predefined-value picker for the current parameter column; Enter commits the
    ''' chosen value.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        Dim I As Integer
        Dim J As Integer
        Dim SplitList() As String

        If e.KeyCode = 114 Then
            ' The parameter index is the column's offset from GrdTag_Param1, and the first part of
            ' its setting is the max width, so a setting starting "20@@@@@" gives 20; CInt fails
            ' on non-numeric text.
            SplitList = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            frmParameterPreDefine.ParaMaxWidthChr = CInt(SplitList(0))
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            ' ListLoadType selects which parameter number, 1 to 5, the dialog works on.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5

            ' The dialog runs modally and is disposed; its choice comes back through Master_F3.
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            ' An empty Master_F3 leaves the editor as it was; otherwise the list is reduced to
            ' that one choice, and Master_F3 is cleared so the next F3 starts empty.
            If Master_F3 = "" Then Exit Sub
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(CStr(Master_F3))
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If e.KeyCode = 27 Then Exit Sub

        ''Filling the Textbox 1...
        ''Moving to the column next to Details gridcombo column...


        If e.KeyCode = 13 Then
            ' Besides suppressing the key, EnterKey_GridList is set alongside EnterKey_NotValid
            ' for this list-based editor.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True

            J = KpGridW1.Grid.CurrentCell.ColumnIndex

            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    J = I
                    Exit For
                End If
            Next

            ' Converting the list text to a code and back yields the stored parameter name for
            ' that parameter number within ItemGrpCode.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then   ''Parameter 1
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))
            End If

            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text

            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            ' DoEvents lets the hide and focus change be processed before row defaults are filled.
            Application.DoEvents()

            ''Set Qty to Main Unit Balance ...
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(MainQty - CDbl(lblMainQty.Text)), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(AltQty - CDbl(lblAltQty.Text)), ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(SubQty - CDbl(lblSubQty.Text)), ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
            End If

            Application.DoEvents()
            ' Same navigation as the numeric editor but with 85; at row end the last row sends
            ' focus to Save and exits, otherwise the next row starts at the first visible column
            ' found by scanning the current row from 0.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> J And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or J > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                For I = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                        J = I
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(J)
                KpGridW1.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' There is no Esc check here, so the next-column scan runs for every key pressed in the date
    ''' editor.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim I As Integer
        Dim J As Integer

        J = KpGridW1.Grid.CurrentCell.ColumnIndex

        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                J = I
                Exit For
            End If
        Next

        If e.KeyCode = 13 Then
            EnterKey_NotValid = True
            txtDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The typed text is written as is; no date parsing or formatting happens in this
            ' handler.
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()

            ' With a visible column to the right, focus moves there; otherwise it stays put unless
            ' the current column index is 85, which sends it to column 0 of the next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> J And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or J > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = J And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the reference list, its text box and the date editor whenever a grid cell receives
    ''' focus; txtNumber and txtParaPredifine hide themselves in their Enter handlers.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        txtRefList.Visible = False
        RefList.Visible = False
        txtDate.Visible = False
    End Sub

End Class
