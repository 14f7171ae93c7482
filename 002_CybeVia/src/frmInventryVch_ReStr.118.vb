' Builds the per-rate tax breakdown in TaxList for the current voucher and writes the column
' totals into the summary labels. The layout is picked from three inputs: whether the company is a
' Nepali or VAT company, STypes.Region, and a cess setting. Each layout rebuilds the list columns,
' reads grouped sums for this form's FormID from the gstsummary table through
' C_EQ.RunTmpSqlQueryExecute, and adds one row per group. The gstsummary rows for FormID must
' already exist, and the first grid row must hold an item name, or the list ends up with headers
' only. When txtSaleType is hidden, the whole tax panel is hidden instead.
Imports ADODB
Imports System.Drawing.Printing
Imports BarcodeLib
Imports ThoughtWorks
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Refreshes TaxList and the total labels from gstsummary. It can be called repeatedly, because
    ''' every layout clears items and columns before adding new ones. Region 1 layouts show one IGST
    ''' (or VAT) amount per rate. Region 0 layouts split the amount into CGST and SGST (or UTGST)
    ''' columns. The cess layouts add a Cess column and also group by Surcharge.
    ''' </summary>
    Private Sub LoadListGstDetails()
        ' With the sale-type box hidden, every tax control is hidden, lblTotals reads "N.A" and no
        ' query runs.
        If Not Me.txtSaleType.Visible Then
            Me.KpBackScreen1.lbl_Short21.Visible = False
            Me.cmdTaxF4.Visible = False
            Me.TaxList.Visible = False
            Me.lblTotalsSGST.Visible = False
            Me.lblTotalsIGST.Visible = False
            Me.lblTotalTaxSummary.Visible = False
            Me.lblTotals.Text = "N.A"
        Else
            ' Any exception from the query or from reading fields ends the refresh at that point
            ' with no message. Rows already added stay in the list, and labels not yet written
            ' keep their previous text.
            Try
                ' VB And evaluates both sides here. The GST branches run only for a non-Nepali
                ' company whose GSTType is not "VAT", and every other company goes to the VAT
                ' branches below.
                If Not NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany And NewGlobalConstant.CompanyInfoIxdatix.GSTType <> "VAT" Then
                    ' Region 1 with STypes.Cess 0 gets the plain IGST layout, and Region 0 without
                    ' EnableCess gets CGST/SGST; the next two branches take the cess cases. Some
                    ' inputs match no branch: Region 1 with a non-zero STypes.Cess and EnableCess
                    ' off, or any Region other than 0 or 1. In those cases TaxList and the labels
                    ' keep what the last call put there.
                    If STypes.Region = 1 And STypes.Cess = 0 Then
                        ' Clearing items and then columns first keeps a previous layout's headers
                        ' and rows from mixing with this one.
                        Me.TaxList.Items.Clear()
                        Me.TaxList.Columns.Clear()
                        Me.TaxList.Refresh()
                        Me.TaxList.Columns.Add("Tax Rate", 70, HorizontalAlignment.Right)
                        Me.TaxList.Columns.Add("Taxable", 160, HorizontalAlignment.Right)
                        Me.TaxList.Columns.Add("IGST", 110, HorizontalAlignment.Right)
                        ' The total labels are placed under their columns. With widths 70, 160 and
                        ' 110, Taxable spans 70 to 230 and IGST spans 230 to 340, so the labels
                        ' sit at 130 and 250. SGST has no column here, so its label is hidden.
                        Me.lblTotalTaxSummary.Left = 130
                        Me.lblTotalsIGST.Left = 250
                        Me.lblTotalsSGST.Visible = False

                        ' Seven slots. Each ListViewItem built from it gets one subitem per slot,
                        ' and slots past the visible columns stay blank.
                        Dim saleColumn(6) As String
                        Dim listItem As System.Windows.Forms.ListViewItem
                        Dim rs1 As Recordset
                        Dim _Tax As Double
                        Dim _Igst As Double
                        ' Details view is what makes the columns and headers appear at all.
                        Me.TaxList.View = View.Details
                        Me.TaxList.GridLines = True
                        Me.TaxList.FullRowSelect = True
                        ' An empty item name in the first grid row is treated as a voucher with no
                        ' lines. The method stops after the headers are rebuilt, leaving an empty
                        ' list and the old totals. Len returns 0 for Nothing, so an unset cell
                        ' also exits here.
                        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 Then
                            Exit Sub
                        End If
                        rs1 = New Recordset
                        ' The inner query sums amounts per distinct rate split (taxrate, igstper,
                        ' cgstper, sgstper) for this FormID. ss is the lowest srno with that
                        ' taxrate, so groups appear in the order their rate first occurs in the
                        ' voucher. Example: srno 1 at 18%, srno 2 at 5% and srno 3 at 18% put the
                        ' 18% group (ss 1) before the 5% group (ss 2). Single quotes in FormID are
                        ' doubled so the value stays inside its SQL literal.
                        rs1 = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG ,(select top 1 srno from gstsummary where  FormID = '" + Replace(FormID, "'", "''") + "' and taxrate=v.taxrate order by srno) as ss from gstsummary as v where  FormID = '" + Replace(FormID, "'", "''") + "'  group by  taxrate,igstper,cgstper,sgstper order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                        ' Running sums for the total labels, built from the raw field values
                        ' rather than the display strings.
                        _Tax = 0
                        _Igst = 0
                        Do While Not rs1.EOF
                            ' Blanking the reused array keeps values from the previous group out
                            ' of the slots this layout does not set.
                            saleColumn(0) = "" : saleColumn(1) = "" : saleColumn(2) = "" : saleColumn(3) = "" : saleColumn(4) = ""
                            ' The rate cell shows the IGST percentage, so igstper 18 gives "18%".
                            saleColumn(0) = rs1.Fields("igstper").Value & "%"
                            saleColumn(1) = KPCurrencyFormat(rs1.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Tax += CDbl(rs1.Fields("TA").Value)
                            saleColumn(2) = KPCurrencyFormat(rs1.Fields("IG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Igst += CDbl(rs1.Fields("IG").Value)
                            ' Any commas KPCurrencyFormat inserts are stripped from the list cells
                            ' only; the total labels keep the formatted text.
                            saleColumn(1) = Replace(saleColumn(1), ",", "")
                            saleColumn(2) = Replace(saleColumn(2), ",", "")
                            ' One list row per group, in the query's ss order.
                            listItem = New ListViewItem(saleColumn)
                            Me.TaxList.Items.Add(listItem)
                            ' MoveNext must stay in the loop body, or the EOF test never becomes
                            ' true.
                            rs1.MoveNext()
                        Loop
                        ' Totals use the configured CurrencyDecimalPlace, the same as the cells.
                        Me.lblTotalTaxSummary.Text = KPCurrencyFormat(_Tax, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        Me.lblTotalsIGST.Text = KPCurrencyFormat(_Igst, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ElseIf STypes.Region = 0 And Not GlobalConstant.ConfGSTVij.EnableCess Then
                        Me.TaxList.Items.Clear()
                        Me.TaxList.Columns.Clear()
                        Me.TaxList.Refresh()
                        Me.TaxList.Columns.Add("Tax Rate", 80, HorizontalAlignment.Right)
                        Me.TaxList.Columns.Add("Taxable", 120, HorizontalAlignment.Right)
                        Me.TaxList.Columns.Add("CGST", 60, HorizontalAlignment.Right)
                        ' A union-territory company gets a UTGST header, but the cells below still
                        ' come from the SG sums.
                        If NewGlobalConstant.CompanyInfoIxdatix.UTState Then
                            Me.TaxList.Columns.Add("UTGST", 60, HorizontalAlignment.Right)
                        Else
                            Me.TaxList.Columns.Add("SGST", 60, HorizontalAlignment.Right)
                        End If

                        ' Three labels line up under Taxable, CGST and SGST. In this layout
                        ' lblTotalsIGST carries the CGST total.
                        Me.lblTotalTaxSummary.Left = 110
                        Me.lblTotalsIGST.Left = 180
                        Me.lblTotalsSGST.Left = 250
                        Me.lblTotalsSGST.Visible = True
                        If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Then
                            Me.lblTotalsSGST.Visible = False
                        End If
                        Dim saleColumn(6) As String
                        Dim listItem As System.Windows.Forms.ListViewItem
                        Dim rs1 As Recordset
                        Dim _Tax As Double
                        Dim _Cgst As Double
                        Dim _Sgst As Double
                        Me.TaxList.View = View.Details
                        Me.TaxList.GridLines = True
                        Me.TaxList.FullRowSelect = True
                        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 Then
                            Exit Sub
                        End If
                        rs1 = New Recordset
                        ' Same grouped query and ss ordering as the Region 1 layout; here the CG
                        ' and SG sums feed the split columns.
                        rs1 = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG ,(select top 1 srno from gstsummary where  FormID = '" + Replace(FormID, "'", "''") + "' and taxrate=v.taxrate order by srno) as ss from gstsummary as v where  FormID = '" + Replace(FormID, "'", "''") + "' group by  taxrate,igstper,cgstper,sgstper order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                        _Tax = 0
                        _Cgst = 0
                        _Sgst = 0
                        Do While Not rs1.EOF
                            saleColumn(0) = "" : saleColumn(1) = "" : saleColumn(2) = "" : saleColumn(3) = "" : saleColumn(4) = ""
                            ' The rate text is built from the stored percentages, and a zero
                            ' amount forces that side to 0. Examples at 9 and 9: CG 90 and SG 90
                            ' give "9 + 9%"; CG 0 gives "0 + 9%"; SG 0 gives "9 + 0 %". When both
                            ' amounts are zero, both stored percentages are shown.
                            If rs1.Fields("CG").Value = 0 And rs1.Fields("SG").Value = 0 Then
                                saleColumn(0) = rs1.Fields("cgstper").Value & " + " & rs1.Fields("sgstper").Value & "%"
                            ElseIf rs1.Fields("CG").Value = 0 Then
                                saleColumn(0) = "0 + " & rs1.Fields("sgstper").Value & "%"
                            ElseIf rs1.Fields("SG").Value = 0 Then
                                saleColumn(0) = rs1.Fields("cgstper").Value & " + 0 %"
                            Else
                                saleColumn(0) = rs1.Fields("cgstper").Value & " + " & rs1.Fields("sgstper").Value & "%"
                            End If
                            saleColumn(1) = KPCurrencyFormat(rs1.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Tax += CDbl(rs1.Fields("TA").Value)
                            saleColumn(2) = KPCurrencyFormat(rs1.Fields("CG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Cgst += CDbl(rs1.Fields("CG").Value)
                            saleColumn(3) = KPCurrencyFormat(rs1.Fields("SG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Sgst += CDbl(rs1.Fields("SG").Value)
                            ' As in the IGST layout, commas are removed from the three amount
                            ' cells only.
                            saleColumn(1) = Replace(saleColumn(1), ",", "")
                            saleColumn(2) = Replace(saleColumn(2), ",", "")
                            saleColumn(3) = Replace(saleColumn(3), ",", "")
                            listItem = New ListViewItem(saleColumn)
                            Me.TaxList.Items.Add(listItem)
                            rs1.MoveNext()
                        Loop
                        Me.lblTotalTaxSummary.Text = KPCurrencyFormat(_Tax, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' The CGST total goes into lblTotalsIGST and the SGST total into
                        ' lblTotalsSGST, matching the label positions set above.
                        Me.lblTotalsIGST.Text = KPCurrencyFormat(_Cgst, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        Me.lblTotalsSGST.Text = KPCurrencyFormat(_Sgst, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                    ElseIf STypes.Region = 1 And GlobalConstant.ConfGSTVij.EnableCess Then
                        ' Cess layout for Region 1. A fourth column holds cess, and Surcharge is
                        ' added to the grouping, so groups with the same IGST rate but a different
                        ' surcharge get separate rows.
                        Me.TaxList.Items.Clear()
                        Me.TaxList.Columns.Clear()
                        Me.TaxList.Refresh()
                        Me.TaxList.Columns.Add("Tax Rate", 100, HorizontalAlignment.Right)
                        Me.TaxList.Columns.Add("Taxable", 120, HorizontalAlignment.Right)
                        Me.TaxList.Columns.Add("IGST", 120, HorizontalAlignment.Right)
                        Me.TaxList.Columns.Add("Cess", 60, HorizontalAlignment.Right)

                        Dim saleColumn(6) As String
                        Dim listItem As System.Windows.Forms.ListViewItem
                        Dim rs1 As Recordset
                        Dim _Tax As Double
                        Dim _Igst As Double
                        Dim _Cess As Double
                        Me.TaxList.View = View.Details
                        Me.TaxList.GridLines = True
                        Me.TaxList.FullRowSelect = True
                        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 Then
                            Exit Sub
                        End If
                        rs1 = New Recordset
                        ' CessAmt is SurchargeAmt plus ACessAmt, summed per group. Example: two
                        ' rows at 18% with surcharge 1, each with SurchargeAmt 5 and ACessAmt 2,
                        ' give one row with CessAmt 14. The ss ordering works as in the non-cess
                        ' query.
                        rs1 = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,Surcharge,sum(SurchargeAmt+ACessAmt) as CessAmt,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG ,(select top 1 srno from gstsummary where  FormID = '" + Replace(FormID, "'", "''") + "' and taxrate=v.taxrate order by srno) as ss from gstsummary as v where  FormID = '" + Replace(FormID, "'", "''") + "'  group by  taxrate,igstper,cgstper,sgstper,Surcharge order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                        _Tax = 0
                        _Igst = 0
                        _Cess = 0
                        Do While Not rs1.EOF
                            saleColumn(0) = "" : saleColumn(1) = "" : saleColumn(2) = "" : saleColumn(3) = "" : saleColumn(4) = ""
                            saleColumn(0) = rs1.Fields("igstper").Value & "%"
                            saleColumn(1) = KPCurrencyFormat(rs1.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Tax += CDbl(rs1.Fields("TA").Value)
                            saleColumn(2) = KPCurrencyFormat(rs1.Fields("IG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Igst += CDbl(rs1.Fields("IG").Value)
                            ' Unlike the non-cess layouts, no commas are removed from the cells
                            ' here, so KPCurrencyFormat's text is shown as returned.
                            saleColumn(3) = KPCurrencyFormat(rs1.Fields("CessAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Cess += CDbl(rs1.Fields("CessAmt").Value)
                            listItem = New ListViewItem(saleColumn)
                            Me.TaxList.Items.Add(listItem)
                            rs1.MoveNext()
                        Loop
                        Me.lblTotalTaxSummary.Text = KPCurrencyFormat(_Tax, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        Me.lblTotalsIGST.Text = KPCurrencyFormat(_Igst, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ElseIf STypes.Region = 0 And GlobalConstant.ConfGSTVij.EnableCess Then
                        ' Region 0 with cess uses five columns, and the rate text also carries the
                        ' surcharge percentage.
                        Me.TaxList.Items.Clear()
                        Me.TaxList.Columns.Clear()
                        Me.TaxList.Refresh()
                        Me.TaxList.Columns.Add("Tax Rate", 90, HorizontalAlignment.Right)
                        Me.TaxList.Columns.Add("Taxable", 95, HorizontalAlignment.Right)
                        Me.TaxList.Columns.Add("CGST", 95, HorizontalAlignment.Right)
                        Me.TaxList.Columns.Add("SGST", 95, HorizontalAlignment.Right)
                        Me.TaxList.Columns.Add("Cess", 70, HorizontalAlignment.Right)
                        Dim saleColumn(6) As String
                        Dim listItem As System.Windows.Forms.ListViewItem
                        Dim rs1 As Recordset
                        Dim _Tax As Double
                        Dim _Cgst As Double
                        Dim _Sgst As Double
                        Dim _Cess As Double
                        Me.TaxList.View = View.Details
                        Me.TaxList.GridLines = True
                        Me.TaxList.FullRowSelect = True
                        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 Then
                            Exit Sub
                        End If
                        rs1 = New Recordset
                        rs1 = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,Surcharge,sum(SurchargeAmt+ACessAmt) as CessAmt,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG ,(select top 1 srno from gstsummary where  FormID = '" + Replace(FormID, "'", "''") + "' and taxrate=v.taxrate order by srno) as ss from gstsummary as v where  FormID = '" + Replace(FormID, "'", "''") + "'  group by  taxrate,igstper,cgstper,sgstper,Surcharge order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                        _Tax = 0
                        _Cgst = 0
                        _Sgst = 0
                        _Cess = 0
                        Do While Not rs1.EOF
                            ' Six slots are cleared because this layout fills indexes up to 4 and
                            ' the array holds seven.
                            saleColumn(0) = "" : saleColumn(1) = "" : saleColumn(2) = "" : saleColumn(3) = "" : saleColumn(4) = "" : saleColumn(5) = ""
                            ' Only CG is tested first, so a group with both amounts zero takes the
                            ' first form. Example: cgstper 2.5, sgstper 2.5 and Surcharge 1 with
                            ' non-zero amounts give "2.5+2.5+1%". CG 0 with sgstper 6 and
                            ' Surcharge 0 gives "0+6+0%".
                            If rs1.Fields("CG").Value = 0 Then
                                saleColumn(0) = "0+" & rs1.Fields("sgstper").Value & "+" & rs1.Fields("Surcharge").Value & "%"
                            ElseIf rs1.Fields("SG").Value = 0 Then
                                saleColumn(0) = rs1.Fields("cgstper").Value & " +0+" & rs1.Fields("Surcharge").Value & "%"
                            Else
                                saleColumn(0) = rs1.Fields("cgstper").Value & "+" & rs1.Fields("sgstper").Value & "+" & rs1.Fields("Surcharge").Value & "%"
                            End If
                            saleColumn(1) = KPCurrencyFormat(rs1.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Tax += CDbl(rs1.Fields("TA").Value)
                            saleColumn(2) = KPCurrencyFormat(rs1.Fields("CG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Cgst += CDbl(rs1.Fields("CG").Value)
                            saleColumn(3) = KPCurrencyFormat(rs1.Fields("SG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Sgst += CDbl(rs1.Fields("SG").Value)
                            ' Cess sits at index 4, after CGST and SGST, matching the fifth
                            ' header.
                            saleColumn(4) = KPCurrencyFormat(rs1.Fields("CessAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            _Cess += CDbl(rs1.Fields("CessAmt").Value)
                            listItem = New ListViewItem(saleColumn)
                            Me.TaxList.Items.Add(listItem)
                            rs1.MoveNext()
                        Loop
                        Me.lblTotalTaxSummary.Text = KPCurrencyFormat(_Tax, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        Me.lblTotalsIGST.Text = KPCurrencyFormat(_Cgst, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        Me.lblTotalsSGST.Text = KPCurrencyFormat(_Sgst, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' The SGST label is made visible again, since a Region 1 call may have
                        ' hidden it. The labels move to the wider five-column spacing.
                        Me.lblTotalsSGST.Visible = True
                        Me.lblTotalTaxSummary.Left = 90
                        Me.lblTotalsIGST.Left = 195
                        Me.lblTotalsSGST.Left = 295
                    End If
                Else
                    ' Reached for Nepali or VAT companies. The branches mirror the GST ones, but
                    ' the non-cess layouts title the tax column VAT, and each VAT layout fills at
                    ' most two total labels.
                    If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Or NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
                        If STypes.Region = 1 And STypes.Cess = 0 Then
                            Me.TaxList.Items.Clear()
                            Me.TaxList.Columns.Clear()
                            Me.TaxList.Refresh()
                            Me.TaxList.Columns.Add("Tax Rate", 70, HorizontalAlignment.Right)
                            Me.TaxList.Columns.Add("Taxable", 160, HorizontalAlignment.Right)
                            ' Same shape as the Region 1 GST layout with the tax column titled
                            ' VAT; the value is still the IG sum.
                            Me.TaxList.Columns.Add("VAT", 110, HorizontalAlignment.Right)
                            Me.lblTotalTaxSummary.Left = 130
                            Me.lblTotalsIGST.Left = 250
                            Me.lblTotalsSGST.Visible = False
                            Dim saleColumn(6) As String
                            Dim listItem As System.Windows.Forms.ListViewItem
                            Dim rs1 As Recordset
                            Dim _Tax As Double
                            Dim _Igst As Double
                            Me.TaxList.View = View.Details
                            Me.TaxList.GridLines = True
                            Me.TaxList.FullRowSelect = True
                            If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 Then
                                Exit Sub
                            End If
                            rs1 = New Recordset
                            rs1 = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG ,(select top 1 srno from gstsummary where  FormID = '" + Replace(FormID, "'", "''") + "' and taxrate=v.taxrate order by srno) as ss from gstsummary as v where  FormID = '" + Replace(FormID, "'", "''") + "'  group by  taxrate,igstper,cgstper,sgstper order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                            _Tax = 0
                            _Igst = 0
                            Do While Not rs1.EOF
                                saleColumn(0) = "" : saleColumn(1) = "" : saleColumn(2) = "" : saleColumn(3) = "" : saleColumn(4) = ""
                                saleColumn(0) = rs1.Fields("igstper").Value & "%"
                                saleColumn(1) = KPCurrencyFormat(rs1.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Tax += CDbl(rs1.Fields("TA").Value)
                                saleColumn(2) = KPCurrencyFormat(rs1.Fields("IG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Igst += CDbl(rs1.Fields("IG").Value)
                                saleColumn(1) = Replace(saleColumn(1), ",", "")
                                saleColumn(2) = Replace(saleColumn(2), ",", "")
                                listItem = New ListViewItem(saleColumn)
                                Me.TaxList.Items.Add(listItem)
                                rs1.MoveNext()
                            Loop
                            Me.lblTotalTaxSummary.Text = KPCurrencyFormat(_Tax, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            Me.lblTotalsIGST.Text = KPCurrencyFormat(_Igst, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ElseIf STypes.Region = 0 And Not GlobalConstant.ConfGSTVij.EnableCess Then
                            Me.TaxList.Items.Clear()
                            Me.TaxList.Columns.Clear()
                            Me.TaxList.Refresh()
                            ' This layout has only three headers, so the VAT column shows the CG
                            ' sum, and the SG text placed at index 3 has no column of its own.
                            Me.TaxList.Columns.Add("Tax Rate", 80, HorizontalAlignment.Right)
                            Me.TaxList.Columns.Add("Taxable", 120, HorizontalAlignment.Right)
                            Me.TaxList.Columns.Add("VAT", 60, HorizontalAlignment.Right)
                            Me.lblTotalTaxSummary.Left = 110
                            Me.lblTotalsIGST.Left = 180
                            ' Only Taxable and VAT totals are shown, so the SGST label is hidden.
                            Me.lblTotalsSGST.Visible = False
                            Dim saleColumn(6) As String
                            Dim listItem As System.Windows.Forms.ListViewItem
                            Dim rs1 As Recordset
                            Dim _Tax As Double
                            Dim _Cgst As Double
                            Dim _Sgst As Double
                            Me.TaxList.View = View.Details
                            Me.TaxList.GridLines = True
                            Me.TaxList.FullRowSelect = True
                            If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 Then
                                Exit Sub
                            End If
                            rs1 = New Recordset
                            rs1 = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG ,(select top 1 srno from gstsummary where  FormID = '" + Replace(FormID, "'", "''") + "' and taxrate=v.taxrate order by srno) as ss from gstsummary as v where  FormID = '" + Replace(FormID, "'", "''") + "' group by  taxrate,igstper,cgstper,sgstper order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                            _Tax = 0
                            _Cgst = 0
                            _Sgst = 0
                            Do While Not rs1.EOF
                                saleColumn(0) = "" : saleColumn(1) = "" : saleColumn(2) = "" : saleColumn(3) = "" : saleColumn(4) = ""

                                ' VAT rate text shows only cgstper, for example "13 %". The one
                                ' exception is a zero CG with a non-zero SG, which gives "0 + "
                                ' followed by sgstper and "%".
                                If rs1.Fields("CG").Value = 0 And rs1.Fields("SG").Value = 0 Then
                                    saleColumn(0) = rs1.Fields("cgstper").Value & " %"
                                ElseIf rs1.Fields("CG").Value = 0 Then
                                    saleColumn(0) = "0 + " & rs1.Fields("sgstper").Value & "%"
                                ElseIf rs1.Fields("SG").Value = 0 Then
                                    saleColumn(0) = rs1.Fields("cgstper").Value & " %"
                                Else
                                    saleColumn(0) = rs1.Fields("cgstper").Value & " %"
                                End If

                                saleColumn(1) = KPCurrencyFormat(rs1.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Tax += CDbl(rs1.Fields("TA").Value)
                                saleColumn(2) = KPCurrencyFormat(rs1.Fields("CG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Cgst += CDbl(rs1.Fields("CG").Value)
                                saleColumn(3) = KPCurrencyFormat(rs1.Fields("SG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Sgst += CDbl(rs1.Fields("SG").Value)
                                saleColumn(1) = Replace(saleColumn(1), ",", "")
                                saleColumn(2) = Replace(saleColumn(2), ",", "")
                                saleColumn(3) = Replace(saleColumn(3), ",", "")
                                listItem = New ListViewItem(saleColumn)
                                Me.TaxList.Items.Add(listItem)
                                rs1.MoveNext()
                            Loop
                            Me.lblTotalTaxSummary.Text = KPCurrencyFormat(_Tax, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            ' Only the CG total is written, into lblTotalsIGST.
                            Me.lblTotalsIGST.Text = KPCurrencyFormat(_Cgst, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ElseIf STypes.Region = 1 And GlobalConstant.ConfGSTVij.EnableCess Then
                            ' The Region 1 cess layout in VAT mode keeps the IGST header. It fills
                            ' its cells exactly like the GST cess layout above.
                            Me.TaxList.Items.Clear()
                            Me.TaxList.Columns.Clear()
                            Me.TaxList.Refresh()
                            Me.TaxList.Columns.Add("Tax Rate", 100, HorizontalAlignment.Right)
                            Me.TaxList.Columns.Add("Taxable", 120, HorizontalAlignment.Right)
                            Me.TaxList.Columns.Add("IGST", 120, HorizontalAlignment.Right)
                            Me.TaxList.Columns.Add("Cess", 60, HorizontalAlignment.Right)
                            Dim saleColumn(6) As String
                            Dim listItem As System.Windows.Forms.ListViewItem
                            Dim rs1 As Recordset
                            Dim _Tax As Double
                            Dim _Igst As Double
                            Dim _Cess As Double
                            Me.TaxList.View = View.Details
                            Me.TaxList.GridLines = True
                            Me.TaxList.FullRowSelect = True
                            If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 Then
                                Exit Sub
                            End If
                            rs1 = New Recordset
                            ' Same cess query, with Surcharge in the grouping and CessAmt summed
                            ' from SurchargeAmt plus ACessAmt.
                            rs1 = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,Surcharge,sum(SurchargeAmt+ACessAmt) as CessAmt,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG ,(select top 1 srno from gstsummary where  FormID = '" + Replace(FormID, "'", "''") + "' and taxrate=v.taxrate order by srno) as ss from gstsummary as v where  FormID = '" + Replace(FormID, "'", "''") + "'  group by  taxrate,igstper,cgstper,sgstper,Surcharge order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                            _Tax = 0
                            _Igst = 0
                            _Cess = 0
                            Do While Not rs1.EOF
                                saleColumn(0) = "" : saleColumn(1) = "" : saleColumn(2) = "" : saleColumn(3) = "" : saleColumn(4) = ""
                                saleColumn(0) = rs1.Fields("igstper").Value & "%"
                                saleColumn(1) = KPCurrencyFormat(rs1.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Tax += CDbl(rs1.Fields("TA").Value)
                                saleColumn(2) = KPCurrencyFormat(rs1.Fields("IG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Igst += CDbl(rs1.Fields("IG").Value)
                                saleColumn(3) = KPCurrencyFormat(rs1.Fields("CessAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Cess += CDbl(rs1.Fields("CessAmt").Value)
                                listItem = New ListViewItem(saleColumn)
                                Me.TaxList.Items.Add(listItem)
                                rs1.MoveNext()
                            Loop
                            Me.lblTotalTaxSummary.Text = KPCurrencyFormat(_Tax, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            Me.lblTotalsIGST.Text = KPCurrencyFormat(_Igst, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ElseIf STypes.Region = 0 And GlobalConstant.ConfGSTVij.EnableCess Then
                            ' The Region 0 cess layout in VAT mode has four headers: Tax Rate,
                            ' Taxable, CGST and Cess.
                            Me.TaxList.Items.Clear()
                            Me.TaxList.Columns.Clear()
                            Me.TaxList.Refresh()
                            Me.TaxList.Columns.Add("Tax Rate", 90, HorizontalAlignment.Right)
                            Me.TaxList.Columns.Add("Taxable", 95, HorizontalAlignment.Right)
                            Me.TaxList.Columns.Add("CGST", 95, HorizontalAlignment.Right)
                            Me.TaxList.Columns.Add("Cess", 70, HorizontalAlignment.Right)
                            Dim saleColumn(6) As String
                            Dim listItem As System.Windows.Forms.ListViewItem
                            Dim rs1 As Recordset
                            Dim _Tax As Double
                            Dim _Cgst As Double
                            Dim _Sgst As Double
                            Dim _Cess As Double
                            Me.TaxList.View = View.Details
                            Me.TaxList.GridLines = True
                            Me.TaxList.FullRowSelect = True
                            If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 Then
                                Exit Sub
                            End If
                            rs1 = New Recordset
                            rs1 = C_EQ.RunTmpSqlQueryExecute("select * from (select taxrate,igstper,cgstper,sgstper,Surcharge,sum(SurchargeAmt+ACessAmt) as CessAmt,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG ,(select top 1 srno from gstsummary where  FormID = '" + Replace(FormID, "'", "''") + "' and taxrate=v.taxrate order by srno) as ss from gstsummary as v where  FormID = '" + Replace(FormID, "'", "''") + "'  group by  taxrate,igstper,cgstper,sgstper,Surcharge order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)
                            _Tax = 0
                            _Cgst = 0
                            _Sgst = 0
                            _Cess = 0
                            Do While Not rs1.EOF
                                saleColumn(0) = "" : saleColumn(1) = "" : saleColumn(2) = "" : saleColumn(3) = "" : saleColumn(4) = "" : saleColumn(5) = ""
                                ' Rate text follows the same three cases as the GST cess layout.
                                ' For example, cgstper 6.5, sgstper 6.5 and Surcharge 0 with
                                ' non-zero amounts give "6.5+6.5+0%".
                                If rs1.Fields("CG").Value = 0 Then
                                    saleColumn(0) = "0+" & rs1.Fields("sgstper").Value & "+" & rs1.Fields("Surcharge").Value & "%"
                                ElseIf rs1.Fields("SG").Value = 0 Then
                                    saleColumn(0) = rs1.Fields("cgstper").Value & " +0+" & rs1.Fields("Surcharge").Value & "%"
                                Else
                                    saleColumn(0) = rs1.Fields("cgstper").Value & "+" & rs1.Fields("sgstper").Value & "+" & rs1.Fields("Surcharge").Value & "%"
                                End If
                                saleColumn(1) = KPCurrencyFormat(rs1.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Tax += CDbl(rs1.Fields("TA").Value)
                                saleColumn(2) = KPCurrencyFormat(rs1.Fields("CG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Cgst += CDbl(rs1.Fields("CG").Value)
                                saleColumn(4) = KPCurrencyFormat(rs1.Fields("SG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Sgst += CDbl(rs1.Fields("SG").Value)
                                saleColumn(3) = KPCurrencyFormat(rs1.Fields("CessAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                                _Cess += CDbl(rs1.Fields("CessAmt").Value)
                                listItem = New ListViewItem(saleColumn)
                                Me.TaxList.Items.Add(listItem)
                                rs1.MoveNext()
                            Loop
                            ' Only the Taxable and CGST totals are written, and their labels move
                            ' to 90 and 195 for this spacing.
                            Me.lblTotalTaxSummary.Text = KPCurrencyFormat(_Tax, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            Me.lblTotalsIGST.Text = KPCurrencyFormat(_Cgst, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            Me.lblTotalTaxSummary.Left = 90
                            Me.lblTotalsIGST.Left = 195
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub
End Class
