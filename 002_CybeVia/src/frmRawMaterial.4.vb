' Fills one row of the raw-material grid from the item master record of the form's current
' ItemCode, scaled by the form's MainQty. It lists the item's distinct units in txtUnit and writes
' names, units, conversion factors and prices into the row. It then derives the alternate and sub
' quantities from the main quantity. Conversion labels such as "Alt/Main" are written first, and
' later branches compare against them to decide whether to multiply or divide. RecalculateGrid
' runs once the row is complete.
Partial Public Class frmRawMaterial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes into row tmpRow and reads ItemCode, MCCode, Dated and MainQty from the form rather
    ''' than from its parameters. tmpBomName is not read here.
    ''' </summary>
    Private Sub DefItemAltDSetting(ByRef tmpBomName As String, ByRef tmpRow As Integer)

        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(ItemCode)
        Dim UDTM As GALRAZO.NewMasterService.udtMasterItem = GlobalConstant.C_NMS.LoadItemMaster(ItemCode, "", False, 0, 9, Date.MinValue, 0)
        ' The unit list is cleared first so units of a previously chosen item do not stay
        ' selectable.
        txtUnit.ListBox1.Items.Clear()
        txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(UDTM.MainUnit))
        ' Duplicates are skipped between main and alternate, and between sub and both main and alternate.
        ' Each distinct unit is listed once.
        If UDTM.MainUnit <> UDTM.AltUnit Then txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(UDTM.AltUnit))
        If UDTM.AltUnit <> UDTM.SubUnit AndAlso UDTM.MainUnit <> UDTM.SubUnit Then txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(UDTM.SubUnit))

        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = UDTM.Name
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value = UDTM.MainUnitName

        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainUnit).Value = UDTM.MainUnitName
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value = UDTM.AltUnitName
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value = UDTM.SubUnitName

        ' AltConType picks the direction of the alternate label. Type 0 gives "Alt/Unit", and any
        ' other value gives "Unit/Alt". Because the Unit cell holds MainUnitName, these texts
        ' equal the "Alt/Main" and "Main/Alt" forms tested further down.
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(UDTM.AltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        If UDTM.AltConType = 0 Then
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value
        Else
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value
        End If

        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(UDTM.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ' Types 0 to 3 give the labels "Sub/Alt", "Alt/Sub", "Sub/Main" and "Main/Sub". For any
        ' other value the label cell is not written, so no sub branch below is chosen unless its
        ' earlier text happens to match.
        If UDTM.subConType = 0 Then
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value
        ElseIf UDTM.subConType = 1 Then
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value
        ElseIf UDTM.subConType = 2 Then
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value
        ElseIf UDTM.subConType = 3 Then
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value
        End If


        ' List prices are shown with two decimals for each unit.
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(UDTM.MainPurPrice, 2)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(UDTM.AltPurPrice, 2)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(UDTM.SubPurPrice, 2)

        ' The computed cost overwrites the main-unit list price set just above. It passes the
        ' quantity that the MainQty cell is given below.
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.C_MS.ItemCosting(UDTM.MasterCode, MCCode, Dated, GlobalConstant.KPQuantityFormat(1 * MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal), 0, 0), 2)

        ' Moving the current cell to this row is what makes every CurrentRow.Index below refer to
        ' tmpRow. Without it the conversions would read and write whichever row was current
        ' before.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)

        ' Each quantity starts at 1 × MainQty, formatted to the decimals of its own unit.
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(1 * MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(1 * MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(1 * MainQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(1 * MainQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

        'Kalkulasi Qty Item Alt
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
        ' "Alt/Main" multiplies and "Main/Alt" divides. Example: main unit Box, alternate Pcs,
        ' factor 12, type 0 gives the label "Pcs/Box". With MainQty 2, AltQty becomes 2 × 12 = 24.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        End If

        'Kalkulasi Qty Item Sub 
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
            ' The "Sub/Main" and "Main/Sub" cases convert directly from MainQty and skip the
            ' alternate unit.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        End If
        ' Recalculation happens only after every cell of the row has been filled, so it sees the
        ' final converted quantities and costed price.
        RecalculateGrid()
    End Sub


End Class
