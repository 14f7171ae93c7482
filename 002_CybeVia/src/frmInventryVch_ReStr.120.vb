' Writes one bill-sundry grid row of the current inventory voucher back to its BSunInfo record.
' recbillSunSetting gathers column/value pairs from three sources: the voucher header (vchData),
' the sundry's master settings (BSun) and the cells of that row in KpGridW2. It joins them into
' one UPDATE statement keyed on the row index and FormID, and hands it to C_EQ to run. Which
' amount, tax and posting columns are written depends on InventryVchtype: a sale-side group of
' type codes reads the Sale* flags and a purchase-side group reads the Pur* flags. Codes 40, 41, 5
' and 31 appear in both groups, but each choice is an If/ElseIf, so they take the sale-side branch
' wherever both are listed.
Imports GALRAZO
Imports System.Data.OleDb
Imports System.IO.Ports
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' GridRowIndex is both the grid row that is read and the SrNo that selects the stored record,
    ''' so a BSunInfo row with that SrNo and FormID must already exist. An UPDATE that matches
    ''' nothing changes no data. Neither ByRef argument is reassigned here.
    ''' </summary>
    Private Sub recbillSunSetting(ByRef GridRowIndex As Integer, ByRef BSun As MasterConfig.udtMasterBillSundry)
        ' Each Galaxy pairs a column name with a value that is later pasted verbatim after "=", so
        ' every value added must already be in the literal form the query needs.
        Dim tmpDBFieldData As New List(Of Galaxy)
        tmpDBFieldData.Add(New Galaxy("SrNo", KP_LongValue(GridRowIndex)))
        tmpDBFieldData.Add(New Galaxy("SeriesCode", KP_LongValue(vchData.SeriesCode)))
        tmpDBFieldData.Add(New Galaxy("VchType", InventryVchtype))
        tmpDBFieldData.Add(New Galaxy("BSCode", BSun.MasterCode))
        ' The formatted date is wrapped in # delimiters, the date-literal form of the Access SQL
        ' dialect reached through OleDb.
        tmpDBFieldData.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        tmpDBFieldData.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
        ' TranType is always stored as 2 for rows written by this method.
        tmpDBFieldData.Add(New Galaxy("TranType", 2))
        tmpDBFieldData.Add(New Galaxy("VchCode", vchData.VchCode))
        tmpDBFieldData.Add(New Galaxy("Nature", BSun.Nature))
        tmpDBFieldData.Add(New Galaxy("AppliedOn", BSun.BSPercentAppliedOn))
        ' A DBNull CalculateOn cell is overwritten in the grid itself with "0.00" before it is
        ' read, so the on-screen row changes as well as the stored value.
        If IsDBNull(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSCalculateOn).Value) Then KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSCalculateOn).Value = "0.00"
        tmpDBFieldData.Add(New Galaxy("Calculateon", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSCalculateOn).Value, 0)))
        tmpDBFieldData.Add(New Galaxy("Percentage", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAtRate).Value, 0)))
        ' Subtractive sundries are stored negated: a grid amount of 50 becomes Amount -50, while
        ' any other Type keeps 50. The same sign rule repeats below for BSNetAmount, TaxAmount and
        ' ZeroTax.
        If BSun.Type = BSType_Subtractive Then
            tmpDBFieldData.Add(New Galaxy("Amount", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value * -1, 0)))
        Else
            tmpDBFieldData.Add(New Galaxy("Amount", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value, 0)))
        End If
        ' BSNetAmount carries the signed amount only when the sundry affects accounting and is
        ' adjusted into either the goods amount or the party amount. When accounting is not
        ' affected, it is 0. If accounting is affected but neither adjust flag is set, no
        ' BSNetAmount pair is added and the stored column keeps its previous value.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            If BSun.SaleAffectAccounting = True And (BSun.SaleAdjustInAmt = True Or BSun.SaleAdjustPartyAmt = True) Then
                If BSun.Type = BSType_Subtractive Then
                    tmpDBFieldData.Add(New Galaxy("BSNetAmount", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value * -1, 0)))
                Else
                    tmpDBFieldData.Add(New Galaxy("BSNetAmount", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value, 0)))
                End If
            ElseIf BSun.SaleAffectAccounting = False Then
                tmpDBFieldData.Add(New Galaxy("BSNetAmount", 0))
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' Same rule as the sale side, driven by the Pur* flags; codes 40, 41, 5 and 31 never
            ' reach this branch because the sale branch has already taken them.
            If BSun.PurAffectAccounting = True And (BSun.PurAdjustInAmt = True Or BSun.PurAdjustPartyAmt = True) Then
                If BSun.Type = BSType_Subtractive Then
                    tmpDBFieldData.Add(New Galaxy("BSNetAmount", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value * -1, 0)))
                Else
                    tmpDBFieldData.Add(New Galaxy("BSNetAmount", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value, 0)))
                End If
            ElseIf BSun.PurAffectAccounting = False Then
                tmpDBFieldData.Add(New Galaxy("BSNetAmount", 0))
            End If
        End If
        ' TaxAmount is zeroed only when the sundry affects accounting and either
        ' BSPercentAppliedOn is 3 or its nature is one of the two cess-on-GST natures; every other
        ' case stores the signed amount. For example, AppliedOn 3 with SaleAffectAccounting False
        ' still stores the amount, because the Or lets the accounting flag override.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            If (BSun.BSPercentAppliedOn <> 3 And BSun.Nature <> BSNature_CessonGST And BSun.Nature <> BSNature_AddCessonGST) Or BSun.SaleAffectAccounting = False Then
                If BSun.Type = BSType_Subtractive Then
                    tmpDBFieldData.Add(New Galaxy("TaxAmount", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value * -1, 0)))
                Else
                    tmpDBFieldData.Add(New Galaxy("TaxAmount", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value, 0)))
                End If
            Else
                tmpDBFieldData.Add(New Galaxy("TaxAmount", 0))
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' Purchase-side counterpart of the TaxAmount rule, using PurAffectAccounting in place
            ' of SaleAffectAccounting.
            If (BSun.BSPercentAppliedOn <> 3 And BSun.Nature <> BSNature_CessonGST And BSun.Nature <> BSNature_AddCessonGST) Or BSun.PurAffectAccounting = False Then
                If BSun.Type = BSType_Subtractive Then
                    tmpDBFieldData.Add(New Galaxy("TaxAmount", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value * -1, 0)))
                Else
                    tmpDBFieldData.Add(New Galaxy("TaxAmount", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value, 0)))
                End If
            Else
                tmpDBFieldData.Add(New Galaxy("TaxAmount", 0))
            End If
        End If
        ' ZeroTax takes the most specific branch first: codes 5, 8 and 6 each use their own
        ' AffectGoods flag, so the later sale and purchase branches never see them even though
        ' they are listed there. In these three branches, a false flag or a Type that is neither
        ' additive nor subtractive adds no ZeroTax pair, leaving the stored value as it was.
        If InventryVchtype = 5 Then
            If BSun.AffectGoodsInStkTransfer = True Then
                If BSun.Type = BSType_Subtractive Then
                    tmpDBFieldData.Add(New Galaxy("ZeroTax", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value * -1, 0)))
                ElseIf BSun.Type = BSType_Additive Then
                    tmpDBFieldData.Add(New Galaxy("ZeroTax", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value, 0)))
                End If
            End If
        ElseIf InventryVchtype = 8 Then
            If BSun.AffectGoodsInStkJournal = True Then
                If BSun.Type = BSType_Subtractive Then
                    tmpDBFieldData.Add(New Galaxy("ZeroTax", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value * -1, 0)))
                ElseIf BSun.Type = BSType_Additive Then
                    tmpDBFieldData.Add(New Galaxy("ZeroTax", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value, 0)))
                End If
            End If
        ElseIf InventryVchtype = 6 Then
            If BSun.AffectGoodsInStkProduction = True Then
                If BSun.Type = BSType_Subtractive Then
                    tmpDBFieldData.Add(New Galaxy("ZeroTax", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value * -1, 0)))
                ElseIf BSun.Type = BSType_Additive Then
                    tmpDBFieldData.Add(New Galaxy("ZeroTax", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value, 0)))
                End If
            End If
        ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            ' For sale-side codes, ZeroTax gets the amount only when both AffectGoodsInSale and
            ' SaleAffectAccounting are set; otherwise 0 is written. Codes 40 and 41 match no
            ' ZeroTax branch, so no ZeroTax column is written for them.
            If BSun.AffectGoodsInSale = True And BSun.SaleAffectAccounting = True Then
                If BSun.Type = BSType_Subtractive Then
                    tmpDBFieldData.Add(New Galaxy("ZeroTax", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value * -1, 0)))
                ElseIf BSun.Type = BSType_Additive Then
                    tmpDBFieldData.Add(New Galaxy("ZeroTax", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value, 0)))
                End If
            Else
                tmpDBFieldData.Add(New Galaxy("ZeroTax", 0))
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' Purchase-side ZeroTax rule: the amount needs both AffectGoodsInPurchase and
            ' PurAffectAccounting, and otherwise 0 is written.
            If BSun.AffectGoodsInPurchase = True And BSun.PurAffectAccounting = True Then
                If BSun.Type = BSType_Subtractive Then
                    tmpDBFieldData.Add(New Galaxy("ZeroTax", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value * -1, 0)))
                ElseIf BSun.Type = BSType_Additive Then
                    tmpDBFieldData.Add(New Galaxy("ZeroTax", KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value, 0)))
                End If
            Else
                tmpDBFieldData.Add(New Galaxy("ZeroTax", 0))
            End If
        End If
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            ' Posting heads are written only when the header's VchType equals InventryVchtype; on
            ' a mismatch neither AccountPost nor AdjustInSaleAmt is set. When the sundry is not
            ' adjusted into the goods amount, the head comes from the master if SaleSpcAccHere is
            ' set, and otherwise from the row's AccountPost cell.
            If BSun.SaleAdjustInAmt = False And vchData.VchType = InventryVchtype Then
                If BSun.SaleSpcAccHere = True Then
                    tmpDBFieldData.Add(New Galaxy("AccountPost", BSun.SaleAccHeadPost))
                Else
                    tmpDBFieldData.Add(New Galaxy("AccountPost", KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAccountPost).Value))
                End If
                tmpDBFieldData.Add(New Galaxy("AdjustInSaleAmt", BSun.SaleAdjustInAmt))
            ElseIf BSun.SaleAdjustInAmt = True And vchData.VchType = InventryVchtype Then
                ' Sundries adjusted into the goods amount post to STypes.GoodsAcc instead of a
                ' head of their own.
                tmpDBFieldData.Add(New Galaxy("AccountPost", STypes.GoodsAcc))
                tmpDBFieldData.Add(New Galaxy("AdjustInSaleAmt", BSun.SaleAdjustInAmt))
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' Purchase-side posting head. Codes 40 and 41 are absent from this list, so they can
            ' only get posting heads through the sale branch above.
            If BSun.PurAdjustInAmt = False And vchData.VchType = InventryVchtype Then
                If BSun.PurSpcAccHere = True Then
                    tmpDBFieldData.Add(New Galaxy("AccountPost", BSun.PurAccHeadPost))
                Else
                    tmpDBFieldData.Add(New Galaxy("AccountPost", KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAccountPost).Value))
                End If

                ' The purchase flag is stored in the same AdjustInSaleAmt column the sale side
                ' uses.
                tmpDBFieldData.Add(New Galaxy("AdjustInSaleAmt", BSun.PurAdjustInAmt))
            ElseIf BSun.PurAdjustInAmt = True And vchData.VchType = InventryVchtype Then
                tmpDBFieldData.Add(New Galaxy("AccountPost", STypes.GoodsAcc))
                tmpDBFieldData.Add(New Galaxy("AdjustInSaleAmt", BSun.PurAdjustInAmt))
            End If
        End If
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            ' The party posting head follows the same pattern. When the sundry is adjusted into
            ' the party amount, AccountPartyPost is 0; otherwise it comes from the master or from
            ' the row's AccountPartyPost cell. Nothing is written when the header's VchType
            ' differs from InventryVchtype.
            If BSun.SaleAdjustPartyAmt = False And vchData.VchType = InventryVchtype Then
                If BSun.SaleSpcPartyHere = True Then
                    tmpDBFieldData.Add(New Galaxy("AccountPartyPost", BSun.SalePartyHeadPost))
                Else
                    tmpDBFieldData.Add(New Galaxy("AccountPartyPost", KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_AccountPartyPost).Value))
                End If
            ElseIf BSun.SaleAdjustPartyAmt = True And vchData.VchType = InventryVchtype Then
                tmpDBFieldData.Add(New Galaxy("AccountPartyPost", 0))
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            If BSun.PurAdjustPartyAmt = False And vchData.VchType = InventryVchtype Then
                If BSun.PurSpcPartyHere = True Then
                    tmpDBFieldData.Add(New Galaxy("AccountPartyPost", BSun.PurPartyHeadPost))
                Else
                    tmpDBFieldData.Add(New Galaxy("AccountPartyPost", KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_AccountPartyPost).Value))
                End If
            ElseIf BSun.PurAdjustPartyAmt = True And vchData.VchType = InventryVchtype Then
                tmpDBFieldData.Add(New Galaxy("AccountPartyPost", 0))
            End If
        End If
        ' From here on, these columns are written for every voucher type: BSPerRs takes BSFedAs,
        ' and the three multi-currency columns are always reset to 0.
        tmpDBFieldData.Add(New Galaxy("BSType", BSun.Type))
        tmpDBFieldData.Add(New Galaxy("BSPerRs", BSun.BSFedAs))
        tmpDBFieldData.Add(New Galaxy("BS_MultiCurrency", 0))
        tmpDBFieldData.Add(New Galaxy("BS_CurrCode", 0))
        tmpDBFieldData.Add(New Galaxy("BS_CurrRate", 0))

        ' The single AffectGoodsInSale column holds whichever AffectGoods flag matches the voucher
        ' type: sale, stock transfer (5), stock journal (8), production (6) or purchase. Codes 8,
        ' 6 and 5 in the last list are already taken by their own branches, and 40 and 41 get no
        ' value.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            tmpDBFieldData.Add(New Galaxy("AffectGoodsInSale", BSun.AffectGoodsInSale))
        ElseIf InventryVchtype = 5 Then
            tmpDBFieldData.Add(New Galaxy("AffectGoodsInSale", BSun.AffectGoodsInStkTransfer))
        ElseIf InventryVchtype = 8 Then
            tmpDBFieldData.Add(New Galaxy("AffectGoodsInSale", BSun.AffectGoodsInStkJournal))
        ElseIf InventryVchtype = 6 Then
            tmpDBFieldData.Add(New Galaxy("AffectGoodsInSale", BSun.AffectGoodsInStkProduction))
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            tmpDBFieldData.Add(New Galaxy("AffectGoodsInSale", BSun.AffectGoodsInPurchase))
        End If
        ' AffectAccounting is stored as 0 or 1 from the matching side's flag, again only when the
        ' header's VchType equals InventryVchtype.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            If BSun.SaleAffectAccounting = False And vchData.VchType = InventryVchtype Then
                tmpDBFieldData.Add(New Galaxy("AffectAccounting", 0))
            ElseIf BSun.SaleAffectAccounting = True And vchData.VchType = InventryVchtype Then
                tmpDBFieldData.Add(New Galaxy("AffectAccounting", 1))
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            If BSun.PurAffectAccounting = False And vchData.VchType = InventryVchtype Then
                tmpDBFieldData.Add(New Galaxy("AffectAccounting", 0))
            ElseIf BSun.PurAffectAccounting = True And vchData.VchType = InventryVchtype Then
                tmpDBFieldData.Add(New Galaxy("AffectAccounting", 1))
            End If
        End If
        ' Each RecIssStk_* cell is copied only when it is non-empty, so blank cells leave the
        ' stored column unchanged rather than clearing it.
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectAcc).Value) > 0 Then tmpDBFieldData.Add(New Galaxy("RecIssStk_AffectAcc", KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectAcc).Value))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_OtherSideHere).Value) > 0 Then tmpDBFieldData.Add(New Galaxy("RecIssStk_OtherSideHere", KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_OtherSideHere).Value))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectHeadPost).Value) > 0 Then tmpDBFieldData.Add(New Galaxy("RecIssStk_AffectHeadPost", KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectHeadPost).Value))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectAmount).Value) > 0 Then tmpDBFieldData.Add(New Galaxy("RecIssStk_AffectAmount", KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectAmount).Value))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustParty).Value) > 0 Then tmpDBFieldData.Add(New Galaxy("RecIssStk_AdjustParty", KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustParty).Value))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustHere).Value) > 0 Then tmpDBFieldData.Add(New Galaxy("RecIssStk_AdjustHere", KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustHere).Value))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustHeadPost).Value) > 0 Then tmpDBFieldData.Add(New Galaxy("RecIssStk_AdjustHeadPost", KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustHeadPost).Value))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustAmount).Value) > 0 Then tmpDBFieldData.Add(New Galaxy("RecIssStk_AdjustAmount", KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustAmount).Value))
        ' BS_Adjustment is always reset to 0.
        tmpDBFieldData.Add(New Galaxy("BS_Adjustment", 0))


        ' The SET clause joins the pairs with commas in the order they were added; for example,
        ' pairs A = 1 and B = 2 give "A = 1,B = 2". SrNo is always the first pair, so the list is
        ' never empty and the SET clause always has at least one assignment.
        Dim str As String = ""
        str = str & "UPDATE BSunInfo set "
        For cnt As Integer = 0 To tmpDBFieldData.Count - 1
            Dim tmpD As Galaxy = tmpDBFieldData(cnt)
            If cnt > 0 Then str = str & ","
            str = str & tmpD.ColumnName & " = " & tmpD.ColumnValue
            tmpD = Nothing
        Next
        ' Apostrophes in FormID are doubled so the value stays inside its quoted string literal.
        ' The WHERE clause uses the raw GridRowIndex, while the SET side wrote SrNo through
        ' KP_LongValue.
        str = str & " where SrNo = " & GridRowIndex & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
        tmpDBFieldData = Nothing
        C_EQ.RunTmpSqlQueryExecute(str, 1)
    End Sub
End Class
