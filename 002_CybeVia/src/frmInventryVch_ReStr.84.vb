' Commits a net price typed into one row of the voucher grid and carries it through the row's
' rates, quantities, amounts and totals. The price is written to the in-memory row and the grid,
' and the item's tax category is loaded. GST rates are then chosen by comparing the price with the
' category's threshold. Next, the row's record in tran2 is rewritten by a chain of UPDATE
' statements, each reading columns the previous one stored, and the branch taken depends on the
' STypes flags and the row's unit cells. The grid row, GST figures and form totals are then
' refreshed, and the grid cursor moves to the next entry cell. Form-level state shared along the
' way includes vchData.GridInfo, KpGridW1, STypes, TaxCat, tmpR1, tmpQry_vchdata and rss_vchData.
Imports BarcodeLib
Imports System.Management
Imports System.DateTime
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports GALRAZO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Printing
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports CybeVia.frmInventryVch_ReStr
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Commits the price for grid row GridRowIndex and column GridColIndex. When UpdateEditable is
    ''' True, all pricing work is skipped and only the cell write and cursor move at the end run.
    ''' Otherwise the row is recomputed in memory, in the grid and in tran2. None of the ByRef
    ''' arguments is reassigned here, so callers see them unchanged. tmpNumberValue is the price
    ''' that gets stored, while the cell written at the end takes txtNumber's text.
    ''' </summary>
    Private Sub Update_NetPriceAllUnit(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer, ByRef UpdateEditable As Boolean, ByRef tmpNumberValue As Double, Optional ByVal skipNextColumnIndex As Boolean = False)
        ' tmpR1 is a form-level field, not a local, so the row index set here stays visible to
        ' other members of the class; the item lookup below reads the row through it.
        tmpR1 = GridRowIndex
        If UpdateEditable = True Then
        Else
            ' Single quotes in FormID are doubled so the value can sit inside the quoted FormID
            ' literal of every WHERE clause built below.
            Dim sqlFormID As String = Replace(FormID, "'", "''")
            ' The in-memory row and the grid cell receive the same value returned by
            ' KPQuantityFormat for ItemPriceDecimal, so later reads of NetPriceAllUnit use that
            ' formatted figure rather than the raw tmpNumberValue.
            vchData.GridInfo(GridRowIndex).NetPriceAllUnit = KPQuantityFormat(tmpNumberValue, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPQuantityFormat(tmpNumberValue, ConfInventoryVij.ItemPriceDecimal)
            ' The rate and list price cells follow the new price when the row has no rate yet
            ' (rate 0) or when the series allows neither item discount nor markup. In those two
            ' cases the row's rate, list price and net price all carry the same figure.
            If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RatePerUnit).Value = 0 Or (VchSer.ItmDiscount = False And VchSer.ItmMarkup = False) = True Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(CDbl(tmpNumberValue), ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(CDbl(tmpNumberValue), ConfInventoryVij.ItemPriceDecimal)
            End If
            ' The item code comes from the in-memory row and the name from the grid cell, both
            ' addressed through tmpR1, which equals GridRowIndex at this point.
            Dim ItemCode As Long = vchData.GridInfo(tmpR1).ItemCode
            Dim cell As DataGridViewCell = KpGridW1.Grid.Rows.Item(tmpR1).Cells(GrdTag_ItmName)
            Dim ItemName As String = CStr(cell.Value)
            ' These locals are only starting values handed to LoadItemInfo_Vch along with the code
            ' and name. Of them, this method reads back only ItemName, and it uses the returned
            ' object only for its TaxCategory.
            Dim returnBoolean As Boolean
            returnBoolean = True
            Dim ItemGroup As Long = 0
            Dim ItemMinReLevel As Long = 9
            Dim ItemLastPurDate As Date = Nothing
            Dim ItemLastPurRate As Integer = 0
            Dim ItemLastPurFlag As Boolean = False
            Dim ItemLastPurAcCode As Long = 0
            Dim ItemPartyFlag As Boolean = False
            Dim ItemAutoFlag As Boolean = False
            Dim ItemautoPerforma As Long = 201
            Dim ItemDiv As String = ""
            Dim ItemExpDate As String = ""
            Dim ItemBarCode As String = ""
            Dim ItemLevel As Integer = 1
            Dim tmpItemInfo = NewMasterService.LoadItemInfo_Vch(ItemCode, ItemName, returnBoolean, ItemGroup, ItemMinReLevel, ItemLastPurDate, ItemLastPurRate, ItemLastPurFlag, ItemLastPurAcCode, ItemPartyFlag, ItemAutoFlag, ItemautoPerforma, ItemDiv, ItemExpDate, ItemBarCode, ItemLevel)

            ' Writes back whatever ItemName holds after the lookup call, so the name cell shows
            ' the text left in that variable.
            cell.Value = ItemName
            Dim TmpTaxCatItemCode As Long

            TmpTaxCatItemCode = tmpItemInfo.TaxCategory

            ' The category is loaded for the item's category code and the voucher date. TaxCat is
            ' a form-level field, so this result remains after the method returns.
            TaxCat = C_MConfig.LoadTaxCategory(TmpTaxCatItemCode, vchData.VchDate)

            ' The price is compared with BasisAmt only when TaxType is non-zero and the category
            ' has TaxChange set. Under condition 20, a price at or above the threshold takes the
            ' Basis rates and one below it takes the Tax rates; condition 19 is the reverse. A
            ' price equal to BasisAmt goes to the first matching branch. Example: BasisAmt 1000
            ' under condition 20 gives Basis rates for a price of 1200 or 1000, and Tax rates for
            ' 800.
            If STypes.TaxType <> 0 And TaxCat.BasisCondition = 20 And TaxCat.BasisAmt <= CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) And TaxCat.TaxChange = True Then
                ' Each branch sets the ItemOrginalTaxCategory_* fields and the working *Per rates
                ' to the same three values, so both sets agree right after a price change.
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.BasisIGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.BasisCGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.BasisSGST
                vchData.GridInfo(GridRowIndex).IGSTPer = TaxCat.BasisIGST
                vchData.GridInfo(GridRowIndex).CGSTPer = TaxCat.BasisCGST
                vchData.GridInfo(GridRowIndex).SGSTPer = TaxCat.BasisSGST

            ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 19 And TaxCat.BasisAmt <= CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) And TaxCat.TaxChange = True Then
                ' Condition 19 with the price at or above BasisAmt takes the Tax rates, the mirror
                ' of the condition 20 case above. Example: BasisAmt 500 and price 600 give
                ' TaxIGST, TaxCGST and TaxSGST.
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.TaxIGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.TaxCGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.TaxSGST
                vchData.GridInfo(GridRowIndex).IGSTPer = TaxCat.TaxIGST
                vchData.GridInfo(GridRowIndex).CGSTPer = TaxCat.TaxCGST
                vchData.GridInfo(GridRowIndex).SGSTPer = TaxCat.TaxSGST

            ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 20 And TaxCat.BasisAmt >= CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) And TaxCat.TaxChange = True Then
                ' Only a price strictly below BasisAmt reaches this condition 20 branch, because
                ' an equal price was already taken by the first branch.
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.TaxIGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.TaxCGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.TaxSGST
                vchData.GridInfo(GridRowIndex).IGSTPer = TaxCat.TaxIGST
                vchData.GridInfo(GridRowIndex).CGSTPer = TaxCat.TaxCGST
                vchData.GridInfo(GridRowIndex).SGSTPer = TaxCat.TaxSGST

            ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 19 And TaxCat.BasisAmt >= CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) And TaxCat.TaxChange = True Then
                ' Condition 19 with a price strictly below BasisAmt takes the Basis rates.
                ' Example: BasisAmt 500 and price 450 give BasisIGST, BasisCGST and BasisSGST.
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.BasisIGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.BasisCGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.BasisSGST
                vchData.GridInfo(GridRowIndex).IGSTPer = TaxCat.BasisIGST
                vchData.GridInfo(GridRowIndex).CGSTPer = TaxCat.BasisCGST
                vchData.GridInfo(GridRowIndex).SGSTPer = TaxCat.BasisSGST

            ElseIf STypes.TaxType <> 0 And TaxCat.TaxChange = True Then
                ' Reached when TaxChange is True but BasisCondition is neither 19 nor 20; the
                ' *_ForVch rates are applied without any price comparison.
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.BasisIGST_ForVch
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.BasisCGST_ForVch
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.BasisSGST_ForVch
                vchData.GridInfo(GridRowIndex).IGSTPer = TaxCat.BasisIGST_ForVch
                vchData.GridInfo(GridRowIndex).CGSTPer = TaxCat.BasisCGST_ForVch
                vchData.GridInfo(GridRowIndex).SGSTPer = TaxCat.BasisSGST_ForVch
            Else
                ' With TaxType 0 or TaxChange False, the same *_ForVch rates are applied as in the
                ' branch above, so both fall-through paths store identical values.
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.BasisIGST_ForVch
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.BasisCGST_ForVch
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.BasisSGST_ForVch
                vchData.GridInfo(GridRowIndex).IGSTPer = TaxCat.BasisIGST_ForVch
                vchData.GridInfo(GridRowIndex).CGSTPer = TaxCat.BasisCGST_ForVch
                vchData.GridInfo(GridRowIndex).SGSTPer = TaxCat.BasisSGST_ForVch
            End If

            ' Quantities are copied from the grid cells into the in-memory row before the UPDATE
            ' below, because that statement takes them from vchData rather than from the grid.
            vchData.GridInfo(GridRowIndex).MainQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
            vchData.GridInfo(GridRowIndex).FreeMU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value
            vchData.GridInfo(GridRowIndex).AltQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value
            vchData.GridInfo(GridRowIndex).FreeAU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value
            vchData.GridInfo(GridRowIndex).SubQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value
            vchData.GridInfo(GridRowIndex).FreeSU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value

            ' Chooses which list price column in tran2 also receives the new net price. The main,
            ' alternate or sub unit list price is chosen when that unit is the per-unit selection
            ' and its list price is still zero. When the series has neither markup nor discount,
            ' the Or part is True, so this first branch is taken and ListPriceMU is set whatever
            ' unit is selected.
            If (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value) = 0) Or (VchSer.ItmMarkup = False And VchSer.ItmDiscount = False) = True Then
                ' Besides the price, this statement stores the rates chosen above, the six
                ' quantities, ListPriceAllUnit and the current currency code and rate. Rows are
                ' matched by SrNo equal to the grid row index plus FormID, so SrNo in tran2 has to
                ' follow the grid's row positions.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ",ListPriceMU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , ItemOrginalTaxCategory_IGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST & " , ItemOrginalTaxCategory_CGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST & " , ItemOrginalTaxCategory_SGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST & " , IGSTPer  = " & vchData.GridInfo(GridRowIndex).IGSTPer & " , CGSTPer  = " & vchData.GridInfo(GridRowIndex).CGSTPer & " , SGSTPer  = " & vchData.GridInfo(GridRowIndex).SGSTPer & ", MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & " , FreeMU = " & vchData.GridInfo(GridRowIndex).FreeMU & ", altQty = " & vchData.GridInfo(GridRowIndex).AltQty & " , FreeAU = " & vchData.GridInfo(GridRowIndex).FreeAU & ", subQty = " & vchData.GridInfo(GridRowIndex).SubQty & " , FreesU = " & vchData.GridInfo(GridRowIndex).FreeSU & " ,ListPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , CurrencyCode = " & tmpCurrencyCode & " , CurrencyRate = " & tmpCurrencyConRate & "  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
            ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAU).Value) = 0) Or (VchSer.ItmMarkup = False And VchSer.ItmDiscount = False) = True Then
                ' Writes the same columns as the main unit case, with ListPriceAU taking the net
                ' price.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ",ListPriceAU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , ItemOrginalTaxCategory_IGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST & " , ItemOrginalTaxCategory_CGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST & " , ItemOrginalTaxCategory_SGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST & " , IGSTPer  = " & vchData.GridInfo(GridRowIndex).IGSTPer & " , CGSTPer  = " & vchData.GridInfo(GridRowIndex).CGSTPer & " , SGSTPer  = " & vchData.GridInfo(GridRowIndex).SGSTPer & ", MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & " , FreeMU = " & vchData.GridInfo(GridRowIndex).FreeMU & ", altQty = " & vchData.GridInfo(GridRowIndex).AltQty & " , FreeAU = " & vchData.GridInfo(GridRowIndex).FreeAU & ", subQty = " & vchData.GridInfo(GridRowIndex).SubQty & " , FreesU = " & vchData.GridInfo(GridRowIndex).FreeSU & "  ,ListPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , CurrencyCode = " & tmpCurrencyCode & " , CurrencyRate = " & tmpCurrencyConRate & "      where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
            ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value And Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceSU).Value) = 0) Or (VchSer.ItmMarkup = False And VchSer.ItmDiscount = False) = True Then
                ' Writes the same columns again, with ListPriceSU taking the net price.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ",ListPriceSU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , ItemOrginalTaxCategory_IGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST & " , ItemOrginalTaxCategory_CGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST & " , ItemOrginalTaxCategory_SGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST & " , IGSTPer  = " & vchData.GridInfo(GridRowIndex).IGSTPer & " , CGSTPer  = " & vchData.GridInfo(GridRowIndex).CGSTPer & " , SGSTPer  = " & vchData.GridInfo(GridRowIndex).SGSTPer & ", MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & " , FreeMU = " & vchData.GridInfo(GridRowIndex).FreeMU & ", altQty = " & vchData.GridInfo(GridRowIndex).AltQty & " , FreeAU = " & vchData.GridInfo(GridRowIndex).FreeAU & ", subQty = " & vchData.GridInfo(GridRowIndex).SubQty & " , FreesU = " & vchData.GridInfo(GridRowIndex).FreeSU & "  ,ListPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , CurrencyCode = " & tmpCurrencyCode & " , CurrencyRate = " & tmpCurrencyConRate & "     where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
            Else
                ' No list price column is written here, because the selected unit already carries
                ' a non-zero list price and markup or discount is in use.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , ItemOrginalTaxCategory_IGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST & " , ItemOrginalTaxCategory_CGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST & " , ItemOrginalTaxCategory_SGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST & " , IGSTPer  = " & vchData.GridInfo(GridRowIndex).IGSTPer & " , CGSTPer  = " & vchData.GridInfo(GridRowIndex).CGSTPer & " , SGSTPer  = " & vchData.GridInfo(GridRowIndex).SGSTPer & ", MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & " , FreeMU = " & vchData.GridInfo(GridRowIndex).FreeMU & ", altQty = " & vchData.GridInfo(GridRowIndex).AltQty & " , FreeAU = " & vchData.GridInfo(GridRowIndex).FreeAU & ", subQty = " & vchData.GridInfo(GridRowIndex).SubQty & " , FreesU = " & vchData.GridInfo(GridRowIndex).FreeSU & "  ,ListPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , CurrencyCode = " & tmpCurrencyCode & " , CurrencyRate = " & tmpCurrencyConRate & "     where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
            End If
            ' This must run before the amount statements below, which read IGSTPer and the
            ' quantities from tran2 rather than from vchData.
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            Dim tmpNetPrice As Double
            ' tmpNetPrice holds the formatted price from vchData, so the zero test below is made
            ' on the stored value.
            tmpNetPrice = vchData.GridInfo(GridRowIndex).NetPriceAllUnit

            ' Tax types 0 and 1 take the price as net of tax. AmtBeforeTax is quantity times
            ' price, with the quantity column chosen by which unit the row's Unit cell matches.
            ' Example: Unit equal to AltUnit, AltQty 4 and price 25 give AmtBeforeTax 100,
            ' NetPriceAU 25 and NetAmt 100.
            If STypes.TaxType = 0 Or STypes.TaxType = 1 Then

                If tmpNetPrice <> 0 Then
                    If (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value) Then
                        ' For the main unit, NetPriceAU and NetPriceSU are derived by spreading
                        ' the main-unit amount over the alternate and sub quantities. Example:
                        ' MainQty 2, price 60 and AltQty 24 give NetAmt 120 and NetPriceAU 5.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty  * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetPriceMU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceAU = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/AltQty ,  NetPriceSU =  (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/SubQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = AltQty  *  " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetPriceAU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/MainQty ,  NetPriceSU =  (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/SubQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = SubQty  *  " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetPriceSU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/MainQty ,  NetPriceAU =  (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/AltQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    End If
                ElseIf tmpNetPrice = 0 Then
                    ' With a zero price, AmtBeforeTax and NetAmt come out zero, and the other
                    ' units' prices are written from the quantity ratio without the price factor.
                    If (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty  *   " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,  NetPriceMU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceAU = (MainQty )/AltQty ,  NetPriceSU =  (MainQty )/SubQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty  *  " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , NetPriceAU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (AltQty )/MainQty ,  NetPriceSU =  (AltQty )/SubQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty  *  " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , NetPriceSU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (SubQty )/MainQty ,  NetPriceAU =  (SubQty )/AltQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    End If
                End If

            Else
                ' For the other tax types, the price is treated as IGST-inclusive, and the base is
                ' backed out using the IGSTPer that the earlier UPDATE just stored. Example:
                ' MainQty 3, price 112 and IGSTPer 12 give NetAmt 336 and AmtBeforeTax 336 / 112 *
                ' 100 = 300.
                If tmpNetPrice <> 0 Then
                    If (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/ (IGSTPer + 100) * 100,  NetPriceMU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceAU = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/AltQty ,  NetPriceSU =  (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/SubQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/ (IGSTPer + 100) * 100, NetPriceAU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/MainQty ,  NetPriceSU =  (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/SubQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/ (IGSTPer + 100) * 100, NetPriceSU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/MainQty ,  NetPriceAU =  (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/AltQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    End If
                ElseIf tmpNetPrice = 0 Then
                    ' The zero-price statements here follow the shape of the ones above, with the
                    ' price factor left out of AmtBeforeTax and of the derived unit prices.
                    If (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty )/ (IGSTPer + 100) * 100,  NetPriceMU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceAU = (MainQty )/AltQty ,  NetPriceSU =  (MainQty )/SubQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty )/ (IGSTPer + 100) * 100, NetPriceAU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (AltQty )/MainQty ,  NetPriceSU =  (AltQty )/SubQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty )/ (IGSTPer + 100) * 100, NetPriceSU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (SubQty )/MainQty ,  NetPriceAU =  (SubQty )/AltQty   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    End If
                End If
            End If
            ' Executes the statement built for whichever unit matched. It overwrites AmtBeforeTax,
            ' NetAmt and the per-unit net prices, which the GST branches below read back.
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Tax type 0 copies the NetAmt cell into the TaxAmt cell; the same copy is made in
            ' tran2 near the end of the method.
            If STypes.TaxType = 0 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
            End If

            ' GST-inclusive path, taken for TaxType 2 with TaxInclu, no MRP calculation and
            ' TypeTrans 1. Region 1 puts the whole tax on IGST and zeroes CGST and SGST, while
            ' Region 0 does the reverse. The divisor sums every rate in play, so cess is backed
            ' out of the inclusive price together with GST.
            If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
                If STypes.Region = 1 Then

                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        ' Uses NetPriceAllUnit from tran2 with the quantity of the per-unit
                        ' selection. Example: MainQty 2, NetPriceAllUnit 118, IGSTPer 18 and both
                        ' cess rates 0 give AmtBeforeTax 236 / 118 * 100 = 200, IGSTAmt 200 * 18 /
                        ' 100 = 36 and NetAmt 236. TaxAmt receives the same 200 as AmtBeforeTax.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = (( (MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = (MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100    , NetAmt = (MainQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = (( (AltQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ ( IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = ((AltQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)    , NetAmt = (AltQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = (( (SubQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = ((SubQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)    , NetAmt = (SubQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    End If
                    ' The copy into the GST*_AMT columns is a separate statement, so it reads the
                    ' IGSTAmt, CGSTAmt and SGSTAmt values just stored rather than the values held
                    ' before this update.
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ElseIf STypes.Region = 0 Then
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        ' Region 0 gives CGST and SGST each their share of the backed-out base.
                        ' Example: MainQty 1, price 118, CGSTPer 9, SGSTPer 9 and no cess give
                        ' base 100, CGSTAmt 9, SGSTAmt 9 and NetAmt 118.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = (MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (MainQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = (AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (AltQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = (SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (SubQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    End If
                    ' Same two-step write as the IGST case: the amounts first, then the GST*_AMT
                    ' copies from the stored amounts.
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TaxMRPMode = 1 Then
                If STypes.Region = 1 Then
                    ' Region 1 leaves AmtBeforeTax unrounded here, whereas the Region 0 branch
                    ' below rounds it to CurrencyDecimalPlace.
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty * NetPriceAllUnit    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' Example: ItemMRP 100, MainQty 2, IGSTPer 12 and no cess give IGSTAmt 24 and
                    ' TaxAmt 24. With NetPriceAllUnit 80, AmtBeforeTax is 160, and the next
                    ' statement sets NetAmt to 184.
                    tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = (ItemMRP * MainQty) * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (ItemMRP * MainQty) * CessIGSTPer/100 ,  ACessIGSTAmt = (ItemMRP * MainQty) * ACessIGSTPer/100 , TaxAmt = ((ItemMRP * MainQty) * IGSTPer/100) + ((ItemMRP * MainQty) * CessIGSTPer/100)  + ((ItemMRP * MainQty) * ACessIGSTPer/100)    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' Must follow the tax statement, because NetAmt adds the TaxAmt that statement
                    ' stored.
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ElseIf STypes.Region = 0 Then
                    ' Region 0 rounds AmtBeforeTax to CurrencyDecimalPlace before any tax is
                    ' derived, so NetAmt is later built from the rounded base.
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = round(MainQty * NetPriceAllUnit ," & ConfDefaultInfoVij.CurrencyDecimalPlace & ")    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' Taxes are charged on ItemMRP times MainQty. TaxAmt is left for the next
                    ' statement so that each part can be rounded separately.
                    tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = 0 ,CGSTAmt = (ItemMRP * MainQty) * CGSTPer/100  , SGSTAmt = (ItemMRP * MainQty) * SGSTPer/100 ,  CessIGSTAmt = (ItemMRP * MainQty) * CessIGSTPer/100 ,  ACessIGSTAmt = (ItemMRP * MainQty) * ACessIGSTPer/100     where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' Each amount gets 0.0000000001 added before rounding to CurrencyDecimalPlace.
                    ' A value stored just under a half, such as 4.12499999999 for 4.125, therefore
                    ' still rounds up to 4.13 at two places. TaxAmt is the sum of the four rounded
                    ' parts.
                    tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = round(SGSTAmt + 0.0000000001," & ConfDefaultInfoVij.CurrencyDecimalPlace & ")  + round(CGSTAmt + 0.0000000001," & ConfDefaultInfoVij.CurrencyDecimalPlace & ") + round(CessIGSTAmt + 0.0000000001 ," & ConfDefaultInfoVij.CurrencyDecimalPlace & ")  + round(ACessIGSTAmt + 0.0000000001 ," & ConfDefaultInfoVij.CurrencyDecimalPlace & ")    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' NetAmt adds the rounded TaxAmt to the rounded base, so the stored net
                    ' matches the sum of its stored parts.
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TaxMRPMode = 0 Then
                If STypes.Region = 1 Then

                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        ' Example: MainQty 1, ItemMRP 112, IGSTPer 12 and no cess give a
                        ' backed-out base of 100 and IGSTAmt 12.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = round((( (MainQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100),2) ,CGSTAmt = 0 , SGSTAmt = 0 ,    CessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt = (MainQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100    , NetAmt = (MainQty * NetPriceMU) + ((MainQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = round((( (AltQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100),2) ,CGSTAmt = 0 , SGSTAmt = 0 ,    CessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt = (altQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100     , NetAmt = (AltQty * NetPriceAU) + ((AltQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = round((( (SubQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100),2) ,CGSTAmt = 0 , SGSTAmt = 0 ,    CessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt = (SubQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100     , NetAmt = (SubQty * NetPriceSU) + ((SubQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    End If

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' NetAmt is rebuilt from the rounded tax amounts plus MainQty times
                    ' NetPriceMU, replacing the value the previous statement wrote. With
                    ' NetPriceMU 90 and the figures above, NetAmt becomes 102.
                    tmpQry_vchdata = "UPDATE tran2 SET  NetAmt = (IGSTAmt + CGSTAmt + SGSTAmt + CessIGSTAmt +  ACessIGSTAmt) + (MainQty * NetPriceMU)   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' TaxAmt is then set to NetAmt less the tax amounts, rounded to two places,
                    ' which leaves MainQty times NetPriceMU. Continuing the example, round(102 −
                    ' 12, 2) gives 90. The three statements must run in this order, because each
                    ' reads columns the previous one stored.
                    tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt , TaxAmt = round(NetAmt -(IGSTAmt+CGSTAmt+SGSTAmt+CessIGSTAmt+ACessIGSTAmt),2)   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ElseIf STypes.Region = 0 Then
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        ' Region 0 form of the same MRP calculation, with CGST and SGST each
                        ' backed out of quantity times ItemMRP and rounded to two places. Example:
                        ' MainQty 1, ItemMRP 118, CGSTPer 9 and SGSTPer 9 give base 100, CGSTAmt 9
                        ' and SGSTAmt 9.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100,2) , SGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100,2) ,  CessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt =  (MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (MainQty * NetPriceMU) + ((MainQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = round(((AltQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100,2) , SGSTAmt = round(((AltQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100,2) ,  CessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt =  (AltQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (AltQty * NetPriceAU) + ((AltQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = round(((SubQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100,2) , SGSTAmt = round(((SubQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100,2) , CessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt =  (SubQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (SubQty * NetPriceSU) + ((SubQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    End If
                    ' The follow-up statements match the Region 1 ones: NetAmt from the stored tax
                    ' amounts plus MainQty times NetPriceMU, then TaxAmt as the remainder.
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    tmpQry_vchdata = "UPDATE tran2 SET  NetAmt = (IGSTAmt + CGSTAmt + SGSTAmt + CessIGSTAmt +  ACessIGSTAmt) + (MainQty * NetPriceMU)   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt , TaxAmt = round(NetAmt -(IGSTAmt+CGSTAmt+SGSTAmt+CessIGSTAmt+ACessIGSTAmt),2)   where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False Then
                If STypes.Region = 1 Then

                    ' Quantity and per-unit net price are taken in the unit that matches the
                    ' per-unit selection. If it matches none of the three units, MainQty times
                    ' NetPriceAllUnit is used instead.
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty * NetPriceMU    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = altQty * NetPriceAU    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = SubQty * NetPriceSU    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    Else
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty * NetPriceAllUnit    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    End If
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    ' Every tax is a percentage of the stored base. Example: AmtBeforeTax 500,
                    ' IGSTPer 18 and no cess give IGSTAmt 90 and TaxAmt 90, and the next statement
                    ' sets NetAmt to 590.
                    tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = AmtBeforeTax * CessIGSTPer/100 ,  ACessIGSTAmt = AmtBeforeTax * ACessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + (AmtBeforeTax * CessIGSTPer/100)  + (AmtBeforeTax * ACessIGSTPer/100)    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ElseIf STypes.Region = 0 Then
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        ' Same base selection as the Region 1 branch, followed by CGST and SGST in
                        ' place of IGST.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty * NetPriceMU    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = altQty * NetPriceAU    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = SubQty * NetPriceSU    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    Else
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty * NetPriceAllUnit    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    End If
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' Example: AmtBeforeTax 500, CGSTPer 9 and SGSTPer 9 give CGSTAmt 45 and
                    ' SGSTAmt 45. The next statement sums the rounded parts into TaxAmt 90, and
                    ' NetAmt then becomes 590.
                    tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = 0 ,CGSTAmt = AmtBeforeTax * CGSTPer/100  , SGSTAmt = AmtBeforeTax * SGSTPer/100 ,  CessIGSTAmt = AmtBeforeTax * CessIGSTPer/100 ,  ACessIGSTAmt = AmtBeforeTax * ACessIGSTPer/100     where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' Adds the same small offset before rounding as the MRP path, so halves stored
                    ' slightly low still round up.
                    tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = round(SGSTAmt + 0.0000000001," & ConfDefaultInfoVij.CurrencyDecimalPlace & ")  + round(CGSTAmt + 0.0000000001," & ConfDefaultInfoVij.CurrencyDecimalPlace & ") + round(CessIGSTAmt + 0.0000000001 ," & ConfDefaultInfoVij.CurrencyDecimalPlace & ")  + round(ACessIGSTAmt + 0.0000000001 ," & ConfDefaultInfoVij.CurrencyDecimalPlace & ")    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt    where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 0 Then

                tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100)  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            Else
                ' Every combination not matched above, tax types 0 and 1 included, stores no tax
                ' and no cess.
                tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = 0 , CessIGSTAmt = 0  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            ' For tax types other than 2 with a non-zero price in the grid, NetAmt is recomputed
            ' as quantity times the stored net price of the unit in the Unit cell. This overrides
            ' the amount written earlier. Example: Unit equal to SubUnit, SubQty 10 and NetPriceSU
            ' 3 give NetAmt 30.
            If STypes.TaxType <> 2 And (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) <> 0) = True Then

                If GrdTag_Qty = GrdTag_Qty Then
                    If (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET NetAmt = MainQty * NetPriceMu  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AltQty * NetPriceAU  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value) Then
                        tmpQry_vchdata = "UPDATE tran2 SET NetAmt = SubQty * NetPriceSU  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    End If

                End If

            Else

            End If

            ' Runs after the zeroing above, so for tax type 0 TaxAmt ends up equal to NetAmt
            ' rather than zero.
            If STypes.TaxType = 0 Then
                tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = NetAmt  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            ' Runs last among the tran2 statements, so each *_MultiCurr column scales the final
            ' stored amount by tmpCurrencyConRate. Example: rate 0.5 and NetAmt 200 give
            ' NetAmt_MultiCurr 100.
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforTax_MultiCurr = AmtBeforeTax * " & tmpCurrencyConRate & ",IGSTAmt_MultiCurr = IGSTAmt * " & tmpCurrencyConRate & ",CessIGSTAmt_MultiCurr = CessIGSTAmt * " & tmpCurrencyConRate & " ,ACessIGSTAmt_MultiCurr = ACessIGSTAmt * " & tmpCurrencyConRate & ",CGSTAmt_MultiCurr = CGSTAmt * " & tmpCurrencyConRate & ",SGSTAmt_MultiCurr = SGSTAmt * " & tmpCurrencyConRate & ",TaxAmt_MultiCurr = TaxAmt * " & tmpCurrencyConRate & ",NetAmt_MultiCurr = NetAmt * " & tmpCurrencyConRate & "  where SrNo = " & GridRowIndex & "  and FormID = '" & sqlFormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' These calls run only after every tran2 statement for the row has executed, so any
            ' read they make of tran2 sees the row's final values. The grid row, GST settings, GST
            ' tax, form totals and recbillsun are refreshed in that order.
            CvsetLoadDataFromInsertGrid(GridRowIndex)
            cvset_RowWise(GridRowIndex)
            UpdateGSTSetting(GridRowIndex, 0, True)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)
            recbillsun(0, 0)
        End If

        ' Runs on both paths. The edited cell takes txtNumber's text formatted to
        ' ItemPriceDecimal; this value comes from the text box, not from tmpNumberValue.
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GridColIndex).Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.ItemPriceDecimal)
        ' When the caller asks to stay, focus returns to the grid without moving the current cell.
        If skipNextColumnIndex = True Then
            KpGridW1.Focus()
            Application.DoEvents()
        Else
            ' nextColIndex starts at the current column. If no later column is both visible and of
            ' grdTypes 1, it stays equal to the current column, and the branch below wraps the
            ' cursor.
            Dim colIndex As Integer
            Dim nextColIndex As Integer
            colIndex = 0
            nextColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Scans only the columns to the right of the current one in the current row. The first
            ' visible column whose grdTypes entry is 1 becomes the next stop.
            For colIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(colIndex).Visible = True And grdTypes(colIndex) = 1 Then
                    nextColIndex = colIndex
                    Exit For
                End If
            Next
            ' And binds tighter than Or here, so the test reads as (current <> next And current <>
            ' 85) Or next > 85.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> nextColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or nextColIndex > 85 Then
                ' Moves to the found column in the same row. Example: from column 10, with the
                ' next entry column at 12, the cell moves to column 12.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nextColIndex)
                KpGridW1.Focus()
            Else
                ' Wraps the cursor to the first column of the following row. This happens when no
                ' later entry column exists, or when on column 85 with no stop beyond it.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' DoEvents lets the pending focus and current-cell messages be processed before the
            ' method returns.
            KpGridW1.Focus()
            Application.DoEvents()
            Application.DoEvents()
        End If
    End Sub
End Class
