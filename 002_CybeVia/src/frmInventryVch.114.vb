' Handles the bill-sundry grid (KpGridW2) of an inventory voucher form: copying one grid row into
' the voucher record and rebuilding the GST tax rows from the item rates. loadBSunGridChanges
' reads one grid row, looks up its bill-sundry master by name, and writes the resolved values into
' vchData.GridBSInfo at the same index. BSunNameIGST_CGST queries tran2 for the distinct
' IGST/CGST/SGST rate combinations saved under the current FormID, so those item rows must be in
' tran2 before it runs. It then inserts and fills one IGST row, or a CGST row plus an SGST row,
' per combination, depending on STypes.TaxType and STypes.Region. Afterwards it calls
' BSundry_EditCalculate from the first GST row and moves the grid's current cell just past the
' last row it handled, returning that index through RowIndex. The methods share KpGridW2, vchData,
' STypes and FormID, and vchData.GridBSInfo must already hold an entry for every grid row index
' passed in.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button does no work of its own; all behaviour is in CallCmdTaxF4click.
    ''' </summary>
    Private Sub cmdTaxF4_Click(sender As System.Object, e As System.EventArgs) Handles cmdTaxF4.Click
        CallCmdTaxF4click()
    End Sub

    Private Sub loadBSunGridChanges(GridRowIndex As Integer, GridColIndex As Integer)
        Dim udtBS As GALRAZO.MasterConfig.udtMasterBillSundry, BSCode As Int64

        ' Len of an empty or unset cell is 0, so rows with no bill-sundry name are skipped and
        ' their GridBSInfo entry keeps whatever it held before.
        If Len(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSName).Value) = 0 Then
            Exit Sub
        End If
        ' Grid rows are zero-based but SrNo is one-based, so grid row 0 is stored as SrNo 1.
        vchData.GridBSInfo(GridRowIndex).SrNo = GridRowIndex + 1
        vchData.GridBSInfo(GridRowIndex).TranType = NewTranType.Tran2
        vchData.GridBSInfo(GridRowIndex).SeriesCode = vchData.SeriesCode
        vchData.GridBSInfo(GridRowIndex).BSCode = C_MS.MasterName2Code(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSName).Value, EnumMasterType.Billsundry, BSCode)
        udtBS = GALRAZO.MasterConfig.LoadBSundryMaster(vchData.GridBSInfo(GridRowIndex).BSCode)
        ' The type from the master is written back into the grid cell first, and the voucher field
        ' is then read from that cell, so the grid and the stored row always agree.
        KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSType).Value = udtBS.Type
        ' The master's sale-accounting flag is stored as a number: 0 when it does not affect
        ' accounting, 1 when it does.
        If Not udtBS.SaleAffectAccounting Then
            vchData.GridBSInfo(GridRowIndex).BS_NonAffectiveNature = 0
        Else
            vchData.GridBSInfo(GridRowIndex).BS_NonAffectiveNature = 1
        End If
        vchData.GridBSInfo(GridRowIndex).BSType = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSType).Value
        vchData.GridBSInfo(GridRowIndex).VchType = vchData.VchType
        vchData.GridBSInfo(GridRowIndex).VchDate = vchData.VchDate
        vchData.GridBSInfo(GridRowIndex).VchDualDate = vchData.VchDualDate
        vchData.GridBSInfo(GridRowIndex).VchCode = vchData.VchCode
        vchData.GridBSInfo(GridRowIndex).Vchno = vchData.Vchno
        ' Calculate is replaced only when the cell holds a positive number; a zero, blank or
        ' non-numeric cell leaves the previous Calculate value in place.
        If Val(KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSCalculateOn).Value) > 0 Then
            vchData.GridBSInfo(GridRowIndex).Calculate = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSCalculateOn).Value
        End If
        vchData.GridBSInfo(GridRowIndex).Percentage = udtBSunGridDetails(GridRowIndex).Percentage
        ' A blank fed-as cell (no "%" or per-unit symbol) forces the percentage to 0. Otherwise
        ' the percentage is taken from the at-rate cell, so a row with "%" and rate 18 stores 18.
        If KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSPerRs).Value = "" Then
            vchData.GridBSInfo(GridRowIndex).Percentage = 0
        Else
            vchData.GridBSInfo(GridRowIndex).Percentage = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAtRate).Value
        End If
        vchData.GridBSInfo(GridRowIndex).Amount = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount).Value
        vchData.GridBSInfo(GridRowIndex).AccountPost = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAccountPost).Value
        vchData.GridBSInfo(GridRowIndex).AccountPartyPost = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_AccountPartyPost).Value
        vchData.GridBSInfo(GridRowIndex).BSType = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSType).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AffectAcc = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectAcc).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_OtherSideHere = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_OtherSideHere).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AffectHeadPost = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectHeadPost).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AffectAmount = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AffectAmount).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AdjustParty = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustParty).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AdjustHere = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustHere).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AdjustHeadPost = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustHeadPost).Value
        vchData.GridBSInfo(GridRowIndex).RecIssStk_AdjustAmount = KpGridW2.Grid.Rows(GridRowIndex).Cells(RecIssStk_AdjustAmount).Value
        ' The fed-as symbol shown in the grid is mapped back to its code: "%" to percentage,
        ' "/MU", "/AU" and "/SU" to per main, alternate and sub quantity. Any other text gives 0.
        If KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSPerRs).Value = "%" Then
            vchData.GridBSInfo(GridRowIndex).BSPerRs = BSFedAs_Percentage
        ElseIf KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSPerRs).Value = "/MU" Then
            vchData.GridBSInfo(GridRowIndex).BSPerRs = BSFedAs_PerMainQty
        ElseIf KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSPerRs).Value = "/AU" Then
            vchData.GridBSInfo(GridRowIndex).BSPerRs = BSFedAs_PerAltQty
        ElseIf KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSPerRs).Value = "/SU" Then
            vchData.GridBSInfo(GridRowIndex).BSPerRs = BSFedAs_PerSubQty
        Else
            vchData.GridBSInfo(GridRowIndex).BSPerRs = 0
        End If
        'Multi_Currency
        vchData.GridBSInfo(GridRowIndex).BS_MultiCurrency = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount_MultiCurr).Value
        vchData.GridBSInfo(GridRowIndex).BS_CurrCode = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount_CurrCode).Value
        vchData.GridBSInfo(GridRowIndex).BS_CurrRate = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_BSAmount_CurrRate).Value
        vchData.GridBSInfo(GridRowIndex).BS_Adjustment = KpGridW2.Grid.Rows(GridRowIndex).Cells(GrdTag_AfterBSundryAdjustment).Value

    End Sub

    ''' <summary>
    ''' RowIndex is ByRef and is set to the row just after the last GST record handled, so the
    ''' caller sees where the tax rows end.
    ''' </summary>
    Private Sub BSunNameIGST_CGST(ByRef RowIndex As Integer)
        Dim ListCount As Integer
        Dim rsTmp As ADODB.Recordset, rsGST As ADODB.Recordset
        Dim FirstRow As Integer
        Dim RowNo As Integer, RecNo As Integer, NextRow As Integer
        Dim udtBS As GALRAZO.MasterConfig.udtMasterBillSundry
        Dim InsRow As Integer
        Dim udtIGST As GALRAZO.MasterConfig.udtMasterBillSundry
        Dim StrSql As String

        Try
            rsTmp = New ADODB.Recordset
            rsGST = New ADODB.Recordset
            FirstRow = 0
            ' ReDim without Preserve clears udtMultirateDetails and sizes it from the item grid's
            ' row count.
            ReDim udtMultirateDetails(KpGridW1.Grid.RowCount)
            ListCount = 0
            RowNo = 0
            ' Groups this form's tran2 rows by their three GST rates and sums the post-sundry
            ' adjustment per group. The order follows the lowest srno at which each rate first
            ' appears. For example, items at 18%, 12%, 18% give two groups, the 18% group first.
            ' Single quotes in FormID are doubled so the value stays inside the SQL literal.
            StrSql = "select * from (SELECT IGSTPer , CGSTPer, SGSTPer, sum (ItemAfterBSundryAdjustment) as sum_ItemAfterBSundryAdjustment, (select min(srno) from tran2 as t2 where  t2.FormID = '" & Replace(FormID, "'", "''") & "' and t2.IGSTPer = tran2.IGSTPer) as tmpIGSTPer  , (select min(srno) from tran2 as t2 where  t2.FormID = '" & Replace(FormID, "'", "''") & "' and t2.CGSTPer = tran2.CGSTPer) as tmpCGSTPer , (select min(srno) from tran2 as t2 where  t2.FormID = '" & Replace(FormID, "'", "''") & "' and t2.SGSTPer = tran2.SGSTPer) as tmpSGSTPer  from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "'  group by IGSTPer , CGSTPer, SGSTPer) order by  tmpIGSTPer,tmpCGSTPer, tmpSGSTPer"
            rsGST = C_EQ.RunTmpSqlQueryReturn(StrSql, 1)

            ' Looks for an existing row named as master 1164 (the name later used for the IGST
            ' row). The scan stops at the first row whose first cell is empty, leaving RowNo on
            ' that blank row or on the match.
            For RowNo = 0 To KpGridW2.Grid.RowCount - 1
                If KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164) Then
                    If FirstRow = 0 Then
                        FirstRow = RowNo
                        ' For N rate groups, each of the next N-1 rows below the match is checked
                        ' once (the inner loop always exits after one pass). A blank row stops
                        ' that check. A row holding some other sundry gets a new row inserted in
                        ' front of it, making space for the extra IGST rows.
                        For RecNo = 1 To rsGST.RecordCount - 1
                            For NextRow = RowNo + RecNo To KpGridW2.Grid.RowCount - 1
                                If KpGridW2.Grid.Rows(NextRow).Cells(GrdTag_BSName).Value = "" Then
                                    Exit For
                                End If
                                If KpGridW2.Grid.Rows(NextRow).Cells(GrdTag_BSName).Value <> C_MS.MasterCode2Name(1164) Then KpGridW2.Grid.Rows.Insert(NextRow)
                                Exit For
                            Next
                        Next
                    End If
                    ' Only the first matching row is used, and RowNo stays on it; the IGST branch
                    ' below starts writing at this RowNo.
                    Exit For
                End If
                If Len(KpGridW2.Grid.Rows(RowNo).Cells(0).Value) = 0 Then
                    Exit For
                End If
            Next

            ' One pass per rate group. RowNo carries over between passes, so each group writes
            ' just below the previous one.
            Do While Not rsGST.EOF
                If STypes.TaxType = 1 And STypes.Region = 0 Then
                    For RowNo = 0 To KpGridW2.Grid.RowCount - 1
                        ' A row counts as the existing CGST row when its rate cell equals the
                        ' group's CGST rate, whatever sundry name it holds. The scan always
                        ' restarts from row 0.
                        If Val(KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAtRate).Value) = rsGST.Fields("CGSTPer").Value Then
                            If FirstRow = 0 Then
                                FirstRow = RowNo
                                ' Room for the rest of the pairs is made once, on the first match.
                                ' For N groups, 2N-1 rows are inserted: with N = 2 that is 3 rows,
                                ' holding the first pair's SGST row and both rows of the second
                                ' pair.
                                For InsRow = 1 To rsGST.RecordCount * 2 - 1
                                    KpGridW2.Grid.Rows.Insert(RowNo + 1)
                                Next
                            End If
                            ' An existing matching row is kept as the CGST row untouched, and only
                            ' the SGST row below it is written.
                            GoTo SGSTRow
                        End If
                        If Len(KpGridW2.Grid.Rows(RowNo).Cells(0).Value) = 0 Then
                            Exit For
                        End If
                    Next
                    ' Reached when no row matched the CGST rate, so the CGST row is written on the
                    ' blank row where the scan stopped.
                    KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1162)
                    KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(rsGST.Fields("CGSTPer").Value, 2)
                    KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSPerRs).Value = "%"
                    KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    udtBS = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSName).Value, EnumMasterType.Billsundry, 0))
                    ' When the master adjusts in amount, the row posts to the voucher's goods
                    ' account instead of the master's own sale head.
                    If Not udtBS.SaleAdjustInAmt Then
                        KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAccountPost).Value = udtBS.SaleAccHeadPost
                    Else
                        KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                    End If
                    If udtBS.BSFedAs = 3 Then
                        If KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAmount).Value = Nothing Then
                            KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                    End If
SGSTRow:
                    ' The SGST row always sits directly below its CGST row and carries the group's
                    ' SGST rate.
                    RowNo = RowNo + 1
                    KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1163)
                    KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(rsGST.Fields("SGSTPer").Value, 2)
                    KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSPerRs).Value = "%"
                    KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                    udtBS = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSName).Value, EnumMasterType.Billsundry, 0))
                    If Not udtBS.SaleAdjustInAmt Then
                        KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAccountPost).Value = udtBS.SaleAccHeadPost
                    Else
                        KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                    End If
                    If udtBS.BSFedAs = 3 Then
                        If KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAmount).Value = Nothing Then
                            KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        End If
                    End If
                Else
                    ' Inter-region case: one IGST row per rate group at the current RowNo, with
                    ' the account chosen by the same rule as for CGST.
                    If STypes.TaxType = 1 And STypes.Region = 1 Then
                        udtIGST = GALRAZO.MasterConfig.LoadBSundryMaster(1164)
                        KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSName).Value = C_MS.MasterCode2Name(1164)
                        KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(rsGST.Fields("IGSTPer").Value, 2)
                        KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSPerRs).Value = "%"
                        KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                        If Not udtIGST.SaleAdjustInAmt Then
                            KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAccountPost).Value = udtIGST.SaleAccHeadPost
                        Else
                            KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAccountPost).Value = STypes.GoodsAcc
                        End If
                        If udtIGST.BSFedAs = 3 Then
                            If KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAmount).Value = Nothing Then
                                KpGridW2.Grid.Rows(RowNo).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat("0.00", GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                            End If
                        End If
                    End If
                End If
                ' RowNo advances once per group even when TaxType is not 1 and nothing was
                ' written.
                RowNo = RowNo + 1
                ListCount = ListCount + 1
                rsGST.MoveNext()
                ' Updated on every pass, so after the loop RowIndex points to the row after the
                ' last group.
                RowIndex = RowNo
            Loop

            ' Recalculation is started from FirstRow, the first matched GST row, or 0 when none
            ' was matched.
            BSundry_EditCalculate(FirstRow, 0, True)
            KpGridW2.Grid.CurrentCell = KpGridW2.Grid.Rows(RowIndex).Cells(0)
        Catch ex As Exception
            ' Any failure in the query or the grid updates is shown to the user as a message and
            ' is not passed on to the caller.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' The recordset is closed only when it exists and is still open, so a failed or
            ' never-run query does not raise a second error here.
            If rsGST IsNot Nothing AndAlso rsGST.State <> ADODB.ObjectStateEnum.adStateClosed Then rsGST.Close()
        End Try
    End Sub

    Private Sub ListBSMaster_GotFocus(sender As Object, e As System.EventArgs) Handles ListBSMaster.GotFocus

    End Sub

End Class
