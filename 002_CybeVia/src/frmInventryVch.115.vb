' Builds the per-rate tax summary grid and its total labels on the inventory voucher form from the
' gstsummary rows stored under the form's FormID. A single SQL shape groups those rows by tax rate
' and split percentages, sums taxable, integrated, central, state and cess amounts, and orders the
' groups by the first serial number at which each rate appeared. The company flags (Nepali company
' or VAT type versus GST) pick one of two near-identical branches, and within each, STypes.Region
' with the cess settings picks a column layout. Each layout clears and rebuilds TaxList, adds one
' row per group, and writes running totals into lblTotalTaxSummary, lblTotalsIGST and, in some
' layouts, lblTotalsSGST.
Imports AxWBCXCLib

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "GstCess Change on Date 04-04-2018"
    ''' <summary>
    ''' Returns nothing and reports no error; the result is the state of TaxList and the total
    ''' labels. The visibility test decides whether any summary is shown, the company flags then
    ''' choose GST or VAT captions, and Region plus the cess settings choose the columns.
    ''' </summary>
    Private Sub LoadListGstDetails()
        ' With the sale-type box hidden the summary does not apply, so the tax controls are
        ' hidden, lblTotals shows N.A and nothing is queried. Nothing later in this method sets
        ' these controls visible again except lblTotalsSGST, so a later call with the box visible
        ' does not restore them here.
        If txtSaleType.Visible = False Then
            KpBackScreen1.lbl_Short21.Visible = False
            cmdTaxF4.Visible = False
            TaxList.Visible = False
            lblTotalsSGST.Visible = False
            lblTotalsIGST.Visible = False
            lblTotalTaxSummary.Visible = False
            lblTotals.Text = "N.A"
            Exit Sub
        End If

        ' Any exception from a query, a field read or the formatting lands in the empty Catch, so
        ' the method ends silently and TaxList keeps whatever columns and rows were added before
        ' the failure.
        Try
            ' Doubles single quotes so FormID can sit inside the quoted SQL literals below, e.g.
            ' A'1 becomes A''1.
            Dim SqlFormID As String = Replace(FormID, "'", "''")
            ' GST branch, taken when the company is not Nepali and its GSTType is not "VAT"; the
            ' ElseIf further down is its exact complement, so one of the two branches always runs.
            ' The four Ifs inside are independent rather than chained, so a later matching block
            ' rebuilds TaxList over an earlier one, and a Region that is neither SIGST nor SGST
            ' leaves TaxList and the labels as they were.
            If (Not NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany And NewGlobalConstant.CompanyInfoIxdatix.GSTType <> "VAT") Then
                ' Inter-state layout without cess: rate, taxable and IGST columns. It is keyed on
                ' STypes.Cess = 0 rather than on ConfGSTVij.EnableCess, so when Cess is 0 but
                ' EnableCess is True the SIGST-with-cess block further down also runs and its
                ' four-column layout replaces this one.
                If STypes.Region = stcStates.SIGST And STypes.Cess = 0 Then
                    Dim strTax() As String
                    Dim Taxitem As ListViewItem
                    ' Clearing both items and columns lets each layout define its own column set;
                    ' every layout starts this way, so no column from an earlier layout survives.
                    TaxList.Items.Clear()
                    TaxList.Columns.Clear()
                    TaxList.Refresh()
                    ' Column widths here and the Left positions given to the total labels just
                    ' below are set separately per layout, so changing a width here does not move
                    ' any label.
                    TaxList.Columns.Add("Tax Rate", 70, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Taxable", 160, HorizontalAlignment.Right)
                    TaxList.Columns.Add("IGST", 110, HorizontalAlignment.Right)
                    lblTotalTaxSummary.Left = 130
                    lblTotalsIGST.Left = 250
                    ' This layout has a single tax total, so the second total label is hidden.
                    lblTotalsSGST.Visible = False
                    ' New String(6) gives seven slots, indexes 0 to 6, and each ListViewItem is
                    ' built from all seven, though only the first three appear under columns in
                    ' this layout.
                    strTax = New String(6) {}
                    TaxList.View = View.Details
                    TaxList.GridLines = True
                    TaxList.FullRowSelect = True
                    Dim RsTaxDetail As ADODB.Recordset
                    RsTaxDetail = New ADODB.Recordset
                    ' The inner query groups this FormID's gstsummary rows by taxrate and the
                    ' three percentages, summing taxamt, igstamt, cgstamt and sgstamt as TA, IG,
                    ' CG and SG; ss is the lowest srno carrying that taxrate, so ORDER BY ss lists
                    ' rates in first-appearance order. Example: srno 1 at 18, srno 2 at 5, srno 3
                    ' at 18 gives an 18 group (ss 1, sums of srno 1 and 3) before a 5 group (ss
                    ' 2). Groups sharing a taxrate but differing in split share one ss, so their
                    ' relative order is not fixed.
                    RsTaxDetail = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG " & _
                                                            ",(select top 1 srno from gstsummary where  FormID = '" + SqlFormID + "' and taxrate=v.taxrate order by srno) as ss " & _
                                                            "from gstsummary as v where  FormID = '" + SqlFormID + "' " & _
                                                            " group by  taxrate,igstper,cgstper,sgstper order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                    ' Totals add the raw field values rather than the formatted cell text, so they
                    ' keep full precision until formatted for the labels.
                    Dim TotalTA As Double = 0
                    Dim TotalIG As Double = 0
                    ' One list row per group; an empty result leaves TaxList with headers only and
                    ' both totals formatted from 0.
                    While Not RsTaxDetail.EOF
                        ' The array is reused for every row, so its slots are reset before filling
                        ' to keep the previous group's text out of this row.
                        strTax(0) = ""
                        strTax(1) = ""
                        strTax(2) = ""
                        strTax(3) = ""
                        strTax(4) = ""
                        ' The rate column shows the integrated percentage with a percent sign,
                        ' e.g. 18 becomes "18%".
                        strTax(0) = RsTaxDetail.Fields("igstper").Value & "%"
                        strTax(1) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalTA = TotalTA + RsTaxDetail.Fields("TA").Value
                        strTax(2) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("IG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalIG = TotalIG + RsTaxDetail.Fields("IG").Value
                        ' Any commas in the formatted cell text are removed, while the total
                        ' labels get the formatter's output unchanged.
                        strTax(1) = Replace(strTax(1), ",", "")
                        strTax(2) = Replace(strTax(2), ",", "")
                        Taxitem = New ListViewItem(strTax)
                        TaxList.Items.Add(Taxitem)
                        RsTaxDetail.MoveNext()
                    End While
                    ' Here lblTotalsIGST holds the IGST total; the intra-state layouts reuse the
                    ' same label for the CGST total.
                    lblTotalTaxSummary.Text = GlobalConstant.KPCurrencyFormat(TotalTA, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    lblTotalsIGST.Text = GlobalConstant.KPCurrencyFormat(TotalIG, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' Intra-state layout without cess: rate, taxable, CGST and a fourth column
                ' captioned UTGST for a union-territory company and SGST otherwise; the amounts
                ' under it are the same SG sums either way.
                If STypes.Region = stcStates.SGST And GlobalConstant.ConfGSTVij.EnableCess = False Then
                    Dim strTax() As String
                    Dim Taxitem As ListViewItem
                    TaxList.Items.Clear()
                    TaxList.Columns.Clear()
                    TaxList.Refresh()
                    TaxList.Columns.Add("Tax Rate", 80, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Taxable", 120, HorizontalAlignment.Right)
                    TaxList.Columns.Add("CGST", 60, HorizontalAlignment.Right)
                    If NewGlobalConstant.CompanyInfoIxdatix.UTState = True Then
                        TaxList.Columns.Add("UTGST", 60, HorizontalAlignment.Right)
                    Else
                        TaxList.Columns.Add("SGST", 60, HorizontalAlignment.Right)
                    End If
                    ' Three total labels are placed for this layout, with lblTotalsSGST shown for
                    ' the SGST total.
                    lblTotalTaxSummary.Left = 110
                    lblTotalsIGST.Left = 180
                    lblTotalsSGST.Left = 250
                    lblTotalsSGST.Visible = True
                    If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany = True Then
                        lblTotalsSGST.Visible = False
                    End If

                    strTax = New String(6) {}
                    TaxList.View = View.Details
                    TaxList.GridLines = True
                    TaxList.FullRowSelect = True
                    Dim RsTaxDetail As ADODB.Recordset
                    RsTaxDetail = New ADODB.Recordset
                    ' Same grouped query as the inter-state layout; here the CG and SG sums feed
                    ' the split columns.
                    RsTaxDetail = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG " & _
                                                            ",(select top 1 srno from gstsummary where  FormID = '" + SqlFormID + "' and taxrate=v.taxrate order by srno) as ss " & _
                                                            "from gstsummary as v where  FormID = '" + SqlFormID + "'" & _
                                                            " group by  taxrate,igstper,cgstper,sgstper order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                    Dim TotalTA As Double = 0
                    Dim TotalCG As Double = 0
                    Dim TotalSG As Double = 0
                    While Not RsTaxDetail.EOF
                        strTax(0) = ""
                        strTax(1) = ""
                        strTax(2) = ""
                        strTax(3) = ""
                        strTax(4) = ""
                        ' Caption from the stored percentages: cgstper 9 and sgstper 9 give "9 +
                        ' 9%". When exactly one summed amount is zero, that side is written as 0,
                        ' e.g. CG 0 and SG 45 with sgstper 9 gives "0 + 9%"; when both are zero,
                        ' both percentages are shown as stored.
                        If (RsTaxDetail.Fields("CG").Value = 0 And RsTaxDetail.Fields("SG").Value = 0) Then
                            strTax(0) = RsTaxDetail.Fields("cgstper").Value & " + " & RsTaxDetail.Fields("sgstper").Value & "%"
                        ElseIf RsTaxDetail.Fields("CG").Value = 0 Then
                            strTax(0) = "0 + " & RsTaxDetail.Fields("sgstper").Value & "%"
                        ElseIf RsTaxDetail.Fields("SG").Value = 0 Then
                            strTax(0) = RsTaxDetail.Fields("cgstper").Value & " + 0 %"
                        Else
                            strTax(0) = RsTaxDetail.Fields("cgstper").Value & " + " & RsTaxDetail.Fields("sgstper").Value & "%"
                        End If
                        strTax(1) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalTA = TotalTA + RsTaxDetail.Fields("TA").Value
                        strTax(2) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("CG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalCG = TotalCG + RsTaxDetail.Fields("CG").Value
                        strTax(3) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("SG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalSG = TotalSG + RsTaxDetail.Fields("SG").Value
                        ' Amount cells lose their commas as in the inter-state layout.
                        strTax(1) = Replace(strTax(1), ",", "")
                        strTax(2) = Replace(strTax(2), ",", "")
                        strTax(3) = Replace(strTax(3), ",", "")
                        Taxitem = New ListViewItem(strTax)
                        TaxList.Items.Add(Taxitem)
                        RsTaxDetail.MoveNext()
                    End While
                    ' In this layout lblTotalsIGST carries the CGST total and lblTotalsSGST the
                    ' SGST total.
                    lblTotalTaxSummary.Text = GlobalConstant.KPCurrencyFormat(TotalTA, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    lblTotalsIGST.Text = GlobalConstant.KPCurrencyFormat(TotalCG, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    lblTotalsSGST.Text = GlobalConstant.KPCurrencyFormat(TotalSG, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' Inter-state layout with cess enabled: adds a Cess column after IGST.
                If STypes.Region = stcStates.SIGST And GlobalConstant.ConfGSTVij.EnableCess = True Then
                    Dim strTax() As String
                    Dim Taxitem As ListViewItem
                    TaxList.Items.Clear()
                    TaxList.Columns.Clear()
                    TaxList.Refresh()
                    TaxList.Columns.Add("Tax Rate", 100, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Taxable", 120, HorizontalAlignment.Right)
                    TaxList.Columns.Add("IGST", 120, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Cess", 60, HorizontalAlignment.Right)

                    strTax = New String(6) {}
                    TaxList.View = View.Details
                    TaxList.GridLines = True
                    TaxList.FullRowSelect = True
                    Dim RsTaxDetail As ADODB.Recordset
                    RsTaxDetail = New ADODB.Recordset
                    ' Also groups by Surcharge and sums SurchargeAmt plus ACessAmt per group as
                    ' CessAmt, so two lines at the same rates but different Surcharge become
                    ' separate rows.
                    RsTaxDetail = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,Surcharge,sum(SurchargeAmt+ACessAmt) as CessAmt,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG " & _
                                                            ",(select top 1 srno from gstsummary where  FormID = '" + SqlFormID + "' and taxrate=v.taxrate order by srno) as ss " & _
                                                            "from gstsummary as v where  FormID = '" + SqlFormID + "' " & _
                                                            " group by  taxrate,igstper,cgstper,sgstper,Surcharge order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                    Dim TotalTA As Double = 0
                    Dim TotalIG As Double = 0
                    Dim TotalCE As Double = 0
                    While Not RsTaxDetail.EOF
                        strTax(0) = ""
                        strTax(1) = ""
                        strTax(2) = ""
                        strTax(3) = ""
                        strTax(4) = ""

                        ' The caption omits the surcharge, so rows split only by Surcharge show
                        ' the same rate text.
                        strTax(0) = RsTaxDetail.Fields("igstper").Value & "%"
                        strTax(1) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalTA = TotalTA + RsTaxDetail.Fields("TA").Value
                        strTax(2) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("IG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalIG = TotalIG + RsTaxDetail.Fields("IG").Value
                        ' Cess sums go in slot 3 under the Cess column; unlike the layouts without
                        ' cess, commas are left in this layout's amount cells.
                        strTax(3) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("CessAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalCE = TotalCE + RsTaxDetail.Fields("CessAmt").Value
                        Taxitem = New ListViewItem(strTax)
                        TaxList.Items.Add(Taxitem)
                        RsTaxDetail.MoveNext()
                    End While
                    ' Only the taxable and IGST totals are set, and label positions and
                    ' lblTotalsSGST visibility are not touched, so they keep whatever an earlier
                    ' layout or call set.
                    lblTotalTaxSummary.Text = GlobalConstant.KPCurrencyFormat(TotalTA, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    lblTotalsIGST.Text = GlobalConstant.KPCurrencyFormat(TotalIG, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' Intra-state layout with cess: five columns, with the state column captioned SGST
                ' regardless of the union-territory flag.
                If STypes.Region = stcStates.SGST And GlobalConstant.ConfGSTVij.EnableCess = True Then
                    Dim strTax() As String
                    Dim Taxitem As ListViewItem
                    TaxList.Items.Clear()
                    TaxList.Columns.Clear()
                    TaxList.Refresh()
                    TaxList.Columns.Add("Tax Rate", 90, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Taxable", 95, HorizontalAlignment.Right)
                    TaxList.Columns.Add("CGST", 95, HorizontalAlignment.Right)
                    TaxList.Columns.Add("SGST", 95, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Cess", 70, HorizontalAlignment.Right)
                    strTax = New String(6) {}
                    TaxList.View = View.Details
                    TaxList.GridLines = True
                    TaxList.FullRowSelect = True
                    Dim RsTaxDetail As ADODB.Recordset
                    RsTaxDetail = New ADODB.Recordset
                    ' Same cess-aware grouped query as the inter-state cess layout.
                    RsTaxDetail = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,Surcharge,sum(SurchargeAmt+ACessAmt) as CessAmt,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG " & _
                                                            ",(select top 1 srno from gstsummary where  FormID = '" + SqlFormID + "' and taxrate=v.taxrate order by srno) as ss " & _
                                                            "from gstsummary as v where  FormID = '" + SqlFormID + "' " & _
                                                            " group by  taxrate,igstper,cgstper,sgstper,Surcharge order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                    Dim TotalTA As Double = 0
                    Dim TotalCG As Double = 0
                    Dim TotalSG As Double = 0
                    Dim TotalCE As Double = 0
                    While Not RsTaxDetail.EOF
                        strTax(0) = ""
                        strTax(1) = ""
                        strTax(2) = ""
                        strTax(3) = ""
                        strTax(4) = ""
                        strTax(5) = ""
                        ' Caption joins central, state and surcharge percentages: cgstper 9,
                        ' sgstper 9, Surcharge 1 give "9+9+1%". A zero CG sum is tested first and
                        ' forces the central part to 0, e.g. "0+9+1%", so when both CG and SG are
                        ' zero the caption still starts with "0+" and shows sgstper.
                        If RsTaxDetail.Fields("CG").Value = 0 Then
                            strTax(0) = "0+" & RsTaxDetail.Fields("sgstper").Value & "+" & RsTaxDetail.Fields("Surcharge").Value & "%"
                        ElseIf RsTaxDetail.Fields("SG").Value = 0 Then
                            strTax(0) = RsTaxDetail.Fields("cgstper").Value & " +0+" & RsTaxDetail.Fields("Surcharge").Value & "%"
                        Else
                            strTax(0) = RsTaxDetail.Fields("cgstper").Value & "+" & RsTaxDetail.Fields("sgstper").Value & "+" & RsTaxDetail.Fields("Surcharge").Value & "%"
                        End If

                        strTax(1) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalTA = TotalTA + RsTaxDetail.Fields("TA").Value
                        strTax(2) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("CG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalCG = TotalCG + RsTaxDetail.Fields("CG").Value
                        strTax(3) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("SG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalSG = TotalSG + RsTaxDetail.Fields("SG").Value
                        ' CessAmt fills slot 4, under the fifth column, Cess.
                        strTax(4) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("CessAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalCE = TotalCE + RsTaxDetail.Fields("CessAmt").Value
                        Taxitem = New ListViewItem(strTax)
                        TaxList.Items.Add(Taxitem)
                        RsTaxDetail.MoveNext()
                    End While
                    ' Taxable, CGST and SGST totals are written first and the labels are
                    ' positioned after, in this layout only.
                    lblTotalTaxSummary.Text = GlobalConstant.KPCurrencyFormat(TotalTA, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    lblTotalsIGST.Text = GlobalConstant.KPCurrencyFormat(TotalCG, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    lblTotalsSGST.Text = GlobalConstant.KPCurrencyFormat(TotalSG, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ' lblTotalsSGST is made visible again since the single-tax layouts hide it.
                    lblTotalsSGST.Visible = True

                    lblTotalTaxSummary.Left = 90
                    lblTotalsIGST.Left = 195
                    lblTotalsSGST.Left = 295
                End If

            ElseIf (NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Or NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT") Then
                ' VAT branch, taken for a Nepali company or a GSTType of "VAT": the same four
                ' conditions and the same queries as the GST branch, with single-tax columns
                ' captioned VAT. This first If is also keyed on STypes.Cess = 0, so the
                ' SIGST-with-cess block below can likewise rebuild the list after it.
                If STypes.Region = stcStates.SIGST And STypes.Cess = 0 Then
                    Dim strTax() As String
                    Dim Taxitem As ListViewItem
                    TaxList.Items.Clear()
                    TaxList.Columns.Clear()
                    TaxList.Refresh()
                    TaxList.Columns.Add("Tax Rate", 70, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Taxable", 160, HorizontalAlignment.Right)
                    ' The VAT column shows the IG sums, and the rate column the integrated
                    ' percentage.
                    TaxList.Columns.Add("VAT", 110, HorizontalAlignment.Right)
                    lblTotalTaxSummary.Left = 130
                    lblTotalsIGST.Left = 250
                    ' Only one tax total exists in this layout, so the second total label is
                    ' hidden.
                    lblTotalsSGST.Visible = False
                    strTax = New String(6) {}
                    TaxList.View = View.Details
                    TaxList.GridLines = True
                    TaxList.FullRowSelect = True
                    Dim RsTaxDetail As ADODB.Recordset
                    RsTaxDetail = New ADODB.Recordset
                    RsTaxDetail = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG " & _
                                                            ",(select top 1 srno from gstsummary where  FormID = '" + SqlFormID + "' and taxrate=v.taxrate order by srno) as ss " & _
                                                            "from gstsummary as v where  FormID = '" + SqlFormID + "' " & _
                                                            " group by  taxrate,igstper,cgstper,sgstper order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                    Dim TotalTA As Double = 0
                    Dim TotalIG As Double = 0
                    While Not RsTaxDetail.EOF
                        strTax(0) = ""
                        strTax(1) = ""
                        strTax(2) = ""
                        strTax(3) = ""
                        strTax(4) = ""
                        strTax(0) = RsTaxDetail.Fields("igstper").Value & "%"
                        strTax(1) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalTA = TotalTA + RsTaxDetail.Fields("TA").Value
                        strTax(2) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("IG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalIG = TotalIG + RsTaxDetail.Fields("IG").Value
                        strTax(1) = Replace(strTax(1), ",", "")
                        strTax(2) = Replace(strTax(2), ",", "")
                        Taxitem = New ListViewItem(strTax)
                        TaxList.Items.Add(Taxitem)
                        RsTaxDetail.MoveNext()
                    End While
                    lblTotalTaxSummary.Text = GlobalConstant.KPCurrencyFormat(TotalTA, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    lblTotalsIGST.Text = GlobalConstant.KPCurrencyFormat(TotalIG, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' Intra-state VAT layout without cess: three columns, the VAT column filled from
                ' the CG sums; lblTotalsSGST is hidden and lblTotalsIGST shows the CG total.
                If STypes.Region = stcStates.SGST And GlobalConstant.ConfGSTVij.EnableCess = False Then
                    Dim strTax() As String
                    Dim Taxitem As ListViewItem
                    TaxList.Items.Clear()
                    TaxList.Columns.Clear()
                    TaxList.Refresh()
                    TaxList.Columns.Add("Tax Rate", 80, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Taxable", 120, HorizontalAlignment.Right)
                    TaxList.Columns.Add("VAT", 60, HorizontalAlignment.Right)

                    lblTotalTaxSummary.Left = 110
                    lblTotalsIGST.Left = 180
                    lblTotalsSGST.Visible = False
                    strTax = New String(6) {}
                    TaxList.View = View.Details
                    TaxList.GridLines = True
                    TaxList.FullRowSelect = True
                    Dim RsTaxDetail As ADODB.Recordset
                    RsTaxDetail = New ADODB.Recordset
                    RsTaxDetail = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG " & _
                                                            ",(select top 1 srno from gstsummary where  FormID = '" + SqlFormID + "' and taxrate=v.taxrate order by srno) as ss " & _
                                                            "from gstsummary as v where  FormID = '" + SqlFormID + "'" & _
                                                            " group by  taxrate,igstper,cgstper,sgstper order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                    Dim TotalTA As Double = 0
                    Dim TotalCG As Double = 0
                    Dim TotalSG As Double = 0
                    While Not RsTaxDetail.EOF
                        strTax(0) = ""
                        strTax(1) = ""
                        strTax(2) = ""
                        strTax(3) = ""
                        strTax(4) = ""
                        ' Caption shows only cgstper, e.g. "13 %", in every case except a zero CG
                        ' sum with a nonzero SG sum, which gives "0 + " and sgstper, like "0 +
                        ' 13%".
                        If (RsTaxDetail.Fields("CG").Value = 0 And RsTaxDetail.Fields("SG").Value = 0) Then
                            strTax(0) = RsTaxDetail.Fields("cgstper").Value & " %"
                        ElseIf RsTaxDetail.Fields("CG").Value = 0 Then
                            strTax(0) = "0 + " & RsTaxDetail.Fields("sgstper").Value & "%"
                        ElseIf RsTaxDetail.Fields("SG").Value = 0 Then
                            strTax(0) = RsTaxDetail.Fields("cgstper").Value & " %"
                        Else
                            strTax(0) = RsTaxDetail.Fields("cgstper").Value & " %"
                        End If
                        strTax(1) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalTA = TotalTA + RsTaxDetail.Fields("TA").Value
                        strTax(2) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("CG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalCG = TotalCG + RsTaxDetail.Fields("CG").Value
                        strTax(3) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("SG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalSG = TotalSG + RsTaxDetail.Fields("SG").Value
                        ' Amount cells lose their commas as in the other layouts without cess.
                        strTax(1) = Replace(strTax(1), ",", "")
                        strTax(2) = Replace(strTax(2), ",", "")
                        strTax(3) = Replace(strTax(3), ",", "")
                        Taxitem = New ListViewItem(strTax)
                        TaxList.Items.Add(Taxitem)
                        RsTaxDetail.MoveNext()
                    End While
                    ' Besides the taxable total, lblTotalsIGST with the CG total is the only total
                    ' set in this layout.
                    lblTotalTaxSummary.Text = GlobalConstant.KPCurrencyFormat(TotalTA, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    lblTotalsIGST.Text = GlobalConstant.KPCurrencyFormat(TotalCG, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' Inter-state VAT layout with cess: same columns, captions and query as the GST
                ' inter-state cess layout, keeping the IGST caption.
                If STypes.Region = stcStates.SIGST And GlobalConstant.ConfGSTVij.EnableCess = True Then
                    Dim strTax() As String
                    Dim Taxitem As ListViewItem
                    TaxList.Items.Clear()
                    TaxList.Columns.Clear()
                    TaxList.Refresh()
                    TaxList.Columns.Add("Tax Rate", 100, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Taxable", 120, HorizontalAlignment.Right)
                    TaxList.Columns.Add("IGST", 120, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Cess", 60, HorizontalAlignment.Right)

                    strTax = New String(6) {}
                    TaxList.View = View.Details
                    TaxList.GridLines = True
                    TaxList.FullRowSelect = True
                    Dim RsTaxDetail As ADODB.Recordset
                    RsTaxDetail = New ADODB.Recordset
                    ' Groups also by Surcharge and sums SurchargeAmt plus ACessAmt as CessAmt, as
                    ' in the GST cess layouts.
                    RsTaxDetail = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,Surcharge,sum(SurchargeAmt+ACessAmt) as CessAmt,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG " & _
                                                            ",(select top 1 srno from gstsummary where  FormID = '" + SqlFormID + "' and taxrate=v.taxrate order by srno) as ss " & _
                                                            "from gstsummary as v where  FormID = '" + SqlFormID + "' " & _
                                                            " group by  taxrate,igstper,cgstper,sgstper,Surcharge order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                    Dim TotalTA As Double = 0
                    Dim TotalIG As Double = 0
                    Dim TotalCE As Double = 0
                    While Not RsTaxDetail.EOF
                        strTax(0) = ""
                        strTax(1) = ""
                        strTax(2) = ""
                        strTax(3) = ""
                        strTax(4) = ""

                        strTax(0) = RsTaxDetail.Fields("igstper").Value & "%"
                        strTax(1) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalTA = TotalTA + RsTaxDetail.Fields("TA").Value
                        strTax(2) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("IG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalIG = TotalIG + RsTaxDetail.Fields("IG").Value
                        ' Cess sums go in slot 3 under the Cess column, without comma stripping.
                        strTax(3) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("CessAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalCE = TotalCE + RsTaxDetail.Fields("CessAmt").Value
                        Taxitem = New ListViewItem(strTax)
                        TaxList.Items.Add(Taxitem)
                        RsTaxDetail.MoveNext()
                    End While
                    lblTotalTaxSummary.Text = GlobalConstant.KPCurrencyFormat(TotalTA, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    lblTotalsIGST.Text = GlobalConstant.KPCurrencyFormat(TotalIG, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' Intra-state VAT layout with cess: four columns captioned Tax Rate, Taxable, CGST
                ' and Cess, with no state column.
                If STypes.Region = stcStates.SGST And GlobalConstant.ConfGSTVij.EnableCess = True Then
                    Dim strTax() As String
                    Dim Taxitem As ListViewItem
                    TaxList.Items.Clear()
                    TaxList.Columns.Clear()
                    TaxList.Refresh()
                    TaxList.Columns.Add("Tax Rate", 90, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Taxable", 95, HorizontalAlignment.Right)
                    TaxList.Columns.Add("CGST", 95, HorizontalAlignment.Right)
                    TaxList.Columns.Add("Cess", 70, HorizontalAlignment.Right)
                    strTax = New String(6) {}
                    TaxList.View = View.Details
                    TaxList.GridLines = True
                    TaxList.FullRowSelect = True
                    Dim RsTaxDetail As ADODB.Recordset
                    RsTaxDetail = New ADODB.Recordset
                    RsTaxDetail = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,Surcharge,sum(SurchargeAmt+ACessAmt) as CessAmt,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG " & _
                                                            ",(select top 1 srno from gstsummary where  FormID = '" + SqlFormID + "' and taxrate=v.taxrate order by srno) as ss " & _
                                                            "from gstsummary as v where  FormID = '" + SqlFormID + "' " & _
                                                            " group by  taxrate,igstper,cgstper,sgstper,Surcharge order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                    Dim TotalTA As Double = 0
                    Dim TotalCG As Double = 0
                    Dim TotalSG As Double = 0
                    Dim TotalCE As Double = 0
                    While Not RsTaxDetail.EOF
                        strTax(0) = ""
                        strTax(1) = ""
                        strTax(2) = ""
                        strTax(3) = ""
                        strTax(4) = ""
                        strTax(5) = ""
                        ' Caption follows the GST cess rule: cgstper, sgstper and Surcharge joined
                        ' with plus signs, a zero CG sum checked first and written as 0.
                        If RsTaxDetail.Fields("CG").Value = 0 Then
                            strTax(0) = "0+" & RsTaxDetail.Fields("sgstper").Value & "+" & RsTaxDetail.Fields("Surcharge").Value & "%"
                        ElseIf RsTaxDetail.Fields("SG").Value = 0 Then
                            strTax(0) = RsTaxDetail.Fields("cgstper").Value & " +0+" & RsTaxDetail.Fields("Surcharge").Value & "%"
                        Else
                            strTax(0) = RsTaxDetail.Fields("cgstper").Value & "+" & RsTaxDetail.Fields("sgstper").Value & "+" & RsTaxDetail.Fields("Surcharge").Value & "%"
                        End If

                        strTax(1) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalTA = TotalTA + RsTaxDetail.Fields("TA").Value
                        strTax(2) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("CG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalCG = TotalCG + RsTaxDetail.Fields("CG").Value
                        ' Slots differ from the GST cess layout: CG goes to slot 2, CessAmt to
                        ' slot 3 under the Cess column, and the SG sum to slot 4.
                        strTax(4) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("SG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalSG = TotalSG + RsTaxDetail.Fields("SG").Value
                        strTax(3) = GlobalConstant.KPCurrencyFormat(RsTaxDetail.Fields("CessAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        TotalCE = TotalCE + RsTaxDetail.Fields("CessAmt").Value
                        Taxitem = New ListViewItem(strTax)
                        TaxList.Items.Add(Taxitem)
                        RsTaxDetail.MoveNext()
                    End While
                    ' Only the taxable and CGST totals are set; lblTotalsSGST is left as an
                    ' earlier layout or call set it.
                    lblTotalTaxSummary.Text = GlobalConstant.KPCurrencyFormat(TotalTA, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    lblTotalsIGST.Text = GlobalConstant.KPCurrencyFormat(TotalCG, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ' Positions match the GST intra-state cess layout for the two labels used
                    ' here.
                    lblTotalTaxSummary.Left = 90
                    lblTotalsIGST.Left = 195
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
