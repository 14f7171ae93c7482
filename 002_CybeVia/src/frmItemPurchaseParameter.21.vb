' Fills the price cells of one grid row from the PartyPriceStracture table, using the item, party,
' voucher date and five parameter values passed in. Up to four lookups run in a fixed order, and
' the first one that returns rows wins. The first uses party-specific Type 5 rows matched on all
' five parameters. The second uses party-specific Type 5 rows matched on the parameter column
' named by ParaColIndex, or on all five when it names none. The third uses party-group Type 6 rows
' on all five parameters, and the fourth uses Type 6 rows on the named parameter. Each lookup
' reads only the latest row dated on or before the voucher date, and the grid calculation for the
' list price column runs at the end.
#Region " Imports "

Imports ADODB
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Math

#End Region    '  End of Imports

Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The arguments are ByRef, so the Nothing-to-empty normalisation below changes the caller's
    ''' own variables. ParaColIndex defaults to 0 and narrows the second and fourth lookups only
    ''' when it equals one of GrdTag_Param1 to GrdTag_Param5. Vchtype is read from form state rather
    ''' than passed in, so it must hold the current voucher type before this is called.
    ''' </summary>
    Private Sub ConfigSettingParameterPriceList(ByRef rowIndex As Int32, ByRef Par1 As String, ByRef Par2 As String, ByRef Par3 As String, ByRef Par4 As String, ByRef Par5 As String, ByRef LastParty As Long, ByRef Master_Code As Long, ByRef VchDated As Date, Optional ByRef ParaColIndex As Int32 = 0)
        ' Any runtime error jumps to err_Renamed, whether it comes from a query, a missing field
        ' or a grid cell. Cells already written before the failure keep their new values.
        On Error GoTo err_Renamed

        ' This local flag is False on entry to every call, so the first lookup always runs. Each
        ' later lookup runs only while no earlier one has found a row.
        Dim PriceSettingDone As Boolean
        Dim RsPart As ADODB.Recordset
        Dim SQLQuery1 As String
        Dim SQLQuery2 As String
        Dim SQLQuery3 As String
        Dim DatedRef As String

        ' A Nothing string compares equal to vbNullString, so any missing parameter becomes an
        ' empty string here. This keeps the Replace calls below from failing on Nothing, and a
        ' blank parameter then matches rows whose stored parameter is an empty string.
        If Par1 = vbNullString Or IsDBNull(Par1) Then Par1 = ""
        If Par2 = vbNullString Or IsDBNull(Par2) Then Par2 = ""
        If Par3 = vbNullString Or IsDBNull(Par3) Then Par3 = ""
        If Par4 = vbNullString Or IsDBNull(Par4) Then Par4 = ""
        If Par5 = vbNullString Or IsDBNull(Par5) Then Par5 = ""

        ' Each stage below replaces this object with the recordset returned by
        ' C_EQ.RunSqlQueryReturn.
        RsPart = New ADODB.Recordset
        RsPart.CursorLocation = CursorLocationEnum.adUseClient

        If PriceSettingDone = False Then
            ' This is the strictest match: this exact party, Type 5, and all five parameters
            ' equal. Single quotes in the values are doubled so that a value such as O'Neil stays
            ' inside its SQL literal. Dated <= voucher date with ORDER BY Dated DESC puts the most
            ' recent applicable row first. For example, with two rows dated before the voucher and
            ' one after, the later of the two before it is read.
            SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter1 = '" & Par1.Replace("'", "''") & "'  and Parameter2 = '" & Par2.Replace("'", "''") & "'  and Parameter3 = '" & Par3.Replace("'", "''") & "'  and Parameter4 = '" & Par4.Replace("'", "''") & "'  and Parameter5 = '" & Par5.Replace("'", "''") & "' ORDER BY Dated DESC "
            RsPart = C_EQ.RunSqlQueryReturn(SQLQuery1, 0)
            ' Only the current first record is read, and the ordering makes it the latest
            ' applicable one. SalePrice fills all three sale-price columns and the list price,
            ' each to two decimals, and MRP also uses two decimals. Discount and markup use
            ' ItemDiscountPriceDecimal places.
            If RsPart.RecordCount > 0 Then
                PriceSettingDone = True
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)

                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("MRP").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat(RsPart.Fields("CompDiscount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat(RsPart.Fields("CompMarkup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            ' The recordset is closed and released before the next stage assigns a new one to the
            ' same variable.
            RsPart.Close()
            RsPart = Nothing
        End If

        If PriceSettingDone = False Then
            ' This is the fallback for the same party and Type 5. The five-parameter query is kept
            ' when ParaColIndex names no parameter column. Otherwise it is replaced by a query
            ' that compares only the parameter of that column, so a row can match even when the
            ' other four parameters differ.
            SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter1 = '" & Par1.Replace("'", "''") & "'  and Parameter2 = '" & Par2.Replace("'", "''") & "'  and Parameter3 = '" & Par3.Replace("'", "''") & "'  and Parameter4 = '" & Par4.Replace("'", "''") & "'  and Parameter5 = '" & Par5.Replace("'", "''") & "' "
            If ParaColIndex = GrdTag_Param1 Then
                SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter1 = '" & Par1.Replace("'", "''") & "'  "
            End If
            If ParaColIndex = GrdTag_Param2 Then
                SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter2 = '" & Par2.Replace("'", "''") & "'  "
            End If
            If ParaColIndex = GrdTag_Param3 Then
                SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter3 = '" & Par3.Replace("'", "''") & "'  "
            End If
            If ParaColIndex = GrdTag_Param4 Then
                SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter4 = '" & Par4.Replace("'", "''") & "'  "
            End If
            If ParaColIndex = GrdTag_Param5 Then
                SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter5 = '" & Par5.Replace("'", "''") & "' "
            End If
            ' ORDER BY is appended here because the single-parameter strings above end without it.
            RsPart = C_EQ.RunSqlQueryReturn(SQLQuery1 & " ORDER BY Dated DESC ", 0)
            ' This uses the same field-to-cell mapping as the first stage, and a hit here ends the
            ' search.
            If RsPart.RecordCount > 0 Then
                PriceSettingDone = True
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)

                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("MRP").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat(RsPart.Fields("CompDiscount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat(RsPart.Fields("CompMarkup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            RsPart.Close()
            RsPart = Nothing
        End If


        If PriceSettingDone = False Then
            ' The third stage moves from the party to its party group. MasterCode2ParGrpCode maps
            ' LastParty to a group code, and only Type 6 rows are considered, again matched on all
            ' five parameters.
            SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter1 = '" & Par1.Replace("'", "''") & "'  and Parameter2 = '" & Par2.Replace("'", "''") & "'  and Parameter3 = '" & Par3.Replace("'", "''") & "'  and Parameter4 = '" & Par4.Replace("'", "''") & "'  and Parameter5 = '" & Par5.Replace("'", "''") & "' "
            RsPart = C_EQ.RunSqlQueryReturn(SQLQuery1 & " ORDER BY Dated DESC ", 0)
            ' A group-level hit writes the same seven cells as the party-level stages.
            If RsPart.RecordCount > 0 Then
                PriceSettingDone = True
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)

                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("MRP").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat(RsPart.Fields("CompDiscount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat(RsPart.Fields("CompMarkup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            RsPart.Close()
            RsPart = Nothing
        End If


        If PriceSettingDone = False Then
            ' In the last stage, the query stays keyed on PartyCode with Type 6 and all five
            ' parameters unless ParaColIndex names a parameter column. When it does name one, the
            ' party group and that single parameter are used instead.
            SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 6 and Parameter1 = '" & Par1.Replace("'", "''") & "'  and Parameter2 = '" & Par2.Replace("'", "''") & "'  and Parameter3 = '" & Par3.Replace("'", "''") & "'  and Parameter4 = '" & Par4.Replace("'", "''") & "'  and Parameter5 = '" & Par5.Replace("'", "''") & "' "

            If ParaColIndex = GrdTag_Param1 Then
                SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter1 = '" & Par1.Replace("'", "''") & "'  "
            End If
            If ParaColIndex = GrdTag_Param2 Then
                SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter2 = '" & Par2.Replace("'", "''") & "'  "
            End If
            If ParaColIndex = GrdTag_Param3 Then
                SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter3 = '" & Par3.Replace("'", "''") & "'  "
            End If
            If ParaColIndex = GrdTag_Param4 Then
                SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter4 = '" & Par4.Replace("'", "''") & "'  "
            End If
            If ParaColIndex = GrdTag_Param5 Then
                SQLQuery1 = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter5 = '" & Par5.Replace("'", "''") & "' "
            End If
            RsPart = C_EQ.RunSqlQueryReturn(SQLQuery1 & " ORDER BY Dated DESC ", 0)
            ' If this stage also finds nothing, the row's price cells are left exactly as they
            ' were on entry.
            If RsPart.RecordCount > 0 Then
                PriceSettingDone = True
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)

                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(RsPart.Fields("MRP").Value, 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat(RsPart.Fields("CompDiscount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat(RsPart.Fields("CompMarkup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            RsPart.Close()
            RsPart = Nothing
        End If

        ' This runs after the stages whether or not a price was found, so it works on whatever
        ' values the row's cells hold at that point.
        GridCellEditCalculate(GrdTag_ListPrice)

        ' This keeps the normal path from falling through into the error handler.
        Exit Sub
err_Renamed:
        ' Only the error text is shown, and the method then ends without any return value that
        ' signals the failure to the caller.
        MsgBox(Err.Description)
    End Sub

End Class
