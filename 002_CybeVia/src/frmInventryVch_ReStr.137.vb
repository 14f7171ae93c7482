' Rebuilds the stored parameter record for one line of the consumed-items grid of an inventory
' voucher. The routine first normalises the row index and skips rows whose five parameter cells
' are all hidden. It then deletes that row's existing VchItemParameterDetails records and resolves
' the item's parameter group and price info. Finally it collects up to five parameter values from
' the grid and inserts one replacement record. The voucher type in InventryVchtype decides both
' the price mode used for the item lookup and whether quantities are stored negated or as entered.
' Form-level state is shared throughout: FormID, ModVchCode, vchData and udtPurchaseVch_Det are
' read, and ConfigParam and udtPurchaseVch_Det.PurVchCode are overwritten.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.NewMasterService

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes a zero-based grid row, optionally offset by 1000, and replaces that row's parameter
    ''' record. Any exception inside is caught and discarded, so a failing lookup or query ends the
    ''' call silently, with whatever was already deleted or inserted left in place.
    ''' </summary>
    Private Sub InsertParameterSaleGrid_Consumed(ByVal ItemGridSrno As Integer)
        Dim SrnoItemGrid As Integer
        Dim ParGrpCode As Long
        ' Only ParameterConfigType of the loaded group is consulted, to decide whether the item's
        ' group has parameters configured.
        Dim TmpGrpInfo As MasterStuctures.udtMasterItemGrp
        Dim objRNew As ADODB.Recordset
        '----------------- UDT Declartion with Array --------------
        Dim UDTParameters(5) As String
        Dim i As Integer
        ' Only MainSalePrice is read from this later; it keeps its default value when the voucher
        ' type matches neither lookup branch.
        Dim ItemInfo As udtMasterItem

        Try
            ' Callers may pass the row plus 1000, so 1004 becomes row 4, while values 0 to 999 are
            ' used unchanged.
            If ItemGridSrno >= 1000 Then
                ItemGridSrno = ItemGridSrno - 1000
            End If
            ' A row whose five parameter cells are all invisible has nothing to store, so neither
            ' the delete nor the insert runs for it.
            If KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para1).Visible = False And KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para2).Visible = False And
                    KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para3).Visible = False And KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para4).Visible = False And
                    KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para5).Visible = False Then
                Exit Sub
            End If

            ' Old rows are deleted first, matched on this form, the item serial (row index plus
            ' one, so row 0 is ItemSrno 1) and the row's first bin. Repeated calls for the same
            ' row therefore leave one record rather than accumulating copies. FormID is
            ' quote-doubled for the SQL literal, while the numbers are concatenated directly.
            objRNew = New ADODB.Recordset
            '-------------- FOR Deleting the record from the table 
            objRNew = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & Replace(FormID, "'", "''") &
                                                               "' and ItemSrno = " & ItemGridSrno + 1 & " and  bincode  = " & vchData.GridInfoConsumed(ItemGridSrno).udtVchItemMCBinRef(0).Bin, 1)
            ' Copy of the normalised row index, used when reading the parameter cells.
            SrnoItemGrid = ItemGridSrno
            ' The item code is mapped to its parameter group, and that group's master decides
            ' below whether the group code is kept.
            ParGrpCode = GlobalConstant.C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(ItemGridSrno).ItemCode)
            TmpGrpInfo = LoadItemGrpMaster(ParGrpCode)

            ' ------------ IF PARAMETER NOT DEFINED THEN CREATE REDUNDENT RECORD IN PARAMETER TABLE -------------
            If TmpGrpInfo.ParameterConfigType = 0 Then ParGrpCode = -1

            ' When item details are not picked from a purchase voucher, the shared PurVchCode is
            ' reset to 0 before it is passed to LoadItemInfo_Vch; this persists on the form after
            ' the call.
            If udtPurchaseVch_Det.PickItemdetails = False Then
                udtPurchaseVch_Det.PurVchCode = 0
            End If
            ' Sale and issue types, MaterialIssue among them, look the item up with the sale
            ' multi-price-list mode; repeated entries in the condition do not change the outcome.
            If InventryVchtype = VchType.MaterialConversion Or InventryVchtype = VchType.JobWorkInpForm99 Or InventryVchtype = VchType.Scrapreceipt Or InventryVchtype = VchType.Sale Or InventryVchtype = VchType.DeliveryChallan Or
                                                                 InventryVchtype = VchType.ReturnInward Or InventryVchtype = VchType.MaterialIssueForJobworkFormW Or InventryVchtype = VchType.Scrapreceipt Or InventryVchtype = VchType.Sale Or InventryVchtype = VchType.DeliveryChallan Or
                                                                 InventryVchtype = VchType.ReturnInward Or InventryVchtype = VchType.StockTransfer Or InventryVchtype = VchType.MaterialIssue Then
                ItemInfo = LoadItemInfo_Vch(vchData.GridInfoConsumed(ItemGridSrno).ItemCode, ListMastersConsumed.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMultiPriceLst).Value, GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice,
                                False, 201, "", "", "", 1)
            ElseIf InventryVchtype = VchType.PurchaseBill Or InventryVchtype = VchType.JobWorkOutFrom57 Or InventryVchtype = VchType.CreditNote Or InventryVchtype = VchType.DebitNote Or InventryVchtype = VchType.CreditNote Or InventryVchtype = VchType.DebitNote Or
                                                                    InventryVchtype = VchType.MaterialReceipt Or InventryVchtype = VchType.PurchaseOrder Or InventryVchtype = VchType.PurchaseChallan Or InventryVchtype = VchType.PurchaseMRNFormMRN_48 Or InventryVchtype = VchType.MaterialReceiptForJobWorkFormX Then
                ' Purchase-side types, MaterialReceiptForJobWorkFormX among them, use the purchase
                ' multi-price-list mode; the remaining arguments are identical to the sale branch.
                ItemInfo = LoadItemInfo_Vch(vchData.GridInfoConsumed(ItemGridSrno).ItemCode, ListMastersConsumed.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMultiPriceLst).Value, GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice,
                                False, 201, "", "", "", 1)
            End If

            ' ConfigParam is a form-level field and is overwritten here; when the group has no
            ' parameter configuration, ParGrpCode is -1 at this point. SrNo sets how many slots
            ' are filled, and unfilled slots stay Nothing, which concatenates into the SQL as an
            ' empty quoted value.
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ParGrpCode)
            For i = 0 To ConfigParam.SrNo - 1
                ' A slot flagged as predefined stores the marker @#@#@# followed by the master
                ' code that MasterParaName2Code returns for the cell's text, slot number (1 to 5)
                ' and group. For example, with Predefine2 = 1, slot 1 gets the marker plus the
                ' code found for the Para2 cell's text.
                If i = 0 And ConfigParam.Predefine1 = 1 Then
                    UDTParameters(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(SrnoItemGrid).Cells(GrdTag_Para1).Value, 1, 0, ParGrpCode)
                ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                    UDTParameters(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code((KpGridConsumed.Grid.Rows(SrnoItemGrid).Cells(GrdTag_Para2).Value), 2, 0, ParGrpCode)
                ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                    UDTParameters(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code((KpGridConsumed.Grid.Rows(SrnoItemGrid).Cells(GrdTag_Para3).Value), 3, 0, ParGrpCode)
                ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                    UDTParameters(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code((KpGridConsumed.Grid.Rows(SrnoItemGrid).Cells(GrdTag_Para4).Value), 4, 0, ParGrpCode)
                ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                    UDTParameters(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code((KpGridConsumed.Grid.Rows(SrnoItemGrid).Cells(GrdTag_Para5).Value), 5, 0, ParGrpCode)
                Else
                    ' Slots not flagged as predefined store the grid cell's value as entered, with
                    ' no marker.
                    If i = 0 Then
                        UDTParameters(i) = KpGridConsumed.Grid.Rows(SrnoItemGrid).Cells(GrdTag_Para1).Value
                    ElseIf i = 1 Then
                        UDTParameters(i) = KpGridConsumed.Grid.Rows(SrnoItemGrid).Cells(GrdTag_Para2).Value
                    ElseIf i = 2 Then
                        UDTParameters(i) = KpGridConsumed.Grid.Rows(SrnoItemGrid).Cells(GrdTag_Para3).Value
                    ElseIf i = 3 Then
                        UDTParameters(i) = KpGridConsumed.Grid.Rows(SrnoItemGrid).Cells(GrdTag_Para4).Value
                    ElseIf i = 4 Then
                        UDTParameters(i) = KpGridConsumed.Grid.Rows(SrnoItemGrid).Cells(GrdTag_Para5).Value
                    End If
                End If
            Next
            ' Types in this list store the Main, Alt and Sub quantities multiplied by -1, so a
            ' Main quantity of 5 is written as -5. MaterialReceiptForJobWorkFormX is included in
            ' this list, and MaterialIssue is not.
            If InventryVchtype = VchType.MaterialConversion Or InventryVchtype = VchType.JobWorkInpForm99 Or InventryVchtype = VchType.Scrapreceipt Or InventryVchtype = VchType.Sale Or InventryVchtype = VchType.DeliveryChallan Or
                InventryVchtype = VchType.ReturnInward Or InventryVchtype = VchType.MaterialIssueForJobworkFormW Or InventryVchtype = VchType.Scrapreceipt Or InventryVchtype = VchType.Sale Or InventryVchtype = VchType.DeliveryChallan Or
                                                                InventryVchtype = VchType.ReturnInward Or InventryVchtype = VchType.StockTransfer Or InventryVchtype = VchType.JobWorkInpForm99 Or InventryVchtype = VchType.MaterialReceiptForJobWorkFormX Then
                ' VALUES is positional, so the order below must match the table's columns. In
                ' sequence it writes FormID, ModVchCode, voucher type, the voucher date twice as
                ' #dd-MMM-yyyy# literals, item code, material centre, first bin, and the row
                ' serial. These are followed by the quantities with their list prices and the MRP,
                ' then MainSalePrice three times. Next come the five quote-doubled parameters, the
                ' net amount, repeated main-unit list prices, the date twice more, and finally the
                ' material centre and bin again.
                objRNew = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & Replace(FormID, "'", "''") & "'," & ModVchCode & "," & InventryVchtype & ",0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & vchData.GridInfoConsumed(ItemGridSrno).ItemCode & " ," & vchData.GridInfoConsumed(ItemGridSrno).MatCentCode & "," & 0 & "," & vchData.GridInfoConsumed(ItemGridSrno).udtVchItemMCBinRef(0).Bin & "," &
                                                                     ItemGridSrno + 1 & " , " & 1 & ", " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_MainQty).Value * -1) & ", " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_AltQty).Value * -1) & " , " &
                     CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceAU).Value) & " , " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_SubQty).Value * -1) & ", " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceSU).Value) & " , " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMRP).Value) & ", " & CDbl(ItemInfo.MainSalePrice) & ", " & CDbl(ItemInfo.MainSalePrice) & ", " & CDbl(ItemInfo.MainSalePrice) & ", '' , '" & Replace(UDTParameters(0), "'", "''") & "', '" & Replace(UDTParameters(1), "'", "''") & "', '" & Replace(UDTParameters(2), "'", "''") & "', '" & Replace(UDTParameters(3), "'", "''") & "', '" & Replace(UDTParameters(4), "'", "''") & "', " &
                     CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , 0 , 0 , " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_NetAmt).Value) &
                    " , '', 0, '', 1 , " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", 0, " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , ''," & 0 & ",0,0," & vchData.GridInfoConsumed(ItemGridSrno).MatCentCode & "," & vchData.GridInfoConsumed(ItemGridSrno).udtVchItemMCBinRef(0).Bin & ",'','','') ", 1)
            ElseIf InventryVchtype = VchType.PurchaseBill Or InventryVchtype = VchType.JobWorkOutFrom57 Or InventryVchtype = VchType.CreditNote Or InventryVchtype = VchType.DebitNote Or InventryVchtype = VchType.CreditNote Or InventryVchtype = VchType.DebitNote Or
                                                                    InventryVchtype = VchType.MaterialReceipt Or InventryVchtype = VchType.PurchaseOrder Or InventryVchtype = VchType.PurchaseChallan Or InventryVchtype = VchType.PurchaseMRNFormMRN_48 Or
                                                                    InventryVchtype = VchType.MaterialReceipt Or InventryVchtype = VchType.PurchaseOrder Or InventryVchtype = VchType.MaterialIssue Then
                ' Purchase-side types and MaterialIssue write the same column layout but with the
                ' quantities as entered, so 5 stays 5. A voucher type in neither list inserts
                ' nothing, which leaves the row's earlier records deleted with no replacement.
                objRNew = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & Replace(FormID, "'", "''") & "'," & ModVchCode & "," & InventryVchtype & ",0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & vchData.GridInfoConsumed(ItemGridSrno).ItemCode & " ," & vchData.GridInfoConsumed(ItemGridSrno).MatCentCode & "," & 0 & "," & vchData.GridInfoConsumed(ItemGridSrno).udtVchItemMCBinRef(0).Bin & "," &
             ItemGridSrno + 1 & " , " & 1 & ", " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_MainQty).Value) & ", " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_AltQty).Value) & " , " &
             CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceAU).Value) & " , " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_SubQty).Value) & ", " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceSU).Value) & " , " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMRP).Value) & ", " & CDbl(ItemInfo.MainSalePrice) & ", " & CDbl(ItemInfo.MainSalePrice) & ", " & CDbl(ItemInfo.MainSalePrice) & ", '' , '" & Replace(UDTParameters(0), "'", "''") & "', '" & Replace(UDTParameters(1), "'", "''") & "', '" & Replace(UDTParameters(2), "'", "''") & "', '" & Replace(UDTParameters(3), "'", "''") & "', '" & Replace(UDTParameters(4), "'", "''") & "', " &
             CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , 0 , 0 , " &
             CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_NetAmt).Value) & " , '', 0, '', 1 , " &
             CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", 0, " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " &
             CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " & CDbl(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , ''," & 0 & ",0,0," & vchData.GridInfoConsumed(ItemGridSrno).MatCentCode & "," & vchData.GridInfoConsumed(ItemGridSrno).udtVchItemMCBinRef(0).Bin & ",'','','') ", 1)
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
