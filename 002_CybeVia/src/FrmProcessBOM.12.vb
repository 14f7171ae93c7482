' Keeps a bill-of-materials grid's three quantity columns in step, and manages the parameter lines
' stored for each grid row of the master being edited. When the current row's quantity cell is
' edited, the entry is converted between the main, alternate and sub units. The conversion uses
' the shared fields tmpAltContype, tmpSubContype, tmpConFAU and tmpConFSU, and the results go to
' the MainQty, AltQty and SubQty cells. A button opens one of two parameter dialogs, chosen by the
' item group's settings, then calls PickQty and moves focus. Deleting a grid row removes its
' stored ProcessBomParameter lines and shifts higher row numbers down, so stored GridSrNo values
' stay equal to grid row indexes.
Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts the entered quantity from the row's unit into all three units and rewrites the
    ''' three quantity cells. A conversion type "X/Y" with factor F means a Y quantity times F gives
    ''' the X quantity. For example, with AltUnit/MainUnit and tmpConFAU = 12, entering 10 in the
    ''' main unit gives 120 alt. If ColNumber is not GrdTag_Qty, or the row unit matches none of the
    ''' three units, the temporaries stay at zero and zeros are written to all three cells.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        Dim tmpQty As Double = 0
        Dim tmpAltQty As Double = 0
        Dim tmpSubQty As Double = 0


        If ColNumber = GrdTag_Qty Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = MainUnit Then
                ' All three temporaries start as the entered value, so a conversion type that
                ' matches no branch leaves that quantity equal to the raw entry rather than zero.
                tmpQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                tmpAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                tmpSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                If tmpAltContype = AltUnit & "/" & MainUnit Then
                    tmpAltQty = tmpQty * tmpConFAU
                ElseIf tmpAltContype = MainUnit & "/" & AltUnit Then
                    tmpAltQty = tmpQty / tmpConFAU
                End If
                ' The sub conversion runs after the alt conversion because two of its branches
                ' start from tmpAltQty. Continuing the example, SubUnit/AltUnit with tmpConFSU = 5
                ' turns 120 alt into 600 sub.
                If tmpSubContype = SubUnit & "/" & AltUnit Then
                    tmpSubQty = tmpAltQty * tmpConFSU
                ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                    tmpSubQty = tmpAltQty / tmpConFSU
                ElseIf tmpSubContype = SubUnit & "/" & MainUnit Then
                    tmpSubQty = tmpQty * tmpConFSU
                ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                    tmpSubQty = tmpQty / tmpConFSU
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = AltUnit Then
                tmpQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                tmpAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                tmpSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                ' The entry is in the alternate unit here, so the main quantity is found by
                ' reversing the alt factor: with AltUnit/MainUnit and factor 12, 120 alt gives 10
                ' main.
                If tmpAltContype = AltUnit & "/" & MainUnit Then
                    tmpQty = tmpAltQty / tmpConFAU
                ElseIf tmpAltContype = MainUnit & "/" & AltUnit Then
                    tmpQty = tmpAltQty * tmpConFAU
                End If
                ' Same sub rules as the main-unit branch. The MainUnit-based branches use tmpQty,
                ' which must already have been converted just above.
                If tmpSubContype = SubUnit & "/" & AltUnit Then
                    tmpSubQty = tmpAltQty * tmpConFSU
                ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                    tmpSubQty = tmpAltQty / tmpConFSU
                ElseIf tmpSubContype = SubUnit & "/" & MainUnit Then
                    tmpSubQty = tmpQty * tmpConFSU
                ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                    tmpSubQty = tmpQty / tmpConFSU
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = SubUnit Then
                tmpQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                tmpAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                tmpSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                ' An entry in the sub unit needs both conversion types together, giving eight
                ' combinations. Each one first undoes the sub factor to reach the unit the sub
                ' type is based on, then applies the alt factor to reach the remaining unit. For
                ' example, SubUnit/AltUnit with factor 5 and AltUnit/MainUnit with factor 12 turn
                ' 600 sub into 120 alt and 10 main.
                If tmpSubContype = SubUnit & "/" & AltUnit And tmpAltContype = AltUnit & "/" & MainUnit Then
                    tmpAltQty = tmpSubQty / tmpConFSU
                    tmpQty = tmpAltQty / tmpConFAU
                ElseIf tmpSubContype = AltUnit & "/" & SubUnit And tmpAltContype = AltUnit & "/" & MainUnit Then
                    tmpAltQty = tmpSubQty * tmpConFSU
                    tmpQty = tmpAltQty / tmpConFAU
                ElseIf tmpSubContype = SubUnit & "/" & MainUnit And tmpAltContype = AltUnit & "/" & MainUnit Then
                    tmpQty = tmpSubQty / tmpConFSU
                    tmpAltQty = tmpQty * tmpConFAU
                ElseIf tmpSubContype = MainUnit & "/" & SubUnit And tmpAltContype = AltUnit & "/" & MainUnit Then
                    tmpQty = tmpSubQty * tmpConFSU
                    tmpAltQty = tmpQty * tmpConFAU
                ElseIf tmpSubContype = SubUnit & "/" & AltUnit And tmpAltContype = MainUnit & "/" & AltUnit Then
                    tmpAltQty = tmpSubQty / tmpConFSU
                    tmpQty = tmpAltQty * tmpConFAU
                ElseIf tmpSubContype = AltUnit & "/" & SubUnit And tmpAltContype = MainUnit & "/" & AltUnit Then
                    tmpAltQty = tmpSubQty * tmpConFSU
                    tmpQty = tmpAltQty * tmpConFAU
                ElseIf tmpSubContype = SubUnit & "/" & MainUnit And tmpAltContype = MainUnit & "/" & AltUnit Then
                    tmpQty = tmpSubQty / tmpConFSU
                    tmpAltQty = tmpQty / tmpConFAU
                ElseIf tmpSubContype = MainUnit & "/" & SubUnit And tmpAltContype = MainUnit & "/" & AltUnit Then
                    tmpQty = tmpSubQty * tmpConFSU
                    tmpAltQty = tmpQty / tmpConFAU
                End If
            End If
        End If

        ' The main quantity is formatted with FormatNumber to QtyDecimal places, while the alt and
        ' sub quantities go through KPQuantityFormat with their own decimal settings.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = FormatNumber(tmpQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
    End Sub
    ''' <summary>
    ''' Writes derived quantities straight into the cells instead of through temporaries, so later
    ''' steps read cells written earlier in the same call. For a quantity edit only rows whose unit
    ''' is MainUnit or AltUnit are handled, and a SubUnit row is left unchanged. An AltQty edit
    ''' recomputes only SubQty. ColNumber is only read, never assigned.
    ''' </summary>
    Private Sub GridCellEditCalculate2(ByRef ColNumber As Integer)
        If ColNumber = GrdTag_Qty Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = MainUnit Then
                ' Any alt conversion type other than AltUnit/MainUnit, including one that matches
                ' nothing, falls through to the division.
                If tmpAltContype = AltUnit & "/" & MainUnit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value / tmpConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If tmpSubContype = SubUnit & "/" & MainUnit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                    ' This reads the AltQty cell set just above, so the alt step has to stay
                    ' first.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    ' Any other sub type, including SubUnit/AltUnit or an unmatched one,
                    ' multiplies the alt cell by the sub factor.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = AltUnit Then
                ' For an alt-unit entry the main quantity is the entry divided by tmpConFAU,
                ' whatever the alt conversion type. The AltQty cell then receives the entry
                ' unformatted.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = FormatNumber(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value / tmpConFAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                If tmpSubContype = SubUnit & "/" & MainUnit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
            End If
        End If
        ' After an AltQty edit only the sub quantity is refreshed, from the Qty or AltQty cell as
        ' the sub conversion type selects; MainQty is left as it was.
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Resolves the typed item name to its master code and that item's parent group. It then opens
    ''' a parameter dialog for a new line tied to the master being edited: GridNo -1, zero bin,
    ''' machine and process codes, and empty names.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ItemGrpCode As Long
        ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtItemName.TextBox1.Text, MasterType.ItemMaster, 0))
        Dim ItemGrpDet As MasterStuctures.udtMasterItemGrp
        ItemGrpDet = LoadItemGrpMaster(ItemGrpCode)
        ' ParameterConfigType 0 takes the grid-setting choice from the global inventory
        ' configuration, and 1 takes it from the item group itself. For any other value no dialog
        ' opens, but PickQty and the focus change still run. A setting of 2 selects
        ' frmProcessBomParam2; any other value selects frmProcessBomParam.
        If ItemGrpDet.ParameterConfigType = 0 Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainParaGridSetting = 2 Then
                frmProcessBomParam2.MainQty = txtQty.TextBox1.Text
                ' The item code is looked up again with the same arguments used for the group code
                ' above.
                frmProcessBomParam2.ItemMasterCode = C_MS.MasterName2Code(txtItemName.TextBox1.Text, MasterType.ItemMaster, 0)
                frmProcessBomParam2.ItemGrpCode = ItemGrpCode
                frmProcessBomParam2.ModifyCode = ModMasterCode
                frmProcessBomParam2.BinCode = 0
                frmProcessBomParam2.MCCode = 0
                frmProcessBomParam2.ProcessCode = 0
                frmProcessBomParam2.GridNo = -1
                frmProcessBomParam2.ItemName = txtItemName.TextBox1.Text
                frmProcessBomParam2.ProcessName = ""
                frmProcessBomParam2.MCName = ""
                frmProcessBomParam2.BINName = ""
                ' The dialog is modal, so its properties must be set before this call, and Dispose
                ' runs only after it closes.
                frmProcessBomParam2.ShowDialog()
                frmProcessBomParam2.Dispose()
            Else

                frmProcessBomParam.MainQty = txtQty.TextBox1.Text
                frmProcessBomParam.ItemMasterCode = C_MS.MasterName2Code(txtItemName.TextBox1.Text, MasterType.ItemMaster, 0)
                frmProcessBomParam.ItemGrpCode = ItemGrpCode
                frmProcessBomParam.ModifyCode = ModMasterCode
                frmProcessBomParam.BinCode = 0
                frmProcessBomParam.MCCode = 0
                frmProcessBomParam.ProcessCode = 0
                frmProcessBomParam.GridNo = -1
                frmProcessBomParam.ItemName = txtItemName.TextBox1.Text
                frmProcessBomParam.ProcessName = ""
                frmProcessBomParam.MCName = ""
                frmProcessBomParam.BINName = ""
                frmProcessBomParam.ShowDialog()
                frmProcessBomParam.Dispose()

            End If
        ElseIf ItemGrpDet.ParameterConfigType = 1 Then

            If ItemGrpDet.MaintainParaGridSetting = 2 Then
                frmProcessBomParam2.MainQty = txtQty.TextBox1.Text
                frmProcessBomParam2.ItemMasterCode = C_MS.MasterName2Code(txtItemName.TextBox1.Text, MasterType.ItemMaster, 0)
                frmProcessBomParam2.ItemGrpCode = ItemGrpCode
                frmProcessBomParam2.ModifyCode = ModMasterCode
                frmProcessBomParam2.BinCode = 0
                frmProcessBomParam2.MCCode = 0
                frmProcessBomParam2.ProcessCode = 0
                frmProcessBomParam2.GridNo = -1
                frmProcessBomParam2.ItemName = txtItemName.TextBox1.Text
                frmProcessBomParam2.ProcessName = ""
                frmProcessBomParam2.MCName = ""
                frmProcessBomParam2.BINName = ""
                frmProcessBomParam2.ShowDialog()
                frmProcessBomParam2.Dispose()
            Else

                frmProcessBomParam.MainQty = txtQty.TextBox1.Text
                frmProcessBomParam.ItemMasterCode = C_MS.MasterName2Code(txtItemName.TextBox1.Text, MasterType.ItemMaster, 0)
                frmProcessBomParam.ItemGrpCode = ItemGrpCode
                frmProcessBomParam.ModifyCode = ModMasterCode
                frmProcessBomParam.BinCode = 0
                frmProcessBomParam.MCCode = 0
                frmProcessBomParam.ProcessCode = 0
                frmProcessBomParam.GridNo = -1
                frmProcessBomParam.ItemName = txtItemName.TextBox1.Text
                frmProcessBomParam.ProcessName = ""
                frmProcessBomParam.MCName = ""
                frmProcessBomParam.BINName = ""
                frmProcessBomParam.ShowDialog()
                frmProcessBomParam.Dispose()

            End If
        End If
        ' Runs after any dialog has closed, whichever branch was taken.
        PickQty()
        ' Focus goes to txtDate when it is shown, otherwise to txtName.
        If txtDate.Visible = True Then txtDate.Focus()
        If txtDate.Visible = False Then txtName.Focus()

    End Sub

    ''' <summary>
    ''' currentRowIndex is used directly as GridSrNo, the same numbering the row-delete handler
    ''' keeps equal to grid row indexes.
    ''' </summary>
    Private Sub DeleteRow(ByVal currentRowIndex As Integer)
        ' Removes this master's lines with this GridSrNo and renumbers nothing, so later rows keep
        ' their old numbers.
        GlobalConstant.KP_Query("delete from  ProcessBomParameter  where GridSrNo = ? and mastercode = ?", 2, currentRowIndex, ModMasterCode)
    End Sub

    ''' <summary>
    ''' Raised by the grid when a row is deleted. It takes the row from the grid's current row index
    ''' and uses that index as the GridSrNo of the stored parameter lines.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        Dim rs As New ADODB.Recordset

        ' This delete must run before the renumbering; otherwise the line shifted into this index
        ' would be deleted too. Like the renumbering, it touches only this master's lines.
        rs = GlobalConstant.KP_Query("delete from  ProcessBomParameter  where GridSrNo = ? and mastercode = ?", 2, KpGridW1.Grid.CurrentRow.Index, ModMasterCode)
        rs = C_EQ.RunTmpSqlQueryReturn("UPDATE ProcessBomParameter SET  GridSrNo = GridSrNo -1 where GridSrNo > " & KpGridW1.Grid.CurrentRow.Index & "  and GridSrNo < 1000 and mastercode=" & ModMasterCode & "", 1)
    End Sub
End Class
