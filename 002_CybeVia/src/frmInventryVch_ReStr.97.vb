' Expands a named bill of materials into consecutive voucher grid rows, starting at tmpRow. For
' each consumed raw item it fills the item name, scales its quantity to the requested output and
' recalculates the row. It then replaces that row's record in the VchBinItem table, which is keyed
' by FormID and the 1-based grid serial number. Items flagged for parameters are also passed to
' F4Bom_ParameterSetting. Because tmpRow is ByRef, the caller gets back the row after the last one
' filled.
Imports GALRAZO
Imports BarcodeLib

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' F4MainQty is the output quantity wanted from the BOM and defaults to one BOM batch. tmpRow
    ''' must index an existing grid row, and each later component writes to the row after it.
    ''' </summary>
    Private Sub F4BomSetting(ByRef tmpBomName As String, ByRef tmpRow As Integer, Optional ByVal F4MainQty As Double = 1)

        Dim BomData As MasterConfig.udtMasterBOM
        ' The BOM is looked up by converting its name to a ManufactureBOM master code; the name
        ' itself is never changed.
        BomData = GlobalConstant.C_MConfig.LoadBOMMaster(GlobalConstant.C_MS.MasterName2Code(tmpBomName, MasterDataTypes.ManufactureBOM, 0))

        ' The loop runs over indexes 0 through UBound-1, so the array's highest slot is not read
        ' here.
        For SNo As Integer = 0 To UBound(BomData.udtMasterBOMRawConsumedDetails) - 1

            ' A zero MasterCode marks the end of the used component slots. The method leaves at
            ' once, and tmpRow keeps pointing at the row that would have come next.
            If BomData.udtMasterBOMRawConsumedDetails(SNo).MasterCode = 0 Then Exit Sub

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(BomData.udtMasterBOMRawConsumedDetails(SNo).MasterCode)

            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value
            'After F4 search Set Cursor on Row Cells
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
            ' The quantity is scaled from the BOM batch size to the requested output. For example,
            ' a batch Qty of 10 with component Qty 4 and F4MainQty 5 gives 5 * 4 / 10 = 2.
            F4Setting(F4MainQty * BomData.udtMasterBOMRawConsumedDetails(SNo).Qty / BomData.Qty)

            If BomData.udtMasterBOMRawConsumedDetails(SNo).SubBom > 0 Then
                ' When the component has its own sub-BOM, that BOM's name is stored in the Alias
                ' cell of the row.
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Alias).Value = GlobalConstant.C_MS.MasterCode2Name(BomData.udtMasterBOMRawConsumedDetails(SNo).SubBom)
            End If

            ' Totals are recalculated from the Qty column and unit settings are refreshed before
            ' the cell values are read for the bin insert below.
            Update_GridValues(tmpRow, GrdTag_Qty, False, True, True, False)
            UpdateRowSetting(tmpRow, GrdTag_Unit, 0)

            ' Types 6 and 8 take their location from txtMatCent and store it in vchData.MatCent.
            ' All other types use txtMatCent2 and store it in vchData.Party.
            If InventryVchtype = 8 Or InventryVchtype = 6 Then


                ' The row's old bin records are deleted first, so that editing the same row again
                ' leaves exactly one record per GridSrNo.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & tmpRow + 1 & " ", 1)

                If txtMatCent.Visible = False Then

                    ' With no visible centre box, both bin columns get vchData.MatCent's default
                    ' bin. Each quantity column is the paid plus free amount, for example MainQty
                    ' 3 + FreeMU 1 = 4. NetAmt is repeated in three columns, followed by two
                    ' zeros.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & ",0,0) ", 1)


                Else
                    ' The material centre is read again from the text box, so each row uses the
                    ' centre currently typed.
                    vchData.MatCent = GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, MasterDataTypes.MaterialCentre, 0)

                    ' The second bin column here comes from vchData.Party's default bin, so the
                    ' two bin columns can differ.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & ",0,0) ", 1)

                End If

                ' Parameterised items get the same combined main, alt and sub quantities, together
                ' with the BOM's five parameter values.
                If BomData.udtMasterBOMRawConsumedDetails(SNo).ParamYesNo = True Then
                    F4Bom_ParameterSetting(BomData.udtMasterBOMRawConsumedDetails(SNo).MasterCode, vchData.MatCent, vchData.Party, GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent), tmpRow + 1, CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value()), CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value()), CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value()), BomData.udtMasterBOMRawConsumedDetails(SNo).Param1, BomData.udtMasterBOMRawConsumedDetails(SNo).Param2, BomData.udtMasterBOMRawConsumedDetails(SNo).Param3, BomData.udtMasterBOMRawConsumedDetails(SNo).Param4, BomData.udtMasterBOMRawConsumedDetails(SNo).Param5)
                End If
            Else
                ' This branch follows the same delete-then-insert rule as above.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & tmpRow + 1 & " ", 1)

                If txtMatCent2.Visible = False Then

                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & ",0,0) ", 1)


                Else
                    ' The second material centre is written into vchData.Party, which changes the
                    ' value used by later rows and by other code that reads Party.
                    vchData.Party = GlobalConstant.C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, MasterDataTypes.MaterialCentre, 0)

                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value()) & ",0,0) ", 1)

                End If

                If BomData.udtMasterBOMRawConsumedDetails(SNo).ParamYesNo = True Then
                    F4Bom_ParameterSetting(BomData.udtMasterBOMRawConsumedDetails(SNo).MasterCode, vchData.MatCent, vchData.Party, GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent), tmpRow + 1, CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value()), CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value()), CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value()) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value()), BomData.udtMasterBOMRawConsumedDetails(SNo).Param1, BomData.udtMasterBOMRawConsumedDetails(SNo).Param2, BomData.udtMasterBOMRawConsumedDetails(SNo).Param3, BomData.udtMasterBOMRawConsumedDetails(SNo).Param4, BomData.udtMasterBOMRawConsumedDetails(SNo).Param5)
                End If
            End If
            ' DoEvents lets the form repaint and handle pending input between components, which
            ' matters while a long BOM is being filled.
            Application.DoEvents()

            ' The shared row pointer advances, so the next component fills the following grid row.
            tmpRow = tmpRow + 1
        Next


    End Sub


End Class
