' Loads pending finished-goods tracking records into this voucher form's item grid, one grid row
' for each source record whose summed main quantity is positive. TrackFinishGood_ItemWise reads
' TrackFinishGoods rows for the given reference codes. It then clears this form's working rows,
' keyed by FormID, from VchItemParameterDetails, TrackFinishGoods and TrackFinishGoods2. For each
' source record it fills the grid cells and enters the item through ExecuteFunctionMiddle, then
' writes matching rows into those working tables and into VchBinItem. The grid row index tmpRow is
' shared with the caller by reference and advances only for records that are written.
Imports System.Drawing.Printing
Imports System.Math

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' PendingRefCode is pasted verbatim into a SQL IN list, so it must be one or more
    ''' comma-separated numeric codes such as "12,15". tmpRow is the first grid row to fill and, on
    ''' return, points just past the last row written. AdjRectype and TmpVchtype only matter as the
    ''' pairs 41/4 and 41/11. These pairs change how quantities are summed, and 41/4 also decides
    ''' which quantity a lone parameter row gets. Any other pair, including the defaults 0/0, sums
    ''' per source Srno.
    ''' </summary>
    Private Sub TrackFinishGood_ItemWise(ByRef PendingRefCode As String, ByRef tmpRow As Integer, Optional ByRef AdjRectype As Long = 0, Optional ByRef TmpVchtype As Long = 0)
        Dim Rs As New ADODB.Recordset
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim rs1 As New ADODB.Recordset
        rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim rs2 As New ADODB.Recordset

        Dim ChkAlreadyExists As Double = 0
        Dim ExistsQty As Double = 0
        Dim TmpChild As Double = 0


        Dim TmpItemSrno As Integer = 0

        Dim TmpSrno As Integer = 0

        'TrackIn 
        Rs = C_EQ.RunSqlQueryReturn("select *,(select top 1 Para1 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P1,(select top 1 Para2 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P2,(select top 1 Para3 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P3,(select top 1 Para4 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P4,(select top 1 Para5 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P5, (select top 1 TrackingID from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as TrackingID, (select top 1 Narration from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as Narration from TrackFinishGoods as TF where   refcode in ( " & PendingRefCode & ")  and method = 1", 1)

        'Delete Old Entry 
        C_EQ.RunTmpSqlQueryExecute("Delete from VchItemParameterDetails where FormID = '" & FormID & "'   ", 1)

        'TrackIn 
        C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods where  FormID = '" & FormID & "' ", 1)
        'TrackOut 
        C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods2 where  FormID = '" & FormID & "' ", 1)
        ' Rs holds method 1 TrackFinishGoods rows for the pending references. P1–P5, TrackingID
        ' and Narration come from the srno 1 FGParameterDetails row of the same voucher and item
        ' serial, and are null when no such row exists. The working rows for this FormID were
        ' deleted beforehand, so every call rebuilds them from scratch rather than appending.
        While Rs.EOF = False


            ' For 41 with 4, this totals every TrackFinishGoods row with the same refcode and
            ' JobId whose adjrectype is 20, 41, 11, 50 or 29. For 41 with 11 the set is 4, 41 and
            ' 28. Otherwise it totals rows sharing the source Srno and JobId. No branch filters on
            ' method, so matching rows are summed whatever their method.
            If AdjRectype = 41 And TmpVchtype = 4 Then
                rs2 = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   refcode = " & Rs.Fields("refcode").Value & " and JobId   = '" & SqlTextLiteral(Rs.Fields("JobId").Value) & "' and adjrectype in ( " & 20 & "," & 41 & "," & 11 & "," & 50 & " ," & 29 & ")  ", 1)
            ElseIf AdjRectype = 41 And TmpVchtype = 11 Then
                rs2 = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   refcode = " & Rs.Fields("refcode").Value & " and JobId   = '" & SqlTextLiteral(Rs.Fields("JobId").Value) & "' and adjrectype in ( " & 4 & "," & 41 & "," & 28 & ")  ", 1)
            Else
                rs2 = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   Srno = " & Rs.Fields("Srno").Value & " and JobId   = '" & SqlTextLiteral(Rs.Fields("JobId").Value) & "' ", 1)
            End If


            ' OrElse skips the comparison when the sum is null, as it is when no row matched. A
            ' null or non-positive main quantity jumps to b1, skipping every grid and table write
            ' for this record. tmpRow does not advance, so the next record reuses the same grid
            ' row.
            If IsDBNull(rs2.Fields("mqty").Value) OrElse rs2.Fields("mqty").Value <= 0 Then GoTo b1
            ' The tracking cell takes TrackID from the TrackFinishGoods row itself, not the
            ' TrackingID column pulled from FGParameterDetails.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_TrackingID).Value = Rs.Fields("TrackID").Value
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(Rs.Fields("ItemCode").Value)

            ' The item is entered the same way as a pick from the master list. The list's text box
            ' gets the name, focus moves to the item-name cell and tmpEnterFromListMasters is set
            ' before ExecuteFunctionMiddle runs.
            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)

            tmpEnterFromListMasters = True

            ' RunSynchronously runs the task on the calling UI thread and returns only when it
            ' finishes, so the quantity writes below happen after the item entry completes.
            Dim ts = New Task(AddressOf ExecuteFunctionMiddle)
            ts.RunSynchronously()

            ' DoEvents lets window messages queued by the item entry be handled before the
            ' quantity cells are written.
            Windows.Forms.Application.DoEvents()
            ' Qty and MainQty both show the summed main quantity, while alternate and sub
            ' quantities use their own configured decimal places.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(rs2.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rs2.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rs2.Fields("aqty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rs2.Fields("sqty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)


            ' A parameter cell is set only when its value is present; a null leaves whatever the
            ' cell already held.
            If Not IsDBNull(Rs.Fields("P1").Value) Then KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para1).Value = C_MS.MasterParameterCode2Name(Rs.Fields("P1").Value)
            If Not IsDBNull(Rs.Fields("P2").Value) Then KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para2).Value = C_MS.MasterParameterCode2Name(Rs.Fields("P2").Value)
            If Not IsDBNull(Rs.Fields("P3").Value) Then KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para3).Value = C_MS.MasterParameterCode2Name(Rs.Fields("P3").Value)
            If Not IsDBNull(Rs.Fields("P4").Value) Then KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para4).Value = C_MS.MasterParameterCode2Name(Rs.Fields("P4").Value)
            If Not IsDBNull(Rs.Fields("P5").Value) Then KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para5).Value = C_MS.MasterParameterCode2Name(Rs.Fields("P5").Value)

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_BCN).Value = Rs.Fields("LotNo").Value

            ' The row is recalculated as if the sub-quantity cell had just been edited, once all
            ' quantity cells hold the summed values.
            GridCellEditCalculate(GrdTag_SubQty, 0, False)




            ' The name/value list becomes an INSERT by writing every ColumnName, then every
            ' ColumnValue, in the same order, so list position pairs each value with its column.
            ' The new row is a method 2 copy of the source with vchcode 0, this voucher's series
            ' and type, and a one-based Srno (tmpRow 3 gives Srno 4).
            Dim alGlxLV As New List(Of Galaxy)

            alGlxLV.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            alGlxLV.Add(New Galaxy("Srno", tmpRow + 1))
            alGlxLV.Add(New Galaxy("vchcode", 0))
            ' Both dates are written as #-delimited literals in dd-MMM-yyyy form.
            alGlxLV.Add(New Galaxy("Dated", "#" & Format(CDate(Rs.Fields("Dated").Value), "dd-MMM-yyyy") & "#"))
            alGlxLV.Add(New Galaxy("DueDated", "#" & Format(CDate(Rs.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
            alGlxLV.Add(New Galaxy("RecType", Rs.Fields("RecType").Value))
            alGlxLV.Add(New Galaxy("AdjRecType", Rs.Fields("AdjRecType").Value))
            alGlxLV.Add(New Galaxy("SeriesCode", vchData.SeriesCode))
            alGlxLV.Add(New Galaxy("vchtype", vchData.VchType))
            alGlxLV.Add(New Galaxy("Method", 2))


            alGlxLV.Add(New Galaxy("ItemCode", Rs.Fields("ItemCode").Value))
            alGlxLV.Add(New Galaxy("ProcessCode", Rs.Fields("ProcessCode").Value))

            ' v1–v3 carry the summed quantities, with a null sum becoming 0, rather than the
            ' source row's own values; v4–v10 are copied unchanged.
            alGlxLV.Add(New Galaxy("v1", KP_DoubleValue(rs2.Fields("mqty").Value, 0)))
            alGlxLV.Add(New Galaxy("v2", KP_DoubleValue(rs2.Fields("aqty").Value, 0)))
            alGlxLV.Add(New Galaxy("v3", KP_DoubleValue(rs2.Fields("sqty").Value, 0)))
            alGlxLV.Add(New Galaxy("v4", Rs.Fields("v4").Value))
            alGlxLV.Add(New Galaxy("v5", Rs.Fields("v5").Value))
            alGlxLV.Add(New Galaxy("v6", Rs.Fields("v6").Value))
            alGlxLV.Add(New Galaxy("v7", Rs.Fields("v7").Value))
            alGlxLV.Add(New Galaxy("v8", Rs.Fields("v8").Value))
            alGlxLV.Add(New Galaxy("v9", Rs.Fields("V9").Value))
            alGlxLV.Add(New Galaxy("v10", Rs.Fields("V10").Value))

            ' Only P1 is tested. When it is present, P2–P5 are copied as they are; when it is
            ' null, all five Par columns are written as empty strings.
            If Not IsDBNull(Rs.Fields("P1").Value) Then
                alGlxLV.Add(New Galaxy("Par1", KP_StringValue(Rs.Fields("P1").Value)))
                alGlxLV.Add(New Galaxy("Par2", KP_StringValue(Rs.Fields("P2").Value)))
                alGlxLV.Add(New Galaxy("Par3", KP_StringValue(Rs.Fields("P3").Value)))
                alGlxLV.Add(New Galaxy("Par4", KP_StringValue(Rs.Fields("P4").Value)))
                alGlxLV.Add(New Galaxy("Par5", KP_StringValue(Rs.Fields("P5").Value)))
            Else
                alGlxLV.Add(New Galaxy("Par1", KP_StringValue("")))
                alGlxLV.Add(New Galaxy("Par2", KP_StringValue("")))
                alGlxLV.Add(New Galaxy("Par3", KP_StringValue("")))
                alGlxLV.Add(New Galaxy("Par4", KP_StringValue("")))
                alGlxLV.Add(New Galaxy("Par5", KP_StringValue("")))

            End If

            alGlxLV.Add(New Galaxy("JobId", KP_StringValue(Rs.Fields("JobId").Value)))
            alGlxLV.Add(New Galaxy("PartyCode", Rs.Fields("PartyCode").Value))
            alGlxLV.Add(New Galaxy("RefCode", Rs.Fields("RefCode").Value))
            ' MCCode, TrackJobCard and TrackID are left out of the column list when null, so those
            ' columns get whatever the table supplies for omitted columns.
            If Not IsDBNull(Rs.Fields("MCCode").Value) Then alGlxLV.Add(New Galaxy("MCCode", Rs.Fields("MCCode").Value))
            If Not IsDBNull(Rs.Fields("TrackJobCard").Value) Then alGlxLV.Add(New Galaxy("TrackJobCard", KP_StringValue(Rs.Fields("TrackJobCard").Value)))
            If Not IsDBNull(Rs.Fields("TrackID").Value) Then alGlxLV.Add(New Galaxy("TrackID", KP_StringValue(Rs.Fields("TrackID").Value)))


            Dim Des As String = ""
            Dim I As Integer
            Des = ""


            Des = " INSERT INTO TrackFinishGoods ("

            For i = 0 To alGlxLV.Count - 1
                With alGlxLV(i)
                    If i > 0 Then Des += ","
                    Des += .ColumnName
                End With
            Next
            Des += ") values ( "
            For i = 0 To alGlxLV.Count - 1
                With alGlxLV(i)
                    If i > 0 Then Des += ","
                    Des += .ColumnValue
                End With
            Next
            Des += " )"

            C_EQ.RunTmpSqlQueryExecute(Des, 1)

            ' TrackFinishGoods2 gets the same column set plus ItemSrNo, so its row carries the
            ' one-based grid row twice, as Srno and as ItemSrNo.
            alGlxLV.Add(New Galaxy("ItemSrNo", tmpRow + 1))

            Des = ""

            Des = ""

            Des = " INSERT INTO TrackFinishGoods2 ("

            For i = 0 To alGlxLV.Count - 1
                With alGlxLV(i)
                    If i > 0 Then Des += ","
                    Des += .ColumnName
                End With
            Next
            Des += ") values ( "
            For i = 0 To alGlxLV.Count - 1
                With alGlxLV(i)
                    If i > 0 Then Des += ","
                    Des += .ColumnValue
                End With
            Next
            Des += " )"

            C_EQ.RunTmpSqlQueryExecute(Des, 1)

            ' rs1 holds every parameter row of the source voucher line, not only the srno 1 row
            ' used for P1–P5. Each becomes one VchItemParameterDetails row tied to this voucher
            ' and grid row, numbered from 1 by LastPar.
            rs1 = C_EQ.RunSqlQueryReturn("select * from FGParameterDetails where   vchcode in ( " & Rs.Fields("vchcode").Value & ") and ItemSrno =  " & Rs.Fields("Srno").Value, 1)
            Dim LastPar As Integer = 1

            While rs1.EOF = False
                alGlxLV.Clear()
                alGlxLV.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                alGlxLV.Add(New Galaxy("VchCode", KP_LongValue(vchData.VchCode)))
                alGlxLV.Add(New Galaxy("VchType", KP_LongValue(vchData.VchType)))
                alGlxLV.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                alGlxLV.Add(New Galaxy("Dated", KP_DateQry(vchData.VchDate, 0)))
                alGlxLV.Add(New Galaxy("ItemCode", KP_LongValue(rs1.Fields("ItemCode").Value)))
                alGlxLV.Add(New Galaxy("MasterCode1", vchData.MatCent))
                alGlxLV.Add(New Galaxy("BinCode", C_MS.MasterMC2BinDefCode(vchData.MatCent)))
                alGlxLV.Add(New Galaxy("ItemSrno", tmpRow + 1))
                alGlxLV.Add(New Galaxy("Srno", LastPar))
                alGlxLV.Add(New Galaxy("MainPrice", 0))
                alGlxLV.Add(New Galaxy("AltPrice", 0))
                alGlxLV.Add(New Galaxy("SubPrice", 0))
                alGlxLV.Add(New Galaxy("MRP", rs1.Fields("mrp").Value))
                alGlxLV.Add(New Galaxy("SalePrice1", rs1.Fields("SalePrice1").Value))
                alGlxLV.Add(New Galaxy("SalePrice2", rs1.Fields("SalePrice2").Value))
                alGlxLV.Add(New Galaxy("SalePrice3", rs1.Fields("SalePrice3").Value))
                alGlxLV.Add(New Galaxy("ListPrice", 0))
                alGlxLV.Add(New Galaxy("Discount", 0))
                alGlxLV.Add(New Galaxy("Markup", 0))
                alGlxLV.Add(New Galaxy("Amount", 0))

                ' With EnableUBCPurchaseOrderEntry on and a non-null TrackingID, BCN is added only
                ' when the ID is non-empty; a non-null empty ID adds no BCN column at all. In
                ' every other case BCN is an empty string.
                If Not IsDBNull(rs1.Fields("TrackingID").Value) And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry Then
                    If Len(rs1.Fields("TrackingID").Value) > 0 Then
                        alGlxLV.Add(New Galaxy("BCN", KP_StringValue(rs1.Fields("TrackingID").Value)))
                    End If
                Else
                    alGlxLV.Add(New Galaxy("BCN", KP_StringValue("")))
                End If
                alGlxLV.Add(New Galaxy("AutoBCN", 0))
                ' LotNo checks the same condition first, so an empty TrackingID with the flag on
                ' omits LotNo entirely. The parameter row's own LotNo is used only when that first
                ' condition fails and LotNo is non-null; otherwise it is an empty string.
                If Not IsDBNull(rs1.Fields("TrackingID").Value) And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry Then
                    If Len(rs1.Fields("TrackingID").Value) > 0 Then
                        alGlxLV.Add(New Galaxy("LotNo", KP_StringValue(rs1.Fields("TrackingID").Value)))
                    End If
                ElseIf Not IsDBNull(rs1.Fields("LotNo").Value) Then
                    alGlxLV.Add(New Galaxy("LotNo", KP_StringValue(rs1.Fields("LotNo").Value)))
                Else
                    alGlxLV.Add(New Galaxy("LotNo", KP_StringValue("")))
                End If
                ' TrackingID and Narration come from the outer record, which took them from its
                ' srno 1 parameter row, so every parameter row of the item gets the same two
                ' values.
                If Not IsDBNull(Rs.Fields("TrackingID").Value) Then
                    alGlxLV.Add(New Galaxy("TrackingID", KP_StringValue(Rs.Fields("TrackingID").Value)))
                Else
                    alGlxLV.Add(New Galaxy("TrackingID", KP_StringValue("")))
                End If

                If Not IsDBNull(Rs.Fields("Narration").Value) Then
                    alGlxLV.Add(New Galaxy("Narration", KP_StringValue(Rs.Fields("Narration").Value)))
                Else
                    alGlxLV.Add(New Galaxy("Narration", KP_StringValue("")))
                End If
                If Not IsDBNull(rs1.Fields("Supplier").Value) Then
                    alGlxLV.Add(New Galaxy("Supplier", rs1.Fields("Supplier").Value))
                End If

                ' Per-row v1–v5 start at zero, as do all prices except MRP and the three sale
                ' prices. Expiry and manufacture dates both take the voucher date.
                alGlxLV.Add(New Galaxy("v1", 0))
                alGlxLV.Add(New Galaxy("v2", 0))
                alGlxLV.Add(New Galaxy("v3", 0))
                alGlxLV.Add(New Galaxy("v4", 0))
                alGlxLV.Add(New Galaxy("v5", 0))

                alGlxLV.Add(New Galaxy("ExpDated", KP_DateQry(vchData.VchDate, 0)))
                alGlxLV.Add(New Galaxy("MfgDated", KP_DateQry(vchData.VchDate, 0)))
                alGlxLV.Add(New Galaxy("BatchNo", KP_StringValue("")))
                alGlxLV.Add(New Galaxy("Rectype", KP_LongValue(Rs.Fields("RecType").Value)))

                alGlxLV.Add(New Galaxy("MasterCode2", KP_LongValue(vchData.Party)))
                ' Under 41 with 4, an item with exactly one parameter row takes the summed
                ' quantities. For example, if that row stored 12 but the matching rows sum to 10,
                ' then 10 is written. With two or more rows, or under any other pair, each row
                ' keeps its own MainQty, AltQty and SubQty.
                If rs1.RecordCount = 1 And AdjRectype = 41 And TmpVchtype = 4 Then
                    alGlxLV.Add(New Galaxy("MainQty", KP_DoubleValue(rs2.Fields("mqty").Value, 0)))
                    alGlxLV.Add(New Galaxy("AltQty", KP_DoubleValue(rs2.Fields("Aqty").Value, 0)))
                    alGlxLV.Add(New Galaxy("SubQty", KP_DoubleValue(rs2.Fields("sqty").Value, 0)))
                Else
                    alGlxLV.Add(New Galaxy("MainQty", KP_DoubleValue(rs1.Fields("MainQty").Value, 0)))
                    alGlxLV.Add(New Galaxy("AltQty", KP_DoubleValue(rs1.Fields("AltQty").Value, 0)))
                    alGlxLV.Add(New Galaxy("SubQty", KP_DoubleValue(rs1.Fields("SubQty").Value, 0)))
                End If

                alGlxLV.Add(New Galaxy("Para1", KP_StringValue(rs1.Fields("Para1").Value)))
                alGlxLV.Add(New Galaxy("Para2", KP_StringValue(rs1.Fields("Para2").Value)))
                alGlxLV.Add(New Galaxy("Para3", KP_StringValue(rs1.Fields("Para3").Value)))
                alGlxLV.Add(New Galaxy("Para4", KP_StringValue(rs1.Fields("Para4").Value)))
                alGlxLV.Add(New Galaxy("Para5", KP_StringValue(rs1.Fields("Para5").Value)))

                alGlxLV.Add(New Galaxy("NepaliDate", KP_StringValue(SetDateString_2_NepaliDateString(vchData.VchDate))))
                ' The fiscal-year label is the begin year, a hyphen and the following year.
                ' Because + binds tighter than &, the addition happens before the text is joined.
                alGlxLV.Add(New Galaxy("NepaliFY", KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1)))

                Des = ""
                Des += "Insert into  VchItemParameterDetails ("
                For i = 0 To alGlxLV.Count - 1
                    With alGlxLV(i)
                        If i > 0 Then Des += ","
                        Des += .ColumnName
                    End With
                Next
                Des += ") values ("
                i = 0
                For i = 0 To alGlxLV.Count - 1
                    With alGlxLV(i)
                        If i > 0 Then Des += ","
                        Des += .ColumnValue
                    End With
                Next
                Des += " )"
                C_EQ.RunTmpSqlQueryExecute(Des, 1)


                LastPar = LastPar + 1
                rs1.MoveNext()
            End While




            ' Recalculation is repeated after the parameter rows are stored, just before the row's
            ' cell totals are copied into VchBinItem.
            Windows.Forms.Application.DoEvents()
            GridCellEditCalculate(GrdTag_SubQty, 0, False)

            ' VALUES is positional, so this relies on VchBinItem's column order. The values are
            ' FormID, the one-based grid row, 1, the item code, vchData.MatCent, and the
            ' MasterMC2BinDefCode results for vchData.MatCent and vchData.Party. Next come the
            ' three quantities, each including its free quantity (MainQty 10 with FreeMU 2 gives
            ' 12), then NetAmt three times and two zeros.
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            ' v1–v3 of the row just inserted, matched by FormID and grid row, are then overwritten
            ' with the summed quantities rather than the grid totals.
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set v1 = " & rs2.Fields("mqty").Value & " , v2 = " & rs2.Fields("aqty").Value & " , v3 = " & rs2.Fields("Sqty").Value & " where GridSrNo  = " & tmpRow + 1 & "  and FormID = '" & FormID & "'", 1)


            UpdateRowSetting(tmpRow, GrdTag_Unit, 0)

            Windows.Forms.Application.DoEvents()

            ' tmpRow advances only here, after every write for the record. Because it is ByRef,
            ' the caller sees the final value: entering with 3 and writing two records returns 5.
            tmpRow = tmpRow + 1
b1:
            Rs.MoveNext()
        End While

        ' Focus goes back to the grid only after every source record has been processed or
        ' skipped.
        KpGridW1.Focus()
    End Sub


End Class
