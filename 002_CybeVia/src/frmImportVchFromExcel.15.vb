' Builds a per-row GST summary for an imported voucher in temporary tables, then copies that
' summary back into the voucher's GST summary array. UpdateGSTSetting walks vchData.GridInfo and
' keeps a running net total in a single BSunInfo row. It makes sure each grid row has a GSTSummary
' row keyed by the row's index, then fills that row with one UPDATE built from column/value pairs.
' Rates and amounts are chosen from STypes (region, tax type, inclusive flag, transaction type),
' and some rates are also written back into the grid row. Once the loop ends, every GSTSummary row
' is read into vchData.GridInvGSTSummary, so the temporary tables carry the data from the write
' phase to the read phase.
Imports GALRAZO.NewMasterService

Partial Public Class frmImportVchFromExcel
   Inherits Form

   Private Sub UpdateGSTSetting()
       Dim TotalBsunAmount As Double
       ' The party account is loaded once, before the loop, and every row reuses it for its
       ' PartyState and PartyStateCode columns.
       Acc = C_NMS.LoadAccMaster(vchData.Party, 0)
       Dim Rs, rs1, rs2, rs4 As New ADODB.Recordset
       Dim Sql As String = ""
       Dim srCount As Integer
       ' srCount is both the grid index and the GSTSummary SrNo. The loop stops at UBound - 1, so
       ' the last array element is never visited, and the first row whose ItemCode is 0 ends the
       ' loop. If the first row is empty, neither table is written.
       For srCount = 0 To UBound(vchData.GridInfo) - 1
           If vchData.GridInfo(srCount).ItemCode = 0 Then Exit For

           ' The total is cumulative: with NetAmt 100 on row 0 and 250 on row 1, it reads 100 on
           ' the first pass and 350 on the second.
           TotalBsunAmount = TotalBsunAmount + vchData.GridInfo(srCount).NetAmt

           ' The SrNo -1 row is deleted and re-inserted on every pass. At the end it holds the
           ' running total of all processed rows in all four amount columns (350 in the example
           ' above).
           Rs = C_EQ.RunTmpSqlQueryReturn("Delete  from BSunInfo where srno = -1", 1)
           Sql = "Insert into  BSunInfo (FormID,Dated,SrNo,SeriesCode,VchType,Amount,BSNetAmount,TaxAmount,ZeroTax) VALUES "
           ' FormID has its single quotes doubled, and the date is written as a #dd-MMM-yyyy#
           ' literal.
           Sql = Sql & " ('" & Replace(FormID, "'", "''") & "',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , -1, " & vchData.SeriesCode & ", " & InventryVchtype & ", " & TotalBsunAmount & ", " & TotalBsunAmount & ", " & TotalBsunAmount & ", " & TotalBsunAmount & "  )"

           Rs = C_EQ.RunTmpSqlQueryExecute(Sql, 1)
           ' A skeleton row is inserted only when none exists for this SrNo, so the UPDATE below
           ' always has a target. An existing row is kept and overwritten column by column.
           Rs = C_EQ.RunTmpSqlQueryReturn("Select * from GSTSummary where srno = " & srCount, 1)
           If Rs.RecordCount = 0 Then
               Sql = "Insert into  GSTSummary (FormID,SrNo,SeriesCode,VchType,RecType) VALUES "
               Sql = Sql & " ('" & Replace(FormID, "'", "''") & "'," & srCount & ", " & vchData.SeriesCode & ", " & InventryVchtype & ", " & InventryVchtype & "  )"
               Rs = C_EQ.RunTmpSqlQueryExecute(Sql, 1)
           End If

           ' K holds column name/value pairs, and each value is pasted into the SQL as is. Every
           ' value must therefore already be literal SQL text: strings go through KP_StringValue
           ' or manual quoting, and dates are wrapped in #.
           Dim K As New List(Of Galaxy)
           K.Add(New Galaxy("VchCode", vchData.VchCode))
           K.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
           K.Add(New Galaxy("SeriesCode", KP_LongValue(vchData.SeriesCode)))
           K.Add(New Galaxy("VchType", InventryVchtype))
           K.Add(New Galaxy("RecType", vchData.Rectype))
           K.Add(New Galaxy("SrNo", KP_LongValue(srCount)))
           K.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
           Dim IM As GALRAZO.NewMasterService.udtMasterItem
           ' The item master is used here only for its code and tax category.
           IM = LoadItemInfo_Vch(vchData.GridInfo(srCount).ItemCode, "", False, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
           K.Add(New Galaxy("ItemCode", IM.MasterCode))
           K.Add(New Galaxy("TaxCat", IM.TaxCategory))
           ' The HSN code is quoted by hand, with apostrophes doubled, because the value is
           ' inserted verbatim.
           K.Add(New Galaxy("HSNCode", "'" & Replace(vchData.GridInfo(srCount).HSNCode, "'", "''") & "'"))

           K.Add(New Galaxy("SENo", "0"))

           K.Add(New Galaxy("STPTCode", STypes.MasterCode))
           K.Add(New Galaxy("TaxOnMrp", 0))
           ' For these voucher types the three quantities are stored negated. SaleAsset,
           ' PurchaseAsset, StockJournal and ProductionEntry appear in both lists but always take
           ' this negated branch, because this test runs first. A type in neither list leaves the
           ' quantity columns unset, which is why they are read back with IsDBNull checks.
           If InventryVchtype = VchType.CreditNote Or InventryVchtype = VchType.DebitNoteInward Or InventryVchtype = VchType.ReceiptVoucher Or InventryVchtype = VchType.SaleAsset Or InventryVchtype = VchType.PurchaseAsset Or InventryVchtype = VchType.StockJournal Or InventryVchtype = VchType.ProductionEntry Or InventryVchtype = VchType.MaterialReceived Or InventryVchtype = VchType.RequestDOinward Then
               K.Add(New Galaxy("ItmMainQty", KP_DoubleValue(vchData.GridInfo(srCount).MainQty * -1, 0)))
               K.Add(New Galaxy("ItmAltQty", KP_DoubleValue(vchData.GridInfo(srCount).AltQty * -1, 0)))
               K.Add(New Galaxy("ItmSubQty", KP_DoubleValue(vchData.GridInfo(srCount).SubQty * -1, 0)))
           ElseIf InventryVchtype = VchType.DebitNote Or InventryVchtype = VchType.CreditNoteOutward Or InventryVchtype = VchType.DeliveryInchallan Or InventryVchtype = VchType.SaleAsset Or InventryVchtype = VchType.PurchaseAsset Or InventryVchtype = VchType.StockJournal Or InventryVchtype = VchType.ProductionEntry Or InventryVchtype = VchType.MaterialIssued Or InventryVchtype = VchType.SaleOrder Or InventryVchtype = VchType.SaleReturn Or InventryVchtype = VchType.StockTransferInchlalan Or InventryVchtype = VchType.Purchase Then
               K.Add(New Galaxy("ItmMainQty", KP_DoubleValue(vchData.GridInfo(srCount).MainQty, 0)))
               K.Add(New Galaxy("ItmAltQty", KP_DoubleValue(vchData.GridInfo(srCount).AltQty, 0)))
               K.Add(New Galaxy("ItmSubQty", KP_DoubleValue(vchData.GridInfo(srCount).SubQty, 0)))
           End If

           K.Add(New Galaxy("PartyCode", vchData.Party))
           K.Add(New Galaxy("PartyState", KP_StringValue(Acc.StateName)))
           K.Add(New Galaxy("PartyStateCode", C_MS.MasterName2Code(Acc.StateName, 56, 0)))

           K.Add(New Galaxy("LocalInterstate", STypes.Region))
           ' Tax type 0 marks ZeroTaxType 4 both in the table and on the grid row. For any other
           ' tax type, ZeroTaxType is not written.
           If STypes.TaxType = 0 Then
               K.Add(New Galaxy("ZeroTaxType", 4))
               vchData.GridInfo(srCount).TaxType = 4
           End If

           K.Add(New Galaxy("CompState", 0))
           K.Add(New Galaxy("CompStateCode", C_MS.MasterName2Code(CompanyInfoIxdatix.State.ToString, 56, 0)))

           K.Add(New Galaxy("GSTRepBasis", 0))
           K.Add(New Galaxy("TypeOfDealear", 0))
           K.Add(New Galaxy("RefNo", 0))

           ' Region 1 puts the rate in the IGST columns only, and region 0 splits it into CGST and
           ' SGST. Any other region value sets no TaxRate or rate columns.
           If STypes.Region = 1 Then
               ' On a sale with tax type 0 or 3, the STypes rates override the row's own rates and
               ' are copied into the grid row. The Item*Per columns are not written on this path.
               If (STypes.TaxType = 0 Or STypes.TaxType = 3) And STypes.TypeTrans = StockTrans.Sale Then
                   vchData.GridInfo(srCount).IGSTPer = STypes.IGST
                   vchData.GridInfo(srCount).CGSTPer = STypes.CGST
                   vchData.GridInfo(srCount).SGSTPer = STypes.SGST
                   K.Add(New Galaxy("TaxRate", KP_DoubleValue(STypes.IGST, 0)))
                   K.Add(New Galaxy("IGSTPer", KP_DoubleValue(STypes.IGST, 0)))
                   K.Add(New Galaxy("CGSTPer", 0))
                   K.Add(New Galaxy("SGSTPer", 0))
               Else
                   ' TaxRate comes from the item's original IGST category rate. Region is already
                   ' 1 here, so the first arm runs: IGST columns get the row's IGSTPer and the
                   ' CGST/SGST columns are zeroed.
                   K.Add(New Galaxy("TaxRate", KP_DoubleValue(vchData.GridInfo(srCount).ItemOrginalTaxCategory_IGST, 0)))

                   If STypes.Region = 1 Then
                       K.Add(New Galaxy("CGSTPer", 0))
                       K.Add(New Galaxy("IGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).IGSTPer, 0)))
                       K.Add(New Galaxy("SGSTPer", 0))

                       K.Add(New Galaxy("ItemCGSTPer", 0))
                       K.Add(New Galaxy("ItemIGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).IGSTPer, 0)))
                       K.Add(New Galaxy("ItemSGSTPer", 0))

                   Else
                       K.Add(New Galaxy("IGSTPer", 0))
                       K.Add(New Galaxy("CGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).CGSTPer, 0)))
                       K.Add(New Galaxy("SGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).SGSTPer, 0)))

                       K.Add(New Galaxy("ItemIGSTPer", 0))
                       K.Add(New Galaxy("ItemCGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).CGSTPer, 0)))
                       K.Add(New Galaxy("ItemSGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).SGSTPer, 0)))
                   End If
               End If
           ElseIf STypes.Region = 0 Then
               ' TaxRate still comes from STypes.IGST, while the split goes to CGST and SGST. For
               ' example, IGST 18, CGST 9 and SGST 9 store TaxRate 18, IGSTPer 0, CGSTPer 9 and
               ' SGSTPer 9.
               If (STypes.TaxType = 0 Or STypes.TaxType = 3) And STypes.TypeTrans = StockTrans.Sale Then
                   vchData.GridInfo(srCount).IGSTPer = STypes.IGST
                   vchData.GridInfo(srCount).CGSTPer = STypes.CGST
                   vchData.GridInfo(srCount).SGSTPer = STypes.SGST
                   K.Add(New Galaxy("TaxRate", KP_DoubleValue(STypes.IGST, 0)))
                   K.Add(New Galaxy("IGSTPer", KP_DoubleValue(0, 0)))
                   K.Add(New Galaxy("CGSTPer", KP_DoubleValue(STypes.CGST, 0)))
                   K.Add(New Galaxy("SGSTPer", KP_DoubleValue(STypes.SGST, 0)))
               Else
                   ' Region is 0 here, so the Else arm runs, writing the row's CGST and SGST rates
                   ' to both the plain and the Item* columns.
                   K.Add(New Galaxy("TaxRate", KP_DoubleValue(vchData.GridInfo(srCount).ItemOrginalTaxCategory_IGST, 0)))
                   If STypes.Region = 1 Then
                       K.Add(New Galaxy("CGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).CGSTPer, 0)))
                       K.Add(New Galaxy("IGSTPer", 0))
                       K.Add(New Galaxy("SGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).SGSTPer, 0)))

                       K.Add(New Galaxy("ItemCGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).CGSTPer, 0)))
                       K.Add(New Galaxy("ItemIGSTPer", 0))
                       K.Add(New Galaxy("ItemSGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).SGSTPer, 0)))
                   Else
                       K.Add(New Galaxy("IGSTPer", 0))
                       K.Add(New Galaxy("CGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).CGSTPer, 0)))
                       K.Add(New Galaxy("SGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).SGSTPer, 0)))

                       K.Add(New Galaxy("ItemIGSTPer", 0))
                       K.Add(New Galaxy("ItemCGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).CGSTPer, 0)))
                       K.Add(New Galaxy("ItemSGSTPer", KP_DoubleValue(vchData.GridInfo(srCount).SGSTPer, 0)))
                   End If
               End If
           End If

           ' For tax type 2 with tax-exclusive amounts, the taxable amount is the row's pre-tax
           ' amount and the tax amounts are copied as is. Surcharge and cess are zero.
           If STypes.TaxType = 2 And STypes.TaxInclu = False Then
               K.Add(New Galaxy("TaxAmt", KP_DoubleValue(vchData.GridInfo(srCount).AmtBeforeTax, 0)))
               K.Add(New Galaxy("IGSTAmt", KP_DoubleValue(vchData.GridInfo(srCount).IGSTAmt, 0)))
               K.Add(New Galaxy("CGSTAmt", KP_DoubleValue(vchData.GridInfo(srCount).CGSTAmt, 0)))
               K.Add(New Galaxy("SGSTAmt", KP_DoubleValue(vchData.GridInfo(srCount).SGSTAmt, 0)))
               K.Add(New Galaxy("Surcharge", 0))
               K.Add(New Galaxy("SurchargeAmt", 0))
               K.Add(New Galaxy("ACessRate", 0))
               K.Add(New Galaxy("ACessAmt", 0))
           ElseIf STypes.TaxType = 2 And STypes.TaxInclu = True Then
               If STypes.Region = 1 Then
                   ' With tax-inclusive amounts, the taxable value is backed out of NetAmt. NetAmt
                   ' 1180 with IGSTAmt 180 gives 1000, and in region 0, CGST 90 plus SGST 90 also
                   ' gives 1000. Any other region leaves TaxAmt unset.
                   K.Add(New Galaxy("TaxAmt", KP_DoubleValue(vchData.GridInfo(srCount).NetAmt - (vchData.GridInfo(srCount).IGSTAmt), 0)))
               ElseIf STypes.Region = 0 Then
                   K.Add(New Galaxy("TaxAmt", KP_DoubleValue(vchData.GridInfo(srCount).NetAmt - (vchData.GridInfo(srCount).SGSTAmt + vchData.GridInfo(srCount).CGSTAmt), 0)))
               End If
               K.Add(New Galaxy("IGSTAmt", KP_DoubleValue(vchData.GridInfo(srCount).IGSTAmt, 0)))
               K.Add(New Galaxy("CGSTAmt", KP_DoubleValue(vchData.GridInfo(srCount).CGSTAmt, 0)))
               K.Add(New Galaxy("SGSTAmt", KP_DoubleValue(vchData.GridInfo(srCount).SGSTAmt, 0)))
               K.Add(New Galaxy("Surcharge", 0))
               K.Add(New Galaxy("SurchargeAmt", 0))
               K.Add(New Galaxy("ACessRate", 0))
               K.Add(New Galaxy("ACessAmt", 0))
           Else
               ' For the remaining tax types, the whole NetAmt is both the actual and the taxable
               ' amount, and the GST amounts are zero. ActualAmt is written only on this path.
               K.Add(New Galaxy("ActualAmt", KP_DoubleValue(vchData.GridInfo(srCount).NetAmt, 0)))
               K.Add(New Galaxy("TaxAmt", KP_DoubleValue(vchData.GridInfo(srCount).NetAmt, 0)))
               K.Add(New Galaxy("IGSTAmt", 0))
               K.Add(New Galaxy("CGSTAmt", 0))
               K.Add(New Galaxy("SGSTAmt", 0))
               ' Only tax type 1 with exclusive amounts carries the cess rates into Surcharge and
               ' ACessRate. Their amounts stay 0.
               If STypes.TaxType = 1 And STypes.TaxInclu = False Then
                   K.Add(New Galaxy("Surcharge", KP_DoubleValue(vchData.GridInfo(srCount).CessIGSTPer, 0)))
                   K.Add(New Galaxy("SurchargeAmt", 0))
                   K.Add(New Galaxy("ACessRate", KP_DoubleValue(vchData.GridInfo(srCount).ACessIGSTPer, 0)))
                   K.Add(New Galaxy("ACessAmt", 0))
               Else
                   K.Add(New Galaxy("Surcharge", 0))
                   K.Add(New Galaxy("SurchargeAmt", 0))
                   K.Add(New Galaxy("ACessRate", 0))
                   K.Add(New Galaxy("ACessAmt", 0))
               End If
           End If

           Sql = ""
           ' A comma is placed before every pair except the first, giving text like "UPDATE
           ' GSTSummary set VchCode = 5,SrNo = 2,... where SrNo = 2".
           Sql = Sql & "UPDATE GSTSummary set "
           For cnt = 0 To K.Count - 1
               If cnt > 0 Then Sql = Sql & ","
               Sql = Sql & K(cnt).ColumnName & " = " & K(cnt).ColumnValue
           Next
           ' The WHERE clause matches on SrNo alone, so this updates whichever row carries the
           ' current grid index.
           Sql = Sql & " where SrNo = " & srCount & " "
           C_EQ.RunTmpSqlQueryExecute(Sql, 1)
       Next

       'saving info
       Dim rs3 As New ADODB.Recordset
       ' Every row in GSTSummary is read, including any whose SrNo this call did not touch. With
       ' no ORDER BY, the array follows the recordset's order.
       rs3 = C_EQ.RunTmpSqlQueryExecute("select * from GSTSummary", 1)
       Dim indx As Integer = 0
       ' Clearing the array first means it holds only the rows read now. If the table is empty, it
       ' stays Nothing.
       vchData.GridInvGSTSummary = Nothing
       While rs3.EOF = False
           ' The array grows by one element per record, so indx ends equal to the number of
           ' records read.
           ReDim Preserve vchData.GridInvGSTSummary(indx)
           vchData.GridInvGSTSummary(indx).VchCode = vchData.VchCode
           vchData.GridInvGSTSummary(indx).VchDate = vchData.VchDate
           ' Fields read without an IsDBNull check must have been filled by the UPDATE above. The
           ' quantity, ZeroTaxType and ActualAmt columns can be left unset by the write phase, so
           ' they are guarded.
           vchData.GridInvGSTSummary(indx).SeriesCode = rs3.Fields("SeriesCode").Value
           vchData.GridInvGSTSummary(indx).VchType = rs3.Fields("VchType").Value
           vchData.GridInvGSTSummary(indx).Rectype = rs3.Fields("RecType").Value
           vchData.GridInvGSTSummary(indx).SrNo = rs3.Fields("SrNo").Value
           If IsDBNull(rs3.Fields("ItmMainQty").Value) = False Then vchData.GridInvGSTSummary(indx).MainQty = rs3.Fields("ItmMainQty").Value
           If IsDBNull(rs3.Fields("ItmMainQty").Value) = False Then vchData.GridInvGSTSummary(indx).ItemMainQty = rs3.Fields("ItmMainQty").Value
           If IsDBNull(rs3.Fields("ItmAltQty").Value) = False Then vchData.GridInvGSTSummary(indx).ItemAltQty = rs3.Fields("ItmAltQty").Value
           If IsDBNull(rs3.Fields("ItmSubQty").Value) = False Then vchData.GridInvGSTSummary(indx).ItemSubQty = rs3.Fields("ItmSubQty").Value
           vchData.GridInvGSTSummary(indx).Vchno = rs3.Fields("VchNo").Value
           vchData.GridInvGSTSummary(indx).ItemCode = rs3.Fields("ItemCode").Value
           vchData.GridInvGSTSummary(indx).HSNCode = rs3.Fields("HSNCode").Value
           vchData.GridInvGSTSummary(indx).SENo = rs3.Fields("SENo").Value
           vchData.GridInvGSTSummary(indx).TaxCatCode = rs3.Fields("TaxCat").Value
           vchData.GridInvGSTSummary(indx).STPTCode = rs3.Fields("STPTCode").Value
           vchData.GridInvGSTSummary(indx).TaxOnMrp = rs3.Fields("TaxOnMrp").Value

           ' The quantities are copied again under the same null checks, which leaves the values
           ' set above unchanged.
           If IsDBNull(rs3.Fields("ItmMainQty").Value) = False Then vchData.GridInvGSTSummary(indx).MainQty = rs3.Fields("ItmMainQty").Value
           If IsDBNull(rs3.Fields("ItmAltQty").Value) = False Then vchData.GridInvGSTSummary(indx).ItemAltQty = rs3.Fields("ItmAltQty").Value
           If IsDBNull(rs3.Fields("ItmSubQty").Value) = False Then vchData.GridInvGSTSummary(indx).ItemSubQty = rs3.Fields("ItmSubQty").Value

           vchData.GridInvGSTSummary(indx).PartyCode = rs3.Fields("PartyCode").Value
           vchData.GridInvGSTSummary(indx).PartyState = rs3.Fields("PartyState").Value
           vchData.GridInvGSTSummary(indx).PartyStateCode = rs3.Fields("PartyStateCode").Value
           vchData.GridInvGSTSummary(indx).LocalInterstate = rs3.Fields("LocalInterstate").Value
           If IsDBNull(rs3.Fields("ZeroTaxType").Value) = False Then vchData.GridInvGSTSummary(indx).ZeroTaxType = rs3.Fields("ZeroTaxType").Value
           vchData.GridInvGSTSummary(indx).CompState = rs3.Fields("CompState").Value
           vchData.GridInvGSTSummary(indx).CompStateCode = rs3.Fields("CompStateCode").Value
           vchData.GridInvGSTSummary(indx).GSTRepBasis = rs3.Fields("GSTRepBasis").Value
           vchData.GridInvGSTSummary(indx).TypeofDealer = rs3.Fields("TypeOfDealear").Value
           If IsDBNull(rs3.Fields("ActualAmt").Value) = False Then vchData.GridInvGSTSummary(indx).ActualSaleAmt = rs3.Fields("ActualAmt").Value
           vchData.GridInvGSTSummary(indx).TaxableAmt = rs3.Fields("TaxAmt").Value
           vchData.GridInvGSTSummary(indx).TaxRate = rs3.Fields("TaxRate").Value
           vchData.GridInvGSTSummary(indx).RefNo = rs3.Fields("RefNo").Value



           ' Rates are picked by the current STypes.Region, not by the stored LocalInterstate. Any
           ' other region leaves the three rate fields at their defaults.
           If STypes.Region = 1 Then
               vchData.GridInvGSTSummary(indx).IGSTPer = rs3.Fields("IGSTPer").Value
               vchData.GridInvGSTSummary(indx).CGSTPer = 0
               vchData.GridInvGSTSummary(indx).SGSTPer = 0
           ElseIf STypes.Region = 0 Then
               vchData.GridInvGSTSummary(indx).IGSTPer = 0
               vchData.GridInvGSTSummary(indx).CGSTPer = rs3.Fields("CGSTPer").Value
               vchData.GridInvGSTSummary(indx).SGSTPer = rs3.Fields("SGSTPer").Value
           End If

           vchData.GridInvGSTSummary(indx).IGSTAmt = rs3.Fields("IGSTAmt").Value
           vchData.GridInvGSTSummary(indx).CGSTAmt = rs3.Fields("CGSTAmt").Value
           vchData.GridInvGSTSummary(indx).SGSTAmt = rs3.Fields("SGSTAmt").Value
           vchData.GridInvGSTSummary(indx).SurchargeRate = rs3.Fields("Surcharge").Value
           vchData.GridInvGSTSummary(indx).SurchargeAmt = rs3.Fields("SurchargeAmt").Value
           vchData.GridInvGSTSummary(indx).ACessRate = rs3.Fields("ACessRate").Value
           vchData.GridInvGSTSummary(indx).ACessAmt = rs3.Fields("ACessAmt").Value
           ' TaxationType and TransactionType come from the current STypes, so every element of
           ' the array gets the same values.
           vchData.GridInvGSTSummary(indx).TaxationType = STypes.TaxType
           vchData.GridInvGSTSummary(indx).TransactionType = STypes.TypeTrans
           indx = indx + 1
           rs3.MoveNext()
       End While

   End Sub

End Class
