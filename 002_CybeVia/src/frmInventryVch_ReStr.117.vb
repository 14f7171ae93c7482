' Part of a form that handles the second bill sundry grid, KpGridW2, used for CN/CR and DN/DR.
' loadBSunGridChanges copies one filled sundry row into vchData.GridBSInfo. BSunNameIGST_CGST
' reads the distinct IGST/CGST/SGST rate groups of the current FormID from tran2 and makes room
' for them in the grid. It then writes one IGST row per group for interstate before-tax vouchers,
' or a CGST and SGST pair for intrastate ones, and passes the first sundry row to
' BSundry_EditCalculate. The F4 tax button only forwards to CallCmdTaxF4click.
Partial Public Class frmInventryVch_ReStr
    Inherits Form

    'CN/CR, DN/DR Grid

    Private Sub cmdTaxF4_Click(sender As Object, e As EventArgs) Handles cmdTaxF4.Click
        CallCmdTaxF4click()
    End Sub

    ''' <summary>
    ''' Copies one grid row into the GridBSInfo element at the same index, so that element must
    ''' already exist. SrNo is one-based, so row 0 stores SrNo 1.
    ''' </summary>
    Private Sub loadBSunGridChanges(GridRowIndex As Integer, GridColIndex As Integer)

        ' Rows with no sundry name are left untouched, which keeps blank trailing rows out of
        ' GridBSInfo.
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSName).Value) = 0 Then Exit Sub
        vchData.GridBSInfo(GridRowIndex).SrNo = GridRowIndex + 1
        vchData.GridBSInfo(GridRowIndex).TranType = NewTranType.Tran2
        vchData.GridBSInfo(GridRowIndex).SeriesCode = vchData.SeriesCode
        ' The code is looked up from the name shown in the grid. The master loaded from that code
        ' supplies the type, which is written back to the grid before being copied below, so the
        ' grid and the stored type agree.
        vchData.GridBSInfo(GridRowIndex).BSCode = C_MS.MasterName2Code(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSName).Value, MasterConstants.MasterType.BillSundry, 0)

        Dim udtBS As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(vchData.GridBSInfo(GridRowIndex).BSCode)
        KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSType).Value = udtBS.Type


        ' A master that does not affect accounting on sale is stored as NoAffect; every other
        ' master is stored as Debit.
        If udtBS.SaleAffectAccounting = False Then
            vchData.GridBSInfo(GridRowIndex).BS_NonAffectiveNature = NewBSNatureOfSale.NoAffect
        Else
            vchData.GridBSInfo(GridRowIndex).BS_NonAffectiveNature = NewBSNatureOfSale.Debit
        End If

        vchData.GridBSInfo(GridRowIndex).BSType = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSType).Value
        vchData.GridBSInfo(GridRowIndex).VchType = vchData.VchType
        vchData.GridBSInfo(GridRowIndex).VchDate = vchData.VchDate
        vchData.GridBSInfo(GridRowIndex).VchDualDate = vchData.VchDualDate
        vchData.GridBSInfo(GridRowIndex).VchCode = vchData.VchCode
        vchData.GridBSInfo(GridRowIndex).Vchno = vchData.Vchno

        'BS on
        If Val(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSCalculateOn).Value) > 0.0# Then vchData.GridBSInfo(GridRowIndex).Calculate = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSCalculateOn).Value

        'BS amount
        vchData.GridBSInfo(GridRowIndex).Percentage = MasterStuctures.udtBSunGridDetails(GridRowIndex).Percentage

        ' The rate cell is kept only when a unit cell is filled; an empty unit cell forces the
        ' percentage to 0 whatever rate is typed. Calculate above works similarly and is only
        ' overwritten when its cell holds a positive value.
        If KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSPerRs).Value = "" Then
            vchData.GridBSInfo(GridRowIndex).Percentage = 0.0#
        Else
            vchData.GridBSInfo(GridRowIndex).Percentage = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAtRate).Value
        End If

        ' Amount and posting accounts are taken as typed, and nothing is recalculated here.
        vchData.GridBSInfo(GridRowIndex).Amount = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value
        vchData.GridBSInfo(GridRowIndex).AccountPost = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAccountPost).Value

        'GrdTag_AccountPartyPost
        vchData.GridBSInfo(GridRowIndex).AccountPartyPost = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_AccountPartyPost).Value

        vchData.GridBSInfo(GridRowIndex).BSType = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSType).Value

        'CN/DN Purpose start
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AffectAcc = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectAcc).Value
        ' These RecIssStk cells, with the adjust cells below, are copied as they stand into the
        ' CN/DN fields.
        vchData.GridBSInfo(GridRowIndex).RecIssStk_OtherSideHere = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_OtherSideHere).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AffectHeadPost = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectHeadPost).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AffectAmount = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectAmount).Value

        vchData.GridBSInfo(GridRowIndex).RecIssStk_AdjustParty = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustParty).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AdjustHere = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustHere).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AdjustHeadPost = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustHeadPost).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AdjustAmount = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustAmount).Value
        'CN/DN Purpose End

        If KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSPerRs).Value = "%" Then
            ' "%" maps to the percentage code, and "/MU", "/AU" and "/SU" map to the per main,
            ' alternate and sub quantity codes. Any other text, an empty cell included, stores 0.
            vchData.GridBSInfo(GridRowIndex).BSPerRs = BSFedAs_Percentage
        ElseIf KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSPerRs).Value = "/MU" Then '\MU to /MU
            vchData.GridBSInfo(GridRowIndex).BSPerRs = BSFedAs_PerMainQty
        ElseIf KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSPerRs).Value = "/AU" Then '\AU to /AU
            vchData.GridBSInfo(GridRowIndex).BSPerRs = BSFedAs_PerAltQty
        ElseIf KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSPerRs).Value = "/SU" Then '\SU to /SU
            vchData.GridBSInfo(GridRowIndex).BSPerRs = BSFedAs_PerSubQty
        Else
            vchData.GridBSInfo(GridRowIndex).BSPerRs = 0
        End If

        ' The multi-currency flag, currency code, rate and after-sundry adjustment are copied
        ' without conversion.
        vchData.GridBSInfo(GridRowIndex).BS_MultiCurrency = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount_MultiCurr).Value
        vchData.GridBSInfo(GridRowIndex).BS_CurrCode = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount_CurrCode).Value
        vchData.GridBSInfo(GridRowIndex).BS_CurrRate = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount_CurrRate).Value
        vchData.GridBSInfo(GridRowIndex).BS_Adjustment = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterBSundryAdjustment).Value
    End Sub

    ''' <summary>
    ''' Rebuilds the GST sundry rows of the second grid from the rate groups of the current form's
    ''' item rows. RowIndex is passed by reference and comes back as the row after the last GST line
    ''' written, where focus is then placed.
    ''' </summary>
    Private Sub BSunNameIGST_CGST(ByRef RowIndex As Integer)
        ' Any runtime error, such as a row index past the end of the grid, jumps to the empty
        ' handler and ends the method silently, skipping the recalculation and focus steps.
        On Error GoTo ErrorHandler

        ' RecordsetGrid2 gets one record per distinct IGST/CGST/SGST triple among this FormID's
        ' tran2 rows, ordered by the first srno at which each rate appears. For example, items at
        ' 18% (srno 1) and 5% (srno 3) return the 18% group first. Quotes in FormID are doubled
        ' before it goes into the SQL text.
        Dim CombinedRecordset As New ADODB.Recordset ' DAO.Recordset
        Dim RecordsetGrid2 As New ADODB.Recordset ' DAO.Recordset
        ' Stays 0 until a sundry row is located; it then anchors the one-time row insertion and is
        ' the start row for recalculation.
        Dim FirstBSRowIndex As Integer = 0
        Dim i As Integer

        ' ReDim without Preserve discards the previous contents and sizes the array to the first
        ' grid's row count.
        ReDim MasterStuctures.udtMultirateDetails(KpGridW1.Grid.RowCount)

        Dim r As Integer = 0

        Dim j As Integer = 0


        'Select Group Non IGST or CGST/SGST rate

        RecordsetGrid2 = C_EQ.RunTmpSqlQueryReturn("select * from " & _
                        "(SELECT IGSTPer , CGSTPer, SGSTPer, sum (ItemAfterBSundryAdjustment) as sum_ItemAfterBSundryAdjustment, " & _
                        "(select top 1 srno from tran2 as t2 where  t2.FormID = '" & Replace(FormID, "'", "''") & "' and t2.IGSTPer = tran2.IGSTPer) " & _
                        "as tmpIGSTPer  , (select top 1 srno from tran2 as t2 where  t2.FormID = '" & Replace(FormID, "'", "''") & "' and t2.CGSTPer = tran2.CGSTPer) " & _
                        "as tmpCGSTPer , (select top 1 srno from tran2 as t2 where  t2.FormID = '" & Replace(FormID, "'", "''") & "'" & " and t2.SGSTPer = tran2.SGSTPer) " & _
                        "as tmpSGSTPer  from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' " & _
                        " group by IGSTPer , CGSTPer, SGSTPer) order by  tmpIGSTPer,tmpCGSTPer, tmpSGSTPer", 1)

        'adjust bs one by one
        For j = 0 To KpGridW2.Grid.RowCount - 1

            ' Looks for an existing row holding the sundry with master code 1164, the one the
            ' interstate branch writes as IGST. The scan stops there or at the first row whose
            ' first cell is empty, and j keeps that stop index.
            If KpGridW2.Grid.Rows(j).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164) Then
                If FirstBSRowIndex = 0 Then
                    FirstBSRowIndex = j
                    ' Runs once per rate group beyond the first. It inserts a blank row right
                    ' after the found row for each later row whose name differs from that sundry,
                    ' stopping at the first nameless row.
                    For h = 1 To RecordsetGrid2.RecordCount - 1
                        For i = j To KpGridW2.Grid.RowCount - 1
                            If KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = "" Then Exit For
                            If KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value <> C_MS.MasterCode2Name(1164) Then
                                KpGridW2.Grid.Rows.Insert(j + 1)
                            End If
                        Next
                    Next
                End If
                ' Only the first such row is handled; the scan ends there.
                Exit For
            ElseIf Len(KpGridW2.Grid.Rows(j).Cells(0).Value) = 0 Then
                Exit For
            End If
        Next

        Do Until RecordsetGrid2.EOF

            ' Intrastate before-tax vouchers get a CGST and an SGST row per group, and interstate
            ' before-tax ones get a single IGST row. Any other combination writes nothing but
            ' still advances j and RowIndex.
            If STypes.TaxType = VchPreTaxType.BeforeTax And STypes.Region = PartyLocation.IntraState Then 'Intrastate CGST/SGST

                For j = 0 To KpGridW2.Grid.RowCount - 1
                    ' A row whose rate equals the group's CGST rate is treated as the existing
                    ' CGST line. Otherwise the search stops at the first row with an empty first
                    ' cell, and the new CGST line goes there.
                    If CDbl(Val(KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAtRate).Value)) = RecordsetGrid2.Fields("CGSTPer").Value Then

                        If FirstBSRowIndex = 0 Then
                            FirstBSRowIndex = j
                            ' On the first match, RecordCount*2-1 blank rows go after the matched
                            ' row, giving two rows per group. Example: for two groups (18% then
                            ' 5%), CGST 9 matches row 4 and 3 rows are inserted. SGST 9 lands in
                            ' row 5, then the 5% search stops at blank row 6, so CGST 2.5 goes in
                            ' row 6 and SGST 2.5 in row 7.
                            For h = 1 To RecordsetGrid2.RecordCount * 2 - 1
                                KpGridW2.Grid.Rows.Insert(j + 1)
                            Next
                        End If
                        ' A matched row already holds the CGST line, so control skips straight to
                        ' writing the SGST row after it.
                        GoTo LabelGoTo
                    Else
                        If Len(KpGridW2.Grid.Rows(j).Cells(0).Value) = 0 Then Exit For
                    End If
                Next

                ' Code 1162 is written as the CGST line, at the group's CGST rate as a percentage
                ' and with a zero amount for BSundry_EditCalculate to fill.
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(RecordsetGrid2.Fields("CGSTPer").Value, 2)

                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSPerRs).Value = "%"
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                Dim x As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(j).Cells(GrdTag_BSName).Value, MasterConstants.MasterType.BillSundry, 0))
                ' The posting account is the master's sale head unless the master adjusts the sale
                ' amount; in that case it is the goods account from STypes.
                If x.SaleAdjustInAmt = False Then
                    KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAccountPost).Value = x.SaleAccHeadPost
                Else
                    KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                End If

                If x.BSFedAs = 3 Then
                    If KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount).Value = Nothing Then KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
' Reached both after writing a new CGST row and directly from a matched one.
LabelGoTo:
                j = j + 1
                ' The row after the CGST line becomes the SGST line (code 1163) at the group's
                ' SGST rate, set up the same way.
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1163)
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(RecordsetGrid2.Fields("SGSTPer").Value, 2)

                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSPerRs).Value = "%"
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                x = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(j).Cells(GrdTag_BSName).Value, MasterConstants.MasterType.BillSundry, 0))

                If x.SaleAdjustInAmt = False Then
                    KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAccountPost).Value = x.SaleAccHeadPost
                Else
                    KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                End If

                If x.BSFedAs = 3 Then
                    If KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount).Value = Nothing Then KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If


            ElseIf STypes.TaxType = VchPreTaxType.BeforeTax And STypes.Region = PartyLocation.InterState Then 'interstate IGST

                ' The IGST master is loaded by its code. Its row is written at j, which the first
                ' scan left at the found IGST row or the first empty row, and which then moves
                ' down by one per group.
                Dim x As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(1164)
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(RecordsetGrid2.Fields("IGSTPer").Value, 2)

                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSPerRs).Value = "%"
                KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                If x.SaleAdjustInAmt = False Then
                    KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAccountPost).Value = x.SaleAccHeadPost
                Else
                    KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                End If
                If x.BSFedAs = 3 Then
                    If KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount).Value = Nothing Then KpGridW2.Grid.Rows(j).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                End If
            End If

            ' j now points past the rows just written. In the intrastate case the next group's
            ' search restarts from row 0 and lands on the next blank inserted row.
            j = j + 1 'move to next grid row
            r = r + 1

            RecordsetGrid2.MoveNext() ' ADO
            ' Updated on every pass, so after the last group the caller's RowIndex is the row
            ' following the final GST line.
            RowIndex = j
        Loop

        'Calculate Grid after bsun adjust
        Me.BSundry_EditCalculate(FirstBSRowIndex, 0, True)

        ' Focus moves to the first cell of that row, after the recalculation has run from
        ' FirstBSRowIndex.
        KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(RowIndex).Cells(0)

        Exit Sub


ErrorHandler:

    End Sub

    Private Sub ListBSMaster_GotFocus(sender As Object, e As EventArgs) Handles ListBSMaster.GotFocus

    End Sub


End Class
