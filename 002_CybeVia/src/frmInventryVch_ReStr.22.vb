' Reads totals for the current form's rows in table tran2, selected by FormID, and stores them in
' form-level fields named tmpBS_..., for use elsewhere in the form. Each routine builds an
' aggregate SQL query with FormID quoted inline, runs it through
' GlobalConstant.C_EQ.RunTmpSqlQueryReturn and turns a NULL sum into 0. The quantity and MRP
' routines reset their field first and swallow any error, so a failed query leaves that total at
' 0. nnn also rebuilds MasterStuctures.udtMultirateDetails with one slot per distinct
' IGST/CGST/SGST rate group. BsunCalculateCost derives a cost figure that falls back to the net
' amount when no cost adjustment is summed.
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums MainQty over the form's tran2 rows as stored, without negation, into tmpBS_TotalAltQty.
    ''' </summary>
    Private Sub GetGridAltQtyTotal_ForBSun()
        Dim TmpRS1 As ADODB.Recordset
        Dim TmpRS2 As ADODB.Recordset
        Dim TmpStr1 As String
        Try
            ' Reset before the query, so a NULL sum or an error caught below leaves 0 rather than
            ' a previous value.
            tmpBS_TotalAltQty = 0
            TmpRS1 = New ADODB.Recordset
            TmpRS2 = New ADODB.Recordset
            ' Single quotes in FormID are doubled so the value stays inside the SQL string
            ' literal. An aggregate with no GROUP BY returns one row even when no row matches, and
            ' its SUM is then NULL.
            TmpStr1 = "SELECT sum ( MainQty ) as tmpBS_TotalAltQty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' "
            TmpRS2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(TmpStr1, 1)
            If TmpRS2.RecordCount > 0 Then
                ' A NULL sum, from no matching rows or only NULL quantities, maps to 0.
                If IsDBNull(TmpRS2.Fields("tmpBS_TotalAltQty").Value) Then
                    tmpBS_TotalAltQty = 0
                Else
                    tmpBS_TotalAltQty = TmpRS2.Fields("tmpBS_TotalAltQty").Value
                End If
            End If
            TmpRS2.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like the routine above but negates each MainQty, so stored quantities -3 and -2 total
    ''' 5.
    ''' </summary>
    Private Sub GetGridMainQtyTotal_ForBSun()
        Dim TmpRS1 As ADODB.Recordset
        Dim TmpRS2 As ADODB.Recordset
        Dim TmpStr1 As String
        Try
            tmpBS_TotalMainQty = 0
            TmpRS1 = New ADODB.Recordset
            TmpRS2 = New ADODB.Recordset
            TmpStr1 = "SELECT sum ( MainQty *-1) as tmpBS_TotalMainQty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' "
            TmpRS2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(TmpStr1, 1)
            If TmpRS2.RecordCount > 0 Then
                If IsDBNull(TmpRS2.Fields("tmpBS_TotalMainQty").Value) Then
                    tmpBS_TotalMainQty = 0
                Else
                    tmpBS_TotalMainQty = TmpRS2.Fields("tmpBS_TotalMainQty").Value
                End If
            End If
            TmpRS2.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sums MRP times negated quantity: a row with ItemMRP 10 and MainQty -3 adds 30 to
    ''' tmpBS_TotalMrpAmt.
    ''' </summary>
    Private Sub GetGridMRPTotal_ForBSun()
        Dim TmpRS1 As ADODB.Recordset
        Dim TmpRS2 As ADODB.Recordset
        Dim TmpStr1 As String
        Try
            tmpBS_TotalMrpAmt = 0
            TmpRS1 = New ADODB.Recordset
            TmpRS2 = New ADODB.Recordset
            TmpStr1 = "SELECT sum (ItemMRP * MainQty *-1) as tmpBS_TotalMrpAmt from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' "

            TmpRS2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(TmpStr1, 1)
            If TmpRS2.RecordCount > 0 Then
                If IsDBNull(TmpRS2.Fields("tmpBS_TotalMrpAmt").Value) Then
                    tmpBS_TotalMrpAmt = 0
                Else
                    tmpBS_TotalMrpAmt = TmpRS2.Fields("tmpBS_TotalMrpAmt").Value
                End If
            End If
            TmpRS2.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same MainQty sum as GetGridAltQtyTotal_ForBSun and stores it in tmpBS_TotalSubQty.
    ''' </summary>
    Private Sub GetGridSubQtyTotal_ForBSun()
        Dim TmpRS1 As ADODB.Recordset
        Dim TmpRS2 As ADODB.Recordset
        Dim TmpStr1 As String
        Try
            tmpBS_TotalSubQty = 0
            TmpRS1 = New ADODB.Recordset
            TmpRS2 = New ADODB.Recordset
            TmpStr1 = "SELECT sum ( MainQty ) as tmpBS_TotalSubQty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' "
            TmpRS2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(TmpStr1, 1)
            If TmpRS2.RecordCount > 0 Then
                If IsDBNull(TmpRS2.Fields("tmpBS_TotalSubQty").Value) Then
                    tmpBS_TotalSubQty = 0
                Else
                    tmpBS_TotalSubQty = TmpRS2.Fields("tmpBS_TotalSubQty").Value
                End If
            End If
            TmpRS2.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads the net bill, taxable and notional totals, then fills udtMultirateDetails per tax-rate
    ''' group. Unlike the routines above it has no Try, so a query error reaches the caller.
    ''' </summary>
    Private Sub nnn()

        ' Reset before querying so a NULL sum or a missing row leaves 0, not a previous value.
        tmpBS_NetBillAmount = 0
        tmpBS_TaxableAmt = 0
        tmpBS_NotinalAmt = 0

        Dim I As Integer
        Dim TmpRS1 As ADODB.Recordset
        Dim TmpRS2 As ADODB.Recordset
        Dim TmpStr1 As String
        TmpRS1 = New ADODB.Recordset
        TmpRS2 = New ADODB.Recordset

        ' Per row, the net bill amount adds the amount after bill-sundry adjustment to the amount
        ' that bill sundries do not affect.
        TmpStr1 = "SELECT sum (ItemAfterBSundryAdjustment + ItemNoAffectBSundry) as tmpBS_NetBillAmount ,sum (ItemAfterBSundryTaxAmtAdjustment) as tmpBS_TaxableAmt , sum(NotionalAmt)  as tmpBS_NotinalAmt, sum(ItemCostPriceBSundryAdjustment) as tmpItemCostPriceBSundryAdjustment from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' "
        TmpRS2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(TmpStr1, 1)
        If TmpRS2.RecordCount > 0 Then
            If IsDBNull(TmpRS2.Fields("tmpBS_NetBillAmount").Value) Then
                tmpBS_NetBillAmount = 0
            Else
                tmpBS_NetBillAmount = TmpRS2.Fields("tmpBS_NetBillAmount").Value
            End If

            If IsDBNull(TmpRS2.Fields("tmpBS_TaxableAmt").Value) Then
                tmpBS_TaxableAmt = 0
            Else
                tmpBS_TaxableAmt = TmpRS2.Fields("tmpBS_TaxableAmt").Value
            End If
            If IsDBNull(TmpRS2.Fields("tmpBS_NotinalAmt").Value) Then
                tmpBS_NotinalAmt = 0
            Else
                tmpBS_NotinalAmt = TmpRS2.Fields("tmpBS_NotinalAmt").Value
            End If


        End If
        TmpRS2.Close()
        ' ReDim without Preserve clears earlier entries. The upper bound is the grid's row count,
        ' giving RowCount+1 slots, and writing a rate group past that bound raises an error.
        ReDim MasterStuctures.udtMultirateDetails(KpGridW1.Grid.RowCount)
        I = 0

        Dim X As Integer = 0
        ' When the taxable total is 0, each rate group's amount comes from the net bill sum
        ' instead of the taxable sum. Both queries alias the result as
        ' sum_ItemAfterBSundryAdjustment, so the loop reads one column either way.
        If tmpBS_TaxableAmt = 0 Then
            TmpStr1 = "SELECT IGSTPer , CGSTPer, SGSTPer, sum (ItemAfterBSundryAdjustment + ItemNoAffectBSundry) as sum_ItemAfterBSundryAdjustment  from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "'  group by IGSTPer , CGSTPer, SGSTPer"
            TmpRS2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(TmpStr1, 1)
        Else
            TmpStr1 = "SELECT IGSTPer , CGSTPer, SGSTPer, sum (ItemAfterBSundryTaxAmtAdjustment) as sum_ItemAfterBSundryAdjustment  from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "'   group by IGSTPer , CGSTPer, SGSTPer"
            TmpRS2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(TmpStr1, 1)
        End If

        Do While Not TmpRS2.EOF
            If STypes.TaxType = 1 And STypes.Region = TaxRegionE.LocalSales Then
                ' TaxCate joins the three rates with hyphens, so rates 0, 9 and 9 give "0-9-9".
                MasterStuctures.udtMultirateDetails(I).TaxCate = TmpRS2.Fields("IGSTPer").Value & "-" & TmpRS2.Fields("CGSTPer").Value & "-" & TmpRS2.Fields("SGSTPer").Value

                MasterStuctures.udtMultirateDetails(I).IGSTPer = TmpRS2.Fields("IGSTPer").Value
                MasterStuctures.udtMultirateDetails(I).CGSTPer = TmpRS2.Fields("CGSTPer").Value
                MasterStuctures.udtMultirateDetails(I).SGSTPer = TmpRS2.Fields("SGSTPer").Value

                MasterStuctures.udtMultirateDetails(I).ItemAmount = TmpRS2.Fields("sum_ItemAfterBSundryAdjustment").Value
            ElseIf STypes.TaxType = 1 And STypes.Region = TaxRegionE.BranchStSales Then
                MasterStuctures.udtMultirateDetails(I).TaxCate = TmpRS2.Fields("IGSTPer").Value & "-" & TmpRS2.Fields("CGSTPer").Value & "-" & TmpRS2.Fields("SGSTPer").Value
                MasterStuctures.udtMultirateDetails(I).IGSTPer = TmpRS2.Fields("IGSTPer").Value
                MasterStuctures.udtMultirateDetails(I).CGSTPer = TmpRS2.Fields("CGSTPer").Value
                MasterStuctures.udtMultirateDetails(I).SGSTPer = TmpRS2.Fields("SGSTPer").Value
                MasterStuctures.udtMultirateDetails(I).ItemAmount = TmpRS2.Fields("sum_ItemAfterBSundryAdjustment").Value
            End If
            I = I + 1
            TmpRS2.MoveNext()
        Loop
        TmpRS2.Close()
    End Sub
    ''' <summary>
    ''' Sets tmpBS_CostAffect from the summed cost-price adjustment. If that sum is 0 or NULL, it
    ''' uses the net amount held in tmpBS_CostAffect2 instead.
    ''' </summary>
    Private Sub BsunCalculateCost()
        tmpBS_CostAffect2 = 0
        tmpBS_CostAffect = 0
        Dim TmpRS1 As ADODB.Recordset
        Dim TmpRS2 As ADODB.Recordset
        Dim TmpStr1 As String
        TmpRS1 = New ADODB.Recordset
        TmpRS2 = New ADODB.Recordset

        TmpStr1 = "SELECT sum (ItemAfterBSundryAdjustment + ItemNoAffectBSundry) as tmpItemCostPriceBSundryAdjustment2 , sum(ItemCostPriceBSundryAdjustment) as tmpItemCostPriceBSundryAdjustment from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' "
        TmpRS2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(TmpStr1, 1)
        If TmpRS2.RecordCount > 0 Then
            If IsDBNull(TmpRS2.Fields("tmpItemCostPriceBSundryAdjustment2").Value) Then
                tmpBS_CostAffect2 = 0
            Else
                tmpBS_CostAffect2 = TmpRS2.Fields("tmpItemCostPriceBSundryAdjustment2").Value
            End If
            If IsDBNull(TmpRS2.Fields("tmpItemCostPriceBSundryAdjustment").Value) Then
                tmpBS_CostAffect = 0
            Else
                tmpBS_CostAffect = TmpRS2.Fields("tmpItemCostPriceBSundryAdjustment").Value
            End If
            ' For example, a NULL cost adjustment sum (read as 0) with a net sum of 500 gives
            ' tmpBS_CostAffect 500.
            If tmpBS_CostAffect = 0 Then
                tmpBS_CostAffect = tmpBS_CostAffect2
            End If
        End If
        TmpRS2.Close()
    End Sub

End Class
