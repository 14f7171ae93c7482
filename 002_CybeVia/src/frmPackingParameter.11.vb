' Fills one row of KpGridW1 with sale price, MRP, discount and markup read from the
' PartyPriceStracture table, trying four lookups in a fixed order until one returns a row. Each
' lookup keeps only rows for the item and the form's Vchtype that are dated on or before the
' voucher date. It then narrows either by the party itself (Type = 5) or by the party's group
' (Type = 6), matching either all five parameter values or only the one belonging to the edited
' column. Parameter text passes through SqlEscapePriceParameter before it is placed in a query.
' GridCellEditCalculate then runs on the list-price column whether or not a price was found.
Imports System.Data.OleDb
Partial Public Class frmPackingParameter
    Inherits System.Windows.Forms.Form

    '-----------------------------Inventory Specific
    '-----------------------------

    Private Shared Function SqlEscapePriceParameter(ByVal value As String) As String
        ' Doubles each single quote so the value can sit inside a quoted SQL literal: O'Neil
        ' becomes O''Neil. No other character is altered.
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Stops at the first of four lookups that returns a row: party with all five parameters, party
    ''' with only the edited column's parameter, party group with all five, party group with only
    ''' that parameter. ParaColIndex picks which single parameter the second and fourth lookups
    ''' compare, and when it equals none of the GrdTag_Param tags those two lookups run no query. If
    ''' every lookup misses, no cell of the row is written and it keeps its earlier values. rowIndex
    ''' must be a valid row of KpGridW1.Grid.
    ''' </summary>
    Private Sub ConfigSettingParameterPriceList(ByRef rowIndex As Integer, ByRef Par1 As String, ByRef Par2 As String, ByRef Par3 As String, ByRef Par4 As String, ByRef Par5 As String, ByRef LastParty As Long, ByRef Master_Code As Long, ByRef VchDated As Date, Optional ByRef ParaColIndex As Integer = 0)
        ' Starts False, so the first lookup always runs, and each later block runs only while no
        ' earlier one has found a row.
        Dim FlagPriceFinded As Boolean
        Dim RsPrice As New ADODB.Recordset, GroupPriceSql As String = ""
        Dim PriceSql As String = "", PartyPriceSql As String = ""
        'First Check for all Parameter Price List are Matching Start
        RsPrice = New ADODB.Recordset : RsPrice.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        '
        If FlagPriceFinded = False Then
            PriceSql = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter1 = '" & Par1 & "'  and Parameter2 = '" & Par2 & "'  and Parameter3 = '" & Par3 & "'  and Parameter4 = '" & Par4 & "'  and Parameter5 = '" & Par5 & "' "
            ' Dates go through C_MS.getLongDate and codes are concatenated as bare numbers, while
            ' each parameter value is escaped so an apostrophe in it still yields a valid literal.
            PartyPriceSql = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter1 = '" & SqlEscapePriceParameter(Par1) & "'  and Parameter2 = '" & SqlEscapePriceParameter(Par2) & "'  and Parameter3 = '" & SqlEscapePriceParameter(Par3) & "'  and Parameter4 = '" & SqlEscapePriceParameter(Par4) & "'  and Parameter5 = '" & SqlEscapePriceParameter(Par5) & "' "
            ' Only the first returned row is read, so rows dated on or before the voucher date
            ' are ordered latest first.
            RsPrice = C_EQ.RunSqlQueryReturn(PartyPriceSql & " order by Dated desc", 0)
            If RsPrice.RecordCount > 0 Then
                FlagPriceFinded = True
                ' SalePrice fills all three sale-price cells and the list-price cell alike, while
                ' MRP, CompDiscount and CompMarkup fill their own cells. The last two are
                ' formatted using the ItemDiscountPriceDecimal setting.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RsPrice.Fields("MRP").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(RsPrice.Fields("CompDiscount").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(RsPrice.Fields("CompMarkup").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            ' The result is closed and released here because the next block builds its own
            ' recordset.
            RsPrice.Close() : RsPrice = Nothing
        End If
        '
        If FlagPriceFinded = False Then
            ' This fresh, never-opened recordset is what remains when ParaColIndex matches none of
            ' the five parameter tags. In that case the State checks below skip both reading it
            ' and closing it.
            RsPrice = New ADODB.Recordset : RsPrice.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            PriceSql = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter1 = '" & Par1 & "'  and Parameter2 = '" & Par2 & "'  and Parameter3 = '" & Par3 & "'  and Parameter4 = '" & Par4 & "'  and Parameter5 = '" & Par5 & "' "
            ' Looser match on the party: only the edited column's parameter must agree. With
            ' ParaColIndex = GrdTag_Param2 and Par2 = "Red", any Type 5 row for this party and
            ' item with Parameter2 = 'Red' qualifies, whatever its other four parameters hold.
            ' These queries carry no order by, so which qualifying row is read first is left to
            ' the database.
            If ParaColIndex = GrdTag_Param1 Then
                RsPrice = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter1 = '" & SqlEscapePriceParameter(Par1) & "'  ", 0)
            End If
            '
            If ParaColIndex = GrdTag_Param2 Then
                RsPrice = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter2 = '" & SqlEscapePriceParameter(Par2) & "'  ", 0)
            End If
            If ParaColIndex = GrdTag_Param3 Then
                RsPrice = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter3 = '" & SqlEscapePriceParameter(Par3) & "'  ", 0)
            End If
            If ParaColIndex = GrdTag_Param4 Then
                RsPrice = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter4 = '" & SqlEscapePriceParameter(Par4) & "'  ", 0)
            End If
            If ParaColIndex = GrdTag_Param5 Then
                RsPrice = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter5 = '" & SqlEscapePriceParameter(Par5) & "' ", 0)
            End If
            ' Both tests are needed, because reading RecordCount from a recordset that was never
            ' opened raises an ADO error. AndAlso stops before that read.
            If RsPrice.State <> ADODB.ObjectStateEnum.adStateClosed AndAlso RsPrice.RecordCount > 0 Then
                FlagPriceFinded = True
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RsPrice.Fields("MRP").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(RsPrice.Fields("CompDiscount").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(RsPrice.Fields("CompMarkup").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            ' Closing an ADO recordset that is already closed also raises an error, hence the same
            ' State test before Close.
            If RsPrice.State <> ADODB.ObjectStateEnum.adStateClosed Then RsPrice.Close()
            RsPrice = Nothing
        End If
        '
        If FlagPriceFinded = False Then
            ' Falls back from the party to its group: MasterCode2ParGrpCode maps LastParty to a
            ' group code, and Type = 6 rows are matched on PartyGrp instead of PartyCode.
            RsPrice = New ADODB.Recordset : RsPrice.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            PriceSql = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter1 = '" & Par1 & "'  and Parameter2 = '" & Par2 & "'  and Parameter3 = '" & Par3 & "'  and Parameter4 = '" & Par4 & "'  and Parameter5 = '" & Par5 & "' "
            GroupPriceSql = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter1 = '" & SqlEscapePriceParameter(Par1) & "'  and Parameter2 = '" & SqlEscapePriceParameter(Par2) & "'  and Parameter3 = '" & SqlEscapePriceParameter(Par3) & "'  and Parameter4 = '" & SqlEscapePriceParameter(Par4) & "'  and Parameter5 = '" & SqlEscapePriceParameter(Par5) & "' "
            ' Unlike the first lookup, this query has no order by Dated desc. When several group
            ' rows are dated on or before the voucher date, the row read is whichever the database
            ' returns first.
            RsPrice = C_EQ.RunSqlQueryReturn(GroupPriceSql, 0)
            If RsPrice.RecordCount > 0 Then
                FlagPriceFinded = True
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RsPrice.Fields("MRP").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(RsPrice.Fields("CompDiscount").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(RsPrice.Fields("CompMarkup").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            RsPrice.Close() : RsPrice = Nothing
        End If
        '
        If FlagPriceFinded = False Then
            RsPrice = New ADODB.Recordset : RsPrice.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            PriceSql = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 6 and Parameter1 = '" & Par1 & "'  and Parameter2 = '" & Par2 & "'  and Parameter3 = '" & Par3 & "'  and Parameter4 = '" & Par4 & "'  and Parameter5 = '" & Par5 & "' "
            ' Last resort: group rows that match only the edited column's parameter. These are
            ' built like the single-parameter party lookup, so the same never-opened recordset
            ' case and State guards apply.
            If ParaColIndex = GrdTag_Param1 Then
                RsPrice = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter1 = '" & SqlEscapePriceParameter(Par1) & "'  ", 0)
            End If
            '
            If ParaColIndex = GrdTag_Param2 Then
                RsPrice = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter2 = '" & SqlEscapePriceParameter(Par2) & "'  ", 0)
            End If
            If ParaColIndex = GrdTag_Param3 Then
                RsPrice = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter3 = '" & SqlEscapePriceParameter(Par3) & "'  ", 0)
            End If
            If ParaColIndex = GrdTag_Param4 Then
                RsPrice = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter4 = '" & SqlEscapePriceParameter(Par4) & "'  ", 0)
            End If
            If ParaColIndex = GrdTag_Param5 Then
                RsPrice = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter5 = '" & SqlEscapePriceParameter(Par5) & "' ", 0)
            End If
            If RsPrice.State <> ADODB.ObjectStateEnum.adStateClosed AndAlso RsPrice.RecordCount > 0 Then
                FlagPriceFinded = True
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(RsPrice.Fields("SalePrice").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RsPrice.Fields("MRP").Value)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(RsPrice.Fields("CompDiscount").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(RsPrice.Fields("CompMarkup").Value, ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            ' Every path ends here, after which control falls through to GridCellEditCalculate on
            ' the list-price column. That call runs even when all four lookups missed and the row
            ' kept its earlier prices.
            If RsPrice.State <> ADODB.ObjectStateEnum.adStateClosed Then RsPrice.Close()
            RsPrice = Nothing
        End If
        '
        'First Check for all Parameter Price List are Matching End
        '---------------------------------
        GridCellEditCalculate(GrdTag_ListPrice)
    End Sub
End Class
