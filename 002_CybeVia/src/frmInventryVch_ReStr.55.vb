' Recomputes the GST summary record for one item row of an inventory voucher form and keeps it in
' temporary tables keyed by FormID. UpdateGSTSetting first sets the tax-F4 button and the
' reverse-charge controls from the current sale/purchase type settings in STypes, then calls
' loadChanges, and stops if the grid row has no item name. Otherwise it can rebuild the
' voucher-level BSunInfo row, makes sure a GSTSummary row exists for the form and grid row, and
' collects column/value pairs from the voucher data, the item master, the party account and the
' grid cells. It then writes all the pairs with a single UPDATE. Along the way it also stores the
' chosen zero-tax code in vchData.GridInfo for that row, so the in-memory grid info and the
' summary table carry the same code.
Imports CybeVia.myClass
Imports GALRAZO.MsgBox
Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' Call once per grid row whose item, quantity or tax cells have changed. GridRowIndex is used
    ''' as the grid index, as the GSTSummary SrNo and as the index into vchData.GridInfo, so all
    ''' three must line up. When DeleteRowCalculate is True (the default), the BSunInfo row with
    ''' SrNo -1 is also rebuilt from the current total in lblAmt.
    ''' </summary>
    Private Sub UpdateGSTSetting(ByVal GridRowIndex As Integer, Optional ByRef ItemTaxCat As Long = 0, Optional ByRef DeleteRowCalculate As Boolean = True)
        Dim mainRowNo As Integer = 0
        Dim i As Integer = 0
        Dim j As Integer = 0
        ' For Region 0 or 1, the F4 tax button needs three things: a visible sale-type box, a
        ' voucher type other than Sale_DipliyCharge_11, and TaxType 0 or 1. For any other Region,
        ' only the sale-type box's visibility decides. In both branches the reverse-charge label
        ' and box are shown only when TaxType is 5.
        If STypes.Region = 1 Or STypes.Region = 0 Then
            If ((txtSaleType.Visible = True And InventryVchtype <> EntryVchType.Sale_DipliyCharge_11 And (STypes.TaxType = 1 Or STypes.TaxType = 0))) Then
                Me.cmdTaxF4.Visible = True
            ElseIf ((txtSaleType.Visible = False)) Then
                Me.cmdTaxF4.Visible = False
            Else
                Me.cmdTaxF4.Visible = False
            End If
            If STypes.TaxType = 5 Then
                lblReverse.Visible = True
                txtReverseCharge.Visible = True
            Else
                lblReverse.Visible = False
                txtReverseCharge.Visible = False
            End If
        Else
            If ((txtSaleType.Visible = True)) Then
                Me.cmdTaxF4.Visible = True
            ElseIf ((txtSaleType.Visible = False)) Then
                Me.cmdTaxF4.Visible = False
            Else
                Me.cmdTaxF4.Visible = False
            End If

            If STypes.TaxType = 5 Then
                lblReverse.Visible = True
                txtReverseCharge.Visible = True
            Else
                lblReverse.Visible = False
                txtReverseCharge.Visible = False
            End If
        End If
        ' This runs before the empty-item check, so header changes are applied even for a blank
        ' row.
        loadChanges(HeaderSalePurType_ChangeIndex)
        Dim iloop As Integer = 0

        ' A blank item name ends the call before any temporary table is touched. Len returns 0 for
        ' Nothing as well as for an empty string, so a cell with no value also exits here.
        If Len(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value) = 0 Then
            Exit Sub
        End If




        Dim mainrsa As ADODB.Recordset = Nothing
        Dim mainrsV As ADODB.Recordset = Nothing

        Dim StrQry As String = ""

        Dim rsTmp As New ADODB.Recordset
        Dim rsItm As New ADODB.Recordset
        Dim rsItem As New ADODB.Recordset

        Dim rsTmp12 As New ADODB.Recordset
        ' The condition is constant, so this block runs for every row that passes the item-name
        ' check.
        If 1 = 1 Then
            ' The old SrNo -1 row for this FormID is deleted before the insert, which keeps a
            ' single voucher-level row per form when this path is the only writer. The same
            ' CDbl(lblAmt.Text) value fills Amount, BSNetAmount, TaxAmount and ZeroTax. A label
            ' text that is not numeric makes CDbl raise a conversion error. The date is wrapped in
            ' # delimiters because it goes into the SQL text as a date literal.
            If DeleteRowCalculate = True Then
                rsTmp12 = C_EQ.RunTmpSqlQueryReturn("Delete  from BSunInfo where  FormID = '" & FormID & "' and srno = -1", 1)
                StrQry = "Insert into  BSunInfo (FormID,Dated,SrNo,SeriesCode,VchType,Amount,BSNetAmount,TaxAmount,ZeroTax) VALUES "
                StrQry = StrQry & " ( '" & FormID & "', #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , " &
                         "-1, " & vchData.SeriesCode & ", " & InventryVchtype & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & "  )"

                rsTmp12 = C_EQ.RunTmpSqlQueryExecute(StrQry, 1)

            End If

            ' The UPDATE at the end changes an existing row only, so a key-only row is inserted
            ' first when none matches this SrNo and FormID. Without it, the update would affect no
            ' rows and the line's GST data would be lost. RecType is inserted as the voucher type
            ' here, but the update later overwrites it with vchData.Rectype.
            rsTmp12 = C_EQ.RunTmpSqlQueryReturn("Select * from GSTSummary where srno = " & GridRowIndex & " and  FormID = '" & FormID & "'", 1)

            If rsTmp12.RecordCount = 0 Then
                StrQry = "Insert into  GSTSummary (FormID,SrNo,SeriesCode,VchType,RecType) VALUES "
                StrQry = StrQry & " ('" & FormID & "'," & GridRowIndex & ", " & vchData.SeriesCode & ", " & InventryVchtype & ", " & InventryVchtype & "  )"
                rsTmp12 = C_EQ.RunTmpSqlQueryExecute(StrQry, 1)
            End If


            ' Ordered column-name/value pairs for the SET clause. Each value must already be valid
            ' SQL literal text: strings quoted with inner quotes doubled, dates wrapped in #,
            ' numbers as they are.
            Dim rowInfo As New List(Of Galaxy)

            rowInfo.Add(New Galaxy("VchCode", vchData.VchCode))
            ' The # delimiters are added here because the value is pasted into the UPDATE text as
            ' it stands.
            rowInfo.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            rowInfo.Add(New Galaxy("SeriesCode", KP_LongValue(vchData.SeriesCode)))
            rowInfo.Add(New Galaxy("VchType", InventryVchtype))
            rowInfo.Add(New Galaxy("RecType", vchData.Rectype))
            rowInfo.Add(New Galaxy("SrNo", KP_LongValue(GridRowIndex)))
            rowInfo.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
            Dim rsVCh As Byte = 0

            Dim rsItem1 As GALRAZO.NewMasterService.udtMasterItem
            ' An item already loaded into ItmFromListMasters, shown by a non-empty Name, is used
            ' as is. Otherwise the item is looked up from the name in the grid cell, converted to
            ' its master code, as of the voucher date.
            If (Len(ItmFromListMasters.Name) > 0) Then
                rsItem1 = ItmFromListMasters
            Else
                rsItem1 = GALRAZO.NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value, ParameterType.ItemCode), "", False, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
            End If

            ' MasterCode and TaxCategory come from whichever item record was chosen above, so they
            ' may describe the preloaded item rather than the name in the grid.
            rowInfo.Add(New Galaxy("ItemCode", rsItem1.MasterCode))
            rowInfo.Add(New Galaxy("TaxCat", rsItem1.TaxCategory))
            ' Appending "" turns a Nothing cell into an empty string, and Replace doubles single
            ' quotes so the value stays one literal. For example, HSN text A'B becomes 'A''B'.
            rowInfo.Add(New Galaxy("HSNCode", "'" & Replace(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_HSNCode).Value & "", "'", "''") & "'"))
            ' SENo, TaxOnMrp, CompState, GSTRepBasis, TypeOfDealear and RefNo are always written
            ' as 0 here.
            rowInfo.Add(New Galaxy("SENo", 0))
            rowInfo.Add(New Galaxy("STPTCode", STypes.MasterCode))
            rowInfo.Add(New Galaxy("TaxOnMrp", 0))
            ' For the voucher types in this list, the three quantities are stored negated, so a
            ' MainQty of 5 is saved as -5. The first branch is tested first, so types that appear
            ' in both lists (Purchase_Return_40, Sale_Return_Rejection_41, Purchase_Voucher_5) get
            ' the negated values. Voucher types in neither list add no quantity pairs, so the row
            ' keeps whatever quantities it already held.
            If InventryVchtype = EntryVchType.Sale_Return_12 Or InventryVchtype = EntryVchType.Purchase_Return_40 Or InventryVchtype = EntryVchType.Sale_Return_Rejection_41 Or InventryVchtype = EntryVchType.Purchase_Voucher_5 Or InventryVchtype = EntryVchType.Credit_Note_10 Or
              InventryVchtype = EntryVchType.PURCHASE_RETURN_26 Or InventryVchtype = EntryVchType.Sale_DipliyCharge_11 Or InventryVchtype = EntryVchType.Purchase_DipliyCharge_31 Then
                rowInfo.Add(New Galaxy("ItmMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0) * (-1)))
                rowInfo.Add(New Galaxy("ItmAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0) * (-1)))
                rowInfo.Add(New Galaxy("ItmSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0) * (-1)))
            ElseIf InventryVchtype = EntryVchType.Purchase_40 Or InventryVchtype = EntryVchType.Purchase_Rejection_29 Or InventryVchtype = EntryVchType.Purchase_38 Or InventryVchtype = EntryVchType.Purchase_Return_40 Or InventryVchtype = EntryVchType.Sale_Return_Rejection_41 Or InventryVchtype = EntryVchType.Purchase_Voucher_5 Or InventryVchtype = EntryVchType.Debit_Note_31 Or
                InventryVchtype = EntryVchType.Sale_Rejection_Out_34 Or InventryVchtype = EntryVchType.Sale_48 Or InventryVchtype = EntryVchType.Scrap_43 Or InventryVchtype = EntryVchType.Wastage_28 Then
                rowInfo.Add(New Galaxy("ItmMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 0)))
                rowInfo.Add(New Galaxy("ItmAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 0)))
                rowInfo.Add(New Galaxy("ItmSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 0)))
            End If


            rowInfo.Add(New Galaxy("PartyCode", vchData.Party))
            ' The party's state name is quoted with inner quotes doubled. Its state code is looked
            ' up from that same name on the next line.
            rowInfo.Add(New Galaxy("PartyState", "'" & Replace(Acc.StateName & "", "'", "''") & "'"))
            rowInfo.Add(New Galaxy("PartyStateCode", C_MS.MasterName2Code(Acc.StateName, ledger_Code.State)))
            rowInfo.Add(New Galaxy("LocalInterstate", STypes.Region))
            ' Sets ZeroTaxType from the sale type's tax type and copies the same code into
            ' vchData.GridInfo for this row. NILL gives 4, Import 0 and Export 3. Reverse writes
            ' the enum value to the column but 5 to GridInfo. The raw tax types 5, 6 and 7 give 6,
            ' 1 and 2, and any other tax type gives 0.
            If (STypes.TaxType = STypeTaxType.NILL) Then
                rowInfo.Add(New Galaxy("ZeroTaxType", 4))
                vchData.GridInfo(GridRowIndex).TaxType = 4
            ElseIf (STypes.TaxType = STypeTaxType.ZeroValue Or STypes.TaxType = STypeTaxType.Exepmt) Then
                ' For ZeroValue or Exepmt sale types, the row's tax-type cell text decides the
                ' code: Exempt 0, Zero Rated 1, Nil Rated 2, Non GST 3, Taxable 4. The match is
                ' exact text, so any other text adds no ZeroTaxType pair and leaves GridInfo's
                ' TaxType as it was.
                If (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxType).Value = "Exempt") Then
                    rowInfo.Add(New Galaxy("ZeroTaxType", 0))
                    vchData.GridInfo(GridRowIndex).TaxType = 0
                ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxType).Value = "Zero Rated") Then
                    rowInfo.Add(New Galaxy("ZeroTaxType", 1))
                    vchData.GridInfo(GridRowIndex).TaxType = 1
                ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxType).Value = "Nil Rated") Then
                    rowInfo.Add(New Galaxy("ZeroTaxType", 2))
                    vchData.GridInfo(GridRowIndex).TaxType = 2
                ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxType).Value = "Non GST") Then
                    rowInfo.Add(New Galaxy("ZeroTaxType", 3))
                    vchData.GridInfo(GridRowIndex).TaxType = 3
                ElseIf (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxType).Value = "Taxable") Then
                    rowInfo.Add(New Galaxy("ZeroTaxType", 4))
                    vchData.GridInfo(GridRowIndex).TaxType = 4
                End If
            ElseIf (STypes.TaxType = STypeTaxType.Import) Then
                rowInfo.Add(New Galaxy("ZeroTaxType", 0))
                vchData.GridInfo(GridRowIndex).TaxType = 0
            ElseIf (STypes.TaxType = STypeTaxType.Export) Then
                rowInfo.Add(New Galaxy("ZeroTaxType", 3))
                vchData.GridInfo(GridRowIndex).TaxType = 3

            ElseIf (STypes.TaxType = STypeTaxType.Reverse) Then
                rowInfo.Add(New Galaxy("ZeroTaxType", STypeTaxType.Reverse))
                vchData.GridInfo(GridRowIndex).TaxType = 5
            ElseIf (STypes.TaxType = 5) Then
                rowInfo.Add(New Galaxy("ZeroTaxType", 6))
                vchData.GridInfo(GridRowIndex).TaxType = 6
            ElseIf (STypes.TaxType = 6) Then
                rowInfo.Add(New Galaxy("ZeroTaxType", 1))
                vchData.GridInfo(GridRowIndex).TaxType = 1
            ElseIf (STypes.TaxType = 7) Then
                rowInfo.Add(New Galaxy("ZeroTaxType", 2))
                vchData.GridInfo(GridRowIndex).TaxType = 2
            Else
                rowInfo.Add(New Galaxy("ZeroTaxType", 0))
                vchData.GridInfo(GridRowIndex).TaxType = 0
            End If
            rowInfo.Add(New Galaxy("CompState", 0))
            ' The company's state code is looked up by name, the same way the party's is above.
            rowInfo.Add(New Galaxy("CompStateCode", C_MS.MasterName2Code(CompanyInfoIxdatix.State.ToString, ledger_Code.State)))
            rowInfo.Add(New Galaxy("GSTRepBasis", 0))
            rowInfo.Add(New Galaxy("TypeOfDealear", 0))
            rowInfo.Add(New Galaxy("RefNo", 0))

            ' Region 1 fills only the IGST rates and zeroes CGST/SGST. Region 0 fills CGST/SGST
            ' and zeroes IGST. Both take TaxRate from the row's original IGST tax-category cell.
            ' Any other Region value writes none of these rate columns.
            If STypes.Region = 1 Then
                rowInfo.Add(New Galaxy("TaxRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_OrginalTaxCategory_IGST).Value, 0)))
                rowInfo.Add(New Galaxy("IGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("CGSTPer", 0))
                rowInfo.Add(New Galaxy("SGSTPer", 0))
                rowInfo.Add(New Galaxy("ItemIGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("ItemCGSTPer", 0))
                rowInfo.Add(New Galaxy("ItemSGSTPer", 0))
            ElseIf STypes.Region = 0 Then
                rowInfo.Add(New Galaxy("TaxRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_OrginalTaxCategory_IGST).Value, 0)))
                rowInfo.Add(New Galaxy("IGSTPer", 0))
                rowInfo.Add(New Galaxy("CGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("SGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("ItemIGSTPer", 0))
                rowInfo.Add(New Galaxy("ItemCGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("ItemSGSTPer", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTPer).Value, 0)))
            End If

            ' Amount columns depend on four settings: whether the tax type is ZeroValue, TaxInclu,
            ' CalMRP and TaxMRPMode. In this first case (not inclusive, not MRP-based), TaxAmt and
            ' ActualAmt are both the row's amount before tax. Tax, cess and additional-cess
            ' amounts and rates are copied from their cells.
            If STypes.TaxType = STypeTaxType.ZeroValue And STypes.TaxInclu = False And STypes.CalMRP = False Then
                rowInfo.Add(New Galaxy("TaxAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value, 0)))
                rowInfo.Add(New Galaxy("ActualAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value, 0)))
                rowInfo.Add(New Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))

            ElseIf STypes.TaxType = STypeTaxType.ZeroValue And STypes.TaxInclu = True And STypes.CalMRP = False Then
                If (STypes.Region = 1) Then
                    rowInfo.Add(New Galaxy("TaxAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                    rowInfo.Add(New Galaxy("ActualAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                ElseIf (STypes.Region = 0) Then
                    rowInfo.Add(New Galaxy("TaxAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))

                    rowInfo.Add(New Galaxy("ActualAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                End If
                rowInfo.Add(New Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))


            ElseIf STypes.TaxType = STypeTaxType.ZeroValue And STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TaxMRPMode = 0 Then
                Dim mrpAmt As Double = 0
                mrpAmt = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
                If (STypes.Region = 1) Then
                    rowInfo.Add(New Galaxy("TaxAmt", KP_DoubleValue(mrpAmt - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                    rowInfo.Add(New Galaxy("ActualAmt", KP_DoubleValue(mrpAmt - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                ElseIf (STypes.Region = 0) Then
                    rowInfo.Add(New Galaxy("TaxAmt", KP_DoubleValue(mrpAmt - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))

                    rowInfo.Add(New Galaxy("ActualAmt", KP_DoubleValue(mrpAmt - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                End If
                rowInfo.Add(New Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))
            ElseIf STypes.TaxType = STypeTaxType.ZeroValue And STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TaxMRPMode = 1 Then
                Dim mrpAmt As Double = 0
                mrpAmt = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value

                rowInfo.Add(New Galaxy("TaxAmt", KP_DoubleValue(mrpAmt, 0)))
                rowInfo.Add(New Galaxy("ActualAmt", KP_DoubleValue(mrpAmt, 0)))
                rowInfo.Add(New Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))
            ElseIf STypes.TaxType = STypeTaxType.ZeroValue And STypes.TaxInclu = True And STypes.CalMRP = True And STypes.TaxMRPMode = 1 Then
                Dim mrpAmt As Double = 0
                mrpAmt = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
                rowInfo.Add(New Galaxy("TaxAmt", KP_DoubleValue(mrpAmt, 0)))
                rowInfo.Add(New Galaxy("ActualAmt", KP_DoubleValue(mrpAmt, 0)))
                rowInfo.Add(New Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))
            ElseIf STypes.TaxType = STypeTaxType.ZeroValue And STypes.TaxInclu = True And STypes.CalMRP = True And STypes.TaxMRPMode = 0 Then
                Dim mrpAmt As Double = 0
                mrpAmt = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItemMRP).Value * KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
                If (STypes.Region = 1) Then
                    rowInfo.Add(New Galaxy("TaxAmt", KP_DoubleValue(mrpAmt - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                    rowInfo.Add(New Galaxy("ActualAmt", KP_DoubleValue(mrpAmt - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                ElseIf (STypes.Region = 0) Then
                    rowInfo.Add(New Galaxy("TaxAmt", KP_DoubleValue(mrpAmt - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))

                    rowInfo.Add(New Galaxy("ActualAmt", KP_DoubleValue(mrpAmt - (CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value)), 0)))
                End If
                rowInfo.Add(New Galaxy("IGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_IGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("CGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("SGSTAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("SurchargeAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTAmt).Value, 0)))
                rowInfo.Add(New Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
                rowInfo.Add(New Galaxy("ACessAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTAmt).Value, 0)))

            Else
                ' Reached for every tax type other than ZeroValue, and also for ZeroValue with
                ' CalMRP on and a TaxMRPMode other than 0 or 1. The net amount fills ActualAmt,
                ' CM1, CM2 and TaxAmt, and all three GST amounts are zero.
                rowInfo.Add(New Galaxy("ActualAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, 0)))
                rowInfo.Add(New Galaxy("CM1", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, 0)))
                rowInfo.Add(New Galaxy("CM2", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, 0)))
                rowInfo.Add(New Galaxy("TaxAmt", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value, 0)))
                rowInfo.Add(New Galaxy("IGSTAmt", 0))
                rowInfo.Add(New Galaxy("CGSTAmt", 0))
                rowInfo.Add(New Galaxy("SGSTAmt", 0))
                ' Export rows that are not tax-inclusive keep their cess and additional-cess rates
                ' but have zero amounts. Every other row in this branch zeroes both the rates and
                ' the amounts.
                If (STypes.TaxType = STypeTaxType.Export And STypes.TaxInclu = False) Then
                    rowInfo.Add(New Galaxy("Surcharge", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_CessIGSTPer).Value, 0)))
                    rowInfo.Add(New Galaxy("SurchargeAmt", 0))
                    rowInfo.Add(New Galaxy("ACessRate", KP_DoubleValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ACessIGSTPer).Value, 0)))
                    rowInfo.Add(New Galaxy("ACessAmt", 0))
                Else
                    rowInfo.Add(New Galaxy("Surcharge", 0))
                    rowInfo.Add(New Galaxy("SurchargeAmt", 0))
                    rowInfo.Add(New Galaxy("ACessRate", 0))
                    rowInfo.Add(New Galaxy("ACessAmt", 0))
                End If
            End If
            ' Joins the pairs in list order as "Column = value", with a comma before each pair
            ' after the first, for example "UPDATE GSTSummary set VchCode = 7,SeriesCode = 2,...
            ' where SrNo = 3 and FormID = '...'". Values are pasted in verbatim, which is why
            ' every text or date value was formatted when it was added to the list.
            StrQry = ""
            StrQry = StrQry & "UPDATE GSTSummary set "
            For i = 0 To rowInfo.Count - 1
                Dim ColPair = rowInfo.Item(i)
                If (i > 0) Then
                    StrQry = StrQry & ","
                End If
                StrQry = StrQry & ColPair.ColumnName & " = " & ColPair.ColumnValue
                ColPair = Nothing
            Next
            ' The WHERE uses the same SrNo and FormID as the existence check above, so it targets
            ' the row that check found or inserted.
            StrQry = StrQry & " where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
            C_EQ.RunTmpSqlQueryExecute(StrQry, 1)
        End If
    End Sub


End Class
