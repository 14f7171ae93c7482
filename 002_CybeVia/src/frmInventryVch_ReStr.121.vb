' Recalculates the bill sundry rows of an inventory voucher and refreshes its footer totals. Item
' lines in Tran2 are summed into the quantity, amount and notional labels. A base row with srno -1
' that holds the item total is then rewritten in BSunInfo. Each sundry row from rowSrno onward
' gets its Calculateon and Amount from its AppliedOn mode, and the results are written back with
' an UPDATE. A second pass copies the stored values into the KpGridW2 grid, whose row index
' follows the srno order. Rows are handled in srno order because a row's base is summed from the
' rows before it, after those rows have already been updated.
Imports System.Data.SqlClient
Imports GALRAZO
Imports System.Drawing.Imaging

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes sundry rows starting at srno rowSrno, which defaults to 0, the first sundry after
    ''' the base row. When ColNo is 3, the AppliedOn 2, 3 and 4 branches and the other non-tax
    ''' branches skip writing Amount, so the stored amount stays as it was. The GST branches test
    ''' the grid's current column instead of ColNo.
    ''' </summary>
    Private Sub recbillsun(Optional ByVal rowSrno As Integer = 0, Optional ByVal ColNo As Integer = 0)

        Dim rs As ADODB.Recordset
        Dim rsmain As ADODB.Recordset
        Dim rsInSrno As ADODB.Recordset
        ' Amount worked out for the current sundry row. It is zeroed only once before the loop and
        ' is read after the branch selection to fill BSNetAmount and ZeroTax.
        Dim BSamt As Double

        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Totals the item lines of this form, counting only Tran2 rows with srno below 1000. Every
        ' SUM comes back null when no row matches, and the test below uses that to choose the zero
        ' display.
        rs = C_EQ.RunTmpSqlQueryReturn("SELECT sum(MainQty) as lblMain, sum(FreeMU) as lblFreeQty,   sum(AltQty) as lblAlt ,  sum(SubQty) as lblSub , sum(NetAmt) as lblNetAmt   , sum(NotionalAmt) as lblNotionalAmt  from tran2 where  FormID = '" & FormID & "' and  srno < 1000", 1)

        ' A null main-quantity sum means there are no qualifying item rows.
        If Not IsDBNull(rs.Fields("lblMain").Value) Then
            If InventryVchtype = InventryVchtype Then
                lblQty.Text = KPQuantityFormat(rs.Fields("lblMain").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch Then
                    ' With free quantity enabled, the label shows main plus free, for example 10
                    ' main and 2 free show as 12.
                    lblQty.Text = KPQuantityFormat(rs.Fields("lblMain").Value + rs.Fields("lblFreeQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                ' Alternate unit alone shows only AU, and alternate plus sub unit shows both. With
                ' neither enabled, lblAllQty is not touched in this branch.
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rs.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rs.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rs.Fields("lblSub").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                End If
            ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or _
                InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                lblQty.Text = KPQuantityFormat((rs.Fields("lblMain").Value * -1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch Then
                    lblQty.Text = KPQuantityFormat(((rs.Fields("lblMain").Value + rs.Fields("lblFreeQty").Value) * -1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat((rs.Fields("lblAlt").Value * -1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat((rs.Fields("lblAlt").Value * -1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat((rs.Fields("lblSub").Value * -1), GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                End If
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or _
                InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                lblQty.Text = KPQuantityFormat(rs.Fields("lblMain").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch Then
                    lblQty.Text = KPQuantityFormat(rs.Fields("lblMain").Value + rs.Fields("lblFreeQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rs.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rs.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rs.Fields("lblSub").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                End If
            End If

            ' lblAmt must be set here because, when TaxType is not 2, the base-row insert below
            ' parses this label text back into a number.
            lblAmt.Text = KPCurrencyFormat(rs.Fields("lblNetAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' The notional total is assigned without a quantity or currency format.
            lblNotionalAmt.Text = rs.Fields("lblNotionalAmt").Value
        Else
            ' Empty voucher: every label shows zero, and lblAllQty stays hidden unless the
            ' alternate unit is enabled.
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
        ' rs is reused at the end of the method for the BSNetAmount total.
        rs.Close()
        rsmain = New ADODB.Recordset
        rsInSrno = New ADODB.Recordset
        BSamt = 0

        ' Removes the previous base row so that the insert below leaves a single srno -1 row for
        ' this form.
        rsInSrno = C_EQ.RunTmpSqlQueryReturn("Delete  from BSunInfo where  FormID = '" & FormID & "' and srno = -1 ", 1)
        Dim TmpMainQty As Double
        Dim TmpAltQty As Double
        Dim Tmpsubqty As Double
        Dim TmpTaxAmount As Double

        ' Unlike the label query, these totals cover every Tran2 row of the form. They feed the
        ' per-quantity sundries and the TaxType 2 base row, and each null sum becomes 0 below.
        rsInSrno = C_EQ.RunTmpSqlQueryReturn("Select sum(NetAmt) as tmptaxamt, sum(MainQty) as tmpmq, sum(AltQty) as tmpaq , sum(SubQty) as tmpsq  from Tran2 where  FormID = '" & FormID & "' ", 1)
        If Not IsDBNull(rsInSrno.Fields("tmpTaxAmt").Value) Then
            TmpTaxAmount = CDbl(rsInSrno.Fields("tmpTaxAmt").Value)
        Else
            TmpTaxAmount = 0
        End If
        If Not IsDBNull(rsInSrno.Fields("tmpmq").Value) Then
            TmpMainQty = CDbl(rsInSrno.Fields("tmpmq").Value)
        Else
            TmpMainQty = 0
        End If
        If Not IsDBNull(rsInSrno.Fields("tmpaq").Value) Then
            TmpAltQty = CDbl(rsInSrno.Fields("tmpaq").Value)
        Else
            TmpAltQty = 0
        End If
        If Not IsDBNull(rsInSrno.Fields("tmpsq").Value) Then
            Tmpsubqty = CDbl(rsInSrno.Fields("tmpsq").Value)
        Else
            Tmpsubqty = 0
        End If
        ' The base row's total comes from the unfiltered NetAmt sum when TaxType is 2. Otherwise
        ' it comes from the displayed lblAmt value.
        If STypes.TaxType = 2 Then
            Dim strInsert As String
            strInsert = "Insert into  " & "BSunInfo" & " (FormID,Dated,SrNo,SeriesCode,VchType,Amount,BSNetAmount,TaxAmount,ZeroTax) VALUES "
            ' The same total goes into Amount, BSNetAmount, TaxAmount and ZeroTax, so every later
            ' sum over srno below n starts from the item total. The date is written between #
            ' delimiters in dd-MMM-yyyy form.
            strInsert = strInsert & " ('" & FormID & "',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , " & (-1) & ", " & vchData.SeriesCode & ", " & InventryVchtype & ", " & TmpTaxAmount & ", " & TmpTaxAmount & ", " & TmpTaxAmount & ", " & TmpTaxAmount & "  )"
            rsInSrno = C_EQ.RunTmpSqlQueryExecute(strInsert, 1)
        Else
            Dim strInsert As String
            strInsert = "Insert into  " & "BSunInfo" & " (FormID,Dated,SrNo,SeriesCode,VchType,Amount,BSNetAmount,TaxAmount,ZeroTax) VALUES "
            ' CDbl parses the formatted label text, so the base carries whatever rounding
            ' KPCurrencyFormat applied to the net amount.
            strInsert = strInsert & " ('" & FormID & "',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , " & (-1) & ", " & vchData.SeriesCode & ", " & InventryVchtype & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & "  )"
            rsInSrno = C_EQ.RunTmpSqlQueryExecute(strInsert, 1)


        End If

        ' srno > rowSrno - 1 selects rows from rowSrno onward. For example, rowSrno 2 gives srno >
        ' 1, and the default 0 excludes the base row.
        rsInSrno = C_EQ.RunTmpSqlQueryReturn(" SELECT  * from bsuninfo where  FormID = '" & FormID & "' and srno > " & rowSrno - 1 & " order by srno", 1)
        ' Each pass computes one sundry row and writes it back before the next pass. The next
        ' row's running sums therefore already include this row's new Amount.
        While rsInSrno.EOF = False
            With KpGridW2

                ' The sundry master is found through the name in grid row rowSrno, which assumes
                ' grid rows line up with srno values.
                Dim objBS As GALRAZO.MasterConfig.udtMasterBillSundry = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(.Grid.Rows(rowSrno).Cells(GrdTag_ItmName).Value, 9, 0))
                ' Column/value pairs that are joined into the SET list of the UPDATE below. The
                ' order in which they are added does not matter.
                Dim CustomGalaxy As New List(Of Galaxy)
                ' GST sundries fed as a tax are handled here: IGST when Region is 1, and CGST or
                ' SGST when Region is 0. Only AppliedOn 3 rows compute anything in these branches.
                If STypes.TaxType = 1 And rsInSrno.Fields("Nature").Value = BSNature_IGST And STypes.Region = 1 Then

                    If rsInSrno.Fields("AppliedOn").Value = 3 Then
                        ' The base is the summed cm2 of GSTSummary lines whose item IGST rate
                        ' equals this sundry's percentage.
                        rsmain = C_EQ.RunTmpSqlQueryReturn("Select sum(cm2)  as XAmt from GSTSummary where  FormID = '" & FormID & "' and ItemIGSTPer = " & rsInSrno.Fields("Percentage").Value & "", 1)
                        If rsmain.RecordCount > 0 Then
                            ' No matching GSTSummary line gives a null sum, so both Calculateon
                            ' and Amount are set to 0.
                            If IsDBNull(rsmain.Fields("XAmt").Value) Then
                                CustomGalaxy.Add(New Galaxy("Calculateon", 0))
                                CustomGalaxy.Add(New Galaxy("Amount", 0))
                                BSamt = 0
                            Else
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsmain.Fields("XAmt").Value, 0)))
                                ' Unless the user is editing grid column 3, the amount is rate
                                ' times base over 100. For example, 18 on 5000 gives 900, or -900
                                ' for a subtractive percentage sundry.
                                If .Grid.CurrentCell.ColumnIndex <> 3 Then
                                    If rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100) * -1, 0)))
                                        BSamt = ((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100) * -1
                                    Else
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100), 0)))
                                        BSamt = ((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100)
                                    End If
                                Else
                                    If rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                                        ' While column 3 is being edited, the amount typed in the
                                        ' grid's BSAmount cell is kept and only its sign is set
                                        ' from the sundry type.
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue((.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value * -1), 0)))
                                        BSamt = (.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value * -1)
                                    Else
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue((.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value), 0)))
                                        BSamt = (.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value)
                                    End If
                                End If
                            End If
                        End If
                    End If
                ElseIf STypes.TaxType = 1 And rsInSrno.Fields("Nature").Value = BSNature_CGST And STypes.Region = 0 Then
                    ' Same flow as the IGST branch, matched on the item CGST rate for Region 0.
                    If rsInSrno.Fields("AppliedOn").Value = 3 Then
                        rsmain = C_EQ.RunTmpSqlQueryReturn("Select sum(cm2)  as XAmt from GSTSummary where  FormID = '" & FormID & "' and ItemCGSTPer = " & rsInSrno.Fields("Percentage").Value & "", 1)
                        If rsmain.RecordCount > 0 Then
                            If IsDBNull(rsmain.Fields("XAmt").Value) Then
                                CustomGalaxy.Add(New Galaxy("Calculateon", 0))
                                CustomGalaxy.Add(New Galaxy("Amount", 0))
                                BSamt = 0
                            Else
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsmain.Fields("XAmt").Value, 0)))

                                If .Grid.CurrentCell.ColumnIndex <> 3 Then
                                    If rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100) * -1, 0)))
                                        BSamt = ((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100) * -1
                                    Else
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100), 0)))
                                        BSamt = ((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100)
                                    End If
                                Else
                                    If rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue((.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value * -1), 0)))
                                        BSamt = (.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value * -1)
                                    Else
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue((.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value), 0)))
                                        BSamt = (.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value)
                                    End If

                                End If
                            End If
                        End If
                    End If
                ElseIf STypes.TaxType = 1 And rsInSrno.Fields("Nature").Value = BSNature_SGST And STypes.Region = 0 Then
                    ' Same flow again, matched on the item SGST rate.
                    If rsInSrno.Fields("AppliedOn").Value = 3 Then
                        rsmain = C_EQ.RunTmpSqlQueryReturn("Select sum(cm2)  as XAmt from GSTSummary where  FormID = '" & FormID & "' and ItemSGSTPer = " & rsInSrno.Fields("Percentage").Value & "", 1)
                        If rsmain.RecordCount > 0 Then
                            If IsDBNull(rsmain.Fields("XAmt").Value) Then
                                CustomGalaxy.Add(New Galaxy("Calculateon", 0))
                                CustomGalaxy.Add(New Galaxy("Amount", 0))
                                BSamt = 0
                            Else
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsmain.Fields("XAmt").Value, 0)))

                                If .Grid.CurrentCell.ColumnIndex <> 3 Then
                                    If rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100) * -1, 0)))
                                        BSamt = ((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100) * -1
                                    Else
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100), 0)))
                                        BSamt = ((rsInSrno.Fields("Percentage").Value * rsmain.Fields("XAmt").Value) / 100)
                                    End If
                                Else
                                    If rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue((.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value * -1), 0)))
                                        BSamt = (.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value * -1)
                                    Else
                                        CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue((.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value), 0)))
                                        BSamt = (.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value)
                                    End If

                                End If
                            End If
                        End If
                    End If
                Else
                    ' Checks whether any tax-applied sundry (IGST, CGST, SGST or VAT nature,
                    ' AppliedOn 3) already has a positive net amount. That decides how
                    ' tmpTaxAmount is summed.
                    rsmain = C_EQ.RunTmpSqlQueryReturn(" SELECT  srno from bsuninfo where  FormID = '" & FormID & "' and AppliedOn = 3 and (Nature = " & BSNature_IGST & " or Nature = " & BSNature_CGST & " or Nature = " & BSNature_SGST & " or Nature = " & BSNature_VAT & " ) and BSNetAmount > 0 order by  srno", 1)

                    If rsmain.RecordCount > 0 Then
                        ' The running sums cover rows with srno below rowSrno, base row included.
                        ' tmpTaxAmount stops at the first AppliedOn 3 row with a positive net
                        ' amount, whatever its nature. For example, with items 1000 and row 0 at
                        ' 50, computing row 1 gives a tmpAmount of 1050.
                        rsmain = C_EQ.RunTmpSqlQueryReturn("Select sum(Amount) as tmpAmount,sum(BSNetAmount) as tmpBSNetAmount,(select sum( TaxAmount) from bsuninfo as b where  b.FormID = '" & FormID & "' and srno < ( SELECT top 1 srno from bsuninfo where  FormID = '" & FormID & "' and AppliedOn = 3   and BSNetAmount > 0 order by  srno)) as tmpTaxAmount,sum(ZeroTax) as tmpZeroTax from BSunInfo where  FormID = '" & FormID & "' and srno < " & rowSrno, 1)
                    Else
                        ' With no such tax row, tmpTaxAmount sums TaxAmount over all rows before
                        ' the current one.
                        rsmain = C_EQ.RunTmpSqlQueryReturn("Select sum(Amount) as tmpAmount,sum(BSNetAmount) as tmpBSNetAmount,sum(TaxAmount) as tmpTaxAmount,sum(ZeroTax) as tmpZeroTax from BSunInfo where  FormID = '" & FormID & "' and srno < " & rowSrno, 1)
                    End If
                    ' AppliedOn 6 bases the sundry on the total notional amount of all item lines.
                    If rsInSrno.Fields("AppliedOn").Value = 6 Then
                        Dim rsNotional As New ADODB.Recordset
                        rsNotional = C_EQ.RunTmpSqlQueryReturn("Select sum(NotionalAmt) as tmpNotionalAmt from tran2 where  FormID = '" & FormID & "'", 1)
                        If Not IsDBNull(rsNotional.Fields("tmpNotionalAmt").Value) Then
                            CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsNotional.Fields("tmpNotionalAmt").Value, 0)))
                            ' Only percentage-fed sundries get an Amount here; other feed types
                            ' get only a Calculateon, and BSamt keeps its earlier value.
                            If rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                                CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(((rsInSrno.Fields("Percentage").Value * rsNotional.Fields("tmpNotionalAmt").Value) / 100) * -1, 0)))
                                BSamt = ((rsInSrno.Fields("Percentage").Value * rsNotional.Fields("tmpNotionalAmt").Value) / 100) * -1
                            ElseIf rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                                CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(((rsInSrno.Fields("Percentage").Value * rsNotional.Fields("tmpNotionalAmt").Value) / 100), 0)))
                                BSamt = ((rsInSrno.Fields("Percentage").Value * rsNotional.Fields("tmpNotionalAmt").Value) / 100)
                            End If
                        Else
                            CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(0, 0)))
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(0, 0)))
                        End If
                    ElseIf rsInSrno.Fields("AppliedOn").Value = 5 And objBS.BSCalculatedOn = False Then
                        Dim rsamount As New ADODB.Recordset
                        ' AppliedOn 5 bases the sundry on the stored Amount of the BSunInfo row
                        ' whose bscode is the master's BSCalAccount. With no such row, the base
                        ' and amount become 0.
                        rsamount = C_EQ.RunTmpSqlQueryReturn("SELECT top 1 amount as CalculateAmt FROM BSunInfo where bscode = " & objBS.BSCalAccount & " and  FormID = '" & FormID & "' ", 1)

                        If rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                            If rsamount.RecordCount > 0 Then
                                BSamt = ((rsInSrno.Fields("Percentage").Value * rsamount.Fields("CalculateAmt").Value) / 100) * -1
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsamount.Fields("CalculateAmt").Value, 0)))
                            Else
                                BSamt = 0
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(0, 0)))
                            End If
                            If objBS.RoundOffBS Then
                                ' Rounds to the nearest RoundOffNearTo after a 0.01 nudge, which
                                ' moves exact halves away from Math.Round's default round-to-even.
                                ' For example, 12.25 to 0.5 gives 12.26/0.5 = 24.52, which rounds
                                ' to 25 and yields 12.5, where plain rounding would give 12.0.
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))

                        ElseIf rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                            If rsamount.RecordCount > 0 Then
                                BSamt = ((rsInSrno.Fields("Percentage").Value * rsamount.Fields("CalculateAmt").Value) / 100)
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsamount.Fields("CalculateAmt").Value, 0)))
                            Else
                                BSamt = 0
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(0, 0)))
                            End If
                            If objBS.RoundOffBS Then
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))

                        End If
                    ElseIf rsInSrno.Fields("AppliedOn").Value = 7 Then
                        ' AppliedOn 7 builds a per-line SQL expression from the master's selective
                        ' flags and sums it over Tran2.
                        Dim strAmount As String = " 0 "
                        Dim strTaxAmount As String = " 0 "
                        If objBS.EnableSelectiveListAmt Then
                            strAmount = strAmount & "+ (ListPriceAllUnit * MainQty) "
                        End If

                        If objBS.EnableSelectiveTaxAmt Then
                            ' The tax-amount flag clears the expression, dropping the leading 0
                            ' and any list-price term. Later terms then open the expression with
                            ' their own sign.
                            strAmount = ""
                        End If

                        If objBS.EnableSelectiveItmMrp Then
                            ' Each term carries its own leading + or -, so terms can be appended
                            ' in any combination.
                            strAmount = strAmount & "+ (ItemMRP * MainQty) "
                        End If

                        If objBS.EnableSelectiveDiscAmt1 Then
                            strAmount = strAmount & "- DiscountAmount1 "
                        End If
                        If objBS.EnableSelectiveDiscAmt2 Then
                            strAmount = strAmount & "- DiscountAmount2 "
                        End If
                        If objBS.EnableSelectiveDiscAmt3 Then
                            strAmount = strAmount & "- DiscountAmount3 "
                        End If

                        If objBS.EnableSelectiveDiscAmt4 Then
                            strAmount = strAmount & "- DiscountAmount4 "
                        End If

                        If objBS.EnableSelectiveDiscAmt5 Then
                            strAmount = strAmount & "- DiscountAmount5 "
                        End If

                        If objBS.EnableSelectiveMarkAmt1 Then
                            strAmount = strAmount & "+ MarkupAmount1 "
                        End If
                        If objBS.EnableSelectiveMarkAmt2 Then
                            strAmount = strAmount & "+ MarkupAmount2 "
                        End If
                        If objBS.EnableSelectiveMarkAmt3 Then
                            strAmount = strAmount & "+ MarkupAmount3 "
                        End If

                        If objBS.EnableSelectiveMarkAmt4 Then
                            strAmount = strAmount & "+ MarkupAmount4 "
                        End If

                        If objBS.EnableSelectiveMarkAmt5 Then
                            strAmount = strAmount & "+ MarkupAmount5 "
                        End If

                        If objBS.EnableSelectiveNotionalAmt Then
                            strAmount = strAmount & "+ NotionalAmt "
                        End If

                        If objBS.EnableSelectiveSurAmt Then
                            strAmount = strAmount & "+ CessIGSTAmt "
                        End If

                        If objBS.EnableSelectiveAcessAmt Then
                            strAmount = strAmount & "+ ACessIGSTAmt "
                        End If

                        ' The trailing + 0 keeps the expression valid when no flag adds a term.
                        ' For example, MRP plus discount 1 gives " 0 + (ItemMRP * MainQty) -
                        ' DiscountAmount1  + 0 ".
                        strAmount = strAmount & " + 0 "


                        Dim rsamount As New ADODB.Recordset
                        ' A SUM with no GROUP BY returns one row even for no lines, so RecordCount
                        ' is 1 and a null CalculateAmt can reach the arithmetic.
                        rsamount = C_EQ.RunTmpSqlQueryReturn("Select sum(" & strAmount & ") as CalculateAmt from tran2 where  FormID = '" & FormID & "' ", 1)

                        If rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                            If rsamount.RecordCount > 0 Then
                                BSamt = ((rsInSrno.Fields("Percentage").Value * rsamount.Fields("CalculateAmt").Value) / 100) * -1
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsamount.Fields("CalculateAmt").Value, 0)))
                            Else
                                BSamt = 0
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(0, 0)))
                            End If
                            If objBS.RoundOffBS Then
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))
                        ElseIf rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                            If rsamount.RecordCount > 0 Then
                                BSamt = ((rsInSrno.Fields("Percentage").Value * rsamount.Fields("CalculateAmt").Value) / 100)
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsamount.Fields("CalculateAmt").Value, 0)))
                            Else
                                BSamt = 0
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(0, 0)))
                            End If
                            If objBS.RoundOffBS Then
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))
                        End If


                    ElseIf rsInSrno.Fields("AppliedOn").Value = 5 And objBS.BSCalculatedOn = 1 Then
                        Dim rsamount As New ADODB.Recordset
                        ' Same lookup as the other AppliedOn 5 branch, but the field is aliased
                        ' Calculateon.
                        rsamount = C_EQ.RunTmpSqlQueryReturn("SELECT top 1 amount as Calculateon  FROM BSunInfo where bscode = " & objBS.BSCalAccount & " and  FormID = '" & FormID & "' ", 1)

                        If rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                            If rsamount.RecordCount > 0 Then
                                BSamt = ((rsInSrno.Fields("Percentage").Value * rsamount.Fields("Calculateon").Value) / 100) * -1
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsamount.Fields("Calculateon").Value, 0)))
                            Else
                                BSamt = 0
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(0, 0)))
                            End If
                            If objBS.RoundOffBS Then
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))
                        ElseIf rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                            If rsamount.RecordCount > 0 Then
                                BSamt = ((rsInSrno.Fields("Percentage").Value * rsamount.Fields("Calculateon").Value) / 100)
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsamount.Fields("Calculateon").Value, 0)))
                            Else
                                BSamt = 0
                                CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(0, 0)))
                            End If
                            If objBS.RoundOffBS Then
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))

                        End If

                    ElseIf rsInSrno.Fields("AppliedOn").Value = 4 Then

                        ' AppliedOn 4 uses the Calculateon already stored on the row itself, so no
                        ' Calculateon pair is written back.
                        If ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                            BSamt = ((rsInSrno.Fields("Percentage").Value * rsInSrno.Fields("Calculateon").Value) / 100) * -1
                            If objBS.RoundOffBS Then
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))

                        ElseIf ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                            BSamt = ((rsInSrno.Fields("Percentage").Value * rsInSrno.Fields("Calculateon").Value) / 100)
                            If objBS.RoundOffBS Then
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))
                        End If
                    ElseIf rsInSrno.Fields("AppliedOn").Value = 2 Then
                        Dim rsMrp As New ADODB.Recordset

                        ' AppliedOn 2 bases the sundry on the MRP value of all item lines, summed
                        ' as quantity times MRP.
                        rsMrp = C_EQ.RunTmpSqlQueryReturn("Select sum(MainQty * ItemMRP) as tmpMRPAmt from tran2 where  FormID = '" & FormID & "' ", 1)
                        Dim lblMRPamount As Double
                        If Not IsDBNull(rsMrp.Fields("tmpMRPAmt").Value) Then
                            lblMRPamount = KPCurrencyFormat(rsMrp.Fields("tmpMRPAmt").Value, 2)
                        Else
                            ' The string "0.00" converts to 0 when it is assigned to the Double.
                            lblMRPamount = "0.00"
                        End If

                        If ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                            ' For example, 5 on an MRP total of 2000 gives 100, or -100 for a
                            ' subtractive sundry, before any rounding.
                            BSamt = ((rsInSrno.Fields("Percentage").Value * lblMRPamount) / 100) * -1
                            If objBS.RoundOffBS Then
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))
                            CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(lblMRPamount, 0)))

                        ElseIf ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                            BSamt = ((rsInSrno.Fields("Percentage").Value * lblMRPamount) / 100)
                            If objBS.RoundOffBS Then
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))
                            CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(lblMRPamount, 0)))

                        End If

                    ElseIf rsInSrno.Fields("AppliedOn").Value <> 3 Then
                        ' Quantity-fed sundries show the unfiltered quantity total as their base.
                        ' All others show the running amount of the rows above.
                        If rsInSrno.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                            CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(TmpMainQty, 0)))
                        ElseIf rsInSrno.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                            CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(TmpAltQty, 0)))
                        Else
                            CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsmain.Fields("tmpAmount").Value, 0)))
                        End If
                        If ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_PerMainQty And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                            ' Per-quantity rates are not divided by 100. A rate of 2.5 on 40 main
                            ' units gives 100, or -100 when subtractive.
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue((rsInSrno.Fields("Percentage").Value * TmpMainQty) * -1, 0)))
                            BSamt = (rsInSrno.Fields("Percentage").Value * TmpMainQty) * -1
                        ElseIf ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_PerMainQty Then
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue((rsInSrno.Fields("Percentage").Value * TmpMainQty), 0)))
                            BSamt = (rsInSrno.Fields("Percentage").Value * TmpMainQty)
                        End If

                        If ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_PerAltQty And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue((rsInSrno.Fields("Percentage").Value * TmpAltQty) * -1, 0)))
                            BSamt = (rsInSrno.Fields("Percentage").Value * TmpAltQty) * -1

                        ElseIf ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_PerAltQty Then
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue((rsInSrno.Fields("Percentage").Value * TmpAltQty), 0)))
                            BSamt = (rsInSrno.Fields("Percentage").Value * TmpAltQty)

                        End If
                        If ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                            ' Percentage of the running amount, for example 10 on 1050 gives 105.
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(((rsInSrno.Fields("Percentage").Value * rsmain.Fields("tmpAmount").Value) / 100) * -1, 0)))
                            BSamt = ((rsInSrno.Fields("Percentage").Value * rsmain.Fields("tmpAmount").Value) / 100) * -1
                        ElseIf ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage Then
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(((rsInSrno.Fields("Percentage").Value * rsmain.Fields("tmpAmount").Value) / 100), 0)))
                            BSamt = ((rsInSrno.Fields("Percentage").Value * rsmain.Fields("tmpAmount").Value) / 100)
                        End If

                    ElseIf rsInSrno.Fields("AppliedOn").Value = 3 Then
                        ' Tax-applied sundries of other natures, or under another tax type, are
                        ' based on the summed TaxAmount of the earlier rows.
                        CustomGalaxy.Add(New Galaxy("Calculateon", KP_DoubleValue(rsmain.Fields("tmpTaxAmount").Value, 0)))
                        If ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Subtractive Then
                            BSamt = rsmain.Fields("tmpTaxAmount").Value
                            BSamt = ((rsInSrno.Fields("Percentage").Value * BSamt) / 100) * -1
                            If objBS.RoundOffBS Then
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If

                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))

                        ElseIf ColNo <> 3 And rsInSrno.Fields("BSPerRs").Value = BSFedAs_Percentage And rsInSrno.Fields("BSType").Value = BSType_Additive Then
                            BSamt = rsmain.Fields("tmpTaxAmount").Value
                            BSamt = ((rsInSrno.Fields("Percentage").Value * BSamt) / 100)
                            If objBS.RoundOffBS Then
                                BSamt = KPCurrencyFormat((Math.Round((BSamt + 0.01) / objBS.RoundOffNearTo, 0) * objBS.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            CustomGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(BSamt, 0)))

                        End If
                    End If
                End If
                ' BSNetAmount is written only for sundries that affect accounting and adjust the
                ' sale amount; the column is left untouched for the rest.
                If rsInSrno.Fields("AffectAccounting").Value = 1 And rsInSrno.Fields("AdjustInSaleAmt").Value = 1 Then
                    CustomGalaxy.Add(New Galaxy("BSNetAmount", KP_DoubleValue(BSamt, 0)))
                End If
                ' The set-nothing branch is taken for rows with AffectAccounting 0, and for
                ' AppliedOn values other than 3 that are not of a cess-on-GST nature. Every other
                ' row has TaxAmount set to 0.
                If rsInSrno.Fields("AppliedOn").Value <> 3 And rsInSrno.Fields("Nature").Value <> BSNature_CessonGST And rsInSrno.Fields("Nature").Value <> BSNature_AddCessonGST Or rsInSrno.Fields("AffectAccounting").Value = 0 Then

                Else
                    CustomGalaxy.Add(New Galaxy("TaxAmount", 0))
                End If
                ' ZeroTax takes the row's amount when it affects goods in sale, otherwise 0.
                ' CustomGalaxy therefore always holds at least one pair, and the SET list is never
                ' empty.
                If rsInSrno.Fields("AffectGoodsInSale").Value = True Then
                    CustomGalaxy.Add(New Galaxy("ZeroTax", KP_DoubleValue(BSamt, 0)))
                Else
                    CustomGalaxy.Add(New Galaxy("ZeroTax", 0))
                End If

                Dim strUpdate As String
                strUpdate = ""
                ' Values are concatenated unquoted, for example "UPDATE BSunInfo set Calculateon =
                ' 1050,Amount = 105,ZeroTax = 0 where SrNo = 1 ...".
                strUpdate = strUpdate & "UPDATE BSunInfo set "
                Dim g As Integer = 0


                For Each rowGalaxy As Galaxy In CustomGalaxy
                    If g > 0 Then
                        strUpdate = strUpdate & ","
                    End If
                    strUpdate = strUpdate & rowGalaxy.ColumnName & " = " & rowGalaxy.ColumnValue
                    g += 1
                Next

                ' The row updated is srno rowSrno, which matches the current record only while
                ' srno values run without gaps.
                strUpdate = strUpdate & " where SrNo = " & rowSrno & "  and FormID = '" & FormID & "'"
                C_EQ.RunTmpSqlQueryExecute(strUpdate, 1)

            End With
            ' rowSrno moves in step with the recordset, so it always names the grid row and srno
            ' of the next record.
            rowSrno = rowSrno + 1
            rsInSrno.MoveNext()
        End While
        ' For rounding of In sundry Fields.
        rsInSrno = C_EQ.RunTmpSqlQueryReturn(" SELECT  * from bsuninfo where  FormID = '" & FormID & "' and srno > -1 order by srno", 1)
        ' Second pass: every sundry row from srno 0 is copied into the grid, with grid row n
        ' taking the nth stored row.
        rowSrno = 0
        While rsInSrno.EOF = False
            ' The grid receives the Calculateon value just stored, with no formatting.
            KpGridW2.Grid.Rows(rowSrno).Cells(GrdTag_BSCalculateOn).Value = rsInSrno.Fields("Calculateon").Value
            If Not IsNothing(KpGridW2.Grid.Rows(rowSrno).Cells(GrdTag_BSName).Value) Then
                ' The grid shows the amount as a positive number. The sign lives only in BSunInfo,
                ' for example -105 is displayed as 105.
                If rsInSrno.Fields("Amount").Value < 0 Then
                    KpGridW2.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat((rsInSrno.Fields("Amount").Value * -1), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                Else
                    KpGridW2.Grid.Rows(rowSrno).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(rsInSrno.Fields("Amount").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If

                ' The row settings are reapplied from the sundry master, but only for grid rows
                ' that carry a sundry name.
                Dim objBS As GALRAZO.MasterConfig.udtMasterBillSundry = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(rowSrno).Cells(GrdTag_ItmName).Value, 9, 0))
                recbillSunSetting(rowSrno, objBS)
            End If
            rowSrno = rowSrno + 1
            rsInSrno.MoveNext()
        End While

        ' The net total sums BSNetAmount over every row, base row included. A null sum leaves
        ' lblNetTotal unchanged.
        rs = C_EQ.RunTmpSqlQueryReturn("SELECT sum(BSNetAmount) as lblBSAmt from BSunInfo where  FormID = '" & FormID & "' ", 1)
        While rs.EOF = False
            If Not IsDBNull(rs.Fields("lblBSAmt").Value) Then
                lblNetTotal.Text = KPCurrencyFormat(rs.Fields("lblBSAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If

            rs.MoveNext()
        End While
        ' Pushes the new voucher amount and net amount into the header, then refreshes GST once
        ' the sundry amounts are final.
        loadChanges(HeaderVchAmount_ChangeIndex)
        loadChanges(HeaderVchNetAmount_ChangeIndex)
        UpdateGSTTax(True)
    End Sub


End Class
