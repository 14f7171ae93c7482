' Recomputes the alternate-unit and sub-unit quantities of one voucher grid row from its main
' quantity and the row's conversion factors. It then keeps three copies in step: the
' vchData.GridInfo entry, the visible grid cells, and the tran2 row whose SrNo equals the grid
' index for the current FormID. The alternate quantity is settled first, because the sub-unit
' branches that convert from the alternate unit read the AltQty and FreeAU cells and columns it
' has just written. Whether each conversion multiplies or divides is chosen by matching the row's
' conversion-type text against unit names joined with a slash. Only the main-to-sub branch also
' refreshes the main-unit list price.
Imports ADODB
Imports BarcodeLib
Imports System.Drawing.Imaging.ImageFormat
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D
Imports System.Media

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid row index doubles as the SrNo key in tran2 and is not changed here. If a
    ''' conversion-type cell matches none of the unit pairs, that part of the row is left as it was
    ''' in memory, in the grid and in the table.
    ''' </summary>
    Private Sub tmpRecalculate_Main_alt_Sub(ByRef GridRowIndex As Integer)
        ' A type reading "Alt/Main" means ConFAU alternate units per main unit, so quantities
        ' multiply: MainQty 10 with ConFAU 12 gives AltQty 120. When AltUnit and MainUnit carry
        ' the same name both texts coincide and this branch is taken.
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            ' The free quantity converts by the same factor but goes through the currency
            ' formatter with 2 decimals rather than the alternate-quantity decimal setting.
            vchData.GridInfo(GridRowIndex).AltQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
            vchData.GridInfo(GridRowIndex).FreeAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = vchData.GridInfo(GridRowIndex).AltQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = vchData.GridInfo(GridRowIndex).FreeAU
            ' FormID has its single quotes doubled so it stays inside the SQL string literal;
            ' MainQty is written back alongside the new alternate values.
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & ",AltQty = " & vchData.GridInfo(GridRowIndex).AltQty & "  ,FreeAU =  " & vchData.GridInfo(GridRowIndex).FreeAU & "  where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then

            ' "Main/Alt" inverts the factor: MainQty 120 with ConFAU 12 gives AltQty 10.
            vchData.GridInfo(GridRowIndex).AltQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
            vchData.GridInfo(GridRowIndex).FreeAU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = vchData.GridInfo(GridRowIndex).AltQty
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = vchData.GridInfo(GridRowIndex).FreeAU
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & ",AltQty = " & vchData.GridInfo(GridRowIndex).AltQty & "  ,FreeAU = " & vchData.GridInfo(GridRowIndex).FreeAU & "   where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If


        ' Sub Qty 
        If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            ' Converts from the alternate quantity recalculated above, so this step depends on
            ' running after the first block. The unit-name inequality skips this branch when
            ' AltUnit equals SubUnit; then "Sub/Alt" and "Alt/Sub" are the same text and the next
            ' branch, which divides, handles the row.
            vchData.GridInfo(GridRowIndex).SubQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            vchData.GridInfo(GridRowIndex).FreeSU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)

            ' The grid cell is computed again from the cells rather than copied from vchData,
            ' reading the same AltQty and ConFSU values.
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
            ' SubQty and FreeSU are computed by the database from the stored AltQty, FreeAU and
            ' ConFSU columns, so they rely on the earlier UPDATE having stored this row's new
            ' AltQty and FreeAU.
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & ",SubQty = AltQty * ConFSU ,FreeSU = FreeAU * ConFSU   where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            ' "Alt/Sub" divides: AltQty 6 with ConFSU 2 gives SubQty 3.
            vchData.GridInfo(GridRowIndex).SubQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            vchData.GridInfo(GridRowIndex).FreeSU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)

            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & ",SubQty = AltQty/ConFSU,FreeSU = FreeAU/ConFSU  where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then

            ' "Sub/Main" bypasses the alternate unit and multiplies the main quantity; the free
            ' part comes from FreeMU instead of FreeAU.
            vchData.GridInfo(GridRowIndex).SubQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            vchData.GridInfo(GridRowIndex).FreeSU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
            ' MainQty goes in as a literal while ConFSU and FreeMU are taken from the stored row.
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & ",SubQty = " & vchData.GridInfo(GridRowIndex).MainQty & " * ConFSU,FreeSU = FreeMU * ConFSU  where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then

            ' "Main/Sub" divides the main quantity: MainQty 20 with ConFSU 4 gives SubQty 5.
            vchData.GridInfo(GridRowIndex).SubQty = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            vchData.GridInfo(GridRowIndex).FreeSU = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
            ' Unlike the other sub-unit branches, this one sends the values already computed in
            ' memory rather than letting the database derive them.
            tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & ",SubQty = " & vchData.GridInfo(GridRowIndex).SubQty & " ,FreeSU = " & vchData.GridInfo(GridRowIndex).FreeSU & "   where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' When prices are entered per main unit, the grid's ListPriceMU is taken as is;
            ' otherwise it is derived from the sub-unit price.
            If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                vchData.GridInfo(GridRowIndex).ListPriceMU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value
            Else
                ' Both quantities must be positive, which keeps the division by MainQty below from
                ' seeing zero.
                If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value > 0 And KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value > 0 Then
                    ' Spreads the total sub-unit value over the main quantity: ListPriceSU 5,
                    ' SubQty 20, MainQty 2 gives 50 per main unit, formatted with the item-price
                    ' decimal setting.
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceSU).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) / KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                    vchData.GridInfo(GridRowIndex).ListPriceMU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value
                End If
            End If
            ' Runs whichever way the branch above went, so when a quantity is zero or less the
            ' ListPriceMU already held in vchData is stored unchanged.
            tmpQry_vchdata = "UPDATE tran2 SET ListPriceMU = " & vchData.GridInfo(GridRowIndex).ListPriceMU & "   where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        End If
    End Sub

End Class
