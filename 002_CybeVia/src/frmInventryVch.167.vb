' Recomputes the tax rates and amounts on every line of the inventory voucher when its sale or
' purchase tax type changes, then updates the form's controls. ChangeTypeToGst reads the settings
' in STypes (TaxType, Region, TaxInclu, CalMRP, TaxMRPMode) and takes exactly one branch of a
' nested If chain. Most branches rewrite the tran2 rows for this FormID with SQL UPDATE
' statements; several also copy rates and amounts into the GSTSummary rows that share the same
' srno. After its table updates, a branch either reloads the grid and calls UpdateGSTTax and
' UpdateFormTotalLabel, recalculates each grid row, or hands off to stpt. Region 1 paths fill the
' IGST columns and Region 0 paths fill the CGST and SGST columns.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.CompilerServices
Imports System.Runtime.Remoting.Messaging
Imports System.Math

Partial Public Class frmInventryVch
    Inherits Form

    ''' <summary>
    ''' The steps run in a fixed order: loadChanges, then one tax branch, then control visibility,
    ''' then clearing NewGlobalConstant.WaitAsyncEnterResponse. No path assigns a return value, so
    ''' the task completes with the Boolean default, False.
    ''' </summary>
    Private Async Function ChangeTypeToGst(ByVal type As Long) As Task(Of Boolean)
        Dim lblCon As NewGlobalConstant.Galaxy
        ' i indexes the column list for the TaxType 0 reset, and z indexes grid rows in the
        ' per-row recalculation branch.
        Dim i As Integer = 0, z As Integer = 0
        ' Holds column and value pairs for the TaxType 0 reset. Each ColumnValue is pasted into
        ' the SQL text unchanged, so it has to be valid SQL literal text already.
        Dim lstGalaxyPro As List(Of NewGlobalConstant.Galaxy)
        Dim strSqlQueBatch As String = ""

        ' Runs before any branch is chosen, so the STypes settings tested below are read only
        ' after this call.
        Me.loadChanges(HeaderSalePurType_ChangeIndex)

        ' TaxType 0 in Region 0 or 1 resets every line to the voucher-level rates held in STypes
        ' and sets all tax amounts to zero. The later branches instead take rates from each item's
        ' ItemOrginalTaxCategory columns.
        If (STypes.TaxType = 0) And (STypes.Region = 1 Or STypes.Region = 0) Then
            lstGalaxyPro = New List(Of NewGlobalConstant.Galaxy)
            ' The rate values come from STypes.IGST, Cess, AdCess, CGST and SGST, so every line of
            ' this FormID ends up with the same rates.
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("GSTIGST", NewGlobalConstant.KP_DoubleValue(STypes.IGST, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("GSTIGST_AMT", NewGlobalConstant.KP_DoubleValue(0, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("CessIGSTPer", NewGlobalConstant.KP_DoubleValue(STypes.Cess, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("CessIGSTAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("ACessIGSTPer", NewGlobalConstant.KP_DoubleValue(STypes.AdCess, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("ACessIGSTAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("GSTCGST", NewGlobalConstant.KP_DoubleValue(STypes.CGST, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("GSTCGST_AMT", NewGlobalConstant.KP_DoubleValue(0, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("GSTSGST", NewGlobalConstant.KP_DoubleValue(STypes.SGST, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("GSTSGST_AMT", NewGlobalConstant.KP_DoubleValue(0, 0)))

            ' Amount and the plain and multi-currency tax amount columns are set to zero here.
            ' Nothing in this branch rebuilds them, apart from NetAmt and AmtBeforTax_MultiCurr in
            ' the next UPDATE.
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(0, 0)))

            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("IGSTAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("CGSTAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("SGSTAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))

            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("IGSTAmt_MultiCurr", NewGlobalConstant.KP_DoubleValue(0, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("CGSTAmt_MultiCurr", NewGlobalConstant.KP_DoubleValue(0, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("SGSTAmt_MultiCurr", NewGlobalConstant.KP_DoubleValue(0, 0)))
            lstGalaxyPro.Add(New NewGlobalConstant.Galaxy("TaxAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))

            strSqlQueBatch = ""
            strSqlQueBatch = strSqlQueBatch + "UPDATE tran2 set "

            ' Builds one SET clause from the 18 pairs and puts a comma before every pair except
            ' the first, giving "UPDATE tran2 set GSTIGST = <v>,GSTIGST_AMT = <v>,...".
            For i = 0 To lstGalaxyPro.Count - 1
                lblCon = lstGalaxyPro.Item(i)
                If (i > 0) Then strSqlQueBatch = strSqlQueBatch + ","
                strSqlQueBatch = strSqlQueBatch + lblCon.ColumnName + " = " + lblCon.ColumnValue
                lblCon = Nothing
            Next

            ' FormID is wrapped in single quotes and concatenated into the text, so this UPDATE
            ' touches only the rows of this form.
            strSqlQueBatch = strSqlQueBatch + "  where  FormID = '" + FormID + "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)

            ' NetAmt is rebuilt as unit price times quantity: 100 × 10 gives 1000. The
            ' multi-currency before-tax value is AmtBeforeTax × CurrencyRate, so AmtBeforeTax 1000
            ' at rate 2 gives 2000.
            strSqlQueBatch = "UPDATE tran2 set  NetAmt = (NetPriceAllUnit * MainQty ) , AmtBeforTax_MultiCurr = AmtBeforeTax * CurrencyRate where  FormID = '" + FormID + "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)

            ' Only this branch reloads through ChangeSalePurTypeFromInsertGrid. Every other branch
            ' that reloads uses CvsetLoadDataFromInsertGrid. Both calls are made after the table
            ' updates above.
            ChangeSalePurTypeFromInsertGrid(1000)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)
        Else
            ' TaxType 1 in Region 0 or 1 restores each line's rates from its item's original tax
            ' category and sets all GST amounts to zero.
            If (STypes.TaxType = 1 And (STypes.Region = 1 Or STypes.Region = 0)) Then
                strSqlQueBatch = ""
                ' The IGSTPer/CGSTPer/SGSTPer columns and the GSTIGST/GSTCGST/GSTSGST columns both
                ' receive the item's category rates, while every amount column is set to zero.
                strSqlQueBatch = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = 0, GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST "
                ' AmtBeforeTax and NetAmt both become NetPriceAllUnit × MainQty, so 100 × 10 puts
                ' 1000 in each. The multi-currency copies are that total times CurrencyRate.
                strSqlQueBatch = strSqlQueBatch + " , AmtBeforeTax = NetPriceAllUnit * MainQty, Amount = 0 , NetAmt = NetPriceAllUnit * MainQty , NetAmt_MultiCurr = NetPriceAllUnit * MainQty * CurrencyRate ,  AmtBeforTax_MultiCurr = (NetPriceAllUnit * MainQty) * CurrencyRate , TaxAmt_MultiCurr   = 0 where  FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)

                ' Runs after the previous UPDATE because it reads NetAmt and the amounts that
                ' statement just zeroed. With NetAmt 1000, zero GST and zero cess, TaxAmt comes
                ' out as 1000.
                strSqlQueBatch = "UPDATE tran2 set TaxAmt = NetAmt-(IGSTAmt+CGSTAmt+SGSTAmt+CessIGSTAmt+ACessIGSTAmt)  where  FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)

                ' A multi-table UPDATE joins GSTSummary to tran2 on srno, with both sides filtered
                ' by FormID. TaxRate takes the IGST rate in both regions.
                strSqlQueBatch = "UPDATE   GSTSummary g, " _
                & " tran2 t SET   g.TaxRate = t.IGSTPer , g.IGSTPer = t.IGSTPer , g.CGSTPer = t.CGSTPer, g.SGSTPer = t.SGSTPer , ItemIGSTPer = t.IGSTPer , ItemCGSTPer = t.CGSTPer , ItemSGSTPer = t.SGSTPer" _
                & " WHERE  g.srno = t.srno  and  g.FormID = '" & FormID & "' and t.FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)

                CvsetLoadDataFromInsertGrid(1000)
                UpdateGSTTax(True)
                UpdateFormTotalLabel(True)
            Else
                ' TaxType 2 with TaxInclu set and CalMRP cleared treats NetPriceAllUnit × MainQty
                ' as a price that already includes tax and backs the tax out of it.
                If (STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TaxType = 2 And (STypes.Region = 1 Or STypes.Region = 0)) Then
                    If (STypes.Region = 1) Then
                        ' IGST is the inclusive total minus total / (rate + 100) × 100. For a
                        ' total of 1180 at 18%, 1180 − 1180/118×100 = 1180 − 1000 = 180. The
                        ' multi-currency amount is that result × CurrencyRate. Amount and NetAmt
                        ' keep the inclusive total of 1180.
                        strSqlQueBatch = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (NetPriceAllUnit * MainQty) -(NetPriceAllUnit * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100)   , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (NetPriceAllUnit * MainQty) -(NetPriceAllUnit * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100) , GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = ((NetPriceAllUnit * MainQty) -(NetPriceAllUnit * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100))  * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" _
                             + " , Amount = NetPriceAllUnit * MainQty , netamt = NetPriceAllUnit * MainQty where  FormID = '" & FormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                        ' In Region 1 the CGST and SGST amounts were just set to zero, so TaxAmt
                        ' is NetAmt less the two cess amounts. With no cess, 1180 stays 1180.
                        strSqlQueBatch = "UPDATE tran2 set TaxAmt = NetAmt-(CGSTAmt+SGSTAmt+CessIGSTAmt+ACessIGSTAmt)  where  FormID = '" & FormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                        ' GSTSummary gets the line's IGST and cess amounts. TaxAmt and ActualAmt
                        ' are AmtBeforeTax minus those amounts. STypes.MasterCode is concatenated
                        ' without quotes, so it goes in as a numeric literal.
                        strSqlQueBatch = "UPDATE   GSTSummary g, " _
                                               & " tran2 t SET   g.IGSTAmt = t.GSTIGST_AMT , g.CGSTAmt =0 , g.SGSTAmt = 0  , g.SurchargeAmt = t.CessIGSTAmt, g.ACessAmt = t.ACessIGSTAmt , g.TaxAmt = (t.AmtBeforeTax - (t.GSTIGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt))  , g.ActualAmt = (t.AmtBeforeTax - (t.GSTIGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt)) , g.STPTCode = " & STypes.MasterCode & " , g.IGSTPer = t.IGSTPer , g.CGSTPer = t.CGSTPer, g.SGSTPer = t.SGSTPer" _
                                               & " WHERE  g.srno = t.srno  and  g.FormID = '" & FormID & "' and t.FormID = '" & FormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)

                    ElseIf (STypes.Region = 0) Then
                        ' The divisor adds CessIGSTPer and ACessIGSTPer to CGST and SGST, so cess
                        ' is backed out of the total as well. For 1180 at 9% + 9% with no cess,
                        ' 1180/118×100 = 1000, and each tax is 1000 × 9/100 = 90 after rounding to
                        ' 2 places. With 2% cess, 1200/120×100 is again 1000.
                        strSqlQueBatch = "UPDATE tran2 set IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = Round( ((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_CGST/100 ,2), SGSTAmt = Round(((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_SGST/100 ,2) , GSTIGST_AMT = 0, GSTCGST_AMT = Round( ((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_CGST/100 ,2) , GSTSGST_AMT = Round( ((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_SGST/100 ,2) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = Round(((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_CGST/100 * CurrencyRate ,2) , SGSTAmt_MultiCurr = Round( ((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_SGST/100 * CurrencyRate ,2), GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" _
                             + " , Amount = Round( NetPriceAllUnit * MainQty,2) , netamt = Round(NetPriceAllUnit * MainQty ,2) where  FormID = '" & FormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                        ' Both GST amounts are subtracted here. For NetAmt 1180 with CGST 90, SGST
                        ' 90 and no cess, TaxAmt is 1000.
                        strSqlQueBatch = "UPDATE tran2 set TaxAmt = NetAmt-(CGSTAmt+SGSTAmt+CessIGSTAmt+ACessIGSTAmt)  where  FormID = '" & FormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                        ' The summary takes the CGST and SGST amounts, sets IGST to zero, and
                        ' computes TaxAmt and ActualAmt as AmtBeforeTax minus CGST, SGST and both
                        ' cess amounts.
                        strSqlQueBatch = "UPDATE   GSTSummary g, " _
                                               & " tran2 t SET   g.IGSTAmt = 0 , g.CGSTAmt = t.GSTCGST_AMT, g.SGSTAmt = t.GSTSGST_AMT , g.SurchargeAmt = t.CessIGSTAmt, g.ACessAmt = t.ACessIGSTAmt , g.TaxAmt = (t.AmtBeforeTax - (t.GSTCGST_AMT + t.GSTSGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt))  , g.ActualAmt = (t.AmtBeforeTax - (t.GSTCGST_AMT + t.GSTSGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt)) , g.STPTCode = " & STypes.MasterCode & " , g.IGSTPer = t.IGSTPer , g.CGSTPer = t.CGSTPer, g.SGSTPer = t.SGSTPer" _
                                               & " WHERE  g.srno = t.srno  and  g.FormID = '" & FormID & "' and t.FormID = '" & FormID & "'"
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                    End If
                    ' This reload, tax update and total refresh run after either regional update,
                    ' since both paths share the tail of the TaxInclu/non-MRP branch.
                    CvsetLoadDataFromInsertGrid(1000)

                    UpdateGSTTax(True)
                    UpdateFormTotalLabel(True)
                Else
                    ' TaxType 2 with TaxInclu and CalMRP set and TaxMRPMode 0 backs the tax out of
                    ' the list price ListPriceMU × MainQty rather than the net price.
                    If (STypes.TaxInclu = True And STypes.CalMRP = True And STypes.TaxMRPMode = 0 And STypes.TaxType = 2 And (STypes.Region = 1 Or STypes.Region = 0)) Then
                        If (STypes.Region = 1) Then
                            ' This is the same back-out as the net-price path, applied to
                            ' ListPriceMU. For 118 × 10 = 1180 at 18%, IGST is 180 and Amount is
                            ' 1180.
                            strSqlQueBatch = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100)   , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100) , GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = ((ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100))  * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" _
                                 + " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
                        ElseIf (STypes.Region = 0) Then
                            ' The tax is backed out on the combined CGST+SGST rate, and CGSTAmt and
                            ' SGSTAmt each take their own rate's share: 1180 at 9% + 9% gives 90 each.
                            strSqlQueBatch = "UPDATE tran2 set IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , SGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , GSTIGST_AMT = 0, GSTCGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , GSTSGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) * CurrencyRate , SGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) * CurrencyRate , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" _
                                 + " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
                        End If
                        ' A single call runs whichever regional statement was built. This branch
                        ' does not update TaxAmt, NetAmt or GSTSummary.
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)

                        CvsetLoadDataFromInsertGrid(1000)
                        UpdateGSTTax(True)
                        UpdateFormTotalLabel(True)
                    Else
                        ' TaxMRPMode 1 with TaxInclu set runs the same statements as TaxMRPMode 0
                        ' above, so both modes produce identical line values.
                        If (STypes.TaxInclu = True And STypes.CalMRP = True And STypes.TaxMRPMode = 1 And STypes.TaxType = 2 And (STypes.Region = 1 Or STypes.Region = 0)) Then
                            If (STypes.Region = 1) Then
                                strSqlQueBatch = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100)   , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100) , GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = ((ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100))  * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" _
                                     + " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
                            ElseIf (STypes.Region = 0) Then
                                strSqlQueBatch = "UPDATE tran2 set IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , SGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , GSTIGST_AMT = 0, GSTCGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , GSTSGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) * CurrencyRate , SGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) * CurrencyRate , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" _
                                     + " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
                            End If
                            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                            CvsetLoadDataFromInsertGrid(1000)
                            UpdateGSTTax(True)
                            UpdateFormTotalLabel(True)
                        Else
                            ' With TaxInclu cleared, CalMRP set and TaxMRPMode 0, the list price
                            ' is still treated as tax-inclusive: the same back-out formula is used
                            ' on ListPriceMU × MainQty.
                            If (STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TaxMRPMode = 0 And STypes.TaxType = 2 And (STypes.Region = 1 Or STypes.Region = 0)) Then
                                If (STypes.Region = 1) Then
                                    ' Unlike the other MRP paths, this one copies
                                    ' ListPriceMU/AU/SU into NetPriceMU/AU/SU and sets
                                    ' AfterDiscount and Amount to zero before computing the IGST
                                    ' from the list total.
                                    strSqlQueBatch = "UPDATE tran2 set AfterDiscount =0 ,Amount = 0 , NetPriceMU = ListPriceMU ,NetPriceAU = ListPriceAU ,NetPriceSU = ListPriceSU ,   IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100)   , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100) , GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = ((ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100))  * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST  where  FormID = '" & FormID & "'"
                                ElseIf (STypes.Region = 0) Then
                                    ' This is the Region 0 form of the list-price reset. The CGST
                                    ' and SGST shares are split from the combined rate, so 1180 at
                                    ' 9% + 9% gives 90 each.
                                    strSqlQueBatch = "UPDATE tran2 set AfterDiscount =0 ,Amount = 0 , NetPriceMU = ListPriceMU ,NetPriceAU = ListPriceAU ,NetPriceSU = ListPriceSU, IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , SGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , GSTIGST_AMT = 0, GSTCGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , GSTSGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) * CurrencyRate , SGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) * CurrencyRate , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST  where  FormID = '" & FormID & "'"
                                End If
                                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)

                                ' The tran2 update runs before the reload; this branch leaves
                                ' TaxAmt, NetAmt and GSTSummary unchanged.
                                CvsetLoadDataFromInsertGrid(1000)
                                UpdateGSTTax(True)
                                UpdateFormTotalLabel(True)
                            Else
                                ' With TaxInclu cleared and TaxMRPMode 1, the statements match the
                                ' tax-inclusive MRP paths, including Amount = ListPriceMU ×
                                ' MainQty.
                                If (STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TaxMRPMode = 1 And STypes.TaxType = 2 And (STypes.Region = 1 Or STypes.Region = 0)) Then
                                    If (STypes.Region = 1) Then
                                        strSqlQueBatch = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100)   , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100) , GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = ((ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100))  * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" _
                                         + " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
                                    ElseIf (STypes.Region = 0) Then
                                        strSqlQueBatch = "UPDATE tran2 set IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , SGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , GSTIGST_AMT = 0, GSTCGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , GSTSGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) * CurrencyRate , SGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) * CurrencyRate , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" _
                                         + " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
                                    End If
                                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)

                                    CvsetLoadDataFromInsertGrid(1000)
                                    UpdateGSTTax(True)
                                    UpdateFormTotalLabel(True)
                                Else
                                    ' Tax-exclusive pricing with IGST. The tax is added on top of
                                    ' AmtBeforeTax, NetPriceAllUnit times MainQty, so 1000 at 18%
                                    ' gives IGST 180 and NetAmt 1180.
                                    If (STypes.TaxInclu = False And STypes.TaxType = 2 And STypes.Region = 1) Then
                                        ' Reached only for TaxType 2 in Region 1 with TaxInclu
                                        ' cleared when none of the MRP tests above matched.
                                        strSqlQueBatch = ""
                                        ' This first pass computes IGST on ListPriceMU × MainQty,
                                        ' while AmtBeforeTax in the next line comes from
                                        ' NetPriceAllUnit × MainQty. The rounding pass that
                                        ' follows replaces the tax columns and NetAmt using
                                        ' AmtBeforeTax.
                                        strSqlQueBatch = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 )  , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 ), GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 ) * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST "
                                        strSqlQueBatch = strSqlQueBatch & " , AmtBeforeTax = NetPriceAllUnit * MainQty, Amount = 0 , NetAmt = (ListPriceMU * MainQty ) +  (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 ) , TaxAmt = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 ) , AmtBeforTax_MultiCurr = (NetPriceAllUnit * MainQty) * CurrencyRate , TaxAmt_MultiCurr   = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 )  * CurrencyRate where  FormID = '" & FormID & "'"
                                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                                        ' The line entry taxes the amount before tax (after the line's discount) and rounds the tax
                                        ' to 2 places, so the tax columns are worked again on it and NetAmt is built from them.
                                        GlobalConstant.KP_Query("UPDATE tran2 set IGSTAmt = Round(AmtBeforeTax * ItemOrginalTaxCategory_IGST/100, 2), GSTIGST_AMT = Round(AmtBeforeTax * ItemOrginalTaxCategory_IGST/100, 2), IGSTAmt_MultiCurr = Round(AmtBeforeTax * ItemOrginalTaxCategory_IGST/100 * CurrencyRate, 2), TaxAmt = Round(AmtBeforeTax * ItemOrginalTaxCategory_IGST/100, 2), TaxAmt_MultiCurr = Round(AmtBeforeTax * ItemOrginalTaxCategory_IGST/100 * CurrencyRate, 2), NetAmt = AmtBeforeTax + Round(AmtBeforeTax * ItemOrginalTaxCategory_IGST/100, 2) where FormID = ?", 2, FormID)
                                        ' The summary's TaxAmt and ActualAmt are NetAmt minus IGST
                                        ' and cess, which gives back the taxable value. For NetAmt
                                        ' 1180 with IGST 180 and no cess, that is 1000.
                                        strSqlQueBatch = "UPDATE   GSTSummary g, " _
                                                   & " tran2 t SET   g.IGSTAmt = t.GSTIGST_AMT , g.CGSTAmt =0 , g.SGSTAmt = 0  , g.SurchargeAmt = t.CessIGSTAmt, g.ACessAmt = t.ACessIGSTAmt , g.TaxAmt = (t.NetAmt - (t.GSTIGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt))  , g.ActualAmt = (t.NetAmt - (t.GSTIGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt)) , g.STPTCode = " & STypes.MasterCode & " , g.IGSTPer = t.IGSTPer , g.CGSTPer = t.CGSTPer, g.SGSTPer = t.SGSTPer" _
                                                   & " WHERE  g.srno = t.srno  and  g.FormID = '" & FormID & "' and t.FormID = '" & FormID & "'"
                                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)

                                        CvsetLoadDataFromInsertGrid(1000)
                                        UpdateGSTTax(True)
                                        UpdateFormTotalLabel(True)
                                    Else
                                        ' TaxType 2 in Region 0 with TaxInclu cleared, reached
                                        ' when no MRP test above matched, adds CGST and SGST on
                                        ' top of the line value.
                                        If (STypes.TaxInclu = False And STypes.TaxType = 2 And STypes.Region = 0) Then
                                            strSqlQueBatch = ""
                                            strSqlQueBatch = "UPDATE tran2 set IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = (ListPriceMU * MainQty * ItemOrginalTaxCategory_CGST/100 ) , SGSTAmt = (ListPriceMU * MainQty * ItemOrginalTaxCategory_SGST/100 ) , GSTIGST_AMT = 0, GSTCGST_AMT = (ListPriceMU * MainQty * ItemOrginalTaxCategory_CGST/100 ) , GSTSGST_AMT = (ListPriceMU * MainQty * ItemOrginalTaxCategory_SGST/100 ) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = (ListPriceMU * MainQty * ItemOrginalTaxCategory_CGST/100 ) * CurrencyRate , SGSTAmt_MultiCurr = (ListPriceMU * MainQty * ItemOrginalTaxCategory_SGST/100 ) * CurrencyRate , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST "
                                            ' TaxAmt and TaxAmt_MultiCurr written here use the
                                            ' IGST rate. They are replaced two statements later,
                                            ' once CGSTAmt and SGSTAmt have been rounded.
                                            strSqlQueBatch = strSqlQueBatch & " , AmtBeforeTax = NetPriceAllUnit * MainQty, Amount = 0  , TaxAmt = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 ) , AmtBeforTax_MultiCurr = (NetPriceAllUnit * MainQty) * CurrencyRate , TaxAmt_MultiCurr   = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 )  * CurrencyRate where  FormID = '" & FormID & "'"
                                            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                                            ' The line entry taxes the amount before tax (after the line's discount) and rounds each
                                            ' tax to 2 places, so TaxAmt and NetAmt below are built from those taxes.
                                            GlobalConstant.KP_Query("UPDATE tran2 set CGSTAmt = Round(AmtBeforeTax * ItemOrginalTaxCategory_CGST/100, 2), SGSTAmt = Round(AmtBeforeTax * ItemOrginalTaxCategory_SGST/100, 2), GSTCGST_AMT = Round(AmtBeforeTax * ItemOrginalTaxCategory_CGST/100, 2), GSTSGST_AMT = Round(AmtBeforeTax * ItemOrginalTaxCategory_SGST/100, 2), CGSTAmt_MultiCurr = Round(AmtBeforeTax * ItemOrginalTaxCategory_CGST/100 * CurrencyRate, 2), SGSTAmt_MultiCurr = Round(AmtBeforeTax * ItemOrginalTaxCategory_SGST/100 * CurrencyRate, 2) where FormID = ?", 2, FormID)
                                            ' Must run after the rounding pass because it sums the
                                            ' rounded amounts. For AmtBeforeTax 1000 at 9% + 9%,
                                            ' TaxAmt is 180, NetAmt is 1180, and TaxAmt_MultiCurr
                                            ' is 180 × CurrencyRate.
                                            strSqlQueBatch = "UPDATE tran2 set TaxAmt = (CGSTAmt + SGSTAmt )  , TaxAmt_MultiCurr   = (CGSTAmt + SGSTAmt )  * CurrencyRate , NetAmt = AmtBeforeTax + (CGSTAmt + SGSTAmt )  where  FormID = '" & FormID & "'"
                                            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                                            ' In this path the summary's TaxAmt and ActualAmt are
                                            ' AmtBeforeTax directly, not NetAmt minus the taxes as
                                            ' in the IGST path.
                                            strSqlQueBatch = "UPDATE   GSTSummary g, " _
                                                             & " tran2 t SET   g.IGSTAmt = 0 , g.CGSTAmt = t.GSTCGST_AMT, g.SGSTAmt = t.GSTSGST_AMT , g.SurchargeAmt = t.CessIGSTAmt, g.ACessAmt = t.ACessIGSTAmt , g.TaxAmt = t.AmtBeforeTax   , g.ActualAmt = t.AmtBeforeTax  , g.STPTCode = " & STypes.MasterCode & " , g.IGSTPer = t.IGSTPer , g.CGSTPer = t.CGSTPer, g.SGSTPer = t.SGSTPer" _
                                                             & " WHERE  g.srno = t.srno  and  g.FormID = '" & FormID & "' and t.FormID = '" & FormID & "'"
                                            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)

                                            CvsetLoadDataFromInsertGrid(1000)
                                            UpdateGSTTax(True)
                                            UpdateFormTotalLabel(True)
                                        Else
                                            ' TaxTypes 1, 3, 4, 6 and 7 in Region 0 or 1 are
                                            ' recalculated row by row through AllCalculate rather
                                            ' than by one set of table-wide formulas.
                                            If ((STypes.TaxType = 4 Or STypes.TaxType = 7 Or STypes.TaxType = 6 Or STypes.TaxType = 3 Or STypes.TaxType = 1) And (STypes.Region = 1 Or STypes.Region = 0)) Then
                                                ' Walks the grid from the top and stops at the first
                                                ' row whose item name cell is empty. That row and
                                                ' every row after it are skipped.
                                                For z = 0 To KpGridW1.Grid.RowCount - 1

                                                    If Len(KpGridW1.Grid.Rows(z).Cells(GrdTag_ItmName).Value) = 0 Then Exit For

                                                    ' The GSTSummary statements inside the loop filter
                                                    ' only by FormID, not by row, so each pass updates
                                                    ' every summary row of the form.
                                                    If (STypes.Region = 1) Then
                                                        strSqlQueBatch = ""
                                                        ' Summary rows whose item IGST rate equals the
                                                        ' current IGST rate keep that rate as TaxRate and
                                                        ' get their per-tax rates back from the Item
                                                        ' columns. The next statement zeroes the rows where
                                                        ' the two rates differ.
                                                        strSqlQueBatch = strSqlQueBatch + "UPDATE GSTSummary set  ZeroTaxType = 0 ,TaxRate = IGSTPer , IGSTPer = ItemIGSTPer , CGSTPer = ItemCGSTPer , SGSTPer = ItemSGSTPer where ItemIGSTPer = IGSTPer and  FormID = '" + FormID + "'"
                                                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                                                        strSqlQueBatch = ""
                                                        ' This runs after the matching update. That update
                                                        ' sets IGSTPer only where it already equals
                                                        ' ItemIGSTPer, so the equal and unequal groups stay
                                                        ' the same and each row falls into exactly one of
                                                        ' them.
                                                        strSqlQueBatch = strSqlQueBatch + "UPDATE GSTSummary set  ZeroTaxType = 0 ,TaxRate = 0 , IGSTPer = 0 , CGSTPer = 0 , SGSTPer = 0 , IGSTAmt =0 , CGSTAmt = 0 , SGSTAmt =0, SurchargeAmt=0 , ACessAmt =0 where ItemIGSTPer <> IGSTPer and  FormID = '" & FormID & "'"
                                                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                                                    ElseIf (STypes.Region = 0) Then
                                                        strSqlQueBatch = ""
                                                        ' In Region 0, CGST and SGST are matched separately.
                                                        ' A row matching on CGST has its CGST rate restored
                                                        ' here, and TaxRate becomes the CGST rate.
                                                        strSqlQueBatch = strSqlQueBatch + "UPDATE GSTSummary set ZeroTaxType = 0 , TaxRate = CGSTPer , IGSTPer = ItemIGSTPer , CGSTPer = ItemCGSTPer  where ItemCGSTPer = CGSTPer and  FormID = '" + FormID + "'"
                                                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                                                        strSqlQueBatch = ""
                                                        ' Rows matching on SGST have their SGST rate
                                                        ' restored; TaxRate is again set from CGSTPer.
                                                        strSqlQueBatch = strSqlQueBatch + "UPDATE GSTSummary set ZeroTaxType = 0 , TaxRate = CGSTPer , IGSTPer = ItemIGSTPer  , SGSTPer = ItemSGSTPer where ItemSGSTPer = SGSTPer and  FormID = '" & FormID & "'"
                                                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                                                        strSqlQueBatch = ""
                                                        ' Only rows where both the CGST and SGST rates
                                                        ' differ are zeroed. A row where just one rate
                                                        ' differs keeps its amounts and is left to the two
                                                        ' statements above.
                                                        strSqlQueBatch = strSqlQueBatch + "UPDATE GSTSummary set  ZeroTaxType = 0 ,TaxRate = 0 , IGSTPer = 0 , CGSTPer = 0 , SGSTPer = 0 , IGSTAmt =0 , CGSTAmt = 0 , SGSTAmt =0, SurchargeAmt=0 , ACessAmt =0 where ItemCGSTPer <> CGSTPer and  ItemSGSTPer <> SGSTPer and  FormID = '" + FormID + "'"
                                                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                                                    End If

                                                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSqlQueBatch, 1)
                                                    ' Called after the summary updates for each
                                                    ' non-empty row, with z as the grid row index.
                                                    AllCalculate(z)
                                                Next
                                            Else
                                                ' Every other combination, such as TaxType 5 or a
                                                ' Region other than 0 or 1, is handed to stpt with
                                                ' no table updates in this method.
                                                stpt()
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' The F4 tax button appears only when InventryVchtype is not 5, TaxType is 0 or 1, and
        ' txtSaleType is visible. Otherwise it is hidden.
        If (InventryVchtype <> 5 And (STypes.TaxType = 1 Or STypes.TaxType = 0)) Then
            If (txtSaleType.Visible = True) Then
                cmdTaxF4.Visible = True
            Else
                cmdTaxF4.Visible = False
            End If

        Else
            cmdTaxF4.Visible = False
        End If

        ' The reverse-charge label and field are shown only for TaxType 5.
        If (STypes.TaxType = 5) Then
            lblReverse.Visible = True
            txtReverseCharge.Visible = True
        Else
            lblReverse.Visible = False
            txtReverseCharge.Visible = False
        End If

        ' Challan voucher types, whether picked by InventryVchtype 12, 13, 26 or 27 or by the mode
        ' text, leave the sales-account controls exactly as they were.
        If (InventryVchtype <> 12 And InventryVchtype <> 26 And InventryVchtype <> 13 And InventryVchtype <> 27 And txtMode.TextBox1.Text <> "Purchase Challan" And txtMode.TextBox1.Text <> "Sales Challan" And txtMode.TextBox1.Text <> "Purchase Return Challan" And txtMode.TextBox1.Text <> "Sales Return Challan") Then
            ' The account field is shown only when the STPT account setting maps to the text
            ' "Specify in Voucher". Otherwise it is hidden and its text cleared.
            If (MasterStuctures.MasterConstant2StringSTPTType(STypes.AccInfo) = "Specify in Voucher") Then
                lblSalesAcc.Visible = True
                txtSalesAccount.Visible = True
                ' The field shows the name that C_MS.MasterCode2Name returns for the voucher's
                ' stored STPTSaleAccount code.
                txtSalesAccount.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(vchData.STPTSaleAccount)

                ' InventryVchtype 9, 12, 26 and 3 label the field as a sale account; every other
                ' type labels it as a purchase account.
                If (InventryVchtype = 9 Or InventryVchtype = 12 Or InventryVchtype = 26 Or InventryVchtype = 3) Then
                    lblSalesAcc.Text = "Sale Acc"
                Else
                    lblSalesAcc.Text = "Purchase Acc"
                End If
            Else
                lblSalesAcc.Visible = False
                txtSalesAccount.Visible = False
                txtSalesAccount.TextBox1.Text = ""
            End If
        End If

        ' Cleared as the last step, after every table update and control change has run, whichever
        ' branch was taken.
        NewGlobalConstant.WaitAsyncEnterResponse = False
    End Function
End Class
