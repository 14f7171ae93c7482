' Recalculates one row of the voucher's item grid after one of its cells has been edited. It keeps
' quantities in the main, alternate and sub units, prices, free quantities, GST component amounts
' and foreign-currency copies consistent with each other. Every figure is read from and written
' back to the row's cells in KpGridW1.Grid, so each step sees what the steps before it wrote, and
' the order of the blocks matters. Settings come from shared objects such as STypes, VchSer and
' GlobalConstant. The two tax dialogs exchange figures with the grid through MasterStuctures.ItmV.
Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' ColNumber names the column that changed and picks which blocks run. Each block tests it on
    ''' its own, so one call can pass through several, as a NetPriceAllUnit edit does. RowNumber is
    ''' honoured only when fromCurrentRow is True; otherwise it is replaced by the grid's current
    ''' row. Whatever column was edited, the method ends by recomputing the tax amounts from the
    ''' row's AmtBeforTax and rates, then stamping the currency code and the multi-currency copies.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer, Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)
        ' Any runtime error jumps to err_priceq, for example a CDbl that cannot convert a cell's
        ' text. The handler does not resume, so the remaining steps are skipped, and cells written
        ' before the failure keep their new values.
        On Error GoTo err_priceq
        Dim tmpIGSTP As Double
        Dim ItmIdx As Long
        Dim AddFldStr1 As String
        Dim AddFldStr2 As String
        Dim AddFldStr3 As String
        Dim AddFldStr As String
        Dim stloc As New Integer
        Dim ItmInfo As GALRAZO.NewMasterService.udtMasterItem

        Dim cCell As DataGridViewCell
        Dim ctxt As String
        Dim searchitm As String
