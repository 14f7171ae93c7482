' Rebuilds voucher grid rows from finish-goods tracking records. It groups the method-1
' TrackFinishGoods records for the given reference codes, then clears this form's scratch rows
' keyed by FormID. For each group whose summed v1 is positive, it fills one grid row, copies every
' matching tracking record into TrackFinishGoods and TrackFinishGoods2 as method 2, copies each
' record's FGParameterDetails rows into VchItemParameterDetails, and writes one VchBinItem row.
' tmpRow is passed by reference and advances once per filled row, so the caller gets back the next
' unused row. Grid quantities are written after FillItemRow_FromList has run, so the summed values
' are the ones left in the cells.
Imports GALRAZO
Imports KP21
Imports ADODB
Imports System.Threading
Imports System.Runtime.InteropServices
Partial Public Class frmInventryVch_ReStr

#Region "Summary Functions"

    ''' <summary>
    ''' PendingRefCode is placed as-is inside "refcode in ( ... )", so it must already be a
    ''' comma-separated SQL list such as "12,15". AdjRectype and TmpVchtype only choose which filter
    ''' finds the records for each group. Their defaults of 0 select the item/process/job branch.
    ''' </summary>
    Private Sub TrackFinishGood_ItemWise_Consolidate(ByRef PendingRefCode As String, ByRef tmpRow As Integer, Optional ByRef AdjRectype As Long = 0, Optional ByRef TmpVchtype As Long = 0)
        Dim mRs As New Recordset
        ' A client-side cursor fetches the whole result, so the recordset can be walked with
        ' EOF/MoveNext after the query returns.
        mRs.CursorLocation = CursorLocationEnum.adUseClient
        Dim mRsParaDtl As New Recordset
        mRsParaDtl.CursorLocation = CursorLocationEnum.adUseClient

        Dim mQty As Double = 0, mSubQty As Double = 0, mSUConversion As Double = 0
        Dim mCRsH As New Recordset, mRsH As New Recordset

        Dim mCount As Integer = 0

        ' With ShowItemTrackingNo on, trackid is part of the grouping, so two records that share
        ' item, process and job but carry track IDs A and B yield two grid rows. With it off,
        ' trackid is returned as an empty string and both collapse into one group.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo Then
            With GlobalConstant.C_EQ
                mRs = .RunSqlQueryReturn("select trackid,ItemCode,ProcessCode,JobId from TrackFinishGoods where   refcode in ( " & PendingRefCode & ") and method = 1  group by trackid,ItemCode,ProcessCode,JobId", 1)
            End With
        Else
            With GlobalConstant.C_EQ
                mRs = .RunSqlQueryReturn("select '' as trackid,ItemCode,ProcessCode,JobId from TrackFinishGoods where   refcode in ( " & PendingRefCode & ") and method = 1  group by ItemCode,ProcessCode,JobId", 1)
            End With
        End If

        With GlobalConstant.C_EQ
            ' The scratch rows for this FormID are cleared before any inserts. Without this, a
            ' second call would stack duplicate rows under the same FormID and grid serial
            ' numbers.
            .RunTmpSqlQueryExecute("Delete from VchItemParameterDetails where FormID = '" & FormID & "'   ", 1)
        End With
        With GlobalConstant.C_EQ
            .RunTmpSqlQueryExecute("Delete from TrackFinishGoods where  FormID = '" & FormID & "' ", 1)
        End With
        With GlobalConstant.C_EQ
            .RunTmpSqlQueryExecute("Delete from TrackFinishGoods2 where  FormID = '" & FormID & "' ", 1)
        End With

        While Not mRs.EOF
            ' With AdjRectype 41 and TmpVchtype 4, records are matched by job, track ID, item and
            ' process, limited to adjrectype 20, 41, 11, 50 or 29. No refcode filter applies in
            ' this branch.
            If AdjRectype = 41 And TmpVchtype = 4 Then
                With GlobalConstant.C_EQ
                    ' mCRsH holds the sums and mRsH the detail rows under an identical WHERE
                    ' clause. The totals shown in the grid therefore cover exactly the rows copied
                    ' below.
                    mCRsH = .RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where    JobId   = '" & SqlQuoteText(mRs.Fields("JobId").Value) & "' and TrackID = '" & SqlQuoteText(mRs.Fields("TrackID").Value) & "' and ItemCode = " & mRs.Fields("ItemCode").Value & " and ProcessCode = " & mRs.Fields("ProcessCode").Value & " and adjrectype in (" & 20 & "," & 41 & "," & 11 & "," & 50 & " ," & 29 & ")  ", 1)
                End With
                With GlobalConstant.C_EQ
                    mRsH = .RunSqlQueryReturn("select  * from TrackFinishGoods where    JobId   = '" & SqlQuoteText(mRs.Fields("JobId").Value) & "' and TrackID = '" & SqlQuoteText(mRs.Fields("TrackID").Value) & "' and ItemCode = " & mRs.Fields("ItemCode").Value & " and ProcessCode = " & mRs.Fields("ProcessCode").Value & " and adjrectype in (" & 20 & "," & 41 & "," & 11 & "," & 50 & " ," & 29 & ")  ", 1)
                End With
            ElseIf AdjRectype = 41 And TmpVchtype = 11 Then
                With GlobalConstant.C_EQ
                    mCRsH = .RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   refcode in ( " & PendingRefCode & ") and JobId   = '" & SqlQuoteText(mRs.Fields("JobId").Value) & "' and adjrectype in ( " & 4 & "," & 41 & "," & 28 & ")  ", 1)
                End With
                With GlobalConstant.C_EQ
                    mRsH = .RunSqlQueryReturn("select  * from TrackFinishGoods where   refcode in ( " & PendingRefCode & ") and JobId   = '" & SqlQuoteText(mRs.Fields("JobId").Value) & "' and adjrectype in ( " & 4 & "," & 41 & "," & 28 & ")  ", 1)
                End With
            Else
                ' Default branch: records are matched by item, process and job across all refcodes
                ' and adjrectypes. TrackID is not part of this filter.
                With GlobalConstant.C_EQ
                    mCRsH = .RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   ItemCode = " & mRs.Fields("ItemCode").Value & " and ProcessCode = " & mRs.Fields("ProcessCode").Value & " and JobId   = '" & SqlQuoteText(mRs.Fields("JobId").Value) & "' ", 1)
                End With
                With GlobalConstant.C_EQ
                    mRsH = .RunSqlQueryReturn("select  * from TrackFinishGoods where   ItemCode = " & mRs.Fields("ItemCode").Value & " and ProcessCode = " & mRs.Fields("ProcessCode").Value & " and JobId   = '" & SqlQuoteText(mRs.Fields("JobId").Value) & "' ", 1)
                End With
            End If

            ' A group is skipped when its v1 sum is NULL (no matching records) or zero or
            ' negative. In that case tmpRow is not advanced and no rows are written. For example,
            ' a sum of 0 leaves the grid row free for the next group.
            If IsDBNull(mCRsH.Fields("mqty").Value) OrElse mCRsH.Fields("mqty").Value <= 0 Then
            Else
                With KpGridW1.Grid.Rows(tmpRow)
                    ' mqty > 0 means at least one detail row matched, so mRsH is on its first row
                    ' here. The tracking ID and item come from that row.
                    .Cells(GrdTag_TrackingID).Value = mRsH.Fields("TrackID").Value
                    .Cells(GrdTag_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(mRsH.Fields("ItemCode").Value)
                    ' The item name is placed in ListMasters.TextBox1, the current cell is moved
                    ' to the item-name cell, and tmpEnterFromListMasters is set. All of this state
                    ' is in place before FillItemRow_FromList runs.
                    ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)

                    tmpEnterFromListMasters = True
                    Dim oTask As New System.Threading.Tasks.Task(AddressOf FillItemRow_FromList)
                    ' RunSynchronously runs the delegate on the current thread and returns only
                    ' when it finishes. The row fill is therefore complete before the quantity
                    ' cells below are written. DoEvents then lets pending UI messages process.
                    oTask.RunSynchronously()
                    Windows.Forms.Application.DoEvents()

                    ' Qty and MainQty both take the v1 sum, AltQty the v2 sum and SubQty the v3
                    ' sum. Each is formatted with its own decimal setting. The recalculation that
                    ' follows, keyed on the SubQty column, updates the dependent cells from these
                    ' values.
                    .Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(mCRsH.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    .Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(mCRsH.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    .Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(mCRsH.Fields("aqty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    .Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(mCRsH.Fields("sqty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                    Call Me.GridCellEditCalculate(GrdTag_SubQty, 0, False)
                End With

                ' Each matching tracking record becomes one method-2 copy. Its columns are
                ' collected as Galaxy name/value pairs, and the INSERT text is built from those
                ' pairs.
                While Not mRsH.EOF
                    Dim tmpList As New List(Of Galaxy)()
                    tmpList.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                    ' Srno is the 1-based grid row, so grid row 0 is stored as 1.
                    tmpList.Add(New Galaxy("Srno", tmpRow + 1))
                    tmpList.Add(New Galaxy("vchcode", 0))
                    ' Dates are formatted and wrapped in # delimiters to form date literals. Text
                    ' values go through KP_StringValue before being placed in the SQL.
                    tmpList.Add(New Galaxy("Dated", "#" & Format(CDate(mRsH.Fields("Dated").Value), "dd-MMM-yyyy") & "#"))
                    tmpList.Add(New Galaxy("DueDated", "#" & Format(CDate(mRsH.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
                    tmpList.Add(New Galaxy("RecType", mRsH.Fields("RecType").Value))
                    tmpList.Add(New Galaxy("AdjRecType", mRsH.Fields("AdjRecType").Value))
                    tmpList.Add(New Galaxy("SeriesCode", vchData.SeriesCode))
                    tmpList.Add(New Galaxy("vchtype", vchData.VchType))
                    ' Method 2 marks these rows as copies. They do not match the "method = 1"
                    ' filter used to find the groups.
                    tmpList.Add(New Galaxy("Method", 2))

                    ' ItemCode and ProcessCode come from the group row rather than the detail row.
                    ' In the refcode/job branch these can differ from the detail record's own
                    ' values.
                    tmpList.Add(New Galaxy("ItemCode", mRs.Fields("ItemCode").Value))
                    tmpList.Add(New Galaxy("ProcessCode", mRs.Fields("ProcessCode").Value))
                    tmpList.Add(New Galaxy("v1", KP_DoubleValue(mRsH.Fields("v1").Value, 0)))
                    tmpList.Add(New Galaxy("v2", KP_DoubleValue(mRsH.Fields("v2").Value, 0)))
                    tmpList.Add(New Galaxy("v3", KP_DoubleValue(mRsH.Fields("v3").Value, 0)))

                    tmpList.Add(New Galaxy("v4", mRsH.Fields("v4").Value))
                    tmpList.Add(New Galaxy("v5", mRsH.Fields("v5").Value))
                    tmpList.Add(New Galaxy("v6", mRsH.Fields("v6").Value))
                    tmpList.Add(New Galaxy("v7", mRsH.Fields("v7").Value))
                    tmpList.Add(New Galaxy("v8", mRsH.Fields("v8").Value))
                    tmpList.Add(New Galaxy("v9", mRsH.Fields("V9").Value))
                    tmpList.Add(New Galaxy("v10", mRsH.Fields("V10").Value))

                    ' Only Par1 is tested for NULL. When Par1 has a value, Par2 to Par5 are passed
                    ' through KP_StringValue exactly as read.
                    If Not IsDBNull(mRsH.Fields("Par1").Value) Then
                        tmpList.Add(New Galaxy("Par1", KP_StringValue(mRsH.Fields("Par1").Value)))
                        tmpList.Add(New Galaxy("Par2", KP_StringValue(mRsH.Fields("Par2").Value)))
                        tmpList.Add(New Galaxy("Par3", KP_StringValue(mRsH.Fields("Par3").Value)))
                        tmpList.Add(New Galaxy("Par4", KP_StringValue(mRsH.Fields("Par4").Value)))
                        tmpList.Add(New Galaxy("Par5", KP_StringValue(mRsH.Fields("Par5").Value)))
                    Else
                        tmpList.Add(New Galaxy("Par1", KP_StringValue("")))
                        tmpList.Add(New Galaxy("Par2", KP_StringValue("")))
                        tmpList.Add(New Galaxy("Par3", KP_StringValue("")))
                        tmpList.Add(New Galaxy("Par4", KP_StringValue("")))
                        tmpList.Add(New Galaxy("Par5", KP_StringValue("")))
                    End If
                    tmpList.Add(New Galaxy("JobId", KP_StringValue(mRsH.Fields("JobId").Value)))
                    tmpList.Add(New Galaxy("PartyCode", mRsH.Fields("PartyCode").Value))
                    tmpList.Add(New Galaxy("RefCode", mRsH.Fields("RefCode").Value))

                    ' MCCode, TrackJobCard and TrackID are added only when not NULL. The column
                    ' list therefore varies per record, and any omitted column takes the table
                    ' default.
                    If Not IsDBNull(mRsH.Fields("MCCode").Value) Then
                        tmpList.Add(New Galaxy("MCCode", mRsH.Fields("MCCode").Value))
                    End If

                    If Not IsDBNull(mRsH.Fields("TrackJobCard").Value) Then
                        tmpList.Add(New Galaxy("TrackJobCard", KP_StringValue(mRsH.Fields("TrackJobCard").Value)))
                    End If
                    If Not IsDBNull(mRsH.Fields("TrackID").Value) Then
                        tmpList.Add(New Galaxy("TrackID", KP_StringValue(mRsH.Fields("TrackID").Value)))
                    End If

                    Dim cmdStr As String = ""
                    cmdStr = ""

                    ' Two passes over the same list build "(name,...) values (value,...)", so
                    ' names and values stay in the same order. A comma goes before every entry
                    ' except the first.
                    cmdStr = " INSERT INTO TrackFinishGoods ("
                    For cnt As Integer = 0 To tmpList.Count - 1
                        Dim ColPair As Galaxy = tmpList(cnt)
                        If (cnt > 0) Then
                            cmdStr = cmdStr & ","
                        End If
                        cmdStr = cmdStr & ColPair.ColumnName
                    Next
                    cmdStr = cmdStr & ") values ( "
                    For cnt As Integer = 0 To tmpList.Count - 1
                        Dim ColPair As Galaxy = tmpList(cnt)
                        If (cnt > 0) Then
                            cmdStr = cmdStr & ","
                        End If
                        cmdStr = cmdStr & ColPair.ColumnValue
                    Next
                    cmdStr = cmdStr & " )"

                    With GlobalConstant.C_EQ
                        .RunTmpSqlQueryExecute(cmdStr, 1)
                    End With
                    ' ItemSrNo is appended after the first insert. Only TrackFinishGoods2 receives
                    ' it; every other column matches the TrackFinishGoods copy.
                    tmpList.Add(New Galaxy("ItemSrNo", tmpRow + 1))

                    cmdStr = ""
                    cmdStr = ""

                    cmdStr = " INSERT INTO TrackFinishGoods2 ("
                    For cnt As Integer = 0 To tmpList.Count - 1
                        Dim ColPair As Galaxy = tmpList(cnt)
                        If (cnt > 0) Then
                            cmdStr = cmdStr & ","
                        End If
                        cmdStr = cmdStr & ColPair.ColumnName
                    Next
                    cmdStr = cmdStr & ") values ( "
                    For cnt As Integer = 0 To tmpList.Count - 1
                        Dim ColPair As Galaxy = tmpList(cnt)
                        If (cnt > 0) Then
                            cmdStr = cmdStr & ","
                        End If
                        cmdStr = cmdStr & ColPair.ColumnValue
                    Next
                    cmdStr = cmdStr & " )"

                    With GlobalConstant.C_EQ
                        .RunTmpSqlQueryExecute(cmdStr, 1)
                    End With
                    With GlobalConstant.C_EQ
                        ' Parameter rows are looked up by the source record's vchcode and Srno,
                        ' meaning the source voucher and its item line.
                        mRsParaDtl = .RunSqlQueryReturn("select * from FGParameterDetails where   vchcode in ( " & mRsH.Fields("vchcode").Value & ") and ItemSrno =  " & mRsH.Fields("Srno").Value, 1)
                    End With
                    ' tmpCnt numbers the parameter rows 1, 2, 3 and so on, and restarts at 1 for
                    ' each tracking record.
                    Dim tmpCnt As Integer = 1
                    While Not mRsParaDtl.EOF
                        ' The list is reused, so it is cleared first. Otherwise tracking columns
                        ' from the inserts above would leak into this insert.
                        tmpList.Clear()

                        tmpList.Add(New Galaxy("FormID", KP_StringValue(FormID)))

                        ' Voucher fields come from the current voucher in vchData, not from the
                        ' source record. The stored item serial is the grid row.
                        tmpList.Add(New Galaxy("VchCode", KP_LongValue(vchData.VchCode)))
                        tmpList.Add(New Galaxy("VchType", KP_LongValue(vchData.VchType)))
                        tmpList.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                        tmpList.Add(New Galaxy("Dated", KP_DateQry(vchData.VchDate, 0)))
                        tmpList.Add(New Galaxy("ItemCode", KP_LongValue(mRsParaDtl.Fields("ItemCode").Value)))
                        tmpList.Add(New Galaxy("MasterCode1", vchData.MatCent))
                        tmpList.Add(New Galaxy("BinCode", GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)))

                        tmpList.Add(New Galaxy("ItemSrno", tmpRow + 1))
                        tmpList.Add(New Galaxy("Srno", tmpCnt))
                        tmpList.Add(New Galaxy("MainPrice", 0))
                        tmpList.Add(New Galaxy("AltPrice", 0))
                        tmpList.Add(New Galaxy("SubPrice", 0))
                        tmpList.Add(New Galaxy("MRP", mRsParaDtl.Fields("mrp").Value))
                        tmpList.Add(New Galaxy("SalePrice1", mRsParaDtl.Fields("SalePrice1").Value))
                        tmpList.Add(New Galaxy("SalePrice2", mRsParaDtl.Fields("SalePrice2").Value))
                        tmpList.Add(New Galaxy("SalePrice3", mRsParaDtl.Fields("SalePrice3").Value))
                        tmpList.Add(New Galaxy("ListPrice", 0))
                        tmpList.Add(New Galaxy("Discount", 0))
                        tmpList.Add(New Galaxy("Markup", 0))

                        tmpList.Add(New Galaxy("Amount", 0))
                        ' If TrackingID is not NULL and EnableUBCPurchaseOrderEntry is on, BCN is
                        ' set to TrackingID only when TrackingID is non-empty. An empty TrackingID
                        ' adds no BCN column at all. In every other case BCN is an empty string.
                        If Not IsDBNull(mRsParaDtl.Fields("TrackingID").Value) And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry = True Then
                            If Len(mRsParaDtl.Fields("TrackingID").Value) > 0 Then
                                tmpList.Add(New Galaxy("BCN", KP_StringValue(mRsParaDtl.Fields("TrackingID").Value)))
                            End If
                        Else
                            tmpList.Add(New Galaxy("BCN", KP_StringValue("")))
                        End If
                        tmpList.Add(New Galaxy("AutoBCN", 0))

                        ' LotNo follows the same TrackingID rule. Otherwise it falls back to the
                        ' source LotNo, or to an empty string when that is NULL.
                        If Not IsDBNull(mRsParaDtl.Fields("TrackingID").Value) And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry = True Then
                            If Len(mRsParaDtl.Fields("TrackingID").Value) > 0 Then
                                tmpList.Add(New Galaxy("LotNo", KP_StringValue(mRsParaDtl.Fields("TrackingID").Value)))
                            End If
                        Else
                            If Not IsDBNull(mRsParaDtl.Fields("LotNo").Value) Then
                                tmpList.Add(New Galaxy("LotNo", KP_StringValue(mRsParaDtl.Fields("LotNo").Value)))
                            Else
                                tmpList.Add(New Galaxy("LotNo", KP_StringValue("")))
                            End If
                        End If

                        ' The NULL test is on the group row's TrackID, but the value stored is the
                        ' detail row's TrackID. With tracking numbers off, the group's trackid is
                        ' an empty string, not NULL, so the detail value is used.
                        If Not IsDBNull(mRs.Fields("TrackID").Value) Then
                            tmpList.Add(New Galaxy("TrackingID", KP_StringValue(mRsH.Fields("TrackID").Value)))
                        Else
                            tmpList.Add(New Galaxy("TrackingID", KP_StringValue("")))
                        End If
                        tmpList.Add(New Galaxy("Narration", KP_StringValue("")))
                        If Not IsDBNull(mRsParaDtl.Fields("Supplier").Value) Then
                            tmpList.Add(New Galaxy("Supplier", mRsParaDtl.Fields("Supplier").Value))
                        End If

                        tmpList.Add(New Galaxy("v1", 0))
                        tmpList.Add(New Galaxy("v2", 0))
                        tmpList.Add(New Galaxy("v3", 0))

                        tmpList.Add(New Galaxy("v4", 0))
                        tmpList.Add(New Galaxy("v5", 0))

                        ' Expiry and manufacture dates are both set to the current voucher date.
                        tmpList.Add(New Galaxy("ExpDated", KP_DateQry(vchData.VchDate, 0)))
                        tmpList.Add(New Galaxy("MfgDated", KP_DateQry(vchData.VchDate, 0)))

                        tmpList.Add(New Galaxy("BatchNo", KP_StringValue("")))
                        tmpList.Add(New Galaxy("Rectype", KP_LongValue(mRsH.Fields("RecType").Value)))

                        tmpList.Add(New Galaxy("MasterCode2", KP_LongValue(vchData.Party)))
                        tmpList.Add(New Galaxy("MainQty", KP_DoubleValue(mRsParaDtl.Fields("MainQty").Value, 0)))
                        tmpList.Add(New Galaxy("AltQty", KP_DoubleValue(mRsParaDtl.Fields("AltQty").Value, 0)))
                        tmpList.Add(New Galaxy("SubQty", KP_DoubleValue(mRsParaDtl.Fields("SubQty").Value, 0)))

                        tmpList.Add(New Galaxy("Para1", KP_StringValue(mRsParaDtl.Fields("Para1").Value)))
                        tmpList.Add(New Galaxy("Para2", KP_StringValue(mRsParaDtl.Fields("Para2").Value)))
                        tmpList.Add(New Galaxy("Para3", KP_StringValue(mRsParaDtl.Fields("Para3").Value)))
                        tmpList.Add(New Galaxy("Para4", KP_StringValue(mRsParaDtl.Fields("Para4").Value)))
                        tmpList.Add(New Galaxy("Para5", KP_StringValue(mRsParaDtl.Fields("Para5").Value)))
                        tmpList.Add(New Galaxy("NepaliDate", KP_StringValue(GlobalConstant.SetDateString_2_NepaliDateString(vchData.VchDate))))
                        ' Concatenation binds looser than addition, so the year is incremented
                        ' before joining. If FYBegin falls in year Y, the value is "Y-(Y+1)".
                        tmpList.Add(New Galaxy("NepaliFY", KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1)))
                        cmdStr = ""
                        cmdStr += "Insert into  VchItemParameterDetails ("
                        Dim cnt As Integer
                        For cnt = 0 To tmpList.Count - 1
                            Dim ColPair As Galaxy = tmpList(cnt)
                            If (cnt > 0) Then
                                cmdStr = cmdStr & ","
                            End If
                            cmdStr = cmdStr & ColPair.ColumnName
                        Next
                        cmdStr = cmdStr & ") values ("
                        cnt = 0
                        For cnt = 0 To tmpList.Count - 1
                            Dim ColPair As Galaxy = tmpList(cnt)
                            If (cnt > 0) Then
                                cmdStr = cmdStr & ","
                            End If
                            cmdStr = cmdStr & ColPair.ColumnValue
                        Next
                        cmdStr = cmdStr & " )"

                        With GlobalConstant.C_EQ
                            .RunTmpSqlQueryExecute(cmdStr, 1)
                        End With
                        tmpCnt += 1
                        mRsParaDtl.MoveNext()
                    End While
                    mRsH.MoveNext()
                End While

                ' Once every tracking record is copied, the row is recalculated again from the
                ' SubQty column before its bin row is written.
                Windows.Forms.Application.DoEvents()
                Call Me.GridCellEditCalculate(GrdTag_SubQty, 0, False)

                With GlobalConstant.C_EQ
                    ' The VALUES list has no column list, so its order must match the VchBinItem
                    ' table. The order is: FormID, grid serial, 1, item code, material centre,
                    ' default bins for the material centre and the party, quantities including
                    ' free units, NetAmt three times, and two zeros. For example, MainQty 10 with
                    ' FreeMU 2 stores 12.
                    Dim strCmdText As String = "Insert into  VchBinItem VALUES ('" & FormID & "'," & tmpRow + 1 & _
                                       ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) "
                    .RunTmpSqlQueryExecute(strCmdText, 1)
                End With

                With GlobalConstant.C_EQ
                    ' v1 to v3 of that bin row are overwritten with the summed tracking
                    ' quantities. The row is matched by grid serial and FormID.
                    .RunTmpSqlQueryExecute("UPDATE VchBinItem set v1 = " & mCRsH.Fields("mqty").Value & " , v2 = " & mCRsH.Fields("aqty").Value & " , v3 = " & mCRsH.Fields("Sqty").Value & " where GridSrNo  = " & tmpRow + 1 & "  and FormID = '" & FormID & "'", 1)
                End With
                UpdateRowSetting(tmpRow, GrdTag_Unit, 0)
                Windows.Forms.Application.DoEvents()

                ' The row is advanced only for filled groups. Because tmpRow is ByRef, the caller
                ' sees the final position.
                tmpRow += 1
            End If

            mRs.MoveNext()
        End While
        ' Focus goes back to the grid once every group has been processed.
        KpGridW1.Focus()

    End Sub

    ''' <summary>
    ''' Makes a value usable inside a quoted SQL literal. Nothing or DBNull gives an empty string,
    ''' and each single quote is doubled, so a'b becomes a''b. Numeric fields such as ItemCode are
    ''' concatenated without it.
    ''' </summary>
    Private Function SqlQuoteText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function

#End Region


End Class
