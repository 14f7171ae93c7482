' Saves a bill-of-materials master from this form. A chain of checks runs first on the name,
' alias, quantity, process and item grids, and any failure shows frmMsgOk and returns with focus
' on the field at fault. After the user confirms through frmMsgYesNo, whose answer comes back in
' the shared YesNoClick, the entry fields and three grids are converted into one udtMasterBOM
' record, with names turned into codes by C_MS lookups. The record is passed to
' C_MConfig.SetBomMaster. ModMasterCode and the Master_F3New and Master_Duplicate flags then
' decide whether the form closes or is cleared for the next entry.
Imports GALRAZO
Imports System.Data.SqlClient

Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each rejected check re-enables Save and exits, so the record is built only after every check
    ''' has passed. Save and Quit are disabled only once building starts.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' Row index shared by the three validation loops and the parameter loop. The
        ' record-building loops use intK instead.
        Dim intI As Integer
        '----------------------------------------------------------------

        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            ' YesNoClick is reset before every message box because the dialogs report their result
            ' through it. Each failure branch follows the same steps: set up the frmMsgOk text,
            ' show it modally over this form, dispose it, move focus and exit.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If

        ' A name lookup that returns a code above zero means a master with that name exists. The
        ' name passes only if that code is ModMasterCode, the record being edited. For example,
        ' editing code 57 with a name that resolves to 57 passes, while a name resolving to 60 is
        ' rejected. Single quotes are doubled before each lookup, and the lookup runs twice.
        If txtName.TextBox1.Text <> "" And C_MS.MasterBOMName2Code(txtName.TextBox1.Text.Replace("'", "''"), 0) > 0 And ModMasterCode <> C_MS.MasterBOMName2Code(txtName.TextBox1.Text.Replace("'", "''"), 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Alias Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtName.Focus()
            Exit Sub
        End If

        ' The alias is checked with the same name-to-code lookup as the name. It is rejected when
        ' it resolves to any master other than the one being edited, and a blank alias skips the
        ' check.
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterBOMName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 0) > 0 And ModMasterCode <> C_MS.MasterBOMName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 0) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Alias Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
            Exit Sub
        End If

        ' A blank alias is allowed, but a non-blank alias may not equal the name exactly.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
            Exit Sub
        End If

        ' The quantity text is compared with the number zero, so "0" and "0.00" are both rejected.
        If txtQty.TextBox1.Text = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Quantity Must be Greater Then Zero."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtQty.Focus()
            Exit Sub
        End If

        ' The process name is required only while its field is shown on the form. A hidden field
        ' is given a fixed code later on.
        If txtProcessMaster.Visible And Len(Trim(txtProcessMaster.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Process Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtProcessMaster.Focus()
            Exit Sub
        End If

        ' Scanning stops at the first row whose first cell is empty, and later rows count as
        ' unused. No consumed item may be the item being produced.
        For intI = 0 To KpGridWConsume.Grid.RowCount - 1
            If Len(KpGridWConsume.Grid.Rows(intI).Cells(0).Value) = 0 Then Exit For
            If txtItemName.TextBox1.Text = KpGridWConsume.Grid.Rows(intI).Cells(GrdTagConsumed_ItmName).Value Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Item Produce and Item Generate same Name not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridWConsume.Focus()
                Exit Sub
            End If
        Next

        ' Only the first row's item name is tested, so at least one consumed item must be entered
        ' before saving.
        If Len(KpGridWConsume.Grid.Rows(0).Cells(GrdTagConsumed_ItmName).Value) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "There must be atleast one item in Raw Material Consumed. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Enabled = True
            KpGridWConsume.Focus()
            Exit Sub
        End If

        ' By-products follow the same rule as consumed rows: none may share the produced item's
        ' name.
        For intI = 0 To KpGridWByProduct.Grid.RowCount - 1
            If Len(KpGridWByProduct.Grid.Rows(intI).Cells(0).Value) = 0 Then Exit For
            If txtItemName.TextBox1.Text = KpGridWByProduct.Grid.Rows(intI).Cells(GrdTagByProduct_ItmName).Value Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Item Produce and Item Generate same Name not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridWByProduct.Focus()
                Exit Sub
            End If
        Next

        ' YesNoClick is set to 0 before the confirmation is shown, so closing the dialog without
        ' choosing counts as cancel.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        ' Results 0 and 27 both cancel, leaving the form as it was with Save enabled again.
        If YesNoClick = 0 Or YesNoClick = 27 Then
            cmdSave.Enabled = True
            Exit Sub
        End If

        ' The item group is found by resolving the produced item's name to a code and then to its
        ' parent group code. The group's record is loaded into ItmGrp.
        Me.ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6, 0))
        ItmGrp = LoadItemGrpMaster(ItemGrpCode)

        ' When the group's ParameterConfigType is 0, the parameter configuration below is loaded
        ' for -1 instead of for the group.
        If ItmGrp.ParameterConfigType = 0 Then
            Me.ItemGrpCode = -1
        End If

        '--------------------------------------------------------
        Dim strPara(5) As String
        ' strPara has slots 0 to 5, but only slots 0 to 4 are filled and stored.
        Dim udtMasterBOM As MasterConfig.udtMasterBOM
        '-----------------------------------------------------------------
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' Each of the first ConfigParam.SrNo parameters is filled from one of two sources. If its
        ' Predefine flag is 1, the slot gets "@#@#@#" followed by the code that
        ' MasterParaName2Code finds for the chosen value, with the parameter number 1 to 5 passed
        ' as the second argument. If the flag is 0, the slot gets the typed text. For example,
        ' with SrNo = 2, Predefine1 = 1 and Predefine2 = 0, slot 0 holds the marker plus a code
        ' and slot 1 holds txtPara5Open2's text. Slots 2 to 4 stay Nothing.
        For intI = 0 To (ConfigParam.SrNo - 1)
            If intI = 0 Then
                If ConfigParam.Predefine1 = 1 Then
                    strPara(0) = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine1.TextBox1.Text, 1, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine1 = 0 Then
                    strPara(0) = txtPara5Open1.TextBox1.Text
                End If
            End If
            If intI = 1 Then
                If ConfigParam.Predefine2 = 1 Then
                    strPara(1) = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine2.TextBox1.Text, 2, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine2 = 0 Then
                    strPara(1) = txtPara5Open2.TextBox1.Text
                End If
            End If
            If intI = 2 Then
                If ConfigParam.Predefine3 = 1 Then
                    strPara(2) = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine3.TextBox1.Text, 3, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine3 = 0 Then
                    strPara(2) = txtPara5Open3.TextBox1.Text
                End If
            End If
            If intI = 3 Then
                If ConfigParam.Predefine4 = 1 Then
                    strPara(3) = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine4.TextBox1.Text, 4, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine4 = 0 Then
                    strPara(3) = txtPara5Open4.TextBox1.Text
                End If
            End If
            If intI = 4 Then
                If ConfigParam.Predefine5 = 1 Then
                    strPara(4) = "@#@#@#" & C_MS.MasterParaName2Code(txtPara5Predine5.TextBox1.Text, 5, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine5 = 0 Then
                    strPara(4) = txtPara5Open5.TextBox1.Text
                End If
            End If
        Next
        '---------------------------------------------------------------------------------------
        cmdSave.Enabled = False
        ' Save and Quit are both disabled while the record is built and written. They are turned
        ' back on only when the form is cleared for another entry.
        cmdQuit.Enabled = False
        ' ModMasterCode is above zero when editing an existing master. That value also selects the
        ' close-or-clear path after saving.
        udtMasterBOM.MasterCode = ModMasterCode
        udtMasterBOM.Name = txtName.TextBox1.Text
        udtMasterBOM.AliasName = txtAlias.TextBox1.Text
        udtMasterBOM.BOMParam1 = strPara(0)
        udtMasterBOM.BOMParam2 = strPara(1)
        udtMasterBOM.BOMParam3 = strPara(2)
        udtMasterBOM.BOMParam4 = strPara(3)
        udtMasterBOM.BOMParam5 = strPara(4)
        ' Names typed in the entry fields are stored as codes. The second argument of each lookup
        ' selects the kind of master searched, and the same value is used wherever the same kind
        ' is resolved.
        udtMasterBOM.ItemProduce = C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6, 0)
        udtMasterBOM.Unit = C_MS.MasterName2Code(txtUnit.TextBox1.Text, 8, 0)
        udtMasterBOM.DefaultMCGenerate = C_MS.MasterName2Code(txtDefaultGenMC.TextBox1.Text, 11, 0)
        ' When a field is hidden, its lookup result is replaced by a fixed code, here 201. The
        ' same pattern applies to the consume machine, markup structure and process master below.
        If txtDefaultGenMC.Visible = False Then
            udtMasterBOM.DefaultMCGenerate = 201
        End If
        udtMasterBOM.DefaultMCConsume = C_MS.MasterName2Code(txtDefaultConsumeMC.TextBox1.Text, 11, 0)
        If txtDefaultConsumeMC.Visible = False Then
            udtMasterBOM.DefaultMCConsume = 201
        End If
        udtMasterBOM.Qty = txtQty.TextBox1.Text
        udtMasterBOM.MarkupStructure = C_MS.MasterName2Code(txtMarkupStructure.TextBox1.Text, 31, 0)
        udtMasterBOM.CompoundMarkup = txtCompoundMarkup.TextBox1.Text

        ' A hidden markup structure also forces the compound markup string to "0+0+0+0+0",
        ' whatever the text box holds.
        If txtMarkupStructure.Visible = False Then
            udtMasterBOM.MarkupStructure = 530
            udtMasterBOM.CompoundMarkup = "0+0+0+0+0"
        End If
        udtMasterBOM.EnableParameter = MasterYesNo2TrueFalse(txtEnableParameter.TextBox1.Text)
        ' Both machine flags are stored from the constant "Y". The txtEnableGenerateMC and
        ' txtEnableConsumeMC fields do not feed the record.
        udtMasterBOM.EnableMCGenerate = MasterYesNo2TrueFalse("Y")
        udtMasterBOM.EnableMCConsume = MasterYesNo2TrueFalse("Y")

        If txtProcessMaster.Visible = True Then
            udtMasterBOM.ProcessMaster = C_MS.MasterName2Code(txtProcessMaster.TextBox1.Text, 206, 0)
        Else
            udtMasterBOM.ProcessMaster = 1443
        End If

        Dim intK As Integer
        ' Rows are read until the first row with a blank item name. Each ReDim Preserve raises the
        ' upper bound to intK + 1, so after n rows the array has n + 1 elements and the last one
        ' keeps its default values.
        For intK = 0 To KpGridWConsume.Grid.RowCount - 1
            If Len(KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_ItmName).Value) = 0 Then Exit For
            ReDim Preserve udtMasterBOM.udtMasterBOMRawConsumedDetails(intK + 1)
            ' SrNo is 1-based and follows grid order. Type tells the detail lists apart: 1 for
            ' consumed, 2 for by-product and 3 for bill sundry.
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).SrNo = intK + 1
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Type = 1
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).MasterCode = C_MS.MasterName2Code(KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_ItmName).Value, 6, 0)
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Qty = KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_Qty).Value
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Unit = C_MS.MasterName2Code(KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_Unit).Value, 8, 0)
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).YesNo = MasterYesNo2TrueFalse(KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_AltYN).Value)
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).SubBom = C_MS.MasterName2Code(KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_AltItem).Value, 6, 0)
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).ParamYesNo = MasterYesNo2TrueFalse(KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_YN).Value)
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Param1 = KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_Param1).Value
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Param2 = KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_Param2).Value
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Param3 = KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_Param3).Value
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Param4 = KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_Param4).Value
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Param5 = KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_Param5).Value

            ' Every consumed and by-product detail row is stored with BomType 0.
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).BomType = 0

            ' When a row's parameter flag converts to False, its five parameter values are
            ' cleared. Values typed into those cells are then not saved.
            If udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).ParamYesNo = False Then
                udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Param1 = ""
                udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Param2 = ""
                udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Param3 = ""
                udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Param4 = ""
                udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).Param5 = ""
            End If

            ' Wastage quantity is taken as entered, while the wastage unit name is resolved with
            ' the same lookup kind as the row's unit.
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).WastageQty = KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_WastageQty).Value
            udtMasterBOM.udtMasterBOMRawConsumedDetails(intK).WastageUnit = C_MS.MasterName2Code(KpGridWConsume.Grid.Rows(intK).Cells(GrdTagConsumed_WastageUnit).Value, 8, 0)

        Next

        ' The by-product grid is read the same way as the consumed grid, stopping at the first
        ' blank item name.
        For intK = 0 To KpGridWByProduct.Grid.RowCount - 1
            If Len(KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_ItmName).Value) = 0 Then Exit For
            ReDim Preserve udtMasterBOM.udtMasterBOMByProductDetails(intK + 1)

            udtMasterBOM.udtMasterBOMByProductDetails(intK).SrNo = intK + 1
            ' By-product rows are marked Type 2 so they stay separate from consumed rows within
            ' the same record.
            udtMasterBOM.udtMasterBOMByProductDetails(intK).Type = 2
            udtMasterBOM.udtMasterBOMByProductDetails(intK).MasterCode = C_MS.MasterName2Code(KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_ItmName).Value, 6, 0)
            udtMasterBOM.udtMasterBOMByProductDetails(intK).Qty = KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_Qty).Value
            udtMasterBOM.udtMasterBOMByProductDetails(intK).Unit = C_MS.MasterName2Code(KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_Unit).Value, 8, 0)
            udtMasterBOM.udtMasterBOMByProductDetails(intK).YesNo = MasterYesNo2TrueFalse(KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_AltYN).Value)
            udtMasterBOM.udtMasterBOMByProductDetails(intK).SubBom = C_MS.MasterName2Code(KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_AltItem).Value, 6, 0)
            udtMasterBOM.udtMasterBOMByProductDetails(intK).ParamYesNo = MasterYesNo2TrueFalse(KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_YN).Value)
            udtMasterBOM.udtMasterBOMByProductDetails(intK).Param1 = KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_Param1).Value
            udtMasterBOM.udtMasterBOMByProductDetails(intK).Param2 = KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_Param2).Value
            udtMasterBOM.udtMasterBOMByProductDetails(intK).Param3 = KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_Param3).Value
            udtMasterBOM.udtMasterBOMByProductDetails(intK).Param4 = KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_Param4).Value
            udtMasterBOM.udtMasterBOMByProductDetails(intK).Param5 = KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_Param5).Value


            ' By-products are also stored with BomType 0, and their parameters are cleared when
            ' the row's flag is off.
            udtMasterBOM.udtMasterBOMByProductDetails(intK).BomType = 0

            If udtMasterBOM.udtMasterBOMByProductDetails(intK).ParamYesNo = False Then
                udtMasterBOM.udtMasterBOMByProductDetails(intK).Param1 = ""
                udtMasterBOM.udtMasterBOMByProductDetails(intK).Param2 = ""
                udtMasterBOM.udtMasterBOMByProductDetails(intK).Param3 = ""
                udtMasterBOM.udtMasterBOMByProductDetails(intK).Param4 = ""
                udtMasterBOM.udtMasterBOMByProductDetails(intK).Param5 = ""
            End If


            ' Wastage quantity and wastage unit are read and resolved the same way as for consumed
            ' rows.
            udtMasterBOM.udtMasterBOMByProductDetails(intK).WastageQty = KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_WastageQty).Value
            udtMasterBOM.udtMasterBOMByProductDetails(intK).WastageUnit = C_MS.MasterName2Code(KpGridWByProduct.Grid.Rows(intK).Cells(GrdTagByProduct_WastageUnit).Value, 8, 0)

        Next

        ' The bill sundry grid is read by fixed column positions: name in column 0, quantity in 1
        ' and the fed-as-on value in 2. Reading ends at the first blank name.
        For intK = 0 To KpGridW3.Grid.RowCount - 1

            If Len(KpGridW3.Grid.Rows(intK).Cells(0).Value) = 0 Then Exit For

            ReDim Preserve udtMasterBOM.udtMasterBOMBillSundryDetails(intK + 1)

            udtMasterBOM.udtMasterBOMBillSundryDetails(intK).SrNo = intK + 1
            ' Bill sundry rows are Type 3, and their names are resolved with a different lookup
            ' kind from items.
            udtMasterBOM.udtMasterBOMBillSundryDetails(intK).Type = 3
            udtMasterBOM.udtMasterBOMBillSundryDetails(intK).MasterCode = C_MS.MasterName2Code(KpGridW3.Grid.Rows(intK).Cells(0).Value, 9, 0)
            udtMasterBOM.udtMasterBOMBillSundryDetails(intK).Qty = KpGridW3.Grid.Rows(intK).Cells(1).Value
            udtMasterBOM.udtMasterBOMBillSundryDetails(intK).BSFedAsOn = KpGridW3.Grid.Rows(intK).Cells(2).Value

        Next

        ' The whole record, with its three detail arrays, is written in one call along with
        ' CurrentUser.
        C_MConfig.SetBomMaster(udtMasterBOM, CurrentUser)

        ' The detail arrays are released once the write returns. The record's Name field is still
        ' read below.
        udtMasterBOM.udtMasterBOMRawConsumedDetails = Nothing
        udtMasterBOM.udtMasterBOMByProductDetails = Nothing
        udtMasterBOM.udtMasterBOMBillSundryDetails = Nothing
        '--------------------------------------------------------------------------------------
        Call loadProg()
        '-----------------------------------------------------------------
        If ModMasterCode > 0 Then
            ' When editing, the saved name is left in Master_AltM and the form closes.
            Master_AltM = udtMasterBOM.Name
            Me.Close()
        Else
            ' A new master opened through Master_F3New hands its saved name back in Master_F3. The
            ' flag is cleared and the form closes.
            If Master_F3New = True Then
                Master_F3 = udtMasterBOM.Name
                Master_F3New = False
                Me.Close()
            Else
                ' Otherwise the form is reset for another entry: blank name and alias, default
                ' flags, quantity "1.00" and empty grids. The parameter and process fields keep
                ' their last values.
                txtName.TextBox1.Text = ""
                txtAlias.TextBox1.Text = ""
                txtEnableParameter.TextBox1.Text = "N"
                txtEnableGenerateMC.TextBox1.Text = "Y"
                txtEnableConsumeMC.TextBox1.Text = "Y"
                txtQty.TextBox1.Text = "1.00"
                BlankGrid()
                txtItemName.Focus()
                cmdSave.Enabled = True
                cmdQuit.Enabled = True
                ' Each grid's current cell is moved back to its first cell so that entry restarts
                ' at the top.
                KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(0).Cells(0)
                KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(0).Cells(0)
                KpGridW3.Grid.CurrentCell = KpGridW3.Grid.Rows(0).Cells(0)
                ' When Master_Duplicate is set, the form still closes, but only after the reset
                ' above has run.
                If Master_Duplicate = True Then Me.Close()
            End If
        End If

    End Sub

End Class
