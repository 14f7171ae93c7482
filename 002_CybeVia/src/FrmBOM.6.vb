' Fills the bill-of-materials modify form from a stored master record. It reads the record for
' ModMasterCode and fills the header text boxes. If the record has parameters enabled, it shows up
' to five parameter slots. It then copies the consumed-item, by-product and bill sundry lists into
' their grids and recalculates the grid totals. The form-level fields ItemGrpCode, ItmGrp and
' ConfigParam are assigned here and are visible to the rest of the partial class. Two Text_Change
' handlers tie the default material-centre boxes to their Y/N flags. Two focus handlers switch the
' consume grid's selection colour and hide the txtGrid2 editor boxes.
Imports GALRAZO

Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes into existing grid rows by index (Rows(f), Rows(k)), so each grid must already hold
    ''' at least as many rows as there are filled entries, or indexing fails.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim f As Integer
        Dim TmpParameterName As String
        Dim j As Integer
        Dim k As Integer

        '--------------Controls Integrations

        Dim udtMasterBOMInfo As GALRAZO.MasterConfig.udtMasterBOM

        ' The whole BOM record, header plus the three detail arrays, comes back in one structure,
        ' and everything below reads from this local copy.
        udtMasterBOMInfo = GlobalConstant.C_MConfig.LoadBOMMaster(ModMasterCode)

        Me.txtName.TextBox1.Text = udtMasterBOMInfo.Name
        Me.txtAlias.TextBox1.Text = udtMasterBOMInfo.AliasName
        Dim ItemCode As Long = udtMasterBOMInfo.ItemProduce
        ' The produced item's master is loaded here only for its ParameterDet flag, which decides
        ' near the end whether the Enable Parameter box is shown.
        Dim DetailsItemWithCostCenter As MasterStuctures.udtMasterItem = MasterStuctures.LoadItemMaster(ItemCode)

        ' Stored codes are turned into display names through MasterCode2Name, and the boxes hold
        ' names rather than codes.
        Me.txtItemName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.ItemProduce)
        Me.txtUnit.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.Unit)
        Me.txtDefaultGenMC.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.DefaultMCGenerate)
        Me.txtDefaultConsumeMC.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.DefaultMCConsume)
        ' The header quantity goes through KPCurrencyFormat, while grid quantities below use
        ' FormatNumber with the configured QtyDecimal.
        Me.txtQty.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtMasterBOMInfo.Qty)
        Me.txtEnableParameter.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(udtMasterBOMInfo.EnableParameter)
        ' Both flags are set to "Y" regardless of the stored record; the Text_Change handlers
        ' further down key the default material-centre boxes' visibility off this text.
        Me.txtEnableGenerateMC.TextBox1.Text = "Y"
        Me.txtEnableConsumeMC.TextBox1.Text = "Y"

        Me.txtMarkupStructure.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.MarkupStructure)
        Me.txtProcessMaster.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.ProcessMaster)
        ' CompoundMarkup is assigned as it is, with no code-to-name lookup, unlike the other
        ' master references above.
        Me.txtCompoundMarkup.TextBox1.Text = udtMasterBOMInfo.CompoundMarkup

        ' The branch tests the text just produced by MasterTrueFalse2YesNo, so it depends on that
        ' conversion yielding exactly "Y" for an enabled record.
        If Me.txtEnableParameter.TextBox1.Text = "Y" Then
            ' The parameter group comes from the produced item, and the item group's config type
            ' decides whether that group's own parameter setup applies.
            ItemGrpCode = GlobalConstant.C_MS.MasterCode2ParGrpCode(udtMasterBOMInfo.ItemProduce)

            ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
            If ItmGrp.ParameterConfigType = MasterStuctures.udtMasterItemGrp_ParameterConfigType.ParameterConfiguredAtGlobal Then
                ' For groups whose parameters are configured globally, -1 is passed on to
                ' LoadConfigParameter instead of the group's own code, so the global setup is
                ' loaded.
                ItemGrpCode = -1
            End If

            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
            ' ConfigParam.SrNo is the number of active parameter slots. For example, SrNo = 3 runs
            ' j = 0, 1, 2 and shows slots 1–3. SrNo = 0 shows none, and values above 5 find no
            ' matching branch for j ≥ 5. Slots past SrNo keep whatever visibility they already
            ' had.
            For j = 0 To ConfigParam.SrNo - 1
                If j = 0 Then
                    Me.lblPar5App1.Visible = True
                    Me.lblPar5App1.Text = ConfigParam.ParaCaption1
                    ' Predefine 1 shows a predefined-value box holding the name looked up from the
                    ' stored parameter code. Predefine 0 shows a free-text box holding the raw
                    ' value, capped at the configured maximum length. Any other value leaves only
                    ' the caption visible.
                    If ConfigParam.Predefine1 = 1 Then
                        Me.txtPara5Predine1.Visible = True
                        Me.txtPara5Predine1.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.BOMParam1)
                    End If
                    If ConfigParam.Predefine1 = 0 Then
                        Me.txtPara5Open1.Visible = True
                        ' Open slots display the stored text exactly as saved, with no lookup.
                        Me.txtPara5Open1.TextBox1.Text = udtMasterBOMInfo.BOMParam1
                        Me.txtPara5Open1.TextMaxLength = ConfigParam.ParaMaxChr1
                    End If
                End If
                If j = 1 Then
                    ' Slots 2–5 repeat the slot-1 pattern, each reading its own numbered caption,
                    ' Predefine flag, max length and BOMParam field.
                    Me.lblPar5App2.Visible = True
                    Me.lblPar5App2.Text = ConfigParam.ParaCaption2
                    If ConfigParam.Predefine2 = 1 Then
                        Me.txtPara5Predine2.Visible = True
                        Me.txtPara5Predine2.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.BOMParam2)
                    End If

                    If ConfigParam.Predefine2 = 0 Then
                        Me.txtPara5Open2.Visible = True
                        Me.txtPara5Open2.TextBox1.Text = udtMasterBOMInfo.BOMParam2
                        Me.txtPara5Open2.TextMaxLength = ConfigParam.ParaMaxChr2

                    End If
                End If
                If j = 2 Then
                    Me.lblPar5App3.Visible = True
                    Me.lblPar5App3.Text = ConfigParam.ParaCaption3
                    If ConfigParam.Predefine3 = 1 Then
                        Me.txtPara5Predine3.Visible = True
                        Me.txtPara5Predine3.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.BOMParam3)
                    End If

                    If ConfigParam.Predefine3 = 0 Then
                        Me.txtPara5Open3.Visible = True
                        Me.txtPara5Open3.TextBox1.Text = udtMasterBOMInfo.BOMParam3
                        Me.txtPara5Open3.TextMaxLength = ConfigParam.ParaMaxChr3
                    End If
                End If
                If j = 3 Then
                    Me.lblPar5App4.Visible = True
                    Me.lblPar5App4.Text = ConfigParam.ParaCaption4
                    If ConfigParam.Predefine4 = 1 Then
                        Me.txtPara5Predine4.Visible = True
                        Me.txtPara5Predine4.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.BOMParam4)
                    End If
                    If ConfigParam.Predefine4 = 0 Then
                        Me.txtPara5Open4.Visible = True
                        Me.txtPara5Open4.TextBox1.Text = udtMasterBOMInfo.BOMParam4
                        Me.txtPara5Open4.TextMaxLength = ConfigParam.ParaMaxChr4
                    End If
                End If

                If j = 4 Then
                    Me.lblPar5App5.Visible = True
                    Me.lblPar5App5.Text = ConfigParam.ParaCaption5
                    If ConfigParam.Predefine5 = 1 Then
                        Me.txtPara5Predine5.Visible = True
                        Me.txtPara5Predine5.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.BOMParam5)
                    End If
                    If ConfigParam.Predefine5 = 0 Then
                        Me.txtPara5Open5.Visible = True
                        Me.txtPara5Open5.TextBox1.Text = udtMasterBOMInfo.BOMParam5
                        Me.txtPara5Open5.TextMaxLength = ConfigParam.ParaMaxChr5
                    End If
                End If
            Next
        Else
            ' With parameters disabled, all fifteen parameter controls (five captions, five
            ' predefined boxes, five open boxes) are hidden together.
            Me.lblPar5App1.Visible = False
            Me.lblPar5App2.Visible = False
            Me.lblPar5App3.Visible = False
            Me.lblPar5App4.Visible = False
            Me.lblPar5App5.Visible = False
            Me.txtPara5Predine1.Visible = False
            Me.txtPara5Predine2.Visible = False
            Me.txtPara5Predine3.Visible = False
            Me.txtPara5Predine4.Visible = False
            Me.txtPara5Predine5.Visible = False
            Me.txtPara5Open1.Visible = False
            Me.txtPara5Open2.Visible = False
            Me.txtPara5Open3.Visible = False
            Me.txtPara5Open4.Visible = False
            Me.txtPara5Open5.Visible = False
        End If

        ' IsArray guards against an unallocated array, in which case the consumed grid is left
        ' untouched.
        If IsArray(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails) Then
            ' The loop stops at UBound − 1, so the last array element is never read; with UBound =
            ' 9, indices 0–8 are visited.
            For f = 0 To UBound(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails) - 1
                ' Entries are treated as packed from the start: the first entry with MasterCode 0
                ' ends the fill, and any later non-zero entries are skipped.
                If udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).MasterCode <> 0 Then


                    ' Array position f goes to grid row f, so row order matches the stored order.
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).MasterCode)
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_Qty).Value = FormatNumber(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Qty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_Unit).Value = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Unit)
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_YN).Value = GlobalConstant.MasterTrueFalse2YesNo(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).ParamYesNo)
                    ' Both YesNo flags and the alternate item are converted for display the same
                    ' way as the header fields.
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_AltYN).Value = GlobalConstant.MasterTrueFalse2YesNo(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).YesNo)
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_AltItem).Value = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).SubBom)

                    ' The five raw parameter codes go into their own columns, separate from the
                    ' readable summary built next, so the codes stay available alongside the
                    ' names.
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_Param1).Value = udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param1
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_Param2).Value = udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param2
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_Param3).Value = udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param3
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_Param4).Value = udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param4
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_Param5).Value = udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param5

                    ' The summary joins the names of non-blank parameters with " - ". With Param1
                    ' and Param3 set and Param2 blank it becomes "Name1 - Name3". With only Param2
                    ' set it becomes " - Name2", because the separator is added for every
                    ' parameter after the first.
                    TmpParameterName = ""
                    ' Len(Trim(...)) > 0 treats whitespace-only codes as blank, so no lookup is
                    ' made for them.
                    If Len(Trim(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param1)) > 0 Then
                        TmpParameterName = GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param1)
                    End If

                    If Len(Trim(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param2)) > 0 Then
                        TmpParameterName = TmpParameterName & " - " & GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param2)
                    End If

                    If Len(Trim(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param3)) > 0 Then
                        TmpParameterName = TmpParameterName & " - " & GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param3)
                    End If

                    If Len(Trim(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param4)) > 0 Then
                        TmpParameterName = TmpParameterName & " - " & GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param4)
                    End If

                    If Len(Trim(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param5)) > 0 Then
                        TmpParameterName = TmpParameterName & " - " & GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).Param5)
                    End If

                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_SelectedParameter).Value = TmpParameterName

                    ' Wastage quantity uses KPCurrencyFormat, not the QtyDecimal formatting used
                    ' for the main quantity in the same row.
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_WastageQty).Value = GlobalConstant.KPCurrencyFormat(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).WastageQty)
                    KpGridWConsume.Grid.Rows(f).Cells(GrdTagConsumed_WastageUnit).Value = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.udtMasterBOMRawConsumedDetails(f).WastageUnit)
                Else
                    Exit For
                End If

            Next

        End If

        ' By-products follow the same rules as consumed items: an IsArray guard, an upper bound of
        ' UBound − 1, a stop at the first MasterCode 0, row f for entry f, and the same " - "
        ' parameter summary.
        If IsArray(udtMasterBOMInfo.udtMasterBOMByProductDetails) Then
            For f = 0 To UBound(udtMasterBOMInfo.udtMasterBOMByProductDetails) - 1
                If udtMasterBOMInfo.udtMasterBOMByProductDetails(f).MasterCode <> 0 Then
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).MasterCode)
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_Qty).Value = FormatNumber(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Qty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_Unit).Value = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Unit)
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_YN).Value = GlobalConstant.MasterTrueFalse2YesNo(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).ParamYesNo)
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_AltYN).Value = GlobalConstant.MasterTrueFalse2YesNo(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).YesNo)
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_AltItem).Value = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).SubBom)
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_Param1).Value = udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param1
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_Param2).Value = udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param2
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_Param3).Value = udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param3
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_Param4).Value = udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param4
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_Param5).Value = udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param5
                    ' The summary variable is reset per row, so one row's parameter names never
                    ' carry into the next.
                    TmpParameterName = ""
                    If Len(Trim(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param1)) > 0 Then
                        TmpParameterName = GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param1)
                    End If

                    If Len(Trim(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param2)) > 0 Then
                        TmpParameterName = TmpParameterName & " - " & GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param2)
                    End If

                    If Len(Trim(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param3)) > 0 Then
                        TmpParameterName = TmpParameterName & " - " & GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param3)
                    End If

                    If Len(Trim(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param4)) > 0 Then
                        TmpParameterName = TmpParameterName & " - " & GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param4)
                    End If

                    If Len(Trim(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param5)) > 0 Then
                        TmpParameterName = TmpParameterName & " - " & GlobalConstant.C_MS.MasterParameterCode2Name(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).Param5)
                    End If

                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_SelectedParameter).Value = TmpParameterName
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_WastageQty).Value = GlobalConstant.KPCurrencyFormat(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).WastageQty)
                    KpGridWByProduct.Grid.Rows(f).Cells(GrdTagByProduct_WastageUnit).Value = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.udtMasterBOMByProductDetails(f).WastageUnit)
                Else
                    Exit For
                End If
            Next
        End If

        ' Bill sundries use the same stop-at-first-empty and UBound − 1 rules, but the check comes
        ' before any cell is written, so the empty entry's row is left as it was.
        If IsArray(udtMasterBOMInfo.udtMasterBOMBillSundryDetails) Then
            For k = 0 To UBound(udtMasterBOMInfo.udtMasterBOMBillSundryDetails) - 1
                If udtMasterBOMInfo.udtMasterBOMBillSundryDetails(k).MasterCode = 0 Then
                    Exit For
                End If
                ' Columns are addressed by position: 0 holds the sundry name, 1 the formatted
                ' quantity, 2 the BSFedAsOn value unchanged.
                Me.KpGridW3.Grid.Rows(k).Cells(0).Value = GlobalConstant.C_MS.MasterCode2Name(udtMasterBOMInfo.udtMasterBOMBillSundryDetails(k).MasterCode)
                Me.KpGridW3.Grid.Rows(k).Cells(1).Value = GlobalConstant.KPCurrencyFormat(udtMasterBOMInfo.udtMasterBOMBillSundryDetails(k).Qty)
                Me.KpGridW3.Grid.Rows(k).Cells(2).Value = udtMasterBOMInfo.udtMasterBOMBillSundryDetails(k).BSFedAsOn
            Next
        End If

        ' The Enable Parameter box is shown only when the inventory configuration turns on
        ' parameter details and the produced item has ParameterDet set. VB's And evaluates both
        ' sides here.
        If GlobalConstant.ConfInventoryVij.ParameterDetails And DetailsItemWithCostCenter.ParameterDet = True Then
            Me.txtEnableParameter.Visible = True
            Me.Label8.Enabled = True
        Else
            Me.txtEnableParameter.Visible = False
            Me.Label8.Enabled = False
            ' This runs after the parameter slots were filled from the old value, so forcing "N"
            ' here doesn't redo the slot logic earlier in this method.
            Me.txtEnableParameter.TextBox1.Text = "N"
        End If

        'Form level variables are used to calculate the grid totals,
        'so the grids are recalculated once all parameters are read
        RecalculateGrid()
        RecalculateGrid2()

    End Sub

    ''' <summary>
    ''' Only the exact text "Y" shows the default generate material-centre box; any other text,
    ''' including empty, hides it.
    ''' </summary>
    Private Sub txtEnableGenerateMC_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableGenerateMC.Text_Change
        If txtEnableGenerateMC.TextBox1.Text = "Y" Then
            Me.txtDefaultGenMC.Visible = True
        Else
            Me.txtDefaultGenMC.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for consumption: exactly "Y" shows the default consume material-centre box,
    ''' anything else hides it.
    ''' </summary>
    Private Sub txtEnableConsumeMC_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableConsumeMC.Text_Change
        If txtEnableConsumeMC.TextBox1.Text = "Y" Then
            Me.txtDefaultConsumeMC.Visible = True
        Else
            Me.txtDefaultConsumeMC.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Entering a consume-grid cell makes the grid background transparent and the selection silver,
    ''' and hides the three txtGrid2 editor boxes so none stays over the grid.
    ''' </summary>
    Private Sub KpGridWConsume_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridWConsume.Grid_CellGotFocus
        Me.KpGridWConsume.BackColor = Color.Transparent
        Me.KpGridWConsume.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Me.txtGrid2Item.Visible = False
        Me.txtGrid2Qty.Visible = False
        Me.txtGrid2Unit.Visible = False
    End Sub

    ''' <summary>
    ''' Leaving a cell sets the selection colour to white and hides the same three editor boxes, so
    ''' the focus and lost-focus handlers both end with those boxes hidden.
    ''' </summary>
    Private Sub KpGridWConsume_Grid_CellLostFocus(sender As Object, e As EventArgs) Handles KpGridWConsume.Grid_CellLostFocus
        Me.KpGridWConsume.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        Me.txtGrid2Item.Visible = False
        Me.txtGrid2Qty.Visible = False
        Me.txtGrid2Unit.Visible = False
    End Sub

End Class
