' Expands a bill of materials into consecutive rows of the voucher grid. F4BomSetting loads the
' named BOM master. For each raw-material entry it writes the item into the current row, has
' F4Setting fill the row with a quantity scaled to the requested amount, and recalculates the row.
' It then replaces that row's VchBinItem record, keyed by FormID and the 1-based grid serial.
' InventryVchtype decides which location box supplies the second bin. The row index is shared with
' the caller by reference, so afterwards it points past the last filled row.
Imports System.Data.SqlClient
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' tmpRow advances by one for each BOM entry, so on return it is the first row this call did
    ''' not fill; an F4MainQty of 1 keeps the BOM's own proportions.
    ''' </summary>
    Private Sub F4BomSetting(ByRef tmpBomName As String, ByRef tmpRow As Integer, Optional ByVal F4MainQty As Double = 1)

        ' Converts the BOM name to its master code before loading the master record with its
        ' consumed-raw details.
        Dim tmpBOMRaw = C_MConfig.LoadBOMMaster(C_MS.MasterName2Code(tmpBomName, 15, 0))
        ' Doubles any single quote so FormID can sit inside the quoted SQL literals below; this is
        ' done once, outside the loop.
        Dim sqlFormID As String = Replace(FormID, "'", "''")
        ' The loop stops one short of the array's upper bound, so the last element is never
        ' visited.
        For k = 0 To UBound(tmpBOMRaw.udtMasterBOMRawConsumedDetails, 1) - 1
            ' A zero MasterCode ends the used entries, and the sub returns at once with tmpRow on
            ' that unfilled row.
            If tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).MasterCode = 0 Then Exit Sub
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).MasterCode)
            ' Mirrors the item name into ListMasters and makes that cell current, so F4Setting
            ' works on this row and item.
            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
            ' Scales the entry's quantity to the requested amount: with a BOM quantity of 10, an
            ' entry quantity of 4 and F4MainQty 5, F4Setting receives 5*4/10 = 2.
            F4Setting(((F4MainQty * tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).Qty) / tmpBOMRaw.Qty))
            ' A nested BOM reference is shown by name in the Alias cell; a zero SubBom leaves that
            ' cell untouched.
            If tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).SubBom > 0 Then KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Alias).Value = GlobalConstant.C_MS.MasterCode2Name(tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).SubBom)


            ' Recalculates the row before the insert below reads MainQty, the free quantities and
            ' NetAmt back from its cells.
            Update_GridValues(tmpRow, GrdTag_Qty, False, True, True, False)
            UpdateRowSetting(tmpRow, GrdTag_Unit, 0)


            ' Types 8 and 6 read the optional location from txtMatCent into vchData.MatCent; every
            ' other type reads txtMatCent2 into vchData.Party.
            If InventryVchtype = 8 Or InventryVchtype = 6 Then

                ' Removes any bin record already held for this row, GridSrNo being the 1-based
                ' row, so the insert replaces rather than duplicates it.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & sqlFormID & "' and GridSrNo = " & tmpRow + 1 & " ", True)
                ' With the box hidden, both bin columns get the default bin of the current
                ' MatCent.
                If txtMatCent.Visible = False Then
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & sqlFormID & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", True)
                Else
                    ' Overwrites vchData.MatCent from the visible box, so the insert, the
                    ' parameter call and later rows all use this location.
                    vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & sqlFormID & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", True)
                End If
                ' Parameterised entries pass their five parameters, the row serial and the three
                ' quantity totals (each including its free quantity) to F4Bom_ParameterSetting.
                If tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).ParamYesNo = True Then
                    F4Bom_ParameterSetting(tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).MasterCode, vchData.MatCent, vchData.Party, GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent), tmpRow + 1, (CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value)), CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value), CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value), tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).Param1, tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).Param2, tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).Param3, tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).Param4, tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).Param5)
                End If

            Else
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & sqlFormID & "' and GridSrNo = " & tmpRow + 1 & " ", True)
                If txtMatCent2.Visible = False Then
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & sqlFormID & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", True)
                Else
                    ' The visible second box overwrites vchData.Party, whose default bin then
                    ' fills the second bin column.
                    vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & sqlFormID & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", True)
                End If

                If tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).ParamYesNo = True Then
                    F4Bom_ParameterSetting(tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).MasterCode, vchData.MatCent, vchData.Party, GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent), tmpRow + 1, (CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value)), CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value), CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value), tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).Param1, tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).Param2, tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).Param3, tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).Param4, tmpBOMRaw.udtMasterBOMRawConsumedDetails(k).Param5)
                End If
            End If

            ' Lets pending UI messages run between rows before moving the shared index to the next
            ' grid row.
            Application.DoEvents()
            tmpRow = tmpRow + 1
        Next


    End Sub



End Class
