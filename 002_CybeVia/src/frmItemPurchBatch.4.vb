' Reloads the saved batch records of one item line of a voucher into the batch grid so they can be
' edited. LoadGridBatchModify reads VchBatchDetails rows that match form-level state: FormID,
' ItemGridSrno, Vchtype, MCCode, ItemCode, tmpVchCode and BinCode. It writes each record into
' successive grid rows starting at row 0. Dates are formatted according to the inventory
' configuration, and amounts and quantities go through the KP formatting helpers. Those form
' fields must be set before the call, and the grid must already have enough rows.
Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid rows are addressed directly by index and never added, so the grid must already hold at
    ''' least as many rows as the query returns, or indexing past the last row throws.
    ''' </summary>
    Private Sub LoadGridBatchModify(ByVal GridRowIndex As Integer)
        Dim ItemRow As Integer
        Dim RSbatch As New ADODB.Recordset
        ' FormID has its single quotes doubled so it stays inside the string literal, while the
        ' other values are concatenated unquoted as numeric literals. Ordering by Srno restores
        ' the rows in their saved sequence.
        Dim SqlBatch As String = "SELECT *  FROM VchBatchDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & ItemGridSrno & " and vchtype = " & Vchtype & " and MasterCode1 = " & MCCode & " and MasterCode2 = " & ItemCode & " and  vchcode = " & tmpVchCode & " and  bincode = " & BinCode & " order by Srno "
        ItemRow = 0
        ' The recordset returned by the query replaces the empty one created in the declaration.
        RSbatch = C_EQ.RunTmpSqlQueryExecute(SqlBatch, 1)
        Do While Not RSbatch.EOF
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Method).Value = RSbatch.Fields("Method").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Name).Value = RSbatch.Fields("BatchNo").Value
            ' This column takes the form's Dated value rather than a stored field, so every loaded
            ' row shows the same date.
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_DateWise).Value = Format(Dated, "dd-MM-yyyy")
            ' A type of 0 shows the full day-month-year and 1 shows abbreviated month and year.
            ' Any other value leaves the cell with whatever it already held.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_ManufDate).Value = Format(RSbatch.Fields("MfgDated").Value, "dd-MM-yyyy")
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_ManufDate).Value = Format(RSbatch.Fields("MfgDated").Value, "MMM-yyyy")
            End If
            ' Expiry date uses its own setting, independent of the manufacture date type, with the
            ' same 0 and 1 meanings.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_ExpDate).Value = Format(RSbatch.Fields("ExpDated").Value, "dd-MM-yyyy")
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_ExpDate).Value = Format(RSbatch.Fields("ExpDated").Value, "MMM-yyyy")
            End If
            ' All price, discount and markup columns are shown with two decimals.
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RSbatch.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RSbatch.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RSbatch.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RSbatch.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RSbatch.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Discount).Value = KPCurrencyFormat(RSbatch.Fields("Discount").Value, 2)
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Markup).Value = KPCurrencyFormat(RSbatch.Fields("Markup").Value, 2)
            ' The grid price comes from field v4 and the grid amount from v3.
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RSbatch.Fields("v4").Value, 2)
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(RSbatch.Fields("v3").Value, 2)
            ' Each quantity uses its own configured decimal count: main, alternate and sub unit.
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_MainQty).Value = KPQuantityFormat(RSbatch.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_AltQty).Value = KPQuantityFormat(RSbatch.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_SubQty).Value = KPQuantityFormat(RSbatch.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Narr).Value = RSbatch.Fields("Narration").Value
            ' The Amount column receives the same v3 value, unformatted.
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Amount).Value = RSbatch.Fields("v3").Value
            ' Manufacturer and supplier are stored as master codes and shown as names. A null code
            ' skips the lookup and leaves the cell unchanged.
            If Not IsDBNull(RSbatch.Fields("ManufactureName").Value) Then KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_ManufactureName).Value = C_MS.MasterCode2Name(RSbatch.Fields("ManufactureName").Value)
            If Not IsDBNull(RSbatch.Fields("SupplierName").Value) Then KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(RSbatch.Fields("SupplierName").Value)
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc1).Value = RSbatch.Fields("Desc1").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc2).Value = RSbatch.Fields("Desc2").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc3).Value = RSbatch.Fields("Desc3").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc4).Value = RSbatch.Fields("Desc4").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc5).Value = RSbatch.Fields("Desc5").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc6).Value = RSbatch.Fields("Desc6").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc7).Value = RSbatch.Fields("Desc7").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc8).Value = RSbatch.Fields("Desc8").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc9).Value = RSbatch.Fields("Desc9").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc10).Value = RSbatch.Fields("Desc10").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc11).Value = RSbatch.Fields("Desc11").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc12).Value = RSbatch.Fields("Desc12").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc13).Value = RSbatch.Fields("Desc13").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc14).Value = RSbatch.Fields("Desc14").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc15).Value = RSbatch.Fields("Desc15").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc16).Value = RSbatch.Fields("Desc16").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc17).Value = RSbatch.Fields("Desc17").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc18).Value = RSbatch.Fields("Desc18").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc19).Value = RSbatch.Fields("Desc19").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_Desc20).Value = RSbatch.Fields("Desc20").Value
            KpGridW1.Grid.Rows(ItemRow).Cells(GrdTag_AutoNumber).Value = RSbatch.Fields("AutoNo").Value
            ' Advancing the row together with the recordset keeps grid row N paired with the Nth
            ' record in Srno order.
            ItemRow = ItemRow + 1
            RSbatch.MoveNext()
        Loop
        ' The recordset is closed once every record has been copied.
        RSbatch.Close()
    End Sub
End Class
