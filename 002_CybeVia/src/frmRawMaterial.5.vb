' Expands a bill of materials into the raw-material grid of this form. F4Setting turns a BOM name
' into its master code, loads the BOM record and writes one grid row for each consumed raw item,
' starting at a given row. For each item it loads the item master to fill names, units, conversion
' factors and prices. It then scales the BOM quantity by the form's MainQty, looks up the item
' cost, and derives the alternate and sub-unit quantities from conversion-type strings it has just
' written. The row index comes back ByRef so the caller knows where the expansion stopped, and
' RecalculateGrid runs once after all rows are filled.
Imports System.Drawing.Drawing2D
Imports GALRAZO
Partial Public Class frmRawMaterial
    Inherits System.Windows.Forms.Form

#Region "  F4  Setting Function  "


    ''' <summary>
    ''' Writes into existing rows from tmpRow onward and never adds rows, so the grid must already
    ''' hold enough rows for every BOM item. On return, tmpRow points at the row after the last one
    ''' written.
    ''' </summary>
    Private Sub F4Setting(ByRef tmpBomName As String, ByRef tmpRow As Integer)
        Dim tmpMCode As Long

        Dim UdtBOM As MasterConfig.udtMasterBOM
        ' The BOM name is resolved to a master code, converted with CLng and passed to
        ' LoadBOMMaster. tmpMCode is passed in with its default value of zero.
        UdtBOM = C_MConfig.LoadBOMMaster(CLng(C_MS.MasterName2Code(tmpBomName, 15, tmpMCode)))
        ' The loop stops at the first consumed-detail entry whose MasterCode is 0, which marks the
        ' end of the list. For example, details with codes 101, 205, 0 produce two grid rows.
        For i As Integer = 0 To UBound(UdtBOM.udtMasterBOMRawConsumedDetails) - 1
            If UdtBOM.udtMasterBOMRawConsumedDetails(i).MasterCode = 0 Then Exit For
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = (C_MS.MasterCode2Name(UdtBOM.udtMasterBOMRawConsumedDetails(i).MasterCode))

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_EnablePara).Value = UdtBOM.udtMasterBOMRawConsumedDetails(i).ParamYesNo
            ' The five parameter cells are written only when ParamYesNo is True. Otherwise they
            ' keep whatever the row already held.
            If UdtBOM.udtMasterBOMRawConsumedDetails(i).ParamYesNo = True Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Par1).Value = UdtBOM.udtMasterBOMRawConsumedDetails(i).Param1
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Par2).Value = UdtBOM.udtMasterBOMRawConsumedDetails(i).Param2
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Par3).Value = UdtBOM.udtMasterBOMRawConsumedDetails(i).Param3
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Par4).Value = UdtBOM.udtMasterBOMRawConsumedDetails(i).Param4
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Par5).Value = UdtBOM.udtMasterBOMRawConsumedDetails(i).Param5
            End If

            ' The process master comes from the BOM header, so each iteration writes the same
            ' text.
            txtProcessMaster.TextBox1.Text = C_MS.MasterCode2Name(UdtBOM.ProcessMaster)
            Dim tmpItemMaster As NewMasterService.udtMasterItem
            tmpItemMaster = C_NMS.LoadItemMaster(UdtBOM.udtMasterBOMRawConsumedDetails(i).MasterCode)
            ' The unit list is rebuilt for each item and ends up showing the last item's units.
            ' AltUnit is added only if it differs from MainUnit, and SubUnit only if it differs
            ' from AltUnit. So Kg/Kg/Gm gives Kg and Gm.
            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(tmpItemMaster.MainUnit))
            If tmpItemMaster.MainUnit <> tmpItemMaster.AltUnit Then

                txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(tmpItemMaster.AltUnit))
            End If
            If tmpItemMaster.AltUnit <> tmpItemMaster.SubUnit Then
                txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(tmpItemMaster.SubUnit))
            End If
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = tmpItemMaster.Name

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value = tmpItemMaster.MainUnitName
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainUnit).Value = tmpItemMaster.MainUnitName
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value = tmpItemMaster.AltUnitName
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value = tmpItemMaster.SubUnitName


            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(CStr(tmpItemMaster.AltConFact), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ' These "unit/unit" strings act as keys that the conversion block below matches
            ' against. Type 0 gives "Alt/Main"; any other value gives "Main/Alt".
            If tmpItemMaster.AltConType = 0 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value
            Else
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value
            End If
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(CStr(tmpItemMaster.SubConFact), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' subConType values 0 to 3 pick one of four unit pairings. Any other value leaves the
            ' sub-unit type cell unchanged, so no sub-quantity branch below will match a fresh
            ' pattern.
            If tmpItemMaster.subConType = 0 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value
            ElseIf tmpItemMaster.subConType = 1 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value
            ElseIf tmpItemMaster.subConType = 2 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value
            ElseIf tmpItemMaster.subConType = 3 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value
            End If

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpItemMaster.MainPurPrice, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpItemMaster.AltPurPrice, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpItemMaster.SubPurPrice, 2)

            ' Moving CurrentCell onto this row is required: every conversion lookup below
            ' addresses the row through CurrentRow.Index rather than tmpRow.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
            ' The required quantity is the BOM quantity per unit times the form's MainQty. For
            ' example, 0.5 × 10 gives 5, formatted with QtyDecimal.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(CStr(UdtBOM.udtMasterBOMRawConsumedDetails(i).Qty * MainQty), GlobalConstant.ConfInventoryVij.QtyDecimal)

            'Main Qty
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(UdtBOM.udtMasterBOMRawConsumedDetails(i).Qty * MainQty), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(UdtBOM.udtMasterBOMRawConsumedDetails(i).Qty * MainQty), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(UdtBOM.udtMasterBOMRawConsumedDetails(i).Qty * MainQty), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(0, 2)
            ' The main-unit price from the item master is replaced by ItemCosting. That call takes
            ' the item code, MCCode, Dated and the main quantity just written.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(UdtBOM.udtMasterBOMRawConsumedDetails(i).MasterCode, MCCode, Dated, CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value), 0, 0), 2)
            ' All three quantity cells are reset to the plain Qty value before conversion,
            ' replacing the differently rounded values written above.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value

            ' GrdTag_MainUnit and GrdTag_Unit both hold MainUnitName, so these patterns match the
            ' strings built earlier. For "Alt/Main" the quantity is multiplied by the factor: Main
            ' 5 with factor 2 gives Alt 10. For "Main/Alt" it is divided: 5 / 2 gives 2.5. If Alt
            ' equals Main, both patterns are equal and the multiply branch wins.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If

            ' This block must run after the alternate quantity is set, because the first two
            ' pairings convert from AltQty. The last two pairings convert from MainQty. For
            ' example, Alt 10 with factor 12 under "Sub/Alt" gives Sub 120.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

            ' Lets the form repaint and process pending messages between items, so UI events can
            ' run while the loop is still filling rows.
            System.Windows.Forms.Application.DoEvents()
            tmpRow = tmpRow + 1
        Next
        ' Called once, after every BOM row has been written, rather than once per item.
        RecalculateGrid()
    End Sub

#End Region

End Class
