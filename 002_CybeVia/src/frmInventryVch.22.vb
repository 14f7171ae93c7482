' Reads the tran2 rows saved under the current FormID and folds them into the form-level totals
' used for bill-sundry calculation: quantity sums, MRP value, net, taxable and notional amounts,
' and a cost basis. Each routine resets its fields to zero, runs one aggregate query filtered by
' FormID, and copies each non-null sum back into the matching field. nnn also fills
' udtMultirateDetails with one entry per distinct IGST/CGST/SGST rate combination. The routines
' share only these form fields and the FormID filter, and none calls another, so the caller
' decides their order.
Imports GALRAZO
Imports ADODB
Imports System.Management
Imports System.Data.SqlClient

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub GetGridAltQtyTotal_ForBSun()
        ' Any runtime error jumps to ErrExit and returns silently; because the total is reset
        ' first, a failure before the assignment leaves it at zero.
        On Error GoTo ErrExit
        Dim RecTmp As ADODB.Recordset
        Dim rsTemp As ADODB.Recordset
        Dim strSQuery As String
        tmpBS_TotalAltQty = 0
        RecTmp = New ADODB.Recordset
        rsTemp = New ADODB.Recordset
        ' Replace doubles single quotes in FormID so it stays one SQL string literal. An aggregate
        ' without GROUP BY returns one row even when no rows match, with a NULL sum, which is why
        ' the field is tested for DBNull below.
        RecTmp = C_EQ.RunTmpSqlQueryReturn("SELECT sum ( MainQty ) as tmpBS_TotalAltQty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)

        If RecTmp.RecordCount > 0 Then
            If IsDBNull(RecTmp.Fields("tmpBS_TotalAltQty").Value) Then
                tmpBS_TotalAltQty = 0
            Else
                tmpBS_TotalAltQty = RecTmp.Fields("tmpBS_TotalAltQty").Value
            End If

        End If
        RecTmp.Close()

ErrExit:
    End Sub
    Private Sub GetGridMainQtyTotal_ForBSun()
        On Error GoTo ErrExit
        Dim RecTmp As ADODB.Recordset
        Dim rsTemp As ADODB.Recordset
        Dim strSQuery As String
        tmpBS_TotalMainQty = 0
        RecTmp = New ADODB.Recordset
        rsTemp = New ADODB.Recordset
        ' MainQty is negated before summing, so rows holding -3 and -2 give a total of 5.
        RecTmp = C_EQ.RunTmpSqlQueryReturn("SELECT sum ( MainQty *-1) as tmpBS_TotalMainQty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)

        If RecTmp.RecordCount > 0 Then
            If IsDBNull(RecTmp.Fields("tmpBS_TotalMainQty").Value) Then
                tmpBS_TotalMainQty = 0
            Else
                tmpBS_TotalMainQty = RecTmp.Fields("tmpBS_TotalMainQty").Value
            End If

        End If
        RecTmp.Close()

ErrExit:
    End Sub
    Private Sub GetGridMRPTotal_ForBSun()
        On Error GoTo ErrExit
        Dim RecTmp As ADODB.Recordset
        Dim rsTemp As ADODB.Recordset
        Dim strSQuery As String

        tmpBS_TotalMrpAmt = 0
        RecTmp = New ADODB.Recordset
        rsTemp = New ADODB.Recordset
        ' Each line contributes ItemMRP times the negated quantity: MRP 10 with MainQty -2 adds
        ' 20.
        RecTmp = C_EQ.RunTmpSqlQueryReturn("SELECT sum (ItemMRP * MainQty *-1) as tmpBS_TotalMrpAmt from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)

        If RecTmp.RecordCount > 0 Then
            If IsDBNull(RecTmp.Fields("tmpBS_TotalMrpAmt").Value) Then
                tmpBS_TotalMrpAmt = 0
            Else
                tmpBS_TotalMrpAmt = RecTmp.Fields("tmpBS_TotalMrpAmt").Value
            End If

        End If
        RecTmp.Close()

ErrExit:
    End Sub
    Private Sub GetGridSubQtyTotal_ForBSun()
        On Error GoTo ErrExit
        Dim RecTmp As ADODB.Recordset
        Dim rsTemp As ADODB.Recordset
        Dim strSQuery As String
        tmpBS_TotalSubQty = 0
        RecTmp = New ADODB.Recordset
        rsTemp = New ADODB.Recordset

        ' Sums MainQty unnegated, the same expression as the alternate-quantity total.
        RecTmp = C_EQ.RunTmpSqlQueryReturn("SELECT sum ( MainQty ) as tmpBS_TotalSubQty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)

        If RecTmp.RecordCount > 0 Then
            If IsDBNull(RecTmp.Fields("tmpBS_TotalSubQty").Value) Then
                tmpBS_TotalSubQty = 0
            Else
                tmpBS_TotalSubQty = RecTmp.Fields("tmpBS_TotalSubQty").Value
            End If

        End If
        RecTmp.Close()

ErrExit:
    End Sub
    Private Sub nnn()
        Dim RecTmp As ADODB.Recordset
        Dim rsTemp As ADODB.Recordset
        Dim bb As Integer
        Dim cc As Integer
        Dim strSQuery As String
        ' The three totals are reset before the query so a NULL sum leaves them at zero rather
        ' than a previous form's value.
        tmpBS_NetBillAmount = 0
        tmpBS_TaxableAmt = 0
        tmpBS_NotinalAmt = 0
        RecTmp = New ADODB.Recordset
        rsTemp = New ADODB.Recordset
        RecTmp = C_EQ.RunTmpSqlQueryReturn("SELECT sum (ItemAfterBSundryAdjustment + ItemNoAffectBSundry) as tmpBS_NetBillAmount ,sum (ItemAfterBSundryTaxAmtAdjustment) as tmpBS_TaxableAmt , sum(NotionalAmt)  as tmpBS_NotinalAmt, sum(ItemCostPriceBSundryAdjustment) as tmpItemCostPriceBSundryAdjustment from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)

        If RecTmp.RecordCount > 0 Then
            If IsDBNull(RecTmp.Fields("tmpBS_NetBillAmount").Value) Then
                tmpBS_NetBillAmount = 0
            Else
                tmpBS_NetBillAmount = RecTmp.Fields("tmpBS_NetBillAmount").Value
            End If
            If IsDBNull(RecTmp.Fields("tmpBS_TaxableAmt").Value) Then
                tmpBS_TaxableAmt = 0
            Else
                tmpBS_TaxableAmt = RecTmp.Fields("tmpBS_TaxableAmt").Value
            End If
            If IsDBNull(RecTmp.Fields("tmpBS_NotinalAmt").Value) Then
                tmpBS_NotinalAmt = 0
            Else
                tmpBS_NotinalAmt = RecTmp.Fields("tmpBS_NotinalAmt").Value
            End If
        End If
        RecTmp.Close()
        ' ReDim gives indexes 0 through the grid's row count, one more slot than the grid has
        ' rows; the query below yields one row per rate group.
        ReDim udtMultirateDetails(KpGridW1.Grid.RowCount)
        bb = 0
        cc = 0
        ' With no taxable amount the rate groups are weighted by the net line amount; otherwise by
        ' the tax-adjusted amount. Both queries use the same alias so the loop reads one column
        ' name.
        If tmpBS_TaxableAmt = 0 Then
            RecTmp = C_EQ.RunTmpSqlQueryReturn("SELECT IGSTPer , CGSTPer, SGSTPer, sum (ItemAfterBSundryAdjustment + ItemNoAffectBSundry) as sum_ItemAfterBSundryAdjustment  from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "'  group by IGSTPer , CGSTPer, SGSTPer", 1)
        Else
            RecTmp = C_EQ.RunTmpSqlQueryReturn("SELECT IGSTPer , CGSTPer, SGSTPer, sum (ItemAfterBSundryTaxAmtAdjustment) as sum_ItemAfterBSundryAdjustment  from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "'   group by IGSTPer , CGSTPer, SGSTPer", 1)
        End If

        While Not RecTmp.EOF
            ' Entries are written only for TaxType 1 with Region 0 or 1, yet bb advances for every
            ' group, so other settings leave the array slots at their defaults.
            If STypes.TaxType = 1 And STypes.Region = 0 Then
                ' TaxCate joins the three rates with hyphens, e.g. IGST 18, CGST 9, SGST 9 gives
                ' "18-9-9".
                udtMultirateDetails(bb).TaxCate = RecTmp.Fields("IGSTPer").Value & "-" & RecTmp.Fields("CGSTPer").Value & "-" & RecTmp.Fields("SGSTPer").Value
                udtMultirateDetails(bb).IGSTPer = RecTmp.Fields("IGSTPer").Value
                udtMultirateDetails(bb).CGSTPer = RecTmp.Fields("CGSTPer").Value
                udtMultirateDetails(bb).SGSTPer = RecTmp.Fields("SGSTPer").Value
                udtMultirateDetails(bb).ItemAmount = RecTmp.Fields("sum_ItemAfterBSundryAdjustment").Value
            ElseIf STypes.TaxType = 1 And STypes.Region = 1 Then
                udtMultirateDetails(bb).TaxCate = RecTmp.Fields("IGSTPer").Value & "-" & RecTmp.Fields("CGSTPer").Value & "-" & RecTmp.Fields("SGSTPer").Value
                udtMultirateDetails(bb).IGSTPer = RecTmp.Fields("IGSTPer").Value
                udtMultirateDetails(bb).CGSTPer = RecTmp.Fields("CGSTPer").Value
                udtMultirateDetails(bb).SGSTPer = RecTmp.Fields("SGSTPer").Value
                udtMultirateDetails(bb).ItemAmount = RecTmp.Fields("sum_ItemAfterBSundryAdjustment").Value
            End If
            bb = bb + 1
            RecTmp.MoveNext()
        End While
        RecTmp.Close()
    End Sub
    ''' <summary>
    ''' Sets tmpBS_CostAffect to the summed cost-price adjustment, falling back to the net line
    ''' amount when that sum is zero or NULL. Unlike the total routines above it has no error
    ''' handler, so a failure reaches the caller.
    ''' </summary>
    Private Sub BsunCalculateCost()
        tmpBS_CostAffect2 = 0
        tmpBS_CostAffect = 0
        Dim RecTmp As ADODB.Recordset
        Dim rsTemp As ADODB.Recordset
        Dim strSQuery As String

        RecTmp = New ADODB.Recordset
        rsTemp = New ADODB.Recordset

        RecTmp = C_EQ.RunTmpSqlQueryReturn("SELECT sum (ItemAfterBSundryAdjustment + ItemNoAffectBSundry) as tmpItemCostPriceBSundryAdjustment2 , sum(ItemCostPriceBSundryAdjustment) as tmpItemCostPriceBSundryAdjustment from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)

        If RecTmp.RecordCount > 0 Then
            If IsDBNull(RecTmp.Fields("tmpItemCostPriceBSundryAdjustment2").Value) Then
                tmpBS_CostAffect2 = 0
            Else
                tmpBS_CostAffect2 = RecTmp.Fields("tmpItemCostPriceBSundryAdjustment2").Value
            End If
            If IsDBNull(RecTmp.Fields("tmpItemCostPriceBSundryAdjustment").Value) Then
                tmpBS_CostAffect = 0
            Else
                tmpBS_CostAffect = RecTmp.Fields("tmpItemCostPriceBSundryAdjustment").Value
            End If
            ' Fallback example: a NULL cost-adjustment sum becomes 0, so with a net sum of 500,
            ' tmpBS_CostAffect ends as 500.
            If tmpBS_CostAffect = 0 Then
                tmpBS_CostAffect = tmpBS_CostAffect2
            End If
        End If
        RecTmp.Close()
    End Sub
End Class
