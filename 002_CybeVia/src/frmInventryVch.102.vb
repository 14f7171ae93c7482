' Pulls finished-goods tracking rows for a list of pending vouchers and turns each one that still
' has a positive summed main quantity into a filled grid row on the inventory voucher form. For
' every such row it writes matching records into the temporary tables TrackFinishGoods,
' TrackFinishGoods2, VchItemParameterDetails (one per FG parameter line) and VchBinItem, all keyed
' by FormID. Three of those tables are cleared for this FormID before the loop starts. Each row is
' filled by setting the item name and current cell and running ListMasters_ItemToRow
' synchronously, then writing quantities, parameters and lot, and recalculating. tmpRow is passed
' ByRef and moves forward once for each row filled, so the caller gets back the next free grid
' row.
#Region "Imports"
Imports ADODB
Imports System.Threading.Tasks
Imports System.Management
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Imports System.ComponentModel.Design
Imports System.Drawing
#End Region


Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PencingVchCode is spliced into an IN (...) list, so it must be one or more comma-separated
    ''' voucher codes. tmpRow is the first grid row to fill. With AdjRectype 41 and TmpVchtype 4
    ''' together, quantities are summed by refcode over several adjrectypes, and a single parameter
    ''' line takes those sums; every other pair, including the default zeros, sums by Srno and uses
    ''' each line's own quantities.
    ''' </summary>
    Private Sub TrackFinishGood(ByRef PencingVchCode As String, ByRef tmpRow As Integer, Optional ByRef AdjRectype As Long = 0, Optional ByRef TmpVchtype As Long = 0)
        Dim Rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim ItemQty1 As Double = 0.0, ItemQty2 As Double = 0.0, ItemQty3 As Double = 0.0, SrNo As Integer = 0, Srno1 As Integer = 0
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim Rs3 As New ADODB.Recordset
        ' Returns every TrackFinishGoods row of the listed vouchers. Parameters, TrackingID and
        ' Narration come from that voucher's FGParameterDetails line with srno 1 for the same item
        ' serial. Each subquery is top 1, so each gives a single value, or null when no such line
        ' exists.
        Rs = C_EQ.RunSqlQueryReturn("select *,(select top 1 Para1 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P1," &
                       "(select top 1 Para2 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P2," &
                        "(select top 1 Para3 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P3," &
                       "(select top 1 Para4 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P4," &
                       "(select top 1 Para5 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P5, " &
                       "(select top 1 TrackingID from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as TrackingID, " &
                       "(select top 1 Narration from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as Narration " &
                      "from TrackFinishGoods as TF where   vchcode in ( " & PencingVchCode & ") ", 1)
        ' Temporary rows left for this FormID by an earlier call are removed first, so the inserts
        ' below do not mix with them.
        C_EQ.RunTmpSqlQueryExecute("Delete from VchItemParameterDetails where FormID = '" & FormID & "'   ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods2 where  FormID = '" & FormID & "' ", 1)


        While Not Rs.EOF

            ' In the 41/4 case the sum covers all rows with the same refcode and JobId whose
            ' adjrectype is in the listed set. Otherwise it covers rows with the same Srno and
            ' JobId. For example, matching rows with v1 of 5 and 3 give mqty 8.
            If AdjRectype = 41 And TmpVchtype = 4 Then
                Rs3 = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   refcode = " & Rs.Fields("refcode").Value & " and JobId   = '" & SqlLiteralText(Rs.Fields("JobId").Value) & "' and adjrectype in ( " & 20 & "," & 41 & "," & 11 & "," & 50 & " , " & 29 & ")  ", 1)
            Else
                Rs3 = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   Srno = " & Rs.Fields("Srno").Value & " and JobId   = '" & SqlLiteralText(Rs.Fields("JobId").Value) & "' ", 1)
            End If

            ' A null sum (no matching rows) or a zero or negative one skips the source row
            ' entirely. tmpRow does not move, so the next qualifying row lands in the same grid
            ' row.
            If IsDBNull(Rs3.Fields("mqty").Value) OrElse Rs3.Fields("mqty").Value <= 0 Then

            Else

                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_TrackingID).Value = Rs.Fields("Trackid").Value
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(Rs.Fields("ItemCode").Value)
                ' The item name goes into the ListMasters text box and the current cell is moved
                ' to this row's item cell before ListMasters_ItemToRow runs, so that routine works
                ' against this row.
                ListMasters.TextBox1.Text = (KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value)

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
                tmpEnterFromListMasters = True
                ' RunSynchronously runs the task on the calling thread and blocks until it ends,
                ' so the item is loaded into the row before the quantities below are written.
                ' DoEvents then lets pending UI messages run.
                Dim newThread As Task = New Task(AddressOf ListMasters_ItemToRow) : newThread.RunSynchronously()
                Application.DoEvents()

                ' Qty and MainQty both get the summed main quantity. Each quantity is formatted
                ' with its own configured decimal count.
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(Rs3.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)

                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value = KPQuantityFormat(Rs3.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value = KPQuantityFormat(Rs3.Fields("aqty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value = KPQuantityFormat(Rs3.Fields("sqty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' A parameter cell is set only when its code is non-null; a null code leaves the
                ' cell untouched.
                If Not IsDBNull(Rs.Fields("P1").Value) Then KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para1).Value = C_MS.MasterParameterCode2Name(Rs.Fields("P1").Value)
                If Not IsDBNull(Rs.Fields("P2").Value) Then KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para2).Value = C_MS.MasterParameterCode2Name(Rs.Fields("P2").Value)
                If Not IsDBNull(Rs.Fields("P3").Value) Then KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para3).Value = C_MS.MasterParameterCode2Name(Rs.Fields("P3").Value)
                If Not IsDBNull(Rs.Fields("P4").Value) Then KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para4).Value = C_MS.MasterParameterCode2Name(Rs.Fields("P4").Value)
                If Not IsDBNull(Rs.Fields("P5").Value) Then KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para5).Value = C_MS.MasterParameterCode2Name(Rs.Fields("P5").Value)

                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_BCN).Value = Rs.Fields("LotNo").Value
                ' Runs the grid's edit recalculation for the SubQty column once all three
                ' quantities are in place.
                GridCellEditCalculate(GrdTag_SubQty, 0, False)

                ' The loops below append each pair's ColumnValue into the SQL text as it stands.
                ' Every value must therefore already be a SQL literal, which is why dates are
                ' wrapped in # and text goes through KP_StringValue.
                Dim rowdata As New List(Of Galaxy)


                rowdata.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                ' Srno is the 1-based grid row, so tmpRow 0 gives Srno 1.
                rowdata.Add(New Galaxy("Srno", tmpRow + 1))
                rowdata.Add(New Galaxy("vchcode", 0))
                rowdata.Add(New Galaxy("Dated", "#" & Format(CDate(Rs.Fields("Dated").Value), "dd-MMM-yyyy") & "#"))
                rowdata.Add(New Galaxy("DueDated", "#" & Format(CDate(Rs.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
                rowdata.Add(New Galaxy("RecType", Rs.Fields("RecType").Value))
                rowdata.Add(New Galaxy("AdjRecType", Rs.Fields("AdjRecType").Value))
                rowdata.Add(New Galaxy("SeriesCode", vchData.SeriesCode))
                rowdata.Add(New Galaxy("vchtype", vchData.VchType))
                rowdata.Add(New Galaxy("Method", 2))
                rowdata.Add(New Galaxy("ItemCode", Rs.Fields("ItemCode").Value))
                rowdata.Add(New Galaxy("ProcessCode", Rs.Fields("ProcessCode").Value))
                ' v1 to v3 carry the summed quantities, while v4 to v10 are copied unchanged from
                ' the source row.
                rowdata.Add(New Galaxy("v1", KP_DoubleValue(Rs3.Fields("mqty").Value, 0)))
                rowdata.Add(New Galaxy("v2", KP_DoubleValue(Rs3.Fields("aqty").Value, 0)))
                rowdata.Add(New Galaxy("v3", KP_DoubleValue(Rs3.Fields("sqty").Value, 0)))
                rowdata.Add(New Galaxy("v4", Rs.Fields("v4").Value))
                rowdata.Add(New Galaxy("v5", Rs.Fields("v5").Value))
                rowdata.Add(New Galaxy("v6", Rs.Fields("v6").Value))
                rowdata.Add(New Galaxy("v7", Rs.Fields("v7").Value))
                rowdata.Add(New Galaxy("v8", Rs.Fields("v8").Value))
                rowdata.Add(New Galaxy("v9", Rs.Fields("V9").Value))
                rowdata.Add(New Galaxy("v10", Rs.Fields("V10").Value))
                ' Only P1 is checked for null. When it is set, all five values are copied from P1
                ' to P5; when it is null, all five are written as empty strings.
                If Not IsDBNull(Rs.Fields("P1").Value) Then
                    rowdata.Add(New Galaxy("Par1", KP_StringValue((Rs.Fields("P1").Value))))
                    rowdata.Add(New Galaxy("Par2", KP_StringValue((Rs.Fields("P2").Value))))
                    rowdata.Add(New Galaxy("Par3", KP_StringValue((Rs.Fields("P3").Value))))
                    rowdata.Add(New Galaxy("Par4", KP_StringValue((Rs.Fields("P4").Value))))
                    rowdata.Add(New Galaxy("Par5", KP_StringValue((Rs.Fields("P5").Value))))

                Else
                    rowdata.Add(New Galaxy("Par1", KP_StringValue((""))))
                    rowdata.Add(New Galaxy("Par2", KP_StringValue((""))))
                    rowdata.Add(New Galaxy("Par3", KP_StringValue((""))))
                    rowdata.Add(New Galaxy("Par4", KP_StringValue((""))))
                    rowdata.Add(New Galaxy("Par5", KP_StringValue((""))))

                End If
                rowdata.Add(New Galaxy("JobId", KP_StringValue(Rs.Fields("JobId").Value)))
                rowdata.Add(New Galaxy("PartyCode", Rs.Fields("PartyCode").Value))
                rowdata.Add(New Galaxy("RefCode", Rs.Fields("RefCode").Value))
                rowdata.Add(New Galaxy("TrackID", KP_StringValue(Rs.Fields("TrackID").Value)))
                ' MCCode and TrackJobCard are left out of the column list when null, so the insert
                ' omits those columns altogether.
                If Not IsDBNull(Rs.Fields("MCCode").Value) Then rowdata.Add(New Galaxy("MCCode", Rs.Fields("MCCode").Value))
                If Not IsDBNull(Rs.Fields("TrackJobCard").Value) Then rowdata.Add(New Galaxy("TrackJobCard", KP_StringValue(Rs.Fields("TrackJobCard").Value)))
                Dim Qry As String = ""
                Qry = ""

                ' Names and values are joined in the same list order, with a comma before every
                ' item after the first. Two pairs FormID and Srno would give "INSERT INTO
                ' TrackFinishGoods (FormID,Srno) values ( <FormID literal>,1 )".
                Qry = " INSERT INTO TrackFinishGoods ("
                ' Populating the query with column names.
                For i As Integer = 0 To rowdata.Count() - 1
                    If i > 0 Then Qry += ","
                    Qry += rowdata(i).ColumnName
                Next
                Qry += ") values ( "
                ' Populating the query with column values.
                For i As Integer = 0 To rowdata.Count() - 1
                    If i > 0 Then Qry += ","
                    Qry += rowdata(i).ColumnValue
                Next
                Qry += " )"

                C_EQ.RunTmpSqlQueryExecute(Qry, 1)
                ' ItemSrNo is added only after the first insert, so TrackFinishGoods2 gets the
                ' same columns as TrackFinishGoods plus this one.
                rowdata.Add(New Galaxy("ItemSrNo", tmpRow + 1))
                Qry = ""
                Qry = ""
                Qry = " INSERT INTO TrackFinishGoods2 ("
                ' Populating the query with column names.
                For i As Integer = 0 To rowdata.Count() - 1
                    If i > 0 Then Qry += ","
                    Qry += rowdata(i).ColumnName
                Next
                Qry += ") values ( "
                ' Populating the query with column values.
                For i As Integer = 0 To rowdata.Count() - 1
                    If i > 0 Then Qry += ","
                    Qry += rowdata(i).ColumnValue
                Next
                Qry += " )"

                C_EQ.RunTmpSqlQueryExecute(Qry, 1)



                ' Every FGParameterDetails line of the source voucher's item serial becomes one
                ' VchItemParameterDetails row. Srno1 numbers these rows from 1 for each grid row.
                rs1 = C_EQ.RunSqlQueryReturn("select * from FGParameterDetails where   vchcode in ( " & Rs.Fields("vchcode").Value & ") and ItemSrno =  " & Rs.Fields("Srno").Value, 1)
                Srno1 = 1
                While Not rs1.EOF

                    ' The same list is reused for the detail rows. It must be cleared so the
                    ' TrackFinishGoods columns do not leak into this insert.
                    rowdata.Clear()
                    rowdata.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                    ' Voucher code, type, number, date, material centre and party come from the
                    ' voucher being entered (vchData). Item, prices, lot and parameters come from
                    ' the detail line.
                    rowdata.Add(New Galaxy("VchCode", KP_LongValue(vchData.VchCode)))
                    rowdata.Add(New Galaxy("VchType", KP_LongValue(vchData.VchType)))
                    rowdata.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                    rowdata.Add(New Galaxy("Dated", KP_DateQry(vchData.VchDate, 0)))
                    rowdata.Add(New Galaxy("ItemCode", KP_LongValue(rs1.Fields("ItemCode").Value)))
                    rowdata.Add(New Galaxy("MasterCode1", vchData.MatCent))
                    rowdata.Add(New Galaxy("BinCode", C_MS.MasterMC2BinDefCode(vchData.MatCent)))
                    rowdata.Add(New Galaxy("ItemSrno", tmpRow + 1))
                    rowdata.Add(New Galaxy("Srno", Srno1))

                    rowdata.Add(New Galaxy("MainPrice", 0))
                    rowdata.Add(New Galaxy("AltPrice", 0))
                    rowdata.Add(New Galaxy("SubPrice", 0))

                    rowdata.Add(New Galaxy("MRP", rs1.Fields("mrp").Value))
                    rowdata.Add(New Galaxy("SalePrice1", rs1.Fields("SalePrice1").Value))
                    rowdata.Add(New Galaxy("SalePrice2", rs1.Fields("SalePrice2").Value))
                    rowdata.Add(New Galaxy("SalePrice3", rs1.Fields("SalePrice3").Value))
                    rowdata.Add(New Galaxy("ListPrice", 0))
                    rowdata.Add(New Galaxy("Discount", 0))
                    rowdata.Add(New Galaxy("Markup", 0))

                    rowdata.Add(New Galaxy("Amount", 0))
                    rowdata.Add(New Galaxy("AutoBCN", 0))
                    ' When the detail line has a TrackingID and the UBC purchase-order setting is
                    ' on, a non-empty TrackingID becomes LotNo, and an empty one adds no LotNo
                    ' column. In every other case the line's own LotNo is used, or an empty string
                    ' if it is null.
                    If Not IsDBNull(rs1.Fields("TrackingID").Value) And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry = True Then
                        If Len(rs1.Fields("TrackingID").Value) > 0 Then
                            rowdata.Add(New Galaxy("LotNo", KP_StringValue(rs1.Fields("TrackingID").Value)))
                        End If
                    Else
                        If Not IsDBNull(rs1.Fields("LotNo").Value) Then
                            rowdata.Add(New Galaxy("LotNo", KP_StringValue(rs1.Fields("LotNo").Value)))
                        Else
                            rowdata.Add(New Galaxy("LotNo", KP_StringValue((""))))

                        End If
                    End If

                    ' TrackingID and Narration come from the main query's srno 1 line, so every
                    ' detail line of the same item gets the same values.
                    If Not IsDBNull(Rs.Fields("TrackingID").Value) Then
                        rowdata.Add(New Galaxy("TrackingID", KP_StringValue(Rs.Fields("TrackingID").Value)))
                    Else
                        rowdata.Add(New Galaxy("TrackingID", KP_StringValue((""))))
                    End If
                    If Not IsDBNull(Rs.Fields("Narration").Value) Then
                        rowdata.Add(New Galaxy("Narration", KP_StringValue(Rs.Fields("Narration").Value)))
                    Else
                        rowdata.Add(New Galaxy("Narration", KP_StringValue((""))))
                    End If
                    If Not IsDBNull(rs1.Fields("Supplier").Value) Then rowdata.Add(New Galaxy("Supplier", rs1.Fields("Supplier").Value))

                    rowdata.Add(New Galaxy("v1", 0))
                    rowdata.Add(New Galaxy("v2", 0))
                    rowdata.Add(New Galaxy("v3", 0))
                    rowdata.Add(New Galaxy("v4", 0))
                    rowdata.Add(New Galaxy("v5", 0))
                    ' Expiry and manufacturing dates are both set to the voucher date, and the
                    ' batch number is blank.
                    rowdata.Add(New Galaxy("ExpDated", KP_DateQry(vchData.VchDate, 0)))
                    rowdata.Add(New Galaxy("MfgDated", KP_DateQry(vchData.VchDate, 0)))
                    rowdata.Add(New Galaxy("BatchNo", KP_StringValue("")))

                    rowdata.Add(New Galaxy("Rectype", KP_LongValue(Rs.Fields("RecType").Value)))
                    rowdata.Add(New Galaxy("MasterCode2", KP_LongValue(vchData.Party)))
                    ' In the 41/4 case, a lone detail line takes the summed quantities so it
                    ' matches the grid row. With several lines, or in any other case, each line
                    ' keeps its own MainQty, AltQty and SubQty.
                    If rs1.RecordCount = 1 And AdjRectype = 41 And TmpVchtype = 4 Then
                        rowdata.Add(New Galaxy("MainQty", KP_DoubleValue(Rs3.Fields("mqty").Value, 0)))
                        rowdata.Add(New Galaxy("AltQty", KP_DoubleValue(Rs3.Fields("Aqty").Value, 0)))
                        rowdata.Add(New Galaxy("SubQty", KP_DoubleValue(Rs3.Fields("sqty").Value, 0)))

                    Else
                        rowdata.Add(New Galaxy("MainQty", KP_DoubleValue(rs1.Fields("MainQty").Value, 0)))
                        rowdata.Add(New Galaxy("AltQty", KP_DoubleValue(rs1.Fields("AltQty").Value, 0)))
                        rowdata.Add(New Galaxy("SubQty", KP_DoubleValue(rs1.Fields("SubQty").Value, 0)))
                    End If

                    rowdata.Add(New Galaxy("Para1", KP_StringValue((rs1.Fields("Para1").Value))))
                    rowdata.Add(New Galaxy("Para2", KP_StringValue((rs1.Fields("Para2").Value))))
                    rowdata.Add(New Galaxy("Para3", KP_StringValue((rs1.Fields("Para3").Value))))
                    rowdata.Add(New Galaxy("Para4", KP_StringValue((rs1.Fields("Para4").Value))))
                    rowdata.Add(New Galaxy("Para5", KP_StringValue((rs1.Fields("Para5").Value))))
                    rowdata.Add(New Galaxy("NepaliDate", KP_StringValue(SetDateString_2_NepaliDateString(vchData.VchDate))))
                    ' & binds looser than +, so the second Year is incremented before joining. A
                    ' begin year Y gives the text "Y-(Y+1)".
                    rowdata.Add(New Galaxy("NepaliFY", KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1)))
                    ' BCN follows the same rule as LotNo, but when the condition fails it is
                    ' always blank rather than falling back to the line's LotNo.
                    If Not IsDBNull(rs1.Fields("TrackingID").Value) And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry = True Then
                        If Len(rs1.Fields("TrackingID").Value) > 0 Then
                            rowdata.Add(New Galaxy("BCN", KP_StringValue(rs1.Fields("TrackingID").Value)))
                        End If
                    Else
                        rowdata.Add(New Galaxy("BCN", KP_StringValue((""))))
                    End If
                    Qry = ""
                    Qry += "Insert into  VchItemParameterDetails ("
                    Dim i As Integer
                    ' Populating the query with column names.
                    For i = 0 To rowdata.Count() - 1
                        If i > 0 Then Qry += ","
                        Qry += rowdata(i).ColumnName
                    Next
                    Qry += ") values ("
                    ' Populating the query with column values.
                    i = 0
                    For i = 0 To rowdata.Count() - 1
                        If i > 0 Then Qry += ","
                        Qry += rowdata(i).ColumnValue
                    Next
                    Qry += " )"

                    C_EQ.RunTmpSqlQueryExecute(Qry, 1)
                    Srno1 = Srno1 + 1
                    rs1.MoveNext()

                End While
                ' The grid is recalculated again once all parameter lines for this row are stored.
                Application.DoEvents()
                GridCellEditCalculate(GrdTag_SubQty, 0, False)

                ' This INSERT has no column list, so the values must follow the VchBinItem column
                ' order. Quantities are the grid's main, alt and sub values, each plus its free
                ' units, and NetAmt fills three consecutive columns.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

                ' The bin row's v1 to v3 are then set to the summed quantities, found by this grid
                ' row's 1-based GridSrNo and FormID.
                C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set v1 = " & Rs3.Fields("mqty").Value & " , v2 = " & Rs3.Fields("aqty").Value & " , v3 = " & Rs3.Fields("Sqty").Value & " where GridSrNo  = " & tmpRow + 1 & "  and FormID = '" & FormID & "'", 1)

                Me.UpdateRowSetting(tmpRow, GrdTag_Unit, 0)
                Application.DoEvents()
                ' Moves to the next grid row only after a row was actually filled. Because tmpRow
                ' is ByRef, the caller sees where filling stopped.
                tmpRow = tmpRow + 1

            End If

            Rs.MoveNext()
        End While
        ' Input focus goes back to the grid after all source rows have been processed.
        KpGridW1.Focus()

    End Sub


End Class
