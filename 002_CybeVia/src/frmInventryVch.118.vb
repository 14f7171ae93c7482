' Reads the voucher's item rows from the temporary tran2 table, keyed by FormID, and turns their
' totals into the quantity and amount labels and into a seed row with srno -1 in BSunInfo. Each
' bill sundry row from the start row on is then priced from one of several bases: that seed,
' running sums of earlier rows, GSTSummary, or tran2 columns. Each priced row is written back with
' one UPDATE. The stored rows are then copied into KpGridW2 by position, lblNetTotal is summed
' from BSNetAmount, and the header change hooks and UpdateGSTTax run last. Grid row index,
' BSunInfo srno and the loop counter must stay aligned, or writes land on the wrong row.
Imports GALRAZO.MasterConfig
Imports GALRAZO.ResourceDictionary
Imports NewGlobalConstant
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recalculates bill sundry rows from rowSrno onward in srno order, then refreshes the grid,
    ''' the net total and the GST tax. When ColNo is 3, most percentage and quantity rows keep their
    ''' stored Amount instead of being recomputed. The GST branches also test ColNo, and with 3
    ''' take the amount already in the grid.
    ''' </summary>
    Private Sub recbillsun(Optional ByVal rowSrno As Integer = 0, Optional ByVal ColNo As Integer = 0)


        ' tmpAmount is the signed amount of the sundry row in progress, negative for subtractive
        ' rows. It is set to 0 once before the loop and overwritten by each branch that prices a
        ' row. BSNetAmount and ZeroTax are then written from whatever it holds.
        Dim tmpAmount As Double
        ' Quantity totals over every tran2 row of this FormID, with no srno filter. tmpQty and
        ' tmpAltQty are the bases for per-unit sundries.
        Dim tmpQty, tmpAltQty, tmpSubQty As Double

        Dim mQry As String

        ' Rs is reused: first for the item totals behind the labels, later for the BSNetAmount sum
        ' behind lblNetTotal.
        Dim Rs As ADODB.Recordset
        Dim rsBSun As ADODB.Recordset
        ' RsTaxCredit is reassigned many times: as the result holder for the DELETE and INSERT,
        ' then for the quantity totals, the running sums before the current row and the GSTSummary
        ' lookups. Each use reads only fields of the query just run.
        Dim RsTaxCredit As ADODB.Recordset


        Rs = New ADODB.Recordset
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Only rows with srno below 1000 are totalled here. lblAmt, and through it the seed row
        ' outside TaxType 2, therefore leave out any tran2 rows numbered 1000 or higher.
        Rs = C_EQ.RunTmpSqlQueryReturn("SELECT sum(MainQty) as lblMain, sum(FreeMU) as lblFreeQty,   sum(AltQty) as lblAlt ,  sum(SubQty) as lblSub , sum(NetAmt) as lblNetAmt   , sum(NotionalAmt) as lblNotionalAmt  from tran2 where  FormID = '" & FormID & "' and  srno < 1000", 1)
        ' A SUM over no matching rows gives NULL, so an empty voucher falls to the Else branch
        ' that shows zero totals.
        If IsDBNull(Rs.Fields("lblMain").Value) = False Then
            If InventryVchtype = InventryVchtype Then
                lblQty.Text = KPQuantityFormat(CStr(Rs.Fields("lblMain").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
                ' With free quantity enabled, main and free quantities are added: 10 main plus 2
                ' free shows 12.
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(CStr(Rs.Fields("lblMain").Value + Rs.Fields("lblFreeQty").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)

                lblAllQty.Visible = False
                ' The alternate-unit label is shown only when AltUnit is on, and the sub-unit
                ' total joins it only when SubUnit is also on. Otherwise it stays hidden by the
                ' reset just above.
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(Rs.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(Rs.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(Rs.Fields("lblSub").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                    lblAllQty.Visible = True
                End If
            ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                lblQty.Text = KPQuantityFormat(CStr(Rs.Fields("lblMain").Value * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(CStr((Rs.Fields("lblMain").Value + Rs.Fields("lblFreeQty").Value) * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)

                lblAllQty.Visible = False
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(Rs.Fields("lblAlt").Value * (-1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(Rs.Fields("lblAlt").Value * (-1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(Rs.Fields("lblSub").Value * (-1), GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                    lblAllQty.Visible = True
                End If
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                lblQty.Text = KPQuantityFormat(Rs.Fields("lblMain").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(CStr(Rs.Fields("lblMain").Value + Rs.Fields("lblFreeQty").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)

                lblAllQty.Visible = False
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(Rs.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(Rs.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(Rs.Fields("lblSub").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                    lblAllQty.Visible = True
                End If
            End If

            ' lblAmt is parsed back with CDbl when the seed row is built, so its text must stay a
            ' number the current culture can convert.
            lblAmt.Text = KPCurrencyFormat(CDbl(Rs.Fields("lblNetAmt").Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            lblNotionalAmt.Text = Rs.Fields("lblNotionalAmt").Value
        Else
            ' Zero state: the quantity, amount and notional labels are reset, and the unit label
            ' is rebuilt with zeros under the same AltUnit and SubUnit rules as above.
            lblQty.Text = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)

            lblAmt.Text = KPCurrencyFormat(0, 2)
            lblNotionalAmt.Text = 0
            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
        End If
        Rs.Close()


        rsBSun = New ADODB.Recordset
        RsTaxCredit = New ADODB.Recordset
        tmpAmount = 0
        ' The srno -1 row is the base that every "srno < rowSrno" running sum starts from.
        ' Deleting it first keeps a single seed row per FormID when this method runs repeatedly.
        RsTaxCredit = C_EQ.RunTmpSqlQueryReturn("Delete  from BSunInfo where  FormID = '" & FormID & "' and srno = -1 ", 1)

        Dim mTaxOprAmt As Double
        ' Unlike the label query, this one has no srno filter, so these totals cover all tran2
        ' rows of the FormID.
        RsTaxCredit = C_EQ.RunTmpSqlQueryReturn("Select sum(NetAmt) as tmptaxamt, sum(MainQty) as tmpmq, sum(AltQty) as tmpaq , sum(SubQty) as tmpsq  from Tran2 where  FormID = '" & FormID & "' ", 1)
        ' Each aggregate is NULL when tran2 has no rows for this FormID. NULL becomes 0 so that
        ' later multiplications get a number.
        If IsDBNull(RsTaxCredit.Fields("tmpTaxAmt").Value) = False Then
            mTaxOprAmt = RsTaxCredit.Fields("tmpTaxAmt").Value
        Else
            mTaxOprAmt = 0
        End If
        If IsDBNull(RsTaxCredit.Fields("tmpmq").Value) = False Then
            tmpQty = RsTaxCredit.Fields("tmpmq").Value
        Else
            tmpQty = 0
        End If
        If IsDBNull(RsTaxCredit.Fields("tmpaq").Value) = False Then
            tmpAltQty = RsTaxCredit.Fields("tmpaq").Value
        Else
            tmpAltQty = 0
        End If
        If IsDBNull(RsTaxCredit.Fields("tmpsq").Value) = False Then
            tmpSubQty = RsTaxCredit.Fields("tmpsq").Value
        Else
            tmpSubQty = 0
        End If
        ' The seed row carries one value in Amount, BSNetAmount, TaxAmount and ZeroTax. For
        ' TaxType 2 it is the NetAmt total of all tran2 rows; otherwise it is the figure shown in
        ' lblAmt, which counts only srno below 1000.
        If STypes.TaxType = 2 Then
            mQry = "Insert into  BSunInfo (FormID,Dated,SrNo,SeriesCode,VchType,Amount,BSNetAmount,TaxAmount,ZeroTax) VALUES "
            ' The voucher date goes between # delimiters as a dd-MMM-yyyy date literal. SeriesCode
            ' and InventryVchtype are inserted unquoted, as numbers.
            mQry = mQry & " ('" & FormID & "',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , -1, " & vchData.SeriesCode & ", " & InventryVchtype & ", " & mTaxOprAmt & ", " & mTaxOprAmt & ", " & mTaxOprAmt & ", " & mTaxOprAmt & "  )"
            RsTaxCredit = C_EQ.RunTmpSqlQueryExecute(mQry, 1)
        Else
            mQry = "Insert into  BSunInfo (FormID,Dated,SrNo,SeriesCode,VchType,Amount,BSNetAmount,TaxAmount,ZeroTax) VALUES "
            mQry = mQry & " ('" & FormID & "',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , -1, " & vchData.SeriesCode & ", " & InventryVchtype & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & "  )"
            RsTaxCredit = C_EQ.RunTmpSqlQueryExecute(mQry, 1)
        End If

        ' "srno > rowSrno - 1" selects srno at or above rowSrno, so with the default 0 every
        ' sundry row is recalculated and the -1 seed never enters the loop. rowSrno then rises by
        ' one per record and serves as both the UPDATE key and the grid row index, which relies on
        ' srno values being consecutive from the start value.
        rsBSun = C_EQ.RunTmpSqlQueryReturn(" SELECT  * from bsuninfo where  FormID = '" & FormID & "' and srno > " & rowSrno - 1 & " order by srno", 1)
        While Not rsBSun.EOF
            ' Master settings for the sundry named in grid row rowSrno. The round-off,
            ' selective-amount and calculated-on options below come from this master, not from the
            ' BSunInfo record.
            Dim MData As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(CStr(KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_ItmName).Value), 9))
            ' Column and value pairs for this row's UPDATE. Each branch adds only the columns it
            ' computes, so any column it skips keeps its stored value.
            Dim recSet As New List(Of NewGlobalConstant.Galaxy)
            ' GST branches apply only when TaxType is 1: IGST when Region is 1, CGST or SGST when
            ' Region is 0, and each only for rows with AppliedOn 3. Such a row with any other
            ' AppliedOn gets no Calculateon or Amount from this pass.
            If STypes.TaxType = 1 And rsBSun.Fields("Nature").Value = BSNature_IGST And STypes.Region = 1 Then
                If rsBSun.Fields("AppliedOn").Value = 3 Then
                    ' The base is the sum of cm2 over GSTSummary rows whose item IGST rate equals
                    ' this row's Percentage. For example, rate 18 with cm2 values 600 and 400
                    ' gives a base of 1000 and an Amount of 180, or -180 when subtractive.
                    RsTaxCredit = C_EQ.RunTmpSqlQueryReturn("Select sum(cm2)  as XAmt from GSTSummary where  FormID = '" & FormID & "' and ItemIGSTPer = " & rsBSun.Fields("Percentage").Value & "", 1)
                    If RsTaxCredit.RecordCount > 0 Then
                        ' With no GSTSummary rows at this rate the sum is NULL, and the row is
                        ' written with zero base and zero amount.
                        If IsDBNull(RsTaxCredit.Fields("XAmt").Value) = True Then
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", 0))
                            recSet.Add(New NewGlobalConstant.Galaxy("Amount", 0))
                            tmpAmount = 0
                        Else
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", NewGlobalConstant.KP_DoubleValue(RsTaxCredit.Fields("XAmt").Value)))
                            ' When ColNo is 3, the BSAmount value already in
                            ' the grid is kept, negated for subtractive rows, instead of being
                            ' recomputed from the rate.
                            If ColNo <> 3 Then
                                ' Only the subtractive-percentage case is negated. Every other
                                ' BSPerRs value, including per-quantity, is priced as a percentage
                                ' of the GSTSummary base.
                                If rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100) * -1)))
                                    tmpAmount = ((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100) * -1
                                Else
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100)))
                                    tmpAmount = (rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100
                                End If
                            Else
                                If rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value * -1)))
                                    tmpAmount = KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value * -1
                                Else
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value)))
                                    tmpAmount = KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf STypes.TaxType = 1 And rsBSun.Fields("Nature").Value = BSNature_CGST And STypes.Region = 0 Then
                If rsBSun.Fields("AppliedOn").Value = 3 Then
                    ' Same computation as the IGST branch, matched on the item CGST rate. CGST and
                    ' SGST rows are priced separately, each from the GSTSummary rows that share
                    ' its own rate.
                    RsTaxCredit = C_EQ.RunTmpSqlQueryReturn("Select sum(cm2)  as XAmt from GSTSummary where  FormID = '" & FormID & "' and ItemCGSTPer = " & rsBSun.Fields("Percentage").Value & "", 1)
                    If RsTaxCredit.RecordCount > 0 Then
                        If IsDBNull(RsTaxCredit.Fields("XAmt").Value) = True Then
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", 0))
                            recSet.Add(New NewGlobalConstant.Galaxy("Amount", 0))
                            tmpAmount = 0
                        Else
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", NewGlobalConstant.KP_DoubleValue(RsTaxCredit.Fields("XAmt").Value)))
                            If ColNo <> 3 Then
                                If rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100) * -1)))
                                    tmpAmount = ((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100) * -1
                                Else
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100)))
                                    tmpAmount = (rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100
                                End If
                            Else
                                If rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value * -1)))
                                    tmpAmount = KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value * -1
                                Else
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value)))
                                    tmpAmount = KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf STypes.TaxType = 1 And rsBSun.Fields("Nature").Value = BSNature_SGST And STypes.Region = 0 Then
                If rsBSun.Fields("AppliedOn").Value = 3 Then
                    ' SGST counterpart of the CGST branch above, matched on ItemSGSTPer.
                    RsTaxCredit = C_EQ.RunTmpSqlQueryReturn("Select sum(cm2)  as XAmt from GSTSummary where  FormID = '" & FormID & "' and ItemSGSTPer = " & rsBSun.Fields("Percentage").Value & "", 1)
                    If RsTaxCredit.RecordCount > 0 Then
                        If IsDBNull(RsTaxCredit.Fields("XAmt").Value) = True Then
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", 0))
                            recSet.Add(New NewGlobalConstant.Galaxy("Amount", 0))
                            tmpAmount = 0
                        Else
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", NewGlobalConstant.KP_DoubleValue(RsTaxCredit.Fields("XAmt").Value)))
                            If ColNo <> 3 Then
                                If rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100) * -1)))
                                    tmpAmount = ((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100) * -1
                                Else
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100)))
                                    tmpAmount = (rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("XAmt").Value) / 100
                                End If
                            Else
                                If rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value * -1)))
                                    tmpAmount = KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value * -1
                                Else
                                    recSet.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value)))
                                    tmpAmount = KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' Looks for any GST or VAT row applied on tax (AppliedOn 3) that already has a
                ' positive BSNetAmount. The answer picks which of the two running-sum queries
                ' below is used.
                RsTaxCredit = C_EQ.RunTmpSqlQueryReturn(" SELECT  srno from bsuninfo where  FormID = '" & FormID & "' and AppliedOn = 3 and (Nature = " & GlobalConstant.BSNature_IGST & " or Nature = " & GlobalConstant.BSNature_CGST & " or Nature = " & GlobalConstant.BSNature_SGST & " or Nature = " & GlobalConstant.BSNature_VAT & " ) and BSNetAmount > 0 order by  srno", 1)
                If RsTaxCredit.RecordCount > 0 Then
                    ' When such a row exists, tmpTaxAmount is the TaxAmount total of the rows
                    ' before the first AppliedOn 3 row with a positive BSNetAmount, so tax-on-tax
                    ' rows use the base that row saw. tmpAmount and the other sums still cover all
                    ' rows before rowSrno, seed included.
                    RsTaxCredit = C_EQ.RunTmpSqlQueryReturn("Select sum(Amount) as tmpAmount,sum(BSNetAmount) as tmpBSNetAmount,(select sum( TaxAmount) from bsuninfo as b where  b.FormID = '" & FormID & "' and srno < ( SELECT top 1 srno from bsuninfo where  FormID = '" & FormID & "' and AppliedOn = 3   and BSNetAmount > 0 order by  srno)) as tmpTaxAmount,sum(ZeroTax) as tmpZeroTax from BSunInfo where  FormID = '" & FormID & "' and srno < " & rowSrno & "", 1)
                Else
                    ' Otherwise all four sums run over rows below rowSrno. Example: a seed Amount
                    ' of 1000 and a 5% discount at srno 0, stored as -50, give tmpAmount 950 when
                    ' srno 1 is priced.
                    RsTaxCredit = C_EQ.RunTmpSqlQueryReturn("Select sum(Amount) as tmpAmount,sum(BSNetAmount) as tmpBSNetAmount,sum(TaxAmount) as tmpTaxAmount,sum(ZeroTax) as tmpZeroTax from BSunInfo where  FormID = '" & FormID & "' and srno < " & rowSrno & "", 1)
                End If
                ' AppliedOn 6 takes a percentage of the total NotionalAmt of the voucher's tran2
                ' rows. With no notional total, base and amount are both written as 0 and
                ' tmpAmount keeps its value.
                If rsBSun.Fields("AppliedOn").Value = 6 Then
                    Dim rsBSun6 As ADODB.Recordset
                    rsBSun6 = New ADODB.Recordset
                    rsBSun6 = C_EQ.RunTmpSqlQueryReturn("Select sum(NotionalAmt) as tmpNotionalAmt from tran2 where  FormID = '" & FormID & "'", 1)
                    If IsDBNull(rsBSun6.Fields("tmpNotionalAmt").Value) = False Then
                        recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(rsBSun6.Fields("tmpNotionalAmt").Value)))
                        If rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                            recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(((rsBSun.Fields("Percentage").Value * rsBSun6.Fields("tmpNotionalAmt").Value) / 100) * -1)))
                            tmpAmount = ((rsBSun.Fields("Percentage").Value * rsBSun6.Fields("tmpNotionalAmt").Value) / 100) * -1
                        ElseIf rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                            recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue((rsBSun.Fields("Percentage").Value * rsBSun6.Fields("tmpNotionalAmt").Value) / 100)))
                            tmpAmount = (rsBSun.Fields("Percentage").Value * rsBSun6.Fields("tmpNotionalAmt").Value) / 100
                        End If
                    Else
                        recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(0)))
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(0)))
                    End If

                    '139. Enhancement: Provison of Price
                ElseIf rsBSun.Fields("AppliedOn").Value = 5 And MData.BSCalculatedOn = 0 Then
                    ' AppliedOn 5 with BSCalculatedOn 0: the base is the stored Amount of a
                    ' BSunInfo row of this FormID whose bscode is the master's BSCalAccount, i.e.
                    ' another sundry's result. That value is read as stored, so a linked row later
                    ' in srno order contributes its value from before this pass.
                    Dim rsBSun7 As ADODB.Recordset
                    rsBSun7 = New ADODB.Recordset
                    rsBSun7 = C_EQ.RunTmpSqlQueryReturn("SELECT top 1 amount as CalculateAmt FROM BSunInfo where bscode = " & MData.BSCalAccount & " and  FormID = '" & FormID & "' ", 1)

                    If rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                        ' When no BSunInfo row carries the linked bscode, both base and amount are
                        ' 0.
                        If rsBSun7.RecordCount > 0 Then
                            tmpAmount = ((rsBSun.Fields("Percentage").Value * rsBSun7.Fields("CalculateAmt").Value) / 100) * -1
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(rsBSun7.Fields("CalculateAmt").Value)))
                        Else
                            tmpAmount = 0
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(0)))
                        End If
                        ' Round-off to the master's step is Math.Round((amount + 0.01) / step) *
                        ' step, formatted to the currency decimals and converted back into
                        ' tmpAmount. For 37.3 with step 5: 37.31 / 5 = 7.462, rounded to 7, giving
                        ' 35. Math.Round's default rounds exact halves to the even number.
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                    ElseIf rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                        If rsBSun7.RecordCount > 0 Then
                            tmpAmount = (rsBSun.Fields("Percentage").Value * rsBSun7.Fields("CalculateAmt").Value) / 100
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(rsBSun7.Fields("CalculateAmt").Value)))
                        Else
                            tmpAmount = 0
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(0)))
                        End If
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                    End If
                ElseIf rsBSun.Fields("AppliedOn").Value = 7 Then
                    '139. Enhancement: Provison of Price

                    Dim CalculateAmt As String = " 0 "
                    ' AppliedOn 7: the base is the SUM of a SQL expression assembled from the
                    ' master's selective flags over this FormID's tran2 rows. With the list amount
                    ' and discount 1 flags it becomes sum( 0 + (ListPriceAllUnit * MainQty) -
                    ' DiscountAmount1  + 0 ). With no flag set, each row contributes 0.
                    Dim CreditAmnt As String = " 0 "
                    If MData.EnableSelectiveListAmt = True Then CalculateAmt &= "+ (ListPriceAllUnit * MainQty) "
                    If MData.EnableSelectiveTaxAmt = True Then CalculateAmt = ""
                    If MData.EnableSelectiveItmMrp = True Then CalculateAmt &= "+ (ItemMRP * MainQty) "
                    If MData.EnableSelectiveDiscAmt1 = True Then CalculateAmt &= "- DiscountAmount1 "
                    If MData.EnableSelectiveDiscAmt2 = True Then CalculateAmt &= "- DiscountAmount2 "
                    If MData.EnableSelectiveDiscAmt3 = True Then CalculateAmt &= "- DiscountAmount3 "
                    If MData.EnableSelectiveDiscAmt4 = True Then CalculateAmt &= "- DiscountAmount4 "
                    If MData.EnableSelectiveDiscAmt5 = True Then CalculateAmt &= "- DiscountAmount5 "
                    If MData.EnableSelectiveMarkAmt1 = True Then CalculateAmt &= "+ MarkupAmount1 "
                    If MData.EnableSelectiveMarkAmt2 = True Then CalculateAmt &= "+ MarkupAmount2 "
                    If MData.EnableSelectiveMarkAmt3 = True Then CalculateAmt &= "+ MarkupAmount3 "
                    If MData.EnableSelectiveMarkAmt4 = True Then CalculateAmt &= "+ MarkupAmount4 "
                    If MData.EnableSelectiveMarkAmt5 = True Then CalculateAmt &= "+ MarkupAmount5 "
                    If MData.EnableSelectiveNotionalAmt = True Then CalculateAmt &= "+ NotionalAmt "
                    If MData.EnableSelectiveSurAmt = True Then CalculateAmt &= "+ CessIGSTAmt "
                    If MData.EnableSelectiveAcessAmt = True Then CalculateAmt &= "+ ACessIGSTAmt "
                    CalculateAmt &= " + 0 "
                    Dim rsBSun7 As ADODB.Recordset
                    rsBSun7 = New ADODB.Recordset
                    rsBSun7 = C_EQ.RunTmpSqlQueryReturn("Select sum(" & CalculateAmt & ") as CalculateAmt from tran2 where  FormID = '" & FormID & "' ", 1)

                    ' Subtractive percentage rows store a negative Amount and additive percentage
                    ' rows a positive one. Rows fed any other way get neither Calculateon nor
                    ' Amount in this branch.
                    If rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                        If rsBSun7.RecordCount > 0 Then
                            tmpAmount = ((rsBSun.Fields("Percentage").Value * rsBSun7.Fields("CalculateAmt").Value) / 100) * -1
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(rsBSun7.Fields("CalculateAmt").Value)))
                        Else
                            tmpAmount = 0
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(0)))
                        End If
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                    ElseIf rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                        If rsBSun7.RecordCount > 0 Then
                            tmpAmount = (rsBSun.Fields("Percentage").Value * rsBSun7.Fields("CalculateAmt").Value) / 100
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(rsBSun7.Fields("CalculateAmt").Value)))
                        Else
                            tmpAmount = 0
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(0)))
                        End If
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                    End If
                ElseIf rsBSun.Fields("AppliedOn").Value = 5 And MData.BSCalculatedOn = 1 Then
                    Dim rsBSun8 As ADODB.Recordset
                    rsBSun8 = New ADODB.Recordset
                    ' BSCalculatedOn 1 follows the same steps as BSCalculatedOn 0 above, reading
                    ' the linked row's Amount under the alias Calculateon.
                    rsBSun8 = C_EQ.RunTmpSqlQueryReturn("SELECT top 1 amount as Calculateon  FROM BSunInfo where bscode = " & MData.BSCalAccount & " and  FormID = '" & FormID & "' ", 1)
                    If rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                        If rsBSun8.RecordCount > 0 Then
                            tmpAmount = ((rsBSun.Fields("Percentage").Value * rsBSun8.Fields("Calculateon").Value) / 100) * -1
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(rsBSun8.Fields("Calculateon").Value)))
                        Else
                            tmpAmount = 0
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(0)))
                        End If
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                    ElseIf rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                        If rsBSun8.RecordCount > 0 Then
                            tmpAmount = (rsBSun.Fields("Percentage").Value * rsBSun8.Fields("Calculateon").Value) / 100
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(rsBSun8.Fields("Calculateon").Value)))
                        Else
                            tmpAmount = 0
                            recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(0)))
                        End If
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                    End If
                ElseIf rsBSun.Fields("AppliedOn").Value = 4 Then
                    ' AppliedOn 4 uses the Calculateon already stored on this BSunInfo row as its
                    ' base, and only Amount is written. When ColNo is 3, this branch adds nothing
                    ' for the row.
                    If ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                        tmpAmount = ((rsBSun.Fields("Percentage").Value * rsBSun.Fields("Calculateon").Value) / 100) * -1
                        '139. Enhancement: Provison of Price
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                    ElseIf ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                        tmpAmount = (rsBSun.Fields("Percentage").Value * rsBSun.Fields("Calculateon").Value) / 100
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                    End If
                ElseIf rsBSun.Fields("AppliedOn").Value = 2 Then
                    Dim rsBSun2 As ADODB.Recordset
                    rsBSun2 = New ADODB.Recordset
                    ' AppliedOn 2: the base is the voucher's MRP value, the sum of MainQty ×
                    ' ItemMRP over tran2, rounded to two decimals. It reuses mTaxOprAmt, whose
                    ' earlier value served only the seed row. A NULL total becomes the string
                    ' "0.00", which converts to 0 on assignment.
                    rsBSun2 = C_EQ.RunTmpSqlQueryReturn("Select sum(MainQty * ItemMRP) as tmpMRPAmt from tran2 where  FormID = '" & FormID & "' ", 1)
                    If IsDBNull(rsBSun2.Fields("tmpMRPAmt").Value) = False Then
                        mTaxOprAmt = KPCurrencyFormat(rsBSun2.Fields("tmpMRPAmt").Value, 2)
                    Else
                        mTaxOprAmt = "0.00"
                    End If
                    If ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                        tmpAmount = ((rsBSun.Fields("Percentage").Value * mTaxOprAmt) / 100) * -1
                        '139. Enhancement: Provison of Price
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                        recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(mTaxOprAmt)))
                    ElseIf ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                        tmpAmount = (rsBSun.Fields("Percentage").Value * mTaxOprAmt) / 100
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                        recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(mTaxOprAmt)))
                    End If
                ElseIf rsBSun.Fields("AppliedOn").Value <> 3 Then
                    ' For remaining rows not applied on tax, the stored base depends on the feed
                    ' type: the main quantity total, the alternate quantity total, or otherwise
                    ' the running Amount total of the rows before this one.
                    If rsBSun.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                        recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(tmpQty)))
                    ElseIf rsBSun.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                        recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(tmpAltQty)))
                    Else
                        recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue(RsTaxCredit.Fields("tmpAmount").Value)))
                    End If
                    ' For per-quantity feeds, Percentage acts as a rate per unit with no division
                    ' by 100: rate 2 on a main quantity of 50 gives 100, or -100 when subtractive.
                    If ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_PerMainQty And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(((rsBSun.Fields("Percentage").Value * tmpQty)) * -1)))
                        tmpAmount = ((rsBSun.Fields("Percentage").Value * tmpQty)) * -1
                    ElseIf ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue((rsBSun.Fields("Percentage").Value * tmpQty))))
                        tmpAmount = (rsBSun.Fields("Percentage").Value * tmpQty)
                    End If
                    If ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_PerAltQty And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(((rsBSun.Fields("Percentage").Value * tmpAltQty)) * -1)))
                        tmpAmount = ((rsBSun.Fields("Percentage").Value * tmpAltQty)) * -1
                    ElseIf ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue((rsBSun.Fields("Percentage").Value * tmpAltQty))))
                        tmpAmount = (rsBSun.Fields("Percentage").Value * tmpAltQty)
                    End If
                    ' Percentage feeds take Percentage of the running total: 5% of 950 gives 47.5,
                    ' stored as -47.5 for a subtractive row. The three If blocks test different
                    ' BSPerRs values, so at most one of them adds Amount.
                    If ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue((((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("tmpAmount").Value) / 100)) * -1)))
                        tmpAmount = (((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("tmpAmount").Value) / 100)) * -1
                    ElseIf ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("tmpAmount").Value) / 100))))
                        tmpAmount = ((rsBSun.Fields("Percentage").Value * RsTaxCredit.Fields("tmpAmount").Value) / 100)
                    End If
                ElseIf rsBSun.Fields("AppliedOn").Value = 3 Then
                    ' Rows applied on tax that matched no GST branch take Percentage of
                    ' tmpTaxAmount from the running-sum query. Subtractive and additive types are
                    ' checked explicitly, so a row of any other BSType gets only its Calculateon.
                    recSet.Add(New NewGlobalConstant.Galaxy("Calculateon", KP_DoubleValue((RsTaxCredit.Fields("tmpTaxAmount").Value))))
                    If ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Subtractive Then
                        tmpAmount = RsTaxCredit.Fields("tmpTaxAmount").Value
                        tmpAmount = ((rsBSun.Fields("Percentage").Value * tmpAmount) / 100) * -1
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                    ElseIf ColNo <> 3 And rsBSun.Fields("BSPerRs").Value = BSFedAs_Percentage And rsBSun.Fields("BSType").Value = BSType_Additive Then
                        tmpAmount = RsTaxCredit.Fields("tmpTaxAmount").Value
                        tmpAmount = ((rsBSun.Fields("Percentage").Value * tmpAmount) / 100)
                        If MData.RoundOffBS = True Then
                            tmpAmount = KPCurrencyFormat(Math.Round((tmpAmount + 0.01) / MData.RoundOffNearTo) * MData.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        recSet.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(tmpAmount)))
                    End If
                End If
            End If
            ' Only rows that both affect accounting and adjust in the sale amount get BSNetAmount.
            ' Other rows keep their stored value, and only BSNetAmount feeds lblNetTotal below.
            If rsBSun.Fields("AffectAccounting").Value = 1 And rsBSun.Fields("AdjustInSaleAmt").Value = 1 Then
                recSet.Add(New NewGlobalConstant.Galaxy("BSNetAmount", KP_DoubleValue(tmpAmount)))
            End If

            ' And binds tighter than Or. TaxAmount is therefore zeroed only when AffectAccounting
            ' is not 0 and the row is either applied on tax or has a cess-on-GST nature. Every
            ' other row keeps its stored TaxAmount, which the running sums read as tmpTaxAmount.
            If rsBSun.Fields("AppliedOn").Value <> 3 And rsBSun.Fields("Nature").Value <> GlobalConstant.BSNature_CessonGST And rsBSun.Fields("Nature").Value <> GlobalConstant.BSNature_AddCessonGST Or rsBSun.Fields("AffectAccounting").Value = 0 Then
            Else
                recSet.Add(New NewGlobalConstant.Galaxy("TaxAmount", 0))
            End If
            ' ZeroTax is added for every row, so the UPDATE below always has at least one column
            ' even when no branch added anything.
            If rsBSun.Fields("AffectGoodsInSale").Value = True Then recSet.Add(New NewGlobalConstant.Galaxy("ZeroTax", KP_DoubleValue(tmpAmount))) Else recSet.Add(New NewGlobalConstant.Galaxy("ZeroTax", 0))
            mQry = ""
            mQry &= "UPDATE BSunInfo set "
            ' Pairs are joined as "column = value" separated by commas. Values are placed
            ' unquoted, so each must render as a numeric literal.
            For ci As Integer = 0 To recSet.Count - 1
                Dim c1 As NewGlobalConstant.Galaxy = recSet(ci)
                If ci > 0 Then mQry &= ","
                mQry &= c1.ColumnName & " = " & c1.ColumnValue
            Next
            ' The key is the loop counter rowSrno rather than the record's own srno field, so the
            ' UPDATE reaches the right row only while srno values run without gaps.
            mQry &= " where SrNo = " & rowSrno & "  and FormID = '" & FormID & "'"
            C_EQ.RunTmpSqlQueryExecute(mQry, 1)
            ' UpdateGSTTax(True) runs after each row is written and before the next row's queries,
            ' so whatever it updates is current when later rows compute their bases.
            UpdateGSTTax(True)
            rowSrno += 1
            rsBSun.MoveNext()
        End While

        ' The second pass re-reads every sundry row except the seed, in srno order, and copies
        ' each into KpGridW2. The grid row index is the position in this result, starting from 0,
        ' whatever rowSrno the caller passed.
        rsBSun = C_EQ.RunTmpSqlQueryReturn(" SELECT  * from bsuninfo where  FormID = '" & FormID & "' and srno > -1 order by srno", 1)
        rowSrno = 0
        While Not rsBSun.EOF
            KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSCalculateOn).Value = rsBSun.Fields("Calculateon").Value
            ' Rows without a sundry name get only Calculateon; amount formatting and the
            ' recbillSunSetting call are skipped for them.
            If Not IsNothing(KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSName).Value) Then
                ' The grid shows the amount's magnitude and the sign stays only in BSunInfo: -47.5
                ' is shown as 47.5, formatted to the currency decimals.
                If rsBSun.Fields("Amount").Value < 0 Then
                    KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(rsBSun.Fields("Amount").Value * -1, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                Else
                    KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(rsBSun.Fields("Amount").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
                ' The master is loaded again, this time from the grid row of this pass, and passed
                ' with the row index to recbillSunSetting.
                Dim MSData As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(CStr(KpGridW2.Grid.Rows.Item(rowSrno).Cells(GrdTag_ItmName).Value), 9))
                recbillSunSetting(rowSrno, MSData)
            End If

            rowSrno += 1
            rsBSun.MoveNext()
        End While

        ' The net total is the sum of BSNetAmount over all rows, including the srno -1 seed: a
        ' seed of 1000 and a discount row adjusted in sale at -50 show 950. A NULL sum leaves
        ' lblNetTotal unchanged. The aggregate returns a single row, so the While body runs once.
        Rs = C_EQ.RunTmpSqlQueryReturn("SELECT sum(BSNetAmount) as lblBSAmt from BSunInfo where  FormID = '" & FormID & "' ", 1)
        While Not Rs.EOF
            If IsDBNull(Rs.Fields("lblBSAmt").Value) = False Then
                lblNetTotal.Text = KPCurrencyFormat(Rs.Fields("lblBSAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If

            Rs.MoveNext()
        End While


        ' The header amount and net amount change hooks run only after lblNetTotal has been set.
        loadChanges(HeaderVchAmount_ChangeIndex)
        loadChanges(HeaderVchNetAmount_ChangeIndex)
        'resolve the efect of billsundry mass delete
        If Not NewItemSkip_Function Then
            UpdateGSTTax(True)
        End If
    End Sub
End Class
