' Recomputes one voucher row's alternate-unit and sub-unit quantities from its main quantity and
' conversion factors. It keeps three copies in step: the grid cells, the in-memory
' vchData.GridInfo entry, and the tran2 row found by SrNo equal to the grid row index and by
' FormID. The alternate-unit pass runs first and writes its results to the grid, because the
' sub-unit cases that convert from the alternate unit read the AltQty and FreeAU cells back. Each
' direction is chosen by matching the row's conversion-type text against two unit names joined
' with a slash; when no pattern matches, that pass changes nothing.
Imports ADODB
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    '=================UnitRelated Calculation
    Private Sub tmpRecalculate_Main_alt_Sub(ByRef GridRowIndex As Integer)
        ' When the conversion type reads as alternate unit over main unit, the factor multiplies:
        ' MainQty 10 with ConFAU 12 gives AltQty 120. Free quantity goes through the same factor,
        ' but it is formatted to 2 places by KPCurrencyFormat, while AltQty uses the configured
        ' AltQtyDecimal.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            vchData.GridInfo(GridRowIndex).AltQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            vchData.GridInfo(GridRowIndex).FreeAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)

            ' The cells are refreshed from the formatted GridInfo values so the grid shows what is
            ' stored; the sub-unit pass below reads these cells rather than GridInfo.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = vchData.GridInfo(GridRowIndex).AltQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = vchData.GridInfo(GridRowIndex).FreeAU
            ' SrNo is matched to the grid row index, so the grid rows and the tran2 rows for this
            ' FormID must stay numbered alike. Quotes in FormID are doubled so the SQL literal
            ' stays well formed.
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & ",AltQty = " & _
                vchData.GridInfo(GridRowIndex).AltQty & "  ,FreeAU =  " & vchData.GridInfo(GridRowIndex).FreeAU & "  where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            ' The returned recordset is kept in rss_vchData but is not read anywhere in this
            ' method.
            rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            '====confaltqty = mainqty/confactor

            vchData.GridInfo(GridRowIndex).AltQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ' Division counterpart of the case above: MainQty 120 with ConFAU 12 gives AltQty 10,
            ' and FreeQty 6 gives FreeAU 0.5.
            vchData.GridInfo(GridRowIndex).FreeAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)

            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = vchData.GridInfo(GridRowIndex).AltQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = vchData.GridInfo(GridRowIndex).FreeAU
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & ",AltQty = " & _
                vchData.GridInfo(GridRowIndex).AltQty & "  ,FreeAU = " & vchData.GridInfo(GridRowIndex).FreeAU & "   where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If
        ' Sub unit over alternate unit multiplies the alternate quantity. When both units carry
        ' the same name, both patterns read alike, so the extra test sends the row to the division
        ' branch below instead.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            ' AltQty is read from the cell, so it reflects the alternate-unit pass above if that
            ' pass matched. For example, AltQty 10 with ConFSU 6 gives SubQty 60.
            vchData.GridInfo(GridRowIndex).SubQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            vchData.GridInfo(GridRowIndex).FreeSU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)

            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)


            ' Unlike the alternate-unit updates, the database computes SubQty and FreeSU from the
            ' row's stored AltQty, FreeAU and ConFSU columns. The stored values are therefore not
            ' formatted, and they depend on the earlier AltQty and FreeAU update having run first.
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & _
                ",SubQty = AltQty * ConFSU ,FreeSU = FreeAU * ConFSU  " & _
                " where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then

            ' Division counterpart: AltQty 60 with ConFSU 6 gives SubQty 10.
            vchData.GridInfo(GridRowIndex).SubQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            vchData.GridInfo(GridRowIndex).FreeSU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)


            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)

            ' This uses the same column-based calculation as the multiply case, dividing instead.
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & _
                ",SubQty = AltQty/ConFSU,FreeSU = FreeAU/ConFSU " & _
                " where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then

            ' Sub unit over main unit converts straight from MainQty and skips the alternate unit.
            ' The free sub quantity comes from the FreeMU cell rather than FreeQty.
            vchData.GridInfo(GridRowIndex).SubQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            vchData.GridInfo(GridRowIndex).FreeSU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)

            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)

            ' SubQty is built from the in-memory MainQty times the stored ConFSU column, while
            ' FreeSU is built entirely from stored columns.
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & _
                ",SubQty = " & vchData.GridInfo(GridRowIndex).MainQty & " * ConFSU,FreeSU = FreeMU * ConFSU " & _
                " where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            ' Main unit over sub unit divides: MainQty 24 with ConFSU 12 gives SubQty 2.
            vchData.GridInfo(GridRowIndex).SubQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            vchData.GridInfo(GridRowIndex).FreeSU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)


            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
            ' This case writes the already-formatted in-memory SubQty and FreeSU as literals
            ' instead of letting the database compute them.
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & _
            ",SubQty = " & vchData.GridInfo(GridRowIndex).SubQty & " ,FreeSU = " & vchData.GridInfo(GridRowIndex).FreeSU & _
            "   where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The main-unit list price is refreshed only in this branch. If prices are entered per
            ' main unit, the grid value is taken as it is.
            If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                vchData.GridInfo(GridRowIndex).ListPriceMU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value
            ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value > 0 And KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value > 0 Then
                ' Example: ListPriceSU 5, SubQty 12 and MainQty 4 give ListPriceMU 5*12/4 = 15,
                ' formatted to ItemPriceDecimal.
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceSU).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                vchData.GridInfo(GridRowIndex).ListPriceMU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value
            End If
            ' This update runs in every outcome of the test above. When neither condition held,
            ' the ListPriceMU already in GridInfo is written back unchanged.
            tmpQry_vchdata = "UPDATE tran2 SET ListPriceMU = " & vchData.GridInfo(GridRowIndex).ListPriceMU & _
               "   where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        End If
    End Sub

End Class
