' Reloads the voucher's in-memory grid rows from the temporary tran2 table and, when the voucher
' series has additional fields, also from AddFldInfo. A call either refreshes one grid row (index
' below 1000) or every stored row with SrNo under 1000. Each row is written into vchData.GridInfo
' at the position given by its SrNo. Queries run through C_EQ and account names are resolved
' through C_MS, so FormID and vchData must be set before the call.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' rowIndex also selects the mode: 1000, the default, or any higher value loads all rows.
    ''' Because it is ByRef, the caller's variable is overwritten with each SrNo processed. After a
    ''' call that finds rows, it holds the last SrNo read; with no rows it is left unchanged.
    ''' </summary>
    Private Sub ChangeSalePurTypeFromInsertGrid(Optional ByRef rowIndex As Integer = 1000)
        Try
            Dim mrs As New ADODB.Recordset
            mrs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim mrs1 As New ADODB.Recordset
            mrs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim mrs2 As New ADODB.Recordset
            mrs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim mrs3 As New ADODB.Recordset
            mrs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim mSql As String
            Dim i As Integer
            If rowIndex < 1000 Then
                ' Quotes in FormID are doubled so the value stays inside its SQL string literal.
                ' rowIndex is an Integer and is concatenated without quotes.
                mSql = "SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  Srno = " & rowIndex
                mrs = C_EQ.RunTmpSqlQueryExecute(mSql, 1)
                If VchSer.AddFld Then
                    mSql = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex
                    mrs1 = C_EQ.RunTmpSqlQueryExecute(mSql, 1)
                End If
                i = rowIndex
            Else
                i = 0
                ' Ordering by SrNo fills GridInfo in ascending row order, so stored rows 3, 1, 2
                ' are read as 1, 2, 3.
                mSql = "SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  SrNo < 1000 order by SrNo"
                mrs = C_EQ.RunTmpSqlQueryExecute(mSql, 1)
            End If
            While Not mrs.EOF
                ' Each row's SrNo becomes the GridInfo index, not a running counter. GridInfo must
                ' already be dimensioned up to the largest SrNo read, or the assignment raises and
                ' control jumps to the Catch.
                rowIndex = mrs.Fields("Srno").Value
                i = rowIndex
                Dim j As Integer = 0
                If VchSer.AddFld Then
                    ' mrs1 may still be open from the single-row lookup or from the previous
                    ' iteration, so it is closed before being reassigned with this row's query.
                    If mrs1.State = 1 Then mrs1.Close()
                    mSql = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex
                    mrs1 = C_EQ.RunTmpSqlQueryReturn(mSql, 1)
                    While Not mrs1.EOF
                        ' With j starting at 0, ReDim Preserve trims Info to one element on the
                        ' first match and then grows it by one per further row, so three
                        ' AddFldInfo rows leave Info(0) to Info(2). With no matching rows, Info
                        ' keeps whatever it held before.
                        ReDim Preserve vchData.GridInfo(i).udtAddFieldMultiple.Info(j)
                        vchData.GridInfo(i).udtAddFieldMultiple.Info(j).AddfldNumber1 = mrs1.Fields("AddFld1").Value
                        vchData.GridInfo(i).udtAddFieldMultiple.Info(j).AddfldNumber2 = mrs1.Fields("AddFld2").Value
                        vchData.GridInfo(i).udtAddFieldMultiple.Info(j).AddfldNumber3 = mrs1.Fields("AddFld3").Value
                        vchData.GridInfo(i).udtAddFieldMultiple.Info(j).CopyToResult = mrs1.Fields("CopyToResult").Value
                        j = j + 1
                        mrs1.MoveNext()
                    End While
                End If

                ' The display name is looked up from the stored account code through
                ' C_MS.MasterCode2Name, and the raw code is kept alongside it.
                vchData.GridInfo(i).AccPostName_name = C_MS.MasterCode2Name(mrs.Fields("AccPostName").Value)
                vchData.GridInfo(i).AccPostName = mrs.Fields("AccPostName").Value

                vchData.GridInfo(i).NetAmt = mrs.Fields("NetAmt").Value

                vchData.GridInfo(i).Amount = mrs.Fields("Amount").Value


                vchData.GridInfo(i).IGSTPer = mrs.Fields("IGSTPer").Value
                vchData.GridInfo(i).CGSTPer = mrs.Fields("CGSTPer").Value
                vchData.GridInfo(i).SGSTPer = mrs.Fields("SGSTPer").Value
                vchData.GridInfo(i).IGSTAmt = mrs.Fields("IGSTAmt").Value
                vchData.GridInfo(i).CGSTAmt = mrs.Fields("CGSTAmt").Value
                vchData.GridInfo(i).SGSTAmt = mrs.Fields("SGSTAmt").Value

                vchData.GridInfo(i).TotalMarkup = mrs.Fields("TotalMarkup").Value
                vchData.GridInfo(i).NetPriceAllUnit = mrs.Fields("NetPriceAllUnit").Value
                vchData.GridInfo(i).NetPriceMU = mrs.Fields("NetPriceMU").Value
                vchData.GridInfo(i).NetPriceAU = mrs.Fields("NetPriceAU").Value
                vchData.GridInfo(i).NetPriceSU = mrs.Fields("NetPriceSU").Value

                ' These amount and rate columns pass through KP_DoubleValue with 2 before storage,
                ' while the surrounding columns are copied exactly as read.
                vchData.GridInfo(i).AmtBeforeTax = KP_DoubleValue(mrs.Fields("AmtBeforeTax").Value, 2)

                vchData.GridInfo(i).GSTIGST = KP_DoubleValue(mrs.Fields("GSTIGST").Value, 2)
                vchData.GridInfo(i).GSTIGST_AMT = KP_DoubleValue(mrs.Fields("GSTIGST_AMT").Value, 2)

                vchData.GridInfo(i).CessIGSTPer = KP_DoubleValue(mrs.Fields("CessIGSTPer").Value, 2)
                vchData.GridInfo(i).CessIGSTAmt = KP_DoubleValue(mrs.Fields("CessIGSTAmt").Value, 2)
                vchData.GridInfo(i).ACessIGSTPer = KP_DoubleValue(mrs.Fields("ACessIGSTPer").Value, 2)
                vchData.GridInfo(i).ACessIGSTAmt = KP_DoubleValue(mrs.Fields("ACessIGSTAmt").Value, 2)

                vchData.GridInfo(i).GSTCGST = KP_DoubleValue(mrs.Fields("GSTCGST").Value, 2)
                vchData.GridInfo(i).GSTCGST_AMT = KP_DoubleValue(mrs.Fields("GSTCGST_AMT").Value, 2)
                vchData.GridInfo(i).GSTSGST = KP_DoubleValue(mrs.Fields("GSTSGST").Value, 2)
                vchData.GridInfo(i).GSTSGST_AMT = KP_DoubleValue(mrs.Fields("GSTSGST_AMT").Value, 2)

                vchData.GridInfo(i).TaxType = mrs.Fields("TaxType").Value

                vchData.GridInfo(i).TaxAmt = mrs.Fields("TaxAmt").Value

                vchData.GridInfo(i).NetAmt = mrs.Fields("NetAmt").Value

                ' Values are assigned straight from the recordset, so a DBNull in a column bound
                ' to a typed member raises. The remaining rows are then skipped, while those
                ' already copied stay in vchData.
                vchData.GridInfo(i).AmtBeforTax_MultiCurr = mrs.Fields("AmtBeforTax_MultiCurr").Value
                vchData.GridInfo(i).IGSTAmt_MultiCurr = mrs.Fields("IGSTAmt_MultiCurr").Value
                vchData.GridInfo(i).CessIGSTAmt_MultiCurr = mrs.Fields("CessIGSTAmt_MultiCurr").Value
                vchData.GridInfo(i).ACessIGSTAmt_MultiCurr = mrs.Fields("ACessIGSTAmt_MultiCurr").Value
                vchData.GridInfo(i).CGSTAmt_MultiCurr = mrs.Fields("CGSTAmt_MultiCurr").Value
                vchData.GridInfo(i).SGSTAmt_MultiCurr = mrs.Fields("SGSTAmt_MultiCurr").Value
                vchData.GridInfo(i).TaxAmt_MultiCurr = mrs.Fields("TaxAmt_MultiCurr").Value
                vchData.GridInfo(i).NetAmt_MultiCurr = mrs.Fields("NetAmt_MultiCurr").Value
                vchData.GridInfo(i).CurrencyCode = mrs.Fields("CurrencyCode").Value
                vchData.GridInfo(i).CurrencyRate = mrs.Fields("CurrencyRate").Value

                vchData.GridInfo(i).ItemOrginalTaxCategory_IGST = mrs.Fields("ItemOrginalTaxCategory_IGST").Value
                vchData.GridInfo(i).ItemOrginalTaxCategory_CGST = mrs.Fields("ItemOrginalTaxCategory_CGST").Value
                vchData.GridInfo(i).ItemOrginalTaxCategory_SGST = mrs.Fields("ItemOrginalTaxCategory_SGST").Value

                vchData.GridInfo(i).AccPostTax_IGST = mrs.Fields("AccPostTax_IGST").Value
                vchData.GridInfo(i).AccPostTax_CGST = mrs.Fields("AccPostTax_CGST").Value
                vchData.GridInfo(i).AccPostTax_SGST = mrs.Fields("AccPostTax_SGST").Value

                vchData.GridInfo(i).ItemAfterBSundryAdjustment = mrs.Fields("ItemAfterBSundryAdjustment").Value
                vchData.GridInfo(i).ItemCostPriceBSundryAdjustment = mrs.Fields("ItemCostPriceBSundryAdjustment").Value
                vchData.GridInfo(i).ItemMultiPriceLst = mrs.Fields("ItemMultiPriceLst").Value
                i = i + 1
                mrs.MoveNext()
            End While
            ' mrs1 is only opened when AddFld is set, so its State (1 meaning open) is checked
            ' before closing.
            mrs.Close()
            If mrs1.State = 1 Then mrs1.Close()
        Catch ex As Exception
            ' Any failure is shown in a message box whose title is Err.Erl, and the method returns
            ' without rethrowing.
            MsgBox(Err.Description, , Err.Erl)
        End Try
    End Sub
End Class
