' Reloads the body lines of a saved inventory voucher into the caller's grid array and into
' per-form staging tables so the voucher can be edited again. For voucher type 35 it reads each
' tran2 row of TranType 8 in srno order and fills gridinfo(i) field by field. It also mirrors the
' multi-currency values into the module-level udtInventryGridDetails array. Each line is then
' written to tran2Pack as an INSERT followed by an UPDATE keyed on FormID and SrNo, and its
' item-parameter, MRP-wise, batch, bundle, master-bundle and job-detail staging rows are cleared
' and refilled. FormID is the key every staging delete and insert carries, so a caller must pass
' the same FormID it later reads these tables back with. The VchBinItem rows for FormID are
' cleared before the voucher-type test, so that step happens for every type.
Partial Module InventryModify
    Public Sub LoadModify_InvVch_GridInfo_Pack(ByVal Master_code As Long, ByVal inventryvchtype As Long, ByRef gridinfo() As TranInvBodyDetails, Optional ByRef FormID As String = "")

        ' Grid index for the row being loaded, advanced once per tran2 row after all of that row's
        ' staging work is done, so gridinfo(i) and udtInventryGridDetails(i) always describe the
        ' same line.
        Dim i As Integer = 0
        ' Sizes the caller's array to indices 0 to 999 and keeps earlier contents, so the loop
        ' below is limited to 1000 lines and never grows the array itself. Slots the loop does not
        ' reach keep whatever the caller left in them.
        ReDim Preserve gridinfo(999)

        ' The recordsets use client-side cursors so EOF and MoveNext work on the fetched rows.
        ' SrMBRs carries the voucher's tran2 lines, ModifiersRs and SerRs are reused for each
        ' child table, and MBRs is declared with the others.
        Dim SrMBRs As New ADODB.Recordset : SrMBRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim MBRs As New ADODB.Recordset : MBRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim SerRs As New ADODB.Recordset : SerRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim ModifiersRs As New ADODB.Recordset : ModifiersRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim delserMRs As New ADODB.Recordset
        ' Clears the staged bin rows of TranType 8 for this FormID before anything else. It sits
        ' outside the voucher-type test, so it runs even when inventryvchtype is not 35 and
        ' nothing else is loaded.
        delserMRs = C_EQ.RunTmpSqlQueryExecute("Delete from  VchBinItem where  TranType = 8  and FormID = '" & FormID & "' ", 1)
        i = 0
        ' Only voucher type 35 loads lines. For any other type the method ends after the
        ' VchBinItem delete and the resize, leaving gridinfo and every other staging table
        ' untouched.
        If inventryvchtype = 35 Then
            ' Selects every column of the voucher's tran2 lines plus display names fetched from
            ' master1 by code for the item, material centre, the three units, the account post,
            ' the reference group, the per-unit selection and the grid unit. A code with no
            ' master1 row gives a NULL name. Ordering by srno makes array position i follow the
            ' stored line order.
            SrMBRs = C_EQ.RunSqlQueryReturn("SELECT *,(select name from master1 where code = tran2.Mastercode1) as ItemName,(select name from master1 where code = tran2.Mastercode2) as MatCentName,(select name from master1 where code = tran2.v4) as MainUnitName,(select name from master1 where code = tran2.v7) as AltUnitName,(select name from master1 where code = tran2.v10) as SubUnitName,(select name from master1 where code = tran2.v20) as AccPostName_name,(select name from master1 where code = tran2.v148) as GrdTag_RefGrpName,(select name from master1 where code = tran2.v44) as   PerUnitSelectionName  ,(select name from master1 where code = tran2.v141)as GrdTag_UnitName FROM tran2 where vchcode = " & Master_code & " and TranType = 8  order by srno", 1)

            ' One pass per tran2 line. An empty result skips the loop entirely, so gridinfo keeps
            ' its old contents and no tran2Pack rows are written.
            While Not SrMBRs.EOF

                ' G and ss are re-declared as zero on every pass, so the reset below always
                ' touches entry 0 of udtAddFieldMultiple_Details and entry 0 of its Info array.
                Dim G As Integer = 0
                Dim ss As Integer = 0


                ' Resizes Info of entry 0 to two slots (0 and 1) while keeping existing values,
                ' then zeroes the three add-field numbers and CopyToResult of slot 0. This repeats
                ' identically for each line.
                ReDim Preserve udtAddFieldMultiple_Details(G).Info(1)

                udtAddFieldMultiple_Details(G).Info(ss).AddfldNumber1 = 0
                udtAddFieldMultiple_Details(G).Info(ss).AddfldNumber2 = 0
                udtAddFieldMultiple_Details(G).Info(ss).AddfldNumber3 = 0
                udtAddFieldMultiple_Details(G).Info(ss).CopyToResult = 0

                ' Fields are copied straight into gridinfo(i). Because the array was preserved, a
                ' field whose assignment is guarded by IsDBNull keeps its previous slot value when
                ' the column is NULL rather than being cleared. Unguarded reads expect the column
                ' to hold a value of a type the field accepts.
                gridinfo(i).SeriesCode = SrMBRs.Fields.Item("SeriesCode").Value
                gridinfo(i).TrackID = SrMBRs.Fields.Item("TrackID").Value
                ' The grid numbers its lines from zero while tran2 stores them from one. A stored
                ' srno of 1 becomes SrNo 0. This zero-based value is the one used later as the
                ' tran2Pack key. The child-table deletes and selects use the raw stored srno
                ' instead.
                gridinfo(i).SrNo = SrMBRs.Fields.Item("SrNo").Value - 1
                gridinfo(i).TrackID = SrMBRs.Fields.Item("TrackID").Value
                gridinfo(i).SeriesCode = SrMBRs.Fields.Item("SeriesCode").Value
                gridinfo(i).VchType = SrMBRs.Fields.Item("VchType").Value
                gridinfo(i).VchDate = SrMBRs.Fields.Item("Dated").Value
                gridinfo(i).VchCode = SrMBRs.Fields.Item("VchCode").Value
                gridinfo(i).Vchno = SrMBRs.Fields.Item("Vchno").Value
                ' Mastercode1 is the item code and Mastercode2 the material-centre code. Their
                ' names come from the master1 lookups added by the select above.
                gridinfo(i).ItemCode = SrMBRs.Fields.Item("Mastercode1").Value
                gridinfo(i).ItemName = SrMBRs.Fields.Item("ItemName").Value
                gridinfo(i).MatCentCode = SrMBRs.Fields.Item("Mastercode2").Value
                ' The material-centre name is copied only when master1 had a match. A line with no
                ' material centre keeps the slot's old MatCentName.
                If Not IsDBNull(SrMBRs.Fields.Item("MatCentName").Value) Then gridinfo(i).MatCentName = SrMBRs.Fields.Item("MatCentName").Value
                ' This Amount value is replaced inside both branches below, so the value after the
                ' branch is what the line ends with.
                gridinfo(i).Amount = SrMBRs.Fields.Item("v19").Value
                ' Voucher types 6 and 8 store outward quantities with a negative sign, so this
                ' branch flips every quantity and Amount back to positive for the grid. Example:
                ' V1 = -5 and V66 = -1 give MainQty 5 and FreeMU 1. A value already positive would
                ' become negative, because the flip is unconditional here.
                If gridinfo(i).VchType = 6 Or gridinfo(i).VchType = 8 Then
                    gridinfo(i).MainQty = SrMBRs.Fields.Item("V1").Value * -1

                    gridinfo(i).FreeMU = SrMBRs.Fields.Item("V66").Value * -1
                    gridinfo(i).AltQty = SrMBRs.Fields.Item("V5").Value * -1
                    gridinfo(i).FreeAU = SrMBRs.Fields.Item("V69").Value * -1
                    gridinfo(i).SubQty = SrMBRs.Fields.Item("V8").Value * -1
                    gridinfo(i).FreeSU = SrMBRs.Fields.Item("V72").Value * -1

                    gridinfo(i).FreeQty = SrMBRs.Fields.Item("v136").Value * -1


                    ' Amount is flipped together with the quantities, so a stored v19 of -250
                    ' shows as 250 on a type 6 or 8 line.
                    gridinfo(i).Amount = SrMBRs.Fields.Item("v19").Value * -1

                    ' The main, alternate and sub quantities including free goods are flipped the
                    ' same way as the plain quantities, keeping the pair consistent in sign.
                    gridinfo(i).MainQtyPlusFreeQty = SrMBRs.Fields.Item("v145").Value * -1
                    gridinfo(i).AltQtyPlusFreeQty = SrMBRs.Fields.Item("v146").Value * -1
                    gridinfo(i).SubQtyPlusFreeQty = SrMBRs.Fields.Item("v147").Value * -1

                    ' The bill quantities may be NULL, so each one is read through Val and flipped
                    ' only when present. Example: v153 = -4 gives BillMainQty 4. A NULL column
                    ' leaves the field as it was in the slot.
                    If Not IsDBNull(SrMBRs.Fields.Item("v153").Value) Then gridinfo(i).BillMainQty = Val(SrMBRs.Fields.Item("v153").Value) * -1
                    If Not IsDBNull(SrMBRs.Fields.Item("v154").Value) Then gridinfo(i).BillAltQty = Val(SrMBRs.Fields.Item("v154").Value) * -1
                    If Not IsDBNull(SrMBRs.Fields.Item("v155").Value) Then gridinfo(i).BillSubQty = Val(SrMBRs.Fields.Item("v155").Value) * -1
                    If Not IsDBNull(SrMBRs.Fields.Item("v156").Value) Then gridinfo(i).BillFreeMU = Val(SrMBRs.Fields.Item("v156").Value) * -1
                    If Not IsDBNull(SrMBRs.Fields.Item("v157").Value) Then gridinfo(i).BillFreeAU = Val(SrMBRs.Fields.Item("v157").Value) * -1
                    If Not IsDBNull(SrMBRs.Fields.Item("v158").Value) Then gridinfo(i).BillFreeSU = Val(SrMBRs.Fields.Item("v158").Value) * -1
                    If Not IsDBNull(SrMBRs.Fields.Item("v159").Value) Then gridinfo(i).BillMainPlusFree = Val(SrMBRs.Fields.Item("v159").Value) * -1
                    If Not IsDBNull(SrMBRs.Fields.Item("v160").Value) Then gridinfo(i).BillAltPlusFree = Val(SrMBRs.Fields.Item("v160").Value) * -1
                    If Not IsDBNull(SrMBRs.Fields.Item("v161").Value) Then gridinfo(i).BillSubPlusFree = Val(SrMBRs.Fields.Item("v161").Value) * -1
                Else
                    ' Voucher types other than 6 and 8 keep the quantities, Amount and bill
                    ' quantities exactly as stored, with no sign change.
                    gridinfo(i).MainQty = SrMBRs.Fields.Item("V1").Value

                    gridinfo(i).FreeMU = SrMBRs.Fields.Item("V66").Value
                    gridinfo(i).AltQty = SrMBRs.Fields.Item("V5").Value
                    gridinfo(i).FreeAU = SrMBRs.Fields.Item("V69").Value
                    gridinfo(i).SubQty = SrMBRs.Fields.Item("V8").Value
                    gridinfo(i).FreeSU = SrMBRs.Fields.Item("V72").Value

                    gridinfo(i).FreeQty = SrMBRs.Fields.Item("v136").Value
                    gridinfo(i).Amount = SrMBRs.Fields.Item("v19").Value

                    gridinfo(i).MainQtyPlusFreeQty = SrMBRs.Fields.Item("v145").Value
                    gridinfo(i).AltQtyPlusFreeQty = SrMBRs.Fields.Item("v146").Value
                    gridinfo(i).SubQtyPlusFreeQty = SrMBRs.Fields.Item("v147").Value


                    ' Same NULL-guarded bill-quantity copy as in the 6/8 branch, without the sign
                    ' flip.
                    If Not IsDBNull(SrMBRs.Fields.Item("v153").Value) Then gridinfo(i).BillMainQty = Val(SrMBRs.Fields.Item("v153").Value)
                    If Not IsDBNull(SrMBRs.Fields.Item("v154").Value) Then gridinfo(i).BillAltQty = Val(SrMBRs.Fields.Item("v154").Value)
                    If Not IsDBNull(SrMBRs.Fields.Item("v155").Value) Then gridinfo(i).BillSubQty = Val(SrMBRs.Fields.Item("v155").Value)
                    If Not IsDBNull(SrMBRs.Fields.Item("v156").Value) Then gridinfo(i).BillFreeMU = Val(SrMBRs.Fields.Item("v156").Value)
                    If Not IsDBNull(SrMBRs.Fields.Item("v157").Value) Then gridinfo(i).BillFreeAU = Val(SrMBRs.Fields.Item("v157").Value)
                    If Not IsDBNull(SrMBRs.Fields.Item("v158").Value) Then gridinfo(i).BillFreeSU = Val(SrMBRs.Fields.Item("v158").Value)
                    If Not IsDBNull(SrMBRs.Fields.Item("v159").Value) Then gridinfo(i).BillMainPlusFree = Val(SrMBRs.Fields.Item("v159").Value)
                    If Not IsDBNull(SrMBRs.Fields.Item("v160").Value) Then gridinfo(i).BillAltPlusFree = Val(SrMBRs.Fields.Item("v160").Value)
                    If Not IsDBNull(SrMBRs.Fields.Item("v161").Value) Then gridinfo(i).BillSubPlusFree = Val(SrMBRs.Fields.Item("v161").Value)
                End If
                ' List and net prices and the unit codes with their master1 names are read for all
                ' voucher types. V4, V7 and V10 are the unit codes whose names the select resolved
                ' as MainUnitName, AltUnitName and SubUnitName.
                gridinfo(i).ListPriceMU = SrMBRs.Fields.Item("V2").Value
                gridinfo(i).NetPriceAllUnit = SrMBRs.Fields.Item("V3").Value
                gridinfo(i).MainUnit = SrMBRs.Fields.Item("V4").Value
                gridinfo(i).MainUnitName = SrMBRs.Fields.Item("MainUnitName").Value
                gridinfo(i).ListPriceAU = SrMBRs.Fields.Item("V6").Value
                gridinfo(i).AltUnit = SrMBRs.Fields.Item("V7").Value
                gridinfo(i).AltUnitName = SrMBRs.Fields.Item("AltUnitName").Value
                gridinfo(i).ListPriceSU = SrMBRs.Fields.Item("V9").Value
                gridinfo(i).SubUnit = SrMBRs.Fields.Item("V10").Value
                gridinfo(i).SubUnitName = SrMBRs.Fields.Item("SubUnitName").Value
                ' NetAmt and the IGST, CGST and SGST rates and amounts come from V11 to V17. The
                ' three amounts are replaced further down by the values in v138 to v140.
                gridinfo(i).NetAmt = SrMBRs.Fields.Item("V11").Value
                gridinfo(i).IGSTPer = SrMBRs.Fields.Item("V12").Value
                gridinfo(i).CGSTPer = SrMBRs.Fields.Item("V13").Value
                gridinfo(i).SGSTPer = SrMBRs.Fields.Item("V14").Value
                gridinfo(i).IGSTAmt = SrMBRs.Fields.Item("V15").Value
                gridinfo(i).CGSTAmt = SrMBRs.Fields.Item("V16").Value
                gridinfo(i).SGSTAmt = SrMBRs.Fields.Item("V17").Value
                ' AccPostName holds the account-post code from v20. Its name is copied only when
                ' master1 resolved it, otherwise the slot keeps its old value.
                gridinfo(i).AccPostName = SrMBRs.Fields.Item("v20").Value
                If Not IsDBNull(SrMBRs.Fields.Item("AccPostName_name").Value) Then gridinfo(i).AccPostName_name = SrMBRs.Fields.Item("AccPostName_name").Value
                gridinfo(i).ListPriceAllUnit = SrMBRs.Fields.Item("V21").Value
                ' Five discount rates (V22 to V26) and five markup rates (V27 to V31) are read in
                ' parallel with their amounts in V33 to V42. V32 is the total markup.
                gridinfo(i).Discount1 = SrMBRs.Fields.Item("V22").Value
                gridinfo(i).Discount2 = SrMBRs.Fields.Item("V23").Value
                gridinfo(i).Discount3 = SrMBRs.Fields.Item("V24").Value
                gridinfo(i).Discount4 = SrMBRs.Fields.Item("V25").Value
                gridinfo(i).Discount5 = SrMBRs.Fields.Item("V26").Value
                gridinfo(i).Markup1 = SrMBRs.Fields.Item("V27").Value
                gridinfo(i).Markup2 = SrMBRs.Fields.Item("V28").Value
                gridinfo(i).Markup3 = SrMBRs.Fields.Item("V29").Value
                gridinfo(i).Markup4 = SrMBRs.Fields.Item("V30").Value
                gridinfo(i).Markup5 = SrMBRs.Fields.Item("V31").Value
                gridinfo(i).TotalMarkup = SrMBRs.Fields.Item("V32").Value
                gridinfo(i).DisAmt1 = SrMBRs.Fields.Item("V33").Value
                gridinfo(i).DisAmt2 = SrMBRs.Fields.Item("V34").Value
                gridinfo(i).DisAmt3 = SrMBRs.Fields.Item("V35").Value
                gridinfo(i).DisAmt4 = SrMBRs.Fields.Item("V36").Value
                gridinfo(i).DisAmt5 = SrMBRs.Fields.Item("V37").Value
                gridinfo(i).Markamt1 = SrMBRs.Fields.Item("V38").Value
                gridinfo(i).Markamt2 = SrMBRs.Fields.Item("V39").Value
                gridinfo(i).Markamt3 = SrMBRs.Fields.Item("V40").Value
                gridinfo(i).Markamt4 = SrMBRs.Fields.Item("V41").Value
                gridinfo(i).Markamt5 = SrMBRs.Fields.Item("V42").Value
                ' NetPriceAllUnit was set from V3 a few lines up. This read of V43 is the value
                ' the field ends with.
                gridinfo(i).NetPriceAllUnit = SrMBRs.Fields.Item("V43").Value
                ' PerUnitSelection is a code from V44. Its master1 name is copied only when
                ' present.
                gridinfo(i).PerUnitSelection = SrMBRs.Fields.Item("V44").Value
                If Not IsDBNull(SrMBRs.Fields.Item("PerUnitSelectionName").Value) Then gridinfo(i).PerUnitSelectionName = SrMBRs.Fields.Item("PerUnitSelectionName").Value
                ' The amount before tax and the GST rates and amounts under their GST-prefixed
                ' names come from V45 to V51. The tran2Pack insert below writes the GST-prefixed
                ' columns from IGSTPer, CGSTPer, SGSTPer and the IGST, CGST and SGST amounts
                ' rather than from these fields.
                gridinfo(i).AmtBeforeTax = SrMBRs.Fields.Item("V45").Value
                gridinfo(i).GSTIGST = SrMBRs.Fields.Item("V46").Value
                gridinfo(i).GSTSGST = SrMBRs.Fields.Item("V47").Value
                gridinfo(i).GSTCGST = SrMBRs.Fields.Item("V48").Value
                gridinfo(i).GSTIGST_AMT = SrMBRs.Fields.Item("V49").Value
                gridinfo(i).GSTSGST_AMT = SrMBRs.Fields.Item("V50").Value
                gridinfo(i).GSTCGST_AMT = SrMBRs.Fields.Item("V51").Value
                ' Net prices per main, alternate and sub unit, then tax type, MRP, cess and
                ' additional-cess rate and amount, total tax, total discount and the
                ' after-discount value, read from V52 to V63.
                gridinfo(i).NetPriceMU = SrMBRs.Fields.Item("V52").Value
                gridinfo(i).NetPriceAU = SrMBRs.Fields.Item("V53").Value
                gridinfo(i).NetPriceSU = SrMBRs.Fields.Item("V54").Value
                gridinfo(i).TaxType = SrMBRs.Fields.Item("V55").Value
                gridinfo(i).ItemMRP = SrMBRs.Fields.Item("V56").Value
                gridinfo(i).CessIGSTPer = SrMBRs.Fields.Item("V57").Value
                gridinfo(i).CessIGSTAmt = SrMBRs.Fields.Item("V58").Value
                gridinfo(i).ACessIGSTPer = SrMBRs.Fields.Item("V59").Value
                gridinfo(i).ACessIGSTAmt = SrMBRs.Fields.Item("V60").Value
                gridinfo(i).TaxAmt = SrMBRs.Fields.Item("V61").Value
                gridinfo(i).TotalDiscount = SrMBRs.Fields.Item("V62").Value
                gridinfo(i).AfterDiscount = SrMBRs.Fields.Item("V63").Value
                ' The conversion factor and its type for the alternate unit (V67, V68) and the sub
                ' unit (V70, V71), followed by the rate per unit in V73.
                gridinfo(i).ConFAU = SrMBRs.Fields.Item("V67").Value
                gridinfo(i).ConFTypeAU = SrMBRs.Fields.Item("V68").Value
                gridinfo(i).ConFSU = SrMBRs.Fields.Item("V70").Value
                gridinfo(i).ConFTypeSU = SrMBRs.Fields.Item("V71").Value
                gridinfo(i).RatePerUnit = SrMBRs.Fields.Item("V73").Value
                ' Discount and markup structure codes for the item come from v82 and v83.
                gridinfo(i).ItemDisStrature = SrMBRs.Fields.Item("v82").Value
                gridinfo(i).ItemMarkStrature = SrMBRs.Fields.Item("v83").Value
                ' Three salesman slots, each with a code, mode, percentage, amount and
                ' special-applied flag, spread across v84 to v98. Each is copied only when not
                ' NULL, so an unused slot keeps the array's previous value.
                If Not IsDBNull(SrMBRs.Fields.Item("v84").Value) Then gridinfo(i).Saleman1 = SrMBRs.Fields.Item("v84").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v85").Value) Then gridinfo(i).Saleman2 = SrMBRs.Fields.Item("v85").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v86").Value) Then gridinfo(i).Saleman3 = SrMBRs.Fields.Item("v86").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v87").Value) Then gridinfo(i).SalemanMode1 = SrMBRs.Fields.Item("v87").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v88").Value) Then gridinfo(i).SalemanMode2 = SrMBRs.Fields.Item("v88").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v89").Value) Then gridinfo(i).SalemanMode3 = SrMBRs.Fields.Item("v89").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v90").Value) Then gridinfo(i).SalemanPer1 = SrMBRs.Fields.Item("v90").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v91").Value) Then gridinfo(i).SalemanPer2 = SrMBRs.Fields.Item("v91").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v92").Value) Then gridinfo(i).SalemanPer3 = SrMBRs.Fields.Item("v92").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v93").Value) Then gridinfo(i).SalemanAmt1 = SrMBRs.Fields.Item("v93").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v94").Value) Then gridinfo(i).SalemanAmt2 = SrMBRs.Fields.Item("v94").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v95").Value) Then gridinfo(i).SalemanAmt3 = SrMBRs.Fields.Item("v95").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v96").Value) Then gridinfo(i).SpcSalemanApplied1 = SrMBRs.Fields.Item("v96").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v97").Value) Then gridinfo(i).SpcSalemanApplied2 = SrMBRs.Fields.Item("v97").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v98").Value) Then gridinfo(i).SpcSalemanApplied3 = SrMBRs.Fields.Item("v98").Value

                ' Multi-currency amounts, currency code and rate in v99 to v108. Each is copied
                ' only when not NULL.
                If Not IsDBNull(SrMBRs.Fields.Item("v99").Value) Then gridinfo(i).AmtBeforTax_MultiCurr = SrMBRs.Fields.Item("v99").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v100").Value) Then gridinfo(i).IGSTAmt_MultiCurr = SrMBRs.Fields.Item("v100").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v101").Value) Then gridinfo(i).CessIGSTAmt_MultiCurr = SrMBRs.Fields.Item("v101").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v102").Value) Then gridinfo(i).ACessIGSTAmt_MultiCurr = SrMBRs.Fields.Item("v102").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v103").Value) Then gridinfo(i).CGSTAmt_MultiCurr = SrMBRs.Fields.Item("v103").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v104").Value) Then gridinfo(i).SGSTAmt_MultiCurr = SrMBRs.Fields.Item("v104").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v105").Value) Then gridinfo(i).TaxAmt_MultiCurr = SrMBRs.Fields.Item("v105").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v106").Value) Then gridinfo(i).NetAmt_MultiCurr = SrMBRs.Fields.Item("v106").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v107").Value) Then gridinfo(i).CurrencyCode = SrMBRs.Fields.Item("v107").Value
                If Not IsDBNull(SrMBRs.Fields.Item("v108").Value) Then gridinfo(i).CurrencyRate = SrMBRs.Fields.Item("v108").Value
                ' The multi-currency values are mirrored into the module-level
                ' udtInventryGridDetails at the same index i, so that array must be large enough
                ' for every loaded line. Because the copy takes gridinfo's values, a NULL column
                ' mirrors whatever gridinfo(i) already held.
                udtInventryGridDetails(i).AmtBeforTax_MultiCurr = gridinfo(i).AmtBeforTax_MultiCurr
                udtInventryGridDetails(i).IGSTAmt_MultiCurr = gridinfo(i).IGSTAmt_MultiCurr
                udtInventryGridDetails(i).CessIGSTAmt_MultiCurr = gridinfo(i).CessIGSTAmt_MultiCurr
                udtInventryGridDetails(i).ACessIGSTAmt_MultiCurr = gridinfo(i).ACessIGSTAmt_MultiCurr
                udtInventryGridDetails(i).CGSTAmt_MultiCurr = gridinfo(i).CGSTAmt_MultiCurr
                udtInventryGridDetails(i).SGSTAmt_MultiCurr = gridinfo(i).SGSTAmt_MultiCurr
                udtInventryGridDetails(i).TaxAmt_MultiCurr = gridinfo(i).TaxAmt_MultiCurr
                udtInventryGridDetails(i).NetAmt_MultiCurr = gridinfo(i).NetAmt_MultiCurr
                udtInventryGridDetails(i).CurrencyCode = gridinfo(i).CurrencyCode
                udtInventryGridDetails(i).CurrencyRate = gridinfo(i).CurrencyRate

                ' Account codes for the five discounts (v109 to v113) and five markups (v114 to
                ' v118), then the five discount amounts (v119 to v123) and five markup amounts
                ' (v124 to v128).
                gridinfo(i).DiscountAccount1 = SrMBRs.Fields.Item("v109").Value
                gridinfo(i).DiscountAccount2 = SrMBRs.Fields.Item("v110").Value
                gridinfo(i).DiscountAccount3 = SrMBRs.Fields.Item("v111").Value
                gridinfo(i).DiscountAccount4 = SrMBRs.Fields.Item("v112").Value
                gridinfo(i).DiscountAccount5 = SrMBRs.Fields.Item("v113").Value
                gridinfo(i).MarkupAccount1 = SrMBRs.Fields.Item("v114").Value
                gridinfo(i).MarkupAccount2 = SrMBRs.Fields.Item("v115").Value
                gridinfo(i).MarkupAccount3 = SrMBRs.Fields.Item("v116").Value
                gridinfo(i).MarkupAccount4 = SrMBRs.Fields.Item("v117").Value
                gridinfo(i).MarkupAccount5 = SrMBRs.Fields.Item("v118").Value
                gridinfo(i).DiscountAmount1 = SrMBRs.Fields.Item("v119").Value
                gridinfo(i).DiscountAmount2 = SrMBRs.Fields.Item("v120").Value
                gridinfo(i).DiscountAmount3 = SrMBRs.Fields.Item("v121").Value
                gridinfo(i).DiscountAmount4 = SrMBRs.Fields.Item("v122").Value
                gridinfo(i).DiscountAmount5 = SrMBRs.Fields.Item("v123").Value
                gridinfo(i).MarkupAmount1 = SrMBRs.Fields.Item("v124").Value
                gridinfo(i).MarkupAmount2 = SrMBRs.Fields.Item("v125").Value
                gridinfo(i).MarkupAmount3 = SrMBRs.Fields.Item("v126").Value
                gridinfo(i).MarkupAmount4 = SrMBRs.Fields.Item("v127").Value
                gridinfo(i).MarkupAmount5 = SrMBRs.Fields.Item("v128").Value
                ' Twenty description texts map one to one from T1 to T20.
                gridinfo(i).Desc1 = SrMBRs.Fields.Item("T1").Value
                gridinfo(i).Desc2 = SrMBRs.Fields.Item("T2").Value
                gridinfo(i).Desc3 = SrMBRs.Fields.Item("T3").Value
                gridinfo(i).Desc4 = SrMBRs.Fields.Item("T4").Value
                gridinfo(i).Desc5 = SrMBRs.Fields.Item("T5").Value
                gridinfo(i).Desc6 = SrMBRs.Fields.Item("T6").Value
                gridinfo(i).Desc7 = SrMBRs.Fields.Item("T7").Value
                gridinfo(i).Desc8 = SrMBRs.Fields.Item("T8").Value
                gridinfo(i).Desc9 = SrMBRs.Fields.Item("T9").Value
                gridinfo(i).Desc10 = SrMBRs.Fields.Item("T10").Value
                gridinfo(i).Desc11 = SrMBRs.Fields.Item("T11").Value
                gridinfo(i).Desc12 = SrMBRs.Fields.Item("T12").Value
                gridinfo(i).Desc13 = SrMBRs.Fields.Item("T13").Value
                gridinfo(i).Desc14 = SrMBRs.Fields.Item("T14").Value
                gridinfo(i).Desc15 = SrMBRs.Fields.Item("T15").Value
                gridinfo(i).Desc16 = SrMBRs.Fields.Item("T16").Value
                gridinfo(i).Desc17 = SrMBRs.Fields.Item("T17").Value
                gridinfo(i).Desc18 = SrMBRs.Fields.Item("T18").Value
                gridinfo(i).Desc19 = SrMBRs.Fields.Item("T19").Value
                gridinfo(i).Desc20 = SrMBRs.Fields.Item("T20").Value
                ' The remaining text columns are position-mapped: T21 to T23 are the three extra
                ' fields, T24 the HSN code, T25 the price category, T26 the BCN, T27 to T31 the
                ' five parameters and T32 the item alias.
                gridinfo(i).AddFld1 = SrMBRs.Fields.Item("T21").Value
                gridinfo(i).AddFld2 = SrMBRs.Fields.Item("T22").Value
                gridinfo(i).AddFld3 = SrMBRs.Fields.Item("T23").Value
                gridinfo(i).HSNCode = SrMBRs.Fields.Item("T24").Value
                gridinfo(i).ItemPriceCategory = SrMBRs.Fields.Item("T25").Value
                gridinfo(i).BCN = SrMBRs.Fields.Item("T26").Value
                gridinfo(i).Para1 = SrMBRs.Fields.Item("T27").Value
                gridinfo(i).Para2 = SrMBRs.Fields.Item("T28").Value
                gridinfo(i).Para3 = SrMBRs.Fields.Item("T29").Value
                gridinfo(i).Para4 = SrMBRs.Fields.Item("T30").Value
                gridinfo(i).Para5 = SrMBRs.Fields.Item("T31").Value
                gridinfo(i).ItemAlias = SrMBRs.Fields.Item("T32").Value
                ' Original tax categories and account-post tax codes for IGST, CGST and SGST, then
                ' the after-bill-sundry adjustment value, from v129 to v135.
                gridinfo(i).ItemOrginalTaxCategory_IGST = SrMBRs.Fields.Item("v129").Value
                gridinfo(i).ItemOrginalTaxCategory_CGST = SrMBRs.Fields.Item("v130").Value
                gridinfo(i).ItemOrginalTaxCategory_SGST = SrMBRs.Fields.Item("v131").Value
                gridinfo(i).AccPostTax_IGST = SrMBRs.Fields.Item("v132").Value
                gridinfo(i).AccPostTax_CGST = SrMBRs.Fields.Item("v133").Value
                gridinfo(i).AccPostTax_SGST = SrMBRs.Fields.Item("v134").Value
                gridinfo(i).ItemAfterBSundryAdjustment = SrMBRs.Fields.Item("v135").Value

                ' FreeQty is read again from v136 without a sign flip, replacing the flipped value
                ' set for types 6 and 8. The insert below writes its absolute value either way.
                gridinfo(i).FreeQty = SrMBRs.Fields.Item("v136").Value
                ' FreeUnit comes from v137, but its display name is taken from the main unit's
                ' master1 name.
                gridinfo(i).FreeUnit = SrMBRs.Fields.Item("v137").Value
                gridinfo(i).FreeUnitName = SrMBRs.Fields.Item("MainUnitName").Value
                ' These reads of v138 to v140 replace the IGST, CGST and SGST amounts taken from
                ' V15 to V17. They are the amounts written to tran2Pack.
                gridinfo(i).IGSTAmt = SrMBRs.Fields.Item("v138").Value
                gridinfo(i).CGSTAmt = SrMBRs.Fields.Item("v139").Value
                gridinfo(i).SGSTAmt = SrMBRs.Fields.Item("v140").Value
                ' The grid-tag unit code and the notional percentage, its calculate-on setting and
                ' the notional amount, from v141 to v144.
                gridinfo(i).GrdTag_Unit = SrMBRs.Fields.Item("v141").Value
                gridinfo(i).NotionalPer = SrMBRs.Fields.Item("v142").Value
                gridinfo(i).NotionalCalculateOn = SrMBRs.Fields.Item("v143").Value
                gridinfo(i).NotionalAmt = SrMBRs.Fields.Item("v144").Value


                ' The reference group code and its credit days, party code, cost-price bill-sundry
                ' adjustment and multi-price-list value come from v148 to v152. The last four are
                ' read through Val.
                gridinfo(i).GrdTag_RefGrp = SrMBRs.Fields.Item("v148").Value
                gridinfo(i).GrdTag_RefGrpCreditDays = Val(SrMBRs.Fields.Item("v149").Value)
                gridinfo(i).PartyCode = Val(SrMBRs.Fields.Item("v150").Value)
                gridinfo(i).ItemCostPriceBSundryAdjustment = Val(SrMBRs.Fields.Item("v151").Value)
                gridinfo(i).ItemMultiPriceLst = Val(SrMBRs.Fields.Item("v152").Value)


                '++++++++++++++++++++++++++++++++++=============================
                Dim colllist As New List(Of Galaxy)

                ' Each Galaxy pairs a tran2Pack column name with a value already in SQL text form.
                ' FormID and the other text fields go through KP_StringValue, codes through
                ' KP_LongValue and amounts through KP_DoubleValue before being spliced into the
                ' statement.
                colllist.Add(New Galaxy("FormID ", KP_StringValue(FormID)))

                ' The zero-based SrNo set above is what this row carries. It is the same value the
                ' UPDATE further down uses to find the row again.
                colllist.Add(New Galaxy("SrNo", KP_LongValue(gridinfo(i).SrNo)))

                colllist.Add(New Galaxy("SeriesCode", KP_LongValue(gridinfo(i).SeriesCode)))

                ' The TranType column of tran2Pack receives the line's VchType from tran2, not the
                ' constant 8 used in the select.
                colllist.Add(New Galaxy("TranType", gridinfo(i).VchType))
                colllist.Add(New Galaxy("ItemCode", gridinfo(i).ItemCode))
                ' VchDate and VchDualDate both receive the same voucher date, formatted by
                ' KP_DateQry with mode 1.
                colllist.Add(New Galaxy("VchDate", "" & KP_DateQry(gridinfo(i).VchDate, 1) & ""))
                colllist.Add(New Galaxy("VchDualDate", "" & KP_DateQry(gridinfo(i).VchDate, 1) & ""))
                ' Voucher number, material centre, the three unit codes, the notional calculate-on
                ' setting, grid-tag unit and per-unit selection follow. Only the voucher number
                ' goes through KP_StringValue.
                colllist.Add(New Galaxy("VchNo", KP_StringValue(gridinfo(i).Vchno)))
                colllist.Add(New Galaxy("MatCentCode", gridinfo(i).MatCentCode))
                colllist.Add(New Galaxy("MainUnit", gridinfo(i).MainUnit))
                colllist.Add(New Galaxy("AltUnit", gridinfo(i).AltUnit))
                colllist.Add(New Galaxy("SubUnit", gridinfo(i).SubUnit))
                colllist.Add(New Galaxy("NotionalCalculateOn", gridinfo(i).NotionalCalculateOn))
                colllist.Add(New Galaxy("GrdTag_Unit", gridinfo(i).GrdTag_Unit))
                colllist.Add(New Galaxy("PerUnitSelection", gridinfo(i).PerUnitSelection))
                ' Alias, price category, the discount and markup structure codes and the three
                ' extra fields come next. The text columns are wrapped by KP_StringValue and the
                ' structure codes are passed as they are.
                colllist.Add(New Galaxy("ItemAlias", KP_StringValue(gridinfo(i).ItemAlias)))
                colllist.Add(New Galaxy("ItemPriceCategory", KP_StringValue(gridinfo(i).ItemPriceCategory)))
                colllist.Add(New Galaxy("ItemDisStrature", gridinfo(i).ItemDisStrature))
                colllist.Add(New Galaxy("ItemMarkStrature", gridinfo(i).ItemMarkStrature))
                colllist.Add(New Galaxy("AddFld1", KP_StringValue(gridinfo(i).AddFld1)))
                colllist.Add(New Galaxy("AddFld2", KP_StringValue(gridinfo(i).AddFld2)))
                colllist.Add(New Galaxy("AddFld3", KP_StringValue(gridinfo(i).AddFld3)))

                ' ItemGridSrno is filled from BillMainQty, not from a serial number field.
                colllist.Add(New Galaxy("ItemMRP", KP_DoubleValue(gridinfo(i).ItemMRP, 0)))
                colllist.Add(New Galaxy("ItemGridSrno", KP_DoubleValue(gridinfo(i).BillMainQty, 0)))
                ' tran2Pack always receives non-negative quantities. The free quantity follows the
                ' sign test of its paired quantity, not its own. Example: MainQty -3 and FreeMU -1
                ' write 3 and 1, while MainQty 3 with FreeMU -1 writes 3 and -1.
                If gridinfo(i).MainQty < 0 Then
                    colllist.Add(New Galaxy("MainQty", KP_DoubleValue(gridinfo(i).MainQty * -1, 0)))
                    colllist.Add(New Galaxy("FreeMU", KP_DoubleValue(gridinfo(i).FreeMU * -1, 0)))
                Else
                    colllist.Add(New Galaxy("MainQty", KP_DoubleValue(gridinfo(i).MainQty, 0)))
                    colllist.Add(New Galaxy("FreeMU", KP_DoubleValue(gridinfo(i).FreeMU, 0)))
                End If
                ' The same sign rule for the alternate unit: AltQty decides whether AltQty and
                ' FreeAU are both negated.
                If gridinfo(i).AltQty < 0 Then
                    colllist.Add(New Galaxy("AltQty", KP_DoubleValue(gridinfo(i).AltQty * -1, 0)))
                    colllist.Add(New Galaxy("FreeAU", KP_DoubleValue(gridinfo(i).FreeAU * -1, 0)))
                Else
                    colllist.Add(New Galaxy("AltQty", KP_DoubleValue(gridinfo(i).AltQty, 0)))
                    colllist.Add(New Galaxy("FreeAU", KP_DoubleValue(gridinfo(i).FreeAU, 0)))
                End If
                ' The same sign rule for the sub unit, driven by SubQty.
                If gridinfo(i).SubQty < 0 Then
                    colllist.Add(New Galaxy("SubQty", KP_DoubleValue(gridinfo(i).SubQty * -1, 0)))
                    colllist.Add(New Galaxy("FreeSU", KP_DoubleValue(gridinfo(i).FreeSU * -1, 0)))
                Else
                    colllist.Add(New Galaxy("SubQty", KP_DoubleValue(gridinfo(i).SubQty, 0)))
                    colllist.Add(New Galaxy("FreeSU", KP_DoubleValue(gridinfo(i).FreeSU, 0)))
                End If
                ' FreeQty is tested on its own sign and written as its absolute value.
                If gridinfo(i).FreeQty < 0 Then
                    colllist.Add(New Galaxy("FreeQty", KP_DoubleValue(gridinfo(i).FreeQty * -1, 0)))
                Else
                    colllist.Add(New Galaxy("FreeQty", KP_DoubleValue(gridinfo(i).FreeQty, 0)))
                End If
                ' Amount is written with the sign it has in gridinfo, which for types 6 and 8 has
                ' already been flipped to positive.
                colllist.Add(New Galaxy("Amount", KP_DoubleValue(gridinfo(i).Amount, 0)))
                colllist.Add(New Galaxy("ListPriceMU", KP_DoubleValue(gridinfo(i).ListPriceMU, 0)))


                ' Alternate-unit conversion factor, then the account post written into both the
                ' AccPostName and ItemAccountPost columns. The conversion types and the AU, SU and
                ' all-unit list prices are passed without the KP_DoubleValue wrapper.
                colllist.Add(New Galaxy("ConFAU", KP_DoubleValue(gridinfo(i).ConFAU, 0)))
                colllist.Add(New Galaxy("AccPostName", gridinfo(i).AccPostName))
                colllist.Add(New Galaxy("ItemAccountPost", gridinfo(i).AccPostName))
                colllist.Add(New Galaxy("ConFTypeAU", gridinfo(i).ConFTypeAU))
                colllist.Add(New Galaxy("ListPriceAU", gridinfo(i).ListPriceAU))
                colllist.Add(New Galaxy("ConFSU", gridinfo(i).ConFSU))
                colllist.Add(New Galaxy("ConFTypeSU", gridinfo(i).ConFTypeSU))
                colllist.Add(New Galaxy("ListPriceSU", gridinfo(i).ListPriceSU))
                colllist.Add(New Galaxy("ListPriceAllUnit", gridinfo(i).ListPriceAllUnit))

                ' BCN and the five parameter texts are wrapped by KP_StringValue like the other
                ' text columns.
                colllist.Add(New Galaxy("BCN", KP_StringValue(gridinfo(i).BCN)))
                colllist.Add(New Galaxy("Para1", KP_StringValue(gridinfo(i).Para1)))
                colllist.Add(New Galaxy("Para2", KP_StringValue(gridinfo(i).Para2)))
                colllist.Add(New Galaxy("Para3", KP_StringValue(gridinfo(i).Para3)))
                colllist.Add(New Galaxy("Para4", KP_StringValue(gridinfo(i).Para4)))
                colllist.Add(New Galaxy("Para5", KP_StringValue(gridinfo(i).Para5)))

                ' GST rates and amounts. The amounts here are the v138 to v140 values.
                colllist.Add(New Galaxy("IGSTPer", KP_DoubleValue(gridinfo(i).IGSTPer, 0)))
                colllist.Add(New Galaxy("CGSTPer", KP_DoubleValue(gridinfo(i).CGSTPer, 0)))
                colllist.Add(New Galaxy("SGSTPer", KP_DoubleValue(gridinfo(i).SGSTPer, 0)))
                colllist.Add(New Galaxy("IGSTAmt", KP_DoubleValue(gridinfo(i).IGSTAmt, 0)))
                colllist.Add(New Galaxy("CGSTAmt", KP_DoubleValue(gridinfo(i).CGSTAmt, 0)))
                colllist.Add(New Galaxy("SGSTAmt", KP_DoubleValue(gridinfo(i).SGSTAmt, 0)))
                ' Each discount amount is followed by its rate, for slots one to five, then the
                ' total discount and the after-discount value.
                colllist.Add(New Galaxy("DisAmt1", KP_DoubleValue(gridinfo(i).DisAmt1, 0)))
                colllist.Add(New Galaxy("Discount1", KP_DoubleValue(gridinfo(i).Discount1, 0)))
                colllist.Add(New Galaxy("DisAmt2", KP_DoubleValue(gridinfo(i).DisAmt2, 0)))
                colllist.Add(New Galaxy("Discount2", KP_DoubleValue(gridinfo(i).Discount2, 0)))
                colllist.Add(New Galaxy("DisAmt3", KP_DoubleValue(gridinfo(i).DisAmt3, 0)))
                colllist.Add(New Galaxy("Discount3", KP_DoubleValue(gridinfo(i).Discount3, 0)))
                colllist.Add(New Galaxy("DisAmt4", KP_DoubleValue(gridinfo(i).DisAmt4, 0)))
                colllist.Add(New Galaxy("Discount4", KP_DoubleValue(gridinfo(i).Discount4, 0)))
                colllist.Add(New Galaxy("DisAmt5", KP_DoubleValue(gridinfo(i).DisAmt5, 0)))
                colllist.Add(New Galaxy("Discount5", KP_DoubleValue(gridinfo(i).Discount5, 0)))
                colllist.Add(New Galaxy("TotalDiscount", KP_DoubleValue(gridinfo(i).TotalDiscount, 0)))
                colllist.Add(New Galaxy("AfterDiscount", KP_DoubleValue(gridinfo(i).AfterDiscount, 0)))

                ' Markup rate and amount are paired per slot, from slot one to slot five, then the
                ' total markup.
                colllist.Add(New Galaxy("Markup1", KP_DoubleValue(gridinfo(i).Markup1, 0)))
                colllist.Add(New Galaxy("Markamt1", KP_DoubleValue(gridinfo(i).Markamt1, 0)))

                colllist.Add(New Galaxy("Markup2", KP_DoubleValue(gridinfo(i).Markup2, 0)))
                colllist.Add(New Galaxy("Markamt2", KP_DoubleValue(gridinfo(i).Markamt2, 0)))

                colllist.Add(New Galaxy("Markup3", KP_DoubleValue(gridinfo(i).Markup3, 0)))
                colllist.Add(New Galaxy("Markamt3", KP_DoubleValue(gridinfo(i).Markamt3, 0)))

                colllist.Add(New Galaxy("Markup4", KP_DoubleValue(gridinfo(i).Markup4, 0)))
                colllist.Add(New Galaxy("Markamt4", KP_DoubleValue(gridinfo(i).Markamt4, 0)))

                colllist.Add(New Galaxy("Markup5", KP_DoubleValue(gridinfo(i).Markup5, 0)))
                colllist.Add(New Galaxy("Markamt5", KP_DoubleValue(gridinfo(i).Markamt5, 0)))

                colllist.Add(New Galaxy("TotalMarkup", KP_DoubleValue(gridinfo(i).TotalMarkup, 0)))

                ' The all-unit net price (from V43) and the per-unit net prices.
                colllist.Add(New Galaxy("NetPriceAllUnit", KP_DoubleValue(gridinfo(i).NetPriceAllUnit, 0)))

                colllist.Add(New Galaxy("NetPriceMU", KP_DoubleValue(gridinfo(i).NetPriceMU, 0)))
                colllist.Add(New Galaxy("NetPriceAU", KP_DoubleValue(gridinfo(i).NetPriceAU, 0)))
                colllist.Add(New Galaxy("NetPriceSU", KP_DoubleValue(gridinfo(i).NetPriceSU, 0)))

                ' The GST-prefixed columns are filled from the plain IGST, CGST and SGST rates and
                ' amounts, not from the GSTIGST, GSTCGST and GSTSGST fields read from V46 to V51.
                colllist.Add(New Galaxy("AmtBeforeTax", KP_DoubleValue(gridinfo(i).AmtBeforeTax, 0)))
                colllist.Add(New Galaxy("GSTIGST", KP_DoubleValue(gridinfo(i).IGSTPer, 0)))
                colllist.Add(New Galaxy("GSTIGST_AMT", KP_DoubleValue(gridinfo(i).IGSTAmt, 0)))
                ' Cess and additional-cess rate and amount are passed through unchanged.
                colllist.Add(New Galaxy("CessIGSTPer", KP_DoubleValue(gridinfo(i).CessIGSTPer, 0)))
                colllist.Add(New Galaxy("CessIGSTAmt", KP_DoubleValue(gridinfo(i).CessIGSTAmt, 0)))
                colllist.Add(New Galaxy("ACessIGSTPer", KP_DoubleValue(gridinfo(i).ACessIGSTPer, 0)))
                colllist.Add(New Galaxy("ACessIGSTAmt", KP_DoubleValue(gridinfo(i).ACessIGSTAmt, 0)))
                colllist.Add(New Galaxy("GSTCGST", KP_DoubleValue(gridinfo(i).CGSTPer, 0)))
                colllist.Add(New Galaxy("GSTCGST_AMT", KP_DoubleValue(gridinfo(i).CGSTAmt, 0)))
                colllist.Add(New Galaxy("GSTSGST", KP_DoubleValue(gridinfo(i).SGSTPer, 0)))
                colllist.Add(New Galaxy("GSTSGST_AMT", KP_DoubleValue(gridinfo(i).SGSTAmt, 0)))

                ' Total tax, net amount and HSN code. TaxType is written as a literal 0 whatever
                ' gridinfo(i).TaxType holds.
                colllist.Add(New Galaxy("TaxAmt", KP_DoubleValue(gridinfo(i).TaxAmt, 0)))
                colllist.Add(New Galaxy("NetAmt", KP_DoubleValue(gridinfo(i).NetAmt, 0)))
                colllist.Add(New Galaxy("HSNCode", KP_StringValue(gridinfo(i).HSNCode)))
                colllist.Add(New Galaxy("TaxType", 0))


                ' The twenty descriptions close the first column batch, so this INSERT carries the
                ' row's key columns plus pricing and texts, and the UPDATE below fills the rest.
                colllist.Add(New Galaxy("Desc1", KP_StringValue(gridinfo(i).Desc1)))
                colllist.Add(New Galaxy("Desc2", KP_StringValue(gridinfo(i).Desc2)))
                colllist.Add(New Galaxy("Desc3", KP_StringValue(gridinfo(i).Desc3)))
                colllist.Add(New Galaxy("Desc4", KP_StringValue(gridinfo(i).Desc4)))
                colllist.Add(New Galaxy("Desc5", KP_StringValue(gridinfo(i).Desc5)))
                colllist.Add(New Galaxy("Desc6", KP_StringValue(gridinfo(i).Desc6)))
                colllist.Add(New Galaxy("Desc7", KP_StringValue(gridinfo(i).Desc7)))
                colllist.Add(New Galaxy("Desc8", KP_StringValue(gridinfo(i).Desc8)))
                colllist.Add(New Galaxy("Desc9", KP_StringValue(gridinfo(i).Desc9)))
                colllist.Add(New Galaxy("Desc10", KP_StringValue(gridinfo(i).Desc10)))
                colllist.Add(New Galaxy("Desc11", KP_StringValue(gridinfo(i).Desc11)))
                colllist.Add(New Galaxy("Desc12", KP_StringValue(gridinfo(i).Desc12)))
                colllist.Add(New Galaxy("Desc13", KP_StringValue(gridinfo(i).Desc13)))
                colllist.Add(New Galaxy("Desc14", KP_StringValue(gridinfo(i).Desc14)))
                colllist.Add(New Galaxy("Desc15", KP_StringValue(gridinfo(i).Desc15)))
                colllist.Add(New Galaxy("Desc16", KP_StringValue(gridinfo(i).Desc16)))
                colllist.Add(New Galaxy("Desc17", KP_StringValue(gridinfo(i).Desc17)))
                colllist.Add(New Galaxy("Desc18", KP_StringValue(gridinfo(i).Desc18)))
                colllist.Add(New Galaxy("Desc19", KP_StringValue(gridinfo(i).Desc19)))
                colllist.Add(New Galaxy("Desc20", KP_StringValue(gridinfo(i).Desc20)))

                ' Builds "INSERT INTO tran2Pack (col1,col2,...) values (v1,v2,...)". Both loops
                ' walk the same list in the same order, so each value lands in its own column.
                ' Example: two entries give "(SrNo,SeriesCode) values ( 0,5 )".
                Dim querypack1 As String = ""
                querypack1 = " INSERT INTO tran2Pack ("
                For T1 As Integer = 0 To colllist.Count - 1
                    Dim tmpgallist As Galaxy = colllist(T1)
                    ' A comma goes before every entry except the first, so no leading or trailing
                    ' comma appears in either list.
                    If T1 > 0 Then querypack1 += ","
                    querypack1 += tmpgallist.ColumnName
                    tmpgallist = Nothing
                Next
                ' Values are pasted as they are, relying on the Galaxy value already being valid
                ' SQL text for that column.
                querypack1 += ") values ( "
                For T1 As Integer = 0 To colllist.Count - 1
                    Dim tmpgallist As Galaxy = colllist(T1)
                    If T1 > 0 Then querypack1 += ","
                    querypack1 += tmpgallist.ColumnValue
                    tmpgallist = Nothing
                Next
                querypack1 += " )"
                ' The insert runs through RunTmpSqlQueryExecute, the same helper used for the
                ' staging deletes, and its result is not checked.
                C_EQ.RunTmpSqlQueryExecute(querypack1, 1)
                ' The list is emptied so the same Galaxy collection can carry the second column
                ' batch into the UPDATE.
                colllist.Clear()

                ' Salesman codes and special-applied flags are passed raw, while their modes,
                ' percentages and amounts go through KP_DoubleValue.
                colllist.Add(New Galaxy("Saleman1", gridinfo(i).Saleman1))
                colllist.Add(New Galaxy("Saleman2", gridinfo(i).Saleman2))
                colllist.Add(New Galaxy("Saleman3", gridinfo(i).Saleman3))
                colllist.Add(New Galaxy("SalemanMode1", KP_DoubleValue(gridinfo(i).SalemanMode1, 0)))
                colllist.Add(New Galaxy("SalemanMode2", KP_DoubleValue(gridinfo(i).SalemanMode2, 0)))
                colllist.Add(New Galaxy("SalemanMode3", KP_DoubleValue(gridinfo(i).SalemanMode3, 0)))

                colllist.Add(New Galaxy("SalemanPer1", KP_DoubleValue(gridinfo(i).SalemanPer1, 0)))
                colllist.Add(New Galaxy("SalemanPer2", KP_DoubleValue(gridinfo(i).SalemanPer2, 0)))
                colllist.Add(New Galaxy("SalemanPer3", KP_DoubleValue(gridinfo(i).SalemanPer3, 0)))
                colllist.Add(New Galaxy("SalemanAmt1", KP_DoubleValue(gridinfo(i).SalemanAmt1, 0)))
                colllist.Add(New Galaxy("SalemanAmt2", KP_DoubleValue(gridinfo(i).SalemanAmt2, 0)))
                colllist.Add(New Galaxy("SalemanAmt3", KP_DoubleValue(gridinfo(i).SalemanAmt3, 0)))
                colllist.Add(New Galaxy("SpcSalemanApplied1", gridinfo(i).SpcSalemanApplied1))
                colllist.Add(New Galaxy("SpcSalemanApplied2", gridinfo(i).SpcSalemanApplied2))
                colllist.Add(New Galaxy("SpcSalemanApplied3", gridinfo(i).SpcSalemanApplied3))

                ' Multi-currency amounts, currency code and rate are all written through
                ' KP_DoubleValue, the currency code included.
                colllist.Add(New Galaxy("AmtBeforTax_MultiCurr", KP_DoubleValue(gridinfo(i).AmtBeforTax_MultiCurr, 0)))
                colllist.Add(New Galaxy("IGSTAmt_MultiCurr", KP_DoubleValue(gridinfo(i).IGSTAmt_MultiCurr, 0)))
                colllist.Add(New Galaxy("CessIGSTAmt_MultiCurr", KP_DoubleValue(gridinfo(i).CessIGSTAmt_MultiCurr, 0)))
                colllist.Add(New Galaxy("ACessIGSTAmt_MultiCurr", KP_DoubleValue(gridinfo(i).ACessIGSTAmt_MultiCurr, 0)))
                colllist.Add(New Galaxy("CGSTAmt_MultiCurr", KP_DoubleValue(gridinfo(i).CGSTAmt_MultiCurr, 0)))
                colllist.Add(New Galaxy("SGSTAmt_MultiCurr", KP_DoubleValue(gridinfo(i).SGSTAmt_MultiCurr, 0)))
                colllist.Add(New Galaxy("TaxAmt_MultiCurr", KP_DoubleValue(gridinfo(i).TaxAmt_MultiCurr, 0)))
                colllist.Add(New Galaxy("NetAmt_MultiCurr", KP_DoubleValue(gridinfo(i).NetAmt_MultiCurr, 0)))
                colllist.Add(New Galaxy("CurrencyCode", KP_DoubleValue(gridinfo(i).CurrencyCode, 0)))
                colllist.Add(New Galaxy("CurrencyRate", KP_DoubleValue(gridinfo(i).CurrencyRate, 0)))

                ' Discount and markup account codes and the discount amounts come from the v109 to
                ' v123 fields.
                colllist.Add(New Galaxy("DiscountAccount1", KP_DoubleValue(gridinfo(i).DiscountAccount1, 0)))
                colllist.Add(New Galaxy("DiscountAccount2", KP_DoubleValue(gridinfo(i).DiscountAccount2, 0)))
                colllist.Add(New Galaxy("DiscountAccount3", KP_DoubleValue(gridinfo(i).DiscountAccount3, 0)))
                colllist.Add(New Galaxy("DiscountAccount4", KP_DoubleValue(gridinfo(i).DiscountAccount4, 0)))
                colllist.Add(New Galaxy("DiscountAccount5", KP_DoubleValue(gridinfo(i).DiscountAccount5, 0)))
                colllist.Add(New Galaxy("MarkupAccount1", KP_DoubleValue(gridinfo(i).MarkupAccount1, 0)))
                colllist.Add(New Galaxy("MarkupAccount2", KP_DoubleValue(gridinfo(i).MarkupAccount2, 0)))
                colllist.Add(New Galaxy("MarkupAccount3", KP_DoubleValue(gridinfo(i).MarkupAccount3, 0)))
                colllist.Add(New Galaxy("MarkupAccount4", KP_DoubleValue(gridinfo(i).MarkupAccount4, 0)))
                colllist.Add(New Galaxy("MarkupAccount5", KP_DoubleValue(gridinfo(i).MarkupAccount5, 0)))
                colllist.Add(New Galaxy("DiscountAmount1", KP_DoubleValue(gridinfo(i).DiscountAmount1, 0)))
                colllist.Add(New Galaxy("DiscountAmount2", KP_DoubleValue(gridinfo(i).DiscountAmount2, 0)))
                colllist.Add(New Galaxy("DiscountAmount3", KP_DoubleValue(gridinfo(i).DiscountAmount3, 0)))
                colllist.Add(New Galaxy("DiscountAmount4", KP_DoubleValue(gridinfo(i).DiscountAmount4, 0)))
                colllist.Add(New Galaxy("DiscountAmount5", KP_DoubleValue(gridinfo(i).DiscountAmount5, 0)))
                ' The MarkupAmount columns are filled from Markamt1 to Markamt5 (V38 to V42), not
                ' from the MarkupAmount fields read from v124 to v128.
                colllist.Add(New Galaxy("MarkupAmount1", KP_DoubleValue(gridinfo(i).Markamt1, 0)))
                colllist.Add(New Galaxy("MarkupAmount2", KP_DoubleValue(gridinfo(i).Markamt2, 0)))
                colllist.Add(New Galaxy("MarkupAmount3", KP_DoubleValue(gridinfo(i).Markamt3, 0)))
                colllist.Add(New Galaxy("MarkupAmount4", KP_DoubleValue(gridinfo(i).Markamt4, 0)))
                colllist.Add(New Galaxy("MarkupAmount5", KP_DoubleValue(gridinfo(i).Markamt5, 0)))

                ' Tax categories, account-post tax codes, the bill-sundry adjustment and the
                ' multi-price-list value. The two columns after them are always written as 0.
                colllist.Add(New Galaxy("ItemOrginalTaxCategory_IGST", KP_DoubleValue(gridinfo(i).ItemOrginalTaxCategory_IGST, 0)))
                colllist.Add(New Galaxy("ItemOrginalTaxCategory_CGST", KP_DoubleValue(gridinfo(i).ItemOrginalTaxCategory_CGST, 0)))
                colllist.Add(New Galaxy("ItemOrginalTaxCategory_SGST", KP_DoubleValue(gridinfo(i).ItemOrginalTaxCategory_SGST, 0)))
                colllist.Add(New Galaxy("AccPostTax_IGST", KP_DoubleValue(gridinfo(i).AccPostTax_IGST, 0)))
                colllist.Add(New Galaxy("AccPostTax_CGST", KP_DoubleValue(gridinfo(i).AccPostTax_CGST, 0)))
                colllist.Add(New Galaxy("AccPostTax_SGST", KP_DoubleValue(gridinfo(i).AccPostTax_SGST, 0)))
                colllist.Add(New Galaxy("ItemAfterBSundryAdjustment", KP_DoubleValue(gridinfo(i).ItemAfterBSundryAdjustment, 0)))
                colllist.Add(New Galaxy("ItemMultiPriceLst", KP_DoubleValue(gridinfo(i).ItemMultiPriceLst, 0)))
                colllist.Add(New Galaxy("ItemAfterBSundryTaxAmtAdjustment", 0))
                colllist.Add(New Galaxy("ItemNoAffectBSundry", 0))



                ' Reference group and its credit days, both numeric.
                colllist.Add(New Galaxy("GrdTag_RefGrp", KP_DoubleValue(gridinfo(i).GrdTag_RefGrp, 0)))
                colllist.Add(New Galaxy("GrdTag_RefGrpCreditDays", KP_DoubleValue(gridinfo(i).GrdTag_RefGrpCreditDays, 0)))
                ' The three quantity-plus-free totals are written as absolute values, each tested
                ' on its own sign, and passed without KP_DoubleValue. Example: -6 becomes 6.
                If gridinfo(i).MainQtyPlusFreeQty < 0 Then
                    colllist.Add(New Galaxy("MainQtyPlusFreeQty", gridinfo(i).MainQtyPlusFreeQty * -1))
                Else
                    colllist.Add(New Galaxy("MainQtyPlusFreeQty", gridinfo(i).MainQtyPlusFreeQty))
                End If
                If gridinfo(i).AltQtyPlusFreeQty < 0 Then
                    colllist.Add(New Galaxy("AltQtyPlusFreeQty", gridinfo(i).AltQtyPlusFreeQty * -1))
                Else
                    colllist.Add(New Galaxy("AltQtyPlusFreeQty", gridinfo(i).AltQtyPlusFreeQty))
                End If
                If gridinfo(i).SubQtyPlusFreeQty < 0 Then
                    colllist.Add(New Galaxy("SubQtyPlusFreeQty", gridinfo(i).SubQtyPlusFreeQty * -1))
                Else
                    colllist.Add(New Galaxy("SubQtyPlusFreeQty", gridinfo(i).SubQtyPlusFreeQty))
                End If
                ' Item name and material-centre name go to ItemName and MCName. A NULL
                ' material-centre name writes whatever the slot held.
                colllist.Add(New Galaxy("ItemName", KP_StringValue(gridinfo(i).ItemName)))
                colllist.Add(New Galaxy("MCName", KP_StringValue(gridinfo(i).MatCentName)))

                ' Cost-price bill-sundry adjustment and the notional amount and percentage.
                colllist.Add(New Galaxy("ItemCostPriceBSundryAdjustment", KP_DoubleValue(gridinfo(i).ItemCostPriceBSundryAdjustment, 0)))
                colllist.Add(New Galaxy("NotionalAmt", KP_DoubleValue(gridinfo(i).NotionalAmt, 0)))
                colllist.Add(New Galaxy("NotionalPer", KP_DoubleValue(gridinfo(i).NotionalPer, 0)))

                ' Bill quantities are written with the sign they have in gridinfo. The three
                ' plus-free bill values go to columns whose names end in MU, AU and SU.
                colllist.Add(New Galaxy("BillMainQty", KP_DoubleValue(gridinfo(i).BillMainQty, 0)))
                colllist.Add(New Galaxy("BillAltQty", KP_DoubleValue(gridinfo(i).BillAltQty, 0)))
                colllist.Add(New Galaxy("BillSubQty", KP_DoubleValue(gridinfo(i).BillSubQty, 0)))
                colllist.Add(New Galaxy("BillFreeMU", KP_DoubleValue(gridinfo(i).BillFreeMU, 0)))
                colllist.Add(New Galaxy("BillFreeAU", KP_DoubleValue(gridinfo(i).BillFreeAU, 0)))
                colllist.Add(New Galaxy("BillFreeSU", KP_DoubleValue(gridinfo(i).BillFreeSU, 0)))
                colllist.Add(New Galaxy("BillMainPlusFreeMU", KP_DoubleValue(gridinfo(i).BillMainPlusFree, 0)))
                colllist.Add(New Galaxy("BillAltPlusFreeAU", KP_DoubleValue(gridinfo(i).BillAltPlusFree, 0)))
                colllist.Add(New Galaxy("BillSubPlusFreeSU", KP_DoubleValue(gridinfo(i).BillSubPlusFree, 0)))

                ' TrackID is written as text through KP_StringValue.
                colllist.Add(New Galaxy("TrackID", KP_StringValue(gridinfo(i).TrackID)))


                ' Builds "UPDATE tran2pack set c1 = v1, c2 = v2 ..." from the second batch. It
                ' relies on the INSERT above having already created the row, since nothing here
                ' inserts.
                querypack1 = ""
                querypack1 += "UPDATE tran2pack set "
                For T1 As Integer = 0 To colllist.Count - 1
                    Dim tmpgallist As Galaxy = colllist(T1)
                    If T1 > 0 Then querypack1 += ","
                    querypack1 = querypack1 & tmpgallist.ColumnName & " = " & tmpgallist.ColumnValue
                    tmpgallist = Nothing
                Next
                ' The row is found by FormID and the zero-based SrNo. If two lines share a srno,
                ' both staged rows receive the same values.
                querypack1 += " where  FormID = '" & FormID & "' and  SrNo = " & gridinfo(i).SrNo & " "
                C_EQ.RunTmpSqlQueryExecute(querypack1, 1)

                ' =============================================
                ModifiersRs = New ADODB.Recordset
                ' Clears the staged parameter rows for this FormID and this line, matching
                ' ItemSrno against the raw stored srno, before refilling from
                ' ItemParameterDetails.
                ModifiersRs = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' and  ItemSrno  =   " & SrMBRs.Fields.Item("SrNo").Value, 1)
                If inventryvchtype = 5 Or inventryvchtype = 31 Then
                    ModifiersRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM ItemParameterDetails where ItemSrno = " & SrMBRs.Fields.Item("SrNo").Value & " and  vchcode = " & Master_code & "  order by Srno", 1)
                    While Not ModifiersRs.EOF
                        Dim query As String = " INSERT INTO VchItemParameterDetails (FormID ,[VchCode] ,[VchType] ,[Rectype] ,[VchNo] ,[VchDate] ,[Dated] ,[ItemCode],MasterCode1 ,[MasterCode2] ,[BinCode],[ItemSrno],[Srno] ,[MainQty] ,MainPrice ,AltQty ,AltPrice ,SubQty ,SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 , Narration , Para1 ,  Para2, Para3, Para4    , Para5  , ListPrice  , Discount  , Markup  , Amount , BCN  , AutoBCN  , LotNo  , Supplier,v1,v2,v3,v4,v5,ExpDated,MfgDated,BatchNo ,TargetMC,TargetBin,TrackingID,HSNNo) VALUES  ("
                        query = query & "'" & FormID & "' ," & ModifiersRs.Fields.Item("VchCode").Value & ", " & ModifiersRs.Fields.Item("VchType").Value & ", " & ModifiersRs.Fields.Item("Rectype").Value & ",?," & "" & KP_DateQry(ModifiersRs.Fields.Item("VchDate").Value, 1) & "" & "," & "" & KP_DateQry(ModifiersRs.Fields.Item("Dated").Value, 1) & "" & "," & ModifiersRs.Fields.Item("ItemCode").Value & " ," & ModifiersRs.Fields.Item("MasterCode1").Value & "," & ModifiersRs.Fields.Item("MasterCode2").Value & " ," & ModifiersRs.Fields.Item("BinCode").Value & "," & ModifiersRs.Fields.Item("ItemSrno").Value - 1000 & "," & ModifiersRs.Fields.Item("SrNo").Value & "," & ModifiersRs.Fields.Item("MainQty").Value & "," & ModifiersRs.Fields.Item("MainPrice").Value & "," & CDbl(ModifiersRs.Fields.Item("AltQty").Value) & "," & CDbl(ModifiersRs.Fields.Item("AltPrice").Value) & "," & CDbl(ModifiersRs.Fields.Item("SubQty").Value) & "," & CDbl(ModifiersRs.Fields.Item("SubPrice").Value) & "," & CDbl(ModifiersRs.Fields.Item("MRP").Value) & "," & CDbl(ModifiersRs.Fields.Item("SalePrice1").Value) & "," & CDbl(ModifiersRs.Fields.Item("SalePrice2").Value) & "," & CDbl(ModifiersRs.Fields.Item("SalePrice3").Value) & " ,?,?,?,?,?,?," & CDbl(ModifiersRs.Fields.Item("ListPrice").Value) & "," & CDbl(ModifiersRs.Fields.Item("Discount").Value) & "," & CDbl(ModifiersRs.Fields.Item("Markup").Value) & "," & CDbl(ModifiersRs.Fields.Item("Amount").Value) & " ,? ," & CDbl(ModifiersRs.Fields.Item("AutoBCN").Value) & " ,? ," & CDbl(ModifiersRs.Fields.Item("Supplier").Value) & " ," & CDbl(ModifiersRs.Fields.Item("v1").Value) & "," & CDbl(ModifiersRs.Fields.Item("v2").Value) & "," & CDbl(ModifiersRs.Fields.Item("v3").Value) & "," & CDbl(ModifiersRs.Fields.Item("v4").Value) & "," & CDbl(ModifiersRs.Fields.Item("v5").Value) & " ," & "" & KP_DateQry(ModifiersRs.Fields.Item("ExpDated").Value, 1) & "" & "," & "" & KP_DateQry(ModifiersRs.Fields.Item("MfgDated").Value, 1) & "" & ",? ," & ModifiersRs.Fields.Item("TargetMC").Value & "," & ModifiersRs.Fields.Item("TargetBin").Value & "  ,?,? "
                        query = query & " )"
                        Try : GlobalConstant.KP_Query(query, 2, ModifiersRs.Fields.Item("VchNo").Value & "", ModifiersRs.Fields.Item("Narration").Value & "", ModifiersRs.Fields.Item("Para1").Value & "", ModifiersRs.Fields.Item("Para2").Value & "", ModifiersRs.Fields.Item("Para3").Value & "", ModifiersRs.Fields.Item("Para4").Value & "", ModifiersRs.Fields.Item("Para5").Value & "", ModifiersRs.Fields.Item("BCN").Value & "", ModifiersRs.Fields.Item("LotNo").Value & "", ModifiersRs.Fields.Item("BatchNo").Value & "", ModifiersRs.Fields.Item("TrackingID").Value & "", ModifiersRs.Fields.Item("HSNNo").Value & "") : Catch : End Try

                        ModifiersRs.MoveNext()
                    End While
                ElseIf inventryvchtype = 8 Or inventryvchtype = 6 Then

                    ModifiersRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM ItemParameterDetails where ItemSrno = " & SrMBRs.Fields.Item("SrNo").Value & " and  vchcode = " & Master_code & "  order by Srno", 1)
                    While Not ModifiersRs.EOF
                        Dim query As String = " INSERT INTO VchItemParameterDetails (FormID ,[VchCode] ,[VchType] ,[Rectype] ,[VchNo] ,[VchDate] ,[Dated] ,[ItemCode],MasterCode1 ,[MasterCode2] ,[BinCode],[ItemSrno],[Srno] ,[MainQty] ,MainPrice ,AltQty ,AltPrice ,SubQty ,SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 , Narration , Para1 ,  Para2, Para3, Para4    , Para5  , ListPrice  , Discount  , Markup  , Amount , BCN  , AutoBCN  , LotNo  , Supplier,v1,v2,v3,v4,v5,ExpDated,MfgDated,BatchNo,TrackingID,HSNNo ) VALUES  ("

                        query = query & "'" & FormID & "' ," & ModifiersRs.Fields.Item("VchCode").Value & ", " & ModifiersRs.Fields.Item("VchType").Value & ", " & ModifiersRs.Fields.Item("Rectype").Value & ",?," & "" & KP_DateQry(ModifiersRs.Fields.Item("VchDate").Value, 1) & "" & "," & "" & KP_DateQry(ModifiersRs.Fields.Item("Dated").Value, 1) & "" & "," & ModifiersRs.Fields.Item("ItemCode").Value & " ," & ModifiersRs.Fields.Item("MasterCode1").Value & "," & ModifiersRs.Fields.Item("MasterCode2").Value & " ," & ModifiersRs.Fields.Item("BinCode").Value & "," & ModifiersRs.Fields.Item("ItemSrno").Value & "," & ModifiersRs.Fields.Item("SrNo").Value & "," & ModifiersRs.Fields.Item("MainQty").Value * -1 & "," & ModifiersRs.Fields.Item("MainPrice").Value & "," & CDbl(ModifiersRs.Fields.Item("AltQty").Value) * -1 & "," & CDbl(ModifiersRs.Fields.Item("AltPrice").Value) & "," & CDbl(ModifiersRs.Fields.Item("SubQty").Value) * -1 & "," & CDbl(ModifiersRs.Fields.Item("SubPrice").Value) & "," & CDbl(ModifiersRs.Fields.Item("MRP").Value) & "," & CDbl(ModifiersRs.Fields.Item("SalePrice1").Value) & "," & CDbl(ModifiersRs.Fields.Item("SalePrice2").Value) & "," & CDbl(ModifiersRs.Fields.Item("SalePrice3").Value) & " ,?,?,?,?,?,?," & CDbl(ModifiersRs.Fields.Item("ListPrice").Value) & "," & CDbl(ModifiersRs.Fields.Item("Discount").Value) & "," & CDbl(ModifiersRs.Fields.Item("Markup").Value) & "," & CDbl(ModifiersRs.Fields.Item("Amount").Value) & " ,? ," & CDbl(ModifiersRs.Fields.Item("AutoBCN").Value) & " ,? ," & CDbl(ModifiersRs.Fields.Item("Supplier").Value) & " ," & CDbl(ModifiersRs.Fields.Item("v1").Value) & "," & CDbl(ModifiersRs.Fields.Item("v2").Value) & "," & CDbl(ModifiersRs.Fields.Item("v3").Value) & "," & CDbl(ModifiersRs.Fields.Item("v4").Value) & "," & CDbl(ModifiersRs.Fields.Item("v5").Value) & " ," & "" & KP_DateQry(ModifiersRs.Fields.Item("ExpDated").Value, 1) & "" & "," & "" & KP_DateQry(ModifiersRs.Fields.Item("MfgDated").Value, 1) & "" & ",? ,?,? "
                        query = query & " )"
                        Try : GlobalConstant.KP_Query(query, 2, ModifiersRs.Fields.Item("VchNo").Value & "", ModifiersRs.Fields.Item("Narration").Value & "", ModifiersRs.Fields.Item("Para1").Value & "", ModifiersRs.Fields.Item("Para2").Value & "", ModifiersRs.Fields.Item("Para3").Value & "", ModifiersRs.Fields.Item("Para4").Value & "", ModifiersRs.Fields.Item("Para5").Value & "", ModifiersRs.Fields.Item("BCN").Value & "", ModifiersRs.Fields.Item("LotNo").Value & "", ModifiersRs.Fields.Item("BatchNo").Value & "", ModifiersRs.Fields.Item("TrackingID").Value & "", ModifiersRs.Fields.Item("HSNNo").Value & "") : Catch : End Try
                        ModifiersRs.MoveNext()
                    End While
                Else
                    ' Reads the voucher's saved parameter rows for this line, ordered by their own
                    ' Srno.
                    ModifiersRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM ItemParameterDetails where ItemSrno = " & SrMBRs.Fields.Item("SrNo").Value & " and  vchcode = " & Master_code & "  order by Srno", 1)
                    While Not ModifiersRs.EOF
                        ' The column list ends with BatchNo, TrackingID and HSNNo. Numbers and
                        ' dates are spliced into the text, while the twelve text columns are left
                        ' as ? placeholders.
                        Dim query As String = " INSERT INTO VchItemParameterDetails (FormID ,[VchCode] ,[VchType] ,[Rectype] ,[VchNo] ,[VchDate] ,[Dated] ,[ItemCode],MasterCode1 ,[MasterCode2] ,[BinCode],[ItemSrno],[Srno] ,[MainQty] ,MainPrice ,AltQty ,AltPrice ,SubQty ,SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 , Narration , Para1 ,  Para2, Para3, Para4    , Para5  , ListPrice  , Discount  , Markup  , Amount , BCN  , AutoBCN  , LotNo  , Supplier,v1,v2,v3,v4,v5,ExpDated,MfgDated,BatchNo,TrackingID,HSNNo ) VALUES  ("

                        ' Quantities and ItemSrno are copied unchanged from the saved row. AltQty
                        ' onward pass through CDbl, and because this text is built before the Try,
                        ' a NULL in any of those columns raises out of the method.
                        query = query & "'" & FormID & "' ," & ModifiersRs.Fields.Item("VchCode").Value & ", " & ModifiersRs.Fields.Item("VchType").Value & ", " & ModifiersRs.Fields.Item("Rectype").Value & ",?," & "" & KP_DateQry(ModifiersRs.Fields.Item("VchDate").Value, 1) & "" & "," & "" & KP_DateQry(ModifiersRs.Fields.Item("Dated").Value, 1) & "" & "," & ModifiersRs.Fields.Item("ItemCode").Value & " ," & ModifiersRs.Fields.Item("MasterCode1").Value & "," & ModifiersRs.Fields.Item("MasterCode2").Value & " ," & ModifiersRs.Fields.Item("BinCode").Value & "," & ModifiersRs.Fields.Item("ItemSrno").Value & "," & ModifiersRs.Fields.Item("SrNo").Value & "," & ModifiersRs.Fields.Item("MainQty").Value & "," & ModifiersRs.Fields.Item("MainPrice").Value & "," & CDbl(ModifiersRs.Fields.Item("AltQty").Value) & "," & CDbl(ModifiersRs.Fields.Item("AltPrice").Value) & "," & CDbl(ModifiersRs.Fields.Item("SubQty").Value) & "," & CDbl(ModifiersRs.Fields.Item("SubPrice").Value) & "," & CDbl(ModifiersRs.Fields.Item("MRP").Value) & "," & CDbl(ModifiersRs.Fields.Item("SalePrice1").Value) & "," & CDbl(ModifiersRs.Fields.Item("SalePrice2").Value) & "," & CDbl(ModifiersRs.Fields.Item("SalePrice3").Value) & " ,?,?,?,?,?,?," & CDbl(ModifiersRs.Fields.Item("ListPrice").Value) & "," & CDbl(ModifiersRs.Fields.Item("Discount").Value) & "," & CDbl(ModifiersRs.Fields.Item("Markup").Value) & "," & CDbl(ModifiersRs.Fields.Item("Amount").Value) & " ,? ," & CDbl(ModifiersRs.Fields.Item("AutoBCN").Value) & " ,? ," & CDbl(ModifiersRs.Fields.Item("Supplier").Value) & " ," & CDbl(ModifiersRs.Fields.Item("v1").Value) & "," & CDbl(ModifiersRs.Fields.Item("v2").Value) & "," & CDbl(ModifiersRs.Fields.Item("v3").Value) & "," & CDbl(ModifiersRs.Fields.Item("v4").Value) & "," & CDbl(ModifiersRs.Fields.Item("v5").Value) & " ," & "" & KP_DateQry(ModifiersRs.Fields.Item("ExpDated").Value, 1) & "" & "," & "" & KP_DateQry(ModifiersRs.Fields.Item("MfgDated").Value, 1) & "" & ",? ,?,? "
                        query = query & " )"
                        ' KP_Query fills the ? marks in order with VchNo, Narration, Para1 to
                        ' Para5, BCN, LotNo, BatchNo, TrackingID and HSNNo. The & "" turns a NULL
                        ' into an empty string. Adding or moving a placeholder means reordering
                        ' these arguments to match. A failing insert is swallowed and the loop
                        ' goes on to the next row.
                        Try : GlobalConstant.KP_Query(query, 2, ModifiersRs.Fields.Item("VchNo").Value & "", ModifiersRs.Fields.Item("Narration").Value & "", ModifiersRs.Fields.Item("Para1").Value & "", ModifiersRs.Fields.Item("Para2").Value & "", ModifiersRs.Fields.Item("Para3").Value & "", ModifiersRs.Fields.Item("Para4").Value & "", ModifiersRs.Fields.Item("Para5").Value & "", ModifiersRs.Fields.Item("BCN").Value & "", ModifiersRs.Fields.Item("LotNo").Value & "", ModifiersRs.Fields.Item("BatchNo").Value & "", ModifiersRs.Fields.Item("TrackingID").Value & "", ModifiersRs.Fields.Item("HSNNo").Value & "") : Catch : End Try
                        ModifiersRs.MoveNext()
                    End While
                End If

                delserMRs = New ADODB.Recordset
                ' Clears the staged MRP-wise rows for this FormID and line before copying them
                ' again from ItemMRPWiseDetails.
                delserMRs = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemMRPWiseDetails where  FormID = '" & FormID & "' and  ItemSrno  =   " & SrMBRs.Fields.Item("SrNo").Value, 1)

                ModifiersRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM ItemMRPWiseDetails where ItemSrno = " & SrMBRs.Fields.Item("SrNo").Value & " and  vchcode = " & Master_code & "  order by Srno", 1)
                While Not ModifiersRs.EOF
                    ' The MRP-wise insert has one text column, VchNo, bound through the single ?
                    ' placeholder.
                    Dim query As String = "INSERT INTO VchItemMRPWiseDetails (FormID ,Vchcode , Vchtype ,Rectype ,VchNo ,VchDate  , Dated   , ItemCode  , MasterCode1 ,BinCode ,ItemSrno ,Srno , MainQty ,AltQty ,SubQty ,MRP , SalePrice1 , SalePrice2 , SalePrice3  , V1  ,V2  , V3   ) VALUES  ("
                    ' Both VchDate and Dated are filled from the source Dated column. All numbers
                    ' are spliced without CDbl or null handling.
                    query = query & "'" & FormID & "' ," & ModifiersRs.Fields.Item("VchCode").Value & "," & ModifiersRs.Fields.Item("VchType").Value & " ," & ModifiersRs.Fields.Item("Rectype").Value & ",?," & "" & KP_DateQry(ModifiersRs.Fields.Item("Dated").Value, 1) & "" & ", " & "" & KP_DateQry(ModifiersRs.Fields.Item("Dated").Value, 1) & "" & " ," & ModifiersRs.Fields.Item("ItemCode").Value & ", " & ModifiersRs.Fields.Item("MasterCode1").Value & ",  " & ModifiersRs.Fields.Item("BinCode").Value & ", " & ModifiersRs.Fields.Item("ItemSrno").Value & ", " & ModifiersRs.Fields.Item("Srno").Value & ", " & ModifiersRs.Fields.Item("MainQty").Value & ", " & ModifiersRs.Fields.Item("AltQty").Value & ", " & ModifiersRs.Fields.Item("SubQty").Value & ", " & ModifiersRs.Fields.Item("MRP").Value & ", " & ModifiersRs.Fields.Item("SalePrice1").Value & ", " & ModifiersRs.Fields.Item("SalePrice2").Value & " , " & ModifiersRs.Fields.Item("SalePrice3").Value & ", " & ModifiersRs.Fields.Item("v1").Value & " , " & ModifiersRs.Fields.Item("v2").Value & " , " & ModifiersRs.Fields.Item("v3").Value & " "
                    query = query & " )"
                    ' Only VchNo is passed to KP_Query, matching the one ? in the statement.
                    ' Errors are swallowed per row.
                    Try : GlobalConstant.KP_Query(query, 2, ModifiersRs.Fields.Item("VchNo").Value & "") : Catch : End Try
                    ModifiersRs.MoveNext()
                End While

                ' ==================

                ModifiersRs = New ADODB.Recordset
                ' Clears the staged batch rows for this FormID and line before copying them again
                ' from BatchDetails.
                ModifiersRs = C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails where  FormID = '" & FormID & "' and  ItemSrno  =   " & SrMBRs.Fields.Item("SrNo").Value, 1)

                If inventryvchtype = 5 Or inventryvchtype = 31 Then
                    ModifiersRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM BatchDetails where ItemSrno = " & SrMBRs.Fields.Item("SrNo").Value & " and  vchcode = " & Master_code & "  order by Srno", 1)
                    While Not ModifiersRs.EOF
                        Dim query As String = "INSERT INTO VchBatchDetails (FormID ,Vchcode , Vchtype ,Method ,VchNo ,Dated  , ExpDated ,MfgDated ,BatchNo  , MasterCode1  , MasterCode2 ,BinCode ,ItemSrno ,Srno , MainQty ,MainPrice,AltQty,AltPrice ,SubQty , SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 ,Narration ,DrugLic1,DrugLic2 ,ManufactureName , SupplierName , Desc1 ,Desc2 , Desc3 , Desc4 , Desc5 , Desc6 , Desc7  , Desc8 , Desc9 , Desc10 , Desc11  , Desc12 , Desc13 , Desc14  , Desc15, Desc16, Desc17 , Desc18, Desc19, Desc20  , V1  ,V2  , V3 ,ListPrice,Discount,Markup,GrdPrice,GrdAmount,v4,v5,AutoNo  ) VALUES  ("
                        query = query & "'" & FormID & "' ," & ModifiersRs.Fields.Item("VchCode").Value & "," & ModifiersRs.Fields.Item("VchType").Value & " ,?,?," & "" & KP_DateQry(ModifiersRs.Fields.Item("Dated").Value, 1) & "" & ", " & "" & KP_DateQry(ModifiersRs.Fields.Item("ExpDated").Value, 1) & "" & " , " & "" & KP_DateQry(ModifiersRs.Fields.Item("MfgDated").Value, 1) & "" & " ,?, " & ModifiersRs.Fields.Item("MasterCode1").Value & ",  " & ModifiersRs.Fields.Item("MasterCode2").Value & " ,  " & ModifiersRs.Fields.Item("BinCode").Value & ", " & ModifiersRs.Fields.Item("ItemSrno").Value - 1000 & ", " & ModifiersRs.Fields.Item("Srno").Value & ", " & ModifiersRs.Fields.Item("MainQty").Value & " , " & ModifiersRs.Fields.Item("MainPrice").Value & ", " & ModifiersRs.Fields.Item("AltQty").Value & " , " & ModifiersRs.Fields.Item("AltPrice").Value & ", " & ModifiersRs.Fields.Item("SubQty").Value & " , " & ModifiersRs.Fields.Item("SubPrice").Value & ", " & ModifiersRs.Fields.Item("MRP").Value & ", " & ModifiersRs.Fields.Item("SalePrice1").Value & ", " & ModifiersRs.Fields.Item("SalePrice2").Value & " , " & ModifiersRs.Fields.Item("SalePrice3").Value & " , ?, ? , ? , " & ModifiersRs.Fields.Item("ManufactureName").Value & " , " & ModifiersRs.Fields.Item("SupplierName").Value & " , ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? , " & ModifiersRs.Fields.Item("v1").Value & " , " & ModifiersRs.Fields.Item("v2").Value & " , " & ModifiersRs.Fields.Item("v3").Value & " , " & ModifiersRs.Fields.Item("ListPrice").Value & " , " & ModifiersRs.Fields.Item("Discount").Value & " , " & ModifiersRs.Fields.Item("Markup").Value & " , " & ModifiersRs.Fields.Item("GrdPrice").Value & " , " & ModifiersRs.Fields.Item("GrdAmount").Value & ", " & ModifiersRs.Fields.Item("V4").Value & ", " & ModifiersRs.Fields.Item("V5").Value & ", " & ModifiersRs.Fields.Item("AutoNo").Value & " "
                        query = query & " )"
                        Try : GlobalConstant.KP_Query(query, 2, ModifiersRs.Fields.Item("Method").Value & "", ModifiersRs.Fields.Item("VchNo").Value & "", ModifiersRs.Fields.Item("BatchNo").Value & "", ModifiersRs.Fields.Item("Narration").Value & "", ModifiersRs.Fields.Item("DrugLic1").Value & "", ModifiersRs.Fields.Item("DrugLic2").Value & "", ModifiersRs.Fields.Item("Desc1").Value & "", ModifiersRs.Fields.Item("Desc2").Value & "", ModifiersRs.Fields.Item("Desc3").Value & "", ModifiersRs.Fields.Item("Desc4").Value & "", ModifiersRs.Fields.Item("Desc5").Value & "", ModifiersRs.Fields.Item("Desc6").Value & "", ModifiersRs.Fields.Item("Desc7").Value & "", ModifiersRs.Fields.Item("Desc8").Value & "", ModifiersRs.Fields.Item("Desc9").Value & "", ModifiersRs.Fields.Item("Desc10").Value & "", ModifiersRs.Fields.Item("Desc11").Value & "", ModifiersRs.Fields.Item("Desc12").Value & "", ModifiersRs.Fields.Item("Desc13").Value & "", ModifiersRs.Fields.Item("Desc14").Value & "", ModifiersRs.Fields.Item("Desc15").Value & "", ModifiersRs.Fields.Item("Desc16").Value & "", ModifiersRs.Fields.Item("Desc17").Value & "", ModifiersRs.Fields.Item("Desc18").Value & "", ModifiersRs.Fields.Item("Desc19").Value & "", ModifiersRs.Fields.Item("Desc20").Value & "") : Catch : End Try
                        ModifiersRs.MoveNext()
                    End While
                Else
                    ' Reads the saved batch rows for this line, ordered by Srno.
                    ModifiersRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM BatchDetails where ItemSrno = " & SrMBRs.Fields.Item("SrNo").Value & " and  vchcode = " & Master_code & "  order by Srno", 1)
                    While Not ModifiersRs.EOF
                        ' The column list runs from keys and dates through quantities and prices
                        ' to Narration, licences, names, twenty descriptions and the trailing
                        ' numeric fields.
                        Dim query As String = "INSERT INTO VchBatchDetails (FormID ,Vchcode , Vchtype ,Method ,VchNo ,Dated  , ExpDated ,MfgDated ,BatchNo  , MasterCode1  , MasterCode2 ,BinCode ,ItemSrno ,Srno , MainQty ,MainPrice,AltQty,AltPrice ,SubQty , SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 ,Narration ,DrugLic1,DrugLic2 ,ManufactureName , SupplierName , Desc1 ,Desc2 , Desc3 , Desc4 , Desc5 , Desc6 , Desc7  , Desc8 , Desc9 , Desc10 , Desc11  , Desc12 , Desc13 , Desc14  , Desc15, Desc16, Desc17 , Desc18, Desc19, Desc20  , V1  ,V2  , V3 ,ListPrice,Discount,Markup,GrdPrice,GrdAmount ,v4,v5,AutoNo ) VALUES  ("
                        ' ManufactureName and SupplierName are spliced directly, unquoted, between
                        ' the placeholders. Example of placeholder order: Method and VchNo come
                        ' right after Vchtype, then BatchNo after MfgDated.
                        query = query & "'" & FormID & "' ," & ModifiersRs.Fields.Item("VchCode").Value & "," & ModifiersRs.Fields.Item("VchType").Value & " ,?,?," & "" & KP_DateQry(ModifiersRs.Fields.Item("Dated").Value, 1) & "" & ", " & "" & KP_DateQry(ModifiersRs.Fields.Item("ExpDated").Value, 1) & "" & " , " & "" & KP_DateQry(ModifiersRs.Fields.Item("MfgDated").Value, 1) & "" & " ,?, " & ModifiersRs.Fields.Item("MasterCode1").Value & ",  " & ModifiersRs.Fields.Item("MasterCode2").Value & " ,  " & ModifiersRs.Fields.Item("BinCode").Value & ", " & ModifiersRs.Fields.Item("ItemSrno").Value & ", " & ModifiersRs.Fields.Item("Srno").Value & ", " & ModifiersRs.Fields.Item("MainQty").Value & " , " & ModifiersRs.Fields.Item("MainPrice").Value & ", " & ModifiersRs.Fields.Item("AltQty").Value & " , " & ModifiersRs.Fields.Item("AltPrice").Value & ", " & ModifiersRs.Fields.Item("SubQty").Value & " , " & ModifiersRs.Fields.Item("SubPrice").Value & ", " & ModifiersRs.Fields.Item("MRP").Value & ", " & ModifiersRs.Fields.Item("SalePrice1").Value & ", " & ModifiersRs.Fields.Item("SalePrice2").Value & " , " & ModifiersRs.Fields.Item("SalePrice3").Value & " , ?, ? , ? , " & ModifiersRs.Fields.Item("ManufactureName").Value & " , " & ModifiersRs.Fields.Item("SupplierName").Value & " , ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? , " & ModifiersRs.Fields.Item("v1").Value & " , " & ModifiersRs.Fields.Item("v2").Value & " , " & ModifiersRs.Fields.Item("v3").Value & " , " & ModifiersRs.Fields.Item("ListPrice").Value & " , " & ModifiersRs.Fields.Item("Discount").Value & " , " & ModifiersRs.Fields.Item("Markup").Value & " , " & ModifiersRs.Fields.Item("GrdPrice").Value & " , " & ModifiersRs.Fields.Item("GrdAmount").Value & ", " & ModifiersRs.Fields.Item("V4").Value & ", " & ModifiersRs.Fields.Item("V5").Value & ", " & ModifiersRs.Fields.Item("AutoNo").Value & " "
                        query = query & " )"
                        ' Twenty-six values fill the ? marks in order: Method, VchNo, BatchNo,
                        ' Narration, DrugLic1, DrugLic2 and Desc1 to Desc20. Each NULL becomes an
                        ' empty string.
                        Try : GlobalConstant.KP_Query(query, 2, ModifiersRs.Fields.Item("Method").Value & "", ModifiersRs.Fields.Item("VchNo").Value & "", ModifiersRs.Fields.Item("BatchNo").Value & "", ModifiersRs.Fields.Item("Narration").Value & "", ModifiersRs.Fields.Item("DrugLic1").Value & "", ModifiersRs.Fields.Item("DrugLic2").Value & "", ModifiersRs.Fields.Item("Desc1").Value & "", ModifiersRs.Fields.Item("Desc2").Value & "", ModifiersRs.Fields.Item("Desc3").Value & "", ModifiersRs.Fields.Item("Desc4").Value & "", ModifiersRs.Fields.Item("Desc5").Value & "", ModifiersRs.Fields.Item("Desc6").Value & "", ModifiersRs.Fields.Item("Desc7").Value & "", ModifiersRs.Fields.Item("Desc8").Value & "", ModifiersRs.Fields.Item("Desc9").Value & "", ModifiersRs.Fields.Item("Desc10").Value & "", ModifiersRs.Fields.Item("Desc11").Value & "", ModifiersRs.Fields.Item("Desc12").Value & "", ModifiersRs.Fields.Item("Desc13").Value & "", ModifiersRs.Fields.Item("Desc14").Value & "", ModifiersRs.Fields.Item("Desc15").Value & "", ModifiersRs.Fields.Item("Desc16").Value & "", ModifiersRs.Fields.Item("Desc17").Value & "", ModifiersRs.Fields.Item("Desc18").Value & "", ModifiersRs.Fields.Item("Desc19").Value & "", ModifiersRs.Fields.Item("Desc20").Value & "") : Catch : End Try
                        ModifiersRs.MoveNext()
                    End While

                End If

                ' =========================

                ModifiersRs = New ADODB.Recordset
                ' Clears the staged bundle UIDs for this FormID and line. The same table is both
                ' read and written, and the staged copies are marked by FormID.
                ModifiersRs = C_EQ.RunTmpSqlQueryExecute("Delete from  BundleUID where  FormID = '" & FormID & "' and  ItemSrno  =   " & SrMBRs.Fields.Item("SrNo").Value, 1)

                ' Reads the bundle UIDs saved for this voucher and line, with no FormID filter in
                ' the select.
                ModifiersRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM BundleUID where ItemSrno = " & SrMBRs.Fields.Item("SrNo").Value & " and  vchcode = " & Master_code & "  order by Srno", 1)
                While Not ModifiersRs.EOF
                    ' Method, VchNo, Narration and LotUID are the text columns left as
                    ' placeholders. LotAutoNo, conversion factors, list prices and amounts are
                    ' spliced as numbers.
                    Dim query As String = "INSERT INTO BundleUID (FormID ,Vchcode , Vchtype ,Method ,VchNo ,Dated  , MasterCode1 ,MasterCode2 ,BinCode  , ItemSrno ,Srno , MainQty ,AltQty,SubQty , MRP , SalePrice1 , SalePrice2 , SalePrice3 ,Narration ,LotUID,LotAutoNo ,ConFAU,ConFSU,ConFTypeAU ,ConFTypeSU,ListPriceMU,ListPriceAU,ListPriceSU,AmountMU,AmountAU,AmountSU ) VALUES  ("
                    query = query & "'" & FormID & "' ," & ModifiersRs.Fields.Item("VchCode").Value & "," & ModifiersRs.Fields.Item("VchType").Value & " ,?,?," & "" & KP_DateQry(ModifiersRs.Fields.Item("Dated").Value, 1) & "" & ", " & ModifiersRs.Fields.Item("MasterCode1").Value & ", " & ModifiersRs.Fields.Item("MasterCode2").Value & " ,  " & ModifiersRs.Fields.Item("BinCode").Value & ", " & ModifiersRs.Fields.Item("ItemSrno").Value & ", " & ModifiersRs.Fields.Item("Srno").Value & ", " & ModifiersRs.Fields.Item("MainQty").Value & " , " & ModifiersRs.Fields.Item("AltQty").Value & " , " & ModifiersRs.Fields.Item("SubQty").Value & " , " & ModifiersRs.Fields.Item("MRP").Value & ", " & ModifiersRs.Fields.Item("SalePrice1").Value & ", " & ModifiersRs.Fields.Item("SalePrice2").Value & " , " & ModifiersRs.Fields.Item("SalePrice3").Value & " , ?, ? , " & ModifiersRs.Fields.Item("LotAutoNo").Value & "  , " & ModifiersRs.Fields.Item("ConFAU").Value & " , " & ModifiersRs.Fields.Item("ConFSU").Value & " , " & ModifiersRs.Fields.Item("ConFTypeAU").Value & " , " & ModifiersRs.Fields.Item("ConFTypeSU").Value & " , " & ModifiersRs.Fields.Item("ListPriceMU").Value & " , " & ModifiersRs.Fields.Item("ListPriceAU").Value & " , " & ModifiersRs.Fields.Item("ListPriceSU").Value & " , " & ModifiersRs.Fields.Item("AmountMU").Value & " , " & ModifiersRs.Fields.Item("AmountAU").Value & " , " & ModifiersRs.Fields.Item("AmountSU").Value & " "
                    query = query & " )"
                    ' The four arguments follow the placeholder order Method, VchNo, Narration,
                    ' LotUID.
                    Try : GlobalConstant.KP_Query(query, 2, ModifiersRs.Fields.Item("Method").Value & "", ModifiersRs.Fields.Item("VchNo").Value & "", ModifiersRs.Fields.Item("Narration").Value & "", ModifiersRs.Fields.Item("LotUID").Value & "") : Catch : End Try
                    ModifiersRs.MoveNext()
                End While

                ' ========================================================
                ModifiersRs = New ADODB.Recordset
                ' Clears every MasterBundle row for this FormID, not just this line. Because this
                ' runs once per tran2 line and then reloads all of the voucher's bundles, the
                ' table ends with one copy of them however many lines the voucher has.
                ModifiersRs = C_EQ.RunTmpSqlQueryExecute("Delete from  MasterBundle where  FormID = '" & FormID & "' ", 1)

                ' Reads all master-bundle rows of the voucher, ordered by GridSN, with no per-line
                ' filter.
                ModifiersRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM MasterBundle where  vchcode = " & Master_code & "  order by GridSN", 1)
                While Not ModifiersRs.EOF
                    ' VchNo, LotUID and GrdTag_Narration are the text columns bound through
                    ' placeholders. Everything else, including unit codes and prices, is spliced
                    ' into the text.
                    Dim query As String = "INSERT INTO MasterBundle (FormID ,Vchcode , Vchtype  ,VchNo, VchItemSrno ,GridSN,Dated ,ItemCode , MCCode  ,BinCode ,SrNo,GridItemCode,GrdTag_MRP , MainQty ,AltQty,SubQty ,MainUnit,AltUnit,SubUnit , MainPrice ,AltPrice ,SubPrice ,ConFAU,ConFSU,ConFTypeAU,ConFTypeSU ,ListPriceMU ,ListPriceAU , ListPriceSU , Discount , Markup ,LotUID, NotionalPer,NotionalAmt,GrdTag_GrdPrice,GrdTag_GrdAmount , V1  ,V2  , V3, GrdTag_Narration   ) VALUES  ("
                    query = query & "'" & FormID & "' ," & ModifiersRs.Fields.Item("VchCode").Value & "," & ModifiersRs.Fields.Item("VchType").Value & " ,?," & ModifiersRs.Fields.Item("VchItemSrno").Value & "," & ModifiersRs.Fields.Item("GridSN").Value & "," & "" & KP_DateQry(ModifiersRs.Fields.Item("Dated").Value, 1) & "" & " , " & ModifiersRs.Fields.Item("ItemCode").Value & ",  " & ModifiersRs.Fields.Item("MCCode").Value & " ,  " & ModifiersRs.Fields.Item("BinCode").Value & ", " & ModifiersRs.Fields.Item("SrNo").Value & ", " & ModifiersRs.Fields.Item("GridItemCode").Value & " , " & ModifiersRs.Fields.Item("GrdTag_MRP").Value & ", " & ModifiersRs.Fields.Item("MainQty").Value & " , " & ModifiersRs.Fields.Item("AltQty").Value & " , " & ModifiersRs.Fields.Item("SubQty").Value & " , " & ModifiersRs.Fields.Item("MainUnit").Value & ", " & ModifiersRs.Fields.Item("AltUnit").Value & ", " & ModifiersRs.Fields.Item("SubUnit").Value & ", " & ModifiersRs.Fields.Item("MainPrice").Value & ", " & ModifiersRs.Fields.Item("AltPrice").Value & ", " & ModifiersRs.Fields.Item("SubPrice").Value & " , " & ModifiersRs.Fields.Item("ConFAU").Value & ", " & ModifiersRs.Fields.Item("ConFSU").Value & " , " & ModifiersRs.Fields.Item("ConFTypeAU").Value & ", " & ModifiersRs.Fields.Item("ConFTypeSU").Value & ", " & ModifiersRs.Fields.Item("ListPriceMU").Value & ", " & ModifiersRs.Fields.Item("ListPriceAU").Value & ", " & ModifiersRs.Fields.Item("ListPriceSU").Value & ", " & ModifiersRs.Fields.Item("Discount").Value & ", " & ModifiersRs.Fields.Item("Markup").Value & ", ?, " & ModifiersRs.Fields.Item("NotionalPer").Value & ", " & ModifiersRs.Fields.Item("NotionalAmt").Value & " , " & ModifiersRs.Fields.Item("GrdTag_GrdPrice").Value & " , " & ModifiersRs.Fields.Item("GrdTag_GrdAmount").Value & " , " & ModifiersRs.Fields.Item("v1").Value & " , " & ModifiersRs.Fields.Item("v2").Value & " , " & ModifiersRs.Fields.Item("v3").Value & " , ? "
                    query = query & " )"
                    ' Arguments follow the placeholder order VchNo, LotUID, GrdTag_Narration. A
                    ' NULL becomes an empty string and a failed insert is skipped.
                    Try : GlobalConstant.KP_Query(query, 2, ModifiersRs.Fields.Item("VchNo").Value & "", ModifiersRs.Fields.Item("LotUID").Value & "", ModifiersRs.Fields.Item("GrdTag_Narration").Value & "") : Catch : End Try
                    ModifiersRs.MoveNext()
                End While



                SerRs = New ADODB.Recordset
                ' This delete also filters on vchcode, unlike the other per-line clears, so staged
                ' job rows of a different voucher under the same FormID stay.
                SerRs = C_EQ.RunTmpSqlQueryExecute("Delete from  VchJobDetails where  FormID = '" & FormID & "' and  vchcode = " & Master_code & " and ItemSrno  =   " & SrMBRs.Fields.Item("SrNo").Value, 1)

                ' Reads the saved job details of this voucher and line from VchJobDetails, ordered
                ' by SrNo.
                SerRs = C_EQ.RunSqlQueryReturn("SELECT *  FROM VchJobDetails where ItemSrno = " & SrMBRs.Fields.Item("SrNo").Value & " and  vchcode = " & Master_code & "  order by Srno", 1)
                While Not SerRs.EOF
                    ' The job-detail insert carries refcode, due date, process ID, twenty numeric
                    ' values, remarks, RecType, TrackingID and OpnJobID.
                    Dim query As String = " INSERT INTO VchJobDetails (FormID ,[refcode],[VchCode] ,VchType , VchNo ,Dated,DueDated,ProcessID,[MasterCode] ,[ItemSrNo],[Method] , [JobID] ,[SrNo] ,[MasterCode1] ,[MasterCode2] ,[MasterCode3] ,[V1] ,[V2] ,[V3] ,[V4],[V5]  ,[V6],[V7]  ,[V8] ,[V9],[V10]  ,[V11]  ,[V12]  ,[V13] ,[V14],[V15],[V16],[V17],[V18],[V19],[V20],[Remarks],[RecType],TrackingID,OpnJobID) VALUES  ("
                    ' The five ? marks stand for VchNo, JobID, Remarks, TrackingID and OpnJobID.
                    ' Everything else, including both dates through KP_DateQry, is spliced into
                    ' the statement text.
                    query = query & "'" & FormID & "' ," & SerRs.Fields.Item("refcode").Value & " ," & SerRs.Fields.Item("VchCode").Value & " ," & SerRs.Fields.Item("VchType").Value & ",?," & "" & KP_DateQry(SerRs.Fields.Item("Dated").Value, 1) & "" & "," & "" & KP_DateQry(SerRs.Fields.Item("DueDated").Value, 1) & "" & "," & SerRs.Fields.Item("ProcessID").Value & "," & SerRs.Fields.Item("MasterCode").Value & " , " & SerRs.Fields.Item("ItemSrNo").Value & "," & SerRs.Fields.Item("Method").Value & ", ?, " & SerRs.Fields.Item("SrNo").Value & " ," & SerRs.Fields.Item("MasterCode1").Value & " ," & SerRs.Fields.Item("MasterCode2").Value & " ," & SerRs.Fields.Item("MasterCode3").Value & "," & SerRs.Fields.Item("v1").Value & " ," & SerRs.Fields.Item("v2").Value & "," & SerRs.Fields.Item("v3").Value & "," & SerRs.Fields.Item("v4").Value & "," & SerRs.Fields.Item("v5").Value & ", " & SerRs.Fields.Item("v6").Value & ", " & SerRs.Fields.Item("v7").Value & " , " & SerRs.Fields.Item("v8").Value & ", " & SerRs.Fields.Item("v9").Value & ", " & SerRs.Fields.Item("v10").Value & ", " & SerRs.Fields.Item("v11").Value & ", " & SerRs.Fields.Item("v12").Value & " ," & SerRs.Fields.Item("v13").Value & " , " & SerRs.Fields.Item("v14").Value & ", " & SerRs.Fields.Item("v15").Value & ", " & SerRs.Fields.Item("v16").Value & ", " & SerRs.Fields.Item("v17").Value & ", " & SerRs.Fields.Item("v18").Value & " , " & SerRs.Fields.Item("v19").Value & " , " & SerRs.Fields.Item("v20").Value & "  , ?, " & SerRs.Fields.Item("RecType").Value & "  , ?, ?  "
                    query = query & "  )"
                    ' Arguments are passed in placeholder order, starting with the Vchno column. A
                    ' failed insert is swallowed and the loop moves to the next job row.
                    Try : GlobalConstant.KP_Query(query, 2, SerRs.Fields.Item("Vchno").Value & "", SerRs.Fields.Item("JobID").Value & "", SerRs.Fields.Item("Remarks").Value & "", SerRs.Fields.Item("TrackingID").Value & "", SerRs.Fields.Item("OpnJobID").Value & "") : Catch : End Try
                    SerRs.MoveNext()
                End While
                ' Advances the grid index only after the line's tran2Pack row and all its child
                ' staging rows are written, so the next tran2 line fills the next slot.
                i += 1
                '++++++++++++++++++++++++++++++++++=============================

                SrMBRs.MoveNext()

            End While
        End If


    End Sub
End Module
