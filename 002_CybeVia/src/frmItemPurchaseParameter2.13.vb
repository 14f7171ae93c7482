' Looks up a price setting in PartyPriceStracture for one row of the item grid and copies its sale
' price, MRP, discount and markup into that row's cells. ConfigSettingParameterPriceList tries up
' to four queries, most specific first. The first two use Type 5 rows for the party itself: all
' five parameters must match, then only the parameter of the column being edited. The last two
' repeat both steps for Type 6 rows keyed by the party's group. The shared PriceFound flag stops
' the chain at the first query that returns rows. The method then asks the grid to recalculate the
' list-price column for the current row, whether or not any price was found.
Imports ADODB
Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rowIndex is the grid row that receives the prices, and Par1 to Par5 are that row's parameter
    ''' values. LastParty and Master_Code are the party and item codes, and VchDated is the cutoff
    ''' date for settings. ParaColIndex picks the single-parameter fallback queries; if it equals
    ''' none of the GrdTag_Param values, those fallbacks run no query. None of the ByRef arguments
    ''' is reassigned here. Vchtype, KpGridW1 and the GrdTag_ columns come from the form, not from
    ''' the arguments.
    ''' </summary>
    Private Sub ConfigSettingParameterPriceList(ByRef rowIndex As Integer, ByRef Par1 As String, ByRef Par2 As String, ByRef Par3 As String, ByRef Par4 As String, ByRef Par5 As String, ByRef LastParty As Long, ByRef Master_Code As Long, ByRef VchDated As Date, Optional ByRef ParaColIndex As Integer = 0)
        Dim PriceFound As Boolean
        ' One recordset variable is reused by all four stages. Each stage closes it and sets it to
        ' Nothing before the next stage can assign it again.
        Dim rsTemp11 As New Recordset
        Dim Query As String
        Dim Query2 As String
        Dim Query3 As String
        Dim Query4 As String
        ' Single quotes are doubled because each parameter is placed inside a quoted SQL literal.
        ' For example, a parameter O'Neil is sent as O''Neil, so the quote does not end the string
        ' early.
        Dim SqlPar1 As String = Replace(Par1, "'", "''")
        Dim SqlPar2 As String = Replace(Par2, "'", "''")
        Dim SqlPar3 As String = Replace(Par3, "'", "''")
        Dim SqlPar4 As String = Replace(Par4, "'", "''")
        Dim SqlPar5 As String = Replace(Par5, "'", "''")
        rsTemp11.CursorLocation = CursorLocationEnum.adUseClient
        ' PriceFound is set only when a lookup returns rows. Each later stage runs only while it
        ' is still False, so a more specific match always wins over a broader one.
        PriceFound = False

        ' First stage, which always runs because the flag has just been cleared: a Type 5 setting
        ' for this exact party whose five parameters all equal the row's values.
        If PriceFound = False Then
            Query = "SELECT *  FROM PartyPriceStracture" _
                    & " where Dated <= " & C_MS.getLongDate(VchDated) _
                    & " and ItemCode = " & Master_Code _
                    & "  and PartyCode = " & LastParty _
                    & " and VchType = " & Vchtype _
                    & " and Type = 5 and Parameter1 = '" & SqlPar1 & "' " _
                    & " and Parameter2 = '" & SqlPar2 & "' " _
                    & " and Parameter3 = '" & SqlPar3 & "' " _
                    & " and Parameter4 = '" & SqlPar4 & "' " _
                    & " and Parameter5 = '" & SqlPar5 & "' "
            ' Only settings dated on or before the voucher date qualify. The price fields are read
            ' from the first row, the latest-dated setting.
            rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                    & " where Dated <= " & C_MS.getLongDate(VchDated) _
                    & " and ItemCode = " & Master_Code _
                    & "  and PartyCode = " & LastParty _
                    & " and VchType = " & Vchtype _
                    & " and Type = 5 and Parameter1 = '" & SqlPar1 & "' " _
                    & " and Parameter2 = '" & SqlPar2 & "' " _
                    & " and Parameter3 = '" & SqlPar3 & "' " _
                    & " and Parameter4 = '" & SqlPar4 & "' " _
                    & " and Parameter5 = '" & SqlPar5 & "' ORDER BY Dated DESC ")
            If rsTemp11.RecordCount > 0 Then
                PriceFound = True
                ' The setting's single SalePrice value fills all three sale-price cells and the
                ' list-price cell, so the four cells start equal. Each is formatted by
                ' KPCurrencyFormat with 2 decimals.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("MRP").Value), 2)
                ' Discount and markup are read from CompDiscount and CompMarkup. They are
                ' formatted with the configured ItemDiscountPriceDecimal count rather than the
                ' fixed 2 used for the prices.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat((rsTemp11.Fields("CompDiscount").Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat((rsTemp11.Fields("CompMarkup").Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            rsTemp11.Close()
            ' Leaving the variable as Nothing matters to the next stage. If ParaColIndex matches
            ' none of its branches, the recordset stays Nothing and that stage's guard skips the
            ' copy and the Close.
            rsTemp11 = Nothing
        End If

        ' Second stage, still for this party and Type 5, matching only the edited parameter. For
        ' example, the user edits Parameter2 to Red and no Type 5 row matches all five parameters.
        ' A Type 5 row for this party with Parameter2 = Red, dated on or before the voucher date,
        ' is then found here, and the group stages never run.
        If PriceFound = False Then
            Query2 = "SELECT *  FROM PartyPriceStracture" _
                    & " where Dated <= " & C_MS.getLongDate(VchDated) _
                    & " and ItemCode = " & Master_Code _
                    & "  and PartyCode = " & LastParty _
                    & " and VchType = " & Vchtype _
                    & " and Type = 5 and Parameter1 = '" & SqlPar1 & "' " _
                    & " and Parameter2 = '" & SqlPar2 & "' " _
                    & " and Parameter3 = '" & SqlPar3 & "' " _
                    & " and Parameter4 = '" & SqlPar4 & "' " _
                    & " and Parameter5 = '" & SqlPar5 & "' "
            ' These five checks are separate If blocks, not an ElseIf chain. The recordset is
            ' taken from the last block whose GrdTag_Param constant equals ParaColIndex, and the
            ' other four parameters are ignored in that query.
            If ParaColIndex = GrdTag_Param1 Then
                rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                        & " where Dated <= " & C_MS.getLongDate(VchDated) _
                        & " and ItemCode = " & Master_Code _
                        & "  and PartyCode = " & LastParty _
                        & " and VchType = " & Vchtype _
                        & " and Type = 5 and Parameter1 = '" & SqlPar1 & "' ORDER BY Dated DESC ")
            End If
            If ParaColIndex = GrdTag_Param2 Then
                rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                        & " where Dated <= " & C_MS.getLongDate(VchDated) _
                        & " and ItemCode = " & Master_Code _
                        & "  and PartyCode = " & LastParty _
                        & " and VchType = " & Vchtype _
                        & " and Type = 5 and Parameter2 = '" & SqlPar2 & "' ORDER BY Dated DESC ")
            End If
            If ParaColIndex = GrdTag_Param3 Then
                rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                        & " where Dated <= " & C_MS.getLongDate(VchDated) _
                        & " and ItemCode = " & Master_Code _
                        & "  and PartyCode = " & LastParty _
                        & " and VchType = " & Vchtype _
                        & " and Type = 5 and Parameter3 = '" & SqlPar3 & "' ORDER BY Dated DESC ")
            End If
            If ParaColIndex = GrdTag_Param4 Then
                rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                        & " where Dated <= " & C_MS.getLongDate(VchDated) _
                        & " and ItemCode = " & Master_Code _
                        & "  and PartyCode = " & LastParty _
                        & " and VchType = " & Vchtype _
                        & " and Type = 5 and Parameter4 = '" & SqlPar4 & "' ORDER BY Dated DESC ")
            End If
            If ParaColIndex = GrdTag_Param5 Then
                rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                        & " where Dated <= " & C_MS.getLongDate(VchDated) _
                        & " and ItemCode = " & Master_Code _
                        & "  and PartyCode = " & LastParty _
                        & " and VchType = " & Vchtype _
                        & " and Type = 5 and Parameter5 = '" & SqlPar5 & "' ORDER BY Dated DESC ")
            End If
            ' The Nothing check covers a ParaColIndex that selected no query, such as the optional
            ' default when the caller omits it. In that case this stage finds nothing and the
            ' group stages follow.
            If rsTemp11 IsNot Nothing AndAlso rsTemp11.RecordCount > 0 Then
                PriceFound = True
                ' The same seven cells are filled from the same columns as in the first stage.
                ' Whichever stage wins, the row ends up with an identical layout of values.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("MRP").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat((rsTemp11.Fields("CompDiscount").Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat((rsTemp11.Fields("CompMarkup").Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            ' Close is called only when one of the parameter branches actually produced a
            ' recordset.
            If rsTemp11 IsNot Nothing Then rsTemp11.Close()
            rsTemp11 = Nothing
        End If

        ' Third stage, which widens from the party to its group. The party code is mapped to a
        ' group code by MasterCode2ParGrpCode, and the query filters on PartyGrp with Type 6 and
        ' all five parameters.
        If PriceFound = False Then
            Query3 = "SELECT *  FROM PartyPriceStracture" _
                     & " where Dated <= " & C_MS.getLongDate(VchDated) _
                     & " and ItemCode = " & Master_Code _
                     & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) _
                     & " and VchType = " & Vchtype _
                     & " and Type = 6 and Parameter1 = '" & SqlPar1 & "' " _
                     & " and Parameter2 = '" & SqlPar2 & "' " _
                     & " and Parameter3 = '" & SqlPar3 & "' " _
                     & " and Parameter4 = '" & SqlPar4 & "' " _
                     & " and Parameter5 = '" & SqlPar5 & "' "
            ' MasterCode2ParGrpCode is evaluated while this query string is built. Each group
            ' stage therefore does its own party-to-group lookup from LastParty.
            rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                     & " where Dated <= " & C_MS.getLongDate(VchDated) _
                     & " and ItemCode = " & Master_Code _
                     & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) _
                     & " and VchType = " & Vchtype _
                     & " and Type = 6 and Parameter1 = '" & SqlPar1 & "' " _
                     & " and Parameter2 = '" & SqlPar2 & "' " _
                     & " and Parameter3 = '" & SqlPar3 & "' " _
                     & " and Parameter4 = '" & SqlPar4 & "' " _
                     & " and Parameter5 = '" & SqlPar5 & "' ORDER BY Dated DESC ")
            ' Unlike the single-parameter stages, this stage always runs a query, so its result is
            ' used without a Nothing check.
            If rsTemp11.RecordCount > 0 Then
                PriceFound = True
                ' A group-level setting overwrites the row exactly as a party-level one would. The
                ' only difference is that it is consulted after both party stages have failed.
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("MRP").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat((rsTemp11.Fields("CompDiscount").Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat((rsTemp11.Fields("CompMarkup").Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            rsTemp11.Close()
            ' Cleared again so that the last stage's Nothing guard behaves like the one in the
            ' second stage.
            rsTemp11 = Nothing
        End If

        ' Last fallback: a Type 6 setting for the party's group that matches only the edited
        ' parameter. If this also returns no rows, the row's price cells are left as they were
        ' before the call.
        If PriceFound = False Then
            Query4 = "SELECT *  FROM PartyPriceStracture" _
                    & " where Dated <= " & C_MS.getLongDate(VchDated) _
                    & " and ItemCode = " & Master_Code _
                    & "  and PartyCode = " & LastParty _
                    & " and VchType = " & Vchtype _
                    & " and Type = 6 and Parameter1 = '" & SqlPar1 & "' " _
                    & " and Parameter2 = '" & SqlPar2 & "' " _
                    & " and Parameter3 = '" & SqlPar3 & "' " _
                    & " and Parameter4 = '" & SqlPar4 & "' " _
                    & " and Parameter5 = '" & SqlPar5 & "' "
            ' The branch is chosen by ParaColIndex as in the second stage, but here every query
            ' filters on PartyGrp instead of PartyCode.
            If ParaColIndex = GrdTag_Param1 Then
                rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                        & " where Dated <= " & C_MS.getLongDate(VchDated) _
                        & " and ItemCode = " & Master_Code _
                        & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) _
                        & " and VchType = " & Vchtype _
                        & " and Type = 6 and Parameter1 = '" & SqlPar1 & "' ORDER BY Dated DESC ")
            End If
            If ParaColIndex = GrdTag_Param2 Then
                rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                        & " where Dated <= " & C_MS.getLongDate(VchDated) _
                        & " and ItemCode = " & Master_Code _
                        & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) _
                        & " and VchType = " & Vchtype _
                        & " and Type = 6 and Parameter2 = '" & SqlPar2 & "' ORDER BY Dated DESC ")
            End If
            If ParaColIndex = GrdTag_Param3 Then
                rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                        & " where Dated <= " & C_MS.getLongDate(VchDated) _
                        & " and ItemCode = " & Master_Code _
                        & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) _
                        & " and VchType = " & Vchtype _
                        & " and Type = 6 and Parameter3 = '" & SqlPar3 & "' ORDER BY Dated DESC ")
            End If
            If ParaColIndex = GrdTag_Param4 Then
                rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                        & " where Dated <= " & C_MS.getLongDate(VchDated) _
                        & " and ItemCode = " & Master_Code _
                        & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) _
                        & " and VchType = " & Vchtype _
                        & " and Type = 6 and Parameter4 = '" & SqlPar4 & "' ORDER BY Dated DESC ")
            End If
            If ParaColIndex = GrdTag_Param5 Then
                rsTemp11 = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture" _
                        & " where Dated <= " & C_MS.getLongDate(VchDated) _
                        & " and ItemCode = " & Master_Code _
                        & "  and PartyGrp = " & C_MS.MasterCode2ParGrpCode(LastParty) _
                        & " and VchType = " & Vchtype _
                        & " and Type = 6 and Parameter5 = '" & SqlPar5 & "' ORDER BY Dated DESC ")
            End If
            ' As before, a recordset that is Nothing means no parameter column matched. In that
            ' case the stage ends without touching the grid.
            If rsTemp11 IsNot Nothing AndAlso rsTemp11.RecordCount > 0 Then
                PriceFound = True
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("SalePrice").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat((rsTemp11.Fields("MRP").Value), 2)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = GlobalConstant.KPQuantityFormat((rsTemp11.Fields("CompDiscount").Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = GlobalConstant.KPQuantityFormat((rsTemp11.Fields("CompMarkup").Value), GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            End If
            If rsTemp11 IsNot Nothing Then rsTemp11.Close()
            rsTemp11 = Nothing
        End If
        ' Runs after all four stages, even when none of them wrote a value. It passes the
        ' list-price column with the index of the grid's current row, not the rowIndex argument,
        ' so the recalculation depends on which row currently has focus.
        GridCellEditCalculate(GrdTag_ListPrice, KpGridW1.Grid.CurrentRow.Index)
    End Sub
End Class
