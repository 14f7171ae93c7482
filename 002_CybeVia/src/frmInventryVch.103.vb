' Fills the voucher grid from pending finished-goods tracking rows and stages matching records in
' working tables, all keyed by the form's FormID. TrackFinishGoods_ItemWise reads the
' TrackFinishGoods rows with method 1 for the given reference codes and totals their quantities by
' job. For each row whose total is positive, it fills one grid row, running ListMasters_ItemToRow
' before it writes the quantities and parameter names. It then writes the same data as a method 2
' row into TrackFinishGoods and TrackFinishGoods2, copies each FGParameterDetails line into
' VchItemParameterDetails, and adds a VchBinItem row. tmpRow is advanced by reference, so the
' caller gets back the next unused grid row.
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Math
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' PendingRefCode is pasted as is inside an SQL IN list, so it must already be comma-separated
    ''' refcode text. tmpRow is the first grid row to fill, and on return it is one past the last
    ''' row written. AdjRectype and TmpVchtype choose how quantities are totalled; with their
    ''' defaults of 0, the per-Srno total is used.
    ''' </summary>
    Private Sub TrackFinishGood_ItemWise(ByRef PendingRefCode As String, ByRef tmpRow As Integer, Optional ByRef AdjRectype As Long = 0, Optional ByRef TmpVchtype As Long = 0)
        Dim RsData As ADODB.Recordset
        Dim RateTotal As Double = 0
        Dim Qtytotal As Double = 0

        Dim Taxtotal As Double = 0
        Dim Astrosrno As Integer = 0
        Dim Chakrasrno As Integer = 0

        Dim TmpRsP As ADODB.Recordset

        RsData = New ADODB.Recordset
        RsData.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        TmpRsP = New ADODB.Recordset
        TmpRsP.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Dim RsTot As New ADODB.Recordset

        ' Each subquery takes only parameter line srno = 1 of the item's FGParameterDetails.
        ' P1–P5, TrackingID and Narration therefore come from that first line and are NULL when it
        ' is absent. The rows written below carry Method 2, outside this method = 1 filter.
        RsData = GlobalConstant.C_EQ.RunSqlQueryReturn("select *,(select top 1 Para1 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P1,(select top 1 Para2 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P2,(select top 1 Para3 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P3,(select top 1 Para4 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P4,(select top 1 Para5 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P5, (select top 1 TrackingID from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as TrackingID, (select top 1 Narration from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as Narration from TrackFinishGoods as TF where   refcode in ( " & PendingRefCode & ")  and method = 1")

        ' Clears this form's working rows before any inserts, so a repeated call does not stack
        ' duplicates; every insert in the loop is tagged with the same FormID.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from VchItemParameterDetails where FormID = '" & FormID & "'   ")
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods where  FormID = '" & FormID & "' ")
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods2 where  FormID = '" & FormID & "' ")
        While RsData.EOF = False

            ' Chooses the quantity total. For AdjRectype 41 with TmpVchtype 4, it sums every
            ' TrackFinishGoods row with the same refcode and JobId whose adjrectype is 20, 41, 11,
            ' 50 or 29. For TmpVchtype 11, the adjrectype set is 4, 41 or 28. Otherwise it sums
            ' the rows that share this row's Srno and JobId.
            If AdjRectype = 41 And TmpVchtype = 4 Then
                RsTot = GlobalConstant.C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   refcode = " & RsData.Fields("refcode").Value & " and JobId   = '" & SqlLiteralText(RsData.Fields("JobId").Value) & "' and adjrectype in ( " & 20 & "," & 41 & "," & 11 & "," & 50 & " ," & 29 & ")  ")
            ElseIf AdjRectype = 41 And TmpVchtype = 11 Then
                RsTot = GlobalConstant.C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   refcode = " & RsData.Fields("refcode").Value & " and JobId   = '" & SqlLiteralText(RsData.Fields("JobId").Value) & "' and adjrectype in ( " & 4 & "," & 41 & "," & 28 & ")  ")
            Else
                RsTot = GlobalConstant.C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   Srno = " & RsData.Fields("Srno").Value & " and JobId   = '" & SqlLiteralText(RsData.Fields("JobId").Value) & "' ")
            End If
            ' A NULL total (no matching rows) or a total of zero or less skips the source row
            ' without touching the grid or tmpRow. The next source row then fills the same grid
            ' row.
            If IsDBNull(RsTot.Fields("mqty").Value) OrElse RsTot.Fields("mqty").Value <= 0 Then
                RsData.MoveNext()
                Continue While
            Else

            End If
            ' TrackID from TrackFinishGoods goes to the grid's tracking column. The TrackingID
            ' alias from the parameter subquery is used only for the parameter rows written
            ' further down.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_TrackingID).Value = RsData.Fields("TrackID").Value
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(RsData.Fields("ItemCode").Value)

            ' The item name is placed in the grid cell and in ListMasters.TextBox1, the current
            ' cell is moved to it, and tmpEnterFromListMasters is set. This is the state in place
            ' when ListMasters_ItemToRow runs next, so keep these steps ahead of it.
            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
            tmpEnterFromListMasters = True


            ' RunSynchronously runs ListMasters_ItemToRow on the current thread and waits for it,
            ' so the item routine finishes before the quantity cells below are written. DoEvents
            ' then lets pending UI messages run.
            Dim tmpTask1 = New Task(AddressOf ListMasters_ItemToRow)

            tmpTask1.RunSynchronously()

            Application.DoEvents()

            ' Written after the item routine, so the summed totals are what stays in the row. Qty
            ' and MainQty both get the main total, and each unit uses its own configured decimal
            ' places.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(RsTot.Fields("mqty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(RsTot.Fields("mqty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(RsTot.Fields("aqty").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(RsTot.Fields("sqty").Value, ConfInventoryVij.SubUnitDecimal)


            ' A parameter cell is filled only when the first parameter line has a value for it; a
            ' NULL leaves that cell as the item routine left it.
            If Not IsDBNull(RsData.Fields("P1").Value) Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para1).Value = GlobalConstant.C_MS.MasterParameterCode2Name(RsData.Fields("P1").Value)
            End If
            If Not IsDBNull(RsData.Fields("P2").Value) Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para2).Value = GlobalConstant.C_MS.MasterParameterCode2Name(RsData.Fields("P2").Value)
            End If
            If Not IsDBNull(RsData.Fields("P3").Value) Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para3).Value = GlobalConstant.C_MS.MasterParameterCode2Name(RsData.Fields("P3").Value)
            End If
            If Not IsDBNull(RsData.Fields("P4").Value) Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para4).Value = GlobalConstant.C_MS.MasterParameterCode2Name(RsData.Fields("P4").Value)
            End If
            If Not IsDBNull(RsData.Fields("P5").Value) Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para5).Value = GlobalConstant.C_MS.MasterParameterCode2Name(RsData.Fields("P5").Value)
            End If
            ' The source row's LotNo is shown in the BCN column.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_BCN).Value = RsData.Fields("LotNo").Value


            ' Recalculates the row now that its quantities and parameters are in place.
            GridCellEditCalculate(GrdTag_SubQty, 0, False)

            ' Collects name/value pairs in which each value is already SQL literal text, and the
            ' loops below turn the list into an INSERT. Srno is the 1-based grid row, so tmpRow 0
            ' gives "1". vchcode is fixed at 0.
            Dim emailPayloadData As New List(Of NewGlobalConstant.Galaxy)
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("Srno", CStr(tmpRow + 1)))


            emailPayloadData.Add(New NewGlobalConstant.Galaxy("vchcode", CStr(0)))

            ' Dates are sent as #dd-MMM-yyyy# text with an abbreviated month name; CDate fails if
            ' the field is NULL.
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("Dated", "#" + Format(CDate(RsData.Fields("Dated").Value), "dd-MMM-yyyy") + "#"))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("DueDated", "#" + Format(CDate(RsData.Fields("DueDated").Value), "dd-MMM-yyyy") + "#"))

            ' Raw field values such as RecType, AdjRecType, ItemCode and ProcessCode are added
            ' unquoted, so their text form goes straight into the statement.
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("RecType", RsData.Fields("RecType").Value))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("AdjRecType", RsData.Fields("AdjRecType").Value))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("SeriesCode", vchData.SeriesCode))

            emailPayloadData.Add(New NewGlobalConstant.Galaxy("vchtype", CStr(vchData.VchType)))
            ' Method 2 marks the rows written by this routine, as distinct from the method 1 rows
            ' that were read.
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("Method", CStr(2)))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("ItemCode", RsData.Fields("ItemCode").Value))

            emailPayloadData.Add(New NewGlobalConstant.Galaxy("ProcessCode", RsData.Fields("ProcessCode").Value))

            ' v1–v3 receive the summed totals, not this source row's own values, while v4–v10 are
            ' copied from the row unchanged.
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("v1", CStr(KP_DoubleValue(RsTot.Fields("mqty").Value))))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("v2", CStr(KP_DoubleValue(RsTot.Fields("aqty").Value))))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("v3", CStr(KP_DoubleValue(RsTot.Fields("sqty").Value))))

            emailPayloadData.Add(New NewGlobalConstant.Galaxy("v4", RsData.Fields("v4").Value))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("v5", RsData.Fields("v5").Value))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("v6", RsData.Fields("v6").Value))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("v7", RsData.Fields("v7").Value))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("v8", RsData.Fields("v8").Value))

            emailPayloadData.Add(New NewGlobalConstant.Galaxy("v9", RsData.Fields("V9").Value))
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("v10", RsData.Fields("V10").Value))

            ' When P1 exists, all five parameter codes are taken from the first parameter line;
            ' otherwise all five are written as empty strings.
            If Not IsDBNull(RsData.Fields("P1").Value) Then
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Par1", NewGlobalConstant.KP_StringValue(CStr(RsData.Fields("P1").Value))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Par2", NewGlobalConstant.KP_StringValue(CStr(RsData.Fields("P2").Value))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Par3", NewGlobalConstant.KP_StringValue(CStr(RsData.Fields("P3").Value))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Par4", NewGlobalConstant.KP_StringValue(CStr(RsData.Fields("P4").Value))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Par5", NewGlobalConstant.KP_StringValue(CStr(RsData.Fields("P5").Value))))
            Else
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Par1", NewGlobalConstant.KP_StringValue("")))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Par2", NewGlobalConstant.KP_StringValue("")))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Par3", NewGlobalConstant.KP_StringValue("")))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Par4", NewGlobalConstant.KP_StringValue("")))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Par5", NewGlobalConstant.KP_StringValue("")))
            End If

            emailPayloadData.Add(New NewGlobalConstant.Galaxy("JobId", NewGlobalConstant.KP_StringValue(RsData.Fields("JobId").Value)))


            emailPayloadData.Add(New NewGlobalConstant.Galaxy("PartyCode", RsData.Fields("PartyCode").Value))

            emailPayloadData.Add(New NewGlobalConstant.Galaxy("RefCode", RsData.Fields("RefCode").Value))

            ' MCCode, TrackJobCard and TrackID are added only when present. If one is absent, its
            ' column is left out of the INSERT entirely.
            If Not IsDBNull(RsData.Fields("MCCode").Value) Then
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("MCCode", RsData.Fields("MCCode").Value))
            End If

            If Not IsDBNull(RsData.Fields("TrackJobCard").Value) Then
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("TrackJobCard", NewGlobalConstant.KP_StringValue(RsData.Fields("TrackJobCard").Value)))
            End If

            If Not IsDBNull(RsData.Fields("TrackID").Value) Then
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("TrackID", NewGlobalConstant.KP_StringValue(RsData.Fields("TrackID").Value)))
            End If

            Dim Qry1 As String = ""


            Qry1 = ""
            ' The column list and the value list are built from the same list in the same order,
            ' so positions always match. A comma comes before every entry except the first,
            ' giving, for example, "(FormID,Srno,...) values ( <FormID>,1,... )".
            Qry1 = " INSERT INTO TrackFinishGoods ("
            For ival As Integer = 0 To emailPayloadData.Count - 1
                If ival > 0 Then
                    Qry1 = Qry1 & ","
                End If
                Qry1 = Qry1 & emailPayloadData.Item(ival).ColumnName
            Next
            Qry1 = Qry1 & ") values ( "

            For ival As Integer = 0 To emailPayloadData.Count - 1
                If ival > 0 Then
                    Qry1 = Qry1 & ","
                End If
                Qry1 = Qry1 & emailPayloadData.Item(ival).ColumnValue
            Next
            Qry1 = Qry1 & " )"

            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Qry1)


            ' The list is reused with ItemSrNo appended at the end, so TrackFinishGoods2 receives
            ' every TrackFinishGoods column plus the grid row number. The TrackFinishGoods insert
            ' must therefore run before this Add.
            emailPayloadData.Add(New NewGlobalConstant.Galaxy("ItemSrNo", CStr(tmpRow + 1)))
            Qry1 = ""
            Qry1 = ""
            Qry1 = " INSERT INTO TrackFinishGoods2 ("
            For ival As Integer = 0 To emailPayloadData.Count - 1
                If ival > 0 Then
                    Qry1 = Qry1 & ","
                End If
                Qry1 = Qry1 & emailPayloadData.Item(ival).ColumnName
            Next
            Qry1 = Qry1 & ") values ( "

            For ival As Integer = 0 To emailPayloadData.Count - 1
                If ival > 0 Then
                    Qry1 = Qry1 & ","
                End If
                Qry1 = Qry1 & emailPayloadData.Item(ival).ColumnValue
            Next
            Qry1 = Qry1 & " )"

            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Qry1)




            ' Unlike the srno = 1 subquery, this reads every parameter line of the source
            ' voucher's item, and each line becomes one VchItemParameterDetails row.
            TmpRsP = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from FGParameterDetails where   vchcode in ( " & RsData.Fields("vchcode").Value & ") and ItemSrno =  " & RsData.Fields("Srno").Value)

            Dim tmprowno As Integer = 1
            While TmpRsP.EOF = False
                ' The list is rebuilt for each parameter line. The voucher fields come from
                ' vchData, and ItemSrno ties the line to grid row tmpRow + 1.
                emailPayloadData.Clear()
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("VchCode", CStr(KP_LongValue(vchData.VchCode))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("VchType", CStr(KP_LongValue(vchData.VchType))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Dated", KP_DateQry(vchData.VchDate)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("ItemCode", CStr(KP_LongValue(TmpRsP.Fields("ItemCode").Value))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("MasterCode1", vchData.MatCent))
                ' BinCode is the default bin that MasterMC2BinDefCode returns for the voucher's
                ' material centre.
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("BinCode", GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("ItemSrno", CStr(tmpRow + 1)))

                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Srno", CStr(tmprowno)))

                ' Purchase-side prices, list price, discount, markup and amount start at zero,
                ' while MRP and the three sale prices are copied from the line.
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("MainPrice", CStr(0)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("AltPrice", CStr(0)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("SubPrice", CStr(0)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("MRP", TmpRsP.Fields("mrp").Value))

                emailPayloadData.Add(New NewGlobalConstant.Galaxy("SalePrice1", TmpRsP.Fields("SalePrice1").Value))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("SalePrice2", TmpRsP.Fields("SalePrice2").Value))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("SalePrice3", TmpRsP.Fields("SalePrice3").Value))

                emailPayloadData.Add(New NewGlobalConstant.Galaxy("ListPrice", CStr(0)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Discount", CStr(0)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Markup", CStr(0)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Amount", CStr(0)))

                ' With a non-NULL TrackingID and EnableUBCPurchaseOrderEntry on, BCN is the
                ' TrackingID, but an empty TrackingID adds no BCN column at all. If either
                ' condition fails, BCN is an empty string.
                If Not IsDBNull(TmpRsP.Fields("TrackingID").Value) And ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry = True Then
                    If Len(TmpRsP.Fields("TrackingID").Value) > 0 Then
                        emailPayloadData.Add(New NewGlobalConstant.Galaxy("BCN", NewGlobalConstant.KP_StringValue(TmpRsP.Fields("TrackingID").Value)))
                    End If
                Else
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("BCN", NewGlobalConstant.KP_StringValue("")))
                End If

                emailPayloadData.Add(New NewGlobalConstant.Galaxy("AutoBCN", CStr(0)))

                ' LotNo follows the same TrackingID rule first, then falls back to the line's own
                ' LotNo, and finally to an empty string.
                If Not IsDBNull(TmpRsP.Fields("TrackingID").Value) And ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry = True Then
                    If Len(TmpRsP.Fields("TrackingID").Value) > 0 Then
                        emailPayloadData.Add(New NewGlobalConstant.Galaxy("LotNo", NewGlobalConstant.KP_StringValue(TmpRsP.Fields("TrackingID").Value)))
                    End If
                ElseIf Not IsDBNull(TmpRsP.Fields("LotNo").Value) Then
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("LotNo", NewGlobalConstant.KP_StringValue(TmpRsP.Fields("LotNo").Value)))
                Else
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("LotNo", NewGlobalConstant.KP_StringValue("")))
                End If


                If Not IsDBNull(RsData.Fields("TrackingID").Value) Then
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("TrackingID", NewGlobalConstant.KP_StringValue(RsData.Fields("TrackingID").Value)))
                Else
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("TrackingID", NewGlobalConstant.KP_StringValue("")))
                End If
                If Not IsDBNull(RsData.Fields("Narration").Value) Then
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("Narration", NewGlobalConstant.KP_StringValue(RsData.Fields("Narration").Value)))
                Else
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("Narration", NewGlobalConstant.KP_StringValue("")))
                End If

                ' Supplier is written only when the line has one; otherwise the column is left out
                ' of the INSERT.
                If Not IsDBNull(TmpRsP.Fields("Supplier").Value) Then
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("Supplier", CStr(TmpRsP.Fields("Supplier").Value)))
                End If

                ' v1–v5 start at zero. Expiry and manufacturing dates both take the voucher date,
                ' and BatchNo is empty.
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("v1", CStr(0)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("v2", CStr(0)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("v3", CStr(0)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("v4", CStr(0)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("v5", CStr(0)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("ExpDated", KP_DateQry(vchData.VchDate)))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("MfgDated", KP_DateQry(vchData.VchDate)))


                emailPayloadData.Add(New NewGlobalConstant.Galaxy("BatchNo", NewGlobalConstant.KP_StringValue("")))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Rectype", CStr(KP_LongValue(RsData.Fields("RecType").Value))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("MasterCode2", CStr(KP_LongValue(vchData.Party))))

                ' When the source item has exactly one parameter line and the call is AdjRectype
                ' 41 with TmpVchtype 4, that line takes the summed totals so it matches the grid
                ' row. For example, a line holding 10 with a total of 7 is written as 7. In every
                ' other case, each line keeps its own quantities.
                If TmpRsP.RecordCount = 1 And AdjRectype = 41 And TmpVchtype = 4 Then
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("MainQty", CStr(KP_DoubleValue(RsTot.Fields("mqty").Value))))
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("AltQty", CStr(KP_DoubleValue(RsTot.Fields("Aqty").Value))))
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("SubQty", CStr(KP_DoubleValue(RsTot.Fields("sqty").Value))))
                Else

                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("MainQty", CStr(KP_DoubleValue(TmpRsP.Fields("MainQty").Value))))
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("AltQty", CStr(KP_DoubleValue(TmpRsP.Fields("AltQty").Value))))
                    emailPayloadData.Add(New NewGlobalConstant.Galaxy("SubQty", CStr(KP_DoubleValue(TmpRsP.Fields("SubQty").Value))))
                End If

                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(CStr(TmpRsP.Fields("Para1").Value))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(CStr(TmpRsP.Fields("Para2").Value))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(CStr(TmpRsP.Fields("Para3").Value))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(CStr(TmpRsP.Fields("Para4").Value))))
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(CStr(TmpRsP.Fields("Para5").Value))))

                ' Stores the voucher date converted by SetDateString_2_NepaliDateString.
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("NepaliDate", NewGlobalConstant.KP_StringValue(SetDateString_2_NepaliDateString(vchData.VchDate))))
                ' Joins the year of FYBegin with the year after it, so a year N gives the text
                ' "N-N+1".
                emailPayloadData.Add(New NewGlobalConstant.Galaxy("NepaliFY", NewGlobalConstant.KP_StringValue(CStr(Year(CompanyInfoIxdatix.FYBegin)) & "-" & CStr(Year(CompanyInfoIxdatix.FYBegin) + 1))))


                ' Built the same way as the earlier inserts: names first, then values in the same
                ' order.
                Qry1 = ""
                Qry1 = Qry1 & "Insert into  VchItemParameterDetails ("

                Dim ival As Integer
                For ival = 0 To emailPayloadData.Count - 1
                    If ival > 0 Then
                        Qry1 = Qry1 & ","
                    End If
                    Qry1 = Qry1 & emailPayloadData.Item(ival).ColumnName
                Next
                Qry1 = Qry1 & ") values ("
                ival = 0
                For ival = 0 To emailPayloadData.Count - 1
                    If ival > 0 Then
                        Qry1 = Qry1 & ","
                    End If
                    Qry1 = Qry1 & emailPayloadData.Item(ival).ColumnValue
                Next
                Qry1 = Qry1 & " )"

                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(Qry1)
                tmprowno = tmprowno + 1
                TmpRsP.MoveNext()
            End While

            ' Lets pending UI messages run before the row is recalculated again, now that its
            ' parameter rows exist.
            System.Windows.Forms.Application.DoEvents()

            GridCellEditCalculate(GrdTag_SubQty, 0, False)
            ' This insert has no column list, so the values must follow the table's column order.
            ' They are FormID, the grid row number, 1, the item code from vchData.GridInfo, the
            ' material centre, its default bin, the party's default bin, then main, alt and sub
            ' quantities each plus their free quantity, NetAmt three times, and 0, 0. For example,
            ' MainQty 7 with FreeMU 1 gives 8.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & (CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value)) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ")


            ' Overwrites v1–v3 of this grid row's VchBinItem rows under this FormID with the
            ' summed totals, which do not include the free quantities added above.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set v1 = " & RsTot.Fields("mqty").Value & " , v2 = " & RsTot.Fields("aqty").Value & " , v3 = " & RsTot.Fields("Sqty").Value & " where GridSrNo  = " & tmpRow + 1 & "  and FormID = '" & FormID & "'")

            ' Applies the row's unit settings, then lets the UI catch up. tmpRow advances only for
            ' rows actually written, so skipped source rows leave no gaps in the grid.
            UpdateRowSetting(tmpRow, GrdTag_Unit)
            System.Windows.Forms.Application.DoEvents()
            tmpRow = tmpRow + 1
            RsData.MoveNext()
        End While
        ' Returns focus to the grid once the loop ends, including when no row was written.
        KpGridW1.Focus()


    End Sub

End Class
