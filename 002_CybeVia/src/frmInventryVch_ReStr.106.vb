' Loads pending finished-goods tracking records into the inventory voucher grid, one grid row per
' record that still has a positive tracked quantity. TrackFinishGood reads the pending rows and
' clears this form's scratch rows first. For each qualifying record it selects the item through
' the list-master path, fills the quantity and parameter cells, and recalculates the row. It then
' writes matching scratch rows to TrackFinishGoods, TrackFinishGoods2, VchItemParameterDetails and
' VchBinItem, all keyed by FormID and the 1-based grid serial. The caller's row index moves
' forward by one for each row filled.
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices


Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills grid rows starting at tmpRow from the TrackFinishGoods records whose vchcode appears
    ''' in PencingVchCode, which is placed inside an SQL IN list exactly as given, so it holds one
    ''' code or several separated by commas. tmpRow is ByRef and comes back pointing just past the
    ''' last row filled. For example, entering at 3 with two usable records fills rows 3 and 4,
    ''' writes serials 4 and 5, and returns 5. AdjRectype 41 together with TmpVchtype 4 switches
    ''' both the quantity totals and the per-detail quantities to the aggregated form used below.
    ''' </summary>
    Private Sub TrackFinishGood(ByRef PencingVchCode As String, ByRef tmpRow As Integer, Optional ByRef AdjRectype As Long = 0, Optional ByRef TmpVchtype As Long = 0)
        Dim RsPending As New ADODB.Recordset
        Dim rsTmp1 As New ADODB.Recordset
        Dim SegQty, TotQty, TotMQty As Double
        Dim i, j As Integer
        Dim mRs As New ADODB.Recordset
        Dim mList As List(Of NewGlobalConstant.Galaxy)
        TotQty = 0
        TotMQty = 0
        SegQty = 0
        j = 0
        i = 0
        RsPending.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsTmp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Each pending row carries the Para1 to Para5, TrackingID and Narration of its first
        ' parameter-detail row, matched on the same vchcode, itemsrno equal to the record's srno,
        ' and srno 1. If no such detail row exists, those columns come back as DBNull, and the
        ' later IsDBNull checks handle that.
        RsPending = C_EQ.RunSqlQueryReturn("select *,(select top 1 Para1 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P1,(select top 1 Para2 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P2,(select top 1 Para3 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P3,(select top 1 Para4 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P4,(select top 1 Para5 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P5, (select top 1 TrackingID from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as TrackingID, (select top 1 Narration from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as Narration from TrackFinishGoods as TF where   vchcode in ( " & PencingVchCode & ") ", 1)

        ' Removes every scratch row stored under this FormID before any are added, so repeated
        ' loads don't stack duplicates under the same grid serials.
        C_EQ.RunTmpSqlQueryExecute("Delete from VchItemParameterDetails where FormID = '" & Replace(FormID, "'", "''") & "'   ", 1)

        C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods2 where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)


        ' Every pending record is examined, but grid rows and scratch rows are produced only for
        ' those whose summed main quantity is positive.
        Do While Not RsPending.EOF
            ' Both conditions must hold to take the aggregated branch. In every other case the
            ' totals are scoped to this record's Srno and JobId.
            If AdjRectype = 41 And TmpVchtype = 4 Then

                ' Totals v1, v2 and v3 over every TrackFinishGoods row sharing this record's
                ' refcode and JobId whose adjrectype is one of the five listed codes, giving main,
                ' alternate and sub quantities.
                mRs = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   refcode = " & RsPending.Fields("refcode").Value & " and JobId   = '" & Replace(RsPending.Fields("JobId").Value & "", "'", "''") & "' and adjrectype in ( " & 20 & "," & 41 & "," & 11 & "," & 50 & " , " & 29 & ")  ", 1)
            Else

                mRs = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   Srno = " & RsPending.Fields("Srno").Value & " and JobId   = '" & Replace(RsPending.Fields("JobId").Value & "", "'", "''") & "' ", 1)

            End If


            ' When the main total is missing or zero or below, the empty branch skips the record
            ' entirely, so no grid row is used and tmpRow does not advance.
            If IsDBNull(mRs.Fields("mqty").Value) OrElse mRs.Fields("mqty").Value <= 0 Then
            Else


                ' Everything below writes to the single grid row tmpRow, and its 1-based serial
                ' tmpRow + 1 is what links the scratch-table rows to it.
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_TrackingID).Value = RsPending.Fields("Trackid").Value
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(RsPending.Fields("ItemCode").Value)

                ' Puts the item name into the list-master search box, makes the name cell current,
                ' and sets the flag, all before the selection routine runs. The routine then sees
                ' the same state as a selection made in the item list.
                ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
                tmpEnterFromListMasters = True

                ' RunSynchronously blocks until ListMaster_Select has finished. DoEvents then
                ' processes pending window messages before the quantity cells are written, so
                ' those values are set after the selection's own updates.
                Dim tasks As New Task(AddressOf ListMaster_Select)
                tasks.RunSynchronously()
                System.Windows.Forms.Application.DoEvents()
                ' The Qty and MainQty cells both receive the summed main quantity. Each of the
                ' three quantities is formatted with the decimal places configured for its own
                ' unit.
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(mRs.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value = KPQuantityFormat(mRs.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value = KPQuantityFormat(mRs.Fields("aqty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value = KPQuantityFormat(mRs.Fields("sqty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)


                ' Each parameter cell is filled only when its code is present, so a DBNull leaves
                ' whatever the cell already holds.
                If Not IsDBNull(RsPending.Fields("P1").Value) Then
                    KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para1).Value = C_MS.MasterParameterCode2Name(RsPending.Fields("P1").Value)
                End If
                If Not IsDBNull(RsPending.Fields("P2").Value) Then
                    KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para2).Value = C_MS.MasterParameterCode2Name(RsPending.Fields("P2").Value)
                End If

                If Not IsDBNull(RsPending.Fields("P3").Value) Then
                    KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para3).Value = C_MS.MasterParameterCode2Name(RsPending.Fields("P3").Value)
                End If

                If Not IsDBNull(RsPending.Fields("P4").Value) Then
                    KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para4).Value = C_MS.MasterParameterCode2Name(RsPending.Fields("P4").Value)
                End If

                If Not IsDBNull(RsPending.Fields("P5").Value) Then
                    KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para5).Value = C_MS.MasterParameterCode2Name(RsPending.Fields("P5").Value)
                End If

                ' The lot number of the pending record goes into the BCN cell.
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_BCN).Value = RsPending.Fields("LotNo").Value

                ' Recalculates the row once all quantities and parameters are in place, before the
                ' row is saved to the scratch tables.
                GridCellEditCalculate(GrdTag_SubQty, 0, False)


                ' Collects column-name and value pairs for the TrackFinishGoods insert, in the
                ' order they will be joined. vchcode is 0 and Srno is the grid serial, and v1 to
                ' v3 hold the summed totals rather than the record's own values.
                mList = New List(Of Galaxy)
                mList.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
                mList.Add(New NewGlobalConstant.Galaxy("Srno", (tmpRow + 1)))
                mList.Add(New NewGlobalConstant.Galaxy("vchcode", 0))
                ' Dates are written as day-month-year text inside # delimiters, while the other
                ' columns hold the record's values as they are.
                mList.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(CDate(RsPending.Fields("Dated").Value), "dd-MMM-yyyy") & "#"))
                mList.Add(New NewGlobalConstant.Galaxy("DueDated", "#" & Format(CDate(RsPending.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
                mList.Add(New NewGlobalConstant.Galaxy("RecType", RsPending.Fields("RecType").Value))
                mList.Add(New NewGlobalConstant.Galaxy("AdjRecType", RsPending.Fields("AdjRecType").Value))
                mList.Add(New NewGlobalConstant.Galaxy("SeriesCode", vchData.SeriesCode))
                mList.Add(New NewGlobalConstant.Galaxy("vchtype", vchData.VchType))
                mList.Add(New NewGlobalConstant.Galaxy("Method", 2))
                mList.Add(New NewGlobalConstant.Galaxy("ItemCode", RsPending.Fields("ItemCode").Value))
                mList.Add(New NewGlobalConstant.Galaxy("ProcessCode", RsPending.Fields("ProcessCode").Value))
                mList.Add(New NewGlobalConstant.Galaxy("v1", KP_DoubleValue(mRs.Fields("mqty").Value, 0)))
                mList.Add(New NewGlobalConstant.Galaxy("v2", KP_DoubleValue(mRs.Fields("aqty").Value, 0)))
                mList.Add(New NewGlobalConstant.Galaxy("v3", KP_DoubleValue(mRs.Fields("sqty").Value, 0)))
                mList.Add(New NewGlobalConstant.Galaxy("v4", RsPending.Fields("v4").Value))
                mList.Add(New NewGlobalConstant.Galaxy("v5", RsPending.Fields("v5").Value))
                mList.Add(New NewGlobalConstant.Galaxy("v6", RsPending.Fields("v6").Value))
                mList.Add(New NewGlobalConstant.Galaxy("v7", RsPending.Fields("v7").Value))
                mList.Add(New NewGlobalConstant.Galaxy("v8", RsPending.Fields("v8").Value))
                mList.Add(New NewGlobalConstant.Galaxy("v9", RsPending.Fields("V9").Value))
                mList.Add(New NewGlobalConstant.Galaxy("v10", RsPending.Fields("V10").Value))


                ' Only P1 is tested, so when it is present all five Par columns are copied from P1
                ' to P5 together. When it is absent, all five are written as empty strings.
                If Not IsDBNull(RsPending.Fields("P1").Value) Then
                    mList.Add(New NewGlobalConstant.Galaxy("Par1", KP_StringValue(RsPending.Fields("P1").Value)))
                    mList.Add(New NewGlobalConstant.Galaxy("Par2", KP_StringValue(RsPending.Fields("P2").Value)))
                    mList.Add(New NewGlobalConstant.Galaxy("Par3", KP_StringValue(RsPending.Fields("P3").Value)))
                    mList.Add(New NewGlobalConstant.Galaxy("Par4", KP_StringValue(RsPending.Fields("P4").Value)))
                    mList.Add(New NewGlobalConstant.Galaxy("Par5", KP_StringValue(RsPending.Fields("P5").Value)))
                Else
                    mList.Add(New NewGlobalConstant.Galaxy("Par1", KP_StringValue("")))
                    mList.Add(New NewGlobalConstant.Galaxy("Par2", KP_StringValue("")))
                    mList.Add(New NewGlobalConstant.Galaxy("Par3", KP_StringValue("")))
                    mList.Add(New NewGlobalConstant.Galaxy("Par4", KP_StringValue("")))
                    mList.Add(New NewGlobalConstant.Galaxy("Par5", KP_StringValue("")))
                End If

                mList.Add(New NewGlobalConstant.Galaxy("JobId", KP_StringValue(RsPending.Fields("JobId").Value)))
                mList.Add(New NewGlobalConstant.Galaxy("PartyCode", RsPending.Fields("PartyCode").Value))
                mList.Add(New NewGlobalConstant.Galaxy("RefCode", RsPending.Fields("RefCode").Value))

                mList.Add(New NewGlobalConstant.Galaxy("TrackID", KP_StringValue(RsPending.Fields("TrackID").Value)))

                ' MCCode and TrackJobCard become columns only when they have a value, so the
                ' column list differs from one record to the next.
                If Not IsDBNull(RsPending.Fields("MCCode").Value) Then
                    mList.Add(New NewGlobalConstant.Galaxy("MCCode", RsPending.Fields("MCCode").Value))
                End If

                If Not IsDBNull(RsPending.Fields("TrackJobCard").Value) Then
                    mList.Add(New NewGlobalConstant.Galaxy("TrackJobCard", KP_StringValue(RsPending.Fields("TrackJobCard").Value)))
                End If

                ' The name loop and the value loop walk the same list, which keeps column i paired
                ' with value i in the generated INSERT.
                Dim qString As String = ""
                qString = ""
                qString &= " INSERT INTO TrackFinishGoods ("
                For i = 0 To mList.Count - 1
                    If i > 0 Then qString &= ","
                    qString &= mList(i).ColumnName
                Next
                qString &= ") values ( "
                For i = 0 To mList.Count - 1
                    If i > 0 Then qString &= ","
                    qString &= mList(i).ColumnValue
                Next
                qString &= " )"

                C_EQ.RunTmpSqlQueryExecute(qString, 1)

                ' ItemSrNo is appended only after the first insert has run, so TrackFinishGoods2
                ' receives every column of the TrackFinishGoods row plus this one.
                mList.Add(New NewGlobalConstant.Galaxy("ItemSrNo", (tmpRow + 1)))
                qString = ""
                qString = ""
                qString &= " INSERT INTO TrackFinishGoods2 ("
                For i = 0 To mList.Count - 1
                    If i > 0 Then qString &= ","
                    qString &= mList(i).ColumnName
                Next
                qString &= ") values ( "
                For i = 0 To mList.Count - 1
                    If i > 0 Then qString &= ","
                    qString &= mList(i).ColumnValue
                Next
                qString &= " )"

                C_EQ.RunTmpSqlQueryExecute(qString, 1)

                ' Loads all parameter-detail rows for this record, matched on its vchcode and on
                ' ItemSrno equal to its Srno. Each one becomes a VchItemParameterDetails scratch
                ' row.
                rsTmp1 = C_EQ.RunSqlQueryReturn("select * from FGParameterDetails where   vchcode in ( " & RsPending.Fields("vchcode").Value & ") and ItemSrno =  " & RsPending.Fields("Srno").Value & "", 1)
                ' Detail serials start again at 1 for each record and rise by one for each detail
                ' row inserted.
                j = 1

                Do While Not rsTmp1.EOF()
                    ' The list is cleared, so these rows carry none of the TrackFinishGoods
                    ' columns. Voucher code, type, number, date, material centre and party all
                    ' come from the voucher currently being edited.
                    mList.Clear()
                    mList.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
                    mList.Add(New NewGlobalConstant.Galaxy("VchCode", KP_LongValue(vchData.VchCode)))
                    mList.Add(New NewGlobalConstant.Galaxy("VchType", KP_LongValue(vchData.VchType)))
                    mList.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                    mList.Add(New NewGlobalConstant.Galaxy("Dated", KP_DateQry(vchData.VchDate, 0)))
                    mList.Add(New NewGlobalConstant.Galaxy("ItemCode", KP_LongValue(rsTmp1.Fields("ItemCode").Value)))
                    mList.Add(New NewGlobalConstant.Galaxy("MasterCode1", vchData.MatCent))
                    mList.Add(New NewGlobalConstant.Galaxy("BinCode", C_MS.MasterMC2BinDefCode(vchData.MatCent)))
                    mList.Add(New NewGlobalConstant.Galaxy("ItemSrno", (tmpRow + 1)))
                    mList.Add(New NewGlobalConstant.Galaxy("Srno", j))

                    ' Purchase prices, list price, discount, markup and amount are all zero. Only
                    ' MRP and the three sale prices are copied from the detail row.
                    mList.Add(New NewGlobalConstant.Galaxy("MainPrice", 0))
                    mList.Add(New NewGlobalConstant.Galaxy("AltPrice", 0))
                    mList.Add(New NewGlobalConstant.Galaxy("SubPrice", 0))

                    mList.Add(New NewGlobalConstant.Galaxy("MRP", rsTmp1.Fields("mrp").Value))
                    mList.Add(New NewGlobalConstant.Galaxy("SalePrice1", rsTmp1.Fields("SalePrice1").Value))
                    mList.Add(New NewGlobalConstant.Galaxy("SalePrice2", rsTmp1.Fields("SalePrice2").Value))
                    mList.Add(New NewGlobalConstant.Galaxy("SalePrice3", rsTmp1.Fields("SalePrice3").Value))

                    mList.Add(New NewGlobalConstant.Galaxy("ListPrice", 0))
                    mList.Add(New NewGlobalConstant.Galaxy("Discount", 0))
                    mList.Add(New NewGlobalConstant.Galaxy("Markup", 0))

                    mList.Add(New NewGlobalConstant.Galaxy("Amount", 0))
                    mList.Add(New NewGlobalConstant.Galaxy("AutoBCN", 0))


                    ' When a tracking ID exists and the purchase-order UBC option is on, it is
                    ' used as the BCN. If it exists but is empty, no BCN column is added at all.
                    ' Otherwise BCN is an empty string.
                    If Not IsDBNull(rsTmp1.Fields("TrackingID").Value) And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry Then
                        If Len(rsTmp1.Fields("TrackingID").Value) > 0 Then
                            mList.Add(New NewGlobalConstant.Galaxy("BCN", KP_StringValue(rsTmp1.Fields("TrackingID").Value)))
                        End If
                    Else
                        mList.Add(New NewGlobalConstant.Galaxy("BCN", KP_StringValue("")))
                    End If


                    ' LotNo follows the same tracking-ID rule as BCN. When that rule doesn't
                    ' apply, it falls back to the detail row's own LotNo, and to an empty string
                    ' if that is missing.
                    If Not IsDBNull(rsTmp1.Fields("TrackingID").Value) And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry Then
                        If Len(rsTmp1.Fields("TrackingID").Value) > 0 Then
                            mList.Add(New NewGlobalConstant.Galaxy("LotNo", KP_StringValue(rsTmp1.Fields("TrackingID").Value)))
                        End If
                    Else
                        If Not IsDBNull(rsTmp1.Fields("LotNo").Value) Then
                            mList.Add(New NewGlobalConstant.Galaxy("LotNo", KP_StringValue(rsTmp1.Fields("LotNo").Value)))
                        Else
                            mList.Add(New NewGlobalConstant.Galaxy("LotNo", KP_StringValue("")))
                        End If
                    End If

                    ' TrackingID and Narration come from the pending record's first detail row, so
                    ' every detail row of one record receives the same values.
                    If Not IsDBNull(RsPending.Fields("TrackingID").Value) Then
                        mList.Add(New NewGlobalConstant.Galaxy("TrackingID", KP_StringValue(RsPending.Fields("TrackingID").Value)))
                    Else
                        mList.Add(New NewGlobalConstant.Galaxy("TrackingID", KP_StringValue("")))
                    End If

                    If Not IsDBNull(RsPending.Fields("Narration").Value) Then
                        mList.Add(New NewGlobalConstant.Galaxy("Narration", KP_StringValue(RsPending.Fields("Narration").Value)))
                    Else
                        mList.Add(New NewGlobalConstant.Galaxy("Narration", KP_StringValue("")))
                    End If

                    If Not IsDBNull(rsTmp1.Fields("Supplier").Value) Then
                        mList.Add(New NewGlobalConstant.Galaxy("Supplier", (rsTmp1.Fields("Supplier").Value)))
                    End If
                    mList.Add(New NewGlobalConstant.Galaxy("v1", 0))
                    mList.Add(New NewGlobalConstant.Galaxy("v2", 0))
                    mList.Add(New NewGlobalConstant.Galaxy("v3", 0))
                    mList.Add(New NewGlobalConstant.Galaxy("v4", 0))
                    mList.Add(New NewGlobalConstant.Galaxy("v5", 0))
                    ' Expiry and manufacturing dates are both set to the voucher date, and the
                    ' batch number is left empty.
                    mList.Add(New NewGlobalConstant.Galaxy("ExpDated", KP_DateQry(vchData.VchDate, 0)))
                    mList.Add(New NewGlobalConstant.Galaxy("MfgDated", KP_DateQry(vchData.VchDate, 0)))

                    mList.Add(New NewGlobalConstant.Galaxy("BatchNo", KP_StringValue("")))
                    mList.Add(New NewGlobalConstant.Galaxy("Rectype", KP_LongValue(RsPending.Fields("RecType").Value)))
                    mList.Add(New NewGlobalConstant.Galaxy("MasterCode2", KP_LongValue(vchData.Party)))

                    ' In the aggregated case with exactly one detail row, that row takes the
                    ' summed totals from mRs. Otherwise each detail row keeps its own MainQty,
                    ' AltQty and SubQty.
                    If rsTmp1.RecordCount = 1 And AdjRectype = 41 And TmpVchtype = 4 Then
                        mList.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(mRs.Fields("mqty").Value, 0)))
                        mList.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(mRs.Fields("Aqty").Value, 0)))
                        mList.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(mRs.Fields("sqty").Value, 0)))
                    Else
                        mList.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(rsTmp1.Fields("MainQty").Value, 0)))
                        mList.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(rsTmp1.Fields("AltQty").Value, 0)))
                        mList.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(rsTmp1.Fields("SubQty").Value, 0)))
                    End If


                    mList.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(rsTmp1.Fields("Para1").Value)))
                    mList.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(rsTmp1.Fields("Para2").Value)))
                    mList.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(rsTmp1.Fields("Para3").Value)))
                    mList.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(rsTmp1.Fields("Para4").Value)))
                    mList.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(rsTmp1.Fields("Para5").Value)))

                    mList.Add(New NewGlobalConstant.Galaxy("NepaliDate", KP_StringValue(SetDateString_2_NepaliDateString(vchData.VchDate))))
                    ' The + binds more tightly than the &, so the year of FYBegin, Y, produces the
                    ' text "Y-(Y+1)", the start year and the following year joined by a hyphen.
                    mList.Add(New NewGlobalConstant.Galaxy("NepaliFY", KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1)))

                    qString = ""
                    ' Built in the same way as the TrackFinishGoods insert, with names and values
                    ' joined in list order.
                    qString &= "Insert into  VchItemParameterDetails ("
                    For i = 0 To mList.Count - 1
                        If i > 0 Then qString &= ","
                        qString &= mList(i).ColumnName
                    Next
                    qString &= ") values ("
                    i = 0
                    For i = 0 To mList.Count - 1
                        If i > 0 Then qString &= ","
                        qString &= mList(i).ColumnValue
                    Next
                    qString &= " )"

                    C_EQ.RunTmpSqlQueryExecute(qString, 1)
                    j = j + 1


                    rsTmp1.MoveNext()

                Loop

                ' Lets pending grid updates finish and recalculates the row once more before its
                ' cell values are read for the bin row.
                System.Windows.Forms.Application.DoEvents()
                GridCellEditCalculate(GrdTag_SubQty, 0, False)
                ' Inserts a positional VchBinItem row, so the values must follow the table's
                ' column order. They are FormID, grid serial, 1, item code, material centre, the
                ' default bins of the material centre and the party, then each quantity plus its
                ' free quantity, net amount three times, and two zeros.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)


                ' Overwrites v1 to v3 of the bin row just added with the summed totals from mRs,
                ' matched on grid serial and FormID.
                C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set v1 = " & mRs.Fields("mqty").Value & " , v2 = " & mRs.Fields("aqty").Value & " , v3 = " & mRs.Fields("Sqty").Value & " where GridSrNo  = " & tmpRow + 1 & "  and FormID = '" & Replace(FormID, "'", "''") & "'", 1)

                UpdateRowSetting(tmpRow, GrdTag_Unit, 0)
                System.Windows.Forms.Application.DoEvents()

                ' Advances only after a row has been filled and saved. Because tmpRow is ByRef,
                ' the caller continues from the next free row.
                tmpRow = tmpRow + 1
            End If

            RsPending.MoveNext()

        Loop

        ' Returns focus to the grid once every pending record has been processed, including when
        ' none of them qualified.
        KpGridW1.Focus()

    End Sub
End Class
