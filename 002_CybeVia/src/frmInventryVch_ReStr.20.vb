' Loads the stored bundle parameter rows for one voucher item and bin into that item's bundle
' array, so the form can show or reuse them. The single method builds a query on
' VchBundleParameterDetails from the form's FormID and voucher type, plus the row index and bin
' code it is given. It reads the result set in Srno order and copies each row into the next array
' slot. Voucher code, type and number come from the form's own state rather than from the rows.
Imports BarcodeLib
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' OpnItmInfo is filled in place through ByRef, and GridRowIndex is matched against the stored
    ''' ItemSrno. BinCode is ByRef, but this method only reads it.
    ''' </summary>
    Private Sub GetBundleParameterDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtItmBundle,
                                  ByRef BinCode As Long)
        ' Any error is swallowed. The caller keeps the rows filled before it, and the
        ' recordset is still closed.
        Try
            ' When bundles are disabled, the item's array is left exactly as the caller passed it.
            If ConfInventoryVij.EnableBundle = False Then Exit Sub

            Dim rsLocalx As ADODB.Recordset = New ADODB.Recordset()
            ' Single quotes in FormID are doubled so they cannot end the SQL literal. The numeric
            ' filters are joined in as they stand. Ordering by Srno makes the slot order follow
            ' the stored sequence.
            Dim strsql As String = "SELECT *  FROM VchBundleParameterDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and   ItemSrno = " & GridRowIndex & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "

            ' K starts at zero. Rows land from slot 0 upward.
            Dim K As Integer = 0
            rsLocalx = C_EQ.RunTmpSqlQueryExecute(strsql, 1)
            ' If a field read fails partway through, the Finally still closes the recordset before
            ' the exception reaches the outer Catch.
            Try
            While rsLocalx.EOF = False
                ' Grows the array to upper bound K + 1 and keeps earlier entries, so index K
                ' exists before it is written. The first row raises the bound to 1 and fills
                ' slot 0.
                ReDim Preserve OpnItmInfo.udtBundleParameterRef(K + 2 - 1)
                ' The next three values are taken from the form, not the row, so every loaded
                ' bundle carries the current voucher's code, type and number.
                OpnItmInfo.udtBundleParameterRef(K).Vchcode = ModVchCode
                OpnItmInfo.udtBundleParameterRef(K).Vchtype = InventryVchtype
                OpnItmInfo.udtBundleParameterRef(K).VchNo = txtVchNo.TextBox1.Text
                OpnItmInfo.udtBundleParameterRef(K).ItemSrno = rsLocalx.Fields("ItemSrno").Value
                OpnItmInfo.udtBundleParameterRef(K).Dated = rsLocalx.Fields("Dated").Value
                OpnItmInfo.udtBundleParameterRef(K).ItemCode = rsLocalx.Fields("itemcode").Value
                OpnItmInfo.udtBundleParameterRef(K).MasterCode1 = rsLocalx.Fields("MasterCode1").Value
                OpnItmInfo.udtBundleParameterRef(K).MasterCode2 = rsLocalx.Fields("MasterCode2").Value
                OpnItmInfo.udtBundleParameterRef(K).BinCode = rsLocalx.Fields("BINCode").Value
                OpnItmInfo.udtBundleParameterRef(K).AutoBCN = rsLocalx.Fields("AutoBCN").Value
                ' Srno follows the slot, not the stored value, so an item's bundles are numbered
                ' 1, 2, 3.
                OpnItmInfo.udtBundleParameterRef(K).Srno = K + 1
                OpnItmInfo.udtBundleParameterRef(K).MainQty = rsLocalx.Fields("MainQty").Value
                OpnItmInfo.udtBundleParameterRef(K).AltQty = rsLocalx.Fields("AltQty").Value
                OpnItmInfo.udtBundleParameterRef(K).SubQty = rsLocalx.Fields("SubQty").Value
                OpnItmInfo.udtBundleParameterRef(K).MRP = rsLocalx.Fields("MRP").Value
                ' Prices, discount and markup pass through KPCurrencyFormat with 2 as its second
                ' argument, while quantities and MRP are copied as stored.
                OpnItmInfo.udtBundleParameterRef(K).SalePrice1 = KPCurrencyFormat(rsLocalx.Fields("SalePrice1").Value, 2)
                OpnItmInfo.udtBundleParameterRef(K).SalePrice2 = KPCurrencyFormat(rsLocalx.Fields("SalePrice2").Value, 2)
                OpnItmInfo.udtBundleParameterRef(K).SalePrice3 = KPCurrencyFormat(rsLocalx.Fields("SalePrice3").Value, 2)
                OpnItmInfo.udtBundleParameterRef(K).ListPrice = KPCurrencyFormat(rsLocalx.Fields("ListPrice").Value, 2)
                OpnItmInfo.udtBundleParameterRef(K).Discount = KPCurrencyFormat(rsLocalx.Fields("Discount").Value, 2)
                OpnItmInfo.udtBundleParameterRef(K).Markup = KPCurrencyFormat(rsLocalx.Fields("Markup").Value, 2)
                OpnItmInfo.udtBundleParameterRef(K).Para1 = rsLocalx.Fields("Para1").Value
                OpnItmInfo.udtBundleParameterRef(K).Para2 = rsLocalx.Fields("Para2").Value
                OpnItmInfo.udtBundleParameterRef(K).Para3 = rsLocalx.Fields("Para3").Value
                OpnItmInfo.udtBundleParameterRef(K).Para4 = rsLocalx.Fields("Para4").Value
                OpnItmInfo.udtBundleParameterRef(K).Para5 = rsLocalx.Fields("Para5").Value
                OpnItmInfo.udtBundleParameterRef(K).LotNo = rsLocalx.Fields("LotNo").Value
                OpnItmInfo.udtBundleParameterRef(K).LotGridSrno = rsLocalx.Fields("LotGridSrno").Value
                OpnItmInfo.udtBundleParameterRef(K).ManuFacDate = rsLocalx.Fields("MfgDated").Value
                OpnItmInfo.udtBundleParameterRef(K).ExpiryDate = rsLocalx.Fields("ExpDated").Value
                OpnItmInfo.udtBundleParameterRef(K).BatchNo = rsLocalx.Fields("BatchNo").Value
                OpnItmInfo.udtBundleParameterRef(K).V1 = rsLocalx.Fields("v1").Value
                OpnItmInfo.udtBundleParameterRef(K).V2 = rsLocalx.Fields("v2").Value
                OpnItmInfo.udtBundleParameterRef(K).V3 = rsLocalx.Fields("v3").Value
                OpnItmInfo.udtBundleParameterRef(K).V4 = rsLocalx.Fields("v4").Value
                OpnItmInfo.udtBundleParameterRef(K).V5 = rsLocalx.Fields("v5").Value
                ' An empty BCN is not written, so the slot keeps whatever BCN it already held.
                If Len(rsLocalx.Fields("BCN").Value) > 0 Then OpnItmInfo.udtBundleParameterRef(K).BCN = rsLocalx.Fields("BCN").Value


                ' K counts the rows copied. With 3 rows, the last ReDim sets the upper bound to 3,
                ' slots 0 to 2 are filled and slot 3 keeps default values.
                K = K + 1
                rsLocalx.MoveNext()
            End While
            Finally
            ' This runs whether the loop stops at EOF or on an error.
            rsLocalx.Close()
            End Try

        Catch ex As Exception
        End Try

    End Sub

End Class
