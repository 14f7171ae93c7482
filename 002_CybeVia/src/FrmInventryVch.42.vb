' Reloads the item grid of a voucher from the temporary tran2 table into the form's in-memory
' vchData.GridInfo array. Each row brings its amounts, GST splits, multi-currency values and
' posting accounts. When VchSer.AddFld is set, each row also brings the additional-field entries
' kept in AddFldInfo. Rows are matched by FormID, so only rows written for the current form are
' read. A rowIndex below 1000 refreshes that one row, while the default of 1000 refreshes every
' row with SrNo below 1000, in SrNo order.
Imports GALRAZO.InventryVoucherForms
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.DisplayGridSettingUDT
Imports GALRAZO.BatchOpeningUDT
Imports GALRAZO.BatchUDT
Imports CybeVia.MainMenuForm
Imports GALRAZO.StockMaintainDateWise
Imports GALRAZO.FinishedGoods
Imports GALRAZO.TimeAttedanceProcessing
Imports vb2020 = VB6to2010.VB6To2010

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


#Region "Increasing and deccrasing Items Quantity"


    ''' <summary>
    ''' rowIndex is ByRef, so after the loop the caller's variable holds the Srno of the last row
    ''' read, not the value that was passed in. Any value from 1000 up selects the all-rows path.
    ''' </summary>
    Private Sub ChangeSalePurTypeFromInsertGrid(Optional ByRef rowIndex As Integer = 1000)
        ' Any failure jumps to Err, which reports the error and closes whichever recordsets are
        ' still open.
        On Error GoTo Err
        Dim tmpRS1 As New ADODB.Recordset
        tmpRS1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim tmpRS2 As New ADODB.Recordset
        tmpRS2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim tmpRS3 As New ADODB.Recordset
        tmpRS3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim RS4 As New ADODB.Recordset
        RS4.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Dim i As Integer
        Dim vchGridRowIndex As Integer
        Dim tmpSql As String
        Dim AddFldmultiplenum As Integer
        ' Single-row mode: for example, rowIndex 3 reads only the tran2 row with Srno 3 for this
        ' FormID.
        If rowIndex < 1000 Then
            ' FormID has its single quotes doubled so it can sit inside the SQL string literal,
            ' while rowIndex is numeric and is appended as it is.
            tmpSql = "SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  Srno = " & rowIndex
            tmpRS1 = C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)

            ' This recordset is closed and replaced inside the loop, where the same AddFldInfo
            ' query runs again for each row read.
            If VchSer.AddFld = True Then
                tmpSql = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex
                tmpRS2 = C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)
            End If
            i = rowIndex
        Else
            i = 0
            ' All-rows mode: the SrNo < 1000 filter leaves out rows numbered 1000 and above,
            ' matching the threshold used for the default argument.
            tmpSql = "SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  SrNo < 1000 order by SrNo"
            tmpRS1 = C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)

        End If

        vchGridRowIndex = 1
        Do While Not tmpRS1.EOF
            ' The grid slot comes from the record's Srno, not from a running counter. A tran2 row
            ' with Srno 5 therefore lands in GridInfo(5) even when rows 1 to 4 are absent, so
            ' GridInfo must already extend to the largest Srno.
            rowIndex = tmpRS1.Fields("Srno").Value
            i = rowIndex
            AddFldmultiplenum = 0
            If VchSer.AddFld = True Then
                ' Closes the previous row's recordset before the variable is reused for this row's
                ' query.
                If tmpRS2.State = ADODB.ObjectStateEnum.adStateOpen Then
                    tmpRS2.Close()
                End If


                tmpSql = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex
                tmpRS2 = C_EQ.RunTmpSqlQueryReturn(tmpSql, 1)

                ' Each AddFldInfo record becomes one Info entry, and ReDim Preserve grows the
                ' array by one per record while keeping earlier entries, so three records give
                ' indexes 0 to 2. With no records the Info array is not touched and keeps whatever
                ' it already held.
                Do While (Not tmpRS2.EOF())
                    ReDim Preserve vchData.GridInfo(i).udtAddFieldMultiple.Info(AddFldmultiplenum)
                    vchData.GridInfo(i).udtAddFieldMultiple.Info(AddFldmultiplenum).AddfldNumber1 = tmpRS2.Fields("AddFld1").Value
                    vchData.GridInfo(i).udtAddFieldMultiple.Info(AddFldmultiplenum).AddfldNumber2 = tmpRS2.Fields("AddFld2").Value
                    vchData.GridInfo(i).udtAddFieldMultiple.Info(AddFldmultiplenum).AddfldNumber3 = tmpRS2.Fields("AddFld3").Value
                    vchData.GridInfo(i).udtAddFieldMultiple.Info(AddFldmultiplenum).CopyToResult = tmpRS2.Fields("CopyToResult").Value
                    AddFldmultiplenum = AddFldmultiplenum + 1
                    tmpRS2.MoveNext()

                Loop

            End If


            ' Stores both the posting account code and the display name that C_MS.MasterCode2Name
            ' returns for it.
            vchData.GridInfo(i).AccPostName_name = C_MS.MasterCode2Name(tmpRS1.Fields("AccPostName").Value)
            vchData.GridInfo(i).AccPostName = tmpRS1.Fields("AccPostName").Value
            vchData.GridInfo(i).NetAmt = tmpRS1.Fields("NetAmt").Value
            vchData.GridInfo(i).Amount = tmpRS1.Fields("Amount").Value
            vchData.GridInfo(i).IGSTPer = tmpRS1.Fields("IGSTPer").Value
            vchData.GridInfo(i).CGSTPer = tmpRS1.Fields("CGSTPer").Value
            vchData.GridInfo(i).SGSTPer = tmpRS1.Fields("SGSTPer").Value
            vchData.GridInfo(i).IGSTAmt = tmpRS1.Fields("IGSTAmt").Value
            vchData.GridInfo(i).CGSTAmt = tmpRS1.Fields("CGSTAmt").Value
            vchData.GridInfo(i).SGSTAmt = tmpRS1.Fields("SGSTAmt").Value
            vchData.GridInfo(i).TotalMarkup = tmpRS1.Fields("TotalMarkup").Value
            vchData.GridInfo(i).NetPriceAllUnit = tmpRS1.Fields("NetPriceAllUnit").Value
            vchData.GridInfo(i).NetPriceMU = tmpRS1.Fields("NetPriceMU").Value
            vchData.GridInfo(i).NetPriceAU = tmpRS1.Fields("NetPriceAU").Value
            vchData.GridInfo(i).NetPriceSU = tmpRS1.Fields("NetPriceSU").Value
            ' These columns pass through KP_DoubleValue with 2 as its second argument, while the
            ' other columns are copied unconverted.
            vchData.GridInfo(i).AmtBeforeTax = KP_DoubleValue(tmpRS1.Fields("AmtBeforeTax").Value, 2)

            vchData.GridInfo(i).GSTIGST = KP_DoubleValue(tmpRS1.Fields("GSTIGST").Value, 2)
            vchData.GridInfo(i).GSTIGST_AMT = KP_DoubleValue(tmpRS1.Fields("GSTIGST_AMT").Value, 2)

            vchData.GridInfo(i).CessIGSTPer = KP_DoubleValue(tmpRS1.Fields("CessIGSTPer").Value, 2)
            vchData.GridInfo(i).CessIGSTAmt = KP_DoubleValue(tmpRS1.Fields("CessIGSTAmt").Value, 2)
            vchData.GridInfo(i).ACessIGSTPer = KP_DoubleValue(tmpRS1.Fields("ACessIGSTPer").Value, 2)
            vchData.GridInfo(i).ACessIGSTAmt = KP_DoubleValue(tmpRS1.Fields("ACessIGSTAmt").Value, 2)

            vchData.GridInfo(i).GSTCGST = KP_DoubleValue(tmpRS1.Fields("GSTCGST").Value, 2)
            vchData.GridInfo(i).GSTCGST_AMT = KP_DoubleValue(tmpRS1.Fields("GSTCGST_AMT").Value, 2)
            vchData.GridInfo(i).GSTSGST = KP_DoubleValue(tmpRS1.Fields("GSTSGST").Value, 2)

            vchData.GridInfo(i).GSTSGST_AMT = KP_DoubleValue(tmpRS1.Fields("GSTSGST_AMT").Value, 2)
            vchData.GridInfo(i).TaxType = tmpRS1.Fields("TaxType").Value
            vchData.GridInfo(i).TaxAmt = tmpRS1.Fields("TaxAmt").Value
            vchData.GridInfo(i).NetAmt = tmpRS1.Fields("NetAmt").Value

            ' The multi-currency amounts are copied together with the row's CurrencyCode and
            ' CurrencyRate.
            vchData.GridInfo(i).AmtBeforTax_MultiCurr = tmpRS1.Fields("AmtBeforTax_MultiCurr").Value
            vchData.GridInfo(i).IGSTAmt_MultiCurr = tmpRS1.Fields("IGSTAmt_MultiCurr").Value
            vchData.GridInfo(i).CessIGSTAmt_MultiCurr = tmpRS1.Fields("CessIGSTAmt_MultiCurr").Value
            vchData.GridInfo(i).ACessIGSTAmt_MultiCurr = tmpRS1.Fields("ACessIGSTAmt_MultiCurr").Value
            vchData.GridInfo(i).CGSTAmt_MultiCurr = tmpRS1.Fields("CGSTAmt_MultiCurr").Value
            vchData.GridInfo(i).SGSTAmt_MultiCurr = tmpRS1.Fields("SGSTAmt_MultiCurr").Value
            vchData.GridInfo(i).TaxAmt_MultiCurr = tmpRS1.Fields("TaxAmt_MultiCurr").Value
            vchData.GridInfo(i).NetAmt_MultiCurr = tmpRS1.Fields("NetAmt_MultiCurr").Value
            vchData.GridInfo(i).CurrencyCode = tmpRS1.Fields("CurrencyCode").Value
            vchData.GridInfo(i).CurrencyRate = tmpRS1.Fields("CurrencyRate").Value

            vchData.GridInfo(i).ItemOrginalTaxCategory_IGST = tmpRS1.Fields("ItemOrginalTaxCategory_IGST").Value
            vchData.GridInfo(i).ItemOrginalTaxCategory_CGST = tmpRS1.Fields("ItemOrginalTaxCategory_CGST").Value
            vchData.GridInfo(i).ItemOrginalTaxCategory_SGST = tmpRS1.Fields("ItemOrginalTaxCategory_SGST").Value

            vchData.GridInfo(i).AccPostTax_IGST = tmpRS1.Fields("AccPostTax_IGST").Value
            vchData.GridInfo(i).AccPostTax_CGST = tmpRS1.Fields("AccPostTax_CGST").Value
            vchData.GridInfo(i).AccPostTax_SGST = tmpRS1.Fields("AccPostTax_SGST").Value

            vchData.GridInfo(i).ItemAfterBSundryAdjustment = tmpRS1.Fields("ItemAfterBSundryAdjustment").Value
            vchData.GridInfo(i).ItemCostPriceBSundryAdjustment = tmpRS1.Fields("ItemCostPriceBSundryAdjustment").Value
            vchData.GridInfo(i).ItemMultiPriceLst = tmpRS1.Fields("ItemMultiPriceLst").Value


            i = i + 1
            tmpRS1.MoveNext()
        Loop
        ' On the normal path tmpRS1 is always closed here. tmpRS2 is closed only if it was opened,
        ' since it stays unopened when additional fields are off.
        tmpRS1.Close()
        If tmpRS2 IsNot Nothing AndAlso tmpRS2.State = ADODB.ObjectStateEnum.adStateOpen Then
            tmpRS2.Close()
        End If


        Exit Sub
Err:
        ' Err.Erl supplies the failing numbered line as the message box title. Execution then
        ' closes the recordsets and leaves the sub, so GridInfo may hold rows from before the
        ' failure mixed with rows not yet refreshed.
        MsgBox(Err.Description, , Err.Erl)
        If tmpRS1 IsNot Nothing AndAlso tmpRS1.State = ADODB.ObjectStateEnum.adStateOpen Then
            tmpRS1.Close()
        End If
        If tmpRS2 IsNot Nothing AndAlso tmpRS2.State = ADODB.ObjectStateEnum.adStateOpen Then
            tmpRS2.Close()
        End If

    End Sub


#End Region


End Class
