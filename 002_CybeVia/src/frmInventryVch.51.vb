' Recomputes the per-item tax figures in GSTSummary for the voucher identified by FormID, using
' the voucher-level sundry lines stored in Bsuninfo. UpdateGSTTax reads the base Amount from the
' Bsuninfo row with Srno = -1, along with aggregate totals such as XAmt and ZAmt. It writes each
' row's TaxAmt as a rounded, currency-converted fraction of its ActualAmt, then spreads each IGST,
' CGST, SGST, VAT or cess sundry over the rows in proportion to TaxAmt, ActualAmt or item
' quantity. The arm taken depends on STypes.TaxType and STypes.Region, and the method shares form
' state such as FormID, tmpCurrencyConRate and the flags tmpUpdateGSTTax_skip and oneTimeActivate.
' Within every arm TaxAmt is written before any total or share that reads it, and
' LoadListGstDetails runs last, after the GSTSummary writes.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The arm is chosen by an ElseIf chain on STypes.TaxType, and the first match wins, so the
    ''' Tax_GST and Tax_IGST arms are reached only when those constants differ from 0, 3, 5, 6, 7
    ''' and 4. A TaxType that matches no arm writes nothing and goes straight to LoadListGstDetails.
    ''' Region 1 drives the IGST handling and Region 0 drives the CGST, SGST and VAT handling; any
    ''' other Region value skips those blocks.
    ''' </summary>
    Private Sub UpdateGSTTax(Optional ByRef DeleteRowCalculate As Boolean = True)
        ' When either flag blocks the run, the method returns before any query, so GSTSummary
        ' keeps its old values and LoadListGstDetails is not called either.
        If tmpUpdateGSTTax_skip = True Or oneTimeActivate = False Then Exit Sub
        ' RsWork holds the single voucher-level row that an arm reads its ratios from. RsWork2
        ' walks the sundry rows of one nature. RsWork3 holds the TaxAmt total, or in the
        ' additional-cess case the quantity total, of the GSTSummary rows sharing one rate.
        Dim RsWork As New ADODB.Recordset
        Dim RsWork2 As New ADODB.Recordset
        Dim RsWork3 As New ADODB.Recordset
        Dim insType As String
        Dim tmpTaxamt As Double = 0
        Dim RsWork5 As New ADODB.Recordset
        Dim tmpProductMainQty As Double = 0
        ' The total main quantity of the voucher's lines in tran2 is later the divisor for the
        ' quantity-based additional cess split in the TaxType 0 arm. SUM over no rows gives NULL,
        ' so with no lines for this FormID tmpProductMainQty stays 0.
        RsWork5 = C_EQ.RunTmpSqlQueryReturn("Select sum(MainQty) as tMqty from tran2 where  FormID = '" & FormID & "' ")
        If Not IsDBNull(RsWork5.Fields("tMqty").Value) Then
            tmpProductMainQty = RsWork5.Fields("tMqty").Value
            ' Only the magnitude is kept: a total of -10 becomes 10. Any sign on the additional
            ' cess then comes from each row's ItmMainQty and from the voucher-type negation
            ' applied later.
            If tmpProductMainQty < 0 Then
                tmpProductMainQty = tmpProductMainQty * (-1)
            End If
        End If
        ' In the TaxType 0 arm each tax component is read as one Amount per nature and spread over
        ' all rows by a single ratio, rather than matched rate by rate as in the other arms.
        If STypes.TaxType = 0 Then

            ' XAmt sums TaxAmount over the sundry rows whose Srno is below the first IGST, CGST,
            ' SGST or VAT sundry, that is, the taxable part built up before tax is added. When no
            ' such sundry exists, the inner SELECT yields NULL, the Srno comparison is unknown,
            ' and XAmt is NULL. ZAmt sums ZeroTax over all rows. Each tmp column reads the Amount
            ' of one sundry of that nature; tmpCGST_BS also accepts a VAT sundry. The outer row is
            ' the Srno = -1 row, which supplies the base Amount.
            RsWork = C_EQ.RunTmpSqlQueryReturn("Select Amount, (Select sum(TaxAmount) from Bsuninfo as b where  FormID = '" & FormID & "' and   Srno < (SELECT top 1 Srno from bsuninfo where  FormID = '" & FormID & "' and   (Nature   = " & BSNature_IGST & " or Nature   = " & BSNature_CGST & " or Nature   = " & BSNature_SGST & " or Nature   = " & BSNature_VAT & " ) order by Srno )) as XAmt,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "'  ) as ZAmt " & _
            ", (SELECT top 1 Amount from bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_IGST & ") as tmpIGST_BS " & _
            ", (SELECT top 1 Amount from bsuninfo where  FormID = '" & FormID & "' and   (Nature = " & BSNature_CGST & " or Nature = " & BSNature_VAT & ")) as tmpCGST_BS " & _
            ", (SELECT top 1 Amount from bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_SGST & ") as tmpSGST_BS " & _
            ",  (SELECT top 1 Amount from bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_CessonGST & ") as tmpBSCess " & _
            ",  (SELECT top 1 Amount from bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_AddCessonGST & ") as tmpBSACess " & _
            " from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1")
            ' Exactly one Srno = -1 row must exist; with none, the TaxType 0 arm writes nothing to
            ' GSTSummary.
            If RsWork.RecordCount = 1 Then
                ' With no CGST or VAT sundry and Region 0, CGSTAmt is cleared and TaxAmt comes
                ' from the ZAmt ratio. For example, Amount 1000, ZAmt 1000, conversion rate 1 and
                ' ActualAmt 400 give TaxAmt 400 and CGSTAmt 0.
                If IsDBNull(RsWork.Fields("tmpCGST_BS").Value) And STypes.Region = 0 Then
                    If STypes.TaxType = 0 Then
                        ' A zero base Amount would make the ratio a division by zero, so the Else
                        ' path uses a factor of 1 instead.
                        If RsWork.Fields("Amount").Value <> 0 Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = 0 , TaxAmt = round(ActualAmt * " & (RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where  FormID = '" & FormID & "'")
                        Else
                            ' Fallback for a zero base Amount: TaxAmt is the row's ActualAmt times
                            ' the currency rate, rounded to the configured currency decimal
                            ' places. For example, ActualAmt 400 at rate 2 gives 800.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = 0 , TaxAmt = round(ActualAmt * " & 1 & " * " & tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where  FormID = '" & FormID & "'")

                        End If
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 0 Then
                    ' A CGST or VAT sundry exists here. The whole pair is skipped when the base
                    ' Amount is zero, which leaves both TaxAmt and CGSTAmt as they were.
                    If RsWork.Fields("Amount").Value <> 0 Then
                        ' TaxAmt becomes the row's share of the pre-tax total XAmt. For example,
                        ' Amount 1000, XAmt 1100, rate 1 and rows with ActualAmt 400 and 600 give
                        ' TaxAmt 440 and 660.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  TaxAmt = round(ActualAmt * " & (RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")  ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where  FormID = '" & FormID & "'")
                        ' This must follow the TaxAmt update above, because it scales the newly
                        ' written TaxAmt by the CGST sundry's fraction of XAmt. For example, with
                        ' XAmt 1100 and a CGST sundry of 99, rows with TaxAmt 440 and 660 get
                        ' CGSTAmt 39.6 and 59.4, which together make the full 99.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  CGSTAmt = TaxAmt * " & RsWork.Fields("tmpCGST_BS").Value / RsWork.Fields("XAmt").Value & "  ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where  FormID = '" & FormID & "'")
                    End If
                End If
                ' The SGST block mirrors the CGST block but is skipped for a Nepali company. Both
                ' blocks write TaxAmt with their own choice of ratio, so for a non-Nepali company
                ' the choice made here is the one left in GSTSummary.
                If IsDBNull(RsWork.Fields("tmpSGST_BS").Value) And STypes.Region = 0 And NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany = False Then
                    If STypes.TaxType = 0 Then
                        ' Same zero-Amount guard as in the CGST block: a zero base switches to the
                        ' factor-of-1 update below.
                        If RsWork.Fields("Amount").Value <> 0 Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = 0 , TaxAmt = round(ActualAmt * " & (RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'")
                        Else
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = 0 , TaxAmt = round(ActualAmt * " & 1 & " * " & tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'")
                        End If
                    End If
                ElseIf NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany = False Then
                    If STypes.TaxType = 0 And STypes.Region = 0 Then
                        If RsWork.Fields("Amount").Value <> 0 Then
                            ' The XAmt ratio is rewritten here, so SGSTAmt on the next line is
                            ' scaled from this TaxAmt.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  TaxAmt = round(ActualAmt * " & (RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'")
                            ' The SGST share is the SGST sundry Amount divided by XAmt and applied
                            ' to each row's TaxAmt, in the same way as the CGST share.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SGSTAmt = TaxAmt * " & RsWork.Fields("tmpSGST_BS").Value / RsWork.Fields("XAmt").Value & "  ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'")
                        End If
                    End If
                End If

                ' For Region 1 the IGST sundry decides the split. Unlike the CGST and SGST blocks,
                ' the no-IGST path here runs only when the base Amount is positive and has no
                ' factor-of-1 fallback.
                If IsDBNull(RsWork.Fields("tmpIGST_BS").Value) And STypes.Region = 1 Then
                    If STypes.TaxType = 0 And RsWork.Fields("Amount").Value > 0 Then
                        ' IGSTAmt is zeroed and TaxAmt is set from the ZAmt ratio, scaled by the
                        ' currency rate and rounded.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = 0 , TaxAmt = round(ActualAmt * " & (RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")  ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'")
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 1 Then
                    ' TaxAmt is written first and IGSTAmt on the next line reads it. For example,
                    ' XAmt 1100 and an IGST sundry of 198 give a factor of 0.18, so rows with
                    ' TaxAmt 440 and 660 get 79.2 and 118.8.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  TaxAmt = round(ActualAmt * " & (RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  IGSTAmt = TaxAmt * " & RsWork.Fields("tmpIGST_BS").Value / RsWork.Fields("XAmt").Value & "  ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & " where  FormID = '" & FormID & "'")
                End If

                If STypes.TaxType = 3 Then '  UndefinedAL

                End If
                ' For Region 0 with no cess sundry, SurchargeAmt is cleared while the Surcharge
                ' rate column is still refreshed from STypes.Cess.
                If IsDBNull(RsWork.Fields("tmpBSCess").Value) And STypes.Region = 0 Then
                    If STypes.TaxType = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SurchargeAmt = 0 ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'")
                    End If

                ElseIf STypes.TaxType = 0 And STypes.Region = 0 Then
                    ' The rate is written on its own first, so it is set even though the amount
                    ' update below writes it again.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'")
                    ' The cess share is divided by ZAmt when no sundry was found by the step that
                    ' built TaxAmt last (SGST, or CGST/VAT for a Nepali company, which has no SGST
                    ' step), and by XAmt otherwise.
                    If IsDBNull(RsWork.Fields(If(NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany, "tmpCGST_BS", "tmpSGST_BS")).Value) Then
                        ' For example, TaxAmt 400, a cess sundry of 20 and ZAmt 1000 give
                        ' SurchargeAmt 8.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & RsWork.Fields("tmpBSCess").Value / RsWork.Fields("ZAmt").Value & "  ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'")
                    Else
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & RsWork.Fields("tmpBSCess").Value / RsWork.Fields("XAmt").Value & "  ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'")
                    End If
                End If
                ' Region 1 cess mirrors the Region 0 block. Here the IGST sundry, whose block
                ' built TaxAmt, decides whether ZAmt or XAmt is the divisor.
                If IsDBNull(RsWork.Fields("tmpBSCess").Value) And STypes.Region = 1 Then
                    If STypes.TaxType = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SurchargeAmt = 0 ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'")
                    End If

                ElseIf STypes.TaxType = 0 And STypes.Region = 1 Then
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'")
                    ' With no IGST sundry, TaxAmt was built from the ZAmt ratio, so ZAmt is the
                    ' divisor here as well.
                    If IsDBNull(RsWork.Fields("tmpIGST_BS").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & RsWork.Fields("tmpBSCess").Value / RsWork.Fields("ZAmt").Value & "  ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'")
                    Else
                        ' For example, TaxAmt 440, a cess sundry of 11 and XAmt 1100 give
                        ' SurchargeAmt 4.4.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & RsWork.Fields("tmpBSCess").Value / RsWork.Fields("XAmt").Value & "  ,Surcharge = " & STypes.Cess & " where  FormID = '" & FormID & "'")
                    End If
                End If
                ' Additional cess is split by quantity rather than by TaxAmt. With no such sundry
                ' and Region 0, ACessAmt is cleared and ACessRate is refreshed from STypes.AdCess.
                If IsDBNull(RsWork.Fields("tmpBSACess").Value) And STypes.Region = 0 Then
                    If STypes.TaxType = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ACessAmt = 0 ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 0 Then
                    ' The rate column is set before the amount, and the amount update below writes
                    ' it again.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                    ' For the voucher types in this list the additional cess amount is negated.
                    ' All other voucher types keep it positive.
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        If IsDBNull(RsWork.Fields("tmpCGST_BS").Value) And IsDBNull(RsWork.Fields("tmpCGST_BS").Value) Then
                            ' The per-unit cess is worked out once in code as the sundry Amount
                            ' divided by the absolute total quantity, then multiplied in SQL by
                            ' each row's ItmMainQty. For example, a cess of 50 over 10 units and a
                            ' row of 4 units give 5 × 4 × -1 = -20.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & RsWork.Fields("tmpBSACess").Value / tmpProductMainQty & " * ItmMainQty * -1  ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                        Else
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & RsWork.Fields("tmpBSACess").Value / tmpProductMainQty & " * ItmMainQty * -1 ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                        End If
                    Else
                        If IsDBNull(RsWork.Fields("tmpCGST_BS").Value) And IsDBNull(RsWork.Fields("tmpCGST_BS").Value) Then
                            ' For voucher types outside the list the same per-unit split is kept
                            ' positive: 50 over 10 units and a row of 4 units give 20.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & RsWork.Fields("tmpBSACess").Value / tmpProductMainQty & " * ItmMainQty  ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                        Else
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & RsWork.Fields("tmpBSACess").Value / tmpProductMainQty & " * ItmMainQty  ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                        End If
                    End If
                End If
                ' Region 1 additional cess repeats the Region 0 logic: it clears the amount when
                ' there is no sundry and otherwise splits by quantity.
                If IsDBNull(RsWork.Fields("tmpBSACess").Value) And STypes.Region = 1 Then
                    If STypes.TaxType = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ACessAmt = 0 ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 1 Then
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                    ' The same voucher-type list as in the Region 0 block decides the negation
                    ' here.
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        If IsDBNull(RsWork.Fields("tmpIGST_BS").Value) Then
                            ' Per-unit amount times ItmMainQty, negated for the listed voucher
                            ' types, exactly as in the Region 0 block.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & RsWork.Fields("tmpBSACess").Value / tmpProductMainQty & " * ItmMainQty * -1  ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                        Else
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & RsWork.Fields("tmpBSACess").Value / tmpProductMainQty & " * ItmMainQty * -1 ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                        End If
                    Else
                        If IsDBNull(RsWork.Fields("tmpIGST_BS").Value) Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & RsWork.Fields("tmpBSACess").Value / tmpProductMainQty & " * ItmMainQty  ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                        Else
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = " & RsWork.Fields("tmpBSACess").Value / tmpProductMainQty & " * ItmMainQty ,ACessRate = " & STypes.AdCess & " where  FormID = '" & FormID & "'")
                        End If
                    End If
                End If
            End If
        ElseIf STypes.TaxType = 3 Then 'Undefined
            ' For TaxType 3, XAmt sums TaxAmount over every sundry row of the form, not only the
            ' rows before the first tax sundry, and ZAmt sums ZeroTax. Only the Srno = -1 row is
            ' selected.
            RsWork = C_EQ.RunTmpSqlQueryReturn("Select Amount,(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "'  ) as XAmt,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "' ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1")
            ' Without the Srno = -1 row the TaxType 3 arm writes nothing.
            If RsWork.RecordCount > 0 Then
                If STypes.TaxType = 3 Then
                    If RsWork.Fields("Amount").Value <> 0 Then
                        ' Reset step: every row of the form gets zero rate percentages and a
                        ' TaxAmt from the ZAmt ratio, unless the base Amount is zero. The loops
                        ' below then overwrite only rows whose item rate matches a sundry, so rows
                        ' with no matching sundry keep this zero-rate result.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , TaxAmt = round(ActualAmt * " & (RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0 where  FormID = '" & FormID & "'")
                    End If

                End If
                ' For Region 1, each IGST sundry with a positive BSNetAmount is matched to the
                ' GSTSummary rows whose ItemIGSTPer equals its Percentage. Only exactly equal
                ' rates match.
                If STypes.Region = 1 Then
                    RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_IGST & " and BSNetAmount > 0 ")
                    While Not RsWork2.EOF
                        ' The matched rows get the XAmt ratio for TaxAmt, and their item
                        ' percentages are copied into TaxRate and the IGST, CGST and SGST
                        ' percentage columns.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & (RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                        ' The rate group's TaxAmt total is read only after the update above, so
                        ' the shares below divide by the freshly written values.
                        RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                        ' The total is NULL when no row carries this rate. In that case the sundry
                        ' is not distributed and IGSTAmt stays as the reset left it.
                        If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                            ' For example, BSNetAmount 198 over a group total of 1100 gives rows
                            ' with TaxAmt 440 and 660 IGSTAmt 79.2 and 118.8, so the group adds
                            ' back to the sundry.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & RsWork2.Fields("BSNetAmount").Value & "/" & RsWork3.Fields("tmpSum").Value & "  * TaxAmt   where ItemIGSTPer = " & RsWork2.Fields("Percentage").Value & " and  FormID = '" & FormID & "'")
                        End If
                        ' Advancing must stay at the end of the loop body, after both updates for
                        ' the current sundry have used its fields.
                        RsWork2.MoveNext()
                    End While
                End If

                ' For Region 0, VAT sundries are matched on ItemIGSTPer, and in this arm their
                ' share is written to IGSTAmt.
                If STypes.Region = 0 Then
                    RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_VAT & " and BSNetAmount > 0 ")
                    While Not RsWork2.EOF
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & (RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                        RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                        If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & RsWork2.Fields("BSNetAmount").Value & "/" & RsWork3.Fields("tmpSum").Value & "  * TaxAmt   where ItemIGSTPer = " & RsWork2.Fields("Percentage").Value & " and  FormID = '" & FormID & "'")
                        End If
                        RsWork2.MoveNext()
                    End While
                End If


                If STypes.Region = 0 Then
                    ' CGST sundries are matched on ItemCGSTPer. A row hit by several loops gets
                    ' the same XAmt ratio for TaxAmt each time, so its TaxAmt does not drift
                    ' between loops.
                    RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_CGST & " and BSNetAmount > 0 ")
                    While Not RsWork2.EOF
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                        RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                        If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                            ' Here the share factor is worked out in code, passed through
                            ' KPCurrencyFormat, and then multiplied by each row's TaxAmt in SQL.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt =  " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                        End If
                        RsWork2.MoveNext()
                    End While

                    ' SGST sundries are matched on ItemSGSTPer. This update leaves the CGSTPer
                    ' column unchanged, so any value set earlier in the arm remains.
                    RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_SGST & " and BSNetAmount > 0 ")
                    While Not RsWork2.EOF
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                        RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                        If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                            ' SGSTAmt is the sundry's BSNetAmount over the group's TaxAmt total,
                            ' times each row's TaxAmt.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt =  " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                        End If
                        RsWork2.MoveNext()
                    End While
                End If

            End If
        ElseIf STypes.TaxType = 5 Then 'Reverse  Charge
            ' Reverse charge reads the same three figures as TaxType 3: the base Amount, XAmt as
            ' the TaxAmount total of every sundry, and ZAmt.
            RsWork = C_EQ.RunTmpSqlQueryReturn("Select Amount,(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "' ) as XAmt,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "'  ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1")
            If STypes.TaxType = 5 Then
                ' The enclosing condition already holds, so the zero-rate reset always runs first
                ' in this arm and sets TaxAmt for every row from the ZAmt ratio.
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where  FormID = '" & FormID & "'")
            End If
            If STypes.Region = 1 Then
                ' Region 1 distributes each positive IGST sundry over the rows with the same
                ' ItemIGSTPer: it rewrites TaxAmt, totals it, then sets IGSTAmt proportionally.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_IGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    ' The factor is BSNetAmount divided by the group's TaxAmt total. For example,
                    ' 90 over 1000 gives a factor of 0.09, so a row with TaxAmt 400 gets 36.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If
            If STypes.Region = 0 Then
                ' In this arm VAT sundries are matched on ItemIGSTPer, but their share is written
                ' to CGSTAmt.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_VAT & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If

            If STypes.Region = 0 Then
                ' CGST sundries follow the same rewrite-total-share order, matched on ItemCGSTPer.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While

                ' SGST sundries are matched on ItemSGSTPer. Their TaxAmt update does not touch
                ' CGSTPer.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt =  " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If

        ElseIf STypes.TaxType = 6 Then 'Removed Plant As ,bcz Similar As STypes.TaxType = 5 = "Reverse  Charge"
            ' TaxType 6 follows the reverse-charge pattern, but its Region 0 part runs only the
            ' CGST and SGST loops, with no VAT loop.
            RsWork = C_EQ.RunTmpSqlQueryReturn("Select Amount,(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "'  ) as XAmt,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "' ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1")
            If STypes.TaxType = 6 Then
                ' The reset sets zero percentages and a ZAmt-based TaxAmt on all rows before any
                ' rate-matched overwrite.
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where  FormID = '" & FormID & "'")
            End If
            If STypes.Region = 1 Then
                ' IGST sundries with positive BSNetAmount, each distributed over the rows whose
                ' ItemIGSTPer equals the sundry's Percentage.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_IGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If
            If STypes.Region = 0 Then
                ' CGST distribution for Region 0, matched on ItemCGSTPer.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and   Nature = " & BSNature_CGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If

            If STypes.Region = 0 Then
                ' SGST distribution for Region 0, matched on ItemSGSTPer. The update keeps CGSTPer
                ' as already set.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt =  " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While

            End If
        ElseIf STypes.TaxType = 7 Then ' Local - Outside ,After removed Local-Interstate and taking Local-Outside as Local-Interstate only call IGST
            ' TaxType 7 uses the same voucher-level figures and the same reset, then IGST for
            ' Region 1 and VAT, CGST and SGST for Region 0.
            RsWork = C_EQ.RunTmpSqlQueryReturn("Select Amount,(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "' ) as XAmt,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "' ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1")
            If STypes.TaxType = 7 Then
                ' The reset runs unconditionally within this arm, ahead of the loops.
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where  FormID = '" & FormID & "'")
            End If
            If STypes.Region = 1 Then
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_IGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If
            If STypes.Region = 0 Then
                ' VAT sundries matched on ItemIGSTPer write their share to CGSTAmt, as in the
                ' reverse-charge arm.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_VAT & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If

            If STypes.Region = 0 Then
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    ' A NULL total means no row has this CGST rate, and the share update is
                    ' skipped for that sundry.
                    If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    End If

                    RsWork2.MoveNext()
                End While

                ' SGST sundries matched on ItemSGSTPer. TaxAmt is rewritten with the same XAmt
                ' ratio before totalling.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt =  " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While

            End If

        ElseIf STypes.TaxType = 4 Then
            'Out Of State
            RsWork = C_EQ.RunTmpSqlQueryReturn("Select Amount,(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "' ) as XAmt,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "'  ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1")
            ' The out-of-state arm starts with the same zero-rate reset of every row.
            If STypes.TaxType = 4 Then
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where  FormID = '" & FormID & "'")
            End If
            If STypes.Region = 1 Then
                ' Region 1 loop: rewrite TaxAmt for the rate group, total it, then write IGSTAmt
                ' as the sundry's proportional share.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_IGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If
            If STypes.Region = 0 Then
                ' VAT sundries in Region 0 match ItemIGSTPer and fill CGSTAmt.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_VAT & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If

            If STypes.Region = 0 Then
                ' CGST sundries are matched on ItemCGSTPer and fill CGSTAmt from the group's
                ' TaxAmt total.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While

                ' SGST sundries are matched on ItemSGSTPer and fill SGSTAmt.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt =  " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If

        ElseIf STypes.TaxType = Tax_GST Then ' Local - Outside ,After removed Local-Interstate and taking Local-Outside as Local-Interstate only call IGST
            ' The Tax_GST arm repeats the reset and the IGST, VAT, CGST and SGST loops. For Region
            ' 0 it adds passes for cess and additional cess sundries.
            RsWork = C_EQ.RunTmpSqlQueryReturn("Select Amount,(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "' ) as XAmt,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "' ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1")
            If STypes.TaxType = Tax_GST Then
                ' The reset fills every row with zero percentages and a ZAmt-based TaxAmt before
                ' any rate-specific pass.
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where  FormID = '" & FormID & "'")
            End If
            If STypes.Region = 1 Then
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_IGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    ' A NULL total means no row has this IGST rate, so that sundry's IGSTAmt
                    ' update is skipped.
                    If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    End If

                    RsWork2.MoveNext()
                End While
            End If
            If STypes.Region = 0 Then
                ' VAT sundries are matched on ItemIGSTPer, and their share goes to CGSTAmt.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_VAT & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If

            If STypes.Region = 0 Then
                ' CGST sundries matched on ItemCGSTPer write CGSTAmt in proportion to each row's
                ' TaxAmt.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While

                ' SGST sundries matched on ItemSGSTPer write SGSTAmt in the same proportional way.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt =  " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While

                ' For each positive cess sundry, rows whose Surcharge rate equals its Percentage
                ' get TaxAmt and percentages recomputed. SurchargeAmt itself is not written in
                ' this arm.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CessonGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where Surcharge = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While

                ' Likewise, rows whose ACessRate equals an additional cess sundry's Percentage are
                ' recomputed. ACessAmt is not written in this arm.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_AddCessonGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ACessRate = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If

        ElseIf STypes.TaxType = Tax_IGST Then ' Local - Outside ,After removed Local-Interstate and taking Local-Outside as Local-Interstate only call IGST
            ' The Tax_IGST arm has the same shape as Tax_GST: the reset, IGST for Region 1, then
            ' VAT, CGST, SGST, cess and additional cess passes for Region 0.
            RsWork = C_EQ.RunTmpSqlQueryReturn("Select Amount,(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & FormID & "' ) as XAmt,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "' ) as ZAmt  from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1")
            If STypes.TaxType = Tax_IGST Then
                ' The reset step ahead of the loops, giving unmatched rows zero percentages and a
                ' ZAmt-based TaxAmt.
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where  FormID = '" & FormID & "'")
            End If
            If STypes.Region = 1 Then
                ' IGST distribution: TaxAmt is written first, then the rate group is totalled,
                ' then IGSTAmt is set as BSNetAmount over that total times each row's TaxAmt.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_IGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If
            If STypes.Region = 0 Then
                ' VAT sundries matched on ItemIGSTPer fill CGSTAmt.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_VAT & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If

            If STypes.Region = 0 Then
                ' CGST sundries are matched on ItemCGSTPer.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While

                ' SGST sundries are matched on ItemSGSTPer.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt =  " & KPCurrencyFormat(RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value) & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While

                ' Cess pass: it rewrites TaxAmt and percentages only for rows whose Surcharge
                ' equals the sundry rate.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CessonGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where Surcharge = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While

                ' Additional cess pass: it rewrites TaxAmt and percentages only for rows whose
                ' ACessRate equals the sundry rate.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_AddCessonGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ACessRate = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & " and  FormID = '" & FormID & "'")
                    RsWork2.MoveNext()
                End While
            End If

        ElseIf STypes.TaxType = 1 Then
            ' For TaxType 1, XAmt sums Amount rather than TaxAmount over the rows before the first
            ' IGST, VAT, CGST or SGST sundry with a nonzero Amount, and it is NULL when there is
            ' no such sundry. XAmt2 sums TaxAmount over every row, and ZAmt sums ZeroTax.
            RsWork = C_EQ.RunTmpSqlQueryReturn("Select Amount" &
            ",(Select sum(Amount) from Bsuninfo as b where  FormID = '" & FormID & "' and   Srno < (SELECT top 1 Srno from bsuninfo where  FormID = '" & FormID & "' and    Amount <> 0 and (Nature   = " & BSNature_IGST & " or Nature   = " & BSNature_VAT & " or Nature   = " & BSNature_CGST & " or Nature   = " & BSNature_SGST & " ) order by Srno )) as XAmt" &
            ",(Select sum(TaxAmount) from Bsuninfo as c where  FormID = '" & FormID & "' ) as XAmt2" & _
            ",(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & FormID & "' ) as ZAmt " & _
            " from Bsuninfo where  FormID = '" & FormID & "' and  Srno = -1")
            ' Returning here also skips LoadListGstDetails at the end of the method.
            If RsWork.RecordCount = 0 Then Exit Sub
            ' The first non-NULL figure decides CM2. XAmt gives the pre-tax share, XAmt2 gives the
            ' all-rows TaxAmount share, and otherwise CM2 equals the ZAmt-based TaxAmt. For
            ' example, Amount 1000, XAmt 800 and ActualAmt 500 at rate 1 give CM2 400. Every path
            ' also zeroes the IGST, CGST and SGST amounts and percentages.
            If Not IsDBNull(RsWork.Fields("XAmt").Value) Then
                ' Pehle XAmt Check Karo jo ki Chotte case me hai, Only Zeroed-Tax
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = 0 , CGSTAmt = 0 , SGSTAmt = 0 , TaxRate = 0 , TaxAmt = round(ActualAmt * " & RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,CM2 = round(ActualAmt * " & RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0   where FormID = '" & FormID & "'")
            ElseIf Not IsDBNull(RsWork.Fields("XAmt2").Value) Then
                ' Tran IGST-Type Got executed
                If RsWork.Fields("Amount").Value <> 0 Then
                    ' This branch needs a nonzero base Amount. When Amount is zero, no reset
                    ' happens and the rows keep their earlier values.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = 0 , CGSTAmt = 0 , SGSTAmt = 0 ,TaxRate = 0 , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,CM2 = round(ActualAmt * " & RsWork.Fields("XAmt2").Value / RsWork.Fields("Amount").Value * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")  ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & FormID & "'")
                End If
            Else
                ' Bs-Non-Zeroed
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = 0 , CGSTAmt = 0 , SGSTAmt = 0 ,TaxRate = 0 , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") ,CM2 = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("ZAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & FormID & "'")
            End If
            ' Region 1 selects IGST sundries by a positive Amount rather than by BSNetAmount, and
            ' the shares below use that Amount.
            If STypes.Region = 1 Then
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_IGST & " and Amount > 0 ")
                While Not RsWork2.EOF
                    ' TaxAmt is rewritten from the XAmt ratio only when the base Amount is
                    ' positive. Otherwise the total below is taken over the TaxAmt values the
                    ' reset left.
                    If RsWork.Fields("Amount").Value > 0 Then C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")

                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                        ' IGSTAmt is the sundry Amount over the rate group's TaxAmt total, times
                        ' each row's TaxAmt.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & RsWork2.Fields("Amount").Value & "/" & RsWork3.Fields("tmpSum").Value & "  * TaxAmt   where ItemIGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")
                    End If
                    RsWork2.MoveNext()
                End While
                ' Cess sundries are distributed over the rows whose Surcharge rate equals their
                ' Percentage.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CessonGST & " and Amount > 0 ")
                While Not RsWork2.EOF
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  Surcharge = " & RsWork2.Fields("Percentage").Value & "")
                    If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                        ' The share uses the row's ActualAmt over the group's TaxAmt total. For
                        ' example, ActualAmt 400, a group total of 1000 and a cess of 30 give
                        ' SurchargeAmt 12.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SurchargeAmt =  (ActualAmt  /" & RsWork3.Fields("tmpSum").Value & " ) *  " & RsWork2.Fields("Amount").Value & " where Surcharge = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")
                    End If
                    RsWork2.MoveNext()
                End While
                ' Only additional cess sundries with AppliedOn = 0 are distributed here, and they
                ' are split by item quantity.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and  AppliedOn = 0 and Nature = " & BSNature_AddCessonGST & " and Amount > 0 ")
                While Not RsWork2.EOF
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(ItmMainQty) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ACessRate = " & RsWork2.Fields("Percentage").Value & "")
                    If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                        ' For example, a cess Amount of 50, a group quantity of 10 and ItmMainQty
                        ' 4 give ACessAmt 20. The total is NULL when no row carries the rate, and
                        ' then nothing is written.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ACessAmt =  (ItmMainQty  /" & RsWork3.Fields("tmpSum").Value & " ) *  " & RsWork2.Fields("Amount").Value & " where ACessRate = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")
                    End If
                    RsWork2.MoveNext()
                End While
            End If
            ' In Region 0, VAT sundries are matched on ItemCGSTPer in this arm and fill CGSTAmt.
            If STypes.Region = 0 Then
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_VAT & " and Amount > 0 ")
                While Not RsWork2.EOF
                    ' The TaxAmt rewrite needs a positive base Amount. The total below reads
                    ' whatever TaxAmt is then in place.
                    If RsWork.Fields("Amount").Value > 0 Then C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = round(ActualAmt * " & KPCurrencyFormat(RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value) * tmpCurrencyConRate & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")

                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & RsWork2.Fields("Amount").Value & "/" & RsWork3.Fields("tmpSum").Value & "  * TaxAmt   where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")
                    End If
                    RsWork2.MoveNext()
                End While
                ' Cess for Region 0 uses the same ActualAmt-over-group-TaxAmt split as in Region
                ' 1.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CessonGST & " and Amount > 0 ")
                While Not RsWork2.EOF
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  Surcharge = " & RsWork2.Fields("Percentage").Value & "")
                    If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SurchargeAmt =  (ActualAmt  /" & RsWork3.Fields("tmpSum").Value & " ) *  " & RsWork2.Fields("Amount").Value & " where Surcharge = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")
                    End If
                    RsWork2.MoveNext()
                End While
                ' Additional cess for Region 0 uses the same quantity-based split, limited to
                ' AppliedOn = 0 sundries.
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and  AppliedOn = 0 and Nature = " & BSNature_AddCessonGST & " and Amount > 0 ")
                While Not RsWork2.EOF
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(ItmMainQty) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ACessRate = " & RsWork2.Fields("Percentage").Value & "")
                    If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ACessAmt =  (ItmMainQty  /" & RsWork3.Fields("tmpSum").Value & " ) *  " & RsWork2.Fields("Amount").Value & " where ACessRate = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")
                    End If
                    RsWork2.MoveNext()
                End While
            End If
            ' After the VAT and cess passes, the CGST and SGST sundries are distributed using
            ' BSNetAmount.
            If STypes.Region = 0 And RsWork.RecordCount > 0 Then
                ' CGST VAT and GST
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_CGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    ' TaxAmt is rewritten only when the base Amount is positive and XAmt exists.
                    ' Here TaxRate takes ItemCGSTPer.
                    If RsWork.Fields("Amount").Value > 0 And Not IsDBNull(RsWork.Fields("XAmt").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemCGSTPer , TaxAmt = round(ActualAmt * " & RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")
                    End If
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                        ' A zero group total is replaced by a divisor of 1, so CGSTAmt becomes
                        ' BSNetAmount times each row's TaxAmt rather than a division by zero.
                        If RsWork3.Fields("tmpSum").Value = 0 Then
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & RsWork2.Fields("BSNetAmount").Value / 1 & "  * TaxAmt where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "   and FormID = '" & FormID & "'")
                        Else
                            ' For example, BSNetAmount 90 and a group total of 1000 give a factor
                            ' of 0.09, so a row with TaxAmt 400 gets CGSTAmt 36.
                            C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value & "  * TaxAmt where ItemCGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "   and FormID = '" & FormID & "'")
                        End If
                    End If
                    RsWork2.MoveNext()
                End While
                ' SGST VAT and GST
                RsWork2 = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & FormID & "' and    Nature = " & BSNature_SGST & " and BSNetAmount > 0 ")
                While Not RsWork2.EOF
                    ' The SGST pass sets TaxRate to ItemSGSTPer and leaves CGSTPer unchanged.
                    If RsWork.Fields("Amount").Value > 0 And Not IsDBNull(RsWork.Fields("XAmt").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemSGSTPer , TaxAmt = round(ActualAmt * " & RsWork.Fields("XAmt").Value / RsWork.Fields("Amount").Value & "," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")
                    End If
                    RsWork3 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & FormID & "' and  ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "")
                    If Not IsDBNull(RsWork3.Fields("tmpSum").Value) Then
                        ' SGSTAmt is BSNetAmount over the group's TaxAmt total, times each row's
                        ' TaxAmt.
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt =  " & RsWork2.Fields("BSNetAmount").Value / RsWork3.Fields("tmpSum").Value & "  * TaxAmt  where ItemSGSTPer = " & KPCurrencyFormat(RsWork2.Fields("Percentage").Value) & "  and FormID = '" & FormID & "'")
                    End If
                    RsWork2.MoveNext()
                End While
            End If
        End If
        ' This is reached after every arm except the early returns, so it runs only once all
        ' GSTSummary updates for the form have been issued.
        LoadListGstDetails()
    End Sub
End Class
