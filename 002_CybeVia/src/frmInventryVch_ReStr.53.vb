' Recomputes the per-line tax figures in the GSTSummary table for the voucher identified by
' FormID, using the Bsuninfo rows and the item quantities in tran2. The work branches on
' STypes.TaxType and then on STypes.Region. Each branch reads a header row (Srno = -1) with summed
' TaxAmount and ZeroTax totals. It rescales each line's TaxAmt from ActualAmt by a ratio of those
' totals and tmpCurrencyConRate, then spreads each tax, cess and additional-cess amount across the
' lines in proportion to TaxAmt or quantity. The share updates read TaxAmt written by earlier
' statements, so the statement order in each branch shapes the result, and the method ends by
' calling LoadListGstDetails.
Imports System.Math
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes nothing from its caller that the body reads. Everything comes from form state (FormID,
    ''' STypes, tmpCurrencyConRate, InventryVchtype, CompanyInfoIxdatix) and from the tran2,
    ''' Bsuninfo and GSTSummary tables, and results go back into the GSTSummary rows of FormID.
    ''' Those rows must already hold ActualAmt, ItmMainQty and the ItemIGSTPer, ItemCGSTPer and
    ''' ItemSGSTPer rates, because each update derives its values from those columns.
    ''' </summary>
    Private Sub UpdateGSTTax(Optional ByRef DeleteRowCalculate As Boolean = True)

        ' Returns before any query when tmpUpdateGSTTax_skip is set or oneTimeActivate is still
        ' False. In those states neither GSTSummary nor the LoadListGstDetails call at the end is
        ' reached.
        If tmpUpdateGSTTax_skip = True Or oneTimeActivate = False Then Exit Sub

        ' update GST details information
        Dim tmprs As ADODB.Recordset
        ' tmprsBS walks the Bsuninfo rows of one nature at a time. tmprsCGSTSum holds the TaxAmt
        ' or quantity total of the GSTSummary lines matched to the current row, and it is used
        ' this way for IGST, SGST, cess and additional-cess totals as well as CGST.
        Dim tmprsBS As ADODB.Recordset
        Dim tmprsCGSTSum As ADODB.Recordset
        Dim IGSTItmQty As Double = 0.0
        ' Absolute total of tran2.MainQty for this voucher. It is the divisor of the per-unit
        ' additional-cess rate in the IGST branch, and it stays 0 when tran2 has no rows for
        ' FormID.
        Dim TotItmQty As Double
        tmprs = New ADODB.Recordset
        tmprsBS = New ADODB.Recordset
        tmprsCGSTSum = New ADODB.Recordset
        TotItmQty = 0

        ' sum() over no matching rows returns NULL; the IsDBNull test then leaves TotItmQty at 0.
        tmprs = C_EQ.RunTmpSqlQueryReturn("Select sum(MainQty) as tMqty from tran2 where  FormID = '" & FormID & "' ", 1)
        If IsDBNull(tmprs.Fields("tMqty").Value) = False Then
            TotItmQty = tmprs.Fields("tMqty").Value
            ' The sign is dropped so the per-unit rate keeps the sign of the cess amount. For
            ' example, a total of -12 becomes 12, and a cess of 30 then gives 2.5 per unit.
            If TotItmQty < 0 Then
                TotItmQty = TotItmQty * -1
            End If
        End If

        ' IGST tax type. Each tax nature has an intra-state block and an inter-state block, and
        ' each block tests STypes.Region itself, so only the blocks for the current region write
        ' anything. TaxRate, IGSTPer, CGSTPer and SGSTPer are copied from STypes on each TaxAmt
        ' update here, so the lines get the voucher-level rates rather than their item rates.
        If STypes.TaxType = GSTTaxType.IGST Then
            ' Returns one row: the Srno = -1 row's Amount plus correlated totals. XAmt sums
            ' TaxAmount over the rows whose Srno is below the lowest Srno with an IGST, CGST, SGST
            ' or VAT nature; with no such row the comparison is against NULL and XAmt is NULL.
            ' ZAmt sums ZeroTax over all rows. The tmp*_BS, tmpBSCess and tmpBSACess columns take
            ' the Amount of one row of each nature, picked by top 1 with no ordering. They are
            ' NULL when that nature is absent, and the IsDBNull tests below branch on this.
            tmprs = C_EQ.RunTmpSqlQueryReturn("Select Amount, " & _
                            "(Select sum(TaxAmount) from Bsuninfo as b where  FormID = '" & FormID & "' and   Srno < (SELECT top 1 Srno from bsuninfo where  FormID = '" & FormID & "' and   (Nature   = " & BSNature_IGST & " or Nature   = " & BSNature_CGST & " or Nature   = " & BSNature_SGST & " or Nature   = " & BSNature_VAT & " ) order by Srno )) as XAmt," & _
                            "(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "'  ) as ZAmt , " & _
                            "(SELECT top 1 Amount from bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_IGST & ") as tmpIGST_BS , " & _
                            "(SELECT top 1 Amount from bsuninfo where  FormID = '" & FormID & "' and   (Nature = " & BSNature_CGST & " or Nature = " & BSNature_VAT & ")) as tmpCGST_BS , " & _
                            "(SELECT top 1 Amount from bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_SGST & ") as tmpSGST_BS, " & _
                            " (SELECT top 1 Amount from bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_CessonGST & ") as tmpBSCess , " & _
                            " (SELECT top 1 Amount from bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_AddCessonGST & ") as tmpBSACess " & _
                            "from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1", 1)
            ' Only a voucher with exactly one Srno = -1 row is processed. With none, nothing in
            ' this branch is written and control passes to LoadListGstDetails.
            If tmprs.RecordCount = 1 Then

                ' Intra-state with no CGST or VAT row: CGSTAmt is zeroed and TaxAmt is rebuilt
                ' from ZAmt. Example with ActualAmt 1000, ZAmt 525, Amount 500, tmpCurrencyConRate
                ' 1 and 2 decimal places: the ratio 1.05 is computed in VB, concatenated into the
                ' SQL text, and TaxAmt becomes round(1000 * 1.05, 2) = 1050.
                If IsDBNull(tmprs.Fields("tmpCGST_BS").Value) = True And STypes.Region = GRegion.Intra_State Then
                    If STypes.TaxType = GSTTaxType.IGST Then

                        ' The Amount test keeps a zero Amount out of the division. In that case
                        ' the next statement uses a ratio of 1, so TaxAmt is just ActualAmt
                        ' converted by tmpCurrencyConRate and rounded.
                        If tmprs.Fields("Amount").Value <> 0 Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = 0 , " & _
                            "TaxAmt = round(ActualAmt * " & tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value * tmpCurrencyConRate & "," & _
                            GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where  FormID = '" & FormID & "'", 1)

                        Else
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = 0 , " & _
                            "TaxAmt = round(ActualAmt * " & 1 & " * " & tmpCurrencyConRate & "," & _
                            GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where  FormID = '" & FormID & "'", 1)
                        End If


                    End If
                Else
                    ' Reached when a CGST or VAT row exists, or when the region is not
                    ' intra-state; the inner test limits the work to intra-state. The two updates
                    ' must run in this order, because the second reads the TaxAmt the first has
                    ' just written.
                    If STypes.TaxType = GSTTaxType.IGST And STypes.Region = GRegion.Intra_State Then
                        If tmprs.Fields("Amount").Value <> 0 Then
                            ' With a tax row present, TaxAmt is scaled by XAmt/Amount instead of
                            ' ZAmt/Amount. Example: ActualAmt 1000, XAmt 1050, Amount 1000 and
                            ' rate 1 give TaxAmt 1050.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  " & _
                                            "TaxAmt = round(ActualAmt * " & tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value * tmpCurrencyConRate & "," & _
                                            GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")  " & _
                                            ",TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where  FormID = '" & FormID & "'", 1)
                            ' Spreads the CGST/VAT row's Amount over the lines in proportion to
                            ' TaxAmt: CGSTAmt = TaxAmt * tmpCGST_BS / XAmt, with the factor
                            ' computed in VB. Example: tmpCGST_BS 94.5 and XAmt 1050 give a factor
                            ' of 0.09, so a line with TaxAmt 1050 gets CGSTAmt 94.5.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  " & _
                                            "CGSTAmt = TaxAmt * " & tmprs.Fields("tmpCGST_BS").Value / tmprs.Fields("XAmt").Value & "  " & _
                                            ",TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where  FormID = '" & FormID & "'", 1)
                        End If
                    End If
                End If

                ' Same pattern for SGST, except that a company with
                ' CompanyInfoIxdatix.NepaliCompany set skips this step in both arms. This step
                ' runs after the CGST step and rewrites TaxAmt, so the TaxAmt left on the lines
                ' comes from here, while CGSTAmt keeps the value derived from the earlier TaxAmt.
                If IsDBNull(tmprs.Fields("tmpSGST_BS").Value) = True And STypes.Region = GRegion.Intra_State And CompanyInfoIxdatix.NepaliCompany = False Then

                    If STypes.TaxType = GSTTaxType.IGST Then
                        If tmprs.Fields("Amount").Value <> 0 Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = 0 , " & _
                            "TaxAmt = round(ActualAmt * " & tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value * tmpCurrencyConRate & "," & _
                            GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'", 1)
                        Else
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = 0 , " & _
                            "TaxAmt = round(ActualAmt * " & 1 & " * " & tmpCurrencyConRate & "," & _
                            GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'", 1)
                        End If
                    End If
                Else
                    ' When both CGST and SGST rows exist, this rewrites TaxAmt with the same XAmt
                    ' ratio as the CGST step. The value is therefore unchanged, and the CGSTAmt
                    ' already derived from it still matches.
                    If CompanyInfoIxdatix.NepaliCompany = False Then
                        If STypes.TaxType = GSTTaxType.IGST And STypes.Region = GRegion.Intra_State Then
                            If tmprs.Fields("Amount").Value <> 0 Then
                                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  " & _
                                         "TaxAmt = round(ActualAmt * " & tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value * tmpCurrencyConRate & "," & _
                                            GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'", 1)
                                ' SGSTAmt = TaxAmt * tmpSGST_BS / XAmt, the same proportional
                                ' split as CGST. For example, tmpSGST_BS 94.5 over XAmt 1050 gives
                                ' 0.09 of each line's TaxAmt.
                                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  " & _
                                         "SGSTAmt = TaxAmt * " & tmprs.Fields("tmpSGST_BS").Value / tmprs.Fields("XAmt").Value & "  " & _
                                         ",TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'", 1)

                            End If
                        End If
                    End If
                End If

                ' Inter-state counterpart for IGST. In the no-IGST-row case the update needs
                ' Amount > 0 rather than non-zero, so a negative Amount leaves TaxAmt and IGSTAmt
                ' as they were.
                If IsDBNull(tmprs.Fields("tmpIGST_BS").Value) = True And STypes.Region = GRegion.Inter_State Then
                    If STypes.TaxType = GSTTaxType.IGST And tmprs.Fields("Amount").Value > 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = 0 , " & _
                        "TaxAmt = round(ActualAmt * " & tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value * tmpCurrencyConRate & "," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")  ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'", 1)
                    End If
                Else
                    ' With an IGST row present, TaxAmt is rescaled by XAmt/Amount, and the next
                    ' statement derives IGSTAmt from it. The two statements must stay in this
                    ' order.
                    If STypes.TaxType = GSTTaxType.IGST And STypes.Region = GRegion.Inter_State Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  " & _
                                            "TaxAmt = round(ActualAmt * " & tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value * tmpCurrencyConRate & ", " & _
                                            GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'", 1)
                        ' Example: XAmt 1000 and tmpIGST_BS 180 give a factor of 0.18, so a line
                        ' with TaxAmt 600 gets IGSTAmt 108 and one with 400 gets 72, adding back
                        ' to 180.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  " & _
                                        "IGSTAmt = TaxAmt * " & tmprs.Fields("tmpIGST_BS").Value / tmprs.Fields("XAmt").Value & "  " & _
                                        ",TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'", 1)
                    End If
                    If STypes.TaxType = GSTTaxType.SGST Then
                    End If
                End If

                ' Cess, intra-state. With no cess row, SurchargeAmt is cleared. In either arm,
                ' when it applies, Surcharge is set to STypes.Cess, so each line carries the
                ' voucher-level cess rate.
                If IsDBNull(tmprs.Fields("tmpBSCess").Value) = True And STypes.Region = GRegion.Intra_State Then
                    If STypes.TaxType = GSTTaxType.IGST Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SurchargeAmt = 0 ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'", 1)
                    End If
                Else
                    If STypes.TaxType = GSTTaxType.IGST And STypes.Region = GRegion.Intra_State Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'", 1)
                        ' The cess share uses the same divisor that scaled TaxAmt last, in the SGST
                        ' step (the CGST/VAT step for a Nepali company): with no such line, ZAmt;
                        ' otherwise XAmt. Example: TaxAmt 210, cess 21 and XAmt 1050 give
                        ' SurchargeAmt 4.2.
                        If IsDBNull(tmprs.Fields(If(CompanyInfoIxdatix.NepaliCompany, "tmpCGST_BS", "tmpSGST_BS")).Value) = True Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & tmprs.Fields("tmpBSCess").Value / tmprs.Fields("ZAmt").Value & "  ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'", 1)

                        Else
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & tmprs.Fields("tmpBSCess").Value / tmprs.Fields("XAmt").Value & "  ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'", 1)

                        End If

                    End If


                End If

                ' Inter-state cess follows the same rules, with the divisor chosen by the IGST
                ' row. ZAmt is used when there is no IGST row and XAmt otherwise, matching the
                ' ratio the IGST step used for TaxAmt.
                If IsDBNull(tmprs.Fields("tmpBSCess").Value) = True And STypes.Region = GRegion.Inter_State Then
                    If STypes.TaxType = GSTTaxType.IGST Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SurchargeAmt = 0 ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'", 1)
                    End If
                Else
                    If STypes.TaxType = GSTTaxType.IGST And STypes.Region = GRegion.Inter_State Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'", 1)
                        ' SurchargeAmt = TaxAmt * tmpBSCess / ZAmt (or / XAmt) spreads the cess
                        ' row's Amount in proportion to TaxAmt. Example: TaxAmt 1050, tmpBSCess 21
                        ' and ZAmt 1050 give SurchargeAmt 21.
                        If IsDBNull(tmprs.Fields("tmpIGST_BS").Value) = True Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & tmprs.Fields("tmpBSCess").Value / tmprs.Fields("ZAmt").Value & "  ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'", 1)
                        Else
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & tmprs.Fields("tmpBSCess").Value / tmprs.Fields("XAmt").Value & "  ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'", 1)
                        End If

                    End If

                End If

                ' Additional cess, intra-state. Unlike the other shares it is split by quantity:
                ' ACessAmt = tmpBSACess / TotItmQty * ItmMainQty, with ACessRate taken from
                ' STypes.AdCess. With no additional-cess row the amount is cleared instead.
                If IsDBNull(tmprs.Fields("tmpBSACess").Value) = True And STypes.Region = GRegion.Intra_State Then
                    If STypes.TaxType = GSTTaxType.IGST Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ACessAmt = 0 ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                    End If
                Else
                    If STypes.TaxType = GSTTaxType.IGST And STypes.Region = GRegion.Intra_State Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                        ' For InventryVchtype 9, 11, 12, 40, 41, 5, 31, 26 and 10 the share is
                        ' negated. Example: tmpBSACess 30 and TotItmQty 12 give 2.5 per unit, so a
                        ' line with ItmMainQty 4 gets 10, or -10 for those voucher types. The
                        ' per-unit rate is computed in VB and concatenated into the SQL.
                        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                            If IsDBNull(tmprs.Fields("tmpCGST_BS").Value) = True And IsDBNull(tmprs.Fields("tmpCGST_BS").Value) = True Then
                                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & tmprs.Fields("tmpBSACess").Value / TotItmQty & " * ItmMainQty * -1 ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                            Else
                                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & tmprs.Fields("tmpBSACess").Value / TotItmQty & " * ItmMainQty * -1 ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                            End If
                        Else
                            If IsDBNull(tmprs.Fields("tmpCGST_BS").Value) = True And IsDBNull(tmprs.Fields("tmpCGST_BS").Value) = True Then
                                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & tmprs.Fields("tmpBSACess").Value / TotItmQty & " * ItmMainQty  ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                            Else
                                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & tmprs.Fields("tmpBSACess").Value / TotItmQty & " * ItmMainQty  ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                            End If
                        End If

                    End If
                End If

                ' Inter-state additional cess uses the same per-quantity split and the same
                ' voucher-type sign rule as the intra-state block above.
                If IsDBNull(tmprs.Fields("tmpBSACess").Value) = True And STypes.Region = GRegion.Inter_State Then
                    If STypes.TaxType = GSTTaxType.IGST Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ACessAmt = 0 ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                    End If
                Else
                    If STypes.TaxType = GSTTaxType.IGST And STypes.Region = GRegion.Inter_State Then
                        ' ACessRate is written in its own statement first, so it is set for each
                        ' line whichever of the share statements below runs.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                            If IsDBNull(tmprs.Fields("tmpIGST_BS").Value) = True Then
                                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & tmprs.Fields("tmpBSACess").Value / TotItmQty & " * ItmMainQty * -1 ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                            Else
                                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & tmprs.Fields("tmpBSACess").Value / TotItmQty & " * ItmMainQty * -1 ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                            End If
                        Else
                            If IsDBNull(tmprs.Fields("tmpIGST_BS").Value) = True Then
                                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & tmprs.Fields("tmpBSACess").Value / TotItmQty & " * ItmMainQty  ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                            Else
                                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & tmprs.Fields("tmpBSACess").Value / TotItmQty & " * ItmMainQty  ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'", 1)
                            End If
                        End If

                    End If
                End If

            End If
        ElseIf STypes.TaxType = GSTTaxType.SGST Then
            ' SGST tax type. Here XAmt sums TaxAmount over all Bsuninfo rows of the voucher, not
            ' only those before the first tax row, and no per-nature amounts are read. Rates come
            ' from each line's own Item*Per columns instead of STypes.
            tmprs = C_EQ.RunTmpSqlQueryReturn("Select Amount,(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "'  ) as XAmt," & _
                  "(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "' ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1", 1)
            ' Continues only when the Srno = -1 row exists; otherwise GSTSummary is left untouched
            ' by this branch.
            If tmprs.RecordCount > 0 Then

                If STypes.TaxType = GSTTaxType.SGST Then
                    ' Baseline for every line: rates are cleared to 0 and TaxAmt is scaled by
                    ' ZAmt/Amount. The rate loops below overwrite the lines whose item rate
                    ' matches a tax row, so lines with no matching row keep this zero-rate figure.
                    ' When Amount is 0 the baseline is skipped.
                    If tmprs.Fields("Amount").Value <> 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , " & _
                        "TaxAmt = round(ActualAmt * " & tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value * tmpCurrencyConRate & "," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0 where  FormID = '" & FormID & "'", 1)
                    End If
                End If

                ' Inter-state: one pass for each IGST-nature row with a positive BSNetAmount.
                ' Lines are matched where ItemIGSTPer equals the row's Percentage passed through
                ' KPCurrencyFormat with 2. They get their own item rates and an XAmt-scaled
                ' TaxAmt, and then share the row's BSNetAmount.
                If STypes.Region = GRegion.Inter_State Then
                    tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_IGST & " and BSNetAmount > 0 ", 1)
                    Do While tmprsBS.EOF = False
                        ' Example: ActualAmt 400, XAmt 1100, Amount 1000 and rate 1 give TaxAmt
                        ' round(400 * 1.1) = 440 for each matched line.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                        "TaxAmt = round(ActualAmt * " & tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value * tmpCurrencyConRate & "," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                        ' The group total is read after the TaxAmt update, so the shares are based
                        ' on the new values. A NULL total means no line carries this rate, and the
                        ' share update is then skipped.
                        tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                        If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                            ' IGSTAmt = BSNetAmount / group total * TaxAmt, with the division
                            ' written into the SQL and done by the database. Example: BSNetAmount
                            ' 180 and two lines with TaxAmt 600 and 400 (total 1000) give 108 and
                            ' 72, which add back to 180.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & tmprsBS.Fields("BSNetAmount").Value & "/" & tmprsCGSTSum.Fields("tmpSum").Value & "  * TaxAmt   where ItemIGSTPer = " & tmprsBS.Fields("Percentage").Value & " and  FormID = '" & FormID & "'", 1)
                        End If
                        tmprsBS.MoveNext()
                    Loop

                End If
                ' Intra-state VAT rows are matched on ItemIGSTPer, and in this branch their share
                ' is written to IGSTAmt.
                If STypes.Region = GRegion.Intra_State Then
                    tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_VAT & " and BSNetAmount > 0 ", 1)
                    Do While tmprsBS.EOF = False
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                        "TaxAmt = round(ActualAmt * " & tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value * tmpCurrencyConRate & "," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                        tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                        If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & tmprsBS.Fields("BSNetAmount").Value & "/" & tmprsCGSTSum.Fields("tmpSum").Value & "  * TaxAmt   where ItemIGSTPer = " & tmprsBS.Fields("Percentage").Value & " and  FormID = '" & FormID & "'", 1)
                        End If
                        tmprsBS.MoveNext()
                    Loop
                End If
                ' Intra-state CGST rows are matched on ItemCGSTPer. The XAmt/Amount ratio passes
                ' through KPCurrencyFormat with 2 and CDbl before tmpCurrencyConRate is applied.
                ' The share factor is also passed through KPCurrencyFormat with 2 in VB, rather
                ' than being divided in the SQL as in the two passes above.
                If STypes.Region = GRegion.Intra_State Then
                    tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_CGST & " and BSNetAmount > 0 ", 1)
                    Do While tmprsBS.EOF = False
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                        "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                        tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                        If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt =  " & KPCurrencyFormat((tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value), 2) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                        End If
                        tmprsBS.MoveNext()
                    Loop
                    ' SGST rows are matched on ItemSGSTPer. This TaxAmt update does not touch
                    ' CGSTPer, so the value from the CGST pass stays. Because TaxAmt is rebuilt
                    ' with the same ratio, the CGSTAmt already written still corresponds to it.
                    tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_SGST & " and BSNetAmount > 0 ", 1)
                    Do While tmprsBS.EOF = False
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                        "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                        tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                        If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                            ' Example: BSNetAmount 45 over a group total of 900 gives a factor of
                            ' 0.05, so a line with TaxAmt 300 gets SGSTAmt 15.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt =  " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                        End If
                        tmprsBS.MoveNext()
                    Loop
                End If
            End If
        ElseIf STypes.TaxType = GSTTaxType.VATTax Then
            tmprs = C_EQ.RunTmpSqlQueryReturn("Select Amount," & _
                     "(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "' ) as XAmt," & _
                     "(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "'  ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1", 1)
            If STypes.TaxType = GSTTaxType.VATTax Then
                ' Baseline: rates are set to 0 and TaxAmt comes from ZAmt/Amount, with the ratio
                ' passed through KPCurrencyFormat with 2 and CDbl before tmpCurrencyConRate. Lines
                ' matched by a rate row below are then overwritten.
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , " & _
                "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where  FormID = '" & FormID & "'", 1)
            End If
            ' Inter-state IGST rows follow the same per-rate pattern as in the SGST branch. The
            ' share factor is computed in VB through KPCurrencyFormat with 2 and then concatenated
            ' into the SQL.
            If STypes.Region = GRegion.Inter_State Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_IGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    ' The per-ItemIGSTPer total is taken after the TaxAmt update, so each group's
                    ' IGSTAmt shares are based on the new TaxAmt values.
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)

                    tmprsBS.MoveNext()
                Loop
            End If
            ' Intra-state VAT rows match lines on ItemIGSTPer and here write CGSTAmt. The CGST
            ' pass that follows writes CGSTAmt again for lines whose ItemCGSTPer matches a CGST
            ' row, so for a line matched by both, the later value stays.
            If STypes.Region = GRegion.Intra_State Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_VAT & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    ' Example: BSNetAmount 60 over a group total of 1200 gives a factor of 0.05,
                    ' so a line with TaxAmt 800 gets CGSTAmt 40.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsBS.MoveNext()
                Loop
            End If
            ' CGST rows, then SGST rows, are matched on ItemCGSTPer and ItemSGSTPer. The SGST
            ' update keeps CGSTPer from the CGST pass and recomputes TaxAmt with the same ratio,
            ' so CGSTAmt stays consistent with it.
            If STypes.Region = GRegion.Intra_State Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsBS.MoveNext()
                Loop
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    ' SGSTAmt uses the same factor form as the CGST pass; for example, 90 over a
                    ' total of 1500 gives 0.06 of each line's TaxAmt.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsBS.MoveNext()
                Loop
            End If
        ElseIf STypes.TaxType = GSTTaxType.CSTTax Then

            tmprs = C_EQ.RunTmpSqlQueryReturn("Select Amount," & _
                        "(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "'  ) as XAmt," & _
                        "(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "' ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1", 1)

            If STypes.TaxType = GSTTaxType.CSTTax Then
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , " & _
                "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where  FormID = '" & FormID & "'", 1)


            End If

            ' Inter-state: each positive IGST row sets TaxAmt and rates on the lines with the
            ' matching ItemIGSTPer, then spreads its BSNetAmount over them in proportion to
            ' TaxAmt.
            If STypes.Region = GRegion.Inter_State Then

                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_IGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)

                    tmprsBS.MoveNext()
                Loop

            End If

            ' Intra-state CGST pass: writes TaxAmt, the item rates and CGSTAmt for the lines
            ' matched on ItemCGSTPer.
            If STypes.Region = GRegion.Intra_State Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsBS.MoveNext()
                Loop
            End If

            ' Runs over the CGST rows again, this time testing the group total for NULL before the
            ' share update, and then handles the SGST rows. TaxAmt is recomputed with the same
            ' ratio, so repeating the CGST pass yields the same CGSTAmt.
            If STypes.Region = GRegion.Intra_State Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)

                    ' SGST group total is taken after the TaxAmt rewrite; a NULL total, meaning no
                    ' line with this ItemSGSTPer, skips the share update.
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop
            End If
        ElseIf STypes.TaxType = GSTTaxType.ExemptTax Then

            tmprs = C_EQ.RunTmpSqlQueryReturn("Select Amount," & _
                        "(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "' ) as XAmt," & _
                        "(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "' ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1", 1)

            If STypes.TaxType = GSTTaxType.ExemptTax Then
                ' Baseline: all lines get rate 0 and a ZAmt-scaled TaxAmt. Only lines matched by a
                ' positive rate row below leave this state.
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , " & _
                "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where  FormID = '" & FormID & "'", 1)


            End If

            If STypes.Region = GRegion.Inter_State Then

                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_IGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & tmprsBS.Fields("Percentage").Value & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop

            End If


            ' Intra-state VAT rows: TaxRate comes from ItemCGSTPer. The lines and the group total
            ' are selected on ItemIGSTPer, while the CGSTAmt share is written to lines selected on
            ' ItemCGSTPer.
            If STypes.Region = GRegion.Intra_State Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_VAT & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemCGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & tmprsBS.Fields("Percentage").Value & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()

                Loop
            End If
            ' CGST rows and then SGST rows. The SGST TaxAmt update keeps the CGSTPer written by
            ' the CGST pass, and it uses the same ratio, so the CGSTAmt already written still fits
            ' the final TaxAmt.
            If STypes.Region = GRegion.Intra_State Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemCGSTPer = " & tmprsBS.Fields("Percentage").Value & " and  FormID = '" & FormID & "'", 1)
                    tmprsBS.MoveNext()
                Loop
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsBS.MoveNext()
                Loop
            End If
        ElseIf STypes.TaxType = GSTTaxType.ExternalTax Then
            tmprs = C_EQ.RunTmpSqlQueryReturn("Select Amount," & _
                        "(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "' ) as XAmt," & _
                        "(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "'  ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1", 1)
            If STypes.TaxType = GSTTaxType.ExternalTax Then
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , " & _
                "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where  FormID = '" & FormID & "'", 1)
            End If

            If STypes.Region = GRegion.Inter_State Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_IGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsBS.MoveNext()
                Loop
            End If

            ' In this VAT pass, lines are updated where ItemIGSTPer matches, while the group total
            ' and the CGSTAmt share are selected where ItemCGSTPer matches.
            If STypes.Region = GRegion.Intra_State Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_VAT & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsBS.MoveNext()
                Loop
            End If
            ' CGST then SGST passes, as in the other branches. Each group total is read after its
            ' TaxAmt update, so the shares follow the new TaxAmt.
            If STypes.Region = GRegion.Intra_State Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and  FormID = '" & FormID & "'", 1)
                    tmprsBS.MoveNext()
                Loop
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & " and FormID = '" & FormID & "'", 1)
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = " & KPCurrencyFormat(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value, 2) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    tmprsBS.MoveNext()
                Loop
            End If
        ElseIf STypes.TaxType = GSTTaxType.UTGST Then

            ' Header for UTGST. XAmt here sums Amount, not TaxAmount, over the rows before the
            ' first IGST, VAT, CGST or SGST row with a non-zero Amount, and it is NULL when no
            ' such row exists. XAmt2 sums TaxAmount over all rows, and ZAmt sums ZeroTax.
            tmprs = C_EQ.RunTmpSqlQueryReturn("Select Amount," & _
                        "(Select sum(Amount) from Bsuninfo as b where  FormID = '" & FormID & "' and   Srno < (SELECT top 1 Srno from bsuninfo where  FormID = '" & FormID & "' and    Amount <> 0 and (Nature   = " & BSNature_IGST & " or Nature   = " & BSNature_VAT & " or Nature   = " & BSNature_CGST & " or Nature   = " & BSNature_SGST & " ) order by Srno )) as XAmt," & _
                        "(Select sum(TaxAmount) from Bsuninfo as c where  FormID = '" & FormID & "' ) as XAmt2," & _
                        "(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "' ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1", 1)

            ' With a header row, each line is first reset: tax amounts and rates go to 0 and
            ' TaxAmt comes from ZAmt/Amount. CM2 is scaled by the first available total: XAmt,
            ' else XAmt2 (only when Amount is non-zero), else ZAmt.
            If tmprs.RecordCount <> 0 Then
                If IsDBNull(tmprs.Fields("XAmt").Value) = False Then
                    ' Example: ActualAmt 200, ZAmt 1000, XAmt 1100, Amount 1000 and rate 1 give
                    ' TaxAmt 200 and CM2 220.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = 0 , CGSTAmt = 0 , SGSTAmt = 0 , TaxRate = 0 , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,CM2 = round(ActualAmt * " & CDbl(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0   where FormID = '" & FormID & "'", 1)
                ElseIf IsDBNull(tmprs.Fields("XAmt2").Value) = False Then
                    If tmprs.Fields("Amount").Value <> 0 Then
                        ' Reached only when XAmt is NULL, that is, when there is no non-zero tax
                        ' row. CM2 then uses XAmt2, the TaxAmount total over all rows.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = 0 , CGSTAmt = 0 , SGSTAmt = 0 ,TaxRate = 0 , " & _
                        "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,CM2 = round(ActualAmt * " & CDbl(tmprs.Fields("XAmt2").Value / tmprs.Fields("Amount").Value) * tmpCurrencyConRate & " ," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")  ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & FormID & "'", 1)
                    End If
                Else
                    ' With neither total available, CM2 is scaled by the ZAmt ratio passed through
                    ' KPCurrencyFormat with 2, the same ratio TaxAmt uses, so both columns hold
                    ' the same value.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = 0 , CGSTAmt = 0 , SGSTAmt = 0 ,TaxRate = 0 , " & _
                    "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,CM2 = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("ZAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                    GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & FormID & "'", 1)
                End If
            End If

            ' Inter-state: IGST rows are picked by Amount > 0 rather than BSNetAmount, and each
            ' row's Amount is shared over the lines with the matching ItemIGSTPer in proportion to
            ' TaxAmt.
            If STypes.Region = GRegion.Inter_State Then

                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_IGST & " and Amount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    If tmprs.Fields("Amount").Value > 0 Then
                        ' TaxAmt is rescaled from the XAmt ratio only when the header Amount is
                        ' positive; otherwise the group keeps the baseline TaxAmt from above.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                        "TaxAmt = round(ActualAmt * " & CDbl(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value) * tmpCurrencyConRate & "," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    ' The group total is read even when the rescale was skipped, so the split then
                    ' uses the baseline TaxAmt.
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & tmprsBS.Fields("Percentage").Value & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        ' Both operands are converted with CDbl in VB and the division is left to
                        ' the database: IGSTAmt = row Amount / group total * TaxAmt. Example:
                        ' Amount 90 and a total of 500 give 0.18 of each line's TaxAmt.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & CDbl(tmprsBS.Fields("Amount").Value) & "/" & CDbl(tmprsCGSTSum.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop

                ' Cess rows: lines are grouped where Surcharge equals the row's Percentage, and
                ' the group total is taken over TaxAmt. Each line gets SurchargeAmt = ActualAmt /
                ' total * row Amount. Example: ActualAmt 500, a TaxAmt total of 1000 and cess
                ' Amount 50 give 25.
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CessonGST & " and Amount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  Surcharge = " & tmprsBS.Fields("Percentage").Value & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SurchargeAmt =  (ActualAmt  /" & CDbl(tmprsCGSTSum.Fields("tmpSum").Value) & " ) *  " & CDbl(tmprsBS.Fields("Amount").Value) & " where Surcharge = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop

                ' Additional-cess rows with AppliedOn = 0 are split by quantity among the lines
                ' with the matching ACessRate: ACessAmt = ItmMainQty / total quantity * row
                ' Amount. Example: 4 of 10 units and Amount 30 give 12. Rows with any other
                ' AppliedOn value are not distributed here.
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and  AppliedOn = 0 and Nature = " & BSNature_AddCessonGST & " and Amount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    ' The total is of ItmMainQty, not TaxAmt. It is NULL when no line has this
                    ' ACessRate, and the split is then skipped.
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(ItmMainQty) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ACessRate = " & tmprsBS.Fields("Percentage").Value & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ACessAmt =  (ItmMainQty  /" & CDbl(tmprsCGSTSum.Fields("tmpSum").Value) & " ) *  " & CDbl(tmprsBS.Fields("Amount").Value) & " where ACessRate = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop

            End If


            ' Intra-state VAT rows: lines are matched on ItemCGSTPer, and each row's Amount is
            ' shared into CGSTAmt in proportion to TaxAmt. The TaxAmt rescale again needs a
            ' positive header Amount.
            If STypes.Region = GRegion.Intra_State Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_VAT & " and Amount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    If tmprs.Fields("Amount").Value > 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , " & _
                        "TaxAmt = round(ActualAmt * " & CDbl(KPCurrencyFormat(tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value, 2)) * tmpCurrencyConRate & "," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & tmprsBS.Fields("Percentage").Value & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        ' Example: VAT Amount 72 and a group TaxAmt total of 1200 give a factor of
                        ' 0.06, so a line with TaxAmt 500 gets CGSTAmt 30.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & CDbl(tmprsBS.Fields("Amount").Value) & "/" & CDbl(tmprsCGSTSum.Fields("tmpSum").Value) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop

                ' These cess totals are read from TaxAmt as it stands after the VAT pass. The same
                ' two passes run again at the end of the intra-state CGST and SGST block, over the
                ' TaxAmt values that block leaves.
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CessonGST & " and Amount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  Surcharge = " & tmprsBS.Fields("Percentage").Value & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SurchargeAmt =  (ActualAmt  /" & CDbl(tmprsCGSTSum.Fields("tmpSum").Value) & " ) *  " & CDbl(tmprsBS.Fields("Amount").Value) & " where Surcharge = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop

                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and  AppliedOn = 0 and Nature = " & BSNature_AddCessonGST & " and Amount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(ItmMainQty) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ACessRate = " & tmprsBS.Fields("Percentage").Value & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ACessAmt =  (ItmMainQty  /" & CDbl(tmprsCGSTSum.Fields("tmpSum").Value) & " ) *  " & CDbl(tmprsBS.Fields("Amount").Value) & " where ACessRate = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop
            End If

            ' Intra-state CGST and SGST rows, selected where BSNetAmount > 0, and only when a
            ' header row exists. The TaxAmt rescale needs a positive header Amount and a non-NULL
            ' XAmt; otherwise the shares are spread over the TaxAmt left by the earlier steps.
            If STypes.Region = GRegion.Intra_State And tmprs.RecordCount > 0 Then
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    If tmprs.Fields("Amount").Value > 0 And Not IsDBNull(tmprs.Fields("XAmt").Value) Then
                        ' TaxRate takes ItemCGSTPer here (ItemSGSTPer in the SGST pass), and the
                        ' XAmt/Amount ratio goes into the SQL text without passing through
                        ' KPCurrencyFormat.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemCGSTPer , " & _
                        "TaxAmt = round(ActualAmt * " & tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value * tmpCurrencyConRate & "," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        ' A zero group total takes 1 as divisor, so the statement has no division
                        ' by zero; CGSTAmt then becomes BSNetAmount * TaxAmt, which is 0 for lines
                        ' with TaxAmt 0. Otherwise the usual proportional split applies: for
                        ' example, BSNetAmount 90 over a total of 1000 gives 0.09 of each TaxAmt.
                        If tmprsCGSTSum.Fields("tmpSum").Value = 0 Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & CDbl(tmprsBS.Fields("BSNetAmount").Value / 1) & "  * TaxAmt where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "   and FormID = '" & FormID & "'", 1)
                        Else
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & CDbl(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value) & "  * TaxAmt where ItemCGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "   and FormID = '" & FormID & "'", 1)
                        End If

                    End If
                    tmprsBS.MoveNext()
                Loop
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    If tmprs.Fields("Amount").Value > 0 And Not IsDBNull(tmprs.Fields("XAmt").Value) Then
                        ' The SGST update leaves CGSTPer as the CGST pass set it, and it rewrites
                        ' TaxAmt only for lines matched on ItemSGSTPer.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemSGSTPer , " & _
                        "TaxAmt = round(ActualAmt * " & tmprs.Fields("XAmt").Value / tmprs.Fields("Amount").Value * tmpCurrencyConRate & "," & _
                        GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        ' Example: BSNetAmount 54 over a group total of 600 gives 0.09, so a line
                        ' with TaxAmt 200 gets SGSTAmt 18.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = " & CDbl(tmprsBS.Fields("BSNetAmount").Value / tmprsCGSTSum.Fields("tmpSum").Value) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop

                ' The cess split runs again here over the TaxAmt totals left by the CGST and SGST
                ' passes, replacing the SurchargeAmt from the earlier pass for matching lines. The
                ' additional-cess split that follows depends only on quantities, so repeating it
                ' gives the same figures.
                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CessonGST & " and Amount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  Surcharge = " & tmprsBS.Fields("Percentage").Value & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SurchargeAmt =  (ActualAmt  /" & CDbl(tmprsCGSTSum.Fields("tmpSum").Value) & " ) *  " & CDbl(tmprsBS.Fields("Amount").Value) & " where Surcharge = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop

                tmprsBS = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and  AppliedOn = 0 and Nature = " & BSNature_AddCessonGST & " and Amount > 0 ", 1)
                Do While tmprsBS.EOF = False
                    tmprsCGSTSum = C_EQ.RunTmpSqlQueryReturn("Select sum(ItmMainQty) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and   FormID = '" & FormID & "' and  ACessRate = " & tmprsBS.Fields("Percentage").Value & "", 1)
                    If IsDBNull(tmprsCGSTSum.Fields("tmpSum").Value) = False Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ACessAmt =  (ItmMainQty  /" & CDbl(tmprsCGSTSum.Fields("tmpSum").Value) & " ) *  " & CDbl(tmprsBS.Fields("Amount").Value) & " where ACessRate = " & KPCurrencyFormat(tmprsBS.Fields("Percentage").Value, 2) & "  and FormID = '" & FormID & "'", 1)
                    End If
                    tmprsBS.MoveNext()
                Loop
            End If

        End If

        ' Reached on every path past the early exit, including when TaxType matches none of the
        ' branches, so it runs after GSTSummary holds this method's final values.
        LoadListGstDetails()

    End Sub

End Class
