' Fills this voucher form's item grid from pending job work for the chosen references, and writes
' the matching work rows keyed by the form's FormID. Job rows of RecType 800 are grouped by
' reference, item serial and item, and each group becomes one grid line: its item is entered
' through the form's F2 item handler, then its summed quantities and costed price are written and
' recalculated. For every Method 1 job row behind a group, the code then inserts one
' VchItemParameterDetails row and one Method 2 vchjobdetails row, both tagged with the grid line
' number i + 1. After that it replaces the VchBinItem row for that line for the voucher types it
' lists. The form state involved is FormID, vchData, InventryVchtype, tmpR1,
' tmpEnterFromListMasters and the grid's current cell, and each line is fully loaded and
' recalculated before its database rows are written.
Imports ADODB
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only PendingRefCode reaches the queries, through RefCodeList, as the IN list of reference
    ''' codes. Grid lines are filled from index 0 in the order of the grouped query.
    ''' </summary>
    Private Sub LoadPendingJobWork(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        Dim strBinObj As String
        Dim RsTmp As Recordset
        Dim rsTmp2 As Recordset
        Dim rsPara As Recordset
        Dim Arr() As String = Split(PendingVchCode, ",")
        Dim ArrItmSrno() As String = Split(PendingItemSrno, ",")
        Dim i As Integer, ii As Integer
        ' Clears VchJobDetails rows for this form's FormID through the same call that later
        ' inserts the Method 2 rows under that FormID. It runs once, before any line is loaded.
        C_EQ.RunTmpSqlQueryExecute("Delete from VchJobDetails where  FormID = '" & FormID & "'", 1)
        rsPara = New ADODB.Recordset
        rsPara.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsTmp = New ADODB.Recordset
        RsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsTmp2 = New ADODB.Recordset
        rsTmp2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Returns one row per reference, item serial and item, summing main (v3), alt (v8) and sub
        ' (v13) quantities. The three subqueries fetch the lowest of the reference's Method 1
        ' voucher, serial and item serial only for sorting. This order fixes which grid line each
        ' group lands in.
        rsPara = C_EQ.RunSqlQueryReturn("select * from ( select refcode,itemsrno,MasterCode1,sum(v3) as mqty , sum(v8) as aqty, sum(v13) as sqty , (Select min(vchcode) from vchjobdetails where    RecType = " & 800 & " and refcode =v.refcode and method = 1 ) as tmpVchode  , (Select min(Srno) from vchjobdetails where    RecType = " & 800 & " and refcode =v.refcode  and method = 1 ) as tmpsrno, (Select min(ItemSrno) from vchjobdetails where     RecType = " & 800 & " and refcode =v.refcode  and method = 1 ) as tmpItemsrono from vchjobdetails   as v where   RecType = 800 and  refcode in ( " & RefCodeList(PendingRefCode) & ") group by refcode,itemsrno,MasterCode1,refcode ) as v order by refcode,tmpVchode,tmpItemsrono,tmpsrno", 1)

        ' Set once before the loop and not reset in this method, so it is still True after loading
        ' ends.
        tmpEnterFromListMasters = True
        i = 0
        ii = 1
        ' One pass per grouped row. If no rows come back, the grid and tables are left as they
        ' were apart from the delete above.
        While Not rsPara.EOF
            ' The grid must already have a row at index i when this runs; nothing before it in
            ' this pass adds one. CLng fails if MasterCode1 is Null.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(CLng(rsPara.Fields("MasterCode1").Value))
            ' The item name, the lookup text box, the current cell and tmpR1 are all set before
            ' the F2 handler runs, so they hold this line's values while it executes.
            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName)
            tmpR1 = i
            ' RunSynchronously blocks until the handler finishes, so the item is entered on the
            ' line before the quantities below overwrite its cells.
            Dim newTask As New Task(AddressOf KeyEvent_F2_UCPItemCode)
            newTask.RunSynchronously()
            ' Qty and MainQty both take the grouped main sum. These sums keep their sign, unlike
            ' the per-row values written to the tables further down.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(rsPara.Fields("mqty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsPara.Fields("mqty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rsPara.Fields("aqty").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rsPara.Fields("sqty").Value, ConfInventoryVij.SubUnitDecimal)
            ' The price starts at zero, then is replaced by the costing result. Net price is
            ' recopied after each step, so it always ends equal to the list price.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
            ' The costing call gets the item, the material centre looked up from the name in
            ' txtMatCent2, the voucher date and the quantity just written to Qty.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = C_MS.ItemCosting(KPCurrencyFormat(rsPara.Fields("mastercode1").Value, 2), C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0), vchData.VchDate, KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value, 0, 0)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)

            ' Derived cells are recalculated only after quantities and price are in place. Moving
            ' these calls above the writes would compute from stale values.
            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            GridEditCalculate(GrdTag_MainQty, 0, False)
            GridEditCalculate(GrdTag_ListPriceMU, 0, False)

            ' loadGridChanges receives the grid line i, so the changes belong to this line.
            loadGridChanges(i, 0, False)
            ' Lets the UI process pending messages between steps, which means user input can be
            ' handled while the load is still running.
            System.Windows.Forms.Application.DoEvents()

            Dim KK As Integer
            ' For voucher type 11, only RecType 800 rows count. Other types take Method 1 rows of
            ' any RecType for this reference and item serial.
            If InventryVchtype = 11 Then
                RsTmp = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where   method = 1 and  RecType = 800 and   refcode = " & rsPara.Fields("Refcode").Value & " and itemsrno = " & rsPara.Fields("itemsrno").Value, 1)
            Else
                RsTmp = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where   method = 1 and     refcode = " & rsPara.Fields("Refcode").Value & " and itemsrno = " & rsPara.Fields("itemsrno").Value, 1)
            End If


            ' Each Method 1 row behind the grouped line becomes one VchItemParameterDetails row.
            ' ii counts these rows, but it is reset before anything reads it.
            While Not RsTmp.EOF
                '*******************Item Sn0 ********************
                Dim Fld As List(Of Galaxy)
                ' Each field is a column name paired with SQL literal text. Both lists of the
                ' INSERT are built from this one list, so adding a column needs only another Add.
                Fld = New List(Of Galaxy)
                Fld.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                ' VchCode and Rectype are written as 0 here, while the job rows below carry
                ' vchData.VchCode.
                Fld.Add(New Galaxy("VchCode", CStr(0)))
                Fld.Add(New Galaxy("Vchtype", InventryVchtype))
                Fld.Add(New Galaxy("Rectype", CStr(0)))
                Fld.Add(New Galaxy("VchNo", "''"))
                ' The # delimiters make the formatted text a date literal inside the SQL. The MMM
                ' part gives the month abbreviation of the current culture.
                Fld.Add(New Galaxy("VchDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                Fld.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))

                Fld.Add(New Galaxy("ItemCode", RsTmp.Fields("MasterCode1").Value))
                ' MasterCode1, TargetMC, TargetBin and BinCode are fixed values. The source row's
                ' MasterCode1 goes into ItemCode instead.
                Fld.Add(New Galaxy("MasterCode1", CStr(201)))
                Fld.Add(New Galaxy("MasterCode2", RsTmp.Fields("MasterCode2").Value))

                Fld.Add(New Galaxy("TargetMC", CStr(201)))
                Fld.Add(New Galaxy("TargetBin", CStr(1395)))

                Fld.Add(New Galaxy("BinCode", CStr(1395)))
                ' ItemSrno is the grid line number, not the source item serial. The source serial
                ' is kept only in the job row below.
                Fld.Add(New Galaxy("ItemSrno", CStr(i + 1)))
                ' Srno is 1 for every row written for a line, so the rows of one line differ only
                ' in their other columns.
                Fld.Add(New Galaxy("Srno", CStr(1)))

                ' Negative quantities are stored as positive numbers, e.g. v3 = -5 gives MainQty
                ' 5. The alt and sub quantities follow the same rule.
                If RsTmp.Fields("v3").Value < 0 Then
                    Fld.Add(New Galaxy("MainQty", RsTmp.Fields("v3").Value * -1))
                Else
                    Fld.Add(New Galaxy("MainQty", RsTmp.Fields("v3").Value))
                End If

                ' Prices are copied as they are, with no sign change.
                Fld.Add(New Galaxy("MainPrice", RsTmp.Fields("v5").Value))

                If RsTmp.Fields("v8").Value < 0 Then
                    Fld.Add(New Galaxy("AltQty", RsTmp.Fields("v8").Value * -1))
                Else
                    Fld.Add(New Galaxy("AltQty", RsTmp.Fields("v8").Value))
                End If
                Fld.Add(New Galaxy("AltPrice", RsTmp.Fields("v10").Value))

                If RsTmp.Fields("v13").Value < 0 Then
                    Fld.Add(New Galaxy("SubQty", RsTmp.Fields("v13").Value * -1))
                Else
                    Fld.Add(New Galaxy("SubQty", RsTmp.Fields("v13").Value))
                End If
                Fld.Add(New Galaxy("SubPrice", RsTmp.Fields("v19").Value))
                Fld.Add(New Galaxy("MRP", CStr(0)))
                ' All three sale prices and ListPrice repeat the main price v5, and MRP is 0.
                Fld.Add(New Galaxy("SalePrice1", RsTmp.Fields("v5").Value))
                Fld.Add(New Galaxy("SalePrice2", RsTmp.Fields("v5").Value))
                Fld.Add(New Galaxy("SalePrice3", RsTmp.Fields("v5").Value))
                Fld.Add(New Galaxy("Narration", "''"))
                Fld.Add(New Galaxy("Para1", KP_StringValue(RsTmp.Fields("Para1").Value)))
                Fld.Add(New Galaxy("Para2", KP_StringValue(RsTmp.Fields("Para2").Value)))
                Fld.Add(New Galaxy("Para3", KP_StringValue(RsTmp.Fields("Para3").Value)))
                Fld.Add(New Galaxy("Para4", KP_StringValue(RsTmp.Fields("Para4").Value)))
                Fld.Add(New Galaxy("Para5", KP_StringValue(RsTmp.Fields("Para5").Value)))
                Fld.Add(New Galaxy("TrackingID", KP_StringValue("")))

                Fld.Add(New Galaxy("ListPrice", RsTmp.Fields("v5").Value))
                Fld.Add(New Galaxy("Discount", CStr(0)))
                Fld.Add(New Galaxy("Markup", CStr(0)))
                Fld.Add(New Galaxy("Amount", CStr(0)))
                Fld.Add(New Galaxy("BCN", "''"))
                Fld.Add(New Galaxy("AutoBCN", CStr(0)))
                Fld.Add(New Galaxy("LotNo", CStr(1)))
                Fld.Add(New Galaxy("Supplier", RsTmp.Fields("MasterCode2").Value))

                ' v1, v3 and v5 all get main quantity times price, with the sign flipped only when
                ' v3 is negative. E.g. v3 = -5 and v5 = 20 gives 100 in each.
                If RsTmp.Fields("v3").Value < 0 Then
                    Fld.Add(New Galaxy("v1", RsTmp.Fields("v3").Value * RsTmp.Fields("v5").Value * -1))
                    Fld.Add(New Galaxy("v3", RsTmp.Fields("v3").Value * RsTmp.Fields("v5").Value * -1))
                    Fld.Add(New Galaxy("v5", RsTmp.Fields("v3").Value * RsTmp.Fields("v5").Value * -1))
                Else
                    Fld.Add(New Galaxy("v1", RsTmp.Fields("v3").Value * RsTmp.Fields("v5").Value))
                    Fld.Add(New Galaxy("v3", RsTmp.Fields("v3").Value * RsTmp.Fields("v5").Value))
                    Fld.Add(New Galaxy("v5", RsTmp.Fields("v3").Value * RsTmp.Fields("v5").Value))
                End If


                Fld.Add(New Galaxy("v2", CStr(0)))
                Fld.Add(New Galaxy("v4", RsTmp.Fields("v5").Value))
                ' Expiry and manufacturing dates are both set to the voucher date, and BatchNo is
                ' left empty.
                Fld.Add(New Galaxy("ExpDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                Fld.Add(New Galaxy("MfgDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                Fld.Add(New Galaxy("BatchNo", "''"))
                Dim strObj As String = ""
                strObj = ""
                ' Values are joined into the SQL as given, which is why empty text is passed as ''
                ' and dates carry their # delimiters.
                strObj = " INSERT INTO VchItemParameterDetails  ("
                ' The columns and values are read in two passes over the same list, in the same
                ' order, so name k always lines up with value k.
                For KK = 0 To Fld.Count - 1
                    Dim ObjItem As Galaxy = Fld(KK)
                    If KK > 0 Then strObj = strObj & ","
                    strObj = strObj & ObjItem.ColumnName
                    ObjItem = Nothing
                Next
                strObj = strObj & ") values ( "
                For KK = 0 To Fld.Count - 1
                    Dim ObjItem As Galaxy = Fld(KK)
                    If KK > 0 Then strObj = strObj & ","
                    strObj = strObj & ObjItem.ColumnValue
                    ObjItem = Nothing
                Next
                strObj = strObj & " )"
                ' One insert per Method 1 row, sent through the same call as the FormID delete at
                ' the top.
                C_EQ.RunTmpSqlQueryExecute(strObj, 1)
                ' The line's price is overwritten by each row in turn, so the last row's v5 is
                ' what stays. E.g. rows priced 12 then 15 leave 15 on the line.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(RsTmp.Fields("v5").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)


                ' Recalculation is repeated after each price change so the derived cells match the
                ' price now in the line.
                GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                GridEditCalculate(GrdTag_ListPriceMU, 0, False)

                loadGridChanges(i, 0, False)
                System.Windows.Forms.Application.DoEvents()
                ii = ii + 1
                RsTmp.MoveNext()
            End While


            ' Restarts the counter so the job rows of each grid line get SrNo 1, 2, 3 and so on.
            ii = 1
            ' The rows are queried again with the same filter, because the first recordset is
            ' already at EOF.
            If InventryVchtype = 11 Then
                RsTmp = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where    method = 1 and RecType = 800 and   refcode = " & rsPara.Fields("Refcode").Value & " and itemsrno = " & rsPara.Fields("itemsrno").Value, 1)
            Else
                RsTmp = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where    method = 1 and   refcode = " & rsPara.Fields("Refcode").Value & " and itemsrno = " & rsPara.Fields("itemsrno").Value, 1)
            End If

            ' Each Method 1 row is copied as a Method 2 job row tied to this voucher and grid
            ' line.
            While Not RsTmp.EOF
                '*******************Item Sn0 ********************
                Dim Fld As List(Of Galaxy)
                Fld = New List(Of Galaxy)
                Fld.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                ' The job row carries the current voucher's code, type and number, unlike the
                ' parameter rows above, which use 0.
                Fld.Add(New Galaxy("VchCode", KP_LongValue(vchData.VchCode)))
                Fld.Add(New Galaxy("VchType", CStr(vchData.VchType)))
                Fld.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                Fld.Add(New Galaxy("MasterCode", RsTmp.Fields("MasterCode").Value))
                Fld.Add(New Galaxy("ItemSrNo", RsTmp.Fields("ItemSrNo").Value))
                Fld.Add(New Galaxy("JobID", KP_StringValue(RsTmp.Fields("JobID").Value)))
                ' GridSrNo links the job row to its grid line. The first line, i = 0, gets 1.
                Fld.Add(New Galaxy("GridSrNo", CStr(i + 1)))
                ' These job fields are overwritten for every row, so after the loop they show the
                ' last row's job ID, due date and process.
                txtJobID.TextBox1.Text = RsTmp.Fields("JobID").Value
                txtJobDueDate2.TextBox1.Text = Format(CDate(RsTmp.Fields("DueDated").Value), "dd-MM-yyyy")
                txtJobDueDate2.TextDateBefore = CDate(RsTmp.Fields("DueDated").Value)
                txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(RsTmp.Fields("ProcessID").Value)
                Fld.Add(New Galaxy("SrNo", CStr(ii)))
                ' Method 2 keeps these rows out of the Method 1 queries above, which read only
                ' method = 1.
                Fld.Add(New Galaxy("Method", CStr(2)))
                Fld.Add(New Galaxy("DueDated", "#" & Format(CDate(RsTmp.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
                Fld.Add(New Galaxy("ProcessID", RsTmp.Fields("ProcessID").Value))
                ' The sums cover the whole reference, not just this item serial. For type 11 only
                ' RecType 800 rows are counted.
                If InventryVchtype = 11 Then
                    rsTmp2 = C_EQ.RunSqlQueryReturn("select sum(v3) as mqty,sum(v8) as aqty,sum(v13) as sqty from vchjobdetails  where   RecType = 800 and     refcode =  " & RsTmp.Fields("Refcode").Value, 1)
                Else
                    rsTmp2 = C_EQ.RunSqlQueryReturn("select sum(v3) as mqty,sum(v8) as aqty,sum(v13) as sqty from vchjobdetails  where      refcode =  " & RsTmp.Fields("Refcode").Value, 1)
                End If

                ' Refcode and the master codes are copied from the source row, so each new row
                ' still points back to its reference.
                Fld.Add(New Galaxy("Refcode", RsTmp.Fields("Refcode").Value))
                Fld.Add(New Galaxy("MasterCode1", RsTmp.Fields("MasterCode1").Value))
                Fld.Add(New Galaxy("MasterCode2", RsTmp.Fields("MasterCode2").Value))
                Fld.Add(New Galaxy("MasterCode3", RsTmp.Fields("MasterCode3").Value))
                ' v1 and v3 both get the reference's main total as a positive number. E.g. rows
                ' with v3 of -4 and -6 sum to -10, which is written as 10.
                If rsTmp2.Fields("mqty").Value < 0 Then
                    Fld.Add(New Galaxy("v1", rsTmp2.Fields("mqty").Value * -1))
                Else
                    Fld.Add(New Galaxy("v1", rsTmp2.Fields("mqty").Value))
                End If
                ' The other numeric columns are copied from the source row unchanged. Only v1, v3,
                ' v8 and v13 are replaced by the reference totals.
                Fld.Add(New Galaxy("v2", RsTmp.Fields("v2").Value))
                If rsTmp2.Fields("mqty").Value < 0 Then
                    Fld.Add(New Galaxy("v3", rsTmp2.Fields("mqty").Value * -1))
                Else
                    Fld.Add(New Galaxy("v3", rsTmp2.Fields("mqty").Value))
                End If
                Fld.Add(New Galaxy("v4", RsTmp.Fields("v4").Value))
                Fld.Add(New Galaxy("v5", RsTmp.Fields("v5").Value))
                Fld.Add(New Galaxy("v6", RsTmp.Fields("v6").Value))
                Fld.Add(New Galaxy("v7", RsTmp.Fields("v7").Value))

                If rsTmp2.Fields("aqty").Value < 0 Then
                    Fld.Add(New Galaxy("v8", rsTmp2.Fields("aqty").Value * -1))
                Else
                    Fld.Add(New Galaxy("v8", rsTmp2.Fields("aqty").Value))
                End If
                Fld.Add(New Galaxy("v9", RsTmp.Fields("v9").Value))
                Fld.Add(New Galaxy("v10", RsTmp.Fields("v10").Value))
                Fld.Add(New Galaxy("v11", RsTmp.Fields("v11").Value))
                Fld.Add(New Galaxy("v12", RsTmp.Fields("v12").Value))
                If rsTmp2.Fields("sqty").Value < 0 Then
                    Fld.Add(New Galaxy("v13", rsTmp2.Fields("sqty").Value * -1))
                Else
                    Fld.Add(New Galaxy("v13", rsTmp2.Fields("sqty").Value))
                End If
                Fld.Add(New Galaxy("v14", RsTmp.Fields("v14").Value))
                Fld.Add(New Galaxy("v15", RsTmp.Fields("v15").Value))
                Fld.Add(New Galaxy("v16", RsTmp.Fields("v16").Value))
                Fld.Add(New Galaxy("v17", RsTmp.Fields("v17").Value))
                Fld.Add(New Galaxy("v18", RsTmp.Fields("v18").Value))
                Fld.Add(New Galaxy("v19", RsTmp.Fields("v19").Value))
                Fld.Add(New Galaxy("Remarks", KP_StringValue(RsTmp.Fields("Remarks").Value)))
                ' RecType is copied from the source row, so for type 11 the new rows keep RecType
                ' 800.
                Fld.Add(New Galaxy("RecType", RsTmp.Fields("RecType").Value))
                Fld.Add(New Galaxy("EnableParaBom", RsTmp.Fields("EnableParaBom").Value))

                Fld.Add(New Galaxy("Para1", KP_StringValue(RsTmp.Fields("Para1").Value)))
                Fld.Add(New Galaxy("Para2", KP_StringValue(RsTmp.Fields("Para2").Value)))
                Fld.Add(New Galaxy("Para3", KP_StringValue(RsTmp.Fields("Para3").Value)))
                Fld.Add(New Galaxy("Para4", KP_StringValue(RsTmp.Fields("Para4").Value)))
                Fld.Add(New Galaxy("Para5", KP_StringValue(RsTmp.Fields("Para5").Value)))
                Dim strObj As String = ""
                strObj = ""
                ' The SQL is built the same way as the parameter insert: names first, then values,
                ' in the same order from one field list.
                strObj = " INSERT INTO vchjobdetails ("
                For KK = 0 To Fld.Count - 1
                    Dim ObjItem As Galaxy = Fld(KK)
                    If KK > 0 Then strObj = strObj & ","
                    strObj = strObj & ObjItem.ColumnName
                    ObjItem = Nothing
                Next
                strObj = strObj & ") values ( "
                For KK = 0 To Fld.Count - 1
                    Dim ObjItem As Galaxy = Fld(KK)
                    If KK > 0 Then strObj = strObj & ","
                    strObj = strObj & ObjItem.ColumnValue
                    ObjItem = Nothing
                Next
                strObj = strObj & " )"
                C_EQ.RunTmpSqlQueryExecute(strObj, 1)
                ii = ii + 1
                RsTmp.MoveNext()
            End While
            ' The line's bin row is deleted before any insert, so running the load again does not
            ' stack rows. The delete runs for every voucher type, even when no insert follows.
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchBinItem where  FormID = '" & FormID & "' and   GridSrNo  = " & i + 1, 1)
            ' Every listed type builds the same row: the item, vchData.MatCent, that centre's
            ' default bin, the signed grouped sums in V1 to V3, and zeros elsewhere.
            If InventryVchtype = 2 Then
                strBinObj = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                strBinObj = strBinObj & " " & "'" & FormID & "'," & i + 1 & ", " & 1 & "," & rsPara.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(rsPara.Fields("mqty").Value) & "," & CDbl(rsPara.Fields("aqty").Value) & " ," & CDbl(rsPara.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                strBinObj = strBinObj & " )"
            ElseIf InventryVchtype = 27 Then
                strBinObj = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                strBinObj = strBinObj & " " & "'" & FormID & "'," & i + 1 & ", " & 1 & "," & rsPara.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(rsPara.Fields("mqty").Value) & "," & CDbl(rsPara.Fields("aqty").Value) & " ," & CDbl(rsPara.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                strBinObj = strBinObj & " )"
            ElseIf InventryVchtype = 13 Then
                strBinObj = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                strBinObj = strBinObj & " " & "'" & FormID & "'," & i + 1 & ", " & 1 & "," & rsPara.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(rsPara.Fields("mqty").Value) & "," & CDbl(rsPara.Fields("aqty").Value) & " ," & CDbl(rsPara.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                strBinObj = strBinObj & " )"
            ElseIf InventryVchtype = 5 Then
                strBinObj = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                strBinObj = strBinObj & " " & "'" & FormID & "'," & i + 1 & ", " & 1 & "," & rsPara.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(rsPara.Fields("mqty").Value) & "," & CDbl(rsPara.Fields("aqty").Value) & " ," & CDbl(rsPara.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                strBinObj = strBinObj & " )"
            ElseIf InventryVchtype = 4 Or InventryVchtype = 39 Then
                strBinObj = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                strBinObj = strBinObj & " " & "'" & FormID & "'," & i + 1 & ", " & 1 & "," & rsPara.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(rsPara.Fields("mqty").Value) & "," & CDbl(rsPara.Fields("aqty").Value) & " ," & CDbl(rsPara.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                strBinObj = strBinObj & " )"
            ElseIf InventryVchtype = 3 Then
                strBinObj = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                strBinObj = strBinObj & " " & "'" & FormID & "'," & i + 1 & ", " & 1 & "," & rsPara.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(rsPara.Fields("mqty").Value) & "," & CDbl(rsPara.Fields("aqty").Value) & " ," & CDbl(rsPara.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                strBinObj = strBinObj & " )"
            ElseIf InventryVchtype = 11 Then
                strBinObj = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                strBinObj = strBinObj & " " & "'" & FormID & "'," & i + 1 & ", " & 1 & " ," & rsPara.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(rsPara.Fields("mqty").Value) & "," & CDbl(rsPara.Fields("aqty").Value) & " ," & CDbl(rsPara.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                strBinObj = strBinObj & " )"
            ElseIf InventryVchtype = 11 Then
                strBinObj = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                strBinObj = strBinObj & " " & "'" & FormID & "'," & i + 1 & ", " & 1 & " ," & rsPara.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(rsPara.Fields("mqty").Value) & "," & CDbl(rsPara.Fields("aqty").Value) & " ," & CDbl(rsPara.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                strBinObj = strBinObj & " )"
            ElseIf InventryVchtype = 9 Then
            ElseIf InventryVchtype = 26 Then
                strBinObj = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                strBinObj = strBinObj & " " & "'" & FormID & "'," & i + 1 & ", " & 1 & " ," & rsPara.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(rsPara.Fields("mqty").Value) & "," & CDbl(rsPara.Fields("aqty").Value) & " ," & CDbl(rsPara.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                strBinObj = strBinObj & " )"
            ElseIf InventryVchtype = 12 Then
                strBinObj = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                strBinObj = strBinObj & " " & "'" & FormID & "'," & i + 1 & ", " & 1 & " ," & rsPara.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(rsPara.Fields("mqty").Value) & "," & CDbl(rsPara.Fields("aqty").Value) & " ," & CDbl(rsPara.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                strBinObj = strBinObj & " )"
            ElseIf InventryVchtype = 10 Then
                ' Type 10 also writes the voucher code into the bin row.
                strBinObj = " INSERT INTO VchBinItem (FormID,[vchcode],[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                strBinObj = strBinObj & " " & "'" & FormID & "'," & KP_LongValue(vchData.VchCode) & "," & i + 1 & ", " & 1 & " ," & rsPara.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(rsPara.Fields("mqty").Value) & "," & CDbl(rsPara.Fields("aqty").Value) & " ," & CDbl(rsPara.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                strBinObj = strBinObj & " )"
            End If
            ' When no branch matches, such as type 9, strBinObj keeps its previous value. While it
            ' is still Nothing, VB treats it as equal to "", so no insert runs.
            If strBinObj <> "" Then C_EQ.RunTmpSqlQueryExecute(strBinObj, 1)
            System.Windows.Forms.Application.DoEvents()
            ' i moves forward once per grouped row, which keeps the grid index and the GridSrNo
            ' and ItemSrno values written above in step.
            i = i + 1
            rsPara.MoveNext()
        End While

    End Sub



End Class
