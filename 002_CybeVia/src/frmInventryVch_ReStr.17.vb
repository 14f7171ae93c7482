' Loads the serial-number, batch and labour-charge rows saved for one grid line of an inventory
' voucher form back into that line's item record. Each routine first checks its own feature switch
' in GlobalConstant.ConfInventoryVij and returns at once when it is off. Otherwise it builds a
' query keyed on the form's FormID and the one-based item position (grid row index plus one), runs
' it through C_EQ.RunTmpSqlQueryExecute and walks the recordset. Each row is copied into the next
' slot of an array inside the OpnItmInfo structure passed by reference, stamped with the voucher
' code, type and number currently on the form. The routines write to different arrays and share
' only form members, so their call order does not change the result.
Imports ADODB
Imports GALRAZO
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.GlobalConstant
Imports CybeVia.NewGlobalConstant
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub GetSerialNumberDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        ' When serial-number tracking is switched off, OpnItmInfo is returned exactly as it was
        ' passed in.
        If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = False Then Exit Sub
        Dim RSet As Recordset = New Recordset
        ' Rows are matched on FormID, one-based item serial, voucher type and bin, so grid row 0
        ' in bin 5 reads rows with VchItemSN = 1 and BinCode = 5, ordered by GridSN to keep the
        ' saved entry order.
        Dim strSQL As String = "SELECT *  FROM vchItemSerialNumer " & _
                                " where " & _
                                " FormID = '" & FormID & "' and " & _
                                " VchItemSN = " & GridRowIndex + 1 & " and " & _
                                " vchtype = " & InventryVchtype & " and BinCode = " & BinCode & _
                                " order by GridSN "
        Dim Cnt As Integer = 0
        ' The empty Recordset created above is replaced by the one this call returns.
        RSet = C_EQ.RunTmpSqlQueryExecute(strSQL, 1)

        Do While Not RSet.EOF
            ' Preserve keeps the rows already copied while the array grows by one per record.
            ' Because the upper bound is set to Cnt + 1, after three rows the upper bound is 3 and
            ' element 3 keeps default values. With no matching rows the array is never resized and
            ' keeps whatever it held before the call.
            ReDim Preserve OpnItmInfo.udtItemSRNoRef(Cnt + 1)
            ' Voucher code, type and number come from the form rather than the table, so every
            ' entry carries the voucher that is open now.
            OpnItmInfo.udtItemSRNoRef(Cnt).VchCode = ModVchCode
            OpnItmInfo.udtItemSRNoRef(Cnt).VchType = InventryVchtype
            OpnItmInfo.udtItemSRNoRef(Cnt).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItemSRNoRef(Cnt).VchItemSN = GridRowIndex + 1
            OpnItmInfo.udtItemSRNoRef(Cnt).Dated = RSet.Fields("Dated").Value
            ' The item code is taken from OpnItmInfo.MasterCode, so that field must be filled
            ' before this routine runs.
            OpnItmInfo.udtItemSRNoRef(Cnt).ItemCode = OpnItmInfo.MasterCode
            OpnItmInfo.udtItemSRNoRef(Cnt).MCCode = RSet.Fields("MCCode").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).BINCode = RSet.Fields("BINCode").Value
            ' GridSN is renumbered 1, 2, 3 in read order instead of being copied from the column
            ' used for sorting.
            OpnItmInfo.udtItemSRNoRef(Cnt).GridSN = Cnt + 1
            OpnItmInfo.udtItemSRNoRef(Cnt).AutoSrNo = RSet.Fields("AutoSrNo").Value
            ' Month gives 1 to 12 from the row's date, e.g. a row dated in March yields 3.
            OpnItmInfo.udtItemSRNoRef(Cnt).MonthVal = Month(RSet.Fields("Dated").Value)
            ' CInt, CDbl and CLng raise an exception on DBNull, and apart from v5 and Supplier
            ' none of these columns is checked, so they must hold values in every matching row.
            OpnItmInfo.udtItemSRNoRef(Cnt).WarrantyMonth = CInt(RSet.Fields("WarrantyMonth").Value)
            OpnItmInfo.udtItemSRNoRef(Cnt).SerialNum = RSet.Fields("SerialNo").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).AltUnit = CDbl(RSet.Fields("AltQty").Value)
            OpnItmInfo.udtItemSRNoRef(Cnt).SubUnit = CDbl(RSet.Fields("SubQty").Value)
            OpnItmInfo.udtItemSRNoRef(Cnt).MRP = CDbl(RSet.Fields("MRP").Value)
            OpnItmInfo.udtItemSRNoRef(Cnt).SalePrice1 = KPCurrencyFormat(RSet.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItemSRNoRef(Cnt).SalePrice2 = KPCurrencyFormat(RSet.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItemSRNoRef(Cnt).SalePrice3 = KPCurrencyFormat(RSet.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc1 = RSet.Fields("Des1").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc2 = RSet.Fields("Des2").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc3 = RSet.Fields("Des3").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc4 = RSet.Fields("Des4").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc5 = RSet.Fields("Des5").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc6 = RSet.Fields("Des6").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc7 = RSet.Fields("Des7").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc8 = RSet.Fields("Des8").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc9 = RSet.Fields("Des9").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc10 = RSet.Fields("Des10").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc11 = RSet.Fields("Des11").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc12 = RSet.Fields("Des12").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc13 = RSet.Fields("Des13").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc14 = RSet.Fields("Des14").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc15 = RSet.Fields("Des15").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc16 = RSet.Fields("Des16").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc17 = RSet.Fields("Des17").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc18 = RSet.Fields("Des18").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc19 = RSet.Fields("Des19").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).Desc20 = RSet.Fields("Des20").Value
            OpnItmInfo.udtItemSRNoRef(Cnt).MainUnit = CDbl(RSet.Fields("MainQty").Value)
            ' Column v1 feeds MainAmount. Column v2 feeds both MainAfterDiscount and v2, and
            ' column v3 feeds both MainRsCosting and v3, so each of those pairs always holds the
            ' same number.
            OpnItmInfo.udtItemSRNoRef(Cnt).MainAmount = CDbl(RSet.Fields("v1").Value)
            OpnItmInfo.udtItemSRNoRef(Cnt).MainAfterDiscount = CDbl(RSet.Fields("v2").Value)
            OpnItmInfo.udtItemSRNoRef(Cnt).MainRsCosting = CDbl(RSet.Fields("v3").Value)
            OpnItmInfo.udtItemSRNoRef(Cnt).v2 = CDbl(RSet.Fields("v2").Value)
            OpnItmInfo.udtItemSRNoRef(Cnt).v3 = CDbl(RSet.Fields("v3").Value)
            OpnItmInfo.udtItemSRNoRef(Cnt).v4 = CDbl(RSet.Fields("v4").Value)
            ' v5 and Supplier may be null. When they are, the slot's field keeps whatever it
            ' already held, which is the default for a newly added slot.
            If Not IsDBNull(RSet.Fields("v5").Value) Then
                OpnItmInfo.udtItemSRNoRef(Cnt).v5 = CDbl(RSet.Fields("v5").Value)
            End If
            If Not IsDBNull(RSet.Fields("Supplier").Value) Then
                OpnItmInfo.udtItemSRNoRef(Cnt).Supplier = CLng(RSet.Fields("Supplier").Value)
            End If
            Cnt = Cnt + 1
            RSet.MoveNext()
        Loop
        RSet.Close()
    End Sub

    ''' <summary>
    ''' Fills OpnItmInfo.udtItemBatchRef with the same pattern as the serial-number loader, gated by
    ''' the EnableBatch switch.
    ''' </summary>
    Private Sub GetBatchDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        If GlobalConstant.ConfInventoryVij.EnableBatch = False Then Exit Sub
        Dim RSet As Recordset = New Recordset
        ' Batch rows link to the item through ItemSrno instead of VchItemSN and are read in Srno
        ' order, still filtered by voucher type and bin.
        Dim strSQL As String = "SELECT *  FROM VchBatchDetails " & _
                                " where " & _
                                " FormID = '" & FormID & "' and " & _
                                " ItemSrno = " & GridRowIndex + 1 & " and " & _
                                " vchtype = " & InventryVchtype & " and BinCode = " & BinCode & _
                                " order by Srno "
        Dim Cnt As Integer = 0
        RSet = C_EQ.RunTmpSqlQueryExecute(strSQL, 1)

        Do While Not RSet.EOF
            ' Same growth rule as the serial array: after n rows the upper bound is n, and with no
            ' rows the array is left untouched.
            ReDim Preserve OpnItmInfo.udtItemBatchRef(Cnt + 1)
            OpnItmInfo.udtItemBatchRef(Cnt).Vchcode = ModVchCode
            OpnItmInfo.udtItemBatchRef(Cnt).Vchtype = InventryVchtype
            OpnItmInfo.udtItemBatchRef(Cnt).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItemBatchRef(Cnt).ItemSrno = GridRowIndex + 1
            OpnItmInfo.udtItemBatchRef(Cnt).Dated = RSet.Fields("Dated").Value
            ' Expiry and manufacture dates are assigned directly with no conversion, so the target
            ' fields must accept whatever the columns hold.
            OpnItmInfo.udtItemBatchRef(Cnt).ExpDated = RSet.Fields("ExpDated").Value
            OpnItmInfo.udtItemBatchRef(Cnt).MfgDated = RSet.Fields("MfgDated").Value
            OpnItmInfo.udtItemBatchRef(Cnt).Method = RSet.Fields("Method").Value
            OpnItmInfo.udtItemBatchRef(Cnt).MasterCode1 = RSet.Fields("MasterCode1").Value
            OpnItmInfo.udtItemBatchRef(Cnt).MasterCode2 = RSet.Fields("MasterCode2").Value
            OpnItmInfo.udtItemBatchRef(Cnt).BinCode = RSet.Fields("BINCode").Value
            OpnItmInfo.udtItemBatchRef(Cnt).BatchNo = RSet.Fields("BatchNo").Value
            OpnItmInfo.udtItemBatchRef(Cnt).SupplierName = RSet.Fields("SupplierName").Value
            OpnItmInfo.udtItemBatchRef(Cnt).ManufactureName = RSet.Fields("ManufactureName").Value
            ' Srno is renumbered from 1 in read order, independent of the stored value used for
            ' sorting.
            OpnItmInfo.udtItemBatchRef(Cnt).Srno = Cnt + 1
            ' Quantities and MRP are assigned raw, unlike the serial loader, which converts them
            ' with CDbl.
            OpnItmInfo.udtItemBatchRef(Cnt).MainQty = RSet.Fields("MainQty").Value
            OpnItmInfo.udtItemBatchRef(Cnt).AltQty = RSet.Fields("AltQty").Value
            OpnItmInfo.udtItemBatchRef(Cnt).SubQty = RSet.Fields("SubQty").Value
            OpnItmInfo.udtItemBatchRef(Cnt).MRP = RSet.Fields("MRP").Value
            ' Every price, discount, markup, grid value and v1 to v5 passes through
            ' KPCurrencyFormat with 2 before being stored.
            OpnItmInfo.udtItemBatchRef(Cnt).SalePrice1 = KPCurrencyFormat(RSet.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).SalePrice2 = KPCurrencyFormat(RSet.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).SalePrice3 = KPCurrencyFormat(RSet.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).MainPrice = KPCurrencyFormat(RSet.Fields("MainPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).AltPrice = KPCurrencyFormat(RSet.Fields("AltPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).SubPrice = KPCurrencyFormat(RSet.Fields("SubPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).ListPrice = KPCurrencyFormat(RSet.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).Discount = KPCurrencyFormat(RSet.Fields("Discount").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).Markup = KPCurrencyFormat(RSet.Fields("Markup").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).GrdPrice = KPCurrencyFormat(RSet.Fields("GrdPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).GrdAmount = KPCurrencyFormat(RSet.Fields("GrdAmount").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).V1 = KPCurrencyFormat(RSet.Fields("v1").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).V2 = KPCurrencyFormat(RSet.Fields("v2").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).V3 = KPCurrencyFormat(RSet.Fields("v3").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).V4 = KPCurrencyFormat(RSet.Fields("v4").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).V5 = KPCurrencyFormat(RSet.Fields("v5").Value, 2)
            OpnItmInfo.udtItemBatchRef(Cnt).Narration = RSet.Fields("Narration").Value
            ' AutoNo is the only batch column checked for DBNull. A null leaves AutoNumber as it
            ' was.
            If Not IsDBNull(RSet.Fields("AutoNo").Value) Then
                OpnItmInfo.udtItemBatchRef(Cnt).AutoNumber = RSet.Fields("AutoNo").Value
            End If
            Cnt = Cnt + 1
            RSet.MoveNext()
        Loop
        RSet.Close()
    End Sub

    ''' <summary>
    ''' Fills OpnItmInfo.udtItmLabourRef only when worker labour charges are enabled in the
    ''' process-management settings.
    ''' </summary>
    Private Sub GetLabourDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        If GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorkerLabourCharges = False Then Exit Sub
        Dim RSet As Recordset = New Recordset
        ' Only FormID and ItemSrno filter these rows. Voucher type and bin are not in the query,
        ' so an item gets the same labour rows whichever bin is being loaded.
        Dim strSQL As String = "SELECT *  FROM LabourCharges " & _
                                " where " & _
                                " FormID = '" & FormID & "' and " & _
                                " ItemSrno = " & GridRowIndex + 1 & " " & _
                                " order by Srno "
        Dim Cnt As Integer = 0
        RSet = C_EQ.RunTmpSqlQueryExecute(strSQL, 1)

        Do While Not RSet.EOF
            ' Grows like the other arrays: with zero rows nothing is resized, otherwise one
            ' trailing default slot remains.
            ReDim Preserve OpnItmInfo.udtItmLabourRef(Cnt + 1)
            OpnItmInfo.udtItmLabourRef(Cnt).Vchcode = ModVchCode
            OpnItmInfo.udtItmLabourRef(Cnt).Vchtype = InventryVchtype
            OpnItmInfo.udtItmLabourRef(Cnt).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmLabourRef(Cnt).ItemSrno = GridRowIndex + 1
            ' SrNo is renumbered 1, 2, 3 in the Srno order of the query.
            OpnItmInfo.udtItmLabourRef(Cnt).SrNo = Cnt + 1
            OpnItmInfo.udtItmLabourRef(Cnt).MasterCode = RSet.Fields("MasterCode").Value
            OpnItmInfo.udtItmLabourRef(Cnt).Dated = RSet.Fields("Dated").Value
            ' The table stores labour data in generic columns. v1 and v2 are worker and process,
            ' v3 to v6 are tag quantity, tag unit, price and amount, v7 to v12 are the three
            ' quantities and their units, and v13 and v14 are the worker and process accounts.
            OpnItmInfo.udtItmLabourRef(Cnt).Worker = RSet.Fields("v1").Value
            OpnItmInfo.udtItmLabourRef(Cnt).Process = RSet.Fields("v2").Value
            OpnItmInfo.udtItmLabourRef(Cnt).TagQty = RSet.Fields("v3").Value
            OpnItmInfo.udtItmLabourRef(Cnt).TagUnit = RSet.Fields("v4").Value
            OpnItmInfo.udtItmLabourRef(Cnt).Price = RSet.Fields("v5").Value
            OpnItmInfo.udtItmLabourRef(Cnt).Amount = RSet.Fields("v6").Value
            OpnItmInfo.udtItmLabourRef(Cnt).MainQty = RSet.Fields("v7").Value
            OpnItmInfo.udtItmLabourRef(Cnt).AltQty = RSet.Fields("v8").Value
            OpnItmInfo.udtItmLabourRef(Cnt).SubQty = RSet.Fields("v9").Value
            OpnItmInfo.udtItmLabourRef(Cnt).MainUnit = RSet.Fields("v10").Value
            OpnItmInfo.udtItmLabourRef(Cnt).AltUnit = RSet.Fields("v11").Value
            OpnItmInfo.udtItmLabourRef(Cnt).SubUnit = RSet.Fields("v12").Value
            OpnItmInfo.udtItmLabourRef(Cnt).WorkerAccount = RSet.Fields("v13").Value
            OpnItmInfo.udtItmLabourRef(Cnt).ProcessAccount = RSet.Fields("v14").Value
            ' TrackingID and Remarks are optional. When null, the slot keeps its existing or
            ' default value.
            If Not IsDBNull(RSet.Fields("TrackingID").Value) Then
                OpnItmInfo.udtItmLabourRef(Cnt).TrackID = RSet.Fields("TrackingID").Value
            End If
            If Not IsDBNull(RSet.Fields("Remarks").Value) Then
                OpnItmInfo.udtItmLabourRef(Cnt).Remarks = RSet.Fields("Remarks").Value
            End If
            Cnt = Cnt + 1
            RSet.MoveNext()
        Loop
        ' The recordset is closed once all rows are copied, after the last MoveNext has reached
        ' EOF.
        RSet.Close()
    End Sub

End Class
