' Keeps the per-row voucher data of an inventory form in step with database tables, all keyed by
' the form's FormID. The two price routines work as a pair. CheckEditMRPPrice_Before loads a grid
' row's stored MRP and three sale prices into shared form fields. CheckEditMRPPrice later compares
' the stored rows against those fields. GetBundleNetAmt totals bundle amounts when bundling is
' enabled. QCIN_Vch makes sure a QCINOUT row exists for a grid row, rewrites the tran2 quantities
' and amounts from the QC grid cells, then fills that QCINOUT row through one built UPDATE.
Imports System.Math


Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True when any stored MRP or sale price differs from the fields filled by
    ''' CheckEditMRPPrice_Before, so that routine must run first for the same row. Grid rows are
    ''' zero-based while ItemSrno is one-based, hence GridRowIndex + 1.
    ''' </summary>
    Private Function CheckEditMRPPrice(ByVal GridRowIndex As Integer) As Boolean
        Dim tmprs As ADODB.Recordset
        Dim SqlStr As String
        CheckEditMRPPrice = False
        tmprs = New ADODB.Recordset
        SqlStr = "SELECT *  FROM VchItemMRPWiseDetails  where  FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & "  order by srno "
        Dim i As Integer
        i = 0
        tmprs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        Do While Not tmprs.EOF
            ' A differing value is written back into the shared field, so with several rows each
            ' one is compared against the values left by the row before, not only against the
            ' first snapshot.
            If tmpCheckEditMRPPrice_MRP <> CDbl(tmprs.Fields("MRP").Value) Then
                tmpCheckEditMRPPrice_MRP = KPCurrencyFormat(CDbl(tmprs.Fields("MRP").Value), 2)
                CheckEditMRPPrice = True
            End If
            If tmpCheckEditMRPPrice_SalePrice1 <> CDbl(tmprs.Fields("SalePrice1").Value) Then
                tmpCheckEditMRPPrice_SalePrice1 = KPCurrencyFormat(CDbl(tmprs.Fields("SalePrice1").Value), 2)
                CheckEditMRPPrice = True
            End If
            If tmpCheckEditMRPPrice_SalePrice2 <> CDbl(tmprs.Fields("SalePrice2").Value) Then
                tmpCheckEditMRPPrice_SalePrice2 = KPCurrencyFormat(CDbl(tmprs.Fields("SalePrice2").Value), 2)
                CheckEditMRPPrice = True
            End If
            If tmpCheckEditMRPPrice_SalePrice3 <> CDbl(tmprs.Fields("SalePrice3").Value) Then
                tmpCheckEditMRPPrice_SalePrice3 = KPCurrencyFormat(CDbl(tmprs.Fields("SalePrice3").Value), 2)
                CheckEditMRPPrice = True
            End If
            i = i + 1
            tmprs.MoveNext()
        Loop
        tmprs.Close()
    End Function


    ''' <summary>
    ''' Resets the four shared price fields to 0, then loads them from this row's stored price rows
    ''' ordered by srno. With several rows the last one wins, and with none the fields stay 0. No
    ''' return value is assigned.
    ''' </summary>
    Private Function CheckEditMRPPrice_Before(ByVal GridRowIndex As Integer)
        Dim tmprs As ADODB.Recordset
        Dim SqlStr As String


        tmpCheckEditMRPPrice_MRP = 0
        tmpCheckEditMRPPrice_SalePrice1 = 0
        tmpCheckEditMRPPrice_SalePrice2 = 0
        tmpCheckEditMRPPrice_SalePrice3 = 0

        tmprs = New ADODB.Recordset
        SqlStr = "SELECT *  FROM VchItemMRPWiseDetails  where  FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & "  order by srno "

        Dim i As Integer
        i = 0
        tmprs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        Do While Not tmprs.EOF
            tmpCheckEditMRPPrice_MRP = KPCurrencyFormat(CDbl(tmprs.Fields("MRP").Value), 2)
            tmpCheckEditMRPPrice_SalePrice1 = KPCurrencyFormat(CDbl(tmprs.Fields("SalePrice1").Value), 2)
            tmpCheckEditMRPPrice_SalePrice2 = KPCurrencyFormat(CDbl(tmprs.Fields("SalePrice2").Value), 2)
            tmpCheckEditMRPPrice_SalePrice3 = KPCurrencyFormat(CDbl(tmprs.Fields("SalePrice3").Value), 2)
            i = i + 1
            tmprs.MoveNext()
        Loop
        tmprs.Close()


    End Function


    ''' <summary>
    ''' Returns 0 when bundling is disabled. It also returns 0 when no bundle rows match, because
    ''' SUM over no rows yields NULL, which the IsDBNull check skips.
    ''' </summary>
    Private Function GetBundleNetAmt() As Double
        GetBundleNetAmt = 0
        If GlobalConstant.ConfInventoryVij.EnableBundle = False Then Exit Function
        GetBundleNetAmt = 0
        Dim tmprs As ADODB.Recordset
        Dim SqlStr As String

        tmprs = New ADODB.Recordset
        SqlStr = "SELECT sum(GrdTag_GrdAmount) as grdAmt  FROM MasterBundle  where  FormID = '" & FormID & "' and    vchtype = " & InventryVchtype & " "

        Dim i As Integer
        i = 0
        tmprs = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        ' The aggregate query yields a single row, so this loop runs once at most.
        Do While Not tmprs.EOF
            If IsDBNull(tmprs.Fields("grdAmt").Value) = False Then
                GetBundleNetAmt = tmprs.Fields("grdAmt").Value
            End If
            tmprs.MoveNext()
        Loop
        tmprs.Close()
    End Function



    ''' <summary>
    ''' ItemSrno is the zero-based grid row. QCINOUT rows use ItemSrno + 1. The parameter is ByRef
    ''' but is not changed here.
    ''' </summary>
    Private Sub QCIN_Vch(ByRef ItemSrno As Integer)
        Dim tmpQR As ADODB.Recordset
        Dim tmpQR1 As ADODB.Recordset
        Dim tmpQR2 As ADODB.Recordset
        Dim SqlStr As String

        Dim i As Integer


        tmpQR = New ADODB.Recordset
        tmpQR1 = New ADODB.Recordset
        tmpQR2 = New ADODB.Recordset


        i = 1
        tmpQR1 = C_EQ.RunSqlQueryReturn("Select * from QCINOUT where  FormID = '" & FormID & "' and SrNo = " & ItemSrno + 1, 1)

        ' Inserting a bare row first gives the UPDATE at the end a row to target when this item
        ' has no QC record yet.
        If tmpQR1.RecordCount = 0 Then
            SqlStr = "Insert into  QCINOUT (FormID,SrNo) VALUES "
            SqlStr = SqlStr & " ('" & FormID & "'," & ItemSrno + 1 & " )"
            tmpQR1 = C_EQ.RunSqlQueryReturn(SqlStr, 1)
        End If

        ' SQL For Inventry Files.


        Dim MyArr As List(Of NewGlobalConstant.Galaxy)
        MyArr = New List(Of NewGlobalConstant.Galaxy)
        ' Each ColumnValue is a ready SQL fragment pasted into the SET clause as it stands, so the
        ' date is wrapped in # delimiters here.
        MyArr.Add(New NewGlobalConstant.Galaxy("Dated", "" & "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#" & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("SeriesCode", "" & vchData.SeriesCode & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("VchCode", "" & KP_LongValue(ModVchCode) & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("VchType", "" & InventryVchtype & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("VchNo", "" & KP_StringValue(vchData.Vchno) & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("SrNo", "" & ItemSrno + 1 & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("MasterCode1", "" & vchData.GridInfo(ItemSrno).ItemCode & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("MasterCode2", "" & vchData.MatCent & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("Narration1", "" & KP_StringValue("") & ""))

        ' QCType is fixed at 1 for rows written by this routine.
        MyArr.Add(New NewGlobalConstant.Galaxy("QCType", 1))

        ' V1–V3 take the row's ordinary main, alt and sub quantities. V4–V6 take the QC quantities
        ' from the same row.
        MyArr.Add(New NewGlobalConstant.Galaxy("V1", "" & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_MainQty).Value, 0) & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("V2", "" & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_AltQty).Value, 0) & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("V3", "" & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_SubQty).Value, 0) & ""))

        MyArr.Add(New NewGlobalConstant.Galaxy("V4", "" & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_MainQty).Value, 0) & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("V5", "" & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_AltQty).Value, 0) & ""))
        MyArr.Add(New NewGlobalConstant.Galaxy("V6", "" & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_SubQty).Value, 0) & ""))

        ' Replaces the tran2 quantities, including the PlusFreeQty columns, with the QC
        ' quantities. It recomputes Amount and NetAmt as ListPriceMU times the QC main quantity,
        ' e.g. ListPriceMU 12.5 and QC main 4 give 50. The WHERE uses ItemSrno as it stands.
        C_EQ.RunTmpSqlQueryReturn("UPDATE tran2 set MainQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_MainQty).Value, 0) & ", AltQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_AltQty).Value, 0) & ", SubQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_SubQty).Value, 0) & ", Amount = ListPriceMU * " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_MainQty).Value, 0) & " , NetAmt = ListPriceMU * " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_MainQty).Value, 0) & ", MainQtyPlusFreeQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_MainQty).Value, 0) & ", AltQtyPlusFreeQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_AltQty).Value, 0) & ", SubQtyPlusFreeQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_SubQty).Value, 0) & " where SrNo = " & ItemSrno & "  and FormID = '" & FormID & "'", 1)

        ' CreatedBy is added last, so it becomes the final assignment in the SET list.
        MyArr.Add(New NewGlobalConstant.Galaxy("CreatedBy", "" & KP_StringValue(CompInfo.CurrentUser) & ""))
        SqlStr = ""
        SqlStr = SqlStr & "UPDATE QCINOUT set "
        ' Joins the pairs with a comma before every entry but the first, e.g. "UPDATE QCINOUT set
        ' Dated = #..#,SeriesCode = ...".
        For i = 0 To MyArr.Count - 1
            If i > 0 Then
                SqlStr = SqlStr & ","
            End If
            SqlStr = SqlStr & MyArr(i).ColumnName & " = " & MyArr(i).ColumnValue
        Next
        ' Targets the same FormID and SrNo (ItemSrno + 1) as the existence check and insert above.
        SqlStr = SqlStr & " where  FormID = '" & FormID & "' and SrNo = " & ItemSrno + 1 & "  "
        C_EQ.RunSqlQueryReturn(SqlStr, 1)
    End Sub
End Class
