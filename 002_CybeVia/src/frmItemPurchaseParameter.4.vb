' Reads stored per-item parameter details from the VchItemParameterDetails table into the rows of
' KpGridW1, then calls RecalculateGrid so values derived from the loaded cells are recomputed. Two
' loaders share the same row-filling body and differ only in how they select the rows.
' LoadGridModify2 filters by form, the item serial passed in and voucher type. LoadGridModify
' filters by form-level item serial, item code and voucher code, and for most voucher types also
' by bin. Both write to grid rows 0, 1, 2 and on in Srno order, so the grid must already hold at
' least as many rows as the query returns. The Activated handler uses the firstActive flag so that
' LoadBCNImage runs on the first activation only.
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Selects detail rows by FormID, the item serial given in GridRowIndex and the form's Vchtype.
    ''' Unlike LoadGridModify, it applies no item code, voucher code or bin filter.
    ''' </summary>
    Private Sub LoadGridModify2(ByVal GridRowIndex As Integer)

        Dim k As Integer
        Dim RecTmpVchItem As New ADODB.Recordset
        Dim StrSqlVchItem As String

        ' Single quotes in FormID are doubled so it stays inside its SQL string literal, while the
        ' numeric values are concatenated as they are. Ordering by Srno makes grid row k receive
        ' the k-th stored detail.
        StrSqlVchItem = "SELECT *  FROM VchItemParameterDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and   ItemSrno = " & GridRowIndex & " and vchtype = " & Vchtype & "  order by Srno "

        k = 0

        ' The recordset is read forward with MoveNext until EOF. When no row matches, the loop
        ' body never runs and only the recalculation at the end takes effect.
        RecTmpVchItem = C_EQ.RunTmpSqlQueryExecute(StrSqlVchItem, 1)
        Do While RecTmpVchItem.EOF = False



            ' The stored BCN is written to both the manual BCN column and, further down, the
            ' GrdTag_BCN column. BatchNo likewise fills both batch columns, so either column reads
            ' the same value after loading.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_BCN_Manual).Value = RecTmpVchItem.Fields("BCN").Value
            ' Dates are shown as day-month-year with two-digit day and month and a four-digit
            ' year, separated by hyphens.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ManufDate).Value = Format(RecTmpVchItem.Fields("MfgDated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ExpDate).Value = Format(RecTmpVchItem.Fields("ExpDated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Batch_Manual).Value = RecTmpVchItem.Fields("BatchNo").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Batch).Value = RecTmpVchItem.Fields("BatchNo").Value


            ' Parameter columns hold codes, which are turned into display names through
            ' C_MS.MasterParameterCode2Name before they reach the grid.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RecTmpVchItem.Fields("Para1").Value)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RecTmpVchItem.Fields("Para2").Value)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RecTmpVchItem.Fields("Para3").Value)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RecTmpVchItem.Fields("Para4").Value)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RecTmpVchItem.Fields("Para5").Value)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Date).Value = Format(RecTmpVchItem.Fields("Dated").Value, "dd-MM-yyyy")

            ' Money columns are formatted to a fixed two decimals. Quantities take their decimal
            ' count from the configuration, with a separate setting for the main, alternate and
            ' sub units.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RecTmpVchItem.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RecTmpVchItem.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RecTmpVchItem.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RecTmpVchItem.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value = KPQuantityFormat(RecTmpVchItem.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AltQty).Value = KPQuantityFormat(RecTmpVchItem.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SubQty).Value = KPQuantityFormat(RecTmpVchItem.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("SubPrice").Value, 2)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("ListPrice").Value, 2)
            ' Discount and markup are formatted through the quantity formatter with
            ' ItemDiscountPriceDecimal, not with the two-decimal currency format.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount).Value = KPQuantityFormat(RecTmpVchItem.Fields("Discount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup).Value = KPQuantityFormat(RecTmpVchItem.Fields("Markup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_Amount).Value = KPCurrencyFormat(RecTmpVchItem.Fields("Amount").Value, 2)
            ' GrdPrice is first set from column v4 and then replaced according to
            ' ListPriceAppliedOn: 0 takes MainPrice, 1 takes AltPrice and 2 takes SubPrice. With
            ' ListPriceAppliedOn = 1, the cell ends up showing AltPrice. Any other value leaves
            ' the v4 price in place.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("v4").Value, 2)
            If ListPriceAppliedOn = 0 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("MainPrice").Value, 2)
            If ListPriceAppliedOn = 1 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("AltPrice").Value, 2)
            If ListPriceAppliedOn = 2 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("SubPrice").Value, 2)
            ' GrdAmount is taken directly from column V3 with no unit-based choice.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(RecTmpVchItem.Fields("V3").Value, 2)

            ' The supplier is stored as a master code and shown as its name through
            ' C_MS.MasterCode2Name.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(RecTmpVchItem.Fields("Supplier").Value)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_Narration).Value = RecTmpVchItem.Fields("Narration").Value


            ' These identifiers (BCN, auto BCN number, lot, tracking and HSN) are copied
            ' unformatted.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_BCN).Value = RecTmpVchItem.Fields("BCN").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_BCNBatch_AutoNo).Value = RecTmpVchItem.Fields("AutoBCN").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_LotNumber).Value = RecTmpVchItem.Fields("LotNo").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TrackingNo).Value = RecTmpVchItem.Fields("TrackingID").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_HSNNo).Value = RecTmpVchItem.Fields("HSNNo").Value

            ' k advances once per record and indexes Grid.Rows directly, so a recordset with more
            ' rows than the grid fails on the first missing row.
            k = k + 1

            RecTmpVchItem.MoveNext()

        Loop


        ' The recordset is closed and released before recalculation, so nothing in RecalculateGrid
        ' depends on it.
        RecTmpVchItem.Close()
        RecTmpVchItem = Nothing

        ' Recalculation runs once, after every row is filled, so totals reflect the complete
        ' loaded set.
        Call RecalculateGrid()


        Exit Sub

    End Sub

    ''' <summary>
    ''' Selects detail rows for a saved voucher. It uses the form-level ItemGridSrno, ItemCode and
    ''' tmpVchCode, and the GridRowIndex argument does not enter the query.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)

        Dim k As Integer
        Dim dblMainPrice As Double
        Dim dblAltQty As Double
        Dim dblAltPrice As Double
        Dim RecTmpVchItem As New ADODB.Recordset
        Dim StrSqlVchItem As String

        ' For voucher types 8 and 42 the bin is not part of the filter. Every other type adds
        ' bincode = BinCode, so only details stored for that bin are loaded.
        If Vchtype = 8 Or Vchtype = 42 Then

            StrSqlVchItem = "SELECT *  FROM VchItemParameterDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and   ItemSrno = " & ItemGridSrno & "  and ItemCode = " & ItemCode & " and  vchcode = " & tmpVchCode & "  order by Srno "

        Else

            StrSqlVchItem = "SELECT *  FROM VchItemParameterDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and   ItemSrno = " & ItemGridSrno & "  and ItemCode = " & ItemCode & " and  vchcode = " & tmpVchCode & " and  bincode = " & BinCode & " order by Srno "

        End If

        k = 0

        ' The query runs through RunTmpSqlQueryReturn, whereas LoadGridModify2 uses
        ' RunTmpSqlQueryExecute. The rows are read the same way in both.
        RecTmpVchItem = C_EQ.RunTmpSqlQueryReturn(StrSqlVchItem, 1)

        dblAltQty = 0
        dblMainPrice = 0
        dblAltPrice = 0

        Do While RecTmpVchItem.EOF = False



            KpGridW1.Grid.Rows(k).Cells(GrdTag_BCN_Manual).Value = RecTmpVchItem.Fields("BCN").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ManufDate).Value = Format(RecTmpVchItem.Fields("MfgDated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ExpDate).Value = Format(RecTmpVchItem.Fields("ExpDated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Batch_Manual).Value = RecTmpVchItem.Fields("BatchNo").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Batch).Value = RecTmpVchItem.Fields("BatchNo").Value

            ' Each parameter code is looked up only when the field is not DBNull. A null parameter
            ' leaves the cell with whatever value it already held.
            If IsDBNull(RecTmpVchItem.Fields("Para1").Value) = False Then KpGridW1.Grid.Rows(k).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RecTmpVchItem.Fields("Para1").Value)
            If IsDBNull(RecTmpVchItem.Fields("Para2").Value) = False Then KpGridW1.Grid.Rows(k).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RecTmpVchItem.Fields("Para2").Value)
            If IsDBNull(RecTmpVchItem.Fields("Para3").Value) = False Then KpGridW1.Grid.Rows(k).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RecTmpVchItem.Fields("Para3").Value)
            If IsDBNull(RecTmpVchItem.Fields("Para4").Value) = False Then KpGridW1.Grid.Rows(k).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RecTmpVchItem.Fields("Para4").Value)
            If IsDBNull(RecTmpVchItem.Fields("Para5").Value) = False Then KpGridW1.Grid.Rows(k).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RecTmpVchItem.Fields("Para5").Value)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Date).Value = Format(RecTmpVchItem.Fields("Dated").Value, "dd-MM-yyyy")

            KpGridW1.Grid.Rows(k).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RecTmpVchItem.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RecTmpVchItem.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RecTmpVchItem.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RecTmpVchItem.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value = KPQuantityFormat(RecTmpVchItem.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AltQty).Value = KPQuantityFormat(RecTmpVchItem.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SubQty).Value = KPQuantityFormat(RecTmpVchItem.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("SubPrice").Value, 2)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("ListPrice").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount).Value = KPQuantityFormat(RecTmpVchItem.Fields("Discount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup).Value = KPQuantityFormat(RecTmpVchItem.Fields("Markup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_Amount).Value = KPCurrencyFormat(RecTmpVchItem.Fields("Amount").Value, 2)
            ' The same price override as in LoadGridModify2 applies: v4 is the default, and
            ' ListPriceAppliedOn values 0, 1 and 2 pick the main, alternate or sub price.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("v4").Value, 2)
            If ListPriceAppliedOn = 0 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("MainPrice").Value, 2)
            If ListPriceAppliedOn = 1 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("AltPrice").Value, 2)
            If ListPriceAppliedOn = 2 Then KpGridW1.Grid.Rows(k).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(RecTmpVchItem.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(RecTmpVchItem.Fields("v3").Value, 2)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(RecTmpVchItem.Fields("Supplier").Value)


            KpGridW1.Grid.Rows(k).Cells(GrdTag_Narration).Value = RecTmpVchItem.Fields("Narration").Value


            KpGridW1.Grid.Rows(k).Cells(GrdTag_BCN).Value = RecTmpVchItem.Fields("BCN").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_BCNBatch_AutoNo).Value = RecTmpVchItem.Fields("AutoBCN").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_LotNumber).Value = RecTmpVchItem.Fields("LotNo").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TrackingNo).Value = RecTmpVchItem.Fields("TrackingID").Value
            KpGridW1.Grid.Rows(k).Cells(GrdTag_HSNNo).Value = RecTmpVchItem.Fields("HSNNo").Value


            ' Rows are filled strictly in sequence from row 0, so the grid must be sized for the
            ' returned count before this runs.
            k = k + 1

            RecTmpVchItem.MoveNext()

        Loop


        RecTmpVchItem.Close()
        RecTmpVchItem = Nothing

        ' Derived grid values are recomputed from the freshly loaded cells after the recordset is
        ' released.
        Call RecalculateGrid()


        Exit Sub

    End Sub


    ''' <summary>
    ''' Activated fires each time the form regains focus, so the flag limits image loading to the
    ''' first activation.
    ''' </summary>
    Private Sub frmItemPurchaseParameter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        If firstActive = True Then

            Exit Sub

        End If

        ' The flag is set before LoadBCNImage is called, so an activation raised while the image
        ' loads exits early instead of loading again.
        firstActive = True

        Call LoadBCNImage()


        Exit Sub

    End Sub

End Class
