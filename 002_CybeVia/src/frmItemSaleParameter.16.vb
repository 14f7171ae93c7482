' Looks up a price for one row of the item sale parameter grid in the PartyPriceStracture table,
' then writes that price into the row's price, MRP, discount and markup cells.
' ConfigSettingParameterPriceList runs up to four lookup stages in a fixed order. Type 5 rows
' keyed on the party come first, then Type 6 rows. Within each type, the second stage narrows to
' the single parameter in the edited column when one is given. A local PriceFound flag gates every
' stage, so the first stage that returns rows wins and the later stages are skipped. After the
' stages it always calls GridCellEditCalculate with the list price column.
Imports GALRAZO
Imports ADODB
Imports ADODB.Recordset
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices.Marshal
Imports System.Windows.Forms.DataGridView
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form
#Region "Query"
    ''' <summary>
    ''' rowIndex picks the grid row to fill, and Par1 to Par5 are that row's five parameter values.
    ''' ParaColIndex tells which grid column was edited. When it matches one of the GrdTag_Param
    ''' columns, stages 2 and 4 match on that one parameter only. LastParty, Master_Code and
    ''' VchDated are passed ByRef but are only read here.
    ''' </summary>
    Private Sub ConfigSettingParameterPriceList(ByVal rowIndex As Integer, ByVal Par1 As String, ByVal Par2 As String, ByVal Par3 As String, ByVal Par4 As String, ByVal Par5 As String, ByRef LastParty As Long, ByRef Master_Code As Long, ByRef VchDated As DateTime, Optional ByRef ParaColIndex As Integer = 0)
        ' PriceFound is a local, so it is False on every call, and no result carries over from an
        ' earlier row.
        Dim PriceFound As Boolean

        ' A parameter that is Nothing or blank becomes "", so the Replace calls below do not meet
        ' a null reference. The query then compares that column against an empty literal.
        If Par1 = Nothing Or IsDBNull(Par1) = True Then Par1 = ""
        If Par2 = Nothing Or IsDBNull(Par2) = True Then Par2 = ""
        If Par3 = Nothing Or IsDBNull(Par3) = True Then Par3 = ""
        If Par4 = Nothing Or IsDBNull(Par4) = True Then Par4 = ""
        If Par5 = Nothing Or IsDBNull(Par5) = True Then Par5 = ""


        ' Each parameter is placed inside single-quoted SQL literals, so an embedded quote is
        ' doubled to keep the literal intact. For example, O'Brien becomes O''Brien.
        Par1 = Par1.Replace("'", "''")
        Par2 = Par2.Replace("'", "''")
        Par3 = Par3.Replace("'", "''")
        Par4 = Par4.Replace("'", "''")
        Par5 = Par5.Replace("'", "''")

        Dim ClsRs As Recordset = Nothing
        Dim SqlStr As String
        Dim SqlStr_ParGrp As String

        ClsRs = New ADODB.Recordset
        ClsRs.CursorLocation = CursorLocationEnum.adUseClient
        ' PriceFound starts False, so this first stage always runs: party-specific rows (Type
        ' 5) that match all five parameters.
        If PriceFound = False Then
            ' Rows must be dated on or before the voucher date and must match this item, this
            ' party and the form's Vchtype, which is not an argument. With two rows, one dated
            ' before and one after VchDated, only the earlier row qualifies.
            SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter1 = '" & Par1 & "'  and Parameter2 = '" & Par2 & "'  and Parameter3 = '" & Par3 & "'  and Parameter4 = '" & Par4 & "'  and Parameter5 = '" & Par5 & "' "
            ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)

            If ClsRs.RecordCount > 0 Then
                PriceFound = True
                ' The single SalePrice field fills all three sale price columns and the list price
                ' column, each formatted to 2 decimals. MRP gets its own field.
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(ClsRs.Fields("MRP").Value, 2)
                ' Discount and markup use the decimal count from the inventory configuration
                ' instead of the fixed 2 used for the prices.
                KpGridW1.Grid.Rows.Item(RowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(ClsRs.Fields("CompDiscount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows.Item(RowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(ClsRs.Fields("CompMarkup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            ' The recordset is closed and released before the next stage assigns a new one to
            ' ClsRs.
            ClsRs.Close()
            ClsRs = Nothing
        End If
        If PriceFound = False Then
            ' This is the same full-match text as stage 1. When ParaColIndex names none of the
            ' parameter columns, this recordset is the one tested below.
            SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter1 = '" & Par1 & "'  and Parameter2 = '" & Par2 & "'  and Parameter3 = '" & Par3 & "'  and Parameter4 = '" & Par4 & "'  and Parameter5 = '" & Par5 & "' "

            ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)

            ' When a parameter column was edited, the full-match recordset is closed here because
            ' one of the single-parameter queries below replaces it.
            If ParaColIndex = GrdTag_Param1 OrElse ParaColIndex = GrdTag_Param2 OrElse ParaColIndex = GrdTag_Param3 OrElse ParaColIndex = GrdTag_Param4 OrElse ParaColIndex = GrdTag_Param5 Then ClsRs.Close()

            ' Exactly one of these five blocks can run. For example, if ParaColIndex is
            ' GrdTag_Param3 and Par3 is XL, this stage takes the latest Type 5 row for the party
            ' with Parameter3 = 'XL', whatever the other four parameters hold.
            If ParaColIndex = GrdTag_Param1 Then
                SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter1 = '" & Par1 & "'  "
                ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)
            End If

            If ParaColIndex = GrdTag_Param2 Then
                SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter2 = '" & Par2 & "'  "
                ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)
            End If

            If ParaColIndex = GrdTag_Param3 Then
                SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter3 = '" & Par3 & "'  "
                ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)
            End If

            If ParaColIndex = GrdTag_Param4 Then
                SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter4 = '" & Par4 & "'  "
                ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)
            End If

            If ParaColIndex = GrdTag_Param5 Then
                SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 5 and Parameter5 = '" & Par5 & "' "

                ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)
            End If

            ' Only the current record's fields are read. If several rows qualify, the latest-dated
            ' one comes first and is used.
            If ClsRs.RecordCount > 0 Then
                ' The fields are read the same way as in stage 1, so all three stages that fill
                ' the grid leave the row with the same set of columns written.
                PriceFound = True
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(ClsRs.Fields("MRP").Value, 2)
                KpGridW1.Grid.Rows.Item(RowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(ClsRs.Fields("CompDiscount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows.Item(RowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(ClsRs.Fields("CompMarkup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            ClsRs.Close()
            ClsRs = Nothing
        End If

        ' Stage 3 falls back from the party to the party's group, using Type 6 rows that match all
        ' five parameters.
        If PriceFound = False Then
            ' The party filter is swapped for a group filter. PartyGrp is compared with the code
            ' that C_MS.MasterCode2ParGrpCode returns for LastParty, and all five parameters must
            ' still match.
            SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter1 = '" & Par1 & "'  and Parameter2 = '" & Par2 & "'  and Parameter3 = '" & Par3 & "'  and Parameter4 = '" & Par4 & "'  and Parameter5 = '" & Par5 & "' "

            SqlStr_ParGrp = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter1 = '" & Par1 & "'  and Parameter2 = '" & Par2 & "'  and Parameter3 = '" & Par3 & "'  and Parameter4 = '" & Par4 & "'  and Parameter5 = '" & Par5 & "' "
            ClsRs = C_EQ.RunSqlQueryReturn(SqlStr_ParGrp & " ORDER BY Dated DESC ", 0)

            If ClsRs.RecordCount > 0 Then
                PriceFound = True
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(ClsRs.Fields("MRP").Value, 2)
                KpGridW1.Grid.Rows.Item(RowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(ClsRs.Fields("CompDiscount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows.Item(RowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(ClsRs.Fields("CompMarkup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            ClsRs.Close()
            ClsRs = Nothing
        End If
        If PriceFound = False Then
            ' The last stage first opens Type 6 rows keyed on PartyCode with all five parameters.
            ' That recordset is kept only when no parameter column was edited.
            SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyCode = " & LastParty & " and VchType = " & Vchtype & " and Type = 6 and Parameter1 = '" & Par1 & "'  and Parameter2 = '" & Par2 & "'  and Parameter3 = '" & Par3 & "'  and Parameter4 = '" & Par4 & "'  and Parameter5 = '" & Par5 & "' "
            ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)

            ' As in stage 2, the full-match recordset is closed when a parameter column was
            ' edited, and a narrower query below replaces it.
            If ParaColIndex = GrdTag_Param1 OrElse ParaColIndex = GrdTag_Param2 OrElse ParaColIndex = GrdTag_Param3 OrElse ParaColIndex = GrdTag_Param4 OrElse ParaColIndex = GrdTag_Param5 Then ClsRs.Close()

            ' These narrowed queries filter on PartyGrp through MasterCode2ParGrpCode, not on
            ' PartyCode. Each keeps only the parameter of the edited column.
            If ParaColIndex = GrdTag_Param1 Then
                SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter1 = '" & Par1 & "'  "
                ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)
            End If

            If ParaColIndex = GrdTag_Param2 Then
                SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter2 = '" & Par2 & "'  "
                ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)
            End If

            If ParaColIndex = GrdTag_Param3 Then
                SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter3 = '" & Par3 & "'  "
                ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)
            End If

            If ParaColIndex = GrdTag_Param4 Then
                SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter4 = '" & Par4 & "'  "
                ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)
            End If

            If ParaColIndex = GrdTag_Param5 Then
                SqlStr = "SELECT *  FROM PartyPriceStracture where Dated <= " & C_MS.getLongDate(VchDated) & " and ItemCode = " & Master_Code & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) & " and VchType = " & Vchtype & " and Type = 6 and Parameter5 = '" & Par5 & "' "
                ClsRs = C_EQ.RunSqlQueryReturn(SqlStr & " ORDER BY Dated DESC ", 0)
            End If

            ' Whichever query ran last in this stage supplies the row. Its first record, the
            ' latest by Dated, fills the same cells as the earlier stages.
            If ClsRs.RecordCount > 0 Then
                PriceFound = True
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(ClsRs.Fields("SalePrice").Value, 2)
                KpGridW1.Grid.Rows.Item(rowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(ClsRs.Fields("MRP").Value, 2)
                KpGridW1.Grid.Rows.Item(RowIndex).Cells(GrdTag_Discount).Value = KPQuantityFormat(ClsRs.Fields("CompDiscount").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows.Item(RowIndex).Cells(GrdTag_Markup).Value = KPQuantityFormat(ClsRs.Fields("CompMarkup").Value, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            ClsRs.Close()
            ClsRs = Nothing
        End If


        ' This runs whether or not any stage found a price. When nothing was found, the row's
        ' price cells keep whatever they held before the call.
        GridCellEditCalculate(GrdTag_ListPrice)
    End Sub
#End Region





End Class
