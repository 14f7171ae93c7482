' Recomputes the GSTSummary rows of the current FormID from the Bsuninfo lines of the same form,
' then refreshes the GST detail list. UpdateGSTTax4mar branches on STypes.TaxType (0, 1 or 3) and
' STypes.Region. It reads totals from the form's Srno = -1 row and from sums over its lines, turns
' them into ratios, and writes TaxAmt, the IGST/CGST/SGST amounts, cess amounts and rates through
' a series of UPDATE statements. Several updates read the TaxAmt that the update just before them
' wrote, so the statement order inside each branch shapes the result. Option Strict Off lets the
' late-bound Recordset field values be divided directly.
Option Strict Off
Option Explicit On
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Save GSTSummary  "
    ''' <summary>
    ''' Works from the form-level FormID and STypes settings. Every statement is an UPDATE, so
    ''' GSTSummary rows for FormID must already exist; none are created here. Ratios such as XAmt /
    ''' Amount are computed in VB from the fetched values and spliced into the SQL as numeric
    ''' literals, so each UPDATE applies one constant factor to every matched row's ActualAmt.
    ''' </summary>
    Private Sub UpdateGSTTax4mar()
        Dim objrs As New ADODB.Recordset
        Dim objData As New ADODB.Recordset
        Dim objData1 As New ADODB.Recordset
        Dim tmp5 As String
        Dim TmpItemTaxRate As Double = 0
        ' Doubles each single quote so FormID can sit inside the quoted SQL literals that every
        ' statement below uses.
        Dim SafeFormID As String = Replace(FormID, "'", "''")
        '****IF REGULAR
        If STypes.TaxType = 0 Then
            ' Reads one row with these columns. Amount comes from the form's Srno = -1 row. XAmt
            ' totals TaxAmount over lines whose Srno is below the lowest-Srno IGST, VAT, CGST or
            ' SGST line with AppliedOn = 3 and a positive net amount. ZAmt totals ZeroTax over all
            ' lines, and there is one net amount per tax head. The add-cess subquery does not
            ' require AppliedOn = 3. A head with no qualifying line comes back as DBNull, which
            ' the blocks below test.
            objrs = C_EQ.RunTmpSqlQueryReturn("Select Amount, (Select sum(TaxAmount) from Bsuninfo as b where  FormID = '" & SafeFormID & "' and   Srno < (SELECT top 1 Srno from bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and BSNetAmount > 0 and (Nature   = " & BSNature_IGST & " or Nature   = " & BSNature_VAT & " or Nature   = " & BSNature_CGST & " or Nature   = " & BSNature_SGST & " ) order by Srno )) as XAmt,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & SafeFormID & "' ) as ZAmt , (SELECT top 1 BSNetAmount from bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and BSNetAmount > 0 and Nature = " & BSNature_IGST & ") as tmpIGST_BS , (SELECT top 1 BSNetAmount from bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and BSNetAmount > 0 and Nature = " & BSNature_CGST & ") as tmpCGST_BS , (SELECT top 1 BSNetAmount from bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and BSNetAmount > 0 and Nature = " & BSNature_SGST & ") as tmpSGST_BS,  (SELECT top 1 BSNetAmount from bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and BSNetAmount > 0 and Nature = " & BSNature_CessonGST & ") as tmpBSCess ,  (SELECT top 1 BSNetAmount from bsuninfo where  FormID = '" & SafeFormID & "' and  BSNetAmount > 0 and Nature = " & BSNature_AddCessonGST & ") as tmpBSACess from Bsuninfo where  FormID = '" & SafeFormID & "' and  Srno = -1")

            ' Acts only when exactly one Srno = -1 row exists; otherwise no GSTSummary row changes
            ' and control goes straight to LoadListGstDetails.
            If objrs.RecordCount = 1 Then

                ' The CGST and SGST blocks act only for Region 0, and the IGST block only for
                ' Region 1; for the other region both the If and the ElseIf are false. With no
                ' CGST line, TaxAmt is put on the ZAmt basis and CGSTAmt is zeroed.
                If IsDBNull(objrs.Fields("tmpCGST_BS").Value) And STypes.Region = 0 Then

                    If STypes.TaxType = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = 0 , TaxAmt = ActualAmt * " & objrs.Fields("ZAmt").Value / objrs.Fields("Amount").Value & "  ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "   where FormID = '" & SafeFormID & "'")
                    End If

                ElseIf STypes.TaxType = 0 And STypes.Region = 0 Then

                    ' These two steps must stay in this order, because the next UPDATE reads the
                    ' TaxAmt written here. Example: ActualAmt 500, Amount 1000, XAmt 800 and
                    ' tmpCGST_BS 72 give TaxAmt 500 * 0.8 = 400, then CGSTAmt 400 * 0.09 = 36,
                    ' which equals ActualAmt * tmpCGST_BS / Amount.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  TaxAmt = ActualAmt * " & objrs.Fields("XAmt").Value / objrs.Fields("Amount").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SafeFormID & "'")

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  CGSTAmt = TaxAmt * " & objrs.Fields("tmpCGST_BS").Value / objrs.Fields("XAmt").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SafeFormID & "'")
                End If

                ' Runs after the CGST block and writes TaxAmt again. So when a CGST line exists
                ' but no SGST line, TaxAmt ends on the ZAmt basis while CGSTAmt keeps the value
                ' computed from the XAmt basis.
                If IsDBNull(objrs.Fields("tmpSGST_BS").Value) And STypes.Region = 0 Then

                    If STypes.TaxType = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = 0 , TaxAmt = ActualAmt * " & objrs.Fields("ZAmt").Value / objrs.Fields("Amount").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SafeFormID & "'")
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 0 Then

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  TaxAmt = ActualAmt * " & objrs.Fields("XAmt").Value / objrs.Fields("Amount").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SafeFormID & "'")

                    ' SGSTAmt is the rescaled TaxAmt times tmpSGST_BS / XAmt. TaxAmt was just
                    ' recomputed with the same factor the CGST block used, so CGSTAmt stays in
                    ' step with it.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SGSTAmt = TaxAmt * " & objrs.Fields("tmpSGST_BS").Value / objrs.Fields("XAmt").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SafeFormID & "'")
                End If

                ' For Region 1 this is the only block that sets TaxAmt, so the Region 1 cess and
                ' add-cess blocks choose their divisor by whether an IGST line exists.
                If IsDBNull(objrs.Fields("tmpIGST_BS").Value) And STypes.Region = 1 Then

                    If STypes.TaxType = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = 0 , TaxAmt = ActualAmt * " & objrs.Fields("ZAmt").Value / objrs.Fields("Amount").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SafeFormID & "'")
                    End If

                ElseIf STypes.TaxType = 0 And STypes.Region = 1 Then

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  TaxAmt = ActualAmt * " & objrs.Fields("XAmt").Value / objrs.Fields("Amount").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SafeFormID & "'")

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  IGSTAmt = TaxAmt * " & objrs.Fields("tmpIGST_BS").Value / objrs.Fields("XAmt").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SafeFormID & "'")

                End If

                ' For Region 0, Surcharge takes STypes.Cess whichever branch runs; SurchargeAmt is
                ' zeroed when no cess line was found.
                If IsDBNull(objrs.Fields("tmpBSCess").Value) And STypes.Region = 0 Then

                    If STypes.TaxType = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SurchargeAmt = 0 ,Surcharge = " & STypes.Cess & "  where FormID = '" & SafeFormID & "'")
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 0 Then

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  Surcharge = " & STypes.Cess & "  where FormID = '" & SafeFormID & "'")

                    ' The divisor follows how the SGST step, which runs last, scaled TaxAmt: ZAmt
                    ' when there is no SGST line, XAmt otherwise. When the bases match, the result
                    ' is ActualAmt * tmpBSCess / Amount.
                    If IsDBNull(objrs.Fields("tmpSGST_BS").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & objrs.Fields("tmpBSCess").Value / objrs.Fields("ZAmt").Value & "  ,Surcharge = " & STypes.Cess & "  where FormID = '" & SafeFormID & "'")
                    Else
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & objrs.Fields("tmpBSCess").Value / objrs.Fields("XAmt").Value & "  ,Surcharge = " & STypes.Cess & "  where FormID = '" & SafeFormID & "'")
                    End If

                End If

                ' Region 1 counterpart of the cess block. The divisor is keyed on the IGST line
                ' instead of SGST, since the IGST step is the last to set TaxAmt for this region.
                If IsDBNull(objrs.Fields("tmpBSCess").Value) And STypes.Region = 1 Then
                    If STypes.TaxType = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SurchargeAmt = 0 ,Surcharge = " & STypes.Cess & "  where FormID = '" & SafeFormID & "'")
                    End If

                ElseIf STypes.TaxType = 0 And STypes.Region = 1 Then

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  Surcharge = " & STypes.Cess & "  where FormID = '" & SafeFormID & "'")

                    If IsDBNull(objrs.Fields("tmpIGST_BS").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & objrs.Fields("tmpBSCess").Value / objrs.Fields("ZAmt").Value & "  ,Surcharge = " & STypes.Cess & "  where FormID = '" & SafeFormID & "'")
                    Else
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & objrs.Fields("tmpBSCess").Value / objrs.Fields("XAmt").Value & "  ,Surcharge = " & STypes.Cess & "  where FormID = '" & SafeFormID & "'")
                    End If
                End If

                ' Add-cess follows the cess pattern: ACessRate always takes STypes.AdCess, and
                ' ACessAmt scales TaxAmt by tmpBSACess over whichever of ZAmt or XAmt TaxAmt was
                ' last built on.
                If IsDBNull(objrs.Fields("tmpBSACess").Value) And STypes.Region = 0 Then

                    If STypes.TaxType = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ACessAmt = 0 ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SafeFormID & "'")
                    End If

                ElseIf STypes.TaxType = 0 And STypes.Region = 0 Then

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessRate = " & STypes.AdCess & "  where FormID = '" & SafeFormID & "'")

                    If IsDBNull(objrs.Fields("tmpSGST_BS").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = TaxAmt * " & objrs.Fields("tmpBSACess").Value / objrs.Fields("ZAmt").Value & "  ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SafeFormID & "'")
                    Else
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = TaxAmt * " & objrs.Fields("tmpBSACess").Value / objrs.Fields("XAmt").Value & "  ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SafeFormID & "'")
                    End If

                End If

                If IsDBNull(objrs.Fields("tmpBSACess").Value) And STypes.Region = 1 Then

                    If STypes.TaxType = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ACessAmt = 0 ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SafeFormID & "'")
                    End If

                ElseIf STypes.TaxType = 0 And STypes.Region = 1 Then

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessRate = " & STypes.AdCess & "  where FormID = '" & SafeFormID & "'")

                    If IsDBNull(objrs.Fields("tmpIGST_BS").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = TaxAmt * " & objrs.Fields("tmpBSACess").Value / objrs.Fields("ZAmt").Value & "  ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SafeFormID & "'")
                    Else
                        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set  ACessAmt = TaxAmt * " & objrs.Fields("tmpBSACess").Value / objrs.Fields("XAmt").Value & "  ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SafeFormID & "'")
                    End If
                End If

            End If
        ElseIf STypes.TaxType = 3 Then

            ' For TaxType 3, XAmt totals TaxAmount over all of the form's lines with no Srno
            ' cut-off. No per-head amounts are fetched; the loops below read the tax lines
            ' themselves.
            objrs = C_EQ.RunTmpSqlQueryReturn("Select Amount,(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & SafeFormID & "' ) as XAmt,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & SafeFormID & "'  ) as ZAmt  from Bsuninfo where  FormID = '" & SafeFormID & "' and  Srno = -1")

            '****IF TAX TYPE EXEMPT
            If STypes.TaxType = 3 Then
                ' First resets every row to zero rates and a ZAmt-based TaxAmt. Rows whose item
                ' rate matches no tax line in the loops below keep these values.
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , TaxAmt = ActualAmt * " & objrs.Fields("ZAmt").Value / objrs.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & SafeFormID & "'")
            End If

            If STypes.Region = 1 Then

                ' One pass per IGST line with a positive net amount. Rows matched on item IGST
                ' rate get an XAmt-based TaxAmt and their item rates. IGSTAmt = BSNetAmount /
                ' tmpSum * TaxAmt then shares the line's net amount across those rows in
                ' proportion to TaxAmt.
                objData = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_IGST & " and BSNetAmount > 0 ")

                Do While Not objData.EOF

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & objrs.Fields("XAmt").Value / objrs.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")

                    ' Must follow the UPDATE above, so that tmpSum totals the rescaled TaxAmt of
                    ' exactly the rows the next UPDATE touches.
                    objData1 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SafeFormID & "' and  ItemIGSTPer = " & objData.Fields("Percentage").Value & "")

                    ' This ratio is written into the SQL as text and divided by the database,
                    ' unlike the VB-side ratios used elsewhere. Example: BSNetAmount 90 over rows
                    ' with TaxAmt 300 and 200 (tmpSum 500) gives IGSTAmt 54 and 36, which add back
                    ' to 90.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & objData.Fields("BSNetAmount").Value & "/" & objData1.Fields("tmpSum").Value & "  * TaxAmt where ItemIGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")

                    objData.MoveNext()
                Loop
            End If

            If STypes.Region = 0 Then
                ' Region 0 runs the CGST lines first, then the SGST lines, matching rows on
                ' ItemCGSTPer and ItemSGSTPer respectively.
                objData = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_CGST & " and BSNetAmount > 0 ")

                Do While Not objData.EOF

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & objrs.Fields("XAmt").Value / objrs.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")

                    objData1 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SafeFormID & "' and  ItemCGSTPer = " & objData.Fields("Percentage").Value & "")

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & objData.Fields("BSNetAmount").Value & "/" & objData1.Fields("tmpSum").Value & "  * TaxAmt where ItemCGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")

                    objData.MoveNext()

                Loop

                objData = C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_SGST & " and BSNetAmount > 0 ")

                Do While Not objData.EOF

                    ' Rewrites TaxAmt with the same XAmt / Amount factor, so CGSTAmt from the CGST
                    ' pass stays proportional to it; this UPDATE leaves CGSTPer as the CGST pass
                    ' set it.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & objrs.Fields("XAmt").Value / objrs.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")

                    objData1 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SafeFormID & "' and  ItemSGSTPer = " & objData.Fields("Percentage").Value & "")

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = " & objData.Fields("BSNetAmount").Value & "/" & objData1.Fields("tmpSum").Value & "  * TaxAmt where ItemSGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")

                    objData.MoveNext()

                Loop
            End If
        ElseIf STypes.TaxType = 1 Then
            ' For TaxType 1, XAmt sums Amount, not TaxAmount, over lines before the lowest-Srno
            ' IGST, CGST or SGST line; VAT is not in this list. XAmt2 sums TaxAmount over all
            ' lines. XAmt is DBNull when no such tax line exists or none precedes it, because SUM
            ' over no rows yields NULL.
            objrs = C_EQ.RunTmpSqlQueryReturn("Select Amount,(Select sum(Amount) from Bsuninfo as b where  FormID = '" & SafeFormID & "' and   Srno < (SELECT top 1 Srno from bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and BSNetAmount > 0 and (Nature   = " & BSNature_IGST & " or Nature   = " & BSNature_CGST & " or Nature   = " & BSNature_SGST & " ) order by Srno )) as XAmt,(Select sum(TaxAmount) from Bsuninfo as c where  FormID = '" & SafeFormID & "') as XAmt2,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & SafeFormID & "' ) as ZAmt  from Bsuninfo where  FormID = '" & SafeFormID & "' and  Srno = -1")

            ' TaxAmt is ZAmt-based in all three branches; only CM2's base is chosen: XAmt if
            ' present, else XAmt2, else ZAmt. Example: ActualAmt 200, Amount 1000, XAmt null and
            ' XAmt2 600 give CM2 = 200 * 0.6 = 120.
            If Not IsDBNull(objrs.Fields("XAmt").Value) Then

                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , TaxAmt = ActualAmt * " & objrs.Fields("ZAmt").Value / objrs.Fields("Amount").Value & " ,CM2 = ActualAmt * " & objrs.Fields("XAmt").Value / objrs.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & SafeFormID & "'")
            ElseIf Not IsDBNull(objrs.Fields("XAmt2").Value) Then

                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , TaxAmt = ActualAmt * " & objrs.Fields("ZAmt").Value / objrs.Fields("Amount").Value & " ,CM2 = ActualAmt * " & objrs.Fields("XAmt2").Value / objrs.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & SafeFormID & "'")

            Else

                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = 0 , TaxAmt = ActualAmt * " & objrs.Fields("ZAmt").Value / objrs.Fields("Amount").Value & " ,CM2 = ActualAmt * " & objrs.Fields("ZAmt").Value / objrs.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & SafeFormID & "'")

            End If

            If STypes.Region = 1 Then

                ' This IGST query shares Amount rather than BSNetAmount. Unlike the CGST and SGST
                ' queries below, it also keeps lines whose BSNetAmount is not positive.
                objData = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_IGST & "  ")

                Do While Not objData.EOF
                    ' Matched rows are rescaled by XAmt2 / Amount, overwriting the ZAmt-based
                    ' TaxAmt set above, before tmpSum is taken.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & objrs.Fields("XAmt2").Value / objrs.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")

                    objData1 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SafeFormID & "' and  ItemIGSTPer = " & objData.Fields("Percentage").Value & "")

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set IGSTAmt = " & objData.Fields("Amount").Value & "/" & objData1.Fields("tmpSum").Value & "  * TaxAmt where ItemIGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")

                    objData.MoveNext()
                Loop
            End If

            If STypes.Region = 0 Then
                ' Uses the same CGST-then-SGST distribution as TaxType 3, but shares each line's
                ' Amount instead of its net amount.
                objData = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_CGST & " and BSNetAmount > 0 ")

                Do While Not objData.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & objrs.Fields("XAmt2").Value / objrs.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")

                    objData1 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SafeFormID & "' and  ItemCGSTPer = " & objData.Fields("Percentage").Value & "")

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set CGSTAmt = " & objData.Fields("Amount").Value & "/" & objData1.Fields("tmpSum").Value & "  * TaxAmt where ItemCGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")
                    objData.MoveNext()
                Loop


                objData = C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & SafeFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_SGST & " and BSNetAmount > 0 ")

                Do While Not objData.EOF
                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & objrs.Fields("XAmt2").Value / objrs.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")

                    objData1 = C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SafeFormID & "' and  ItemSGSTPer = " & objData.Fields("Percentage").Value & "")

                    C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set SGSTAmt = " & objData.Fields("Amount").Value & "/" & objData1.Fields("tmpSum").Value & "  * TaxAmt where ItemSGSTPer = " & objData.Fields("Percentage").Value & "  and FormID = '" & SafeFormID & "'")
                    objData.MoveNext()
                Loop
            End If


        End If

        ' Runs on every path. When no Srno = -1 row matched or TaxType is not 0, 1 or 3,
        ' GSTSummary is left unchanged before the list reloads.
        LoadListGstDetails()
    End Sub
#End Region

End Class
