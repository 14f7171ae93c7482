' Recomputes the GST tax rows of a voucher's bill-sundry grid from the tran2 item lines that carry
' this form's FormID. The file also handles the numeric editor used on that grid. beforeBsun
' totals tran2 and groups its lines by their IGST/CGST/SGST percentages. For each group it writes
' CGST and SGST rows (Region 0) or an IGST row (Region 1) into KpGridW2, mirrors the tax into the
' same-numbered row of KpGridW1, and writes per-line tax back into tran2. The txtBunNumeric
' handlers commit an edited value into the current KpGridW2 cell, recalculate through
' UpdateBSunRowSetting and recbillsun, and move the cursor along the row.
Imports ADODB.DB
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Security.Cryptography
Imports System.Math
Imports GALRAZO



Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both branches below require STypes.TaxType to be 1. With any other TaxType/Region
    ''' combination, each group only advances listIndex and nothing is written to the grids or to
    ''' tran2.
    ''' </summary>
    Private Sub beforeBsun()
        On Error GoTo er_Renamed
        Dim Rs As ADODB.Recordset
        Dim rs1 As ADODB.Recordset
        Dim sInvQuery As String

        Dim listIndex As Integer

        Dim BSMaster As MasterConfig.udtMasterBillSundry

        Dim ADOS_State As ADODB.Recordset


        Dim sBSSqlQuery As String
        Dim sFormID As String

        Dim iBillSundRowIndex As Int32

        ' These form-level totals are reset before the query, so they stay at zero if the query
        ' returns no row or fails.
        tmpBS_NetBillAmount = 0
        tmpBS_TaxableAmt = 0
        tmpBS_NotinalAmt = 0

        Rs = New ADODB.Recordset
        rs1 = New ADODB.Recordset

        ' Doubling single quotes stops a FormID containing an apostrophe from ending the SQL
        ' string literal early, e.g. O'Neil becomes O''Neil.
        sFormID = Replace(FormID, "'", "''")


        With C_EQ

            ' SUM returns NULL when no tran2 line matches the form, and the IsDBNull checks below
            ' turn that into 0.
            sBSSqlQuery = "SELECT sum (netamt) as tmpBS_NetBillAmount ,sum (ItemAfterBSundryTaxAmtAdjustment) as tmpBS_TaxableAmt , sum(NotionalAmt)  as tmpBS_NotinalAmt from tran2 where  FormID = '" & sFormID & "' "
            rs1 = .RunTmpSqlQueryReturn(sBSSqlQuery, 1)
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

            ' ReDim with RowCount gives indices 0 to RowCount, one slot more than the item grid's
            ' row count. listIndex then fills one slot per tax-rate group.
            ReDim udtMultirateDetails(KpGridW1.Grid.RowCount)

            listIndex = 0
            iBillSundRowIndex = 0

            ' A zero tax-adjusted total means that column is not yet filled, so the plain
            ' after-sundry amount is summed instead. Both queries alias the sum to the same name,
            ' so the loop reads it one way. The UPDATEs below copy ItemAfterBSundryAdjustment into
            ' the tax-adjusted column, so a later call would see a nonzero total and take the
            ' second query.
            If tmpBS_TaxableAmt = 0 Then
                sInvQuery = "SELECT IGSTPer , CGSTPer, SGSTPer, sum (ItemAfterBSundryAdjustment) as sum_ItemAfterBSundryAdjustment  from tran2 where  FormID = '" & sFormID & "'  group by IGSTPer , CGSTPer, SGSTPer"
                Rs = .RunTmpSqlQueryReturn(sInvQuery, 1)
            Else
                sInvQuery = "SELECT IGSTPer , CGSTPer, SGSTPer, sum (ItemAfterBSundryTaxAmtAdjustment) as sum_ItemAfterBSundryAdjustment  from tran2 where  FormID = '" & sFormID & "'  group by IGSTPer , CGSTPer, SGSTPer"
                Rs = .RunTmpSqlQueryReturn(sInvQuery, 1)
            End If
            Do While Not Rs.EOF

                If STypes.TaxType = 1 And STypes.Region = 0 Then

                    ' TaxCate joins the three percentages with hyphens, e.g. 0, 9 and 9 give
                    ' "0-9-9". A group made of lines worth 1000 and 500 gets an ItemAmount of
                    ' 1500.
                    udtMultirateDetails(listIndex).TaxCate = Rs.Fields("IGSTPer").Value & "-" & Rs.Fields("CGSTPer").Value & "-" & Rs.Fields("SGSTPer").Value

                    udtMultirateDetails(listIndex).IGSTPer = Rs.Fields("IGSTPer").Value
                    udtMultirateDetails(listIndex).CGSTPer = Rs.Fields("CGSTPer").Value
                    udtMultirateDetails(listIndex).SGSTPer = Rs.Fields("SGSTPer").Value
                    udtMultirateDetails(listIndex).ItemAmount = Rs.Fields("sum_ItemAfterBSundryAdjustment").Value

                    ' If a sundry row already carries this CGST rate, the whole group is skipped
                    ' via LL, and no SGST row is written for it either. Otherwise the scan stops
                    ' at the first row whose first cell is empty, leaving iBillSundRowIndex on the
                    ' row to fill.
                    For iBillSundRowIndex = 0 To KpGridW2.Grid.RowCount - 1

                        If Val(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value) = Val(udtMultirateDetails(listIndex).CGSTPer) Then
                            GoTo LL
                        End If

                        If Len(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(0).Value) = 0 Then
                            Exit For

                        End If

                    Next


                    'cgst

                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                    ' The amount is reset to zero here so that the BSFedAs 3 block below
                    ' recomputes it from the rate.
                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value = GlobalConstant.KPCurrencyFormat(udtMultirateDetails(listIndex).CGSTPer, 2)
                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSPerRs).Value = "%"

                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)


                    ' The master record is found from the name in the row's GrdTag_ItmName cell,
                    ' via MasterName2Code with 9 and 0. Its SaleAdjustInAmt flag picks the posting
                    ' account: the master's own sale head when it is False, the sale type's goods
                    ' account otherwise.
                    BSMaster = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_ItmName).Value, 9, 0))


                    If BSMaster.SaleAdjustInAmt = False Then
                        KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAccountPost).Value = BSMaster.SaleAccHeadPost
                    Else
                        KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                    End If


                    ' CalculateOn stores the group's summed base, which the BSFedAs 3 block uses
                    ' as the base for the percentage.
                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSCalculateOn).Value = udtMultirateDetails(listIndex).ItemAmount

                    ' The item-grid row with the same index as this sundry row gets rate × NetAmt
                    ' / 100, e.g. rate 9 on a NetAmt of 1000 gives 90.00.
                    KpGridW1.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(((KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value * KpGridW1.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_NetAmt).Value)) / 100, 2)

                    ' Sets per-line CGST on every tran2 line of this form at this CGST rate, e.g.
                    ' 9 × 1000 / 100 = 90, and fills the tax-adjusted column. CDbl puts the rate
                    ' into the SQL as a bare number, without quotes.
                    sInvQuery = "update tran2 set GSTCGST_AMT  = " & CDbl(udtMultirateDetails(listIndex).CGSTPer) & " * ItemAfterBSundryAdjustment / 100 ,  ItemAfterBSundryTaxAmtAdjustment = ItemAfterBSundryAdjustment where CGSTPer =   " & CDbl(udtMultirateDetails(listIndex).CGSTPer) & "  and FormID = '" & sFormID & "'"


                    ADOS_State = .RunTmpSqlQueryExecute(sInvQuery, 1)

                    ' For sundries with BSFedAs 3, the amount is derived from the rate. The amount
                    ' was just reset to 0.00, so with a positive rate it becomes rate ×
                    ' CalculateOn / 100, e.g. 9 × 1500 / 100 = 135.00.
                    If BSMaster.BSFedAs = 3 Then

                        If KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = Nothing Then KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                        If KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value > 0 Then
                            If KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = Nothing Or Val(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value) = 0 Then

                                KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat((KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value * KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSCalculateOn).Value) / 100, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                            End If

                            ' Rounding adds 0.01 and then rounds to a multiple of RoundOffNearTo.
                            ' With a near-to of 1, 134.60 becomes 134.61 and rounds to 135.
                            If BSMaster.RoundOffBS Then KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat(Math.Round((CDbl(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value) + 0.01) / BSMaster.RoundOffNearTo) * BSMaster.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                        End If

                    End If

                    ' The SGST row goes directly after the CGST row. The item-grid update below
                    ' uses iBillSundRowIndex − 1, so it targets the same item row as the CGST
                    ' amount did.
                    iBillSundRowIndex = iBillSundRowIndex + 1


                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1163)
                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value = GlobalConstant.KPCurrencyFormat(udtMultirateDetails(listIndex).CGSTPer, 2)
                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSPerRs).Value = "%"

                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                    BSMaster = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_ItmName).Value, 9, 0))


                    If BSMaster.SaleAdjustInAmt = False Then
                        KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAccountPost).Value = BSMaster.SaleAccHeadPost
                    Else
                        KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                    End If

                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSCalculateOn).Value = udtMultirateDetails(listIndex).ItemAmount
                    KpGridW1.Grid.Rows(iBillSundRowIndex - 1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(((KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value * KpGridW1.Grid.Rows(iBillSundRowIndex - 1).Cells(GrdTag_NetAmt).Value)) / 100, 2)


                    ' This mirrors the CGST update, but matches tran2 lines by their SGST
                    ' percentage and fills GSTSGST_AMT.
                    sInvQuery = "update tran2 set GSTSGST_AMT  = " & CDbl(udtMultirateDetails(listIndex).SGSTPer) & " * ItemAfterBSundryAdjustment / 100 ,  ItemAfterBSundryTaxAmtAdjustment = ItemAfterBSundryAdjustment where SGSTPer =   " & CDbl(udtMultirateDetails(listIndex).SGSTPer) & "  and FormID = '" & sFormID & "'"


                    ADOS_State = .RunTmpSqlQueryExecute(sInvQuery, 1)

                    If BSMaster.BSFedAs = 3 Then

                        If KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = Nothing Then KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                        If KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value > 0 Then
                            If KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = Nothing Or Val(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value) = 0 Then

                                KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat((KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value * KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSCalculateOn).Value) / 100, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                            End If

                            If BSMaster.RoundOffBS Then KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat(Math.Round((CDbl(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value) + 0.01) / BSMaster.RoundOffNearTo) * BSMaster.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                        End If

                    End If

                ElseIf STypes.TaxType = 1 And STypes.Region = 1 Then


                    ' This load uses whatever row the previous group's scan ended on, which is row
                    ' 0 for the first group. The master is loaded again for each scanned row and
                    ' once more after the IGST row is named.
                    BSMaster = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_ItmName).Value, 9, 0))


                    udtMultirateDetails(listIndex).TaxCate = Rs.Fields("IGSTPer").Value & "-" & Rs.Fields("CGSTPer").Value & "-" & Rs.Fields("SGSTPer").Value


                    udtMultirateDetails(listIndex).IGSTPer = Rs.Fields("IGSTPer").Value
                    udtMultirateDetails(listIndex).CGSTPer = Rs.Fields("CGSTPer").Value
                    udtMultirateDetails(listIndex).SGSTPer = Rs.Fields("SGSTPer").Value
                    udtMultirateDetails(listIndex).ItemAmount = Rs.Fields("sum_ItemAfterBSundryAdjustment").Value

                    ' Here a row counts as already present only if its master's BSPercentAppliedOn
                    ' is 3 and its rate equals the IGST rate. Such a row jumps to CheckBSFedAs,
                    ' keeping its name, account and base, and only has its amount filled or
                    ' rounded.
                    For iBillSundRowIndex = 0 To KpGridW2.Grid.RowCount - 1

                        BSMaster = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_ItmName).Value, 9, 0))

                        If BSMaster.BSPercentAppliedOn = 3 And Val(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value) = Val(udtMultirateDetails(listIndex).IGSTPer) Then
                            GoTo CheckBSFedAs
                        End If

                        If Len(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(0).Value) = 0 Then
                            Exit For

                        End If

                    Next

                    ' The master is loaded after the new name is written, so BSMaster describes
                    ' the new IGST row.
                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                    BSMaster = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_ItmName).Value, 9, 0))
                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value = GlobalConstant.KPCurrencyFormat(udtMultirateDetails(listIndex).IGSTPer, 2)
                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSPerRs).Value = "%"

                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)


                    If BSMaster.SaleAdjustInAmt = False Then


                        KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAccountPost).Value = BSMaster.SaleAccHeadPost
                    Else
                        KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                    End If

                    KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSCalculateOn).Value = udtMultirateDetails(listIndex).ItemAmount

                    ' This is the same item-grid mirroring as in the CGST case, but for the IGST
                    ' amount column.
                    KpGridW1.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(((KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value * KpGridW1.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_NetAmt).Value)) / 100, 2)

                    ' The tran2 lines at this IGST rate are updated only when the tax-adjusted
                    ' column was empty at the start. Otherwise tran2 is left unchanged for this
                    ' group.
                    If tmpBS_TaxableAmt = 0 Then
                        sInvQuery = "update tran2 set GSTIGST_AMT  = " & CDbl(udtMultirateDetails(listIndex).IGSTPer) & " * ItemAfterBSundryAdjustment / 100 ,  ItemAfterBSundryTaxAmtAdjustment = ItemAfterBSundryAdjustment where IGSTPer =   " & CDbl(udtMultirateDetails(listIndex).IGSTPer) & "  and FormID = '" & sFormID & "'"

                        ADOS_State = C_EQ.RunTmpSqlQueryExecute(sInvQuery, 1)
                    End If

' Control arrives here either after writing a new IGST row or by jumping from the scan. In both
' cases BSMaster belongs to the row at iBillSundRowIndex.
CheckBSFedAs:
                    If BSMaster.BSFedAs = 3 Then

                        If KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = Nothing Then KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                        If KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value > 0 Then
                            ' On an existing row, a nonzero amount is kept as entered. Rounding
                            ' below still applies to it.
                            If KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = Nothing Or Val(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value) = 0 Then

                                KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat((KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAtRate).Value * KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSCalculateOn).Value) / 100, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                            End If

                            If BSMaster.RoundOffBS Then KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat(Math.Round((CDbl(KpGridW2.Grid.Rows(iBillSundRowIndex).Cells(GrdTag_BSAmount).Value) + 0.01) / BSMaster.RoundOffNearTo) * BSMaster.RoundOffNearTo, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                        End If

                    End If

                End If
' Every group advances listIndex, whether it was written or skipped, so udtMultirateDetails slots
' follow the query's row order.
LL:
                listIndex = listIndex + 1
                Rs.MoveNext()
            Loop
            Rs.Close()


        End With

        Exit Sub

' Any runtime error ends the method here and its message is shown. Grid cells and tran2 updates made before
' the error stay as they are.
er_Renamed:
        ' Only recordsets that are still open are closed, because either one may already have been
        ' closed on the normal path.
        If Not Rs Is Nothing AndAlso Rs.State = ADODB.ObjectStateEnum.adStateOpen Then Rs.Close()
        If Not rs1 Is Nothing AndAlso rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)


    End Sub


    ''' <summary>
    ''' Enter commits the editor's text into the current KpGridW2 cell. Escape is caught but does
    ''' nothing.
    ''' </summary>
    Private Sub txtBunNumeric_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBunNumeric.Text_KeyDown


        If e.KeyCode = Keys.Escape Then


        ElseIf e.KeyCode = Keys.Return Then

            ' Empty or non-numeric text, which Val reads as 0, is stored as 0.00.
            If Val(txtBunNumeric.TextBox1.Text) = 0 Then txtBunNumeric.TextBox1.Text = "0.00"

            KpGridW2.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtBunNumeric.TextBox1.Text, 2)

            ' The flag is set to True before the row is recalculated and is not cleared in this
            ' handler.
            EnterKey_NotValid = True
            UpdateBSunRowSetting(KpGridW2.Grid.CurrentRow.Index, KpGridW2.Grid.CurrentCell.ColumnIndex, False, True)
            KpGridW2.Focus()

            ' recbillsun runs after UpdateBSunRowSetting, with the same row and column indexes.
            recbillsun(KpGridW2.Grid.CurrentRow.Index, KpGridW2.Grid.CurrentCell.ColumnIndex)

            ' From the rate cell the cursor moves to the amount in the same row. From the amount
            ' it moves to the next row's name cell, except on the last row, where it stays put.
            If KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_BSAtRate Then
                KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index).Cells(GrdTag_BSAmount)
                e.Handled = True
            ElseIf KpGridW2.Grid.CurrentCell.ColumnIndex = GrdTag_BSAmount Then
                If KpGridW2.Grid.CurrentRow.Index + 1 < KpGridW2.Grid.RowCount Then
                    KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(KpGridW2.Grid.CurrentRow.Index + 1).Cells(GrdTag_BSName)
                End If

            End If
            ' Handled and SuppressKeyPress stop this Enter from also being processed as a normal
            ' key press.
            e.Handled = True
            e.SuppressKeyPress = True
            KpGridW2.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Leaving the editor normalises a zero value to 0.00 and hides it. Unlike Enter, nothing is
    ''' written to the grid here.
    ''' </summary>
    Private Sub txtBunNumeric_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBunNumeric.Text_LostFocus
        If Val(txtBunNumeric.TextBox1.Text) = 0 Then txtBunNumeric.TextBox1.Text = "0.00"
        txtBunNumeric.Visible = False

    End Sub

    ''' <summary>
    ''' These three handlers are wired to events but have empty bodies, so those events cause no
    ''' action in this form.
    ''' </summary>
    Private Sub KpGridW1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.KeyDown

    End Sub

    Private Sub KpGridW1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub
End Class
