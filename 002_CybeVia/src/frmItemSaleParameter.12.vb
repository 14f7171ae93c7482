' Fills one row of the item-sale parameter grid from the newest stock record that matches a lot
' number, five parameters and an MRP. SetLotNoInfo first turns the predefined parameters from
' names into stored codes, then queries ItemParameterDetails and copies the chosen record's fields
' into the row's cells, turning parameter and supplier codes back into names. The price shown
' depends on the form's VchSalePriceOption and Vchtype, and some voucher types replace that price
' with a costing lookup or ListPrice. It reads shared form state such as ItemGrpCode,
' tmpMasterSalePrice, ItemCode, MCCode, Dated, Vchcode and RecType.
Imports GALRAZO
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

#Region "Declaration"
  

#End Region

    ''' <summary>
    ''' MRP arrives as text and is turned into a number with CDbl while the query is built, so a
    ''' non-numeric MRP throws before any database call is made.
    ''' </summary>
    Private Sub SetLotNoInfo(ByVal rowIndex As Integer, ByVal LotNo As String, ByVal Para1 As String, ByVal Para2 As String, ByVal Para3 As String, ByVal Para4 As String, ByVal Para5 As String, ByVal MRP As String)
        Dim Sql As String, C_rst As New ADODB.Recordset
        Dim tmpParaName(5) As String

        ' ConfigParam is reloaded on every call for the current ItemGrpCode, so changing the group
        ' between calls changes which parameters get converted.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' Only the first SrNo parameter slots are checked, so with SrNo = 3 and Predefine5 = 1 the
        ' loop never reaches tmpI = 4 and Para5 is left as passed. A converted parameter becomes
        ' the "@#@#@#" marker followed by its code, which is the form used when matching the
        ' stored columns.
        For tmpI As Integer = 0 To ConfigParam.SrNo - 1
            If tmpI = 0 And ConfigParam.Predefine1 = 1 Then
                Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
            ElseIf tmpI = 1 And ConfigParam.Predefine2 = 1 Then
                Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
            ElseIf tmpI = 2 And ConfigParam.Predefine3 = 1 Then
                Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
            ElseIf tmpI = 3 And ConfigParam.Predefine4 = 1 Then
                Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
            ElseIf tmpI = 4 And ConfigParam.Predefine5 = 1 Then
                Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
            End If
        Next tmpI

        ' Single quotes are doubled in each text value, and MRP is compared as a number. Only
        ' voucher types 0, 2, 3, 4, 6 and 8 with a positive MainQty count, and "top 1" with "order
        ' by dated desc" picks the latest of them.
        Sql = " select top 1 * from ItemParameterDetails where  LotNo='" & Replace(LotNo, "'", "''") & "' and  Para1='" & Replace(Para1, "'", "''") &
              "' and Para2='" & Replace(Para2, "'", "''") & "' and Para3='" & Replace(Para3, "'", "''") &
              "' and Para4='" & Replace(Para4, "'", "''") & "' and Para5 ='" & Replace(Para5, "'", "''") & "' and MRP = " & CDbl(MRP) & "  and vchtype in ( 0 ," & 3 & "," & 2 & " ," & 4 & "," & 8 & " ," & 6 & " )  and mainqty>0 order by dated desc "
        C_rst = C_EQ.RunSqlQueryReturn(Sql, 1)

        ' When nothing matches, the row is left exactly as it was.
        If C_rst.RecordCount > 0 Then

            ' The BCN goes into both BCN cells. The costing call further down reads it back from
            ' the BCN_Manual cell.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = C_rst.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = C_rst.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(C_rst.Fields("Para1").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(C_rst.Fields("Para2").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(C_rst.Fields("Para3").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(C_rst.Fields("Para4").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(C_rst.Fields("Para5").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Format(C_rst.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(C_rst.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(C_rst.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(C_rst.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(C_rst.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(C_rst.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(C_rst.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(C_rst.Fields("ListPrice").Value, 2)
            ' Discount and markup are reset to zero rather than taken from the record.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(C_rst.Fields("Amount").Value, 2)

            ' At most one of these four blocks runs, chosen by VchSalePriceOption. Each sets
            ' GrdPrice and ListPrice to the same sale price and clears GrdAmount. Voucher type 10
            ' skips all four, so its ListPrice keeps the record's ListPrice.
            If VchSalePriceOption = 0 And Vchtype <> 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(C_rst.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(C_rst.Fields("SalePrice1").Value, 2)
            End If

            If VchSalePriceOption = 1 And Vchtype <> 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(C_rst.Fields("SalePrice2").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(C_rst.Fields("SalePrice2").Value, 2)
            End If

            If VchSalePriceOption = 2 And Vchtype <> 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(C_rst.Fields("SalePrice3").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(C_rst.Fields("SalePrice3").Value, 2)
            End If

            If VchSalePriceOption = 3 And Vchtype <> 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            End If

            ' This runs after the sale-price blocks, so for voucher types 4, 5, 6, 8 and 11 it
            ' overrides whatever price they set.
            If Vchtype = 8 Or Vchtype = 11 Or Vchtype = 4 Or Vchtype = 6 Or Vchtype = 5 Then
                If Vchtype = 11 And RecType = 8 Then
                    ' Type 11 with RecType 8 shows the form's ListPrice instead of a costing.
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(ListPrice, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(ListPrice, 2)
                Else
                    ' Para1 to Para5 here hold the converted values (marker plus code for
                    ' predefined slots), not the names that were passed in. The costing is
                    ' computed twice, once for GrdPrice and once for ListPrice, using the row's
                    ' batch, manual BCN and lot-number cells.
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(C_MS.ItemParamCosting(ItemCode, MCCode, Dated, 1, Para1, Para2, Para3, Para4, Para5, Vchcode, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Batch).Value, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value), 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(C_MS.ItemParamCosting(ItemCode, MCCode, Dated, 1, Para1, Para2, Para3, Para4, Para5, Vchcode, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Batch).Value, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value, KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value), 2)
                End If

            End If
            ' The stored supplier code is shown as a master name.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(C_rst.Fields("Supplier").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = C_rst.Fields("Narration").Value

            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = C_rst.Fields("BCN").Value
            ' The tracking number is filled only when the cell is empty, so a value already in the
            ' row is kept.
            If KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = Nothing Then KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = C_rst.Fields("TrackingID").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_HSNNo).Value = C_rst.Fields("HSNNo").Value
        End If
        C_rst.Close()
    End Sub
  
End Class
