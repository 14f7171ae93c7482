' Loads the saved MRP-wise breakdown of one voucher grid item into that item's udtItmMRPWiseRef
' array, but only when the MRP-wise details setting is on. Rows come from VchItemMRPWiseDetails
' and are matched on form ID, item serial, voucher type and bin code. The voucher type sets the
' sign of the copied quantities and amounts: one group of types negates them, another keeps them
' as stored, and any other type copies nothing. Each row becomes one array entry, stamped with the
' current voucher code, number and item code.
Imports GALRAZO.InventryVoucherUDT
Imports System.Data.SqlClient
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

#End Region

    ''' <summary>
    ''' GridRowIndex is the zero-based grid row, stored as ItemSrno one higher. OpnItmInfo is filled
    ''' in place; BinCode is only read here.
    ''' </summary>
    Private Sub GetMRPWiseDetails(ByVal GridRowIndex As Integer _
                            , ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtVchItemMCBin _
                            , ByRef BinCode As Long)

        ' With the setting off the method returns before any query, leaving OpnItmInfo unchanged.
        If GlobalConstant.ConfInventoryVij.MRPWiseDetails = False Then Exit Sub

        Dim ItmMRPWiseDetailsRset As New ADODB.Recordset
        Dim strSqlQuery As String
        Dim Srno As Integer


        ' Quotes in FormID are doubled so the text literal stays intact; for grid row 0 the filter
        ' reads ItemSrno = 1, and Srno ordering keeps array order equal to the saved order.
        strSqlQuery = "SELECT *  FROM VchItemMRPWiseDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        Srno = 0
        ItmMRPWiseDetailsRset = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQuery, 1)

        ' Sales, orders, purchases, transfers, receipts, opening stock and rejected vouchers take
        ' the negated branch; a type in neither list reads no rows, though the recordset is still
        ' closed.
        If InventryVchtype = _
                            VchTypCode.Sales Or _
                            InventryVchtype = VchTypCode.SaleExecutiveVoucher Or _
                            InventryVchtype = VchTypCode.SaleExecutiveReturn Or _
                            InventryVchtype = VchTypCode.SalesOrder Or _
                            InventryVchtype = VchTypCode.Purchase Or _
                             InventryVchtype = VchTypCode.StockTransfer Or _
                            InventryVchtype = VchTypCode.MaterialReceive Or _
                             InventryVchtype = VchTypCode.SaleExecutiveVoucher Or _
                            InventryVchtype = VchTypCode.SaleExecutiveReturn Or _
                            InventryVchtype = VchTypCode.SalesOrder Or _
                            InventryVchtype = VchTypCode.Purchase Or _
                            InventryVchtype = VchTypCode.OpeningStock Or _
                             InventryVchtype = VchTypCode.VoucherRejected Then

            Do While ItmMRPWiseDetailsRset.EOF = False
                ' Each pass sets the upper bound to Srno + 1 while filling index Srno, so after
                ' three rows slots 0 to 2 hold data and slot 3 keeps default values. Filling
                ' restarts at index 0, overwriting earlier entries.
                ReDim Preserve OpnItmInfo.udtItmMRPWiseRef(Srno + 1)
                OpnItmInfo.udtItmMRPWiseRef(Srno).Vchcode = ModVchCode
                OpnItmInfo.udtItmMRPWiseRef(Srno).Vchtype = InventryVchtype
                ' The voucher number comes from the form's text box, not from the fetched row.
                OpnItmInfo.udtItmMRPWiseRef(Srno).VchNo = txtVchNo.TextBox1.Text
                OpnItmInfo.udtItmMRPWiseRef(Srno).ItemSrno = GridRowIndex + 1
                OpnItmInfo.udtItmMRPWiseRef(Srno).Dated = ItmMRPWiseDetailsRset.Fields("Dated").Value
                ' Item code comes from the caller's item record, while bin and MasterCode1 come
                ' from each row.
                OpnItmInfo.udtItmMRPWiseRef(Srno).ItemCode = OpnItmInfo.MasterCode
                OpnItmInfo.udtItmMRPWiseRef(Srno).BinCode = ItmMRPWiseDetailsRset.Fields("BINCode").Value
                OpnItmInfo.udtItmMRPWiseRef(Srno).MasterCode1 = ItmMRPWiseDetailsRset.Fields("MasterCode1").Value
                ' Srno is one-based: the first row read gets 1.
                OpnItmInfo.udtItmMRPWiseRef(Srno).Srno = Srno + 1

                'Negative Quantity with Datawindow
                OpnItmInfo.udtItmMRPWiseRef(Srno).MainQty = ItmMRPWiseDetailsRset.Fields("MainQty").Value * (-1)
                ' A stored MainQty of 5 is loaded as -5; AltQty and SubQty flip the same way.
                OpnItmInfo.udtItmMRPWiseRef(Srno).AltQty = ItmMRPWiseDetailsRset.Fields("AltQty").Value * (-1)
                OpnItmInfo.udtItmMRPWiseRef(Srno).SubQty = ItmMRPWiseDetailsRset.Fields("SubQty").Value * (-1)

                OpnItmInfo.udtItmMRPWiseRef(Srno).MRP = ItmMRPWiseDetailsRset.Fields("MRP").Value
                ' MRP and the three sale prices keep their stored sign in both branches; only
                ' quantities and amounts are negated.
                OpnItmInfo.udtItmMRPWiseRef(Srno).SalePrice1 = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("SalePrice1").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(Srno).SalePrice2 = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("SalePrice2").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(Srno).SalePrice3 = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("SalePrice3").Value, 2)
                ' Columns v1, v2 and v3 feed Amount, AmountDis and AmountFinal; each passes
                ' through KPCurrencyFormat with 2 and is then multiplied by -1.
                OpnItmInfo.udtItmMRPWiseRef(Srno).Amount = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("v1").Value, 2) * (-1)
                OpnItmInfo.udtItmMRPWiseRef(Srno).AmountDis = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("v2").Value, 2) * (-1)
                OpnItmInfo.udtItmMRPWiseRef(Srno).AmountFinal = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("v3").Value, 2) * (-1)


                Srno = Srno + 1

                ItmMRPWiseDetailsRset.MoveNext()
            Loop

        ElseIf InventryVchtype = VchTypCode.CreditNote Or _
                            InventryVchtype = VchTypCode.ByPass Or _
                            InventryVchtype = VchTypCode.DebitNote Or _
                            InventryVchtype = VchTypCode.PurchaseExecutiveVoucher Or _
                            InventryVchtype = VchTypCode.PurchaseExecutiveReturn Or _
                            InventryVchtype = VchTypCode.ConsumptionVoucher Or _
                             InventryVchtype = VchTypCode.PhysicalStock Or _
                            InventryVchtype = VchTypCode.ProductionVoucher Then
            ' Credit and debit notes, bypass, purchase executive, consumption, physical stock and
            ' production vouchers copy the same fields unchanged in sign.
            Do While ItmMRPWiseDetailsRset.EOF = False
                ReDim Preserve OpnItmInfo.udtItmMRPWiseRef(Srno + 1)
                OpnItmInfo.udtItmMRPWiseRef(Srno).Vchcode = ModVchCode
                OpnItmInfo.udtItmMRPWiseRef(Srno).Vchtype = InventryVchtype
                OpnItmInfo.udtItmMRPWiseRef(Srno).VchNo = txtVchNo.TextBox1.Text
                OpnItmInfo.udtItmMRPWiseRef(Srno).ItemSrno = GridRowIndex + 1
                OpnItmInfo.udtItmMRPWiseRef(Srno).Dated = ItmMRPWiseDetailsRset.Fields("Dated").Value
                OpnItmInfo.udtItmMRPWiseRef(Srno).ItemCode = OpnItmInfo.MasterCode
                OpnItmInfo.udtItmMRPWiseRef(Srno).BinCode = ItmMRPWiseDetailsRset.Fields("BINCode").Value
                OpnItmInfo.udtItmMRPWiseRef(Srno).MasterCode1 = ItmMRPWiseDetailsRset.Fields("MasterCode1").Value
                OpnItmInfo.udtItmMRPWiseRef(Srno).Srno = Srno + 1

                'Positive Quantity with Datawindow
                OpnItmInfo.udtItmMRPWiseRef(Srno).MainQty = ItmMRPWiseDetailsRset.Fields("MainQty").Value
                ' Here a stored MainQty of 5 stays 5, as do AltQty and SubQty.
                OpnItmInfo.udtItmMRPWiseRef(Srno).AltQty = ItmMRPWiseDetailsRset.Fields("AltQty").Value
                OpnItmInfo.udtItmMRPWiseRef(Srno).SubQty = ItmMRPWiseDetailsRset.Fields("SubQty").Value

                OpnItmInfo.udtItmMRPWiseRef(Srno).MRP = ItmMRPWiseDetailsRset.Fields("MRP").Value
                OpnItmInfo.udtItmMRPWiseRef(Srno).SalePrice1 = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("SalePrice1").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(Srno).SalePrice2 = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("SalePrice2").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(Srno).SalePrice3 = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("SalePrice3").Value, 2)
                ' Amounts are formatted the same way as in the first branch but not negated.
                OpnItmInfo.udtItmMRPWiseRef(Srno).Amount = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("v1").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(Srno).AmountDis = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("v2").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(Srno).AmountFinal = GlobalConstant.KPCurrencyFormat(ItmMRPWiseDetailsRset.Fields("v3").Value, 2)

                Srno = Srno + 1

                ItmMRPWiseDetailsRset.MoveNext()
            Loop
        End If

        ' The recordset is closed whichever branch ran.
        ItmMRPWiseDetailsRset.Close()

    End Sub

End Class