List:
        stloc = 1
        ' RowNumber is ByRef. When the caller does not ask for a specific row and passed a
        ' variable, that variable is also set to the current row index here.
        If fromCurrentRow = False Then RowNumber = KpGridW1.Grid.CurrentRow.Index
        ' "No Where" fills the three field slots so that, when fewer than three additional fields
        ' are configured, the unused slots never equal "Alt Qty", "Sub Qty" or "Main Qty" in the
        ' quantity guards below.
        AddFldStr1 = "No Where"
        AddFldStr2 = "No Where"
        AddFldStr3 = "No Where"
        AddFldStr = "No Where"
        ' Only counts of 1, 2 or 3 copy field sources into the slots. Any other count leaves all
        ' three at the placeholder, so the field-name part of every quantity guard passes and
        ' derived quantities are always recomputed.
        If VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
            AddFldStr1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
        ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then
            AddFldStr1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            AddFldStr2 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
        ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then
            AddFldStr1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            AddFldStr2 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
            AddFldStr3 = VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough
        End If
        AddFldStr = VchSer.udtMasterConfigAddFld.FormulaStringThrough
        ' Rows with an empty or unset item name are left untouched. Len of Nothing is 0, so a
        ' blank new row leaves here before any arithmetic or any currency stamping.
        If Len(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub
        ' AmtBeforTax starts each pass as NetAmt passed through KPCurrencyFormat with 2 places.
        ' Later blocks may replace it, for example a price edit, and the closing tax pass works
        ' from whatever value it holds by then.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value, 2)
        ' This branch runs for any edited column except NetAmt, and only when the row already
        ' carries a non-zero TaxAmt or tax rates are hidden. NetAmt edits take the ElseIf branch
        ' instead. VB's And and Or evaluate both operands, so the TaxAmt cell is read even when
        ' HideTaxRate is set.
        If ColNumber <> GrdTag_NetAmt And (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value <> 0 Or STypes.HideTaxRate) Then
            ' An additional-cess rate that Val reads as zero is rewritten as the text "0.00", so
            ' that cell holds an explicit value before later steps convert and sum the rates.
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = "0.00"
            End If
            stloc = 15
            ' The test reads the grid's current cell rather than ColNumber, so its outcome depends
            ' on which cell has focus. It fires only for the price column under TaxType 2 with
            ' tax-inclusive pricing, CalMRP off and TypeTrans 1.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And STypes.TaxType = 2 And STypes.TaxInclu And Not STypes.CalMRP And STypes.TypeTrans = 1 Then
                stloc = 16
                ' TaxAmt receives NetAmt less the IGST, CGST and SGST amounts held in the shared
                ' MasterStuctures.ItmV, not this row's amount cells. Example: NetAmt 1180 with
                ' ItmV.IGSTAmt 180 and the other two 0 gives 1000.00.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value) - (MasterStuctures.ItmV.IGSTAmt + MasterStuctures.ItmV.CGSTAmt + MasterStuctures.ItmV.SGSTAmt)), 2)
                stloc = 17
            End If
            stloc = 18
            stloc = 19
        ElseIf ColNumber = GrdTag_NetAmt Then
            stloc = 20
            stloc = 21
            ' A NetAmt edit makes the typed amount the pre-tax base. Either the quantity or the
            ' price is then solved from it, so that the amount, quantity and price stay in step.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value, 2)
            stloc = 22
            stloc = 23
            ' With AutoCalculateQty on, the price is kept and the quantity is solved: NetAmt 500
            ' at NetPriceAllUnit 25 gives 20. With it off, the quantity is kept and the price is
            ' solved instead.
            If VchSer.AutoCalculateQty = True Then
                stloc = 24
                ' Qty goes through KPCurrencyFormat with 2 places, while MainQty goes through
                ' KPQuantityFormat with the configured QtyDecimal, so the two cells can show the
                ' same quotient at different precisions.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
                stloc = 25
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                stloc = 26
            Else
                stloc = 27
                ' The price is computed first over Qty and then over MainQty, and the MainQty
                ' result is the one the cell keeps. Example: NetAmt 500 with MainQty 20 gives 25
                ' at ItemPriceDecimal places.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                stloc = 28
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                stloc = 29
            End If
            stloc = 30
            stloc = 31
            ' Unset rate cells are set to 0 because all five rates are converted with CDbl and
            ' used as multipliers just below.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = 0
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = 0
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = 0
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = 0
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = 0
            stloc = 32
            stloc = 33
            ' tmpIGSTP is the sum of all five rates: IGST, cess, additional cess, CGST and SGST.
            ' It forms the 100 + rate divisor that backs the tax out of a tax-inclusive NetAmt.
            tmpIGSTP = CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value)
            stloc = 34
            stloc = 35
            ' Each component is NetAmt / (100 + total rate) × its own rate, so the parts divide up
            ' the tax contained in NetAmt. Example: NetAmt 1180 with IGST 18 and the rest 0 gives
            ' IGSTAmt 1180 / 118 × 18 = 180.00. With CGST 9 and SGST 9 instead, each gets 90.00.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + tmpIGSTP)) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value), 2)
            stloc = 36
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + tmpIGSTP)) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value), 2)
            stloc = 37
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + tmpIGSTP)) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value), 2)
            stloc = 38
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + tmpIGSTP)) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value), 2)
            stloc = 39
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + tmpIGSTP)) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value), 2)
            stloc = 40
            ' TaxAmt becomes the sum of the five component amounts just written, for example 90 +
            ' 90 = 180.00. The closing tax pass further down may replace these figures again from
            ' AmtBeforTax.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)
            stloc = 41
            stloc = 42
            stloc = 43
            stloc = 44
            stloc = 45
            ' Under TaxType 2, exclusive pricing and TypeTrans 1, a NetAmt edit (judged again by
            ' the current cell) opens the item-wise tax dialog. The item's tax category is loaded,
            ' the row's figures are staged in MasterStuctures.ItmV, the dialog is shown, and ItmV
            ' is then copied back into the row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And STypes.TaxType = 2 And Not STypes.TaxInclu And STypes.TypeTrans = 1 Then
                stloc = 46
                ' The item name is mapped to its master code. That code, the name and the voucher
                ' date load the item record whose HSN code and tax category are used below.
                ItmIdx = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value, GlobalConstant.eMasterType.Item, 0)
                cCell = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName)
                ctxt = cCell.Value
                ' The remaining arguments are fixed values passed as they stand. The name text
                ' handed to the call is written back into the cell right after it.
                ItmInfo = GALRAZO.NewMasterService.LoadItemInfo_Vch(ItmIdx, ctxt, True, 0, 9, vchData.VchDate, False, False, 0, False, False, 201, "", "", "", 1)
                cCell.Value = ctxt
                ' With binds the dotted members to MasterStuctures.ItmV, the shared structure
                ' through which the row's tax figures reach the dialog and are read back once it
                ' closes.
                With MasterStuctures.ItmV
                    stloc = 49

                    ' frmItemWise.ItmHSNCode is first taken from the item master. Before the
                    ' dialog opens, it is replaced with the row's HSNCode cell.
                    frmItemWise.ItmHSNCode = ItmInfo.HSNCodeGST
                    stloc = 50
                    stloc = 51
                    stloc = 52
                    stloc = 53
                    stloc = 54
                    ' TaxCat is not declared in this method, so the category loaded for this item
                    ' and voucher date stays in that outer variable after the method returns. Its
                    ' Type, rates and cess switches feed ItmV and the dialog.
                    TaxCat = GlobalConstant.C_MConfig.LoadTaxCategory(ItmInfo.TaxCategory, vchData.VchDate)
                    stloc = 55
                    stloc = 56
                    stloc = 57
                    stloc = 58
                    stloc = 59
                    stloc = 60
                    stloc = 61
                    ' Region 1 sets Local_Central to False. Any other Region value, 0 included,
                    ' sets it to True.
                    If STypes.Region = 1 Then
                        stloc = 62
                        frmItemWise.Local_Central = False
                        stloc = 63
                    Else
                        stloc = 64
                        frmItemWise.Local_Central = True
                        stloc = 65
                    End If
                    stloc = 66
                    stloc = 67
                    ' CompInfo.ItemWiseFinalAmt is set to 0 before every item-wise dialog, so it
                    ' starts from zero for this item whatever an earlier call left there.
                    CompInfo.ItemWiseFinalAmt = 0
                    stloc = 68
                    stloc = 69
                    stloc = 70
                    stloc = 71
                    ' ItmV is staged entirely from the current row: TaxCalOn from ListPriceMU, the
                    ' tax type from the category, rates and amounts from their cells, then the
                    ' cess and additional-cess values last.
                    .TaxCalOn = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                    stloc = 72
                    .TaxType = TaxCat.Type
                    stloc = 73
                    .IGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
                    stloc = 74
                    .CGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
                    stloc = 75
                    .SGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
                    stloc = 76
                    stloc = 77
                    .IGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value
                    stloc = 78
                    .CGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value
                    stloc = 79
                    .SGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value
                    stloc = 80
                    stloc = 81
                    .TaxAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value
                    stloc = 82
                    .NetAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
                    stloc = 83
                    .HSNCode = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                    stloc = 84
                    stloc = 85
                    stloc = 86
                    .CessPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value
                    .ACessPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value
                    .CessAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value
                    .ACessAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value
                    stloc = 87
                    stloc = 88
                    ' With HideTaxRate True the dialog is skipped. The copy-back below then
                    ' returns the rates, GST amounts and HSN code just staged from the row to
                    ' their cells unchanged.
                    If STypes.HideTaxRate = False Then
                        stloc = 89
                        stloc = 90
                        ' The dialog is given the category's IGST, CGST and SGST rates. These come
                        ' from a different source than the row's rate cells staged in ItmV a few
                        ' steps above.
                        frmItemWise.ItmIGSTRate = TaxCat.TaxIGST
                        stloc = 91
                        frmItemWise.ItmCGSTRate = TaxCat.TaxCGST
                        stloc = 92
                        frmItemWise.ItmSGSTRate = TaxCat.TaxSGST
                        stloc = 93
                        stloc = 94
                        stloc = 95
                        stloc = 96
                        ' The taxable amount shown in the dialog is quantity × NetPriceAllUnit.
                        ' The MainQty product is the one that stays: MainQty 4 at 250 gives 1000.
                        frmItemWise.ItmTaxableAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
                        stloc = 97
                        frmItemWise.ItmTaxableAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
                        stloc = 98
                        stloc = 99
                        ' The heading text is built from the category's IGST rate passed through
                        ' KPCurrencyFormat with 2 places.
                        frmItemWise.HeadingGSTRate = "GST Rate : " & GlobalConstant.KPCurrencyFormat(TaxCat.TaxIGST, 2) & " %"
                        stloc = 100
                        frmItemWise.ItmHSNCode = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                        ' The dialog's cess and additional-cess switches come from the tax
                        ' category, not from whether the row has cess rates.
                        frmItemWise.Cess_Enable = TaxCat.EnableCess
                        frmItemWise.ACess_Enable = TaxCat.EnableACess
                        ' ShowDialog(Me) blocks until the dialog closes, with this form as owner.
                        ' The dialog is then disposed, and every later call sets its properties
                        ' again before showing it.
                        frmItemWise.ShowDialog(Me)
                        stloc = 101
                        frmItemWise.Dispose()
                        stloc = 102
                        stloc = 103
                        stloc = 104
                    End If
                    stloc = 105
                    stloc = 106
                    ' Copy-back: the three rates, the three GST amounts and the HSN code come from
                    ' ItmV. Cess and additional-cess fields are not copied back in this branch.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = .IGSTPer
                    stloc = 107
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = .CGSTPer
                    stloc = 108
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = .SGSTPer
                    stloc = 109
                    stloc = 110
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = .IGSTAmt
                    stloc = 111
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = .CGSTAmt
                    stloc = 112
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = .SGSTAmt
                    stloc = 113
                    stloc = 114
                    ' TaxAmt here takes the row's AmtBeforTax, which this pass set from NetAmt at
                    ' its start.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value
                    stloc = 115
                    ' NetAmt becomes ItmV.NetAmt after the dialog, passed through KPCurrencyFormat
                    ' at CurrencyDecimalPlace places.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(.NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    stloc = 116
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value = .HSNCode
                    stloc = 117
                    stloc = 118
                    stloc = 119
                    ' The TaxType cell shows ItmV.TaxTypeName. That field is not staged above, so
                    ' its text is whatever ItmV holds when the copy-back runs.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxType).Value = .TaxTypeName
                    stloc = 120
                    stloc = 123
                    stloc = 125
                End With
            End If
            stloc = 126
            stloc = 127
            stloc = 128
            ' Tax-inclusive counterpart of the block above, using frmItemInc. The gate is the same
            ' except that TaxInclu must be set and CalMRP off. Unlike the exclusive branch, it
            ' opens its dialog regardless of HideTaxRate and copies the cess fields back as well.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And STypes.TaxType = 2 And STypes.TaxInclu And Not STypes.CalMRP And STypes.TypeTrans = 1 Then
                stloc = 132
                ItmIdx = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value, GlobalConstant.eMasterType.Item, 0)
                cCell = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName)
                searchitm = cCell.Value
                ItmInfo = GALRAZO.NewMasterService.LoadItemInfo_Vch(ItmIdx, searchitm, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                cCell.Value = searchitm
                With MasterStuctures.ItmV
                    ' As in the exclusive branch, the dialog's HSN code is first set from the item
                    ' master and replaced with the row's HSNCode cell before showing.
                    frmItemInc.ItmHSNCode = ItmInfo.HSNCodeGST
                    stloc = 133
                    stloc = 134
                    stloc = 135
                    stloc = 136
                    stloc = 137
                    TaxCat = GlobalConstant.C_MConfig.LoadTaxCategory(ItmInfo.TaxCategory, vchData.VchDate)
                    stloc = 138
                    stloc = 139
                    stloc = 140
                    stloc = 141
                    stloc = 142
                    stloc = 143
                    stloc = 144
                    If STypes.Region = 1 Then
                        stloc = 145
                        frmItemInc.Local_Central = False
                        stloc = 146
                    Else
                        stloc = 147
                        frmItemInc.Local_Central = True
                        stloc = 148
                    End If
                    stloc = 149
                    stloc = 150
                    CompInfo.ItemWiseFinalAmt = 0
                    stloc = 151
                    stloc = 152
                    stloc = 153
                    .TaxCalOn = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                    stloc = 154
                    .TaxType = TaxCat.Type
                    stloc = 155
                    .IGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
                    stloc = 156
                    .CGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
                    stloc = 157
                    .SGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
                    stloc = 158
                    stloc = 159
                    .IGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value
                    stloc = 160
                    .CGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value
                    stloc = 161
                    .SGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value
                    stloc = 162
                    stloc = 163
                    ' In this branch, ItmV.TaxAmt and ItmV.NetAmt both start as the row's
                    ' tax-inclusive NetAmt.
                    .TaxAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
                    stloc = 164
                    .NetAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
                    stloc = 165
                    .HSNCode = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                    stloc = 166
                    stloc = 167
                    stloc = 168
                    stloc = 169
                    .CessPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value
                    .ACessPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value
                    .CessAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value
                    .ACessAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value
                    stloc = 171
                    stloc = 172
                    ' The rates shown by frmItemInc come from the tax category, while ItmV holds
                    ' the rates taken from the row's cells.
                    frmItemInc.ItmIGSTRate = TaxCat.TaxIGST
                    stloc = 173
                    frmItemInc.ItmCGSTRate = TaxCat.TaxCGST
                    stloc = 174
                    frmItemInc.ItmSGSTRate = TaxCat.TaxSGST
                    stloc = 175
                    stloc = 176
                    stloc = 177
                    stloc = 178
                    ' tmpIGST, tmpCGST, tmpSGST and tmpICSAmt are not declared in this method, so
                    ' they keep these values after it ends. tmpICSAmt is 100 plus the three rates:
                    ' IGST 18 with CGST and SGST 0 gives 118.
                    tmpIGST = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
                    stloc = 179
                    tmpCGST = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
                    stloc = 180
                    tmpSGST = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
                    stloc = 181
                    stloc = 182
                    tmpICSAmt = tmpIGST + tmpCGST + tmpSGST + 100
                    stloc = 183
                    stloc = 184
                    ' The dialog's taxable amount is the inclusive NetAmt itself, not quantity ×
                    ' price as in the exclusive branch.
                    frmItemInc.ItmTaxableAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
                    frmItemInc.ItmHSNCode = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                    frmItemInc.Cess_Enable = TaxCat.EnableCess
                    frmItemInc.ACess_Enable = TaxCat.EnableACess
                    stloc = 185
                    ' Shown modally with this form as owner and disposed once closed, the same
                    ' pattern as frmItemWise.
                    frmItemInc.ShowDialog(Me)
                    stloc = 186
                    frmItemInc.Dispose()
                    stloc = 187
                    stloc = 188
                    stloc = 189
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = .IGSTPer
                    stloc = 190
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = .CGSTPer
                    stloc = 191
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = .SGSTPer
                    stloc = 192
                    stloc = 193
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = .IGSTAmt
                    stloc = 194
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = .CGSTAmt
                    stloc = 195
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = .SGSTAmt
                    stloc = 196
                    ' Cess and additional-cess rates and amounts come back from ItmV as well, so
                    ' whatever the dialog leaves in those fields replaces the row's values.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = .CessPer
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = .ACessPer
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = .CessAmt
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = .ACessAmt
                    stloc = 197
                    ' TaxAmt is NetAmt less the three GST amounts read back from ItmV; cess
                    ' amounts are not subtracted. Example: NetAmt 1180 with IGSTAmt 180 gives
                    ' 1000.00.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value - (.IGSTAmt + .CGSTAmt + .SGSTAmt), 2)
                    stloc = 199
                    stloc = 200
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value = .HSNCode
                    stloc = 201
                    stloc = 202
                    stloc = 203
                    stloc = 204
                    stloc = 205
                End With
            End If
            stloc = 206
            stloc = 207
            stloc = 208
            stloc = 209
            stloc = 210
            stloc = 211
            stloc = 212
        End If
        stloc = 213
        ' A price edit spreads the entered price over the three units according to
        ' PerUnitSelection. That cell names the unit the price is for, and the quantity for that
        ' unit gives NetAmt.
        If ColNumber = GrdTag_NetPriceAllUnit Then
            stloc = 214
            ' AmtBeforTax is NetPriceAllUnit × Qty at 2 places. No later step for a price edit
            ' changes it, so the closing tax pass starts from this product.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, 2)
            stloc = 216
            stloc = 217
            ' Price per main unit: NetPriceMU takes the price, and NetAmt ends as price × MainQty,
            ' since the Qty product is computed first and replaced. The alternate and sub prices
            ' are that NetAmt over AltQty and SubQty. Example: 50 × MainQty 10 = 500; AltQty 2
            ' gives 250, SubQty 100 gives 5.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                stloc = 218
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                stloc = 219
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                stloc = 220
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                stloc = 221
                stloc = 222
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, 2)
                stloc = 223
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, 2)
                stloc = 224
                stloc = 225
                stloc = 226
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                stloc = 227
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
                stloc = 228
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                stloc = 229
                stloc = 230
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                stloc = 231
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                stloc = 232
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                stloc = 233
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
                stloc = 234
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                stloc = 235
                stloc = 236
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                stloc = 237
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                stloc = 238
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                stloc = 239
                stloc = 240
                stloc = 241
                stloc = 242
            End If
            stloc = 243
            stloc = 244
            stloc = 248
        End If
        stloc = 249
        stloc = 250
        ' After a price edit, ListPriceAllUnit is set to the entered net price, so the two cells
        ' hold the same value.
        If ColNumber = GrdTag_NetPriceAllUnit Then
            stloc = 251
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
            stloc = 252
        End If
        stloc = 253
        stloc = 266

        ' Edits to quantity, free quantity, the alternate conversion factor or ListPriceMU
        ' re-derive the other unit quantities. The Unit cell says which unit the row's quantity is
        ' entered in, and the three branches cover Unit equal to MainUnit, AltUnit or SubUnit. A
        ' ListPriceMU edit skips the main-unit branch.
        If ColNumber = GrdTag_Qty Or ColNumber = GrdTag_FreeQty Or ColNumber = GrdTag_MainQty Or ColNumber = GrdTag_ConFAU Or ColNumber = GrdTag_ListPriceMU Then
            stloc = 405
            stloc = 406
            ' Entered in the main unit: AltQty is derived from MainQty first and SubQty
            ' afterwards, because two of the sub-unit forms start from the AltQty produced here.
            If GrdTag_ListPriceMU <> ColNumber And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
                stloc = 407
                stloc = 408
                ' A derived quantity is recomputed when it is 0, or when "Alt Qty" is not one of
                ' the configured additional fields nor the description formula string. So a
                ' non-zero value entered through such a field is kept.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (AddFldStr1 <> "Alt Qty" And AddFldStr2 <> "Alt Qty" And AddFldStr3 <> "Alt Qty" And VchSer.udtMasterConfigDesFld.FormulaStringThrough <> "Alt Qty") Then
                    stloc = 409
                    ' ConFTypeAU states the direction of ConFAU as the text AltUnit/MainUnit or
                    ' MainUnit/AltUnit, built from the row's unit cells. The first multiplies
                    ' MainQty: 20 × 12 = 240. The second divides it: 20 / 4 = 5. Any other text
                    ' leaves AltQty and FreeAU as they were.
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                        stloc = 410
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        stloc = 411
                        ' FreeAU follows FreeQty with the same factor and direction, but goes
                        ' through KPCurrencyFormat at 2 places rather than AltQtyDecimal.
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                        stloc = 412
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        stloc = 413
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        stloc = 414
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                        stloc = 415
                    End If
                    stloc = 416
                    stloc = 417
                End If
                stloc = 418
                stloc = 419
                ' SubQty uses the same guard pattern with "Sub Qty". Its conversion starts from
                ' AltQty or from MainQty, depending on ConFTypeSU.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or (AddFldStr1 <> "Sub Qty" And AddFldStr2 <> "Sub Qty" And AddFldStr3 <> "Sub Qty") Then
                    stloc = 420
                    stloc = 421
                    stloc = 422
                    ' Four ConFTypeSU forms are checked in order: SubUnit/AltUnit multiplies
                    ' AltQty, AltUnit/SubUnit divides it, SubUnit/MainUnit multiplies MainQty and
                    ' MainUnit/SubUnit divides it. Example: AltQty 240 with ConFSU 10 under
                    ' SubUnit/AltUnit gives SubQty 2400. FreeSU follows FreeAU or FreeMU the same
                    ' way.
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        stloc = 423
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        stloc = 424
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 425
                        stloc = 426
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        stloc = 427
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        stloc = 428
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 429
                        stloc = 430
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                        stloc = 431
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        stloc = 432
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 433
                        stloc = 434
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        stloc = 435
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        stloc = 436
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 437
                        stloc = 438
                    End If
                    stloc = 439
                    stloc = 440
                End If
                stloc = 441
                stloc = 442
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                stloc = 443
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (AddFldStr1 <> "Main Qty" And AddFldStr2 <> "Main Qty" And AddFldStr3 <> "Main Qty") Then
                    stloc = 444
                    ' AltUnit/MainUnit divides AltQty by ConFAU and MainUnit/AltUnit multiplies.
                    ' Example: AltQty 240 with ConFAU 12 gives MainQty 20 at QtyDecimal places.
                    ' FreeMU follows FreeAU with the same factor.
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                        stloc = 445
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                        stloc = 446
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                        stloc = 447
                        stloc = 448
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        stloc = 449
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                        stloc = 450
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                        stloc = 451
                        stloc = 452
                        stloc = 453
                    End If
                    stloc = 454
                End If
                stloc = 455
                stloc = 456
                stloc = 457
                ' Same sub-unit rules as the main-unit branch. The MainUnit forms read the MainQty
                ' derived just above, so this step has to stay after it.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or (AddFldStr1 <> "Sub Qty" And AddFldStr2 <> "Sub Qty" And AddFldStr3 <> "Sub Qty") Then
                    stloc = 458
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                        stloc = 459
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        stloc = 460
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 461
                        stloc = 462
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        stloc = 463
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        stloc = 464
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 465
                        stloc = 466
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                        stloc = 467
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        stloc = 468
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 469
                        stloc = 470
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                        stloc = 471
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        stloc = 472
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 473
                        stloc = 474
                    End If
                    stloc = 475
                    stloc = 476
                End If
                stloc = 477
                stloc = 478
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                stloc = 479
                stloc = 480
                stloc = 481
                ' SubUnit/AltUnit: AltQty = SubQty / ConFSU, for example 2400 / 10 = 240. MainQty
                ' then follows from AltQty by the alternate-unit rule.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                    stloc = 482
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (AddFldStr1 <> "Alt Qty" And AddFldStr2 <> "Alt Qty" And AddFldStr3 <> "Alt Qty") Then
                        stloc = 483
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        stloc = 484
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 485
                    End If
                    stloc = 486
                    stloc = 487
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (AddFldStr1 <> "Main Qty" And AddFldStr2 <> "Main Qty" And AddFldStr3 <> "Main Qty") Then
                        stloc = 488
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            stloc = 489
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                            stloc = 490
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                            stloc = 491
                            stloc = 492
                        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                            stloc = 493
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                            stloc = 494
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                            stloc = 495
                            stloc = 496
                        End If
                        stloc = 497
                    End If
                    stloc = 498
                    stloc = 499
                    stloc = 500
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                    stloc = 501
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (AddFldStr1 <> "Alt Qty" And AddFldStr2 <> "Alt Qty" And AddFldStr3 <> "Alt Qty") Then
                        stloc = 502
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        stloc = 503
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 504
                    End If
                    stloc = 505
                    stloc = 506
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (AddFldStr1 <> "Main Qty" And AddFldStr2 <> "Main Qty" And AddFldStr3 <> "Main Qty") Then
                        stloc = 507
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            stloc = 508
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                            stloc = 509
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                            stloc = 510
                        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                            stloc = 511
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                            stloc = 512
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                            stloc = 513
                        End If
                        stloc = 514
                    End If
                    stloc = 515
                    stloc = 516
                    stloc = 517
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                    stloc = 518
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (AddFldStr1 <> "Main Qty" And AddFldStr2 <> "Main Qty" And AddFldStr3 <> "Main Qty") Then
                        stloc = 519
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                        stloc = 520
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 521
                    End If
                    stloc = 522
                    stloc = 523
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (AddFldStr1 <> "Alt Qty" And AddFldStr2 <> "Alt Qty" And AddFldStr3 <> "Alt Qty") Then
                        stloc = 524
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            stloc = 525
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                            stloc = 526
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                            stloc = 527
                            stloc = 528
                        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                            stloc = 529
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                            stloc = 530
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                            stloc = 531
                            stloc = 532
                        End If
                        stloc = 533
                    End If
                    stloc = 534
                    stloc = 535
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                    stloc = 536
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or (AddFldStr1 <> "Main Qty" And AddFldStr2 <> "Main Qty" And AddFldStr3 <> "Main Qty") Then
                        stloc = 537
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                        stloc = 538
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value)), 2)
                        stloc = 539
                    End If
                    stloc = 540
                    stloc = 541
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or (AddFldStr1 <> "Alt Qty" And AddFldStr2 <> "Alt Qty" And AddFldStr3 <> "Alt Qty") Then
                        stloc = 542
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
                            stloc = 543
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                            stloc = 544
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                            stloc = 545
                            stloc = 546
                        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
                            stloc = 547
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                            stloc = 548
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value)), 2)
                            stloc = 549
                            stloc = 550
                        End If
                        stloc = 551
                    End If
                    stloc = 552
                    stloc = 553
                    stloc = 554
                End If
                stloc = 555
                stloc = 556
                stloc = 557
                stloc = 558
            End If
            stloc = 559
            stloc = 560
            stloc = 561
            stloc = 562
            stloc = 563
            stloc = 564
            stloc = 565
            stloc = 566
            stloc = 567
            stloc = 568
            stloc = 569
            stloc = 570
            stloc = 571
            stloc = 572
            stloc = 573
            stloc = 574
            stloc = 575
            stloc = 576
            stloc = 577
            stloc = 578
            stloc = 579
            stloc = 580
            stloc = 581
            stloc = 582
            stloc = 583
            stloc = 584
            stloc = 585
            stloc = 586
            stloc = 587
            stloc = 588
            stloc = 589
            stloc = 590
            stloc = 591
            stloc = 592
            stloc = 593
            stloc = 594
            stloc = 595
            stloc = 596
            stloc = 597
            stloc = 598
            stloc = 599
            stloc = 600
            stloc = 601
            stloc = 602
            stloc = 603
            stloc = 604
            stloc = 605
            stloc = 606
            stloc = 607
            stloc = 608
            stloc = 609
            stloc = 610
            stloc = 611
            stloc = 612
            stloc = 613
            stloc = 614
            stloc = 615
            stloc = 616
            stloc = 617
            stloc = 618
            stloc = 619
            stloc = 620
            stloc = 621
            stloc = 622
            stloc = 637
            stloc = 638
        End If
        stloc = 639
        stloc = 640
        stloc = 641
        stloc = 642
        ' Editing AltQty or the sub-unit factor rebuilds SubQty. Inside the same SubQty guard it
        ' then rebuilds the net price, NetAmt and list prices. When SubQty is a non-zero value
        ' entered through a "Sub Qty" additional field, none of these cells change.
        If ColNumber = GrdTag_AltQty Or ColNumber = GrdTag_ConFSU Then
            stloc = 644
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or (AddFldStr1 <> "Sub Qty" And AddFldStr2 <> "Sub Qty" And AddFldStr3 <> "Sub Qty") Then
                stloc = 645
                ' Here the forms are built from the Unit cell rather than MainUnit. SubUnit/Unit
                ' ends on ConFSU × MainQty (10 × 20 = 200). AltUnit/SubUnit divides AltQty by
                ' ConFSU. Unit/SubUnit ends on MainQty / ConFSU. Any other text multiplies AltQty
                ' by ConFSU.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then ''for pcs/pkt
                    stloc = 646
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    stloc = 647
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    stloc = 648
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    stloc = 649
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                    stloc = 650
                    stloc = 651
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then ''for pkt/pcs
                    stloc = 652
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    stloc = 653
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                    stloc = 654
                    stloc = 655
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
                    stloc = 656
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    stloc = 657
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    stloc = 658
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                    stloc = 659
                    stloc = 660
                Else
                    stloc = 661
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    stloc = 662
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                    stloc = 663
                    stloc = 664
                End If

                ' After an AltQty edit, a positive alternate list price resets the net price to
                ' the alternate-unit total spread over Qty. Example: ListPriceAU 10 × AltQty 240 /
                ' Qty 20 = 120. Both ConFTypeAU directions use the same formula.
                If ColNumber = GrdTag_AltQty And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf ColNumber = GrdTag_AltQty And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' A positive sub-unit list price then sets the net price to SubQty × ListPriceSU
                ' over MainQty, for example 200 × 2 / 20 = 20. NetAmt is first set from the shared
                ' GlobalConstant.tmpSubQty rather than this row's SubQty.
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(GlobalConstant.tmpSubQty * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' NetAmt is recomputed as NetPriceAllUnit × Qty at CurrencyDecimalPlace, replacing
                ' any value set just above: 20 × 20 = 400.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' ListPriceMU follows the same sub-unit total over MainQty. ListPriceAllUnit then
                ' takes the net price, and AfterDiscount takes ListPriceMU.
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value

                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
                stloc = 665
            End If
            stloc = 666
            stloc = 667
            stloc = 668
            stloc = 669
            stloc = 670
            stloc = 671
            stloc = 672
            stloc = 673
            stloc = 674
            stloc = 675
            stloc = 676
            stloc = 677
            stloc = 678
            stloc = 679
            stloc = 694
            stloc = 695
        End If
        stloc = 696
        stloc = 697
        stloc = 698
        stloc = 699
        stloc = 700
        stloc = 701

        ' A FreeMU edit re-derives FreeAU and then FreeSU. The FreeAU forms use the Unit cell:
        ' AltUnit/Unit multiplies FreeMU by ConFAU (2 × 12 = 24), while Unit/AltUnit and any other
        ' text divide FreeMU by ConFAU.
        If ColNumber = GrdTag_FreeMU Then
            stloc = 702
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then ''for pcs/pkt
                stloc = 703
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)
                stloc = 704
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then ''for pkt/pcs
                stloc = 705
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
                stloc = 706
            Else
                stloc = 707
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
                stloc = 708
            End If
            stloc = 709
            stloc = 710
            ' For "SubUnit/AltUnit", FreeSU is ConFSU times FreeAU and "AltUnit/SubUnit" divides
            ' FreeAU by ConFSU; any other form uses FreeMU. Example: FreeAU 3 with ConFSU 4 gives 12.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then ''for pcs/pkt
                stloc = 711
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value, 2)
                stloc = 712
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then ''for pkt/pcs
                stloc = 713
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                stloc = 714
            Else
                stloc = 715
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)
                stloc = 716
            End If
            stloc = 717
        End If
        stloc = 718
        stloc = 719

        ' A FreeAU edit re-derives only FreeSU, by the same three rules as the FreeSU step of the
        ' FreeMU block. FreeMU is not changed here.
        If ColNumber = GrdTag_FreeAU Then
            stloc = 720
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then ''for pcs/pkt
                stloc = 721
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value, 2)
                stloc = 722
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then ''for pkt/pcs
                stloc = 723
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
                stloc = 724
            Else
                stloc = 725
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)
                stloc = 726
            End If
            stloc = 727
        End If

        stloc = 728
        stloc = 729
        stloc = 730
        stloc = 731

        If ColNumber = GrdTag_NetAmt Then
            stloc = 732
            stloc = 733
            stloc = 734
            stloc = 735
            stloc = 736
            stloc = 737
            If STypes.TaxType = 2 And STypes.TaxInclu And Not STypes.CalMRP And STypes.TypeTrans = 1 Then
                stloc = 738
                stloc = 739
            ElseIf STypes.TaxType = 2 And Not STypes.TaxInclu And STypes.TypeTrans = 1 Then
                stloc = 740
                stloc = 741
                stloc = 742
                stloc = 743
                stloc = 744
            Else
                stloc = 745
                stloc = 746
                stloc = 747
                stloc = 748
            End If
            stloc = 749
            stloc = 762
        End If

        stloc = 763

        ' Every row that reaches this point gets the shared currency code and conversion rate. If
        ' those globals change between calls, rows recalculated at different times carry different
        ' rates.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyCode).Value = GlobalConstant.tmpCurrencyCode
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyRate).Value = GlobalConstant.tmpCurrencyConRate
        ' Unset tax amount cells and the cess rate are set to "0.00", so the CDbl conversions in
        ' the tax pass below have a value to read.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = "0.00"
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = "0.00"
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = "0.00"
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = "0.00"
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = "0.00"
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = "0.00"

        ' Closing tax pass, run from the row's AmtBeforTax. Region 1 with TaxType 2, inclusive
        ' pricing and CalMRP off backs IGST, cess and additional cess out using 100 plus their
        ' rates. Example: AmtBeforTax 1180, IGST 18, cess 0 gives IGSTAmt 180.00, TaxAmt 1000.00
        ' (AmtBeforTax less the three amounts) and NetAmt 1180.
        If STypes.Region = 1 And STypes.TaxType = 2 And STypes.TaxInclu And Not STypes.CalMRP Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) - (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value)), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf STypes.Region = 0 And STypes.TaxType = 2 And STypes.TaxInclu And Not STypes.CalMRP Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value)) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) - (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value)), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf STypes.Region = 1 And STypes.TaxType = 2 And Not STypes.TaxInclu Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf STypes.Region = 0 And STypes.TaxType = 2 And Not STypes.TaxInclu Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        Else
            ' Any other combination zeroes IGSTAmt, CessIGSTAmt and TaxAmt. That includes a
            ' TaxType other than 2, CalMRP on with inclusive pricing, or a Region other than 0 and
            ' 1. CGST, SGST and additional-cess amounts keep their earlier values.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
        End If
        ' For TaxType 0, the TaxAmt cell is finally set equal to NetAmt, after the pass above.
        If STypes.TaxType = 0 Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
        ' The _MultiCurr cells are filled here, after the tax block above has rewritten IGSTAmt,
        ' TaxAmt and NetAmt, so they carry the final values. Only the IGST product is rounded; the
        ' others keep the full product. Example: AmtBeforTax 1000 at a rate of 0.5 gives 500.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * GlobalConstant.tmpCurrencyConRate
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt_MultiCurr).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * GlobalConstant.tmpCurrencyConRate, 2)
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value * GlobalConstant.tmpCurrencyConRate
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value * GlobalConstant.tmpCurrencyConRate
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value * GlobalConstant.tmpCurrencyConRate
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value * GlobalConstant.tmpCurrencyConRate
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value * GlobalConstant.tmpCurrencyConRate
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value * GlobalConstant.tmpCurrencyConRate
        ' Exit Sub keeps the normal path from running into the error handler below.
        Exit Sub
' The handler shows Err.Description in a message box titled with Err.Erl, clears the error and
' returns normally. Grid cells already written in this call are not rolled back.
err_priceq:
        MsgBox(Err.Description, , Err.Erl)
        Err.Clear()
    End Sub

End Class
