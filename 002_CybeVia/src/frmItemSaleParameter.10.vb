' Fills one row of the item grid from the most recent stock record whose item and five parameter
' values match, so that a row picked by parameters shows the last known quantities, prices,
' supplier and tracking details. Parameters flagged as predefined in the item group's
' configuration are first turned into a marked code form, and then a single query picks the newest
' matching row. The voucher type of the form decides which set of columns is filled. For non-10
' types, the sale-price option and some voucher types then choose the grid price. The method reads
' form-level state such as ItemCode, ItemGrpCode, Vchtype, VchSalePriceOption, RecType and Dated,
' and it writes ConfigParam.
Imports GALRAZO.GlobalPB.GlobalConstant
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The five parameters are passed ByVal, so converting them below changes only the local
    ''' copies. The converted values also go into the costing call. If no record matches, the row at
    ''' rowIndex is left exactly as it was.
    ''' </summary>
    Private Sub SetParameterInfo(ByVal rowIndex As Integer, ByVal Para1 As String, ByVal Para2 As String, ByVal Para3 As String, ByVal Para4 As String, ByVal Para5 As String)
        Dim NewPastRS As ADODB.Recordset
        Dim VchHistQry As Global.System.String() = New Global.System.String(5) {}
        Dim tmpQry As String
        ' ConfigParam is not declared locally, so this call replaces a value that the rest of the
        ' class can also see.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' Only the first SrNo slots are checked. For example, with SrNo = 3 and Predefine2 = 1,
        ' only Para2 becomes "@#@#@#" plus its master code, and Para4 and Para5 stay as passed
        ' even if their flags are set.
        For I = 0 To ConfigParam.SrNo - 1
            If I = 0 And ConfigParam.Predefine1 = 1 Then
                Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
            ElseIf I = 1 And ConfigParam.Predefine2 = 1 Then
                Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
            ElseIf I = 2 And ConfigParam.Predefine3 = 1 Then
                Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
            ElseIf I = 3 And ConfigParam.Predefine4 = 1 Then
                Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
            ElseIf I = 4 And ConfigParam.Predefine5 = 1 Then
                Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
            End If
        Next
        NewPastRS = New ADODB.Recordset
        ' Each parameter has its single quotes doubled, so a value like O'Neil is matched as the
        ' literal text. Only records with a positive MainQty and a voucher type in the listed set
        ' count. Sorting by dated descending with top 1 keeps just the newest matching record.
        tmpQry = " select top 1 * from ItemParameterDetails where Itemcode = " & ItemCode & " and Para1='" & Replace(Para1, "'", "''") & "' and Para2='" & Replace(Para2, "'", "''") & "' and Para3='" & Replace(Para3, "'", "''") & "' and Para4='" & Replace(Para4, "'", "''") & "' and Para5 ='" & Replace(Para5, "'", "''") & "' and vchtype in ( 0 ," & 3 & "," & 2 & " ," & 4 & "," & 8 & " ," & 6 & " )  and mainqty>0 order by dated desc "
        NewPastRS = C_EQ.RunSqlQueryReturn(tmpQry, 1)
        ' With no matching record, the method only closes the recordset and returns.
        If NewPastRS.RecordCount > 0 Then
            ' For voucher type 10, the row takes the record's quantities in main, alternate and
            ' sub units, with no MRP or sale-price columns.
            If Vchtype = 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = NewPastRS.Fields("BCN").Value
                ' Dates are shown as day-month-year, with two-digit day and month.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Format(NewPastRS.Fields("Dated").Value, "dd-MM-yyyy")
                ' Each quantity is formatted with its own decimal setting from the inventory
                ' configuration, while prices use two decimals.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(NewPastRS.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(NewPastRS.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(NewPastRS.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(NewPastRS.Fields("MainPrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(NewPastRS.Fields("AltPrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(NewPastRS.Fields("SubPrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(NewPastRS.Fields("ListPrice").Value, 2)
                ' Discount and markup are reset to zero instead of being copied, so the row starts
                ' from the record's plain prices.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(NewPastRS.Fields("Amount").Value, 2)
                If VchSalePriceOption = 0 And Vchtype <> 10 Then
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpItemPurPrice, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpItemPurPrice, 2)
                End If
                If VchSalePriceOption = 1 And Vchtype <> 10 Then
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpItemPurPrice, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpItemPurPrice, 2)
                End If
                If VchSalePriceOption = 2 And Vchtype <> 10 Then
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpItemPurPrice, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpItemPurPrice, 2)
                End If
                If VchSalePriceOption = 3 And Vchtype <> 10 Then
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpItemPurPrice, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpItemPurPrice, 2)
                End If
                ' The record stores the supplier as a code, and it is turned into a display name
                ' here.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(NewPastRS.Fields("Supplier").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = NewPastRS.Fields("Narration").Value
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = NewPastRS.Fields("BCN").Value
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = NewPastRS.Fields("LotNo").Value
                ' The tracking number is filled only when the cell is empty, so a value already in
                ' the row is kept.
                If KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = Nothing Then KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = NewPastRS.Fields("TrackingID").Value

                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_HSNNo).Value = NewPastRS.Fields("HSNNo").Value
            Else
                ' For every voucher type other than 10, the row takes MRP and the three sale
                ' prices in place of quantities.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = NewPastRS.Fields("BCN").Value
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Format(NewPastRS.Fields("Dated").Value, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(NewPastRS.Fields("MRP").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(NewPastRS.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(NewPastRS.Fields("SalePrice2").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(NewPastRS.Fields("SalePrice3").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(NewPastRS.Fields("MainPrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(NewPastRS.Fields("AltPrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(NewPastRS.Fields("SubPrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(NewPastRS.Fields("ListPrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(NewPastRS.Fields("Amount").Value, 2)

                ' Because this branch runs only when Vchtype is not 10, the check on Vchtype
                ' always passes here. The sale-price option then decides the grid price: options
                ' 0, 1 and 2 take SalePrice1, SalePrice2 and SalePrice3 from the record. In each
                ' case GrdPrice and the ListPrice cell get the same value, and GrdAmount is
                ' cleared.
                If VchSalePriceOption = 0 And Vchtype <> 10 Then
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(NewPastRS.Fields("SalePrice1").Value, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(NewPastRS.Fields("SalePrice1").Value, 2)
                End If
                If VchSalePriceOption = 1 And Vchtype <> 10 Then
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(NewPastRS.Fields("SalePrice2").Value, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(NewPastRS.Fields("SalePrice2").Value, 2)
                End If
                If VchSalePriceOption = 2 And Vchtype <> 10 Then
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(NewPastRS.Fields("SalePrice3").Value, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(NewPastRS.Fields("SalePrice3").Value, 2)
                End If
                If VchSalePriceOption = 3 And Vchtype <> 10 Then
                    ' Option 3 does not read the record. It uses tmpMasterSalePrice, which is held
                    ' by the form.
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                End If
                ' For voucher types 8, 11, 4, 6 and 5, the price chosen above is overwritten. This
                ' step comes after the option blocks, so for these types it wins.
                If Vchtype = 8 Or Vchtype = 11 Or Vchtype = 4 Or Vchtype = 6 Or Vchtype = 5 Then
                    If Vchtype = 11 And RecType = 8 Then
                        ' For voucher type 11 with RecType 8, the form's ListPrice variable is
                        ' used, not the ListPrice cell set earlier from the record.
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(ListPrice, 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(ListPrice, 2)
                    Else
                        ' Costing reads the Batch and BCN_Manual cells and the record's LotNo.
                        ' BCN_Manual has already been set from this record, while the LotNumber
                        ' cell is refreshed only further down.
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(C_MS.ItemParamCosting(ItemCode, MCCode, Dated, 1, Para1, Para2, Para3, Para4, Para5, Vchcode, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Batch).Value, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value, NewPastRS.Fields("LotNo").Value), 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(C_MS.ItemParamCosting(ItemCode, MCCode, Dated, 1, Para1, Para2, Para3, Para4, Para5, Vchcode, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Batch).Value, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value, NewPastRS.Fields("LotNo").Value), 2)
                    End If
                End If
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(NewPastRS.Fields("Supplier").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = NewPastRS.Fields("Narration").Value
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = NewPastRS.Fields("BCN").Value
                ' The LotNumber cell is set only after costing has run, so costing used the
                ' record's LotNo directly and not this cell.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = NewPastRS.Fields("LotNo").Value
                If KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = Nothing Then KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = NewPastRS.Fields("TrackingID").Value

                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_HSNNo).Value = NewPastRS.Fields("HSNNo").Value
            End If
        End If
        ' The recordset is closed only if it is open. This line is reached whether or not a record
        ' was found.
        If NewPastRS.State = ADODB.ObjectStateEnum.adStateOpen Then NewPastRS.Close()
    End Sub
End Class
