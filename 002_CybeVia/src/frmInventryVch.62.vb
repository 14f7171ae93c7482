' Keeps one line of an inventory voucher grid consistent after a cell edit, reading and writing
' only the cells of that row plus some form-level state. STypes supplies the sale-type switches:
' region, tax type, inclusive flag, CalMRP and transaction type. VchSer supplies the
' additional-field sources that stop some quantities from being overwritten. On a net amount edit
' of a qualifying sale type, the row's tax data goes to the frmItemWise or frmItemInc dialog
' through ItmV and is read back from ItmV after the modal dialog closes. Every run that does not
' hit an error ends in one closing tax block and then the currency copies.
#Region "Imports"
Imports GALRAZO

#End Region

Partial Public Class frmInventryVch
    Inherits Form

    ''' <summary>
    ''' Recalculates one grid row after the cell in column ColNumber changes. When fromCurrentRow is
    ''' False, the row is the grid's current row. That index is written back to the caller's
    ''' RowNumber, because the parameter is ByRef. The steps run in a fixed order: tax split, price
    ''' edits, the quantity cascade between main, alt and sub units, free quantities, the closing
    ''' tax block, and finally the currency copies. Each later step reads cells that the earlier ones
    ''' wrote.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer, Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)
        Dim p_IGST As Double
        Dim p_Data1, p_Data2, p_Data3, p_Data4 As String
        ' Any runtime error from here on jumps to err_Renamed, for example CDbl on text, a missing
        ' current row or a failing item lookup. The numbered labels scattered through the body
        ' give Erl a position to report there. Cells written before the error keep their new
        ' values.
        On Error GoTo err_Renamed
1:
        ' With fromCurrentRow True, the caller's RowNumber is used exactly as given. Otherwise the
        ' grid must have a current row, because reading Index on a missing row raises an error and
        ' reaches the handler before any cell is touched.
        If Not fromCurrentRow Then
            RowNumber = KpGridW1.Grid.CurrentRow.Index
        End If

        ' "No Where" never equals "Alt Qty", "Sub Qty" or "Main Qty". So when no additional fields
        ' are configured, every guard in the quantity cascade passes and every derived quantity is
        ' recomputed.
        p_Data1 = "No Where"
        p_Data2 = "No Where"
        p_Data3 = "No Where"
        p_Data4 = "No Where"
        ' Only counts of one, two or three fill the slots. A count of zero, or of four or more,
        ' leaves p_Data1 to p_Data3 at "No Where". A slot that reads "Alt Qty", "Sub Qty" or "Main
        ' Qty" later protects that quantity from being overwritten while it is nonzero.
        If VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
            p_Data1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
        ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then
            p_Data1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            p_Data2 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
        ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then
            p_Data1 = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            p_Data2 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
            p_Data3 = VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough
        End If
        p_Data4 = VchSer.udtMasterConfigAddFld.FormulaStringThrough
        ' Len of an empty or Nothing item name is 0, so a row without an item returns here
        ' unchanged. By this point only the ByRef RowNumber has been updated.
        If Len(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub
        ' The amount before tax starts from the net amount (re-seeded from price x quantity before the closing
        ' tax block for edits other than the amount or the price). The closing tax block splits or extends it.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value, 2)
        ' The first branch runs for any edit except the net amount, and only when the row already
        ' carries a nonzero tax amount or the sale type hides tax rates. A non-amount edit on an
        ' untaxed row with rates visible skips both branches and goes straight on to the price and
        ' quantity steps.
        If Not ColNumber = GrdTag_NetAmt And (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value <> 0 Or STypes.HideTaxRate) Then

            ' Val gives 0 for a zero rate and for text that does not begin with a number, and both
            ' cases are stored back as the text "0.00".
            If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) = 0 Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = "0.00"
            End If
15:
            ' This test reads the grid's current cell column, not ColNumber, so it holds only
            ' while the cursor sits in the price column. When it holds, TaxAmt becomes NetAmt less
            ' the IGST, CGST and SGST amounts held in ItmV. In this method, only the net amount
            ' dialog branches below write those ItmV amounts. For example, NetAmt 1180 with ItmV
            ' amounts 0, 90 and 90 gives a TaxAmt of 1000.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit And STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
16:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value - (ItmV.IGSTAmt + ItmV.CGSTAmt + ItmV.SGSTAmt), 2)
17:
            End If
18:
19:
        ElseIf ColNumber = GrdTag_NetAmt Then
20:
21:
            ' From here on, the edited net amount drives the row. The taxes are split out of it,
            ' and on two sale types a dialog may then replace the rates and amounts.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value, 2)
22:
23:
            ' With automatic quantity on, a net amount edit changes the quantity rather than the
            ' price. For example, 1180 / 118 gives 10 units. Qty is rounded to two places and
            ' MainQty to QtyDecimal. Otherwise the price is the amount over the quantity, when a line has one.
            If VchSer.AutoCalculateQty Then
24:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
25:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
26:
            ElseIf Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value) <> 0 Then
27:
                ' Both divisions round to ItemPriceDecimal. The value left in the cell is NetAmt
                ' over MainQty, because that write comes last. For example, NetAmt 500 with
                ' MainQty 4 gives a price of 125. The enclosing guard keeps a zero main quantity
                ' out of the divisor.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
28:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
29:
            End If
30:
31:
            '------------------------------- Tax Cal on Net Amount------------------ Starts
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = Nothing Then
                ' In this late-bound test, an empty cell, an empty string and a zero all compare
                ' equal to Nothing, so each of them becomes 0. CDbl below would raise an error on
                ' an empty string and send the call to the handler.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = 0
            End If

            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = 0
            End If

            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = Nothing Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = 0
            End If

            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = Nothing Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = 0
            End If

            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = Nothing Then
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = 0
            End If
32:
33:

            ' p_IGST adds all five rates together. The split below therefore treats NetAmt as the
            ' base plus every tax at once.
            p_IGST = CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value)
34:
35:
            ' Each amount is NetAmt divided by (100 + total rate) and multiplied by its own rate.
            ' With NetAmt 1180, IGST 18 and the rest 0, the total is 18 and IGSTAmt is 1180 / 118
            ' × 18 = 180. With CGST 9 and SGST 9 instead, each of those gets 90. Each share is
            ' rounded to 2 places on its own.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + p_IGST) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value, 2)
36:
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + p_IGST) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value, 2)
37:
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + p_IGST) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value, 2)
38:
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + p_IGST) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value, 2)
39:
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / (100 + p_IGST) * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value, 2)
40:
            ' TaxAmt is the sum of the five already-rounded shares, so any rounding in a share
            ' carries into it. The examples above both give 180.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value), 2)

41:
42:
43:
44:
45:
            ' Like the earlier check, this reads the current cell's column rather than ColNumber.
            ' frmItemWise opens only for a net amount edit on TaxType 2, not inclusive, with
            ' TypeTrans 1. The inclusive counterpart follows this block, and the two conditions
            ' can never both hold.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then
46:

                ' The item name is turned into a code, and the item and its tax category are
                ' loaded with the voucher date passed in. Only the HSN code and the tax category
                ' of the loaded item are used afterwards.
                Dim ItemCode As Long = C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value), 6, 0)
                Dim ItemInfo As NewMasterService.udtMasterItem
                With KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName)
                    ItemInfo = NewMasterService.LoadItemInfo_Vch(ItemCode, .Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                End With

49:
                frmItemWise.ItmHSNCode = ItemInfo.HSNCodeGST
50:

51:
52:
53:
54:
                ' The category supplies the IGST, CGST and SGST rates and the two cess switches
                ' shown in the dialog, plus the Type that is copied into ItmV.
                Dim TaxCat As MasterStuctures.udtMasterTaxCategory = MasterStuctures.LoadTaxCategory(ItemInfo.TaxCategory, vchData.VchDate)
55:
56:
57:
58:
59:
60:
61:
                ' Region 1 is also the value for which the closing tax block computes IGST. Here
                ' it sets Local_Central to False, and any other region value sets it to True.
                If STypes.Region = 1 Then
62:
                    frmItemWise.Local_Central = False
63:
                Else
64:
                    frmItemWise.Local_Central = True
65:
                End If
66:
67:
                CompInfo.ItemWiseFinalAmt = 0
68:
69:
70:
71:

                ' ItmV is how this method passes data to the dialog and takes it back. It is
                ' filled from the row here, and after the dialog closes the row is rewritten from
                ' ItmV. Any field the dialog leaves alone therefore comes back as the row value it
                ' started with.
                ItmV.TaxCalOn = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
72:
                ItmV.TaxType = TaxCat.Type
73:
                ItmV.IGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
74:
                ItmV.CGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
75:
                ItmV.SGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
76:

77:
                ItmV.IGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value
78:
                ItmV.CGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value
79:
                ItmV.SGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value
80:

81:
                ItmV.TaxAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value
82:
                ItmV.NetAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
83:
                ItmV.HSNCode = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
84:

85:
86:
                ItmV.CessPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value
                ItmV.ACessPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value
                ItmV.CessAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value
                ItmV.ACessAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value
87:
88:
                ' With tax rates hidden, no dialog opens. The read-back below then copies ItmV
                ' straight into the row, so rates and amounts stay as they were, while TaxAmt,
                ' NetAmt and TaxType are still rewritten.
                If Not STypes.HideTaxRate Then
89:
90:
                    ' The dialog receives the category's rates, while ItmV carries the row's own
                    ' rates. The two can differ when the rates on the row were changed.
                    frmItemWise.ItmIGSTRate = TaxCat.TaxIGST

91:
                    frmItemWise.ItmCGSTRate = TaxCat.TaxCGST
92:
                    frmItemWise.ItmSGSTRate = TaxCat.TaxSGST

93:

94:
95:
96:

                    frmItemWise.ItmTaxableAmt = (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value)
97:
                    frmItemWise.ItmTaxableAmt = (KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value)

98:
99:
                    frmItemWise.HeadingGSTRate = "GST Rate : " & KPCurrencyFormat(TaxCat.TaxIGST, 2) & " %"
100:

                    ' ItmHSNCode was first set from the item master. Here the row's HSN code
                    ' replaces it before the dialog opens.
                    frmItemWise.ItmHSNCode = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                    frmItemWise.Cess_Enable = TaxCat.EnableCess
                    frmItemWise.ACess_Enable = TaxCat.EnableACess
                    ' ShowDialog blocks until the user closes the dialog, and the form is disposed
                    ' right after. Because of that, all of its properties are set again before
                    ' each run.
                    frmItemWise.ShowDialog(Me)
101:
                    frmItemWise.Dispose()
102:
103:
104:
                End If
105:
106:
                ' Only the IGST, CGST and SGST rates and amounts come back in this branch, so the
                ' cess cells keep what the row held. The inclusive branch below also reads back
                ' the cess values.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = ItmV.IGSTPer
107:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = ItmV.CGSTPer
108:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = ItmV.SGSTPer


109:

110:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = ItmV.IGSTAmt
111:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = ItmV.CGSTAmt
112:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = ItmV.SGSTAmt
113:
114:
                ' TaxAmt takes AmtBeforTax, which was set from NetAmt when this branch began. The
                ' value is only interim, because every path that reaches the closing tax block
                ' overwrites TaxAmt.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value
115:
                ' NetAmt is rounded to CurrencyDecimalPlace, while the individual tax shares use 2
                ' places.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(ItmV.NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
116:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value = ItmV.HSNCode
117:
118:
119:
                ' The tax type name comes from ItmV.TaxTypeName, which this method never sets. It
                ' is whatever ItmV holds when the dialog closes.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxType).Value = ItmV.TaxTypeName
120:
123:
125:

            End If
126:
127:

128:
            ' "Net Amount". Now we will calculate taxes of that amount. After that, we need to readjust rates of item. So, Rate will be Net Amount - Tax Amount
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
132:
                ' This block mirrors the exclusive branch but uses frmItemInc. The dialog opens
                ' whether or not tax rates are hidden, and the whole net amount is passed to it as
                ' the taxable amount.
                Dim ItemCodeInc As Long = C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName).Value), 6, 0)
                Dim ItemInfoInc As NewMasterService.udtMasterItem
                With KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ItmName)
                    ItemInfoInc = NewMasterService.LoadItemInfo_Vch(ItemCodeInc, .Value, True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                End With

                frmItemInc.ItmHSNCode = ItemInfoInc.HSNCodeGST
133:

134:
135:
136:
137:
                Dim TaxCatInc As MasterStuctures.udtMasterTaxCategory = MasterStuctures.LoadTaxCategory(ItemInfoInc.TaxCategory, vchData.VchDate)
138:
139:
140:
141:
142:
143:
144:
                If STypes.Region = 1 Then
145:
                    frmItemInc.Local_Central = False
146:
                Else
147:
                    frmItemInc.Local_Central = True
148:
                End If
149:
150:
                CompInfo.ItemWiseFinalAmt = 0
151:
152:
153:
                ItmV.TaxCalOn = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
154:
                ItmV.TaxType = TaxCatInc.Type
155:
                ItmV.IGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
156:
                ItmV.CGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
157:
                ItmV.SGSTPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
158:

159:
                ItmV.IGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value
160:
                ItmV.CGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value
161:
                ItmV.SGSTAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value
162:

163:
                ' Here ItmV.TaxAmt starts from the net amount, whereas the exclusive branch starts
                ' it from the tax amount.
                ItmV.TaxAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
164:
                ItmV.NetAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
165:
                ItmV.HSNCode = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
166:
167:
168:
169:
                ItmV.CessPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value
                ItmV.ACessPer = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value
                ItmV.CessAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value
                ItmV.ACessAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value
171:
172:
                frmItemInc.ItmIGSTRate = TaxCatInc.TaxIGST
173:
                frmItemInc.ItmCGSTRate = TaxCatInc.TaxCGST
174:
                frmItemInc.ItmSGSTRate = TaxCatInc.TaxSGST
175:
176:
177:
178:
                ' tmpIGST, tmpCGST and tmpSGST are form-level fields. tmpICSAmt is their sum plus
                ' 100, so rates of 0, 9 and 9 give 118.
                tmpIGST = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value
179:
                tmpCGST = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value
180:
                tmpSGST = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value
181:

182:
                tmpICSAmt = tmpIGST + tmpCGST + tmpSGST + 100
183:
184:
                ' The whole net amount, tax included, goes to the dialog as its taxable amount,
                ' and the row's HSN code replaces the one taken from the item master.
                frmItemInc.ItmTaxableAmt = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
                frmItemInc.ItmHSNCode = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value
                frmItemInc.Cess_Enable = TaxCatInc.EnableCess
                frmItemInc.ACess_Enable = TaxCatInc.EnableACess
185:
                frmItemInc.ShowDialog(Me)
186:
                frmItemInc.Dispose()
187:
188:
189:

                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value = ItmV.IGSTPer
190:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value = ItmV.CGSTPer
191:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value = ItmV.SGSTPer
192:

193:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = ItmV.IGSTAmt
194:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = ItmV.CGSTAmt
195:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = ItmV.SGSTAmt
196:
                ' In this branch the cess and additional cess rates and amounts are read back as
                ' well.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = ItmV.CessPer
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value = ItmV.ACessPer
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = ItmV.CessAmt
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = ItmV.ACessAmt
197:
                ' TaxAmt becomes NetAmt less the IGST, CGST and SGST amounts taken from ItmV after
                ' the dialog. For example, NetAmt 1180 with amounts 0, 90 and 90 gives 1000.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value - (ItmV.IGSTAmt + ItmV.CGSTAmt + ItmV.SGSTAmt), 2)
199:

200:

                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_HSNCode).Value = ItmV.HSNCode

201:

202:
203:
204:
205:

            End If

206:
207:
208:
209:
210:
211:
212:
        End If
213:
        ' A price edit fixes the price of whichever unit PerUnitSelection names. NetAmt and the
        ' other two unit prices are then rebuilt from it. If the selection matches none of the
        ' three unit cells, only AmtBeforTax changes in this step.
        If ColNumber = GrdTag_NetPriceAllUnit Then
214:
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, 2)
216:
217:

            ' With the main unit selected, the main price is the edited price. The alt and sub
            ' prices are NetAmt spread over AltQty and SubQty, rounded to 2 places. For example,
            ' NetAmt 1000 with AltQty 20 and SubQty 200 gives 50 and 5.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
218:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
219:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
220:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
221:
                'lines added so that sub price will be updated when all unit price is changed
222:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, 2)
223:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, 2)
224:
225:
226:
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
227:
                ' With the alt unit selected, NetAmt is the price times AltQty, and the main and
                ' sub prices are divided back out at ItemPriceDecimal places. For example, a price
                ' of 50 with AltQty 20 gives 1000, and with Qty 2 the main price is 500.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)
228:

                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
229:
230:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
231:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
232:
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
233:
                ' With the sub unit selected, NetAmt is the price times SubQty. The main price is
                ' NetAmt over MainQty, the later of its two writes, and the alt price is NetAmt
                ' over AltQty. For example, a price of 5 with SubQty 200 gives 1000, and with
                ' MainQty 2 the main price is 500.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value, 2)

234:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
235:
236:
                'lines added so that sub price will be updated when all unit price is changed
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
237:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
238:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
239:
240:
241:
242:
            End If

243:

244:

248:
        End If

249:
250:

        ' Every price edit keeps ListPriceAllUnit equal to the price the user typed.
        If ColNumber = GrdTag_NetPriceAllUnit Then
251:
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
252:
        End If

253:

266:
        ' Edits to quantity, free quantity, main quantity, the alt factor or the main list price
        ' recompute the other units' quantities. Which quantity leads depends on which of the
        ' main, alt and sub unit cells matches the selected Unit cell.
        If ColNumber = GrdTag_Qty Or ColNumber = GrdTag_FreeQty Or ColNumber = GrdTag_MainQty Or ColNumber = GrdTag_ConFAU Or ColNumber = GrdTag_ListPriceMU Then
405:
406:

            ' A main list price edit never takes this branch, even when the main unit is selected.
            ' It falls to the Else, where nothing is recomputed unless the selected unit is the
            ' alt or the sub unit.
            If Not GrdTag_ListPriceMU = ColNumber And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
407:
408:
                ' And binds tighter than Or. AltQty is recomputed when it is zero, or when neither
                ' the three additional fields nor the description formula take their value through
                ' "Alt Qty". A nonzero AltQty fed by such a field is left as entered.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or p_Data1 <> "Alt Qty" And p_Data2 <> "Alt Qty" And p_Data3 <> "Alt Qty" And VchSer.udtMasterConfigDesFld.FormulaStringThrough <> "Alt Qty" Then
409:
                    ' ConFTypeAU names the direction of the factor as "unit/unit". Alt over main
                    ' gives AltQty = MainQty × ConFAU, and main over alt gives MainQty ÷ ConFAU.
                    ' For example, with Box as the main unit, Pcs as the alt unit, "Pcs/Box" and a
                    ' factor of 12, 5 boxes give 60 pieces. Text that matches neither form leaves
                    ' AltQty unchanged.
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
410:
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
411:
                        ' FreeAU is converted from FreeQty with the same factor and rounded to 2
                        ' places, so 1 free box gives 12 free pieces.
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
412:
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
413:

                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
414:

                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
415:

                    End If

416:

417:
                End If

418:
419:


                ' The sub quantity guard checks only the three additional fields, not the
                ' description formula. It runs after AltQty, so the alt-based forms below use the
                ' alt quantity just written.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or p_Data1 <> "Sub Qty" And p_Data2 <> "Sub Qty" And p_Data3 <> "Sub Qty" Then
420:
421:

422:
                    ' Four forms are matched. Sub over alt multiplies AltQty by ConFSU, and alt
                    ' over sub divides by it. Sub over main and main over sub do the same starting
                    ' from MainQty. For example, AltQty 60 with a sub-over-alt factor of 10 gives
                    ' a SubQty of 600.
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
423:
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
424:
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
425:
426:
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
427:
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
428:
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
429:
430:
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
431:
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
432:
                        ' In the main-based forms FreeSU is taken from FreeMU, while in the
                        ' alt-based forms it is taken from FreeAU.
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
433:
434:
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
435:
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
436:
                        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
437:
438:
                    End If

439:

440:
                End If
441:
442:

            Else

                ' With the alt unit selected and different from the main unit, the chain runs the
                ' other way: MainQty from AltQty first, then SubQty. If neither the alt nor the
                ' sub unit matches the selected Unit, this step recomputes nothing.
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
443:
                    ' The main quantity is recomputed when it is zero, or when no additional field
                    ' takes its value through "Main Qty".
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or p_Data1 <> "Main Qty" And p_Data2 <> "Main Qty" And p_Data3 <> "Main Qty" Then
444:

                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
445:
                            ' Alt over main divides here, so AltQty 60 with ConFAU 12 gives a
                            ' MainQty of 5 at QtyDecimal places. Main over alt multiplies instead.
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
446:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
447:
448:
                        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
449:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
450:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
451:
452:
453:
                        End If
454:

                    End If
455:
456:
457:


                    ' SubQty is then rebuilt as in the main-unit branch. When ConFTypeSU is
                    ' main-based, it reads the MainQty just derived.
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or p_Data1 <> "Sub Qty" And p_Data2 <> "Sub Qty" And p_Data3 <> "Sub Qty" Then
458:

                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
459:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
460:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
461:
462:
                        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
463:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
464:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
465:
466:
                        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
467:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
468:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
469:
470:
                        ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
471:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
472:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
473:
474:
                        End If
475:

476:
                    End If
477:
478:


                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
479:
480:
481:
                    ' With the sub unit selected, the order depends on ConFTypeSU. For the
                    ' alt-based forms, AltQty comes from SubQty and MainQty from that. For the
                    ' main-based forms, MainQty comes first and AltQty from it. For example, sub
                    ' over alt with SubQty 600 and ConFSU 10 gives AltQty 60, and 60 ÷ 12 gives
                    ' MainQty 5.
                    If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
482:

                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or p_Data1 <> "Alt Qty" And p_Data2 <> "Alt Qty" And p_Data3 <> "Alt Qty" Then
483:

                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
484:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
485:
                        End If
486:
487:

                        ' MainQty is then taken from the AltQty just derived, under the same
                        ' main-quantity guard as before.
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or p_Data1 <> "Main Qty" And p_Data2 <> "Main Qty" And p_Data3 <> "Main Qty" Then
488:
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
489:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
490:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
491:
492:
                            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
493:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
494:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
495:

496:
                            End If
497:
                        End If

498:

499:

500:

                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
501:

                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or p_Data1 <> "Alt Qty" And p_Data2 <> "Alt Qty" And p_Data3 <> "Alt Qty" Then
502:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
503:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
504:
                        End If
505:
506:

                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or p_Data1 <> "Main Qty" And p_Data2 <> "Main Qty" And p_Data3 <> "Main Qty" Then
507:
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
508:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
509:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)

510:
                            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
511:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
512:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
513:

                            End If
514:
                        End If


515:

516:

517:

                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
518:
                        ' Sub over main divides, so SubQty 600 with ConFSU 120 gives MainQty 5.
                        ' AltQty then follows from MainQty through ConFTypeAU.
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or p_Data1 <> "Main Qty" And p_Data2 <> "Main Qty" And p_Data3 <> "Main Qty" Then
519:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
520:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
521:
                        End If
522:
523:

                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or p_Data1 <> "Alt Qty" And p_Data2 <> "Alt Qty" And p_Data3 <> "Alt Qty" Then
524:
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
525:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
526:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
527:
528:
                            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
529:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
530:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
531:
532:
                            End If
533:
                        End If


534:

535:
                    ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
536:
                        ' Main over sub multiplies instead, so SubQty 5 with ConFSU 120 gives a
                        ' MainQty of 600.
                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = 0 Or p_Data1 <> "Main Qty" And p_Data2 <> "Main Qty" And p_Data3 <> "Main Qty" Then
537:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
538:
                            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
539:
                        End If
540:
541:

                        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = 0 Or p_Data1 <> "Alt Qty" And p_Data2 <> "Alt Qty" And p_Data3 <> "Alt Qty" Then
542:
                            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value Then
543:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
544:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
545:

546:
                            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
547:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
548:
                                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
549:

550:
                            End If
551:
                        End If

552:

553:

554:
                    End If
555:

556:

557:

558:
                End If
            End If
559:
560:
561:
562:
563:

564:

565:

566:
567:
568:
569:

570:

571:

572:
573:
574:
575:
576:
577:
578:
579:
580:
581:
582:
583:
584:
585:
586:
587:
588:

589:
590:

591:
592:
593:
594:

595:

596:

597:

598:
599:

600:


601:
602:
603:
604:
605:
606:

607:
608:

609:
610:
611:

612:


613:
614:
615:


616:
617:
618:
619:
620:

621:

622:

637:
638:

        End If
639:
640:
641:
642:
        ' An alt quantity or sub factor edit rebuilds SubQty and FreeSU. When the guard passes, it
        ' also reprices the row from the alt or sub list price. These forms are compared against
        ' the selected Unit cell rather than MainUnit.
        If ColNumber = GrdTag_AltQty Or ColNumber = GrdTag_ConFSU Then
644:
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = 0 Or p_Data1 <> "Sub Qty" And p_Data2 <> "Sub Qty" And p_Data3 <> "Sub Qty" Then
645:
                If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
646:

                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
647:
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
648:

                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
649:

                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
650:
651:
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
652:
                    ' Alt over sub divides, so AltQty 60 with ConFSU 10 gives a SubQty of 6.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
653:
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
654:

655:
                ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
656:
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
657:
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
658:

                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
659:
660:
                Else
661:
                    ' When ConFTypeSU matches none of the three forms, SubQty is AltQty times
                    ' ConFSU, so 6 × 10 gives 60.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
662:
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
663:
664:
                End If


                ' After an alt quantity edit with a positive alt list price, the unit price
                ' becomes ListPriceAU × AltQty ÷ Qty at ItemPriceDecimal places. Both factor
                ' directions use the same formula. For example, ListPriceAU 5 with AltQty 60 and
                ' Qty 5 gives a price of 60.
                If ColNumber = GrdTag_AltQty And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf ColNumber = GrdTag_AltQty And KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If


                ' A positive sub list price overrides the price with SubQty × ListPriceSU ÷
                ' MainQty, which is the later of its two writes. For example, SubQty 600 at 0.5
                ' over a MainQty of 5 gives 60.
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) > 0 Then
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' NetAmt is then price × Qty, so 60 × 5 = 300, rounded to CurrencyDecimalPlace.
                ' The price set just above therefore flows straight into the amount.
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                If Val(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value) > 0 Then
                    ' The main list price follows the same sub-based formula, so it matches the
                    ' net price whenever a sub list price is set.
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceSU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ListPriceMU).Value
665:
            End If

666:
667:
668:
669:
670:

671:
672:

673:

674:

675:
676:

677:

678:

679:
694:
695:
        End If

696:
697:
698:

699:

700:

701:


        ' A free main quantity edit converts to FreeAU through ConFTypeAU, matched against the
        ' selected Unit. When neither form matches, FreeMU is divided by ConFAU. For example,
        ' FreeMU 2 with alt over unit at 12 gives a FreeAU of 24.
        If ColNumber = GrdTag_FreeMU Then
702:
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value Then
703:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)
704:
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
705:

                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
706:

            Else
707:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFAU).Value, 2)
708:
            End If

709:
710:
            ' FreeSU is worked out after FreeAU, so the alt-based forms read the value just
            ' written. Sub over alt at 10 turns 24 into 240, and the fallback multiplies FreeMU by
            ' ConFSU.
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
711:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value, 2)
712:
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
713:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
714:
            Else
715:

                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)
716:
            End If
717:
        End If

718:


719:



        ' A free alt quantity edit moves only down to FreeSU, and FreeMU is not recomputed. For
        ' example, FreeAU 24 with sub over alt at 10 gives 240.
        If ColNumber = GrdTag_FreeAU Then
720:
            If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value Then
721:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value, 2)
722:
            ElseIf KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SubUnit).Value Then
723:
                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value, 2)
724:
            Else
725:

                KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ConFSU).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_FreeMU).Value, 2)
726:
            End If
727:
        End If

728:

729:

730:

731:

        If ColNumber = GrdTag_NetAmt Then
732:

733:
            'added for discount on total
734:
735:
736:

737:
            If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then 'New Tax Inclusive
738:
739:
            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then 'New Tax Exclusive
740:
741:
742:
743:
744:
            Else
745:
746:
747:
748:

            End If
749:

762:

        End If
763:

        ' Any edit but the amount or the price starts the closing tax block from price x quantity, not from the
        ' net amount the last call left, which on an exclusive sale type already holds the tax.
        If ColNumber <> GrdTag_NetAmt And ColNumber <> GrdTag_NetPriceAllUnit Then KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace) : KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value, 2)
        ' The row is stamped with tmpCurrencyCode and tmpCurrencyConRate as they stand at the time
        ' of the call. A later change to either reaches this row only when the row is recalculated
        ' again.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyCode).Value = tmpCurrencyCode
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CurrencyRate).Value = tmpCurrencyConRate
        ' Empty amount cells and an empty cess rate become "0.00", so the CDbl reads and sums in
        ' the closing block see zero. An empty string also compares equal to Nothing here.
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = Nothing Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = "0.00"
        End If
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = Nothing Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = "0.00"
        End If
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = Nothing Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = "0.00"
        End If
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = Nothing Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = "0.00"
        End If
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = Nothing Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = "0.00"
        End If
        If KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = Nothing Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value = "0.00"
        End If



        ' The closing block picks one of five cases from Region, TaxType, TaxInclu and CalMRP,
        ' each starting from AmtBeforTax. In the Region 1 inclusive case, IGST and cess are split
        ' out of the amount, so 1180 at IGST 18 gives 1180 × 18 ÷ 118 = 180. TaxAmt ends as the
        ' amount left after removing those shares, 1000 here, and NetAmt stays 1180.
        If STypes.Region = 1 And STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) - (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value)), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf STypes.Region = 0 And STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False Then
            ' In the Region 0 inclusive case, CGST and SGST are split over a divisor of both rates
            ' plus cess plus 100, so 1180 at 9 and 9 gives 90 each. TaxAmt is AmtBeforTax less the
            ' CGST and SGST amounts, 1000 here. IGST is left as it was.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) * CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) + 100), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value) - (CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value)), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf STypes.Region = 1 And STypes.TaxType = 2 And STypes.TaxInclu = False Then
            ' In the Region 1 exclusive case, tax is added on top. CGST and SGST are zeroed, and
            ' IGST is 18% of 1000, which is 180. TaxAmt sums IGST and the cess shares, and NetAmt
            ' becomes 1180.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = 0
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = 0
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf STypes.Region = 0 And STypes.TaxType = 2 And STypes.TaxInclu = False Then
            ' In the Region 0 exclusive case, IGST is zeroed and CGST and SGST are charged on the
            ' base, so 1000 at 9 and 9 gives 90 each. TaxAmt is 180 plus any cess, and NetAmt is
            ' 1180. Neither exclusive case tests TypeTrans or CalMRP.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = 0
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTPer).Value) / 100, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value), 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        Else
            ' Every other combination zeroes IGST, cess and TaxAmt, but leaves CGST, SGST and the
            ' additional cess untouched. That includes a tax type other than 2, a region other
            ' than 0 or 1, and an inclusive sale type with CalMRP on.
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KPCurrencyFormat(0, 2)
        End If
        ' For TaxType 0, the Else case above has just zeroed TaxAmt, and it is then set to NetAmt.
        If STypes.TaxType = 0 Then
            KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value
        End If
        ' These currency copies are taken after the closing tax block above has rewritten the tax,
        ' taxable and net amounts, so they carry the final values. Each one is the base-currency
        ' cell times tmpCurrencyConRate, so 1000 at a rate of 0.5 gives 500.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_AmtBeforTax).Value * tmpCurrencyConRate
        ' Only the IGST copy is rounded to 2 places. The other copies keep the full product.
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt_MultiCurr).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_IGSTAmt).Value * tmpCurrencyConRate, 2)
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CessIGSTAmt).Value * tmpCurrencyConRate
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_ACessIGSTAmt).Value * tmpCurrencyConRate
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_CGSTAmt).Value * tmpCurrencyConRate
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_SGSTAmt).Value * tmpCurrencyConRate
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_TaxAmt).Value * tmpCurrencyConRate
        KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt_MultiCurr).Value = KpGridW1.Grid.Rows(RowNumber).Cells(GrdTag_NetAmt).Value * tmpCurrencyConRate
        ' Exit Sub keeps a successful run from falling into the handler below.
        Exit Sub
err_Renamed:
        ' The error text is shown with Erl, the last numeric label passed, as the box title. The
        ' method then ends without restoring any cell, so the row can be left holding a partial
        ' update.
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, Erl)
    End Sub

End Class
