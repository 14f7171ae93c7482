' Saves the parameter details of one inventory voucher item row into the VchItemParameterDetails
' table, and forwards grid changes to the row-setting routines. The save routine reads the item's
' group and item master data, builds the parameter values from the row's five parameter cells, and
' reads any row already stored for the same FormID and item position to reuse its prices. It then
' deletes that row and inserts a fresh one. The routine reads the shared form state held in
' vchData, KpGridW1, InventryVchtype, FormID and ModVchCode, and it may reset
' udtPurchaseVch_Det.PurVchCode.
Imports GALRAZO
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.InventryVoucherUDT

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Form Level Variables"



#End Region

#Region "Save Voucher Details"

    ''' <summary>
    ''' ItemGridSrno is the zero-based grid row. It indexes both KpGridW1.Grid.Rows and
    ''' vchData.GridInfo, so those two must stay aligned. Any runtime error jumps to ErrPart, which
    ''' ends the sub without raising, so a failed lookup or query leaves the table as it was before
    ''' that step.
    ''' </summary>
    Private Sub InsertParameterSaleGrid(ByVal ItemGridSrno As Integer)
        On Error GoTo ErrPart

        Dim K, ParCode As Integer
        Dim ItemGrpCode As Long
        Dim ItemGrpInfo As udtMasterItemGrp
        Dim ItemInfo As NewMasterService.udtMasterItem

        Dim RsTmp1, RsTmp As ADODB.Recordset
        Dim InsSql As String
        Dim UsdPar(5) As String, TagParameterOffset As Integer

        Dim UsdMRP As Double, UsdSalePrice1 As Double, UsdSalePrice2 As Double, UsdSalePrice3 As Double

        TagParameterOffset = ItemGridSrno

        UsdMRP = 0 : UsdSalePrice1 = 0 : UsdSalePrice2 = 0 : UsdSalePrice3 = 0

        ' If all five parameter cells are hidden, the item has no parameters on this row, and the
        ' sub returns before any lookup or database work.
        If KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para1).Visible = False And _
        KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para2).Visible = False And _
        KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para3).Visible = False And _
        KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para4).Visible = False And _
        KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para5).Visible = False Then
            Exit Sub
        End If


        RsTmp1 = New ADODB.Recordset
        RsTmp = New ADODB.Recordset


        TagParameterOffset = ItemGridSrno

        ' ReDim gives a fresh six-slot array, so every slot that the loop below does not fill
        ' stays unset.
        ReDim UsdPar(5)


        ItemGrpCode = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(ItemGridSrno).ItemCode)
        ItemGrpInfo = LoadItemGrpMaster(ItemGrpCode)

        ' When the group's parameter configuration type is 0, -1 is passed instead of the real
        ' group code to LoadConfigParameter and MasterParaName2Code below.
        If ItemGrpInfo.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If


        ' Clears the purchase voucher code when item details are not being picked, so the item
        ' load below does not receive a leftover code from earlier. This changes shared form
        ' state.
        If udtPurchaseVch_Det.PickItemdetails = False Then
            udtPurchaseVch_Det.PurVchCode = 0
        End If

        ' The first set of voucher types loads the item with True and the sale multi-price-list
        ' mode. The second set uses False and the purchase mode. For any other type ItemInfo is
        ' never loaded, and the ParameterDet test below writes nothing, either through the False
        ' branch or through the error path.
        If (InventryVchtype = 9 Or InventryVchtype = 11 Or _
            InventryVchtype = 40 Or InventryVchtype = 41 Or _
            InventryVchtype = 5 Or InventryVchtype = 40 Or _
            InventryVchtype = 41 Or InventryVchtype = 31 Or _
            InventryVchtype = 12 Or InventryVchtype = 40 Or _
            InventryVchtype = 41 Or InventryVchtype = 5 Or _
            InventryVchtype = 31 Or InventryVchtype = 26 Or _
            InventryVchtype = 3) Then

            ' Both calls pass the row's multi-price-list cell, the purchase voucher code and the
            ' last-purchase-price flag, so the loaded MainSalePrice depends on the party, the
            ' voucher type and the date.
            ItemInfo = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(ItemGridSrno).ItemCode, ListMasters.TextBox1.Text, True, _
                                     vchData.Party, vchData.VchType, vchData.VchDate, _
                                        KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMultiPriceLst).Value, _
                                        ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, _
                                        udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, _
                                        False, 201, "", "", "", 1)


        ElseIf (InventryVchtype = 2 Or InventryVchtype = 32 Or _
            InventryVchtype = 8 Or InventryVchtype = 8 Or _
            InventryVchtype = 6 Or InventryVchtype = 4 Or _
            InventryVchtype = 39 Or InventryVchtype = 39 Or _
            InventryVchtype = 13 Or InventryVchtype = 27 Or _
            InventryVchtype = 10) Then

            ItemInfo = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(ItemGridSrno).ItemCode, ListMasters.TextBox1.Text, False, _
                                         vchData.Party, vchData.VchType, vchData.VchDate, _
                                            KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMultiPriceLst).Value, _
                                            ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, _
                                            udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, _
                                            False, 201, "", "", "", 1)


        End If

        UsdMRP = 0 : UsdSalePrice1 = 0 : UsdSalePrice2 = 0 : UsdSalePrice3 = 0

        ' Parameter rows are written only for items whose master has ParameterDet set.
        If ItemInfo.ParameterDet = True Then
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            ' SrNo is the number of parameters configured for the group. Zero means none are
            ' configured, so nothing is written.
            If ConfigParam.SrNo = 0 Then Exit Sub

            UsdMRP = 0 : UsdSalePrice1 = 0 : UsdSalePrice2 = 0 : UsdSalePrice3 = 0
            RsTmp1 = New ADODB.Recordset
            ' ItemSrno is stored one-based, so grid row 0 is ItemSrno 1. This read must come
            ' before the delete below, because the prices in any earlier record are kept in the
            ' new one.
            RsTmp1 = C_EQ.RunTmpSqlQueryReturn("select * from  VchItemParameterDetails where FormID = '" & FormID & "' and   ItemSrno = " & ItemGridSrno + 1 & " ", 1)
            K = 0

            ' Each record overwrites the four prices, so the last record read wins. After the
            ' delete-then-insert there is normally at most one record.
            Do While Not RsTmp1.EOF

                UsdMRP = RsTmp1.Fields("MRP").Value
                UsdSalePrice1 = RsTmp1.Fields("SalePrice1").Value
                UsdSalePrice2 = RsTmp1.Fields("SalePrice2").Value
                UsdSalePrice3 = RsTmp1.Fields("SalePrice3").Value

                RsTmp1.MoveNext()
            Loop

            RsTmp1.Close()


            ' Only slots 0 to 4 go into the insert. If SrNo is above 5, index 5 matches no branch
            ' and is skipped.
            For ParCode = 0 To ConfigParam.SrNo - 1

                ' A predefined parameter is stored as the "@#@#@#" marker followed by the master
                ' code looked up from the cell text, using the parameter position (1 to 5) and the
                ' group code chosen above. Other parameters are stored as the raw cell text.
                If ParCode = 0 And ConfigParam.Predefine1 = 1 Then
                    UsdPar(ParCode) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(TagParameterOffset).Cells(GrdTag_Para1).Value, 1, 0, ItemGrpCode)

                ElseIf ParCode = 1 And ConfigParam.Predefine2 = 1 Then
                    UsdPar(ParCode) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(TagParameterOffset).Cells(GrdTag_Para2).Value, 2, 0, ItemGrpCode)

                ElseIf ParCode = 2 And ConfigParam.Predefine3 = 1 Then
                    UsdPar(ParCode) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(TagParameterOffset).Cells(GrdTag_Para3).Value, 3, 0, ItemGrpCode)

                ElseIf ParCode = 3 And ConfigParam.Predefine4 = 1 Then
                    UsdPar(ParCode) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(TagParameterOffset).Cells(GrdTag_Para4).Value, 4, 0, ItemGrpCode)

                ElseIf ParCode = 4 And ConfigParam.Predefine5 = 1 Then
                    UsdPar(ParCode) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(TagParameterOffset).Cells(GrdTag_Para5).Value, 5, 0, ItemGrpCode)

                Else
                    If ParCode = 0 Then
                        UsdPar(ParCode) = KpGridW1.Grid.Rows(TagParameterOffset).Cells(GrdTag_Para1).Value

                    ElseIf ParCode = 1 Then
                        UsdPar(ParCode) = KpGridW1.Grid.Rows(TagParameterOffset).Cells(GrdTag_Para2).Value

                    ElseIf ParCode = 2 Then
                        UsdPar(ParCode) = KpGridW1.Grid.Rows(TagParameterOffset).Cells(GrdTag_Para3).Value

                    ElseIf ParCode = 3 Then
                        UsdPar(ParCode) = KpGridW1.Grid.Rows(TagParameterOffset).Cells(GrdTag_Para4).Value

                    ElseIf ParCode = 4 Then
                        UsdPar(ParCode) = KpGridW1.Grid.Rows(TagParameterOffset).Cells(GrdTag_Para5).Value

                    End If
                End If

            Next

            ' All four prices being zero means no earlier record existed, or one existed with no
            ' prices. The first form then takes its prices from the grid and the item master;
            ' otherwise the stored prices are kept.
            If UsdMRP = 0 And UsdSalePrice1 = 0 And UsdSalePrice2 = 0 And UsdSalePrice3 = 0 Then
                ' In this form the MRP comes from the row's ItemMRP cell, and all three sale
                ' prices come from ItemInfo.MainSalePrice. The bin is the material centre's
                ' default bin from MasterMC2BinDefCode. Quantities and list prices for the main,
                ' alternate and sub units come straight from the grid cells. Text values have
                ' single quotes doubled, and the voucher date is written as a # delimited date
                ' literal in dd-MMM-yyyy form.
                InsSql = ("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & ModVchCode & "," & InventryVchtype & _
                                        ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & vchData.GridInfo(ItemGridSrno).ItemCode & _
                                        " ," & vchData.GridInfo(ItemGridSrno).MatCentCode & "," & vchData.Party & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(ItemGridSrno).MatCentCode) & _
                                        "," & ItemGridSrno + 1 & " , " & 1 & ", " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_MainQty).Value, Double) & ", " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & ", " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_AltQty).Value, Double) & " , " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceAU).Value, Double) & " , " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_SubQty).Value, Double) & ", " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceSU).Value, Double) & " , " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMRP).Value, Double) & ", " & _
                                        ItemInfo.MainSalePrice & ", " & ItemInfo.MainSalePrice & ", " & ItemInfo.MainSalePrice & ", '' , '" & _
                                        Replace(UsdPar(0), "'", "''") & "', '" & Replace(UsdPar(1), "'", "''") & "', '" & Replace(UsdPar(2), "'", "''") & "', '" & Replace(UsdPar(3), "'", "''") & "', '" & Replace(UsdPar(4), "'", "''") & "', " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & " , 0 , 0 , " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_NetAmt).Value, Double) & " , '" & _
                                        Replace(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_BCN).Value & "", "'", "''") & "', 0, '', 1 , " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & ", 0, " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & " , " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & " , " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , ''," & _
                                        0 & ",0,0," & vchData.GridInfo(ItemGridSrno).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(ItemGridSrno).MatCentCode) & _
                                        ",'','','','') ")
            Else

                ' This form reuses the MRP and the three sale prices read from the earlier record.
                ' Its first bin column comes from the row's first material-centre bin reference
                ' instead of the default bin. The trailing bin column still uses the default bin,
                ' as in the first form.
                InsSql = ("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & ModVchCode & "," & InventryVchtype & _
                                        ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & vchData.GridInfo(ItemGridSrno).ItemCode & _
                                        " ," & vchData.GridInfo(ItemGridSrno).MatCentCode & "," & vchData.Party & "," & vchData.GridInfo(ItemGridSrno).udtVchItemMCBinRef(0).Bin & _
                                        "," & ItemGridSrno + 1 & " , " & 1 & ", " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_MainQty).Value, Double) & ", " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & ", " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_AltQty).Value, Double) & " , " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceAU).Value, Double) & " , " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_SubQty).Value, Double) & ", " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceSU).Value, Double) & " , " & UsdMRP & ", " & _
                                        UsdSalePrice1 & ", " & UsdSalePrice2 & ", " & UsdSalePrice3 & ", '' , '" & _
                                        Replace(UsdPar(0), "'", "''") & "', '" & Replace(UsdPar(1), "'", "''") & "', '" & Replace(UsdPar(2), "'", "''") & "', '" & Replace(UsdPar(3), "'", "''") & "', '" & Replace(UsdPar(4), "'", "''") & "', " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & " , 0 , 0 , " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_NetAmt).Value, Double) & " , '" & _
                                        Replace(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_BCN).Value & "", "'", "''") & "', 0, '', 1 , " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & ", 0, " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & " , " & CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & " , " & _
                                        CType(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value, Double) & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , ''," & _
                                        0 & ",0,0," & vchData.GridInfo(ItemGridSrno).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(ItemGridSrno).MatCentCode) & _
                                        ",'','','','') ")

            End If

            ' Deleting first keeps at most one record per FormID and ItemSrno after the insert
            ' that follows.
            RsTmp1 = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where FormID = '" & FormID & "' and   ItemSrno = " & ItemGridSrno + 1 & " ", 1)
            ' Runs the statement built above. The columns are positional (VALUES with no column
            ' list), so their order must match the table definition exactly.
            RsTmp = C_EQ.RunTmpSqlQueryExecute(InsSql, 1)


        End If

        ' Normal exit, which keeps the ErrPart label from being reached when no error occurred.
        Exit Sub
ErrPart:

    End Sub

    ''' <summary>
    ''' Forwards the row and column to UpdateRowSetting with 0 as its third argument. LongDoubleCode
    ''' is not passed on.
    ''' </summary>
    Private Sub InsertGridChanges(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef LongDoubleCode As Double = 0)

        UpdateRowSetting(GridRowIndex, GridColIndex, 0)

    End Sub

    ''' <summary>
    ''' Same forwarding as InsertGridChanges, but to UpdateRowSetting_Consumed, for changes in the
    ''' consumed grid.
    ''' </summary>
    Private Sub InsertGridChanges_Consumed(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef LongDoubleCode As Double = 0)

        UpdateRowSetting_Consumed(GridRowIndex, GridColIndex, 0)

    End Sub

#End Region

End Class
