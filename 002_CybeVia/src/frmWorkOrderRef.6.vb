' Shows a grid of reference rows with main, alternate and sub quantities for one item, lets the
' user edit them, and can save straight away. SetGrid builds the grid layout from the inventory
' settings, the item master and the item's units. It must run before the Load handler positions
' the quantity labels, because it fixes the grid width and which columns are visible. Load then
' fills the grid either from saved VchItemRef rows or from LoadMIRECRef, lists the distinct row
' numbers and recalculates. The parameter editor's key handler reads tmpParaSetting and
' ItemGrpCode, which SetGrid writes, to run the F3 picker and to commit values on Enter.
Imports ADODB
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmWorkOrderRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gates the parameter columns in SetGrid. It is compared with True, so it must hold a value
    ''' that converts to Boolean by the time the form loads.
    ''' </summary>
    Public IsPramYesNo As Object

    Private Sub SetGrid()
        ' There are 999 fixed rows, indexes 0 to 998. Later loops treat the first row with an
        ' empty Ref No. as the end of the data.
        KpGridW1.Grid.RowCount = 999
        KpGridW1.Grid.ColumnCount = GrdTag_TotalColumn

        KpGridW1.Grid.Columns(GrdTag_RefNo).Name = "Ref No."
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Name = "Row No."
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_Wastage).Name = "Wastage"
        KpGridW1.Grid.Columns(GrdTag_Worker).Name = "Worker"
        KpGridW1.Grid.Columns(GrdTag_Machine).Name = "Machine"
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Name = "Tracking No."
        KpGridW1.Grid.Columns(GrdTag_ParaSrno).Name = "ParaSrno"
        KpGridW1.Grid.Columns(GrdTag_Date).Name = "Due Date"
        KpGridW1.Grid.Columns(GrdTag_StkMC).Name = "Stk MC."
        KpGridW1.Grid.Columns(GrdTag_LabourCharges).Name = "LabourCharges"

        KpGridW1.Grid.Columns(GrdTag_RefNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Width = 70
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100

        KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Wastage).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' These are the default visibilities. The wastage, tracking, parameter, ParaSrno and
        ' unit-quantity columns can be switched on or off further down, so the order of these
        ' steps matters.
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
        KpGridW1.Grid.Columns(GrdTag_Worker).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Machine).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LabourCharges).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Input_RefCode).Visible = False

        KpGridW1.Grid.Columns(GrdTag_StkMC).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefUsed).Visible = False


        If GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableStandardWastage = True Then
            KpGridW1.Grid.Columns(GrdTag_Wastage).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_Wastage).Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
            KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = False
        End If

        KpGridW1.Grid.Columns(GrdTag_ParaSrno).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Itemcode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MCCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BinCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefCode).Visible = False

        ' Row headers show 1-based numbers, so row index 0 is labelled "1".
        For Each objGridRow As DataGridViewRow In KpGridW1.Grid.Rows
            objGridRow.HeaderCell.Value = String.Format("{0}", objGridRow.Index + 1)
        Next

        Dim tmpItemMaster As GALRAZO.NewMasterService.udtMasterItem
        ' ItemGrpCode starts as the item's group. It may be replaced by -1 below, and the F3
        ' picker reads it later as the parameter group.
        tmpItemMaster = GlobalConstant.C_NMS.LoadItemMaster(ItemMasterCode, "", False, 0, 9, Date.MinValue, 0)

        ItemGrpCode = tmpItemMaster.UnderGrp


        ' Parameter columns are shown only when three things are true: the global parameter flag,
        ' the item's ParameterDet, and IsPramYesNo.
        If (GlobalConstant.ConfInventoryVij.ParameterDetails And tmpItemMaster.ParameterDet) = True And IsPramYesNo = True Then

            Dim tmpItemGrp As MasterStuctures.udtMasterItemGrp
            tmpItemGrp = LoadItemGrpMaster(ItemGrpCode)

            ' When the group's ParameterConfigType is 0, the parameter setup is loaded with code
            ' -1 instead of the group's own code.
            If tmpItemGrp.ParameterConfigType = 0 Then ItemGrpCode = -1

            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
            txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            ' ConfigParam.SrNo is the count of parameter columns to reveal. Example: SrNo = 3
            ' shows Param 1 to Param 3 and leaves Param 4 and Param 5 hidden.
            ConfigNoOfParaDefine = ConfigParam.SrNo
            If tmpItemGrp.ParameterConfigType = 1 Then ItemNoOfParaDefine = ConfigParam.SrNo

            ' Each index 0 to 4 renames its column to the configured caption. It also stores
            ' "maxChars@@@@@predefine" in tmpParaSetting at the same index, and the F3 handler
            ' splits that string on "@@@@@".
            For ctr As Integer = 0 To ConfigParam.SrNo - 1
                KpGridW1.Grid.Columns(GrdTag_Param1 + ctr).Visible = True

                If ctr = 0 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + ctr).Name = ConfigParam.ParaCaption1
                    tmpParaSetting(ctr) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
                End If
                If ctr = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + ctr).Name = ConfigParam.ParaCaption2
                    tmpParaSetting(ctr) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                End If
                If ctr = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + ctr).Name = ConfigParam.ParaCaption3
                    tmpParaSetting(ctr) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                End If
                If ctr = 3 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + ctr).Name = ConfigParam.ParaCaption4
                    tmpParaSetting(ctr) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                End If
                If ctr = 4 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + ctr).Name = ConfigParam.ParaCaption5
                    tmpParaSetting(ctr) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
                End If
            Next
        End If


        ' ParaSrno was made visible earlier, but this line ties it to Param 1. It therefore shows
        ' only when the parameter columns are active.
        KpGridW1.Grid.Columns(GrdTag_ParaSrno).Visible = KpGridW1.Grid.Columns(GrdTag_Param1).Visible


        ' Alt Qty is hidden, along with its total label, when the alternate unit equals the main
        ' unit. Sub Qty below follows the same rule against the alternate unit.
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

        ' The grid width is the sum of the visible column widths, capped at 1070, plus 80.
        ' Example: visible widths of 100+70+100+100+150 = 520 give a grid width of 600.
        Dim totcolwidth As Int64
        totcolwidth = 0

        For ctr As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(ctr).Visible = True Then
                totcolwidth = totcolwidth + KpGridW1.Grid.Columns(ctr).Width
            End If
        Next

        If totcolwidth > 1070 Then
            totcolwidth = 1070
        End If

        KpGridW1.Width = totcolwidth + 80
    End Sub

    Private Sub frmWorkOrderRef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' SetGrid must run before the sizing below, because the form, the title labels and the
        ' buttons all take their width from KpGridW1.Width, which SetGrid sets.
        txtDate.TextDateBefore = Dated

        SetGrid()

        lblTitle.Width = KpGridW1.Width
        lblItem.Width = KpGridW1.Width
        lblOpnStk.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70

        cmdSave.Left = Me.Width / 2
        lblClose.Left = Me.Width - lblClose.Width

        ' These lines place Save just left of the form's centre and Quit 98 pixels further right.
        ' Example: form width 1000 and Save width 90 give Save.Left = 405 and Quit.Left = 503.
        cmdSave.Left = (Me.Width / 2) - (cmdSave.Width + 5)
        cmdQuit.Left = cmdSave.Left + 98
        lblClose.Left = Me.Width - lblClose.Width

        ' Each total label is aligned over its quantity column. The cell rectangle is relative to
        ' the inner grid, so KpGridW1.Left is added. This needs a current row, and a hidden column
        ' gives an empty rectangle.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width


        Dim RsSearch As Recordset
        Dim tmpQr As String

        RsSearch = New Recordset

        RsSearch.CursorLocation = CursorLocationEnum.adUseClient

        ' A negative main quantity flips the sign of all three quantities, so the rest of the form
        ' works with positive amounts. The check looks only at MainQty.
        If MainQty < 0 Then
            MainQty = MainQty * (-1)
            AltQty = AltQty * (-1)
            SubQty = SubQty * (-1)
        End If


        ' Finds saved references for this form, party, item, process, working area, mode and MC
        ' code, leaving out rows whose T3 is '1'. FormID has its quotes doubled. The numeric codes
        ' are joined into the SQL without quotes.
        tmpQr = "select *  " _
                & "from VchItemRef " _
                & " where  " _
                & "FormID='" & Replace(FormID, "'", "''") & "' and  ( T3<>'1' Or T3 Is Null) " _
                & " and  partycode = " & PartyCode & " and ItemCode =  " & ItemMasterCode _
                & " and v4 = " & ProcessCode _
                & " and v5 = " & WorkingArea _
                & " and v6 = " & ModeType _
                & "   and McCode=" & MCCode

        RsSearch = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(tmpQr, 1)

        ' When nothing is saved, the grid is filled fresh from RefList and the first row takes
        ' ItemGridSrno. Otherwise LoadGridBinModify reloads the saved rows.
        If RsSearch.RecordCount = 0 Then
            LoadMIRECRef(RefList, ItemMasterCode)
            KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemSrno).Value = ItemGridSrno
        Else
            LoadGridBinModify()
        End If
        RsSearch.Close()

        txtItemRow.ListBox1.Items.Clear()
        Dim i As Integer
        ' Scans the filled rows, stopping at the first row with no Ref No. Each row number that
        ' IsSrFound does not report is added to the txtItemRow list.
        For i = 0 To 999
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_RefNo).Value = Nothing Then
                Exit For
            End If
            If IsSrFound(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value) = False Then
                txtItemRow.ListBox1.Items.Add(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value)
            End If
        Next
        ' Used-reference checks and the recalculation run only after the grid is fully loaded.
        ' RecalculateGrid is the last step before any automatic save.
        CheckUsedRefrences()
        RecalculateGrid()

        ' With HideScreen set, the form saves at once in Load, with no input from the user.
        If HideScreen = True Then
            cmdSave_Click(sender, e)
        End If

    End Sub

    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            Dim tmpArray() As String
            ' The current column's offset from Param 1 (0 to 4) picks its tmpParaSetting entry.
            ' The part before "@@@@@" is passed as the maximum character width, and CInt fails if
            ' that part is not numeric.
            tmpArray = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            frmParameterPreDefine.ParaMaxWidthChr = CInt(tmpArray(0))

            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode

            ' ParameterSrno 1 to 5 follows ListLoadType, so the picker knows which parameter slot
            ' to list values for.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                frmParameterPreDefine.ParameterSrno = 1
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                frmParameterPreDefine.ParameterSrno = 2
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                frmParameterPreDefine.ParameterSrno = 3
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                frmParameterPreDefine.ParameterSrno = 4
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                frmParameterPreDefine.ParameterSrno = 5
            End If

            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            ' Master_F3 carries the picker's choice back. An empty value ends the handler,
            ' including the Enter handling below. A chosen value becomes the only list entry and
            ' the text, then Master_F3 is cleared so a later cancelled pick is not taken for this
            ' one.
            If Master_F3 = "" Then
                Exit Sub
            Else
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListBox1.Items.Add(Master_F3)
                txtParaPredifine.ListBox1.SelectedIndex = 0


                txtParaPredifine.TextBox1.Text = Master_F3
                Master_F3 = ""
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then

            ' The Enter key is marked as handled here, so the grid does not also act on it. Moving
            ' to the next cell is done by hand below.
            e.SuppressKeyPress = True
            e.Handled = True

            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            Dim ArrowCode As Integer
            Dim CurRow As Integer

            ' CurRow holds a column index. It starts as the current column and becomes the first
            ' visible column to its right. If none is found, it stays the same and ArrowCode ends
            ' at ColumnCount.
            CurRow = KpGridW1.Grid.CurrentCell.ColumnIndex


            For ArrowCode = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ArrowCode).Visible = True Then
                    CurRow = ArrowCode
                    Exit For
                End If
            Next ArrowCode
            ' The typed or listed name is turned into its code and back into a name for the
            ' matching parameter slot, within ItemGrpCode. This makes the cell store the master's
            ' own spelling.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))
            End If
            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False

            KpGridW1.Focus()
            ' DoEvents lets the focus change and the editor hiding take effect before the row's
            ' quantities are read.
            System.Windows.Forms.Application.DoEvents()

            ' A new row with no main quantity is filled with what is still unallocated: each total
            ' minus its label. Example: MainQty 100 and lblMainQty "60" give 40, formatted with
            ' QtyDecimal. The label texts must be numeric for CDbl.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(CStr(MainQty - CDbl(lblMainQty.Text)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(AltQty - CDbl(lblAltQty.Text)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(SubQty - CDbl(lblSubQty.Text)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            End If

            System.Windows.Forms.Application.DoEvents()

            ' And binds tighter than Or, so this reads (column <> CurRow And column <> 85) Or
            ' CurRow > 85. When it holds, the cursor moves right to Cells(ArrowCode), which equals
            ' CurRow when a visible column was found.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> CurRow And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or CurRow > 85 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ArrowCode)
                KpGridW1.Focus()
            Else
                ' When there is no visible column to the right, the last row sends focus to Save.
                ' Any other row moves to the first visible column of the next row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else

                    For ArrowCode = 0 To KpGridW1.Grid.ColumnCount - 1

                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ArrowCode).Visible = True Then
                            CurRow = ArrowCode

                            Exit For
                        End If
                    Next ArrowCode
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(CurRow)
                    KpGridW1.Focus()
                End If
            End If

        End If

    End Sub
End Class
