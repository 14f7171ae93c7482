' Compares the MRP and sale prices of a voucher item row before and after editing, totals bundle
' grid amounts for the current form and voucher type, and records quality-check quantities for an
' item row. CheckEditMRPPrice_Before must run first because it fills the shared
' tmpCheckEditMRPPrice_* fields, which CheckEditMRPPrice then compares against and overwrites.
' Grid rows are 0-based, while VchItemMRPWiseDetails and QCINOUT rows are keyed by the row index
' plus one. QCIN_Vch reads the QC quantity cells of a grid row and writes them into QCINOUT and
' tran2.
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits Form

    ''' <summary>
    ''' Returns True when MRP or SalePrice1–3 in a stored row differs from the snapshot fields, and
    ''' False when no rows match. Each mismatch overwrites its field, so a later row is compared
    ''' with the newest value rather than the original snapshot. Example: snapshot MRP 100 against
    ''' stored MRP 105 returns True and leaves the field at 105.
    ''' </summary>
    Private Function CheckEditMRPPrice(ByVal GridRowIndex As Integer) As Boolean
        Dim rsMRPDetail As ADODB.Recordset
        Dim tmpSQL As String
        rsMRPDetail = New ADODB.Recordset
        Dim ss As Integer
        ss = 0

        CheckEditMRPPrice = False
        tmpSQL = "SELECT *  FROM VchItemMRPWiseDetails  where  FormID = '" & FormID & "' and ItemSrno = " & (GridRowIndex + 1) & "  order by srno "
        rsMRPDetail = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        Do While rsMRPDetail.EOF = False
            If tmpCheckEditMRPPrice_MRP <> CDbl(rsMRPDetail.Fields("MRP").Value) Then
                tmpCheckEditMRPPrice_MRP = KPCurrencyFormat(rsMRPDetail.Fields("MRP").Value, 2)
                CheckEditMRPPrice = True
            End If
            If tmpCheckEditMRPPrice_SalePrice1 <> CDbl(rsMRPDetail.Fields("SalePrice1").Value) Then
                tmpCheckEditMRPPrice_SalePrice1 = KPCurrencyFormat(rsMRPDetail.Fields("SalePrice1").Value, 2)
                CheckEditMRPPrice = True
            End If
            If tmpCheckEditMRPPrice_SalePrice2 <> CDbl(rsMRPDetail.Fields("SalePrice2").Value) Then
                tmpCheckEditMRPPrice_SalePrice2 = KPCurrencyFormat(rsMRPDetail.Fields("SalePrice2").Value, 2)
                CheckEditMRPPrice = True
            End If
            If tmpCheckEditMRPPrice_SalePrice3 <> CDbl(rsMRPDetail.Fields("SalePrice3").Value) Then
                tmpCheckEditMRPPrice_SalePrice3 = KPCurrencyFormat(rsMRPDetail.Fields("SalePrice3").Value, 2)
                CheckEditMRPPrice = True
            End If

            ss = ss + 1

            rsMRPDetail.MoveNext()
        Loop
        rsMRPDetail.Close()

    End Function
    ''' <summary>
    ''' Resets the four snapshot fields to 0, then copies each matching row into them in srno order.
    ''' With several rows the last row's prices remain, and with none all four stay 0.
    ''' </summary>
    Private Function CheckEditMRPPrice_Before(ByVal GridRowIndex As Integer)
        Dim rsMRPDetail As ADODB.Recordset
        Dim tmpSQL As String
        rsMRPDetail = New ADODB.Recordset
        Dim ss As Integer
        tmpCheckEditMRPPrice_MRP = 0
        tmpCheckEditMRPPrice_SalePrice1 = 0
        tmpCheckEditMRPPrice_SalePrice2 = 0
        tmpCheckEditMRPPrice_SalePrice3 = 0

        ss = 0
        tmpSQL = "SELECT *  FROM VchItemMRPWiseDetails  where  FormID = '" & FormID & "' and ItemSrno = " & (GridRowIndex + 1) & "  order by srno "
        rsMRPDetail = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        Do While rsMRPDetail.EOF = False
            tmpCheckEditMRPPrice_MRP = KPCurrencyFormat(rsMRPDetail.Fields("MRP").Value, 2)
            tmpCheckEditMRPPrice_SalePrice1 = KPCurrencyFormat(rsMRPDetail.Fields("SalePrice1").Value, 2)
            tmpCheckEditMRPPrice_SalePrice2 = KPCurrencyFormat(rsMRPDetail.Fields("SalePrice2").Value, 2)
            tmpCheckEditMRPPrice_SalePrice3 = KPCurrencyFormat(rsMRPDetail.Fields("SalePrice3").Value, 2)
            ss = ss + 1
            rsMRPDetail.MoveNext()
        Loop
        rsMRPDetail.Close()

    End Function
    ''' <summary>
    ''' Sums GrdTag_GrdAmount over the MasterBundle rows for this form and voucher type, and returns
    ''' 0 at once when bundles are disabled in the inventory configuration.
    ''' </summary>
    Private Function GetBundleNetAmt() As Double
        GetBundleNetAmt = 0
        If ConfInventoryVij.EnableBundle = False Then Exit Function
        Dim rsMasterBundleNetAmt As ADODB.Recordset
        Dim tmpSQL As String
        rsMasterBundleNetAmt = New ADODB.Recordset
        Dim ss As Integer
        ss = 0
        tmpSQL = "SELECT sum(GrdTag_GrdAmount) as grdAmt  FROM MasterBundle  where  FormID = '" & FormID & "' and    vchtype = " & InventryVchtype & " "
        rsMasterBundleNetAmt = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)

        Do While rsMasterBundleNetAmt.EOF = False
            ' SUM yields NULL when no rows match, so the DBNull check keeps the result at 0 in
            ' that case.
            If Not IsDBNull(rsMasterBundleNetAmt.Fields("grdAmt").Value) Then GetBundleNetAmt = rsMasterBundleNetAmt.Fields("grdAmt").Value
            rsMasterBundleNetAmt.MoveNext()
        Loop
        rsMasterBundleNetAmt.Close()
    End Function
    Private Sub QCIN_Vch(ByRef ItemSrno As Integer)
        Dim rOUT As ADODB.Recordset
        Dim tmpSQL As String
        rOUT = New ADODB.Recordset

        Dim rIN As ADODB.Recordset
        rIN = New ADODB.Recordset
        Dim rStk As ADODB.Recordset
        rStk = New ADODB.Recordset
        Dim ss As Integer
        ss = 1

        ' QCINOUT rows are keyed by FormID and the 1-based item number. A bare row is inserted
        ' first when none exists, so the UPDATE at the end has a row to change.
        rIN = C_EQ.RunSqlQueryReturn("Select * from QCINOUT where  FormID = '" & FormID & "' and SrNo = " & (ItemSrno + 1), 1)
        If rIN.RecordCount = 0 Then
            tmpSQL = "Insert into  QCINOUT (FormID,SrNo) VALUES "
            tmpSQL = tmpSQL & " ('" & FormID & "'," & (ItemSrno + 1) & " )"
            rIN = C_EQ.RunSqlQueryReturn(tmpSQL, 1)
        End If

        ' Each entry pairs a column name with a value already formatted for direct concatenation
        ' into SQL. The date is wrapped in # delimiters in dd-MMM-yyyy form.
        Dim kstr As New List(Of Galaxy)
        kstr.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        kstr.Add(New Galaxy("SeriesCode", vchData.SeriesCode))
        kstr.Add(New Galaxy("VchCode", KP_LongValue(ModVchCode)))
        kstr.Add(New Galaxy("VchType", InventryVchtype))
        kstr.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
        kstr.Add(New Galaxy("SrNo", (ItemSrno + 1)))
        kstr.Add(New Galaxy("MasterCode1", vchData.GridInfo(ItemSrno).ItemCode))
        kstr.Add(New Galaxy("MasterCode2", vchData.MatCent))
        kstr.Add(New Galaxy("Narration1", KP_StringValue("")))
        kstr.Add(New Galaxy("QCType", 1))
        ' V1–V3 take the entered main, alt and sub quantities, and V4–V6 take the QC quantities
        ' from the same grid row.
        kstr.Add(New Galaxy("V1", KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_MainQty).Value, 0)))
        kstr.Add(New Galaxy("V2", KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_AltQty).Value, 0)))
        kstr.Add(New Galaxy("V3", KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_SubQty).Value, 0)))
        kstr.Add(New Galaxy("V4", KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_MainQty).Value, 0)))
        kstr.Add(New Galaxy("V5", KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_AltQty).Value, 0)))
        kstr.Add(New Galaxy("V6", KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_SubQty).Value, 0)))
        ' Replaces the tran2 quantities, including the plus-free-quantity columns, with the QC
        ' quantities and recomputes Amount and NetAmt from ListPriceMU. For example, ListPriceMU
        ' 50 with a QC main quantity of 8 sets both to 400.
        C_EQ.RunTmpSqlQueryReturn("UPDATE tran2 set MainQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_MainQty).Value, 0) _
            & ", AltQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_AltQty).Value, 0) _
            & ", SubQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_SubQty).Value, 0) _
            & ", Amount = ListPriceMU * " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_MainQty).Value, 0) _
             & " , NetAmt = ListPriceMU * " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_MainQty).Value, 0) _
             & ", MainQtyPlusFreeQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_MainQty).Value, 0) _
             & ", AltQtyPlusFreeQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_AltQty).Value, 0) _
             & ", SubQtyPlusFreeQty = " & KP_DoubleValue(KpGridW1.Grid.Rows(ItemSrno).Cells(GrdTag_QC_SubQty).Value, 0) _
             & " where SrNo = " & ItemSrno & "  and FormID = '" & FormID & "'", 1)


        ' CreatedBy is appended after the tran2 update but before the SET clause is built, so it
        ' is still written to QCINOUT.
        kstr.Add(New Galaxy("CreatedBy", KP_StringValue(CompInfo.CurrentUser)))

        tmpSQL = ""
        tmpSQL = tmpSQL & "UPDATE QCINOUT set "
        ' Joins the pairs into one SET clause with a comma before every pair but the first, giving
        ' for example "Dated = …,SeriesCode = …".
        For aa As Integer = 0 To (kstr.Count - 1)

            If aa > 0 Then tmpSQL = tmpSQL & ","
            tmpSQL = tmpSQL & kstr(aa).ColumnName & " = " & kstr(aa).ColumnValue
        Next
        ' Targets the same FormID and 1-based SrNo key used by the lookup and insert above.
        tmpSQL = tmpSQL & " where  FormID = '" & FormID & "' and SrNo = " & (ItemSrno + 1) & "  "

        C_EQ.RunSqlQueryReturn(tmpSQL, 1)


    End Sub
End Class
