' Recomputes the GST summary rows of the current form from its charge rows in Bsuninfo, then
' refreshes the GST detail list. A single query reads the form's total Amount from the Srno -1 row
' along with aggregate and per-nature charge values. Each GSTSummary row's ActualAmt is scaled by
' one of those ratios into TaxAmt. Each charge's amount is then spread across the rows in
' proportion to TaxAmt. TaxAmt must be written before the IGST, CGST, SGST and cess amounts,
' because those amounts are derived from it. STypes.TaxType picks the branch (0, 3 or 1), and
' STypes.Region picks IGST (1) or CGST/SGST (0).
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports BarcodeLib
Imports System.Drawing.Printing
Imports System.Management
Imports System.Math
Imports System.Security.Cryptography
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every statement is filtered on FormID, so only the current form's GSTSummary rows change.
    ''' Ratios between charge totals are computed in VB and concatenated into UPDATE text. In the
    ''' per-rate loops, the charge-over-sum ratio is written as text and evaluated by the database.
    ''' </summary>
    Private Sub UpdateGSTTax4mar()
        Dim RTmp_XAmount As ADODB.Recordset
        Dim RTmp_Net As ADODB.Recordset
        Dim RTmp_ExistAmount As ADODB.Recordset
        Dim tmpic As Double = 0
        Dim ChargeStr As String
        Dim OutVal As Integer
        ' Doubles any single quote so that a FormID containing one stays inside the quoted literal
        ' in every statement below.
        Dim SqlFormID As String = Replace(FormID, "'", "''")
        RTmp_XAmount = RecordSetOpen()
        RTmp_Net = RecordSetOpen()
        RTmp_ExistAmount = RecordSetOpen()
        If STypes.TaxType = 0 Then
            ' XAmt sums TaxAmount over rows whose Srno is below the first IGST/VAT/CGST/SGST row
            ' that has AppliedOn 3 and a positive net. For example, if that first row is Srno 3,
            ' the rows Srno -1, 1 and 2 are summed. If no such row exists, the subquery yields
            ' NULL, nothing qualifies, and XAmt is NULL. ZAmt sums ZeroTax over all of the form's
            ' rows.
            ChargeStr = "Select Amount, (Select sum(TaxAmount) from Bsuninfo as b where  FormID = '" & SqlFormID & "' and  Srno < (SELECT top 1 Srno from bsuninfo where  FormID = '" & SqlFormID & "' and AppliedOn = 3 and BSNetAmount > 0 and (Nature   = " & BSNature_IGST & " or Nature   = " & BSNature_VAT & " or Nature   = " & BSNature_CGST & " or Nature   = " & BSNature_SGST & " ) order by Srno )) as XAmt,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & SqlFormID & "' ) as ZAmt "
            ' Each per-nature column takes the first matching net amount, or NULL when no such
            ' charge exists. That NULL decides every branch below.
            ChargeStr = ChargeStr & " , (SELECT top 1 BSNetAmount from bsuninfo where  FormID = '" & SqlFormID & "' and  AppliedOn = 3 and BSNetAmount > 0 and Nature = " & BSNature_IGST & ") as tmpIGST_BS "
            ChargeStr = ChargeStr & " , (SELECT top 1 BSNetAmount from bsuninfo where  FormID = '" & SqlFormID & "' and  AppliedOn = 3 and BSNetAmount > 0 and Nature = " & BSNature_CGST & ") as tmpCGST_BS "
            ChargeStr = ChargeStr & " , (SELECT top 1 BSNetAmount from bsuninfo where  FormID = '" & SqlFormID & "' and  AppliedOn = 3 and BSNetAmount > 0 and Nature = " & BSNature_SGST & ") as tmpSGST_BS, "
            ChargeStr = ChargeStr & " (SELECT top 1 BSNetAmount from bsuninfo where  FormID = '" & SqlFormID & "' and  AppliedOn = 3 and BSNetAmount > 0 and Nature = " & BSNature_CessonGST & ") as tmpBSCess , "
            ' Unlike the other four lookups, the additional cess lookup has no AppliedOn = 3
            ' filter, so any positive-net row of that nature counts.
            ChargeStr = ChargeStr & " (SELECT top 1 BSNetAmount from bsuninfo where  FormID = '" & SqlFormID & "' and  BSNetAmount > 0 and Nature = " & BSNature_AddCessonGST & ") as tmpBSACess"
            ' The outer row is the Srno -1 row, which supplies Amount, the denominator of every
            ' ratio below.
            ChargeStr = ChargeStr & " from Bsuninfo where  FormID = '" & SqlFormID & "' and  Srno = -1"
            RTmp_Net = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(ChargeStr, OutVal)
            ' Updates run only when exactly one Srno -1 row exists. Otherwise this branch writes
            ' nothing, but the list is still reloaded at the end.
            If RTmp_Net.RecordCount = 1 Then
                ' A NULL tmpCGST_BS means no qualifying CGST charge. Both branches need Region 0,
                ' so in Region 1 the CGST fields are left as they are.
                If IsDBNull(RTmp_Net.Fields("tmpCGST_BS").Value) And STypes.Region = 0 Then
                    If STypes.TaxType = 0 Then
                        ' The ZAmt/Amount factor is computed before concatenation. For example,
                        ' ZAmt 120 and Amount 1000 give 0.12, so a row with ActualAmt 500 gets
                        ' TaxAmt 60.
                        ChargeStr = "UPDATE GSTSummary set CGSTAmt = 0 , TaxAmt = ActualAmt * " & RTmp_Net.Fields("ZAmt").Value / RTmp_Net.Fields("Amount").Value & "  ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 0 Then
                    ' With XAmt 900 and Amount 1000, a row with ActualAmt 500 gets TaxAmt 450.
                    ChargeStr = "UPDATE GSTSummary set  TaxAmt = ActualAmt * " & RTmp_Net.Fields("XAmt").Value / RTmp_Net.Fields("Amount").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    ' This must follow the TaxAmt update. With TaxAmt 450, a CGST net of 81 and
                    ' XAmt 900, CGSTAmt = 450 * 0.09 = 40.5. That equals ActualAmt * 81 / Amount,
                    ' so the charge is shared by ActualAmt.
                    ChargeStr = "UPDATE GSTSummary set  CGSTAmt = TaxAmt * " & RTmp_Net.Fields("tmpCGST_BS").Value / RTmp_Net.Fields("XAmt").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                End If
                ' This block runs after the CGST block and rewrites TaxAmt. If CGST is present but
                ' SGST is absent, TaxAmt ends on the ZAmt factor while CGSTAmt keeps the value
                ' computed from the XAmt factor.
                If IsDBNull(RTmp_Net.Fields("tmpSGST_BS").Value) And STypes.Region = 0 Then
                    If STypes.TaxType = 0 Then
                        ChargeStr = "UPDATE GSTSummary set SGSTAmt = 0 , TaxAmt = ActualAmt * " & RTmp_Net.Fields("ZAmt").Value / RTmp_Net.Fields("Amount").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 0 Then
                    ChargeStr = "UPDATE GSTSummary set  TaxAmt = ActualAmt * " & RTmp_Net.Fields("XAmt").Value / RTmp_Net.Fields("Amount").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    ChargeStr = "UPDATE GSTSummary set  SGSTAmt = TaxAmt * " & RTmp_Net.Fields("tmpSGST_BS").Value / RTmp_Net.Fields("XAmt").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                End If
                ' Only Region 1 reaches either branch. In that region this is the only block that
                ' sets TaxAmt.
                If IsDBNull(RTmp_Net.Fields("tmpIGST_BS").Value) And STypes.Region = 1 Then
                    If STypes.TaxType = 0 Then
                        ChargeStr = "UPDATE GSTSummary set IGSTAmt = 0 , TaxAmt = ActualAmt * " & RTmp_Net.Fields("ZAmt").Value / RTmp_Net.Fields("Amount").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 1 Then
                    ChargeStr = "UPDATE GSTSummary set  TaxAmt = ActualAmt * " & RTmp_Net.Fields("XAmt").Value / RTmp_Net.Fields("Amount").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    ChargeStr = "UPDATE GSTSummary set  IGSTAmt = TaxAmt * " & RTmp_Net.Fields("tmpIGST_BS").Value / RTmp_Net.Fields("XAmt").Value & "   ,TaxRate = " & STypes.TaxRate & ",IGSTPer = " & STypes.IGST & ",CGSTPer = " & STypes.CGST & " ,SGSTPer = " & STypes.SGST & "  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                End If

                ' With no qualifying cess in Region 0, SurchargeAmt is zeroed but the Surcharge
                ' rate is still stored.
                If IsDBNull(RTmp_Net.Fields("tmpBSCess").Value) And STypes.Region = 0 Then
                    If STypes.TaxType = 0 Then
                        ChargeStr = "UPDATE GSTSummary set SurchargeAmt = 0 ,Surcharge = " & STypes.Cess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 0 Then
                    ChargeStr = "UPDATE GSTSummary set  Surcharge = " & STypes.Cess & "  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    ' The divisor follows the factor the SGST block, which runs last, used for
                    ' TaxAmt: ZAmt when no SGST charge was found, XAmt otherwise. When both use
                    ' the same base it cancels, so SurchargeAmt comes to ActualAmt * cess / Amount,
                    ' e.g. 500 * 20 / 1000 = 10.
                    If IsDBNull(RTmp_Net.Fields("tmpSGST_BS").Value) Then
                        ChargeStr = "UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & RTmp_Net.Fields("tmpBSCess").Value / RTmp_Net.Fields("ZAmt").Value & "  ,Surcharge = " & STypes.Cess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    Else
                        ChargeStr = "UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & RTmp_Net.Fields("tmpBSCess").Value / RTmp_Net.Fields("XAmt").Value & "  ,Surcharge = " & STypes.Cess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    End If
                End If
                ' In Region 1 the divisor follows the IGST block instead of the SGST block,
                ' because the IGST block alone set TaxAmt there.
                If IsDBNull(RTmp_Net.Fields("tmpBSCess").Value) And STypes.Region = 1 Then
                    If STypes.TaxType = 0 Then
                        ChargeStr = "UPDATE GSTSummary set SurchargeAmt = 0 ,Surcharge = " & STypes.Cess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 1 Then
                    ChargeStr = "UPDATE GSTSummary set  Surcharge = " & STypes.Cess & "  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    If IsDBNull(RTmp_Net.Fields("tmpIGST_BS").Value) Then
                        ChargeStr = "UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & RTmp_Net.Fields("tmpBSCess").Value / RTmp_Net.Fields("ZAmt").Value & "  ,Surcharge = " & STypes.Cess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    Else
                        ChargeStr = "UPDATE GSTSummary set  SurchargeAmt = TaxAmt * " & RTmp_Net.Fields("tmpBSCess").Value / RTmp_Net.Fields("XAmt").Value & "  ,Surcharge = " & STypes.Cess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    End If
                End If


                ' Additional cess follows the same pattern as cess. ACessAmt is zeroed when
                ' absent, or otherwise scaled from TaxAmt with a divisor chosen by the SGST result
                ' (Region 0).
                If IsDBNull(RTmp_Net.Fields("tmpBSACess").Value) And STypes.Region = 0 Then
                    If STypes.TaxType = 0 Then
                        ChargeStr = "UPDATE GSTSummary set ACessAmt = 0 ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 0 Then
                    ChargeStr = "UPDATE GSTSummary set  ACessRate = " & STypes.AdCess & "  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    If IsDBNull(RTmp_Net.Fields("tmpSGST_BS").Value) Then
                        ChargeStr = "UPDATE GSTSummary set  ACessAmt = TaxAmt * " & RTmp_Net.Fields("tmpBSACess").Value / RTmp_Net.Fields("ZAmt").Value & "  ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    Else
                        ChargeStr = "UPDATE GSTSummary set  ACessAmt = TaxAmt * " & RTmp_Net.Fields("tmpBSACess").Value / RTmp_Net.Fields("XAmt").Value & "  ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    End If
                End If

                ' In Region 1, the divisor for additional cess is chosen by whether an IGST charge
                ' was found.
                If IsDBNull(RTmp_Net.Fields("tmpBSACess").Value) And STypes.Region = 1 Then
                    If STypes.TaxType = 0 Then
                        ChargeStr = "UPDATE GSTSummary set ACessAmt = 0 ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    End If
                ElseIf STypes.TaxType = 0 And STypes.Region = 1 Then
                    ChargeStr = "UPDATE GSTSummary set  ACessRate = " & STypes.AdCess & "  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    If IsDBNull(RTmp_Net.Fields("tmpIGST_BS").Value) Then
                        ChargeStr = "UPDATE GSTSummary set  ACessAmt = TaxAmt * " & RTmp_Net.Fields("tmpBSACess").Value / RTmp_Net.Fields("ZAmt").Value & "  ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    Else
                        ChargeStr = "UPDATE GSTSummary set  ACessAmt = TaxAmt * " & RTmp_Net.Fields("tmpBSACess").Value / RTmp_Net.Fields("XAmt").Value & "  ,ACessRate = " & STypes.AdCess & "  where FormID = '" & SqlFormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    End If
                End If
            End If
        ElseIf STypes.TaxType = 3 Then
            ' For TaxType 3, XAmt sums TaxAmount over all of the form's rows with no Srno cutoff.
            ' This result is not checked for a row count before its fields are read.
            RTmp_Net = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select Amount,(Select sum(TaxAmount) from Bsuninfo where  FormID = '" & SqlFormID & "' ) as XAmt,(Select sum(ZeroTax) from Bsuninfo where    FormID = '" & SqlFormID & "'  ) as ZAmt  from Bsuninfo where  FormID = '" & SqlFormID & "' and  Srno = -1", OutVal)
            If STypes.TaxType = 3 Then
                ' Every row is first reset to zero rates and a ZAmt-based TaxAmt. Rows whose item
                ' rate matches no charge in the loops below keep these values.
                ChargeStr = "UPDATE GSTSummary set TaxRate = 0 , TaxAmt = ActualAmt * " & RTmp_Net.Fields("ZAmt").Value / RTmp_Net.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & SqlFormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
            End If
            If STypes.Region = 1 Then
                ' One loop pass runs for each IGST charge with AppliedOn 3 and a positive net. Its
                ' Percentage selects the GSTSummary rows whose ItemIGSTPer equals it.
                RTmp_ExistAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & SqlFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_IGST & " and BSNetAmount > 0 ", OutVal)
                Do While Not RTmp_ExistAmount.EOF
                    ' Only matched rows are rescaled by XAmt/Amount and take their rates from the
                    ' item percentages.
                    ChargeStr = "UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & RTmp_Net.Fields("XAmt").Value / RTmp_Net.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    ' The sum is read after the TaxAmt update so the allocation below uses the
                    ' rescaled values.
                    RTmp_XAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SqlFormID & "' and  ItemIGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "", OutVal)
                    ' The charge's net amount is split by TaxAmt share. For example, a net of 90
                    ' over two rows with TaxAmt 300 and 200 (sum 500) gives 54 and 36, which add
                    ' back to 90.
                    ChargeStr = "UPDATE GSTSummary set IGSTAmt = " & RTmp_ExistAmount.Fields("BSNetAmount").Value & "/" & RTmp_XAmount.Fields("tmpSum").Value & "  * TaxAmt where ItemIGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    RTmp_ExistAmount.MoveNext()
                Loop
            End If

            ' Region 0 runs a CGST loop, then an SGST loop, each matching rows on its own item
            ' percentage.
            If STypes.Region = 0 Then
                RTmp_ExistAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & SqlFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_CGST & " and BSNetAmount > 0 ", OutVal)
                Do While Not RTmp_ExistAmount.EOF
                    ChargeStr = "UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & RTmp_Net.Fields("XAmt").Value / RTmp_Net.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    RTmp_XAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SqlFormID & "' and  ItemCGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "", OutVal)
                    ChargeStr = "UPDATE GSTSummary set CGSTAmt = " & RTmp_ExistAmount.Fields("BSNetAmount").Value & "/" & RTmp_XAmount.Fields("tmpSum").Value & "  * TaxAmt where ItemCGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    RTmp_ExistAmount.MoveNext()
                Loop
                ' SGST charges are read separately because rows are matched on ItemSGSTPer, which
                ' can differ from ItemCGSTPer.
                RTmp_ExistAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select BSNetAmount,Percentage  from Bsuninfo where  FormID = '" & SqlFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_SGST & " and BSNetAmount > 0 ", OutVal)
                Do While Not RTmp_ExistAmount.EOF
                    ' This update leaves CGSTPer untouched. TaxAmt is recomputed with the same
                    ' XAmt/Amount factor, so CGSTAmt from the previous loop stays in step for rows
                    ' matched by both loops.
                    ChargeStr = "UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & RTmp_Net.Fields("XAmt").Value / RTmp_Net.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    RTmp_XAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SqlFormID & "' and  ItemSGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "", OutVal)
                    ChargeStr = "UPDATE GSTSummary set SGSTAmt = " & RTmp_ExistAmount.Fields("BSNetAmount").Value & "/" & RTmp_XAmount.Fields("tmpSum").Value & "  * TaxAmt where ItemSGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    RTmp_ExistAmount.MoveNext()
                Loop
            End If

        ElseIf STypes.TaxType = 1 Then
            ' For TaxType 1, XAmt sums Amount, not TaxAmount, over rows before the first
            ' IGST/CGST/SGST row; VAT is not in this list, unlike the TaxType 0 query. XAmt2 sums
            ' TaxAmount over all of the form's rows.
            RTmp_Net = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select Amount, (Select sum(Amount) from Bsuninfo as b where  FormID = '" & SqlFormID & "' and   Srno < (SELECT top 1 Srno from bsuninfo where  FormID = '" & SqlFormID & "' and  AppliedOn = 3 and BSNetAmount > 0 and (Nature   = " & BSNature_IGST & " or Nature   = " & BSNature_CGST & " or Nature   = " & BSNature_SGST & " ) order by Srno )) as XAmt,(Select sum(TaxAmount) from Bsuninfo as c where  FormID = '" & SqlFormID & "') as XAmt2,(Select sum(ZeroTax) from Bsuninfo where  FormID = '" & SqlFormID & "' ) as ZAmt  from Bsuninfo where  FormID = '" & SqlFormID & "' and  Srno = -1", OutVal)
            ' CM2's factor falls back from XAmt to XAmt2 to ZAmt. XAmt is NULL when no qualifying
            ' GST charge row exists.
            If Not IsDBNull(RTmp_Net.Fields("XAmt").Value) Then
                ' TaxAmt is always ZAmt-based here; CM2 carries the other scale. For example,
                ' ActualAmt 500, XAmt 800 and Amount 1000 give CM2 = 400.
                ChargeStr = "UPDATE GSTSummary set TaxRate = 0 , TaxAmt = ActualAmt * " & RTmp_Net.Fields("ZAmt").Value / RTmp_Net.Fields("Amount").Value & " ,CM2 = ActualAmt * " & RTmp_Net.Fields("XAmt").Value / RTmp_Net.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & SqlFormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
            Else
                ' Reached only when XAmt is NULL. XAmt2 is NULL only if the form has no rows with
                ' a non-null TaxAmount.
                If Not IsDBNull(RTmp_Net.Fields("XAmt2").Value) Then
                    ChargeStr = "UPDATE GSTSummary set TaxRate = 0 , TaxAmt = ActualAmt * " & RTmp_Net.Fields("ZAmt").Value / RTmp_Net.Fields("Amount").Value & " ,CM2 = ActualAmt * " & RTmp_Net.Fields("XAmt2").Value / RTmp_Net.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                Else
                    ' With both aggregates NULL, CM2 ends up equal to TaxAmt.
                    ChargeStr = "UPDATE GSTSummary set TaxRate = 0 , TaxAmt = ActualAmt * " & RTmp_Net.Fields("ZAmt").Value / RTmp_Net.Fields("Amount").Value & " ,CM2 = ActualAmt * " & RTmp_Net.Fields("ZAmt").Value / RTmp_Net.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = 0,CGSTPer = 0,SGSTPer = 0  where FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                End If
            End If
            If STypes.Region = 1 Then
                ' This IGST lookup has no BSNetAmount > 0 filter, so a charge with a zero or
                ' negative net still gets a loop pass. It reads Amount rather than BSNetAmount.
                RTmp_ExistAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & SqlFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_IGST & " " & "  ", OutVal)
                Do While Not RTmp_ExistAmount.EOF
                    ' In this branch, matched rows are rescaled by XAmt2/Amount, which replaces
                    ' the ZAmt-based TaxAmt set above.
                    ChargeStr = "UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & RTmp_Net.Fields("XAmt2").Value / RTmp_Net.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemIGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    RTmp_XAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SqlFormID & "' and  ItemIGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "", OutVal)
                    ' The charge's Amount, not its net, is split across matched rows in proportion
                    ' to their TaxAmt.
                    ChargeStr = "UPDATE GSTSummary set IGSTAmt = " & RTmp_ExistAmount.Fields("Amount").Value & "/" & RTmp_XAmount.Fields("tmpSum").Value & "  * TaxAmt where ItemIGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    RTmp_ExistAmount.MoveNext()
                Loop
            End If

            ' The CGST and SGST lookups do filter on BSNetAmount > 0, yet they allocate the
            ' charge's Amount in the same way as the IGST loop.
            If STypes.Region = 0 Then
                RTmp_ExistAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & SqlFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_CGST & " and BSNetAmount > 0 ", OutVal)
                Do While Not RTmp_ExistAmount.EOF
                    ChargeStr = "UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & RTmp_Net.Fields("XAmt2").Value / RTmp_Net.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer ,CGSTPer = ItemCGSTPer ,SGSTPer = ItemSGSTPer  where ItemCGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    RTmp_XAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SqlFormID & "' and  ItemCGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "", OutVal)
                    ChargeStr = "UPDATE GSTSummary set CGSTAmt = " & RTmp_ExistAmount.Fields("Amount").Value & "/" & RTmp_XAmount.Fields("tmpSum").Value & "  * TaxAmt where ItemCGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    RTmp_ExistAmount.MoveNext()
                Loop
                ' The SGST loop recomputes TaxAmt with the same XAmt2 factor, so CGSTAmt written
                ' in the previous loop still matches for rows matched by both loops.
                RTmp_ExistAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select Amount,Percentage  from Bsuninfo where  FormID = '" & SqlFormID & "' and  AppliedOn = 3 and Nature = " & BSNature_SGST & " and BSNetAmount > 0 ", OutVal)
                Do While Not RTmp_ExistAmount.EOF
                    ChargeStr = "UPDATE GSTSummary set TaxRate = ItemIGSTPer , TaxAmt = ActualAmt * " & RTmp_Net.Fields("XAmt2").Value / RTmp_Net.Fields("Amount").Value & "  , TaxCat = 0 ,IGSTPer = ItemIGSTPer  ,SGSTPer = ItemSGSTPer  where ItemSGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    RTmp_XAmount = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select sum(TaxAmt) as tmpSum  from GSTSummary where  FormID = '" & SqlFormID & "' and  ItemSGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "", OutVal)
                    ChargeStr = "UPDATE GSTSummary set SGSTAmt = " & RTmp_ExistAmount.Fields("Amount").Value & "/" & RTmp_XAmount.Fields("tmpSum").Value & "  * TaxAmt where ItemSGSTPer = " & RTmp_ExistAmount.Fields("Percentage").Value & "  and FormID = '" & SqlFormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(ChargeStr, OutVal)
                    RTmp_ExistAmount.MoveNext()
                Loop
            End If
        End If

        ' Runs after every branch, including a TaxType other than 0, 3 or 1, for which no rows are
        ' updated.
        LoadListGstDetails()
RExitSub:
    End Sub
End Class
