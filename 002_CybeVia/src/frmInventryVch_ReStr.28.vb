' Rebuilds the job-work receipt grid and its staged detail rows from pending job records in
' vchjobdetails, for the reference codes passed in. LoadPendingJobWork_MRN reads one aggregated
' record per reference code, item serial and item, and writes each into the next grid row. For
' each record it makes two passes over the matching method 1 detail rows: the first inserts item
' parameter rows and the second inserts job detail rows. It then replaces that grid row's bin row.
' Every staged insert and delete is keyed by this form's FormID, and the grid row number R1 + 1
' serves as the link between a grid line and its staged rows. RefCodeList turns the caller's
' comma-separated reference codes into a list of integers before they are placed in the SQL.
Imports GALRAZO
Imports CybeVia.NewGlobalConstant
Imports ADODB

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub LoadPendingJobWork_MRN(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        Dim arrItemsrno() As String
        Dim ArrVchCode() As String = Split(PendingVchCode, ",")
        arrItemsrno = Split(PendingItemSrno, ",")

        ' Removes the job rows staged earlier under this FormID, so that repeated loads do not
        ' pile up duplicates of the rows inserted below.
        C_EQ.RunTmpSqlQueryExecute("Delete from VchJobDetails where  FormID = '" & Me.FormID & "'", 1)

        Dim RsMainJob As New Recordset
        RsMainJob.CursorLocation = CursorLocationEnum.adUseClient
        Dim RsJobWork As New Recordset
        RsJobWork.CursorLocation = CursorLocationEnum.adUseClient
        Dim rsTmp As New Recordset
        rsTmp.CursorLocation = CursorLocationEnum.adUseClient

        ' Groups RecType 802 rows by refcode, itemsrno and MasterCode1, and sums v3, v8 and v13
        ' into mqty, aqty and sqty. The three correlated subqueries take the smallest vchcode,
        ' Srno and ItemSrno among method 1 rows with the same refcode, and they are used only for
        ' sorting. For example, refcodes 7 and 5 come out as 5 first, then 7, whatever their row
        ' order in the table.
        RsMainJob = C_EQ.RunSqlQueryReturn("select * from ( select refcode,itemsrno,MasterCode1,sum(v3) as mqty , sum(v8) as aqty, sum(v13) as sqty , (Select min(vchcode) from vchjobdetails where    RecType = " & 802 & " and refcode =v.refcode and method = 1 ) as tmpVchode  , (Select min(Srno) from vchjobdetails where    RecType = " & 802 & " and refcode =v.refcode  and method = 1 ) as tmpsrno, (Select min(ItemSrno) from vchjobdetails where     RecType = " & 802 & " and refcode =v.refcode  and method = 1 ) as tmpItemsrono from vchjobdetails   as v where   RecType = " & 802 & " and  refcode in ( " & RefCodeList(PendingRefCode) & ") group by refcode,itemsrno,MasterCode1,refcode ) as v order by refcode,tmpVchode,tmpItemsrono,tmpsrno", 1)
        ' This flag is left True when the method returns, because nothing here resets it.
        tmpEnterFromListMasters = True
        ' R1 is the zero-based grid row index, and R1 + 1 is written as the staged ItemSrno,
        ' GridSrNo and bin GridSrNo. Sr numbers the job rows within one grid row.
        Dim R1 As Integer = 0
        Dim Sr As Integer = 1
        Do While RsMainJob.EOF = False
            ' Writes the item name and mirrors it into ListMasters, then makes it the current
            ' cell, so that the selection handler below works on this row.
            Me.KpGridW1.Grid.Rows(R1).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(RsMainJob.Fields("MasterCode1").Value)
            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(R1).Cells(GrdTag_ItmName).Value
            KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(R1).Cells(GrdTag_ItmName)
            tmpR1 = R1
            Dim ts As Task
            ' RunSynchronously runs ApplyListMasterSelection on the calling thread and finishes
            ' before the quantity cells are written. Otherwise the handler could run after, and
            ' overwrite, the values set on the next lines.
            ts = New Task(AddressOf ApplyListMasterSelection)
            ts.RunSynchronously()

            KpGridW1.Grid.Rows(R1).Cells(GrdTag_Qty).Value = KPQuantityFormat(RsMainJob.Fields("mqty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(R1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(RsMainJob.Fields("mqty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(R1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(RsMainJob.Fields("aqty").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(R1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(RsMainJob.Fields("sqty").Value, ConfInventoryVij.SubUnitDecimal)
            ' List price and net price are first zeroed. The price is then taken from ItemCosting
            ' for this item, the material centre named in txtMatCent2, the voucher date and the
            ' row quantity, and net price is copied from it.
            KpGridW1.Grid.Rows(R1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(R1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R1).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(R1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(KPCurrencyFormat(RsMainJob.Fields("mastercode1").Value, 2), C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0), vchData.VchDate, KpGridW1.Grid.Rows(R1).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(R1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R1).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
            ' Recalculation runs from the price cell, then the main quantity, then the price
            ' again, before loadGridChanges refreshes row R1.
            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            GridEditCalculate(GrdTag_MainQty, 0, False)
            GridEditCalculate(GrdTag_ListPriceMU, 0, False)
            loadGridChanges(R1, 0, False)
            Application.DoEvents()

            ' For voucher type 11 only RecType 800 rows are taken; other types read every record
            ' type for this refcode and itemsrno.
            If InventryVchtype = 11 Then
                rsTmp = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where   method = 1 and  RecType = 800 and   refcode = " & RsMainJob.Fields("Refcode").Value & " and itemsrno = " & RsMainJob.Fields("itemsrno").Value, 1)
            Else
                rsTmp = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where   method = 1 and     refcode = " & RsMainJob.Fields("Refcode").Value & " and itemsrno = " & RsMainJob.Fields("itemsrno").Value, 1)
            End If
            ' First pass: one VchItemParameterDetails row is staged for each method 1 source row
            ' of this refcode and itemsrno.
            Do Until rsTmp.EOF
                ' Each Galaxy supplies a ColumnName and a ColumnValue, joined in list order into
                ' the INSERT. Values are placed in the SQL unchanged, so text is passed through
                ' KP_StringValue or given as the literal '' and dates are given as #dd-MMM-yyyy#.
                Dim BClm As New List(Of Galaxy)
                BClm.Add(New Galaxy("FormID", KP_StringValue(Me.FormID)))
                BClm.Add(New Galaxy("VchCode", 0))
                BClm.Add(New Galaxy("Vchtype", InventryVchtype))
                BClm.Add(New Galaxy("Rectype", 0))
                BClm.Add(New Galaxy("VchNo", "''"))
                ' VchDate, Dated, ExpDated and MfgDated all take the voucher date.
                BClm.Add(New Galaxy("VchDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                BClm.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                BClm.Add(New Galaxy("ItemCode", rsTmp.Fields("MasterCode1").Value))
                BClm.Add(New Galaxy("MasterCode1", 201))
                BClm.Add(New Galaxy("MasterCode2", rsTmp.Fields("MasterCode2").Value))
                BClm.Add(New Galaxy("TargetMC", 201))
                BClm.Add(New Galaxy("TargetBin", 1395))
                BClm.Add(New Galaxy("BinCode", 1395))
                ' ItemSrno here is the grid row number, not the source row's itemsrno, and it ties
                ' this parameter row to grid row R1.
                BClm.Add(New Galaxy("ItemSrno", CStr(R1 + 1)))
                BClm.Add(New Galaxy("Srno", 1))
                ' Main, alternate and sub quantities are stored as absolute values; a source v3 of
                ' -4 is staged as 4.
                If rsTmp.Fields("v3").Value < 0 Then
                    BClm.Add(New Galaxy("MainQty", rsTmp.Fields("v3").Value * -1))
                Else
                    BClm.Add(New Galaxy("MainQty", rsTmp.Fields("v3").Value))
                End If
                BClm.Add(New Galaxy("MainPrice", rsTmp.Fields("v5").Value))
                If rsTmp.Fields("v8").Value < 0 Then
                    BClm.Add(New Galaxy("AltQty", rsTmp.Fields("v8").Value * -1))
                Else
                    BClm.Add(New Galaxy("AltQty", rsTmp.Fields("v8").Value))
                End If
                BClm.Add(New Galaxy("AltPrice", rsTmp.Fields("v10").Value))
                If rsTmp.Fields("v13").Value < 0 Then
                    BClm.Add(New Galaxy("SubQty", rsTmp.Fields("v13").Value * -1))
                Else
                    BClm.Add(New Galaxy("SubQty", rsTmp.Fields("v13").Value))
                End If
                BClm.Add(New Galaxy("SubPrice", rsTmp.Fields("v19").Value))
                BClm.Add(New Galaxy("MRP", 0))
                BClm.Add(New Galaxy("SalePrice1", rsTmp.Fields("v5").Value))
                BClm.Add(New Galaxy("SalePrice2", rsTmp.Fields("v5").Value))
                BClm.Add(New Galaxy("SalePrice3", rsTmp.Fields("v5").Value))
                BClm.Add(New Galaxy("Narration", "''"))
                BClm.Add(New Galaxy("Para1", KP_StringValue(rsTmp.Fields("Para1").Value)))
                BClm.Add(New Galaxy("Para2", KP_StringValue(rsTmp.Fields("Para2").Value)))
                BClm.Add(New Galaxy("Para3", KP_StringValue(rsTmp.Fields("Para3").Value)))
                BClm.Add(New Galaxy("Para4", KP_StringValue(rsTmp.Fields("Para4").Value)))
                BClm.Add(New Galaxy("Para5", KP_StringValue(rsTmp.Fields("Para5").Value)))
                BClm.Add(New Galaxy("ListPrice", rsTmp.Fields("v5").Value))
                BClm.Add(New Galaxy("TrackingID", KP_StringValue("")))
                BClm.Add(New Galaxy("Discount", 0))
                BClm.Add(New Galaxy("Markup", 0))
                BClm.Add(New Galaxy("Amount", 0))
                BClm.Add(New Galaxy("BCN", "''"))
                BClm.Add(New Galaxy("AutoBCN", 0))
                BClm.Add(New Galaxy("LotNo", 1))
                BClm.Add(New Galaxy("Supplier", rsTmp.Fields("MasterCode2").Value))
                ' v1, v3 and v5 all receive the source v3 times v5, with the sign flipped when v3
                ' is negative. For example, v3 = -4 and v5 = 12.5 gives 50 in each column.
                If rsTmp.Fields("v3").Value < 0 Then
                    BClm.Add(New Galaxy("v1", rsTmp.Fields("v3").Value * rsTmp.Fields("v5").Value * -1))
                    BClm.Add(New Galaxy("v3", rsTmp.Fields("v3").Value * rsTmp.Fields("v5").Value * -1))
                    BClm.Add(New Galaxy("v5", rsTmp.Fields("v3").Value * rsTmp.Fields("v5").Value * -1))
                Else
                    BClm.Add(New Galaxy("v1", rsTmp.Fields("v3").Value * rsTmp.Fields("v5").Value))
                    BClm.Add(New Galaxy("v3", rsTmp.Fields("v3").Value * rsTmp.Fields("v5").Value))
                    BClm.Add(New Galaxy("v5", rsTmp.Fields("v3").Value * rsTmp.Fields("v5").Value))
                End If
                BClm.Add(New Galaxy("v2", 0))
                BClm.Add(New Galaxy("v4", rsTmp.Fields("v5").Value))
                BClm.Add(New Galaxy("ExpDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                BClm.Add(New Galaxy("MfgDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                BClm.Add(New Galaxy("BatchNo", "''"))
                Dim strQuery As String = ""
                Dim strFields As String = ""
                ' Column names are appended first and values second, both comma-separated in the
                ' same order, so the two lists match position by position.
                strFields = " INSERT INTO VchItemParameterDetails  ("
                For N = 0 To BClm.Count - 1
                    Dim GC = DirectCast(BClm(N), Galaxy)
                    If N > 0 Then strFields = strFields & ","
                    strFields = strFields & GC.ColumnName
                Next
                strFields = strFields & ") values ( "

                For N = 0 To BClm.Count - 1
                    Dim GC = DirectCast(BClm(N), Galaxy)
                    If N > 0 Then strFields = strFields & ","
                    strFields = strFields & GC.ColumnValue
                Next

                strFields = strFields & " )"
                C_EQ.RunTmpSqlQueryExecute(strFields, 1)

                ' The price cell is reset to this source row's v5 and recalculated each time
                ' round. With several source rows, the last one read sets the final price.
                KpGridW1.Grid.Rows(R1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsTmp.Fields("v5").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(R1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R1).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
                GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                loadGridChanges(R1, 0, False)
                Application.DoEvents()

                Sr += 1
                rsTmp.MoveNext()
            Loop

            ' Restarts the job-row serial so the second pass numbers its rows 1, 2, 3 within this
            ' grid row.
            Sr = 1
            If InventryVchtype = 11 Then
                rsTmp = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where    method = 1 and RecType = 800 and   refcode = " & RsMainJob.Fields("Refcode").Value & " and itemsrno = " & RsMainJob.Fields("itemsrno").Value, 1)
            Else
                rsTmp = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where    method = 1 and   refcode = " & RsMainJob.Fields("Refcode").Value & " and itemsrno = " & RsMainJob.Fields("itemsrno").Value, 1)
            End If
            ' Second pass: each source row is copied into vchjobdetails under this form's voucher
            ' code, type and number, with Method 2 and GridSrNo set to the grid row.
            Do Until rsTmp.EOF
                Dim BClm As New List(Of Galaxy)
                BClm.Add(New Galaxy("FormID", KP_StringValue(Me.FormID)))
                BClm.Add(New Galaxy("VchCode", KP_LongValue(vchData.VchCode)))
                BClm.Add(New Galaxy("VchType", vchData.VchType))
                BClm.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                BClm.Add(New Galaxy("MasterCode", rsTmp.Fields("MasterCode").Value))
                BClm.Add(New Galaxy("ItemSrNo", rsTmp.Fields("ItemSrNo").Value))
                BClm.Add(New Galaxy("JobID", KP_StringValue(rsTmp.Fields("JobID").Value)))
                BClm.Add(New Galaxy("GridSrNo", CStr(R1 + 1)))
                ' The job ID, due date and process boxes are overwritten for every source row, so
                ' they end up showing the last row read.
                txtJobID.TextBox1.Text = rsTmp.Fields("JobID").Value
                txtJobDueDate2.TextBox1.Text = Format(CDate(rsTmp.Fields("DueDated").Value), "dd-MM-yyyy")
                txtJobDueDate2.TextDateBefore = CDate(rsTmp.Fields("DueDated").Value)
                txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(rsTmp.Fields("ProcessID").Value)
                BClm.Add(New Galaxy("SrNo", Sr))
                BClm.Add(New Galaxy("Method", 2))
                ' DueDated is read through CDate, so a Null due date in a source row raises an
                ' error here.
                BClm.Add(New Galaxy("DueDated", "#" & Format(CDate(rsTmp.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
                BClm.Add(New Galaxy("ProcessID", rsTmp.Fields("ProcessID").Value))
                If InventryVchtype = 11 Then
                    ' Totals v3, v8 and v13 over every row with this refcode, with no filter on
                    ' itemsrno or method. Two rows of the same refcode with v3 of 3 and 5 both get
                    ' v1 = v3 = 8.
                    RsJobWork = C_EQ.RunSqlQueryReturn("select sum(v3) as mqty,sum(v8) as aqty,sum(v13) as sqty from vchjobdetails  where   RecType = 800 and     refcode =  " & rsTmp.Fields("Refcode").Value, 1)
                Else
                    RsJobWork = C_EQ.RunSqlQueryReturn("select sum(v3) as mqty,sum(v8) as aqty,sum(v13) as sqty from vchjobdetails  where      refcode =  " & rsTmp.Fields("Refcode").Value, 1)
                End If
                BClm.Add(New Galaxy("Refcode", rsTmp.Fields("Refcode").Value))
                BClm.Add(New Galaxy("MasterCode1", rsTmp.Fields("MasterCode1").Value))
                BClm.Add(New Galaxy("MasterCode2", rsTmp.Fields("MasterCode2").Value))
                BClm.Add(New Galaxy("MasterCode3", rsTmp.Fields("MasterCode3").Value))

                ' v1 and v3 take the absolute refcode-wide main quantity. v8 and v13 below take
                ' the alternate and sub totals in the same way, and the other v columns are copied
                ' from the source row.
                If RsJobWork.Fields("mqty").Value < 0 Then
                    BClm.Add(New Galaxy("v1", RsJobWork.Fields("mqty").Value * -1))
                Else
                    BClm.Add(New Galaxy("v1", RsJobWork.Fields("mqty").Value))
                End If
                BClm.Add(New Galaxy("v2", rsTmp.Fields("v2").Value))
                If RsJobWork.Fields("mqty").Value < 0 Then
                    BClm.Add(New Galaxy("v3", RsJobWork.Fields("mqty").Value * -1))
                Else
                    BClm.Add(New Galaxy("v3", RsJobWork.Fields("mqty").Value))
                End If
                BClm.Add(New Galaxy("v4", rsTmp.Fields("v4").Value))
                BClm.Add(New Galaxy("v5", rsTmp.Fields("v5").Value))
                BClm.Add(New Galaxy("v6", rsTmp.Fields("v6").Value))
                BClm.Add(New Galaxy("v7", rsTmp.Fields("v7").Value))
                If RsJobWork.Fields("aqty").Value < 0 Then
                    BClm.Add(New Galaxy("v8", RsJobWork.Fields("aqty").Value * -1))
                Else
                    BClm.Add(New Galaxy("v8", RsJobWork.Fields("aqty").Value))
                End If
                BClm.Add(New Galaxy("v9", rsTmp.Fields("v9").Value))
                BClm.Add(New Galaxy("v10", rsTmp.Fields("v10").Value))
                BClm.Add(New Galaxy("v11", rsTmp.Fields("v11").Value))
                BClm.Add(New Galaxy("v12", rsTmp.Fields("v12").Value))
                If RsJobWork.Fields("sqty").Value < 0 Then
                    BClm.Add(New Galaxy("v13", RsJobWork.Fields("sqty").Value * -1))
                Else
                    BClm.Add(New Galaxy("v13", RsJobWork.Fields("sqty").Value))
                End If

                BClm.Add(New Galaxy("v14", rsTmp.Fields("v14").Value))
                BClm.Add(New Galaxy("v15", rsTmp.Fields("v15").Value))
                BClm.Add(New Galaxy("v16", rsTmp.Fields("v16").Value))
                BClm.Add(New Galaxy("v17", rsTmp.Fields("v17").Value))
                BClm.Add(New Galaxy("v18", rsTmp.Fields("v18").Value))
                BClm.Add(New Galaxy("v19", rsTmp.Fields("v19").Value))
                BClm.Add(New Galaxy("Remarks", KP_StringValue(rsTmp.Fields("Remarks").Value)))
                ' RecType, EnableParaBom and the Para fields are carried over from the source row
                ' unchanged.
                BClm.Add(New Galaxy("RecType", rsTmp.Fields("RecType").Value))
                BClm.Add(New Galaxy("EnableParaBom", rsTmp.Fields("EnableParaBom").Value))
                BClm.Add(New Galaxy("Para1", KP_StringValue(rsTmp.Fields("Para1").Value)))
                BClm.Add(New Galaxy("Para2", KP_StringValue(rsTmp.Fields("Para2").Value)))
                BClm.Add(New Galaxy("Para3", KP_StringValue(rsTmp.Fields("Para3").Value)))
                BClm.Add(New Galaxy("Para4", KP_StringValue(rsTmp.Fields("Para4").Value)))
                BClm.Add(New Galaxy("Para5", KP_StringValue(rsTmp.Fields("Para5").Value)))

                Dim strQuery As String = ""
                Dim strFields As String = ""
                strFields = " INSERT INTO vchjobdetails ("

                For N = 0 To BClm.Count - 1
                    Dim GC = DirectCast(BClm(N), Galaxy)
                    If N > 0 Then strFields = strFields & ","
                    strFields = strFields & GC.ColumnName
                Next
                strFields = strFields & ") values ( "

                For N = 0 To BClm.Count - 1
                    Dim GC = DirectCast(BClm(N), Galaxy)
                    If N > 0 Then strFields = strFields & ","
                    strFields = strFields & GC.ColumnValue
                Next

                strFields = strFields & " )"
                C_EQ.RunTmpSqlQueryExecute(strFields, 1)
                ' Sr is the value written as SrNo, so it must advance once per inserted job row.
                Sr += 1
                rsTmp.MoveNext()
            Loop
            ' Deletes this grid row's staged bin rows before inserting, so each grid row keeps
            ' exactly one bin row.
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchBinItem where  FormID = '" & Me.FormID & "' and   GridSrNo  = " & R1 + 1, 1)
            Dim StrSql As String
            ' Each listed voucher type inserts one bin row: item MasterCode1, the voucher's
            ' material centre, its default bin, and the signed group sums in V1 to V3. V4 to V6,
            ' BranchCode and Rectype are set to 0.
            If InventryVchtype = 2 Then
                StrSql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                StrSql = StrSql & " '" & Me.FormID & "'," & R1 + 1 & ", " & 1 & "," & RsMainJob.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(RsMainJob.Fields("mqty").Value) & "," & CDbl(RsMainJob.Fields("aqty").Value) & " ," & CDbl(RsMainJob.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                StrSql = StrSql & " )"
            ElseIf InventryVchtype = 27 Then

                StrSql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                StrSql = StrSql & " '" & Me.FormID & "'," & R1 + 1 & ", " & 1 & "," & RsMainJob.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(RsMainJob.Fields("mqty").Value) & "," & CDbl(RsMainJob.Fields("aqty").Value) & " ," & CDbl(RsMainJob.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                StrSql = StrSql & " )"
            ElseIf InventryVchtype = 13 Then
                StrSql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                StrSql = StrSql & " '" & Me.FormID & "'," & R1 + 1 & ", " & 1 & "," & RsMainJob.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(RsMainJob.Fields("mqty").Value) & "," & CDbl(RsMainJob.Fields("aqty").Value) & " ," & CDbl(RsMainJob.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                StrSql = StrSql & " )"

            ElseIf InventryVchtype = 5 Then
                StrSql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                StrSql = StrSql & " '" & Me.FormID & "'," & R1 + 1 & ", " & 1 & "," & RsMainJob.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(RsMainJob.Fields("mqty").Value) & "," & CDbl(RsMainJob.Fields("aqty").Value) & " ," & CDbl(RsMainJob.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                StrSql = StrSql & " )"
            ElseIf InventryVchtype = 4 Or InventryVchtype = 39 Then
                StrSql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                StrSql = StrSql & " '" & Me.FormID & "'," & R1 + 1 & ", " & 1 & "," & RsMainJob.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(RsMainJob.Fields("mqty").Value) & "," & CDbl(RsMainJob.Fields("aqty").Value) & " ," & CDbl(RsMainJob.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                StrSql = StrSql & " )"
            ElseIf InventryVchtype = 3 Then
                StrSql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                StrSql = StrSql & " '" & Me.FormID & "'," & R1 + 1 & ", " & 1 & "," & RsMainJob.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(RsMainJob.Fields("mqty").Value) & "," & CDbl(RsMainJob.Fields("aqty").Value) & " ," & CDbl(RsMainJob.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                StrSql = StrSql & " )"

            ElseIf InventryVchtype = 11 Then
                StrSql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                StrSql = StrSql & " '" & Me.FormID & "'," & R1 + 1 & ", " & 1 & " ," & RsMainJob.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(RsMainJob.Fields("mqty").Value) & "," & CDbl(RsMainJob.Fields("aqty").Value) & " ," & CDbl(RsMainJob.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                StrSql = StrSql & " )"

            ElseIf InventryVchtype = 9 Then
            ElseIf InventryVchtype = 26 Then
                StrSql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                StrSql = StrSql & " '" & Me.FormID & "'," & R1 + 1 & ", " & 1 & " ," & RsMainJob.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(RsMainJob.Fields("mqty").Value) & "," & CDbl(RsMainJob.Fields("aqty").Value) & " ," & CDbl(RsMainJob.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                StrSql = StrSql & " )"
            ElseIf InventryVchtype = 12 Then
                StrSql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                StrSql = StrSql & " '" & Me.FormID & "'," & R1 + 1 & ", " & 1 & " ," & RsMainJob.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(RsMainJob.Fields("mqty").Value) & "," & CDbl(RsMainJob.Fields("aqty").Value) & " ," & CDbl(RsMainJob.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                StrSql = StrSql & " )"
            ElseIf InventryVchtype = 10 Then
                ' Voucher type 10 is the only branch that also writes the voucher code into the
                ' bin row.
                StrSql = " INSERT INTO VchBinItem (FormID,[vchcode],[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                StrSql = StrSql & " '" & Me.FormID & "'," & KP_LongValue(vchData.VchCode) & "," & R1 + 1 & ", " & 1 & " ," & RsMainJob.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(RsMainJob.Fields("mqty").Value) & "," & CDbl(RsMainJob.Fields("aqty").Value) & " ," & CDbl(RsMainJob.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                StrSql = StrSql & " )"
            End If

            ' For type 9 and unlisted types StrSql stays Nothing, and Visual Basic compares
            ' Nothing as equal to "", so no bin row is inserted.
            If StrSql <> "" Then C_EQ.RunTmpSqlQueryExecute(StrSql, 1)

            Application.DoEvents()
            ' Moves to the next grid row and the next aggregated record together, keeping R1 in
            ' step with the recordset position.
            R1 += 1
            RsMainJob.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' Converts a comma-separated list of reference codes into canonical integers joined by commas,
    ''' for use inside SQL IN ( ). For example, " '12', 7 ,," becomes "12,7" and "+5" becomes "5".
    ''' An empty or all-blank input returns an empty string.
    ''' </summary>
    Private Shared Function RefCodeList(ByVal codes As String) As String
        Dim parts As New List(Of String)
        For Each token As String In Split(codes, ",")
            ' Strips spaces, then surrounding single quotes, then spaces again, so both quoted
            ' tokens like '12' and bare tokens are accepted.
            Dim t As String = Trim(token).Trim("'"c).Trim()
            ' Empty tokens, such as those from doubled or trailing commas, are dropped instead of
            ' being treated as errors.
            If t = "" Then Continue For
            Dim v As Long
            ' The invariant-culture integer style allows only an optional sign and surrounding
            ' whitespace, so any other character, or a value outside the Long range, rejects the
            ' whole list.
            If Not Long.TryParse(t, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, v) Then
                Throw New ArgumentException("Invalid reference code list.", "codes")
            End If
            ' The parsed value is written back out rather than the original text, so only digits
            ' and an optional minus sign reach the query.
            parts.Add(v.ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", parts)
    End Function


End Class
