' Expands a bill of materials into the consumed-items grid of an inventory voucher form, filling
' consecutive grid rows with the BOM's raw-material lines. For every component it loads, it writes
' the name into the grid and the list text box, passes a scaled quantity to F4Setting_Consumed,
' then calls UpdateRowSetting_Consumed. It then rewrites that row's record in the temporary
' VchBinItem table and, when the component carries parameters, hands them to
' F4Bom_ParameterSetting. The steps share form state: vchData, FormID, InventryVchtype,
' txtMatCent2 and the GrdTag_ column indices. vchData.Party can be overwritten partway through the
' loop.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Property Links"

#End Region

    ''' <summary>
    ''' tmpRow is ByRef and is advanced once per processed component, so on return the caller's
    ''' variable points past the last row filled. F4MainQty is the quantity of the finished item to
    ''' build, and it defaults to 1.
    ''' </summary>
    Private Sub F4BomSetting_consumed(ByRef tmpBomName As String, ByRef tmpRow As Integer, Optional F4MainQty As Double = 1)
        Dim tmpBomMaster As GALRAZO.MasterConfig.udtMasterBOM

        ' The BOM name is turned into a master code with MasterName2Code, passing the numeric
        ' arguments as they stand, before the BOM master is loaded.
        tmpBomMaster = GlobalConstant.C_MConfig.LoadBOMMaster(GlobalConstant.C_MS.MasterName2Code(tmpBomName, 15, 0))

        ' The upper bound is UBound minus one, so for a detail array whose upper bound is 5 the
        ' loop visits indices 0 to 4. With an upper bound of 0 it runs no iterations.
        For i As Integer = 0 To UBound(tmpBomMaster.udtMasterBOMRawConsumedDetails) - 1
            ' A zero MasterCode ends the whole method, not just this iteration. Later detail
            ' entries are not read, and tmpRow stays on the row at which the loop stopped.
            If tmpBomMaster.udtMasterBOMRawConsumedDetails(i).MasterCode = 0 Then
                Exit Sub
            End If
            ' The component's master code is turned back into a display name for the item column
            ' of the current row.
            KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(tmpBomMaster.udtMasterBOMRawConsumedDetails(i).MasterCode)

            ' Before F4Setting_Consumed runs, the list text box and the grid's current cell are
            ' both set to the component's row, so the selection state matches the item being
            ' entered.
            Me.ListMastersConsumed.TextBox1.Text = Me.KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)

            ' The component quantity is scaled from the BOM's batch size to the requested
            ' quantity. For example, a BOM that yields 10 and consumes 4, with F4MainQty 25, gives
            ' 25 * 4 / 10 = 10. A BOM Qty of 0 makes this Double division yield Infinity, or NaN
            ' when the component Qty is also 0.
            F4Setting_Consumed(F4MainQty * tmpBomMaster.udtMasterBOMRawConsumedDetails(i).Qty / tmpBomMaster.Qty)

            ' The alias column is written only when a sub-BOM code is present. Otherwise any
            ' earlier value in that cell is left untouched.
            If tmpBomMaster.udtMasterBOMRawConsumedDetails(i).SubBom > 0 Then
                KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_Alias).Value = GlobalConstant.C_MS.MasterCode2Name(tmpBomMaster.udtMasterBOMRawConsumedDetails(i).SubBom)
            End If

            ' Runs after the quantity and the alias are set, so the grid values read below reflect
            ' both.
            UpdateRowSetting_Consumed(tmpRow, GrdTag_Unit, 0)

            ' Voucher types 8 and 6 book the bin row against vchData.Party first and
            ' vchData.MatCent second. All other types reverse that order, both in the insert and
            ' in the call to F4Bom_ParameterSetting.
            If InventryVchtype = 8 Or InventryVchtype = 6 Then
                ' The bin row is keyed by FormID and GridSrNo, which is 1000 + tmpRow + 1, so grid
                ' row 0 maps to 1001. Deleting before inserting keeps at most one row per key when
                ' the same grid row is filled again.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem" & _
                                " where  FormID = '" & FormID & "' and GridSrNo = " & 1000 + tmpRow + 1 & " ", 1)
                If Not txtMatCent2.Visible Then
                    ' Each quantity stored is the grid quantity plus its free quantity
                    ' (MainQty+FreeMU, AltQty+FreeAU, SubQty+FreeSU). NetAmt fills three columns,
                    ' and the last two are zero. CDbl turns a Nothing cell into 0 but throws
                    ' InvalidCastException on an empty or non-numeric string.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + tmpRow + 1 & ", 1 ," & vchData.GridInfoConsumed(tmpRow).ItemCode & " ," & vchData.Party & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' When txtMatCent2 is shown, vchData.Party is replaced by the code of the name
                    ' typed there. The change stays on vchData for later iterations and after the
                    ' method returns.
                    vchData.Party = GlobalConstant.C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + tmpRow + 1 & ", 1 ," & vchData.GridInfoConsumed(tmpRow).ItemCode & " ," & vchData.Party & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
                ' Only components flagged ParamYesNo pass their five parameters on. They use the
                ' same GridSrNo and summed quantities as the bin row, so both records line up.
                If tmpBomMaster.udtMasterBOMRawConsumedDetails(i).ParamYesNo Then

                    F4Bom_ParameterSetting(tmpBomMaster.udtMasterBOMRawConsumedDetails(i).MasterCode, vchData.Party, vchData.MatCent, GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party), 1000 + tmpRow + 1, CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value), CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value), CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value), tmpBomMaster.udtMasterBOMRawConsumedDetails(i).Param1, tmpBomMaster.udtMasterBOMRawConsumedDetails(i).Param2, tmpBomMaster.udtMasterBOMRawConsumedDetails(i).Param3, tmpBomMaster.udtMasterBOMRawConsumedDetails(i).Param4, tmpBomMaster.udtMasterBOMRawConsumedDetails(i).Param5)

                End If
            Else
                ' Same delete-then-insert on the 1000 + tmpRow + 1 key as the other branch.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem" & _
                                " where  FormID = '" & FormID & "' and GridSrNo = " & 1000 + tmpRow + 1 & " ", 1)
                If Not txtMatCent2.Visible Then
                    ' With txtMatCent2 hidden, both bin-code columns come from vchData.MatCent.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + tmpRow + 1 & ", 1 ," & vchData.GridInfoConsumed(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' vchData.Party is overwritten here as well. In this branch it feeds only the
                    ' second bin-code column, while MatCent stays the booked master.
                    vchData.Party = GlobalConstant.C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + tmpRow + 1 & ", 1 ," & vchData.GridInfoConsumed(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
                If tmpBomMaster.udtMasterBOMRawConsumedDetails(i).ParamYesNo Then
                    ' Here MatCent and Party are passed in the opposite order to the type 8/6
                    ' branch, and the bin code is taken from MatCent.
                    F4Bom_ParameterSetting(tmpBomMaster.udtMasterBOMRawConsumedDetails(i).MasterCode, vchData.MatCent, vchData.Party, GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent), 1000 + tmpRow + 1, CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value), CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value), CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value), tmpBomMaster.udtMasterBOMRawConsumedDetails(i).Param1, tmpBomMaster.udtMasterBOMRawConsumedDetails(i).Param2, tmpBomMaster.udtMasterBOMRawConsumedDetails(i).Param3, tmpBomMaster.udtMasterBOMRawConsumedDetails(i).Param4, tmpBomMaster.udtMasterBOMRawConsumedDetails(i).Param5)

                End If
            End If
            ' Processes pending window messages between components, so the grid repaints during
            ' long BOMs. It also lets queued user input and other event handlers run mid-loop.
            Application.DoEvents()
            ' Moves to the next grid row for the next component. The grid must already have enough
            ' rows, because Rows(tmpRow) throws ArgumentOutOfRangeException past the last row.
            tmpRow += 1
        Next i
    End Sub

    Private Async Function DeleteGridRowAsync(ByVal sender As Object) As Task(Of Boolean)
        Dim RowVal As Integer = -1
    End Function

    Private Async Function CvsetLoadDataFromInsertGridAsync() As Task(Of Boolean)
        Dim RowIndex As Integer = -1

    End Function

    Private Async Function RepeatGridRowAsync(ByVal sender As Object) As Task(Of Boolean)
        Dim RowVal As Integer = -1
    End Function

    Private Async Function RepeatGridConsumedRowAsync(ByVal sender As Object) As Task(Of Boolean)
        Dim RowVal As Integer = -1
    End Function

    Private Sub KpGridW1_Grid_CellValueChange(ByVal sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles KpGridW1.Grid_CellValueChange
        If e.ColumnIndex = GrdTag_NetPriceAllUnit Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_TaxAmt Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_AfterDiscount Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_NetAmt Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_AmtBeforTax Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_ListPriceSU Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_PerUnitSelection Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_ListPriceAU Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_ListPriceMU Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_RatePerUnit Then
            GrdTag_SubQty = GrdTag_SubQty

        ElseIf e.ColumnIndex = GrdTag_NetPriceMU Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_NetPriceAU Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_NetPriceSU Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_AmtBeforTax Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_ListPriceAllUnit Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_Qty Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_MainQty Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_AltQty Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_SubQty Then
            GrdTag_SubQty = GrdTag_SubQty

        ElseIf e.ColumnIndex = GrdTag_MarkAmt1 Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_Markup1 Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_Discount1 Then
            GrdTag_SubQty = GrdTag_SubQty

        ElseIf e.ColumnIndex = GrdTag_DisStructure Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_MarkStructure Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_ItmName Then
            GrdTag_SubQty = GrdTag_SubQty

        ElseIf e.ColumnIndex = GrdTag_Markup1 Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_MarkupAmt1 Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_MarkupAmt2 Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_TaxType Then
            GrdTag_SubQty = GrdTag_SubQty

        ElseIf e.ColumnIndex = GrdTag_MainUnit Then
            GrdTag_SubQty = GrdTag_SubQty

        ElseIf e.ColumnIndex = GrdTag_Unit Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_MainUnit Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_IGSTPer Then
            GrdTag_SubQty = GrdTag_SubQty

        ElseIf e.ColumnIndex = GrdTag_SGSTPer Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_CGSTPer Then
            GrdTag_SubQty = GrdTag_SubQty

        ElseIf e.ColumnIndex = GrdTag_Alias Then
            GrdTag_SubQty = GrdTag_SubQty

        End If
    End Sub

End Class
