' Fills one row of the item purchase parameter grid from a stored ItemParameterDetails record,
' found either by BCN or by batch number, and checks whether a batch number already exists in
' BatchDetails under another serial. Both fill routines copy parameter names, dates, prices,
' discount, markup, supplier and tracking fields into KpGridW1 cells. They format money with two
' decimals and quantities with the configured decimal places, then override the grid price and
' list price according to VchSalePriceOption. Quantity cells are seeded only when the current
' row's main quantity cell is empty, using the form-level MainQty, AltQty and SubQty totals less
' the matching label values. AlreadyBCNBatchInfo shows a warning through frmMsgOk and copies the
' earlier batch's sale prices and MRP into the row.
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the first ItemParameterDetails record whose BCN matches and copies its values into
    ''' the grid row at rowIndex; with no match the row is left exactly as it was, so earlier values
    ''' stay in place.
    ''' </summary>
    Private Sub SetBCNInfo(ByVal rowIndex As Integer, ByVal BCN As String)
        Dim tmpQry As String
        Dim RsTmp As ADODB.Recordset
        Dim ArrField(5) As String

        RsTmp = New ADODB.Recordset
        ' Single quotes in the BCN are doubled before being placed in the SQL literal, so a code
        ' such as AB'12 is sent as 'AB''12' and still forms one valid string.
        RsTmp = C_EQ.RunSqlQueryReturn(" select top 1 * from ItemParameterDetails where  BCN='" & Replace(BCN, "'", "''") & "' ", 1)

        ' Every grid write below depends on this check; an empty result performs no writes at all.
        If RsTmp.RecordCount > 0 Then
            ' The matched BCN goes into both the manual and the regular BCN columns, and the
            ' regular column is written again further down with the same value.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = RsTmp.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = RsTmp.Fields("BCN").Value
            ' The five parameter columns hold codes in the table; C_MS converts each code to its
            ' display name before it reaches the grid.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para1").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para2").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para3").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para4").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para5").Value)

            ' The record date is shown in day-month-year order with dashes, independent of the
            ' machine's regional date format.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Format(RsTmp.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RsTmp.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice3").Value, 2)

            ' These quantity cells are addressed through the grid's current row, not rowIndex, so
            ' the quantities land on the same row as the other values only when rowIndex is the
            ' current row.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' The remaining quantity is the form total minus the label value; for example,
                ' MainQty 10 with lblMainQty showing 4 gives 6, formatted with QtyDecimal places.
                ' A zero total writes a formatted zero without reading the label at all.
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                End If
                ' Alternate quantities follow the same rule, but use AltQtyDecimal for the number
                ' of decimal places.
                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                End If
                ' Sub-unit quantities follow the same rule, but use SubUnitDecimal for the number
                ' of decimal places.
                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)

                End If
            End If
            ' Unit prices for the main, alternate and sub units are copied with two decimals. The
            ' ListPrice written here can be replaced by the sale price option block below.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(RsTmp.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(RsTmp.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(RsTmp.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsTmp.Fields("ListPrice").Value, 2)
            ' Discount and markup go through the quantity formatter with ItemDiscountPriceDecimal
            ' places, not through the two-decimal currency formatter.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(RsTmp.Fields("Discount").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(RsTmp.Fields("Markup").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(RsTmp.Fields("Amount").Value, 2)

            ' VchSalePriceOption chooses which price fills both the grid price and the list price,
            ' and each chosen branch also resets the grid amount to zero. For example, option 2
            ' puts SalePrice3 in both cells. Any value outside 0 to 3 leaves the record's
            ' ListPrice in place and the grid price unchanged.
            If VchSalePriceOption = 0 Then
                'Sale Price 1
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice1").Value, 2)
            End If
            If VchSalePriceOption = 1 Then
                'Sale Price 2
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice2").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice2").Value, 2)
            End If
            If VchSalePriceOption = 2 Then
                'Sale Price 3
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice3").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice3").Value, 2)
            End If
            ' Option 3 takes the form field tmpMasterPurPrice instead of a column from the record,
            ' so that field must already hold the master purchase price before this routine runs.
            If VchSalePriceOption = 3 Then
                'Master Purchase Price
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
            End If

            ' The supplier code is turned into a name through C_MS. Narration, lot, tracking and
            ' HSN values are copied as stored, without any formatting.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(RsTmp.Fields("Supplier").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = RsTmp.Fields("Narration").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = RsTmp.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = RsTmp.Fields("LotNo").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = RsTmp.Fields("TrackingID").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_HSNNo).Value = RsTmp.Fields("HSNNo").Value
        End If
    End Sub

    ''' <summary>
    ''' Works like SetBCNInfo, but matches on BatchNo and also fills the expiry and manufacture date
    ''' columns.
    ''' </summary>
    Private Sub SetBatchInfo(ByVal rowIndex As Integer, ByVal BatchNo As String)
        Dim tmpQry As String
        Dim RsTmp As ADODB.Recordset
        Dim ArrField(5) As String

        RsTmp = New ADODB.Recordset
        ' Apostrophes in the batch number are doubled in the same way as in the BCN lookup.
        RsTmp = C_EQ.RunSqlQueryReturn(" select top 1 * from ItemParameterDetails where  BatchNo='" & Replace(BatchNo, "'", "''") & "' ", 1)

        If RsTmp.RecordCount > 0 Then
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN_Manual).Value = RsTmp.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = RsTmp.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para1").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para2").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para3").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para4").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("Para5").Value)


            ' An expiry format setting of 0 shows the full day-month-year date. Any other setting
            ' shows only the abbreviated month and the year. This cell is written through the
            ' current row, as the quantity cells are.
            If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(RsTmp.Fields("ExpDated").Value, "dd-MM-yyyy")
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(RsTmp.Fields("ExpDated").Value, "MMM-yyyy")
            End If
            ' The manufacture date follows the same format choice, driven by its own setting, and
            ' is also written through the current row.
            If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(RsTmp.Fields("MfgDated").Value, "dd-MM-yyyy")
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Format(RsTmp.Fields("MfgDated").Value, "MMM-yyyy")
            End If
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Date).Value = Format(RsTmp.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RsTmp.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice3").Value, 2)
            ' The quantities are seeded exactly as in SetBCNInfo: only when the current row's main
            ' quantity cell is empty, and as the total less the label value unless the total is
            ' zero.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                End If
                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                End If
                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)
                End If
            End If
            ' Unit prices, discount, markup and amount are formatted the same way as in the BCN
            ' path.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(RsTmp.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(RsTmp.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(RsTmp.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsTmp.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(RsTmp.Fields("Discount").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(RsTmp.Fields("Markup").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(RsTmp.Fields("Amount").Value, 2)

            ' The price option mapping is identical to the BCN path. Option 3 again depends on
            ' tmpMasterPurPrice, and values outside 0 to 3 leave the grid price alone.
            If VchSalePriceOption = 0 Then
                'Sale Price 1
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice1").Value, 2)
            End If
            If VchSalePriceOption = 1 Then
                'Sale Price 2
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice2").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice2").Value, 2)
            End If
            If VchSalePriceOption = 2 Then
                'Sale Price 3
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice3").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice3").Value, 2)
            End If
            If VchSalePriceOption = 3 Then
                'Master Purchase Price
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
            End If

            ' The supplier name and the raw identifying fields finish the row, ending with the BCN
            ' stored against this batch.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(RsTmp.Fields("Supplier").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narration).Value = RsTmp.Fields("Narration").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BCN).Value = RsTmp.Fields("BCN").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_LotNumber).Value = RsTmp.Fields("LotNo").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingNo).Value = RsTmp.Fields("TrackingID").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_HSNNo).Value = RsTmp.Fields("HSNNo").Value
        End If
    End Sub

    ''' <summary>
    ''' Checks BatchDetails for an earlier line with the same batch number, ItemSrno 1 and a serial
    ''' other than this row's. The Srno test compares against rowIndex + 1, so rowIndex 2 excludes
    ''' Srno 3. Both parameters are ByRef, but neither is reassigned here.
    ''' </summary>
    Private Sub AlreadyBCNBatchInfo(ByRef rowIndex As Integer, Optional ByRef BCNBatchInfo As String = "")
        Dim RsTmp As ADODB.Recordset
        RsTmp = New ADODB.Recordset
        ' Ordering by vchcode makes TOP 1 return the match with the lowest voucher code.
        RsTmp = C_EQ.RunSqlQueryReturn(" select top 1 BatchNo,SalePrice1,SalePrice2,SalePrice3,MRP from BatchDetails where BatchNo='" & Replace(BCNBatchInfo, "'", "''") & "' " & _
        " and ItemSrno = 1 and Srno <> " & rowIndex + 1 & " order by vchcode", 1)
        ' With no earlier match, nothing happens: no message appears and the row's prices stay as
        ' they are.
        If RsTmp.RecordCount > 0 Then
            ' YesNoClick is cleared before the modal message is shown. The shared frmMsgOk
            ' instance is disposed after it closes, so its image, title and text must be set again
            ' before each use.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Batch No Already entered."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' After the warning, the row's three sale prices and MRP are overwritten with the
            ' values stored for the earlier batch entry, each formatted with two decimals.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RsTmp.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RsTmp.Fields("MRP").Value, 2)

        End If
    End Sub
End Class
