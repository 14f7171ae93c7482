' Rebuilds the GST bill-sundry rows of the voucher from the tran2 item lines saved under the
' current FormID, and handles the numeric editor that floats over the bill-sundry grid. beforeBsun
' reads the form totals into the tmpBS_ fields and groups tran2 by its IGST/CGST/SGST rate triple.
' For each rate group it fills one IGST row or a CGST+SGST pair in KpGridW2 and writes the
' matching tax amount into the same row index of KpGridW1. Depending on the branch, it then writes
' the tax amounts back into tran2. The state it shares is FormID, STypes, udtMultirateDetails and
' the tmpBS_ totals. txtBunNumeric commits its text into the current KpGridW2 cell only on Enter,
' then moves the grid cursor from rate to amount to the next row's name.
Imports GALRAZO.MasterConfig

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub beforeBsun()

        ' Any error jumps to the end, which shows the error message. Grid rows and tran2 updates
        ' already done stay in place.
        On Error GoTo err_coordinate
        ' Reset first so the totals read 0 when the query returns no row or an error jumps out
        ' before they are set.
        tmpBS_NetBillAmount = 0
        tmpBS_TaxableAmt = 0
        tmpBS_NotinalAmt = 0
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim rs1 As ADODB.Recordset = New ADODB.Recordset

        Dim msql As String
        ' Doubling apostrophes in FormID keeps the SQL string literal well formed. An aggregate
        ' with no matching rows gives NULL sums, which the checks below turn into 0.
        msql = "SELECT sum (netamt) as tmpBS_NetBillAmount ,sum (ItemAfterBSundryTaxAmtAdjustment) as tmpBS_TaxableAmt , sum(NotionalAmt)  as tmpBS_NotinalAmt from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' "
        rs1 = C_EQ.RunTmpSqlQueryReturn(msql, 1)
        If rs1.RecordCount > 0 Then
            If IsDBNull(rs1.Fields("tmpBS_NetBillAmount").Value) Then
                tmpBS_NetBillAmount = 0
            Else
                tmpBS_NetBillAmount = rs1.Fields("tmpBS_NetBillAmount").Value
            End If

            If IsDBNull(rs1.Fields("tmpBS_TaxableAmt").Value) Then
                tmpBS_TaxableAmt = 0
            Else
                tmpBS_TaxableAmt = rs1.Fields("tmpBS_TaxableAmt").Value
            End If

            If IsDBNull(rs1.Fields("tmpBS_NotinalAmt").Value) Then
                tmpBS_NotinalAmt = 0
            Else
                tmpBS_NotinalAmt = rs1.Fields("tmpBS_NotinalAmt").Value
            End If
        End If
        rs1.Close()

        ' Gives one slot per rate group, indexed by r. The size comes from the KpGridW1 row count,
        ' not from the number of groups.
        ReDim udtMultirateDetails(KpGridW1.Grid.RowCount)
        Dim r As Integer
        Dim r1 As Integer = 0
        ' Picks which column is summed per group. If the tax-adjusted total is 0 (none set yet, or
        ' all NULL), the plain after-bill-sundry amount is used. Otherwise the tax-adjusted amount
        ' is used.
        If tmpBS_TaxableAmt = 0 Then
            rs1 = C_EQ.RunTmpSqlQueryReturn("SELECT IGSTPer , CGSTPer, SGSTPer, sum (ItemAfterBSundryAdjustment) as sum_ItemAfterBSundryAdjustment  from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "'  group by IGSTPer , CGSTPer, SGSTPer", 1)
        Else
            rs1 = C_EQ.RunTmpSqlQueryReturn("SELECT IGSTPer , CGSTPer, SGSTPer, sum (ItemAfterBSundryTaxAmtAdjustment) as sum_ItemAfterBSundryAdjustment  from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "'  group by IGSTPer , CGSTPer, SGSTPer", 1)
        End If


        While Not rs1.EOF

            ' Only TaxType 1 is handled. Region 0 builds a CGST and SGST row pair, and Region 1
            ' builds one IGST row. Any other combination only advances r.
            If STypes.TaxType = 1 And STypes.Region = 0 Then
                udtMultirateDetails(r).TaxCate = rs1.Fields("IGSTPer").Value & "-" & rs1.Fields("CGSTPer").Value & "-" & rs1.Fields("SGSTPer").Value
                udtMultirateDetails(r).IGSTPer = rs1.Fields("IGSTPer").Value
                udtMultirateDetails(r).CGSTPer = rs1.Fields("CGSTPer").Value
                udtMultirateDetails(r).SGSTPer = rs1.Fields("SGSTPer").Value
                udtMultirateDetails(r).ItemAmount = rs1.Fields("sum_ItemAfterBSundryAdjustment").Value
                ' Finds the KpGridW2 row to reuse. The loop stops at the first row whose rate
                ' equals this group's CGST percent, or at the first row whose first cell is empty.
                ' r1 keeps that index after Exit For.
                For r1 = 0 To (KpGridW2.Grid.RowCount - 1)
                    If Val(KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value) = Val(udtMultirateDetails(r).CGSTPer) Then
                        Exit For
                    Else
                        If Len(KpGridW2.Grid.Rows(r1).Cells(0).Value) = 0 Then
                            Exit For
                        End If
                    End If
                Next
                '  'MGS Calculation start for single state
                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(udtMultirateDetails(r).CGSTPer, 2)
                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSPerRs).Value = "%"
                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(("0.00"), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                Dim mBSun As udtMasterBillSundry
                ' The bill-sundry master is looked up by the name in the ItmName column of the
                ' chosen row. It decides the posting account and the BSFedAs and round-off
                ' handling below.
                mBSun = LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(r1).Cells(GrdTag_ItmName).Value, 9, 0))
                If mBSun.SaleAdjustInAmt = False Then
                    KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAccountPost).Value = mBSun.SaleAccHeadPost
                Else
                    KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                End If
                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSCalculateOn).Value = udtMultirateDetails(r).ItemAmount
                ' KpGridW1 is addressed with the same index r1 as the sundry row. Example: rate 9
                ' and NetAmt 1000 give a CGSTAmt of 90.00.
                KpGridW1.Grid.Rows(r1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(((KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value * KpGridW1.Grid.Rows(r1).Cells(GrdTag_NetAmt).Value) / 100), 2)

                ' Example: CGSTPer 9 yields "GSTCGST_AMT = 9 * ItemAfterBSundryAdjustment / 100 …
                ' where CGSTPer = 9". Copying the adjustment into ItemAfterBSundryTaxAmtAdjustment
                ' makes a later call see a nonzero taxable total and group on that column.
                msql = "update tran2 set GSTCGST_AMT  = " & CDbl(udtMultirateDetails(r).CGSTPer) & " * ItemAfterBSundryAdjustment / 100 ,  ItemAfterBSundryTaxAmtAdjustment = ItemAfterBSundryAdjustment where CGSTPer =   " & CDbl(udtMultirateDetails(r).CGSTPer) & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rs = C_EQ.RunTmpSqlQueryExecute(msql, 1)

                ' The amount was just set to zero, so whenever the rate is above 0 the amount
                ' becomes rate × CalculateOn / 100. Example: 9 × 5000 / 100 = 450.
                If mBSun.BSFedAs = 3 Then
                    If KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = Nothing Then
                        KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(("0.00"), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    If KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value > 0 Then
                        If KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = Nothing Or Val(KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value) = 0 Then
                            KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat((KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value * KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSCalculateOn).Value / 100), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        If mBSun.RoundOffBS = True Then
                            ' Adds 0.01, divides by the step, rounds with Math.Round (ties to
                            ' even) and multiplies back. Example: 10.45 with step 0.5 gives 10.46
                            ' / 0.5 = 20.92, which rounds to 21 and becomes 10.50.
                            KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(Math.Round((CDbl(KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value) + 0.01) / (mBSun.RoundOffNearTo)) * (mBSun.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                    End If
                End If

                ' The SGST row is written directly below the CGST row found above.
                r1 = r1 + 1
                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1163)
                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(udtMultirateDetails(r).CGSTPer, 2)
                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSPerRs).Value = "%"
                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(("0.00"), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                mBSun = LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(r1).Cells(GrdTag_ItmName).Value, 9, 0))
                If mBSun.SaleAdjustInAmt = False Then
                    KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAccountPost).Value = mBSun.SaleAccHeadPost
                Else
                    KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                End If
                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSCalculateOn).Value = udtMultirateDetails(r).ItemAmount
                KpGridW1.Grid.Rows(r1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(((KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value * KpGridW1.Grid.Rows(r1).Cells(GrdTag_NetAmt).Value) / 100), 2)

                ' Same write-back as the CGST update, keyed on the SGST percent and filling
                ' GSTSGST_AMT.
                msql = "update tran2 set GSTSGST_AMT  = " & CDbl(udtMultirateDetails(r).SGSTPer) & " * ItemAfterBSundryAdjustment / 100 ,  ItemAfterBSundryTaxAmtAdjustment = ItemAfterBSundryAdjustment where SGSTPer =   " & CDbl(udtMultirateDetails(r).SGSTPer) & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rs = C_EQ.RunTmpSqlQueryExecute(msql, 1)

                ' Same BSFedAs 3 amount and round-off steps as for the CGST row. They use the
                ' master loaded for this second row.
                If mBSun.BSFedAs = 3 Then
                    If KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = Nothing Then
                        KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(("0.00"), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    If KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value > 0 Then
                        If KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = Nothing Or Val(KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value) = 0 Then
                            KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat((KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value * KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSCalculateOn).Value / 100), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        If mBSun.RoundOffBS = True Then
                            KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(Math.Round((CDbl(KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value) + 0.01) / (mBSun.RoundOffNearTo)) * (mBSun.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                    End If
                End If
                'one state

            Else
                If STypes.TaxType = 1 And STypes.Region = 1 Then
                    Dim mBSun As udtMasterBillSundry
                    ' The master is loaded before the search loop, from row r1 as it stands. That
                    ' is 0 for the first group and the row left by the previous group after that.
                    mBSun = LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(r1).Cells(GrdTag_ItmName).Value, 9, 0))

                    udtMultirateDetails(r).TaxCate = rs1.Fields("IGSTPer").Value & "-" & rs1.Fields("CGSTPer").Value & "-" & rs1.Fields("SGSTPer").Value
                    udtMultirateDetails(r).IGSTPer = rs1.Fields("IGSTPer").Value
                    udtMultirateDetails(r).CGSTPer = rs1.Fields("CGSTPer").Value
                    udtMultirateDetails(r).SGSTPer = rs1.Fields("SGSTPer").Value
                    udtMultirateDetails(r).ItemAmount = rs1.Fields("sum_ItemAfterBSundryAdjustment").Value

                    For r1 = 0 To (KpGridW2.Grid.RowCount - 1)
                        ' A rate match counts only when the master's BSPercentAppliedOn is 3.
                        ' Otherwise the search runs to the first empty row.
                        If mBSun.BSPercentAppliedOn = 3 And Val(KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value) = Val(udtMultirateDetails(r).IGSTPer) Then
                            Exit For
                        Else
                            If Len(KpGridW2.Grid.Rows(r1).Cells(0).Value) = 0 Then
                                Exit For
                            End If
                        End If
                    Next
                    '  'IGST Calculation start
                    KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                    KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(udtMultirateDetails(r).IGSTPer, 2)
                    KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSPerRs).Value = "%"
                    KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(("0.00"), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                    If mBSun.SaleAdjustInAmt = False Then
                        KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAccountPost).Value = mBSun.SaleAccHeadPost
                    Else
                        KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                    End If

                    KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSCalculateOn).Value = udtMultirateDetails(r).ItemAmount
                    ' Example: IGST 18 on a NetAmt of 1000 writes 180.00 into IGSTAmt of the
                    ' same-index KpGridW1 row.
                    KpGridW1.Grid.Rows(r1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(((KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value * KpGridW1.Grid.Rows(r1).Cells(GrdTag_NetAmt).Value) / 100), 2)
                    ' In this branch tran2 is written only when the taxable total was 0. Once
                    ' ItemAfterBSundryTaxAmtAdjustment holds values, IGST amounts in tran2 are
                    ' left as they are.
                    If tmpBS_TaxableAmt = 0 Then
                        msql = "update tran2 set GSTIGST_AMT  = " & CDbl(udtMultirateDetails(r).IGSTPer) & " * ItemAfterBSundryAdjustment / 100 ,  ItemAfterBSundryTaxAmtAdjustment = ItemAfterBSundryAdjustment where IGSTPer =   " & CDbl(udtMultirateDetails(r).IGSTPer) & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                        rs = C_EQ.RunTmpSqlQueryExecute(msql, 1)
                    End If
                    If mBSun.BSFedAs = 3 Then
                        If KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = Nothing Then
                            KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(("0.00"), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                        If KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value > 0 Then
                            If KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = Nothing Or Val(KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value) = 0 Then
                                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat((KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAtRate).Value * KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSCalculateOn).Value / 100), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                            If mBSun.RoundOffBS = True Then
                                KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(Math.Round((CDbl(KpGridW2.Grid.Rows(r1).Cells(GrdTag_BSAmount).Value) + 0.01) / (mBSun.RoundOffNearTo)) * (mBSun.RoundOffNearTo), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                        End If
                    End If
                End If
            End If

            ' r advances once per rate group whatever branch ran, so groups outside both branches
            ' leave their udtMultirateDetails slot at its default values.
            r = r + 1
            rs1.MoveNext()
        End While
        rs1.Close()

        Exit Sub
err_coordinate:
        ' The guard keeps the handler from closing a recordset that was never opened or is already
        ' closed. Grid cells and tran2 rows changed before the error stay changed.
        If Not rs1 Is Nothing AndAlso rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Escape does nothing here. Enter commits the editor text into the current KpGridW2 cell,
    ''' recalculates, and moves the cursor.
    ''' </summary>
    Private Sub txtBunNumeric_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBunNumeric.Text_KeyDown

        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Val gives 0 for blank or non-numeric text, so such input is stored as 0.00.
            If Val(txtBunNumeric.TextBox1.Text) = 0 Then
                txtBunNumeric.TextBox1.Text = "0.00"
            End If
            KpGridW2.Grid.CurrentCell.Value = KPCurrencyFormat(txtBunNumeric.TextBox1.Text, 2)
            ' The flag is set before the row update and recbillsun run, so they see that the value
            ' came from this Enter press.
            EnterKey_NotValid = True
            UpdateBSunRowSetting(KpGridW2.Grid.CurrentRow.Index, KpGridW2.Grid.CurrentCell().ColumnIndex, False)
            KpGridW2.Focus()

            ' Recalculation runs with the row and column of the cell just edited, before the
            ' cursor is moved.
            recbillsun(KpGridW2.Grid.CurrentRow.Index, KpGridW2.Grid.CurrentCell.ColumnIndex)
            ' From the rate column the cursor goes to the amount in the same row. From the amount
            ' column it goes to the name of the next row. On the last row it stays where it is.
            If KpGridW2.Grid.CurrentCell().ColumnIndex = GrdTag_BSAtRate Then
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAmount)
                e.Handled = True
            ElseIf KpGridW2.Grid.CurrentCell().ColumnIndex = GrdTag_BSAmount Then
                If KpGridW2.Grid.CurrentRow.Index + 1 < KpGridW2.Grid.RowCount Then
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index + 1).Cells(GrdTag_BSName)
                End If
            End If
            e.Handled = True
            ' Suppressing the key press stops the Enter from reaching the grid's own key handling
            ' after the cursor has already been moved here.
            e.SuppressKeyPress = True
            KpGridW2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the editor only normalizes its text and hides it. Nothing is written to the grid
    ''' unless Enter was pressed first.
    ''' </summary>
    Private Sub txtBunNumeric_Text_LostFocus(sender As Object, e As EventArgs) Handles txtBunNumeric.Text_LostFocus
        If Val(txtBunNumeric.TextBox1.Text) = 0 Then
            txtBunNumeric.TextBox1.Text = "0.00"
        End If
        txtBunNumeric.Visible = False
    End Sub
    ''' <summary>
    ''' These handlers are attached but empty, so key presses on KpGridW1, its Load and tab changes
    ''' trigger no work in this file.
    ''' </summary>
    Private Sub KpGridW1_KeyDown(sender As Object, e As KeyEventArgs) Handles KpGridW1.KeyDown

    End Sub
    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub
End Class
