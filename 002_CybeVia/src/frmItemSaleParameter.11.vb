' Fills one grid row of the item sale parameter form from the newest inward stock record that
' matches a barcode, five parameter values and an MRP. SetBCNInfo first turns predefined parameter
' names into their stored coded form. It then reads the latest matching ItemParameterDetails row
' and writes its barcode, decoded parameter names, prices, supplier, lot, tracking and HSN details
' into the row. The price cells are set first from VchSalePriceOption and may then be overwritten
' by voucher-type rules, so the order of those blocks decides which price the row ends with.
Imports GALRAZO.ConfigurationInfo
Imports ADODB
Imports GALRAZO.CurrTransaction
Imports GALRAZO.CurrentRecord

Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the stock record for the given barcode, parameter values and MRP, and copies it
    ''' into grid row rowIndex. If nothing matches, the row is left unchanged.
    ''' </summary>
    Private Sub SetBCNInfo(rowIndex As Integer, ByVal BCN As String, ByVal Para1 As String, ByVal Para2 As String, ByVal Para3 As String, ByVal Para4 As String, ByVal Para5 As String, ByVal MRP As String)
        Dim strsql As String
        Dim rs As New ADODB.Recordset
        Dim ItemParaName(5) As String
        ' The configuration is loaded on every call for the current item group. SrNo limits how
        ' many of the five parameters are checked for predefined conversion, so parameters past
        ' SrNo are matched by the text passed in.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        For I As Integer = 0 To ConfigParam.SrNo - 1
            ' A predefined parameter is stored as the "@#@#@#" prefix followed by its master code.
            ' For example, with SrNo = 2, Predefine1 = 1 and Predefine2 = 0, only Para1 is
            ' converted, and Para2 is searched as given.
            If I = 0 And ConfigParam.Predefine1 = 1 Then Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
            If I = 1 And ConfigParam.Predefine2 = 1 Then Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
            If I = 2 And ConfigParam.Predefine3 = 1 Then Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
            If I = 3 And ConfigParam.Predefine4 = 1 Then Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
            If I = 4 And ConfigParam.Predefine5 = 1 Then Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
        Next
        ' Single quotes are doubled so parameter text can sit inside the SQL literals. CDbl runs
        ' before the query, so an MRP that is not numeric raises an error here. Only voucher type
        ' 0 and the purchase, challan, opening, journal and physical stock types count, only rows
        ' with positive main quantity qualify, and the latest date wins.
        strsql = " select top 1 * from ItemParameterDetails where  BCN='" & Replace(BCN, "'", "''") & "' and  Para1='" & Replace(Para1, "'", "''") & "' and Para2='" & Replace(Para2, "'", "''") & "' and Para3='" & Replace(Para3, "'", "''") & "' and Para4='" & Replace(Para4, "'", "''") & "' and Para5 ='" & Replace(Para5, "'", "''") & "' and MRP = " & CDbl(MRP) & " and vchtype in ( 0 ," & GALRAZO.CurrTransaction.VchType.Purchase & "," & GALRAZO.CurrTransaction.VchType.PurchaseChallan & " ," & GALRAZO.CurrTransaction.VchType.OpeningStock & "," & GALRAZO.CurrTransaction.VchType.StockJournal & " ," & GALRAZO.CurrTransaction.VchType.PhysicalStock & " )  and mainqty>0 order by dated desc "

        ' The query result is held in rs, and its RecordCount decides whether the row is filled.
        rs = C_EQ.RunSqlQueryReturn(strsql, 1)

        If rs.RecordCount > 0 Then
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = rs.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = rs.Fields("BCN").Value
            ' Stored parameter codes are converted back to display names for the grid.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(rs.Fields("Para1").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(rs.Fields("Para2").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(rs.Fields("Para3").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(rs.Fields("Para4").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(rs.Fields("Para5").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Format(rs.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat((rs.Fields("MRP").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat((rs.Fields("SalePrice1").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat((rs.Fields("SalePrice2").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat((rs.Fields("SalePrice3").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat((rs.Fields("MainPrice").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat((rs.Fields("AltPrice").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat((rs.Fields("SubPrice").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat((rs.Fields("ListPrice").Value), 2)
            ' Discount and markup are reset to zero, using the configured discount decimal places.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(0, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(0, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat((rs.Fields("Amount").Value), 2)



            ' Options 0, 1 and 2 take SalePrice1, SalePrice2 and SalePrice3 from the record, and
            ' option 3 takes tmpMasterSalePrice. For sales orders all four blocks are skipped, so
            ' the grid price is left as it was and the list price keeps the record's ListPrice
            ' from above.
            If VchSalePriceOption = 0 And Vchtype <> GALRAZO.CurrTransaction.VchType.SalesOrder Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat((rs.Fields("SalePrice1").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat((rs.Fields("SalePrice1").Value), 2)
            End If

            If VchSalePriceOption = 1 And Vchtype <> GALRAZO.CurrTransaction.VchType.SalesOrder Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat((rs.Fields("SalePrice2").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat((rs.Fields("SalePrice2").Value), 2)
            End If

            If VchSalePriceOption = 2 And Vchtype <> GALRAZO.CurrTransaction.VchType.SalesOrder Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat((rs.Fields("SalePrice3").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat((rs.Fields("SalePrice3").Value), 2)
            End If

            If VchSalePriceOption = 3 And Vchtype <> GALRAZO.CurrTransaction.VchType.SalesOrder Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            End If

            ' For these voucher types, the price chosen by VchSalePriceOption is replaced, so this
            ' block must stay after the option blocks.
            If Vchtype = GALRAZO.CurrTransaction.VchType.PreOwnedSales Or Vchtype = GALRAZO.CurrTransaction.VchType.MaterialOut Or Vchtype = GALRAZO.CurrTransaction.VchType.SalesChallan Or Vchtype = GALRAZO.CurrTransaction.VchType.Quotation Or Vchtype = GALRAZO.CurrTransaction.VchType.SalesJobWork Then
                ' A material-out voucher raised from a used-item journal uses the form's ListPrice
                ' value instead of a computed cost.
                If Vchtype = GALRAZO.CurrTransaction.VchType.MaterialOut And RecType = GALRAZO.CurrTransaction.VchType.UsedItemJournal Then
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(ListPrice, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(ListPrice, 2)
                Else
                    ' BCN_Manual already holds the record's BCN here, and the record's LotNo is
                    ' passed, as the LotNumber cell is written only further down. Para1–Para5
                    ' are passed in their coded form.
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(C_MS.ItemParamCosting(ItemCode, MCCode, Dated, 1, Para1, Para2, Para3, Para4, Para5, Vchcode, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Batch).Value, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value, rs.Fields("LotNo").Value), 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(C_MS.ItemParamCosting(ItemCode, MCCode, Dated, 1, Para1, Para2, Para3, Para4, Para5, Vchcode, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Batch).Value, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value, rs.Fields("LotNo").Value), 2)
                End If
            End If
            ' The supplier code from the record is turned into a name through
            ' C_MS.MasterCode2Name.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(CLng(rs.Fields("Supplier").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = (rs.Fields("Narration").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = rs.Fields("BCN").Value
            ' The lot number cell is written only here, after the costing call above has already
            ' used the record's LotNo directly.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = rs.Fields("LotNo").Value
            ' A tracking number already in the row is kept, and the record's TrackingID is used
            ' only when the cell is empty.
            If KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = Nothing Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = (rs.Fields("TrackingID").Value)
            End If
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_HSNNo).Value = (rs.Fields("HSNNo").Value)
        End If
        ' The recordset is closed whether or not a match was found.
        rs.Close()
    End Sub

End Class
