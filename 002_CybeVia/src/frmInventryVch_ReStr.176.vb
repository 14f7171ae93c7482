' Re-applies the currently selected tax type to every line of the voucher identified by FormID. It
' rewrites the tax percentages and amounts on the matching tran2 rows, and on their GSTSummary
' rows, with SQL statements built as strings. ApplySalePurTypeChanges first calls loadChanges,
' then picks exactly one branch from the STypes fields TaxType, TaxInclu, CalMRP, TaxMRPMode and
' Region. Most branches then reload the grid from tran2 and call UpdateGSTTax and
' UpdateFormTotalLabel in that order, while combinations that no branch matches fall back to stpt.
' Afterwards it sets the visibility of the tax button, the reverse-charge fields and the account
' field from the same STypes values and the voucher type.
Option Strict Off
Imports CybeVia.NewGlobalConstant
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports CybeVia.MasterStuctures.GridMilesStone
Imports CybeVia.MasterStuctures.ValueOfLang
Imports PdfSharp.Drawing
Imports GALRAZO.PdfSharp.Fonts
Imports PdfSharp
Imports PdfSharp.Pdf
Imports BarcodeLib
Imports BarcodeLib.Barcode
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The body contains no Await, so it runs to completion on the caller's thread before the
    ''' returned task completes. There is no Return statement, so the task's result is always False.
    ''' The ElseIf chain is tested top to bottom, so the more specific TaxType 2 combinations must
    ''' stay above the general TaxInclu = False branches.
    ''' </summary>
    Private Async Function ApplySalePurTypeChanges() As Task(Of Boolean)
        Dim sqlQuery As String = ""

        ' This call runs before any STypes field is read, so the branch chosen below reflects
        ' state as it stands after loadChanges returns.
        loadChanges(HeaderSalePurType_ChangeIndex)
        ' For TaxType 0, every row takes the flat rates held on STypes itself rather than each
        ' item's own tax category. In this branch and in every branch up to the last ElseIf,
        ' Region must be 0 or 1; any other Region value reaches the final Else and stpt.
        If STypes.TaxType = 0 And (STypes.Region = 1 Or STypes.Region = 0) Then

            ' The order of this list is the order of the SET clause. Percentages come from STypes
            ' (IGST, Cess, AdCess, CGST, SGST), and every amount column is set to zero before
            ' UpdateGSTTax and UpdateFormTotalLabel run.
            Dim GSTv As New List(Of NewGlobalConstant.Galaxy)
            GSTv.Add(New NewGlobalConstant.Galaxy("GSTIGST", NewGlobalConstant.KP_DoubleValue(STypes.IGST, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("GSTIGST_AMT", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("CessIGSTPer", NewGlobalConstant.KP_DoubleValue(STypes.Cess, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("CessIGSTAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("ACessIGSTPer", NewGlobalConstant.KP_DoubleValue(STypes.AdCess, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("ACessIGSTAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("GSTCGST", NewGlobalConstant.KP_DoubleValue(STypes.CGST, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("GSTCGST_AMT", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("GSTSGST", NewGlobalConstant.KP_DoubleValue(STypes.SGST, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("GSTSGST_AMT", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("IGSTAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("CGSTAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("SGSTAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("IGSTAmt_MultiCurr", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("CGSTAmt_MultiCurr", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("SGSTAmt_MultiCurr", NewGlobalConstant.KP_DoubleValue(0, 0)))
            GSTv.Add(New NewGlobalConstant.Galaxy("TaxAmt", NewGlobalConstant.KP_DoubleValue(0, 0)))
            sqlQuery = ""
            sqlQuery += "UPDATE tran2 set "
            ' A comma is emitted only before each pair after the first, so the first two pairs
            ' give "GSTIGST = x,GSTIGST_AMT = y" with no trailing comma. An empty list would leave
            ' "UPDATE tran2 set " with nothing after it.
            For gg = 0 To GSTv.Count - 1
                Dim ColPair As NewGlobalConstant.Galaxy : ColPair = GSTv.Item(gg)
                If gg > 0 Then sqlQuery += "," 'Seprate by Comma
                ' ColumnValue is pasted in without quotes, so each KP_DoubleValue result must be
                ' text that SQL reads as a numeric literal.
                sqlQuery += "" & ColPair.ColumnName & " = " & ColPair.ColumnValue
                ColPair = Nothing
            Next
            ' The WHERE clause limits the update to rows of this voucher. FormID is wrapped in
            ' single quotes inside the string.
            sqlQuery += "  where  FormID = '" & FormID & "'" : GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            ' This runs after the rate reset and recomputes NetAmt from the unit price and
            ' quantity. It also recomputes AmtBeforTax_MultiCurr as AmtBeforeTax times
            ' CurrencyRate, so a rate of 2 turns 100 into 200.
            sqlQuery = "UPDATE tran2 set  NetAmt = (NetPriceAllUnit * MainQty ) , AmtBeforTax_MultiCurr = AmtBeforeTax * CurrencyRate where  FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            ' This branch reloads through ChangeSalePurTypeFromInsertGrid, whereas every other
            ' branch reloads through CvsetLoadDataFromInsertGrid.
            ChangeSalePurTypeFromInsertGrid(1000)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)

        ElseIf STypes.TaxType = 1 And (STypes.Region = 1 Or STypes.Region = 0) Then

            ' For TaxType 1, each row gets back its item's own category rates, and all GST amounts
            ' are set to zero. AmtBeforeTax and NetAmt both become NetPriceAllUnit * MainQty, so a
            ' price of 50 with quantity 2 gives 100 in both columns and 100 * CurrencyRate in the
            ' MultiCurr columns.
            sqlQuery = ""
            sqlQuery = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = 0, GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST "
            sqlQuery += " , AmtBeforeTax = NetPriceAllUnit * MainQty, Amount = 0 , NetAmt = NetPriceAllUnit * MainQty , NetAmt_MultiCurr = NetPriceAllUnit * MainQty * CurrencyRate ,  AmtBeforTax_MultiCurr = (NetPriceAllUnit * MainQty) * CurrencyRate , TaxAmt_MultiCurr   = 0 where  FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)

            ' This must follow the statement above, because it reads the NetAmt that statement
            ' just wrote. The GST amounts are now zero, so TaxAmt is NetAmt less only the cess
            ' amounts, which that statement leaves as they were; with no cess, 100 stays 100.
            sqlQuery = "UPDATE tran2 set TaxAmt = NetAmt-(IGSTAmt+CGSTAmt+SGSTAmt+CessIGSTAmt+ACessIGSTAmt)  where  FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            ' This is a multi-table update that pairs each GSTSummary row with the tran2 row of
            ' the same srno, and both tables are filtered to this FormID. The unprefixed Item*Per
            ' columns receive the same percentages as the g.* columns.
            sqlQuery = "UPDATE   GSTSummary g,  tran2 t SET   g.TaxRate = t.IGSTPer , g.IGSTPer = t.IGSTPer , g.CGSTPer = t.CGSTPer, g.SGSTPer = t.SGSTPer , ItemIGSTPer = t.IGSTPer , ItemCGSTPer = t.CGSTPer , ItemSGSTPer = t.SGSTPer WHERE  g.srno = t.srno  and  g.FormID = '" & FormID & "' and t.FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)

            ' The grid is reloaded only after both tables hold their final values, so the refresh
            ' sees the rewritten rates.
            CvsetLoadDataFromInsertGrid(1000)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)
        ElseIf STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TaxType = 2 And (STypes.Region = 1 Or STypes.Region = 0) Then
            If STypes.Region = 1 Then
                ' The IGST amount is total minus total/(rate+100)*100. For example, 118 at 18%
                ' gives 118 - 100 = 18. CGST and SGST amounts are zero, yet GSTCGST and GSTSGST
                ' still take the item's CGST and SGST rates. Amount and NetAmt are both set to the
                ' full inclusive total.
                sqlQuery = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (NetPriceAllUnit * MainQty) -(NetPriceAllUnit * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100)   , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (NetPriceAllUnit * MainQty) -(NetPriceAllUnit * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100) , GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = ((NetPriceAllUnit * MainQty) -(NetPriceAllUnit * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100))  * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" & _
                    " , Amount = NetPriceAllUnit * MainQty , netamt = NetPriceAllUnit * MainQty where  FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)

                ' Only CGST, SGST and the two cess amounts are subtracted here, and the first two
                ' are zero in this region. With no cess, TaxAmt therefore equals NetAmt, which is
                ' 118 in the example above.
                sqlQuery = "UPDATE tran2 set TaxAmt = NetAmt-(CGSTAmt+SGSTAmt+CessIGSTAmt+ACessIGSTAmt)  where  FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                ' In the summary, g.TaxAmt and g.ActualAmt are AmtBeforeTax less the IGST and cess
                ' amounts. STypes.MasterCode is concatenated without quotes, so it must render as
                ' a numeric literal.
                sqlQuery = "UPDATE   GSTSummary g,  tran2 t SET   g.IGSTAmt = t.GSTIGST_AMT , g.CGSTAmt =0 , g.SGSTAmt = 0  , g.SurchargeAmt = t.CessIGSTAmt, g.ACessAmt = t.ACessIGSTAmt" & _
                           " , g.TaxAmt = (t.AmtBeforeTax - (t.GSTIGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt))  , g.ActualAmt = (t.AmtBeforeTax - (t.GSTIGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt)) " & _
                           ", g.STPTCode = " & STypes.MasterCode & _
                           " , g.IGSTPer = t.IGSTPer , g.CGSTPer = t.CGSTPer, g.SGSTPer = t.SGSTPer WHERE  g.srno = t.srno  and  g.FormID = '" & FormID & "' and t.FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)

            ElseIf STypes.Region = 0 Then
                ' For Region 0, the divisor adds both cess percentages to CGST + SGST + 100, and
                ' every result is rounded to 2 places. For example, 118 with 9% CGST, 9% SGST and
                ' no cess gives a base of 100 and 9.00 each. The MultiCurr columns multiply by
                ' CurrencyRate before rounding.
                sqlQuery = "UPDATE tran2 set IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = Round( ((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_CGST/100 ,2), SGSTAmt = Round(((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_SGST/100 ,2) , GSTIGST_AMT = 0, GSTCGST_AMT = Round( ((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_CGST/100 ,2) , GSTSGST_AMT = Round( ((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_SGST/100 ,2) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = Round(((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_CGST/100 * CurrencyRate ,2) , SGSTAmt_MultiCurr = Round( ((MainQty * NetPriceAllUnit)/ (ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + CessIGSTPer + ACessIGSTPer + 100) * 100) * ItemOrginalTaxCategory_SGST/100 * CurrencyRate ,2), GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" & _
                    " , Amount = Round( NetPriceAllUnit * MainQty,2) , netamt = Round(NetPriceAllUnit * MainQty ,2) where  FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)

                ' Here CGSTAmt and SGSTAmt are the non-zero terms, so the example gives TaxAmt =
                ' 118 - 18 = 100.
                sqlQuery = "UPDATE tran2 set TaxAmt = NetAmt-(CGSTAmt+SGSTAmt+CessIGSTAmt+ACessIGSTAmt)  where  FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                ' IGSTAmt in the summary is forced to 0, and the CGST and SGST amounts are copied
                ' from the row. TaxAmt and ActualAmt are AmtBeforeTax less CGST, SGST and both
                ' cess amounts.
                sqlQuery = "UPDATE   GSTSummary g,  tran2 t SET   g.IGSTAmt = 0 , g.CGSTAmt = t.GSTCGST_AMT, g.SGSTAmt = t.GSTSGST_AMT , g.SurchargeAmt = t.CessIGSTAmt, g.ACessAmt = t.ACessIGSTAmt" & _
                        " , g.TaxAmt = (t.AmtBeforeTax - (t.GSTCGST_AMT + t.GSTSGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt))  , g.ActualAmt = (t.AmtBeforeTax - (t.GSTCGST_AMT + t.GSTSGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt)) " & _
                        ", g.STPTCode = " & STypes.MasterCode & _
                        " , g.IGSTPer = t.IGSTPer , g.CGSTPer = t.CGSTPer, g.SGSTPer = t.SGSTPer WHERE  g.srno = t.srno  and  g.FormID = '" & FormID & "' and t.FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            End If
            ' Both regions of the inclusive branch meet here, after their tran2 and GSTSummary
            ' statements have run.
            CvsetLoadDataFromInsertGrid(1000)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)
        ElseIf STypes.TaxInclu = True And STypes.CalMRP = True And STypes.TaxMRPMode = 0 And STypes.TaxType = 2 And (STypes.Region = 1 Or STypes.Region = 0) Then
            If STypes.Region = 1 Then
                ' This branch sets Amount to the list-price total and runs no TaxAmt or GSTSummary
                ' statement. The IGST formula is the same back-out as the non-MRP path, but its
                ' base is ListPriceMU.
                sqlQuery = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100)   , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100) , GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = ((ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100))  * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" & _
                    " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
            ElseIf STypes.Region = 0 Then
                ' Unlike the non-MRP Region 0 path, the divisor here leaves out the cess
                ' percentages and nothing is rounded.
                sqlQuery = "UPDATE tran2 set IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , SGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , GSTIGST_AMT = 0, GSTCGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , GSTSGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) * CurrencyRate , SGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) * CurrencyRate , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" & _
                    " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
            End If
            ' Exactly one statement reaches this call, because the outer condition already limits
            ' Region to 0 or 1.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            CvsetLoadDataFromInsertGrid(1000)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)
        ElseIf STypes.TaxInclu = True And STypes.CalMRP = True And STypes.TaxMRPMode = 1 And STypes.TaxType = 2 And (STypes.Region = 1 Or STypes.Region = 0) Then
            If STypes.Region = 1 Then
                sqlQuery = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100)   , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100) , GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = ((ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100))  * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" & _
                    " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
            ElseIf STypes.Region = 0 Then
                sqlQuery = "UPDATE tran2 set IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , SGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , GSTIGST_AMT = 0, GSTCGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , GSTSGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) * CurrencyRate , SGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) * CurrencyRate , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" & _
                    " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
            End If
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            CvsetLoadDataFromInsertGrid(1000)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)
        ElseIf STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TaxMRPMode = 0 And STypes.TaxType = 2 And (STypes.Region = 1 Or STypes.Region = 0) Then
            If STypes.Region = 1 Then
                ' Tax is still extracted from ListPriceMU * MainQty using the inclusive back-out
                ' formula, so 118 at 18% yields 18 rather than 21.24.
                sqlQuery = "UPDATE tran2 set AfterDiscount =0 ,Amount = 0 , NetPriceMU = ListPriceMU ,NetPriceAU = ListPriceAU ,NetPriceSU = ListPriceSU ,   IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100)   , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100) , GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = ((ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100))  * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST " & _
                    " where  FormID = '" & FormID & "'"
            ElseIf STypes.Region = 0 Then
                ' This is the Region 0 form of the same reset, and it uses the same CGST/SGST
                ' split over (CGST + SGST + 100) without cess or rounding.
                sqlQuery = "UPDATE tran2 set AfterDiscount =0 ,Amount = 0 , NetPriceMU = ListPriceMU ,NetPriceAU = ListPriceAU ,NetPriceSU = ListPriceSU, IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , SGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , GSTIGST_AMT = 0, GSTCGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , GSTSGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) * CurrencyRate , SGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) * CurrencyRate , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST " & _
                    " where  FormID = '" & FormID & "'"
            End If

            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            CvsetLoadDataFromInsertGrid(1000)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)
        ElseIf STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TaxMRPMode = 1 And STypes.TaxType = 2 And (STypes.Region = 1 Or STypes.Region = 0) Then
            ' For exclusive MRP pricing in mode 1, these statements are the same ones built by the
            ' inclusive MRP branches.
            If STypes.Region = 1 Then
                sqlQuery = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100)   , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100) , GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = ((ListPriceMU * MainQty) -(ListPriceMU * MainQty /(ItemOrginalTaxCategory_IGST +  100 )) * (100))  * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" & _
                    " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
            ElseIf STypes.Region = 0 Then
                sqlQuery = "UPDATE tran2 set IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , SGSTAmt = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , GSTIGST_AMT = 0, GSTCGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) , GSTSGST_AMT = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_CGST ) * CurrencyRate , SGSTAmt_MultiCurr = (ListPriceMU * MainQty /(ItemOrginalTaxCategory_CGST + ItemOrginalTaxCategory_SGST + 100 ) * ItemOrginalTaxCategory_SGST ) * CurrencyRate , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST" & _
                    " , Amount = ListPriceMU * MainQty where  FormID = '" & FormID & "'"
            End If
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            CvsetLoadDataFromInsertGrid(1000)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)
        ElseIf STypes.TaxInclu = False And STypes.TaxType = 2 And STypes.Region = 1 Then
            sqlQuery = ""
            ' Tax is added on top of ListPriceMU * MainQty. For example, 100 at 18% gives IGSTAmt
            ' 18.
            sqlQuery = "UPDATE tran2 set IGSTPer = ItemOrginalTaxCategory_IGST , CGSTPer = 0, SGSTPer = 0  , IGSTAmt = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 )  , CGSTAmt =0 , SGSTAmt = 0 , GSTIGST_AMT = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 ), GSTCGST_AMT = 0 , GSTSGST_AMT = 0 , IGSTAmt_MultiCurr = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 ) * CurrencyRate , CGSTAmt_MultiCurr = 0 , SGSTAmt_MultiCurr = 0 , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST "
            ' NetAmt is list total plus tax, so 100 + 18 = 118. AmtBeforeTax, by contrast, is
            ' based on NetPriceAllUnit and not ListPriceMU, so the two differ when the net price
            ' differs from the list price.
            sqlQuery += " , AmtBeforeTax = NetPriceAllUnit * MainQty, Amount = 0 , NetAmt = (ListPriceMU * MainQty ) +  (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 ) , TaxAmt = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 ) , AmtBeforTax_MultiCurr = (NetPriceAllUnit * MainQty) * CurrencyRate , TaxAmt_MultiCurr   = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 )  * CurrencyRate where  FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            ' The summary's TaxAmt and ActualAmt subtract tax from NetAmt, so the example gives
            ' 118 - 18 = 100.
            sqlQuery = "UPDATE   GSTSummary g,  tran2 t SET   g.IGSTAmt = t.GSTIGST_AMT , g.CGSTAmt =0 , g.SGSTAmt = 0  , g.SurchargeAmt = t.CessIGSTAmt, g.ACessAmt = t.ACessIGSTAmt" & _
                       " , g.TaxAmt = (t.NetAmt - (t.GSTIGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt))  , g.ActualAmt = (t.NetAmt - (t.GSTIGST_AMT + t.CessIGSTAmt + t.ACessIGSTAmt)) " & _
                       ", g.STPTCode = " & STypes.MasterCode & _
                       " , g.IGSTPer = t.IGSTPer , g.CGSTPer = t.CGSTPer, g.SGSTPer = t.SGSTPer WHERE  g.srno = t.srno  and  g.FormID = '" & FormID & "' and t.FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)

            CvsetLoadDataFromInsertGrid(1000)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)
        ElseIf STypes.TaxInclu = False And STypes.TaxType = 2 And STypes.Region = 0 Then
            sqlQuery = ""
            ' For Region 0 exclusive pricing, each half is computed on the list total. For
            ' example, 100 at 9% CGST and 9% SGST gives 9 and 9.
            sqlQuery = "UPDATE tran2 set IGSTPer = 0 , CGSTPer = ItemOrginalTaxCategory_CGST, SGSTPer = ItemOrginalTaxCategory_SGST  , IGSTAmt = 0  , CGSTAmt = (ListPriceMU * MainQty * ItemOrginalTaxCategory_CGST/100 ) , SGSTAmt = (ListPriceMU * MainQty * ItemOrginalTaxCategory_SGST/100 ) , GSTIGST_AMT = 0, GSTCGST_AMT = (ListPriceMU * MainQty * ItemOrginalTaxCategory_CGST/100 ) , GSTSGST_AMT = (ListPriceMU * MainQty * ItemOrginalTaxCategory_SGST/100 ) , IGSTAmt_MultiCurr = 0 , CGSTAmt_MultiCurr = (ListPriceMU * MainQty * ItemOrginalTaxCategory_CGST/100 ) * CurrencyRate , SGSTAmt_MultiCurr = (ListPriceMU * MainQty * ItemOrginalTaxCategory_SGST/100 ) * CurrencyRate , GSTIGST = ItemOrginalTaxCategory_IGST , GSTCGST = ItemOrginalTaxCategory_CGST, GSTSGST = ItemOrginalTaxCategory_SGST "
            ' The TaxAmt set here uses the IGST rate, but the next statement overwrites both
            ' TaxAmt and TaxAmt_MultiCurr.
            sqlQuery += " , AmtBeforeTax = NetPriceAllUnit * MainQty, Amount = 0  , TaxAmt = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 ) , AmtBeforTax_MultiCurr = (NetPriceAllUnit * MainQty) * CurrencyRate , TaxAmt_MultiCurr   = (ListPriceMU * MainQty * ItemOrginalTaxCategory_IGST/100 )  * CurrencyRate where  FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            ' This step recomputes TaxAmt as CGST + SGST and NetAmt as AmtBeforeTax plus that sum.
            ' In the example that is 18 and 100 + 18 = 118.
            sqlQuery = "UPDATE tran2 set TaxAmt = (CGSTAmt + SGSTAmt )  , TaxAmt_MultiCurr   = (CGSTAmt + SGSTAmt )  * CurrencyRate , NetAmt = AmtBeforeTax + (CGSTAmt + SGSTAmt )  where  FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            ' In this branch the summary's TaxAmt and ActualAmt take AmtBeforeTax directly, with
            ' no subtraction.
            sqlQuery = "UPDATE   GSTSummary g,  tran2 t SET   g.IGSTAmt = 0 , g.CGSTAmt = t.GSTCGST_AMT, g.SGSTAmt = t.GSTSGST_AMT , g.SurchargeAmt = t.CessIGSTAmt, g.ACessAmt = t.ACessIGSTAmt" & _
                       " , g.TaxAmt = t.AmtBeforeTax   , g.ActualAmt = t.AmtBeforeTax  " & _
                       ", g.STPTCode = " & STypes.MasterCode & _
                       " , g.IGSTPer = t.IGSTPer , g.CGSTPer = t.CGSTPer, g.SGSTPer = t.SGSTPer WHERE  g.srno = t.srno  and  g.FormID = '" & FormID & "' and t.FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            CvsetLoadDataFromInsertGrid(1000)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)
        ElseIf (STypes.TaxType = 4 Or STypes.TaxType = 7 Or STypes.TaxType = 6 Or STypes.TaxType = 3 Or STypes.TaxType = 1) And (STypes.Region = 1 Or STypes.Region = 0) Then
            Dim I As Integer = 0
            For I = 0 To KpGridW1.Grid.RowCount - 1
                ' The loop stops at the first row whose item-name cell is empty. With rows 0-2
                ' filled and row 3 blank, AllCalculate runs for rows 0, 1 and 2 only.
                If Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                If STypes.Region = 1 Then
                    sqlQuery = ""
                    ' For Region 1, summary rows whose stored IGST rate equals the item's IGST
                    ' rate keep their rates, get TaxRate set and have ZeroTaxType cleared.
                    sqlQuery += "UPDATE GSTSummary set  " & _
                        "ZeroTaxType = 0 " & _
                        ",TaxRate = IGSTPer , IGSTPer = ItemIGSTPer , CGSTPer = ItemCGSTPer " & _
                        ", SGSTPer = ItemSGSTPer where ItemIGSTPer = IGSTPer and  FormID = '" & FormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                    sqlQuery = ""
                    ' Summary rows whose item IGST rate differs from the stored rate have every
                    ' rate and amount set to zero.
                    sqlQuery += "UPDATE GSTSummary set  " & _
                        "ZeroTaxType = 0 " & _
                        ",TaxRate = 0 , IGSTPer = 0 , CGSTPer = 0 , SGSTPer = 0 , IGSTAmt =0 , CGSTAmt = 0 , SGSTAmt =0, SurchargeAmt=0 , ACessAmt =0 where ItemIGSTPer <> IGSTPer and  FormID = '" & FormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                ElseIf STypes.Region = 0 Then
                    sqlQuery = ""
                    ' For Region 0, rows whose item CGST rate matches take TaxRate from CGSTPer
                    ' and refresh their IGST and CGST rates.
                    sqlQuery += "UPDATE GSTSummary set " & _
                        "ZeroTaxType = 0 " & _
                        ", TaxRate = CGSTPer , IGSTPer = ItemIGSTPer , CGSTPer = ItemCGSTPer " & _
                        " where ItemCGSTPer = CGSTPer and  FormID = '" & FormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)

                    sqlQuery = ""
                    ' Rows whose SGST rate matches refresh SGSTPer, and TaxRate is again taken
                    ' from CGSTPer.
                    sqlQuery += "UPDATE GSTSummary set " & _
                        "ZeroTaxType = 0 " & _
                        ", TaxRate = CGSTPer , IGSTPer = ItemIGSTPer " & _
                        " , SGSTPer = ItemSGSTPer where ItemSGSTPer = SGSTPer and  FormID = '" & FormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)

                    sqlQuery = ""
                    ' Rows are zeroed only when both CGST and SGST differ. A row where exactly one
                    ' of them differs keeps its values.
                    sqlQuery += "UPDATE GSTSummary set  " & _
                        "ZeroTaxType = 0 " & _
                        ",TaxRate = 0 , IGSTPer = 0 , CGSTPer = 0 , SGSTPer = 0 , IGSTAmt =0 , CGSTAmt = 0 , SGSTAmt =0, SurchargeAmt=0 , ACessAmt =0 where ItemCGSTPer <> CGSTPer and  ItemSGSTPer <> SGSTPer and  FormID = '" & FormID & "'"
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                End If
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                ' AllCalculate receives the current grid row index after the summary statements
                ' for that pass have run.
                Call AllCalculate(I)
            Next
        Else
            ' Every combination not matched above, including any Region other than 0 or 1, is
            ' handled here.
            Call stpt()
        End If

        ' The tax button is shown only when the voucher type is not 5, TaxType is 0 or 1, and
        ' txtSaleType is itself visible. In every other case it is hidden.
        If InventryVchtype <> 5 And (STypes.TaxType = 1 Or STypes.TaxType = 0) Then
            If txtSaleType.Visible = True Then
                Me.cmdTaxF4.Visible = True
            Else
                Me.cmdTaxF4.Visible = False
            End If
        Else
            Me.cmdTaxF4.Visible = False
        End If

        ' The reverse-charge label and field are shown only for TaxType 5.
        If STypes.TaxType = 5 Then
            Me.lblReverse.Visible = True
            Me.txtReverseCharge.Visible = True
        Else
            Me.lblReverse.Visible = False
            Me.txtReverseCharge.Visible = False
        End If

        ' For voucher types 12, 26, 13 and 27 and the four challan modes, this block is skipped
        ' entirely, so the account field keeps whatever visibility and text it already had.
        If InventryVchtype <> 12 And InventryVchtype <> 26 And InventryVchtype <> 13 And InventryVchtype <> 27 And txtMode.TextBox1.Text <> "Purchase Challan" And txtMode.TextBox1.Text <> "Sales Challan" And txtMode.TextBox1.Text <> "Purchase Return Challan" And txtMode.TextBox1.Text <> "Sales Return Challan" Then
            ' The account field is shown only when the AccInfo code maps to "Specify in Voucher".
            ' It is then filled with the name of vchData.STPTSaleAccount; otherwise it is hidden
            ' and its text cleared.
            If MasterStuctures.MasterConstant2StringSTPTType(STypes.AccInfo) = "Specify in Voucher" Then
                Me.lblSalesAcc.Visible = True : Me.txtSalesAccount.Visible = True
                txtSalesAccount.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(vchData.STPTSaleAccount)
                ' The voucher types listed here label the field as a sale account, and all others
                ' label it as a purchase account.
                If InventryVchtype = 9 Or InventryVchtype = 12 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
                    lblSalesAcc.Text = "Sale Acc"
                Else
                    lblSalesAcc.Text = "Purchase Acc"
                End If
            Else
                Me.lblSalesAcc.Visible = False : Me.txtSalesAccount.Visible = False : txtSalesAccount.TextBox1.Text = ""
            End If
        End If
        ' This flag is cleared only when the method reaches its end. If any earlier statement
        ' throws, the flag keeps its previous value.
        WaitAsyncEnterResponse = False

    End Function
End Class
