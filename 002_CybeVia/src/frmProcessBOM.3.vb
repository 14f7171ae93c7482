' Saves a process bill-of-materials master when Save is clicked. A chain of checks on the header
' fields and grid rows runs first; each failing check shows a message, re-enables Save and Quit,
' and returns, while some checks only warn and let the user continue. The header and every filled
' grid row are then copied into a udtMasterProcessBOM. Parameter rows in ProcessBomParameter are
' pruned, marked and loaded into the same structure, and the structure is passed to
' C_MConfig.SetProcessBOMMaster. Finally the parameter rows are cleared, printing is offered, and
' the form closes or resets depending on ModMasterCode and the Master_F3New and Master_Duplicate
' flags.
Imports GALRAZO.MasterConfig.udtMasterProcessBOM

Imports GALRAZO.MasterConfig.udtMasterProcessBOMGrid
Imports GALRAZO.MasterConfig.udtMasterProcessBOMParam

Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Both buttons are disabled for the whole save so it cannot be re-entered or the form quit
        ' mid-way. Every Exit Sub below re-enables them first, and any new early return must do
        ' the same or the form is left stuck.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        Dim tmpcnt As Integer
        Dim tmpSql As String
        Dim tmpFlag As Boolean

        ' Trim means a name of only spaces counts as blank.
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()

            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            Exit Sub
        End If


        ' The name is rejected only if it resolves to an existing code that differs from
        ' ModMasterCode, so a master being edited may keep its own name. For example, editing
        ' master 15 whose name resolves to 15 passes, while a new master (ModMasterCode 0) whose
        ' name resolves to 12 is rejected. The type number 208 is the same one used later for the
        ' print lookup and FrmPrintingPreview.MastType.
        If C_MS.MasterName2Code(txtName.TextBox1.Text, 208) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text, 208) Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            txtName.Focus()
            Exit Sub

        End If
        ' The name is also looked up through MasterBOMName2Code, with single quotes doubled before
        ' the lookup. It is rejected under the same different-code rule, and the message shown
        ' here refers to the alias.
        If txtName.TextBox1.Text <> "" And C_MS.MasterBOMName2Code(txtName.TextBox1.Text.Replace("'", "''")) > 0 And ModMasterCode <> C_MS.MasterBOMName2Code(txtName.TextBox1.Text.Replace("'", "''")) Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Alias Already Exists."

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            txtName.Focus()
            Exit Sub

        End If
        ' An empty alias skips this lookup entirely. A non-empty one must not resolve to a
        ' different master's code.
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterBOMName2Code(txtAlias.TextBox1.Text.Replace("'", "''")) > 0 And ModMasterCode <> C_MS.MasterBOMName2Code(txtAlias.TextBox1.Text.Replace("'", "''")) Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Alias Already Exists."

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            txtAlias.Focus()
            Exit Sub

        End If

        ' An empty alias is allowed even though it then differs from the name; only a non-empty
        ' alias identical to the name is refused.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            txtAlias.Focus()
            Exit Sub

        End If

        ' The text is converted to a number for this comparison, so "0.00" counts as zero as well
        ' as "0".
        If txtQty.TextBox1.Text = 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Quantity Must be Greater Then Zero."

            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            txtQty.Focus()
            Exit Sub

        End If
        '**INITALISE  VARIABLES***
        tmpcnt = 0
        Dim rsTmp As New ADODB.Recordset

        ' When parameters are enabled for the header, at least one parameter row must exist under
        ' GridSrNo -1 for the produced item. GridSrNo -1 is the slot used for header-level
        ' parameters, as opposed to a grid row index.
        If txtEnableParameter.TextBox1.Text = "Y" Then
            tmpSql = "select count(p1) as cc from  processbomparameter where gridsrno=-1 and itemcode=" & C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6) & ""
            rsTmp = C_EQ.RunTmpSqlQueryReturn(tmpSql, 1)
            ' The count query returns a single row. The RecordCount guard only skips the check if
            ' no row comes back at all.
            If rsTmp.RecordCount > 0 Then

                If rsTmp.Fields("cc").Value = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Blank Data !"
                    frmMsgOk.lblMsg.Text = "Parameter is Missing In Item To Produced."

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    txtEnableParameter.Focus()

                    cmdSave.Enabled = True
                    cmdQuit.Enabled = True
                    Exit Sub
                End If

            End If
        End If

        ' Grid rows are treated as filled up to the first row whose process name is Nothing; that
        ' row and everything after it are ignored here and in the later loops.
        For tmpcnt = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_ProcessName).Value = Nothing Then Exit For

            If KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_ParamYesNo).Value = "Y" Then
                ' Row parameters are counted under GridSrNo equal to the zero-based grid index
                ' tmpcnt. The delete during the save relies on the same numbering.
                tmpSql = "select count(p1) as cc from  processbomparameter where gridsrno=" & tmpcnt & " and itemcode=" & C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_Item).Value, 6) & ""
                rsTmp = C_EQ.RunTmpSqlQueryReturn(tmpSql, 1)

                If rsTmp.RecordCount > 0 Then
                    If rsTmp.Fields("cc").Value = 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.cry
                        System.Windows.Forms.Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Blank Data !"
                        ' The message shows a one-based row number, so the row at index 0 is
                        ' reported as Row No : 1.
                        frmMsgOk.lblMsg.Text = "Parameter is Missing In Row No : " & tmpcnt + 1 & "."

                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()

                        ' Moving the current cell to the ParamYesNo column places the user on the
                        ' cell that caused the failure.
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_ParamYesNo)
                        KpGridW1.Focus()

                        cmdSave.Enabled = True
                        cmdQuit.Enabled = True
                        Exit Sub
                    End If

                End If

            End If

        Next tmpcnt


        ' This scan looks for at least one filled row marked as base item. It stops at the first
        ' match, and it stops at the first blank process name.
        tmpFlag = False
        'HERE CHECK BASE PRODUCT EXIST OR NOT
        For tmpcnt = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_ProcessName).Value = Nothing Then Exit For
            If KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_BaseItem).Value = "Y" Then
                tmpFlag = True
                Exit For
            End If
        Next tmpcnt

        If tmpFlag = False Then
            CompInfo.YesNoClick = 0

            frmMsgYesNo.tmpYesNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            System.Windows.Forms.Application.DoEvents()
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "Base Product Missing. Do you want to continue ?"

            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            ' A YesNoClick of 0 or 27 is treated as not confirmed and aborts the save. Any other
            ' value lets the save go on without a base product.
            If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                KpGridW1.Focus()

                cmdSave.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If

        End If
        'HERE WE NEED TO DONE CHECKING OF LAST ITEMCODE WHETHER IT IS FG OR NOT

        For tmpcnt = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_ProcessName).Value = Nothing Then Exit For
        Next tmpcnt
        ' The loop above leaves tmpcnt at the number of filled rows, so stepping back one selects
        ' the last filled row. For example, rows 0 to 2 filled and row 3 blank gives 3, then 2.
        ' With no filled rows it stays 0, and with every row filled it ends at RowCount - 1.
        If tmpcnt = 0 Then tmpcnt = 0
        If tmpcnt > 0 Then tmpcnt = tmpcnt - 1
        ' This warning fires only when the last row is an Output Goods row whose item differs from
        ' the item to be produced. A mismatching last row of any other mode passes silently.
        If KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_Item).Value <> txtItemName.TextBox1.Text Then
            If KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_ModeType).Value = "Output Goods" Then
                CompInfo.YesNoClick = 0

                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                System.Windows.Forms.Application.DoEvents()
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Last Item Is Not Matched With Item to be Produced. Do you want to continue ?"

                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_ProcessName)
                    KpGridW1.Focus()

                    cmdSave.Enabled = True
                    cmdQuit.Enabled = True
                    Exit Sub
                End If
            End If


        End If
        tmpFlag = False
        ' For each filled row, every row with the same process name is scanned. The flag becomes
        ' True on a non-output match and is reset to False with an immediate exit as soon as an
        ' Output Goods match is found. The row always matches itself, so the flag ends True
        ' exactly when no row of that process is Output Goods.
        For tmpcnt = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_ProcessName).Value = Nothing Then Exit For
            Dim I As Integer

            For I = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_ProcessName).Value = Nothing Then Exit For
                If KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_ProcessName).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_ProcessName).Value Then
                    If KpGridW1.Grid.Rows(I).Cells(GrdTag_ModeType).Value = "Output Goods" Then
                        tmpFlag = False
                        Exit For
                    Else
                        tmpFlag = True
                    End If
                End If
            Next I

            ' The prompt is raised once per row, so a process with three input rows and no output
            ' asks three times unless the user cancels.
            If tmpFlag = True Then
                CompInfo.YesNoClick = 0

                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.cry
                frmMsgYesNo.lblTitle.Text = "Warning"
                frmMsgYesNo.lblMsg.Text = "Generated Items are not defined for  " & KpGridW1.Grid.Rows(tmpcnt).Cells(GrdTag_ProcessName).Value & " . Do you want to continue ?"

                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                    KpGridW1.Focus()

                    cmdSave.Enabled = True
                    cmdQuit.Enabled = True
                    Exit Sub
                End If
            End If


        Next tmpcnt
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"

        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        ' Declining the final confirmation returns before anything is written, so every check
        ' above has no side effects on the database.
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            Exit Sub
        End If
        Dim udt As New GALRAZO.MasterConfig.udtMasterProcessBOM
        ' ModMasterCode is passed through unchanged. It is 0 for a new master, the same value the
        ' print step later uses to decide how to find the code.
        udt.MasterCode = ModMasterCode
        udt.Name = txtName.TextBox1.Text
        udt.AliasName = txtAlias.TextBox1.Text
        udt.ProcessBOMParam1 = ""
        udt.ProcessBOMParam2 = ""
        udt.ProcessBOMParam3 = ""
        udt.ProcessBOMParam4 = ""
        udt.ProcessBOMParam5 = ""
        udt.ItemProduce = C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6)
        udt.Unit = C_MS.MasterName2Code(txtUnit.TextBox1.Text, 8)

        udt.Qty = txtQty.TextBox1.Text
        udt.EnableParameter = MasterYesNo2TrueFalse(txtEnableParameter.TextBox1.Text)
        udt.Apliedon = ""
        ' The date text is parsed with CDate using the current culture and stored as a dd-MM-yyyy
        ' string, so the stored format does not depend on how the date box displays it.
        udt.ProcessBOMCreationDate = Format(CDate(txtDate.TextBox1.Text), "dd-MM-yyyy")

        Dim cnt As Integer

        cnt = 0
        For cnt = 0 To KpGridW1.Grid.RowCount - 1
            ' Len of Nothing is 0, so this stops at the same first blank process name as the
            ' checks, and also at an empty-string name.
            If Len(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ProcessName).Value) = 0 Then Exit For

            ' Resizing to cnt + 1 after each filled row keeps an upper bound one past the last
            ' filled index, so the array ends with one trailing element that is never filled.
            ReDim Preserve udt.udtGridDetails(cnt + 1)
            ' SrNo is one-based, unlike the zero-based GridSrNo used for the parameter rows.
            udt.udtGridDetails(cnt).SrNo = cnt + 1
            udt.udtGridDetails(cnt).ModeType = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ModeType).Value

            udt.udtGridDetails(cnt).ProcessCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ProcessName).Value, 206)

            ' Cost calculation text maps to 0 for NA, 1 for Self Valuation and 2 for Input
            ' Material. Any other text, including blank, also becomes 0.
            If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_CostCal).Value = "NA" Then
                udt.udtGridDetails(cnt).CostCal = 0
            ElseIf KpGridW1.Grid.Rows(cnt).Cells(GrdTag_CostCal).Value = "Self Valuation" Then
                udt.udtGridDetails(cnt).CostCal = 1
            ElseIf KpGridW1.Grid.Rows(cnt).Cells(GrdTag_CostCal).Value = "Input Material" Then
                udt.udtGridDetails(cnt).CostCal = 2

            Else
                udt.udtGridDetails(cnt).CostCal = 0
            End If
            ' Rows of mode Cost Factor store a different item lookup (type 9 instead of 6), a
            ' coded unit, and zeros for every stock, costing and labour field. All other modes
            ' copy the full set of grid values.
            If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ModeType).Value <> "Cost Factor" Then
                udt.udtGridDetails(cnt).ItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Item).Value, 6)
                udt.udtGridDetails(cnt).Unit = C_MS.MasterName2Code(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Unit).Value, 8)
                udt.udtGridDetails(cnt).WorkArea = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_WorkArea).Value
                udt.udtGridDetails(cnt).MC = C_MS.MasterName2Code(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_MC).Value, 11)
                udt.udtGridDetails(cnt).Bin = C_MS.MasterName2Code(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Bin).Value, 130)

                udt.udtGridDetails(cnt).Qty = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Qty).Value
                udt.udtGridDetails(cnt).Price = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Price).Value
                udt.udtGridDetails(cnt).Amount = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Amount).Value
                udt.udtGridDetails(cnt).MainQty = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_MainQty).Value
                udt.udtGridDetails(cnt).AltQty = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_AltQty).Value
                udt.udtGridDetails(cnt).SubQty = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_SubQty).Value
                udt.udtGridDetails(cnt).ParamYesNo = MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ParamYesNo).Value)
                udt.udtGridDetails(cnt).Worker = C_MS.MasterName2Code(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Worker).Value, 210)
                udt.udtGridDetails(cnt).Machine = C_MS.MasterName2Code(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Machine).Value, 211)
                udt.udtGridDetails(cnt).LabourCharges = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_LabourCharges).Value
                udt.udtGridDetails(cnt).Wastage = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Wastage).Value
                udt.udtGridDetails(cnt).ProcessMC = C_MS.MasterName2Code(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ProcessMC).Value, 11)

                ' ItemType and WastageType are set only when the cell text matches one of the
                ' listed captions exactly. Unmatched text leaves the field as it was.
                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemType).Value = "Raw Material" Then udt.udtGridDetails(cnt).ItemType = 0
                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemType).Value = "Semi FG (Previous Process)" Then udt.udtGridDetails(cnt).ItemType = 1
                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemType).Value = "Stock" Then udt.udtGridDetails(cnt).ItemType = 2
                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemType).Value = "Next Process" Then udt.udtGridDetails(cnt).ItemType = 3

                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_WasteageType).Value = "Percentage" Then udt.udtGridDetails(cnt).WastageType = 0
                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_WasteageType).Value = "Lumsum" Then udt.udtGridDetails(cnt).WastageType = 1
                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_WasteageType).Value = "Per Main Qty." Then udt.udtGridDetails(cnt).WastageType = 2
                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_WasteageType).Value = "Per Alt. Qty." Then udt.udtGridDetails(cnt).WastageType = 3
                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_WasteageType).Value = "Per Sub Qty." Then udt.udtGridDetails(cnt).WastageType = 4

                udt.udtGridDetails(cnt).BaseItem = MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_BaseItem).Value)
                udt.udtGridDetails(cnt).Remark = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Remark).Value
                udt.udtGridDetails(cnt).Remark1 = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Remark1).Value

            Else
                udt.udtGridDetails(cnt).ItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Item).Value, 9)

                ' A Cost Factor unit is stored as a code from 0 to 6 according to its caption,
                ' with a blank unit stored as 4. A caption outside the list leaves Unit
                ' unassigned.
                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Unit).Value = "Abs Amt" Then
                    udt.udtGridDetails(cnt).Unit = 0
                ElseIf KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Unit).Value = "PMU" Then
                    udt.udtGridDetails(cnt).Unit = 1
                ElseIf KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Unit).Value = "PAU" Then
                    udt.udtGridDetails(cnt).Unit = 2
                ElseIf KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Unit).Value = "%" Then
                    udt.udtGridDetails(cnt).Unit = 3
                ElseIf KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Unit).Value = "" Then
                    udt.udtGridDetails(cnt).Unit = 4
                ElseIf KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Unit).Value = "PSU" Then
                    udt.udtGridDetails(cnt).Unit = 5
                ElseIf KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Unit).Value = "Amt Equal To" Then
                    udt.udtGridDetails(cnt).Unit = 6
                End If

                udt.udtGridDetails(cnt).Qty = KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Qty).Value
                udt.udtGridDetails(cnt).WorkArea = ""
                udt.udtGridDetails(cnt).MC = 0

                udt.udtGridDetails(cnt).Bin = 0
                udt.udtGridDetails(cnt).Price = 0
                udt.udtGridDetails(cnt).Amount = 0
                udt.udtGridDetails(cnt).MainQty = 0
                udt.udtGridDetails(cnt).AltQty = 0
                udt.udtGridDetails(cnt).SubQty = 0
                udt.udtGridDetails(cnt).ParamYesNo = MasterYesNo2TrueFalse("N")
                udt.udtGridDetails(cnt).Worker = 0
                udt.udtGridDetails(cnt).Machine = 0
                udt.udtGridDetails(cnt).LabourCharges = 0
                udt.udtGridDetails(cnt).Wastage = 0
                udt.udtGridDetails(cnt).ProcessMC = 0


                ' For Cost Factor rows, ItemType and WastageType are set to -1 only when the cell
                ' is blank. Other text leaves them unassigned.
                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ItemType).Value = "" Then udt.udtGridDetails(cnt).ItemType = -1

                If KpGridW1.Grid.Rows(cnt).Cells(GrdTag_WasteageType).Value = "" Then udt.udtGridDetails(cnt).WastageType = -1

                udt.udtGridDetails(cnt).BaseItem = MasterYesNo2TrueFalse("N")
                udt.udtGridDetails(cnt).Remark = ""
                udt.udtGridDetails(cnt).Remark1 = ""
            End If

            ' Parameters of rows with parameters switched off are deleted by matching on GridSrNo
            ' and the master code.
            If udt.udtGridDetails(cnt).ParamYesNo = False Then
                ' cnt is the zero-based grid index, matching the GridSrNo the validation loop
                ' counted parameters under. It is not the one-based SrNo stored in the details.
                tmpSql = "Delete FROM ProcessBomParameter where GridSrNo = " & cnt & " and Mastercode=" & ModMasterCode & " "
                C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)

            End If


        Next cnt

        ' Every parameter row still held for this master is marked with v2=101 so the query below
        ' can pick it up. Rows for switched-off grid rows are already gone, so they are not
        ' marked.
        tmpSql = "Update ProcessBomParameter set v2=101 where Mastercode=" & ModMasterCode & " "
        C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)
        If udt.EnableParameter = False Then
            ' Header-level parameters live under GridSrNo -1 and are dropped when the header's
            ' parameter switch is off.
            tmpSql = "Delete FROM ProcessBomParameter where GridSrNo = -1 and Mastercode=" & ModMasterCode & " "
            C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)

        End If


        Dim rsProcURate As New ADODB.Recordset
        ' The query selects every row carrying the v2=101 mark, ordered by GridSrNo so that header
        ' parameters (-1) come first, and filters on nothing else.
        tmpSql = "SELECT * FROM ProcessBomParameter where v2=101 order by GridSrNo"
        rsProcURate = C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)
        cnt = 0
        Do While rsProcURate.EOF = False
            ' The array is grown the same way as the grid details, so it also ends with one
            ' unfilled trailing element. It remains Nothing if no marked rows exist.
            ReDim Preserve udt.udtParamDetails(cnt + 1)
            udt.udtParamDetails(cnt).Mastercode = ModMasterCode
            udt.udtParamDetails(cnt).GridSrNo = rsProcURate.Fields("GridSrNo").Value
            udt.udtParamDetails(cnt).ProcessCode = rsProcURate.Fields("ProcessCode").Value
            udt.udtParamDetails(cnt).ItemCode = rsProcURate.Fields("ItemCode").Value
            udt.udtParamDetails(cnt).MCCode = rsProcURate.Fields("MCCode").Value
            udt.udtParamDetails(cnt).BinCode = rsProcURate.Fields("BinCode").Value
            udt.udtParamDetails(cnt).SrNo = rsProcURate.Fields("SrNo").Value
            udt.udtParamDetails(cnt).V1 = rsProcURate.Fields("V1").Value
            udt.udtParamDetails(cnt).P1 = rsProcURate.Fields("P1").Value
            udt.udtParamDetails(cnt).P2 = rsProcURate.Fields("P2").Value
            udt.udtParamDetails(cnt).P3 = rsProcURate.Fields("P3").Value
            udt.udtParamDetails(cnt).P4 = rsProcURate.Fields("P4").Value
            udt.udtParamDetails(cnt).P5 = rsProcURate.Fields("P5").Value
            cnt = cnt + 1
            rsProcURate.MoveNext()
        Loop

        ' The structure handed over carries the header, the grid details and the parameter details
        ' together, along with the current user.
        C_MConfig.SetProcessBOMMaster(udt, CompInfo.CurrentUser)


        ' After the save, all working parameter rows for this master are removed, so the next edit
        ' starts from whatever SetProcessBOMMaster and the form reload provide.
        tmpSql = "Delete from  ProcessBomParameter where Mastercode=" & ModMasterCode & " "
        C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)
        loadProg()
        'CALL PRINT COMMAND FORM

        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Print ?"
        frmMsgYesNo.lblMsg.Text = "Print this Master ?"

        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Only a YesNoClick of exactly 1 prints; 0, 27 or anything else skips printing.
        If CompInfo.YesNoClick = 1 Then
            If ModMasterCode = 0 Then
                ' A new master has no code in ModMasterCode, so the highest code of master type
                ' 208 is taken as the one just saved. If no row is found, the preview's code
                ' properties are not set here.
                tmpSql = "select top 1 code from master1 where mastertype=" & 208 & " order by code desc"
                rsTmp = C_EQ.RunSqlQueryReturn(tmpSql, 1)
                If rsTmp.RecordCount > 0 Then
                    FrmPrintingPreview.MasterFormatCode = rsTmp.Fields("code").Value
                    FrmPrintingPreview.VchCode = rsTmp.Fields("code").Value
                End If
            Else
                FrmPrintingPreview.MasterFormatCode = ModMasterCode
                FrmPrintingPreview.VchCode = ModMasterCode
            End If

            ' The preview is opened for one copy with the Bom format and master type 208.
            D_PrintID = 1
            FrmPrintingPreview.Copies = Val(1)
            FrmPrintingPreview.PrintCopyTitle = Val(1)
            FrmPrintingPreview.P_FormatName = "Bom"
            FrmPrintingPreview.MastType = 208

            FrmPrintingPreview.ShowDialog(Me)
            FrmPrintingPreview.Dispose()
        End If

        'FINALY INITILISE VARIABLES
        Temp_VchCode = -1
        ' Both temporary markers are reset to -1 after every completed save, whatever path the
        ' form takes next.
        Temp_GridSrNo = -1

        ' An edited master hands its saved name back through Master_AltM and closes. A new master
        ' opened with Master_F3New set hands its name back through Master_F3, clears the flag and
        ' closes.
        If ModMasterCode > 0 Then
            Master_AltM = udt.Name
            Me.Close()
        Else
            If Master_F3New = True Then
                Master_F3 = udt.Name
                Master_F3New = False
                Me.Close()
            Else
                Dim I As Integer

                ' Before blanking the grid, every cell in the first GrdTag_ColCount columns has
                ' its background reset to white, so highlighting from this entry does not carry
                ' over to the next one.
                For I = 0 To KpGridW1.Grid.Rows.Count - 1
                    Dim J As Integer

                    For J = 0 To GrdTag_ColCount - 1
                        KpGridW1.Grid.Rows(I).Cells(J).Style.BackColor = Color.White
                    Next J
                Next I

                txtName.TextBox1.Text = ""
                txtAlias.TextBox1.Text = ""
                txtEnableParameter.TextBox1.Text = "N"
                Button1.Visible = False
                ' The header is reset for another new master, with parameters off and a default
                ' quantity of one.
                txtQty.TextBox1.Text = "1.00"
                BlankGrid()
                txtItemName.Focus()

                cmdSave.Enabled = True
                cmdQuit.Enabled = True

                ' After BlankGrid the current cell is moved to the first row and column. This
                ' assumes the grid still has at least one row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                ' With Master_Duplicate set, the form still closes, but only after the fields have
                ' been reset.
                If Master_Duplicate = True Then
                    Me.Close()
                End If
            End If
        End If

    End Sub

End Class
