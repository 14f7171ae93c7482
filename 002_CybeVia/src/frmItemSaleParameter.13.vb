' Fills one row of the KpGridW1 grid from the ItemParameterDetails table, using either a tracking
' number or a batch number together with five parameter values and an MRP. Both routines reload
' ConfigParam into the shared form field. For each parameter flagged as predefined, they turn the
' name into its coded form and then take a single matching record. The record's quantities,
' prices, dates, parameter names and supplier are written into the row. The grid price and list
' price come from the sale price column chosen by VchSalePriceOption, unless Vchtype is 10. The
' tracking variant may then replace those prices for some voucher types, and the batch variant
' also fills expiry, manufacture, HSN and an empty tracking cell.
Imports System.Drawing.Printing
Imports CybeVia.GlobalConstant
Imports GALRAZO

Partial Public Class frmItemSaleParameter
    Inherits Form


    ''' <summary>
    ''' Looks up an ItemParameterDetails record by TrackingID, the five parameter values and MRP,
    ''' and copies it into row rowIndex. When no record matches, no cell is written, and the
    ''' recordset is closed in either case. MRP must convert with CDbl, otherwise an exception is
    ''' raised before the query runs.
    ''' </summary>
    Private Sub SetTrackingNoInfo(ByVal rowIndex As Integer, ByVal TrackingNo As String, ByVal Para1 As String, ByVal Para2 As String, ByVal Para3 As String, ByVal Para4 As String, ByVal Para5 As String, ByVal MRP As String)
        Dim strSql As String
        Dim rs As ADODB.Recordset
        ' ConfigParam is a form-level field, so this call replaces whatever another routine loaded
        ' into it.
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        ' SrNo limits which parameters are converted, and only indices 0 to 4 do anything. If SrNo
        ' is 2 and Predefine2 is 1, only Para2 is converted, and Para1 and Para3 to Para5 stay as
        ' passed. If SrNo is 0 or less, the loop is skipped.
        For i As Integer = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then
                ' A predefined parameter is matched in its stored form, which is the marker prefix
                ' followed by the code. If MasterParaName2Code returns 17, Para1 becomes
                ' "@#@#@#17".
                Para1 = "@#@#@#" & CStr(GlobalConstant.C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode))
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                Para2 = "@#@#@#" & CStr(GlobalConstant.C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode))
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                Para3 = "@#@#@#" & CStr(GlobalConstant.C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode))
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                Para4 = "@#@#@#" & CStr(GlobalConstant.C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode))
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                Para5 = "@#@#@#" & CStr(GlobalConstant.C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode))
            End If
        Next
        rs = New ADODB.Recordset
        ' Single quotes are doubled so each value stays inside its SQL literal. MRP passes through
        ' CDbl and CStr and is compared as an unquoted number. There is no ORDER BY, so when
        ' several rows match, the database decides which one TOP 1 returns.
        strSql = " select top 1 * from ItemParameterDetails where  TrackingID='" & Replace(TrackingNo, "'", "''") & "' and  Para1='" & Replace(Para1, "'", "''") & "' and Para2='" & Replace(Para2, "'", "''") & "' and Para3='" & Replace(Para3, "'", "''") & "' and Para4='" & Replace(Para4, "'", "''") & "' and Para5 ='" & Replace(Para5, "'", "''") & "' and MRP = " & CStr(CDbl(MRP)) & " "
        rs = GlobalConstant.C_EQ.RunSqlQueryReturn(strSql, 1)
        ' All of the writes below depend on at least one row coming back.
        If rs.RecordCount > 0 Then
            ' The lot number is written here so that it is already in the row when the costing
            ' call further down reads the lot number cell.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = rs.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = rs.Fields("LotNo").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = rs.Fields("BCN").Value
            ' The record holds parameter codes, which are converted back to names for display in
            ' the grid.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para1").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para2").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para3").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para4").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para5").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Format(rs.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(CStr(rs.Fields("MainQty").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(rs.Fields("AltQty").Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(rs.Fields("SubQty").Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("MainPrice").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("AltPrice").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SubPrice").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("ListPrice").Value), 2)
            ' Discount and markup are reset to zero for the new record, using the discount decimal
            ' setting.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("Amount").Value), 2)
            ' The sale price option picks the price column. Options 0, 1 and 2 use SalePrice1,
            ' SalePrice2 and SalePrice3, and option 3 uses tmpMasterSalePrice. Each option zeroes
            ' the grid amount and overwrites the ListPrice cell written above. With option 1 and
            ' Vchtype 2, both GrdPrice and ListPrice become SalePrice2. With Vchtype 10 or any
            ' other option value, the record's ListPrice stays.
            If VchSalePriceOption = 0 And Vchtype <> 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice1").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice1").Value), 2)
            End If
            If VchSalePriceOption = 1 And Vchtype <> 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice2").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice2").Value), 2)
            End If
            If VchSalePriceOption = 2 And Vchtype <> 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), 2)
            End If
            If VchSalePriceOption = 3 And Vchtype <> 10 Then
                ' Option 3 takes its price from form state, not from the record.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            End If
            ' For voucher types 8, 11, 4, 6 and 5, this block runs after the option blocks, so its
            ' prices replace whatever they set.
            If Vchtype = 8 Or Vchtype = 11 Or Vchtype = 4 Or Vchtype = 6 Or Vchtype = 5 Then
                If Vchtype = 11 And RecType = 8 Then
                    ' This case uses the form-level ListPrice value, not a column from the record.
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(ListPrice, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(ListPrice, 2)
                Else
                    ' The costing call receives the converted Para values, the coded form, not the
                    ' names. It reads the batch, BCN_Manual and lot number cells. The lot number
                    ' is the record's LotNo, written before this call. The same costing call is
                    ' made twice, once for the price and once for the list price.
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.C_MS.ItemParamCosting(ItemCode, MCCode, Dated, 1, Para1, Para2, Para3, Para4, Para5, Vchcode, CStr(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Batch).Value), CStr(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value), CStr(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value)), 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.C_MS.ItemParamCosting(ItemCode, MCCode, Dated, 1, Para1, Para2, Para3, Para4, Para5, Vchcode, CStr(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Batch).Value), CStr(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value), CStr(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value)), 2)
                End If
            End If
            ' CLng requires the Supplier field to hold a numeric master code, which is then shown
            ' by name.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(CLng(rs.Fields("Supplier").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = rs.Fields("Narration").Value
            ' These are the same values written at the start of the block. The price steps in
            ' between do not change these cells.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = rs.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = rs.Fields("LotNo").Value
        End If
        ' The recordset is closed whether or not a row was found.
        rs.Close()
    End Sub

    ''' <summary>
    ''' Looks up the newest ItemParameterDetails record for BatchNo, the parameters and MRP, and
    ''' copies it into row rowIndex. Unlike SetTrackingNoInfo, it clears the BCN cells, fills the
    ''' expiry, manufacture and HSN cells, and has no voucher-type costing override. No cell is
    ''' written when nothing matches.
    ''' </summary>
    Private Sub SetParaBatchInfo(ByVal rowIndex As Integer, ByVal BatchNo As String, ByVal Para1 As String, ByVal Para2 As String, ByVal Para3 As String, ByVal Para4 As String, ByVal Para5 As String, ByVal MRP As String)
        Dim strSql As String
        Dim rs As ADODB.Recordset
        ' The parameter conversion is identical to the one in SetTrackingNoInfo. The two must stay
        ' in step, or the same names would match different stored forms.
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        For i As Integer = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then
                Para1 = "@#@#@#" & CStr(GlobalConstant.C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode))
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                Para2 = "@#@#@#" & CStr(GlobalConstant.C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode))
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                Para3 = "@#@#@#" & CStr(GlobalConstant.C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode))
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                Para4 = "@#@#@#" & CStr(GlobalConstant.C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode))
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                Para5 = "@#@#@#" & CStr(GlobalConstant.C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode))
            End If
        Next
        rs = New ADODB.Recordset
        ' Only voucher types 0, 3, 2, 4, 8 and 6 with a positive main quantity qualify. Sorting by
        ' dated descending makes TOP 1 the most recent such entry. For example, two qualifying
        ' rows dated in March and May give the May row.
        strSql = " select top 1 * from ItemParameterDetails where  BatchNo ='" & Replace(BatchNo, "'", "''") & "' and  Para1='" & Replace(Para1, "'", "''") & "' and Para2='" & Replace(Para2, "'", "''") & "' and Para3='" & Replace(Para3, "'", "''") & "' and Para4='" & Replace(Para4, "'", "''") & "' and Para5 ='" & Replace(Para5, "'", "''") & "' and MRP = " & CStr(CDbl(MRP)) & " and vchtype in ( 0 ," & CStr(3) & "," & CStr(2) & " ," & CStr(4) & "," & CStr(8) & " ," & CStr(6) & " )  and mainqty>0 order by dated desc"
        rs = GlobalConstant.C_EQ.RunSqlQueryReturn(strSql, 1)
        If rs.RecordCount > 0 Then
            ' Expiry and manufacture dates are shown in the same dd-MM-yyyy form as the entry
            ' date.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ExpDate).Value = Format(rs.Fields("ExpDated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ManufDate).Value = Format(rs.Fields("MfgDated").Value, "dd-MM-yyyy")
            ' Both BCN cells are emptied, so a barcode from an earlier lookup on this row does not
            ' remain next to the batch.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = ""
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = ""
            ' The batch cell takes the stored BatchNo from the record.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Batch).Value = rs.Fields("BatchNo").Value
            ' Parameter codes from the record are shown as names, as in the tracking lookup.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para1").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para2").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para3").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para4").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = GlobalConstant.C_MS.MasterParameterCode2Name(CStr(rs.Fields("Para5").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Format(rs.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(CStr(rs.Fields("MainQty").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(rs.Fields("AltQty").Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(rs.Fields("SubQty").Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("MainPrice").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("AltPrice").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SubPrice").Value), 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("ListPrice").Value), 2)
            ' Discount and markup start at zero for the new record.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("Amount").Value), 2)
            ' The sale price choice works the same way as in SetTrackingNoInfo. It is the final
            ' price setting in this routine because no voucher-type override follows.
            If VchSalePriceOption = 0 And Vchtype <> 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice1").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice1").Value), 2)
            End If
            If VchSalePriceOption = 1 And Vchtype <> 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice2").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice2").Value), 2)
            End If
            If VchSalePriceOption = 2 And Vchtype <> 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), 2)
            End If
            If VchSalePriceOption = 3 And Vchtype <> 10 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            End If
            ' The Supplier field must be a numeric code for CLng. Narration is copied as stored.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(CLng(rs.Fields("Supplier").Value))
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = rs.Fields("Narration").Value
            ' The BCN cell is cleared again after the price steps, so it ends empty.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = ""
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = rs.Fields("LotNo").Value
            ' The tracking number is filled only when the cell holds no value, so a tracking
            ' number already in the row is kept.
            If KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = Nothing Then KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = rs.Fields("TrackingID").Value
            ' The HSN number is copied as stored, whatever the voucher type of the matched record.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_HSNNo).Value = rs.Fields("HSNNo").Value
        End If
        ' The recordset is closed on both the match and no-match paths.
        rs.Close()
    End Sub
End Class
