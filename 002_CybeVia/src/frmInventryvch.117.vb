' Writes one bill-sundry row of the current inventory voucher into the BSunInfo table. Values come
' from three places: the voucher header in vchData, the sundry master record passed in, and the
' matching row of the KpGridW2 grid. The method gathers column/value pairs in a list, choosing
' their signs and which columns appear by voucher type and by the sundry's sale-side or
' purchase-side flags. It then joins the pairs into a single UPDATE keyed by the grid row index
' and the form's FormID. Because it only updates, a BSunInfo row with that SrNo and FormID must
' already exist, or the statement changes no rows.
Imports GALRAZO

Imports PdfSharp
Imports CybeVia.TmpDatas
Imports CybeVia.vchData
Imports System.Math

Imports GALRAZO.NewGlobalConstant
Imports GALRAZO.GlobalConstant
Imports GALRAZO.MasterConfig
Imports ThoughtWorks.QRCode
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting
Imports EinvoiceInfo
Imports System.Data.SqlClient
Imports System.Globalization.DateTimeFormatInfo

Imports GodSpeed
Imports GALRAZO.STypes

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' GridRowIndex is both the grid row read here and the SrNo key written and matched in
    ''' BSunInfo, so grid order and stored serial numbers must stay aligned. Neither ByRef argument
    ''' is reassigned here.
    ''' </summary>
    Private Sub recbillSunSetting(ByRef GridRowIndex As Integer, ByRef BSun As MasterConfig.udtMasterBillSundry)
        Dim Sqllvlcmd As String
        Dim lint As Integer

        ' Each Galaxy pair becomes one "column = value" assignment in the SET clause. Values are
        ' placed into the SQL text as given, so any string value must already carry its own
        ' quoting.
        Dim lcollist As New List(Of Galaxy)


        lcollist.Add(New Galaxy("SrNo", CStr(KP_LongValue(CStr(GridRowIndex)))))
        lcollist.Add(New Galaxy("SeriesCode", CStr(KP_LongValue(CStr(vchData.SeriesCode)))))
        lcollist.Add(New Galaxy("VchType", CStr(InventryVchtype)))
        lcollist.Add(New Galaxy("BSCode", CStr(BSun.MasterCode)))
        ' The date is wrapped in # delimiters so the SQL text holds a date literal rather than a
        ' quoted string.
        lcollist.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        lcollist.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
        ' TranType is always written as 2 by this method.
        lcollist.Add(New Galaxy("TranType", CStr(2)))
        lcollist.Add(New Galaxy("VchCode", CStr(vchData.VchCode)))
        lcollist.Add(New Galaxy("Nature", CStr(BSun.Nature)))
        lcollist.Add(New Galaxy("AppliedOn", CStr(BSun.BSPercentAppliedOn)))

        ' A null CalculateOn cell is replaced in the grid itself, not only in the value written,
        ' so later reads of this row also see 0.00.
        If IsDBNull(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSCalculateOn).Value) Then
            KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSCalculateOn).Value = "0.00"
        End If
        lcollist.Add(New Galaxy("Calculateon", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSCalculateOn).Value, 0))))
        lcollist.Add(New Galaxy("Percentage", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAtRate).Value, 0))))

        ' Subtractive sundries are stored with a negated amount. For example, a grid amount of 50
        ' becomes -50, and an additive amount of 50 stays 50. The same sign rule repeats for
        ' BSNetAmount, TaxAmount and ZeroTax.
        If BSun.Type = GlobalConstant.BSType_Subtractive Then
            lcollist.Add(New Galaxy("Amount", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value * (-1), 0))))
        Else
            lcollist.Add(New Galaxy("Amount", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value, 0))))
        End If



        ' Types 40, 41, 5 and 31 appear in both the sale list and the purchase list. Because the
        ' purchase test is an ElseIf, those types always take the sale-side branch here. Types in
        ' neither list get no BSNetAmount column at all.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            ' A net amount is written only when the sundry affects accounting and adjusts either
            ' the goods amount or the party amount. If it affects accounting but adjusts neither,
            ' no BSNetAmount column is added, and the stored value stays as it was.
            If (BSun.SaleAffectAccounting And (BSun.SaleAdjustInAmt Or BSun.SaleAdjustPartyAmt)) Then
                If BSun.Type = GlobalConstant.BSType_Subtractive Then
                    lcollist.Add(New Galaxy("BSNetAmount", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value * (-1), 0))))
                Else
                    lcollist.Add(New Galaxy("BSNetAmount", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value, 0))))
                End If
            ElseIf (Not BSun.SaleAffectAccounting) Then
                lcollist.Add(New Galaxy("BSNetAmount", CStr(0)))
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' Purchase-side counterpart of the sale rule above, using the Pur flags. It is reached
            ' only for purchase-list types outside the sale list.
            If (BSun.PurAffectAccounting And (BSun.PurAdjustInAmt Or BSun.PurAdjustPartyAmt)) Then
                If BSun.Type = GlobalConstant.BSType_Subtractive Then
                    lcollist.Add(New Galaxy("BSNetAmount", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value * (-1), 0))))
                Else
                    lcollist.Add(New Galaxy("BSNetAmount", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value, 0))))
                End If
            ElseIf (Not BSun.PurAffectAccounting) Then
                lcollist.Add(New Galaxy("BSNetAmount", CStr(0)))
            End If
        End If

        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            ' VB's And binds tighter than Or, so this reads as (not applied on 3 And not a cess
            ' nature) Or (no accounting effect). For example, a cess sundry that affects
            ' accounting gets TaxAmount 0, while the same sundry without an accounting effect gets
            ' its full signed amount.
            If ((Not (BSun.BSPercentAppliedOn = 3)) And (Not (BSun.Nature = BSNature_CessonGST Or BSun.Nature = BSNature_AddCessonGST)) Or (Not BSun.SaleAffectAccounting)) Then
                If BSun.Type = GlobalConstant.BSType_Subtractive Then
                    lcollist.Add(New Galaxy("TaxAmount", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value * (-1), 0))))
                Else
                    lcollist.Add(New Galaxy("TaxAmount", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value, 0))))
                End If

            Else
                lcollist.Add(New Galaxy("TaxAmount", CStr(0)))
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' Same precedence and outcome as the sale-side test, but judged on
            ' PurAffectAccounting.
            If ((Not (BSun.BSPercentAppliedOn = 3)) And (Not (BSun.Nature = BSNature_CessonGST Or BSun.Nature = BSNature_AddCessonGST)) Or (Not BSun.PurAffectAccounting)) Then
                If BSun.Type = GlobalConstant.BSType_Subtractive Then
                    lcollist.Add(New Galaxy("TaxAmount", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value * (-1), 0))))
                Else
                    lcollist.Add(New Galaxy("TaxAmount", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value, 0))))
                End If
            Else
                lcollist.Add(New Galaxy("TaxAmount", CStr(0)))
            End If
        End If

        ' Stock-transfer (5), stock-journal (8) and production (6) types are tested first, each
        ' against its own AffectGoods flag. When that flag is off, or Type is neither subtractive
        ' nor additive, no ZeroTax column is written, unlike the sale and purchase branches, which
        ' write 0.
        If InventryVchtype = 5 Then
            If BSun.AffectGoodsInStkTransfer Then
                If BSun.Type = GlobalConstant.BSType_Subtractive Then
                    lcollist.Add(New Galaxy("ZeroTax", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value * (-1), 0))))
                ElseIf BSun.Type = GlobalConstant.BSType_Additive Then
                    lcollist.Add(New Galaxy("ZeroTax", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value, 0))))
                End If
            End If
        ElseIf InventryVchtype = 8 Then
            If BSun.AffectGoodsInStkJournal Then
                If BSun.Type = GlobalConstant.BSType_Subtractive Then
                    lcollist.Add(New Galaxy("ZeroTax", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value * (-1), 0))))
                ElseIf BSun.Type = GlobalConstant.BSType_Additive Then
                    lcollist.Add(New Galaxy("ZeroTax", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value, 0))))
                End If
            End If
        ElseIf InventryVchtype = 6 Then
            If BSun.AffectGoodsInStkProduction Then
                If BSun.Type = GlobalConstant.BSType_Subtractive Then
                    lcollist.Add(New Galaxy("ZeroTax", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value * (-1), 0))))
                ElseIf BSun.Type = GlobalConstant.BSType_Additive Then
                    lcollist.Add(New Galaxy("ZeroTax", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value, 0))))
                End If
            End If
        ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then

            ' ZeroTax carries the signed amount only when the sundry affects both goods and
            ' accounting on the sale side; otherwise it is written as 0. Types 40 and 41 match no
            ' ZeroTax branch, so they never get this column.
            If BSun.AffectGoodsInSale And BSun.SaleAffectAccounting Then
                If BSun.Type = GlobalConstant.BSType_Subtractive Then
                    lcollist.Add(New Galaxy("ZeroTax", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value * (-1), 0))))
                ElseIf BSun.Type = GlobalConstant.BSType_Additive Then
                    lcollist.Add(New Galaxy("ZeroTax", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value, 0))))
                End If
            Else
                lcollist.Add(New Galaxy("ZeroTax", CStr(0)))
            End If

        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' 8, 6, 5 and 31 are already caught by earlier branches, so this purchase branch
            ' serves only the remaining purchase types.
            If BSun.AffectGoodsInPurchase And BSun.PurAffectAccounting Then
                If BSun.Type = GlobalConstant.BSType_Subtractive Then
                    lcollist.Add(New Galaxy("ZeroTax", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value * (-1), 0))))
                ElseIf BSun.Type = GlobalConstant.BSType_Additive Then
                    lcollist.Add(New Galaxy("ZeroTax", CStr(KP_DoubleValue(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAmount).Value, 0))))
                End If
            Else
                lcollist.Add(New Galaxy("ZeroTax", CStr(0)))
            End If
        End If

        ' As with the net amount, 5 and 31 fall to the sale side for the posting account. Posting
        ' columns are written only when vchData.VchType equals InventryVchtype; otherwise
        ' AccountPost and AdjustInSaleAmt are left unchanged.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            If (Not BSun.SaleAdjustInAmt) And vchData.VchType = InventryVchtype Then
                ' When the master does not fix its own account head, the grid's posting cell is
                ' used through Val. Val yields 0 when the cell text does not start with a number.
                If BSun.SaleSpcAccHere = True Then
                    lcollist.Add(New Galaxy("AccountPost", CStr(BSun.SaleAccHeadPost)))
                Else
                    lcollist.Add(New Galaxy("AccountPost", CStr(Val(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAccountPost).Value))))
                End If
                ' CStr of a Boolean gives "True" or "False", and that word is what lands in the
                ' SQL text for AdjustInSaleAmt.
                lcollist.Add(New Galaxy("AdjustInSaleAmt", CStr(BSun.SaleAdjustInAmt)))
            ElseIf BSun.SaleAdjustInAmt And vchData.VchType = InventryVchtype Then
                ' When the sundry adjusts into the goods amount, posting goes to STypes.GoodsAcc
                ' instead of a sundry-specific head.
                lcollist.Add(New Galaxy("AccountPost", CStr(STypes.GoodsAcc)))
                lcollist.Add(New Galaxy("AdjustInSaleAmt", CStr(BSun.SaleAdjustInAmt)))
            End If

            'Purchage Time------------------------------------------------------------------------------------------------------------------
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            If (Not BSun.PurAdjustInAmt) And vchData.VchType = InventryVchtype Then
                If BSun.PurSpcAccHere = True Then
                    lcollist.Add(New Galaxy("AccountPost", CStr(BSun.PurAccHeadPost)))
                Else
                    lcollist.Add(New Galaxy("AccountPost", CStr(Val(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_BSAccountPost).Value))))
                End If
                ' The purchase-side adjust flag is stored in the same AdjustInSaleAmt column as
                ' the sale-side one.
                lcollist.Add(New Galaxy("AdjustInSaleAmt", CStr(BSun.PurAdjustInAmt)))
            ElseIf BSun.PurAdjustInAmt And vchData.VchType = InventryVchtype Then
                lcollist.Add(New Galaxy("AccountPost", CStr(STypes.GoodsAcc)))
                lcollist.Add(New Galaxy("AdjustInSaleAmt", CStr(BSun.PurAdjustInAmt)))
            End If
        End If


        ' Party posting follows the same pattern as the account posting, but uses the party-adjust
        ' flags and the grid's AccountPartyPost cell as the fallback.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            If (Not BSun.SaleAdjustPartyAmt) And vchData.VchType = InventryVchtype Then
                If BSun.SaleSpcPartyHere = True Then
                    lcollist.Add(New Galaxy("AccountPartyPost", CStr(BSun.SalePartyHeadPost)))
                Else
                    lcollist.Add(New Galaxy("AccountPartyPost", CStr(Val(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_AccountPartyPost).Value))))
                End If
            ElseIf BSun.SaleAdjustPartyAmt And vchData.VchType = InventryVchtype Then
                ' When the sundry adjusts the party amount, no separate party head applies, so 0
                ' is written.
                lcollist.Add(New Galaxy("AccountPartyPost", CStr(0)))
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            If (Not BSun.PurAdjustPartyAmt) And vchData.VchType = InventryVchtype Then
                If BSun.PurSpcPartyHere = True Then
                    lcollist.Add(New Galaxy("AccountPartyPost", CStr(BSun.PurPartyHeadPost)))
                Else
                    lcollist.Add(New Galaxy("AccountPartyPost", CStr(Val(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.GrdTag_AccountPartyPost).Value))))
                End If
            ElseIf BSun.PurAdjustPartyAmt And vchData.VchType = InventryVchtype Then
                lcollist.Add(New Galaxy("AccountPartyPost", CStr(0)))
            End If
        End If

        ' These columns are written for every voucher type. The multi-currency fields are always
        ' zeroed, so the stored sundry carries no currency conversion.
        lcollist.Add(New Galaxy("BSType", CStr(BSun.Type)))
        lcollist.Add(New Galaxy("BSPerRs", CStr(BSun.BSFedAs)))
        lcollist.Add(New Galaxy("BS_MultiCurrency", CStr(0)))
        lcollist.Add(New Galaxy("BS_CurrCode", CStr(0)))
        lcollist.Add(New Galaxy("BS_CurrRate", CStr(0)))

        ' The AffectGoodsInSale column holds whichever goods flag matches the voucher kind. For
        ' example, a stock journal (8) stores AffectGoodsInStkJournal here. Types 40 and 41 match
        ' no branch and leave the column untouched.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            lcollist.Add(New Galaxy("AffectGoodsInSale", CStr(BSun.AffectGoodsInSale))) ' Sale & Purchase,Stock Transfer, Stock Journal, Production New Fields added in 23Sep2005
        ElseIf InventryVchtype = 5 Then
            lcollist.Add(New Galaxy("AffectGoodsInSale", CStr(BSun.AffectGoodsInStkTransfer))) ' Sale & Purchase,Stock Transfer, Stock Journal, Production New Fields added in 23Sep2005
        ElseIf InventryVchtype = 8 Then
            lcollist.Add(New Galaxy("AffectGoodsInSale", CStr(BSun.AffectGoodsInStkJournal))) ' Sale & Purchase,Stock Transfer, Stock Journal, Production New Fields added in 23Sep2005
        ElseIf InventryVchtype = 6 Then
            lcollist.Add(New Galaxy("AffectGoodsInSale", CStr(BSun.AffectGoodsInStkProduction))) ' Sale & Purchase,Stock Transfer, Stock Journal, Production New Fields added in 23Sep2005
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            lcollist.Add(New Galaxy("AffectGoodsInSale", CStr(BSun.AffectGoodsInPurchase))) ' Sale & Purchase,Stock Transfer,  New Fields added in 23Sep2005
        End If

        ' AffectAccounting is stored as 1 or 0 rather than a Boolean word, and only when the
        ' header voucher type matches InventryVchtype.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            If (Not BSun.SaleAffectAccounting) And vchData.VchType = InventryVchtype Then
                lcollist.Add(New Galaxy("AffectAccounting", CStr(0)))
            ElseIf (BSun.SaleAffectAccounting) And vchData.VchType = InventryVchtype Then
                lcollist.Add(New Galaxy("AffectAccounting", CStr(1)))

            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            If (Not BSun.PurAffectAccounting) And vchData.VchType = InventryVchtype Then
                lcollist.Add(New Galaxy("AffectAccounting", CStr(0)))
            ElseIf (BSun.PurAffectAccounting) And vchData.VchType = InventryVchtype Then
                lcollist.Add(New Galaxy("AffectAccounting", CStr(1)))
            End If
        End If

        ' Each received/issued-stock cell is written only when it holds text. Blank cells add no
        ' assignment, so the existing BSunInfo value survives.
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AffectAcc).Value) > 0 Then lcollist.Add(New Galaxy("RecIssStk_AffectAcc", CStr(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AffectAcc).Value)))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_OtherSideHere).Value) > 0 Then lcollist.Add(New Galaxy("RecIssStk_OtherSideHere", CStr(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_OtherSideHere).Value)))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AffectHeadPost).Value) > 0 Then lcollist.Add(New Galaxy("RecIssStk_AffectHeadPost", CStr(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AffectHeadPost).Value)))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AffectAmount).Value) > 0 Then lcollist.Add(New Galaxy("RecIssStk_AffectAmount", CStr(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AffectAmount).Value)))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AdjustParty).Value) > 0 Then lcollist.Add(New Galaxy("RecIssStk_AdjustParty", CStr(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AdjustParty).Value)))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AdjustHere).Value) > 0 Then lcollist.Add(New Galaxy("RecIssStk_AdjustHere", CStr(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AdjustHere).Value)))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AdjustHeadPost).Value) > 0 Then lcollist.Add(New Galaxy("RecIssStk_AdjustHeadPost", CStr(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AdjustHeadPost).Value)))
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AdjustAmount).Value) > 0 Then lcollist.Add(New Galaxy("RecIssStk_AdjustAmount", CStr(KpGridW2.Grid.Rows(GridRowIndex).Cells(Me.RecIssStk_AdjustAmount).Value)))

        ' BS_Adjustment is always reset to 0 on every save.
        lcollist.Add(New Galaxy("BS_Adjustment", CStr(0)))


        ' The statement is built as text: the table name, then the pairs joined by commas, then
        ' the WHERE clause.
        Sqllvlcmd = ""
        Sqllvlcmd = Sqllvlcmd + "UPDATE BSunInfo set "


        ' A comma goes before every pair except the first. For example, three pairs give "SrNo =
        ' 3,SeriesCode = 1,VchType = 9". The list is never empty, because SrNo is always added
        ' first.
        For lint = 0 To lcollist.Count - 1
            Dim strcollist As Galaxy = lcollist(lint)
            If lint > 0 Then
                Sqllvlcmd = Sqllvlcmd + ","
            End If
            Sqllvlcmd = Sqllvlcmd & strcollist.ColumnName & " = " & strcollist.ColumnValue
            ' This only clears the loop's local reference; the list still holds the pair.
            strcollist = Nothing
        Next

        ' FormID is quoted as text while SrNo is the raw row index, so the key matches the same
        ' SrNo value written in the SET clause.
        Sqllvlcmd = Sqllvlcmd & " where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
        ' The finished statement is passed to C_EQ.RunTmpSqlQueryExecute with a second argument of
        ' 1.
        C_EQ.RunTmpSqlQueryExecute(Sqllvlcmd, 1)
    End Sub

End Class
