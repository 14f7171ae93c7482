' Fills the voucher grid from pending job-work records. For each reference code in a
' comma-separated list, it reads the RecType 802 totals per item serial and item, writes one
' priced grid row per total, and then copies that group's method 1 job rows twice: once into
' VchItemParameterDetails and once back into vchjobdetails as method 2 rows for the current
' voucher. For type 11 only RecType 800 rows are copied. After that it replaces the group's
' VchBinItem row for the listed voucher types. The grid row index I1 drives both the grid and the
' 1-based ItemSrno and GridSrNo written to the tables, which keeps grid rows and records aligned.
' RefCodeList turns the codes into a numeric list before they reach the main query, and every
' insert is built as SQL text from column name and value pairs.
Partial Public Class frmInventryVch
    Inherits Form

    ''' <summary>
    ''' PendingRefCode is the comma-separated list of reference codes that selects the records. It
    ''' passes through RefCodeList when the main query is built, so a non-numeric code raises
    ''' ArgumentException after the first delete has already run but before any grid row is filled.
    ''' </summary>
    Private Sub LoadPendingJobWork_MRN(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")

        Dim TmpStrArr() As String
        Dim ArrItemSrNo() As String

        TmpStrArr = Split(PendingVchCode, ",")
        ArrItemSrNo = Split(PendingItemSrno, ",")

        Dim I As String

        ' The method 2 rows inserted further down go to this same table through the same call.
        ' Clearing every row for this FormID first means a repeated load keeps only the rows from
        ' this run.
        C_EQ.RunTmpSqlQueryExecute("Delete from VchJobDetails where  FormID = '" & FormID & "'", 1)

        Dim RS As New ADODB.Recordset
        RS.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' rsGroup receives the refcode-wide quantity totals read inside the second copy loop.
        Dim rsGroup As New ADODB.Recordset

        rsGroup.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' RsItms receives the method 1 job rows of the current group. It is queried twice per
        ' group because the first copy loop leaves it at EOF.
        Dim rsItms As New ADODB.Recordset
        rsItms.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' RsMain is filled once and walked to EOF, and each of its records becomes one grid row.
        Dim RsMain As ADODB.Recordset

        ' One row per refcode, item serial and item, with v3, v8 and v13 summed into mqty, aqty
        ' and sqty. Because the grouping includes itemsrno, one refcode can give several grid
        ' rows. Each tmp subquery takes the lowest value over the refcode's method 1 rows, so
        ' a refcode with several of them still gives one value.
        RsMain = C_EQ.RunSqlQueryReturn("select * from ( select refcode,itemsrno,MasterCode1,sum(v3) as mqty , sum(v8) as aqty, sum(v13) as sqty , (Select min(vchcode) from vchjobdetails where    RecType = " & 802 & " and refcode =v.refcode and method = 1 ) as tmpVchode  , (Select min(Srno) from vchjobdetails where    RecType = " & 802 & " and refcode =v.refcode  and method = 1 ) as tmpsrno, (Select min(ItemSrno) from vchjobdetails where     RecType = " & 802 & " and refcode =v.refcode  and method = 1 ) as tmpItemsrono from vchjobdetails   as v where   RecType = " & 802 & " and  refcode in ( " & RefCodeList(PendingRefCode) & ") group by refcode,itemsrno,MasterCode1,refcode ) as v order by refcode,tmpVchode,tmpItemsrono,tmpsrno", 1)

        ' The flag is raised before the loop, so it is already true when ListMasters_ItemToRow
        ' runs for the first group. This method does not reset it.
        tmpEnterFromListMasters = True

        ' I1 is the 0-based grid row of the current group, and I1 + 1 is the serial written as
        ' ItemSrno or GridSrNo in every table below.
        Dim I1 As Integer = 0

        ' I2 numbers the method 2 rows within one group as their SrNo, starting at 1.
        Dim I2 As Integer = 1

        ' Groups arrive ordered by refcode, lowest method 1 voucher, item serial and serial, so
        ' the grid rows come out in that order.
        Do While Not RsMain.EOF

            ' Rows(I1) is indexed directly, so the grid must already hold a row at I1. The name is
            ' looked up from the group's item code.
            KpGridW1.Grid.Rows(I1).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(RsMain.Fields("MasterCode1").Value)

            ' The item name, list text, current cell and tmpR1 are all set before the item entry
            ' runs. Keep them ahead of the task.
            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(I1).Cells(GrdTag_ItmName).Value

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I1).Cells(GrdTag_ItmName)

            tmpR1 = I1

            ' RunSynchronously returns only once the task has finished, so the item entry is
            ' complete before the quantity and price cells are written. An exception thrown inside
            ' the task is stored on the task rather than thrown from this call.
            Dim itemTask As New System.Threading.Tasks.Task(AddressOf ListMasters_ItemToRow)

            itemTask.RunSynchronously()

            ' mqty fills both the entered quantity and the main quantity cells. aqty and sqty go
            ' to their own cells, each with its own decimal setting.
            KpGridW1.Grid.Rows(I1).Cells(GrdTag_Qty).Value = KPQuantityFormat(RsMain.Fields("mqty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(I1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(RsMain.Fields("mqty").Value, ConfInventoryVij.QtyDecimal)

            KpGridW1.Grid.Rows(I1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(RsMain.Fields("aqty").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(I1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(RsMain.Fields("sqty").Value, ConfInventoryVij.SubUnitDecimal)

            ' The list price starts at 0 and the net price copies it, then the costing call
            ' replaces both.
            KpGridW1.Grid.Rows(I1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)

            KpGridW1.Grid.Rows(I1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(I1).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)

            ' The costing price is looked up from the item code, the material centre code found
            ' from txtMatCent2's text (with 11 and 0 as given), the voucher date and the quantity
            ' just written to this row.
            KpGridW1.Grid.Rows(I1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(KPCurrencyFormat(RsMain("mastercode1").Value, 2), C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0), vchData.VchDate, KpGridW1.Grid.Rows(I1).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)

            KpGridW1.Grid.Rows(I1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(I1).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)

            ' These recalculations run only after quantity and both prices are in the row, so they
            ' work on the final values. A MainQty pass sits between two ListPriceMU passes.
            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)

            GridEditCalculate(GrdTag_MainQty, 0, False)

            GridEditCalculate(GrdTag_ListPriceMU, 0, False)

            loadGridChanges(I1, 0, False)

            ' The form can repaint here, and any UI event handled at this point runs in the middle
            ' of the load.
            Application.DoEvents()

            ' For voucher type 11 only RecType 800 rows are copied. Other types take every method
            ' 1 row of the refcode and item serial, whatever its RecType.
            If InventryVchtype = 11 Then
                RsItms = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where   method = 1 and  RecType = 800 and   refcode = " & RsMain.Fields("Refcode").Value & " and itemsrno = " & RsMain.Fields("itemsrno").Value, 1)
            Else
                RsItms = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where   method = 1 and     refcode = " & RsMain.Fields("Refcode").Value & " and itemsrno = " & RsMain.Fields("itemsrno").Value, 1)
            End If
            ' Each method 1 job row of the group becomes one VchItemParameterDetails row tied to
            ' grid row I1 + 1.
            Do While Not RsItms.EOF


                ' Each Galaxy pairs a column name with a value that is already SQL text: numbers
                ' go through CStr, strings through KP_StringValue or a literal '', and dates are
                ' wrapped in # marks.
                Dim insertdata As List(Of Galaxy) = New List(Of Galaxy)

                insertdata.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                ' Parameter rows always carry VchCode 0, Rectype 0 and an empty VchNo.
                insertdata.Add(New Galaxy("VchCode", CStr(0)))

                insertdata.Add(New Galaxy("Vchtype", CStr(InventryVchtype)))

                insertdata.Add(New Galaxy("Rectype", CStr(0)))

                insertdata.Add(New Galaxy("VchNo", "''"))

                ' VchDate, Dated, ExpDated and MfgDated all take the voucher date in dd-MMM-yyyy
                ' form.
                insertdata.Add(New Galaxy("VchDate", "#" & Format$(vchData.VchDate, "dd-MMM-yyyy") & "#"))


                insertdata.Add(New Galaxy("Dated", "#" & Format$(vchData.VchDate, "dd-MMM-yyyy") & "#"))

                ' The job row's MasterCode1 becomes ItemCode. MasterCode1 and TargetMC are fixed
                ' at 201, and BinCode and TargetBin at 1395.
                insertdata.Add(New Galaxy("ItemCode", CStr(RsItms.Fields("MasterCode1").Value)))
                insertdata.Add(New Galaxy("MasterCode1", CStr(201)))

                insertdata.Add(New Galaxy("MasterCode2", CStr(RsItms.Fields("MasterCode2").Value)))

                insertdata.Add(New Galaxy("TargetMC", CStr(201)))

                insertdata.Add(New Galaxy("TargetBin", CStr(1395)))
                insertdata.Add(New Galaxy("BinCode", CStr(1395)))

                ' ItemSrno links the row to the 1-based grid row, and every row of a group gets
                ' Srno 1.
                insertdata.Add(New Galaxy("ItemSrno", CStr(I1 + 1)))

                insertdata.Add(New Galaxy("Srno", CStr(1)))

                ' Quantities are stored without sign, so a v3 of -4 becomes MainQty 4. AltQty and
                ' SubQty follow the same rule with v8 and v13.
                If RsItms.Fields("v3").Value < 0 Then
                    insertdata.Add(New Galaxy("MainQty", CStr(RsItms.Fields("v3").Value * -1)))
                Else
                    insertdata.Add(New Galaxy("MainQty", CStr(RsItms.Fields("v3").Value)))
                End If

                ' v5 serves as the unit price for MainPrice, the three sale prices, ListPrice and
                ' v4. AltPrice and SubPrice come from v10 and v19.
                insertdata.Add(New Galaxy("MainPrice", CStr(RsItms.Fields("v5").Value)))

                If RsItms.Fields("v8").Value < 0 Then
                    insertdata.Add(New Galaxy("AltQty", CStr(RsItms.Fields("v8").Value * -1)))
                Else
                    insertdata.Add(New Galaxy("AltQty", CStr(RsItms.Fields("v8").Value)))
                End If

                insertdata.Add(New Galaxy("AltPrice", CStr(RsItms.Fields("v10").Value)))

                If RsItms.Fields("v13").Value < 0 Then
                    insertdata.Add(New Galaxy("SubQty", CStr(RsItms.Fields("v13").Value * -1)))
                Else
                    insertdata.Add(New Galaxy("SubQty", CStr(RsItms.Fields("v13").Value)))
                End If

                insertdata.Add(New Galaxy("SubPrice", CStr(RsItms.Fields("v19").Value)))

                insertdata.Add(New Galaxy("MRP", CStr(0)))

                insertdata.Add(New Galaxy("SalePrice1", CStr(RsItms.Fields("v5").Value)))

                insertdata.Add(New Galaxy("SalePrice2", CStr(RsItms.Fields("v5").Value)))

                insertdata.Add(New Galaxy("SalePrice3", CStr(RsItms.Fields("v5").Value)))

                insertdata.Add(New Galaxy("Narration", "''"))

                insertdata.Add(New Galaxy("Para1", KP_StringValue(RsItms.Fields("Para1").Value)))
                insertdata.Add(New Galaxy("Para2", KP_StringValue(RsItms.Fields("Para2").Value)))
                insertdata.Add(New Galaxy("Para3", KP_StringValue(RsItms.Fields("Para3").Value)))
                insertdata.Add(New Galaxy("Para4", KP_StringValue(RsItms.Fields("Para4").Value)))
                insertdata.Add(New Galaxy("Para5", KP_StringValue(RsItms.Fields("Para5").Value)))


                insertdata.Add(New Galaxy("ListPrice", CStr(RsItms.Fields("v5").Value)))
                insertdata.Add(New Galaxy("TrackingID", KP_StringValue("")))

                insertdata.Add(New Galaxy("Discount", CStr(0)))
                insertdata.Add(New Galaxy("Markup", CStr(0)))


                insertdata.Add(New Galaxy("Amount", CStr(0)))
                insertdata.Add(New Galaxy("BCN", "''"))

                insertdata.Add(New Galaxy("AutoBCN", CStr(0)))
                insertdata.Add(New Galaxy("LotNo", CStr(1)))

                insertdata.Add(New Galaxy("Supplier", CStr(RsItms.Fields("MasterCode2").Value)))

                ' v1, v3 and v5 all get the line value v3 × v5, negated when v3 is negative. For
                ' example, v3 = -4 and v5 = 12.5 gives 50 in each.
                If RsItms.Fields("v3").Value < 0 Then
                    insertdata.Add(New Galaxy("v1", CStr((RsItms.Fields("v3").Value * RsItms.Fields("v5").Value) * -1)))
                    insertdata.Add(New Galaxy("v3", CStr((RsItms.Fields("v3").Value * RsItms.Fields("v5").Value) * -1)))
                    insertdata.Add(New Galaxy("v5", CStr((RsItms.Fields("v3").Value * RsItms.Fields("v5").Value) * -1)))
                Else
                    insertdata.Add(New Galaxy("v1", CStr(RsItms.Fields("v3").Value * RsItms.Fields("v5").Value)))
                    insertdata.Add(New Galaxy("v3", CStr(RsItms.Fields("v3").Value * RsItms.Fields("v5").Value)))
                    insertdata.Add(New Galaxy("v5", CStr(RsItms.Fields("v3").Value * RsItms.Fields("v5").Value)))
                End If

                insertdata.Add(New Galaxy("v2", CStr(0)))

                insertdata.Add(New Galaxy("v4", CStr(RsItms.Fields("v5").Value)))


                insertdata.Add(New Galaxy("ExpDated", "#" & Format$(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                insertdata.Add(New Galaxy("MfgDated", "#" & Format$(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                insertdata.Add(New Galaxy("BatchNo", "''"))


                Dim strsql As String = ""

                strsql = ""

                ' The column list and the value list are built by two passes over the same list,
                ' so the nth name always lines up with the nth value. Any added pair lands in both
                ' lists.
                strsql = " INSERT INTO VchItemParameterDetails  ("

                For j As Integer = 0 To insertdata.Count - 1

                    With insertdata(j)

                        If j > 0 Then strsql = strsql & ","

                        strsql = strsql & .ColumnName

                    End With

                Next j

                strsql = strsql & ") values ( "

                For j As Integer = 0 To insertdata.Count - 1
                    With insertdata(j)
                        If j > 0 Then strsql = strsql & ","
                        strsql = strsql & .ColumnValue
                    End With
                Next j


                strsql = strsql & " )"

                C_EQ.RunTmpSqlQueryExecute(strsql, 1)

                ' The grid's list price is set to this job row's v5 and recalculated, replacing
                ' the costing price. When a group has several job rows, the last one read sets the
                ' final price.
                KpGridW1.Grid.Rows(I1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(RsItms.Fields("v5").Value, ConfInventoryVij.ItemPriceDecimal)

                KpGridW1.Grid.Rows(I1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(I1).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)

                GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)

                GridEditCalculate(GrdTag_ListPriceMU, 0, False)

                loadGridChanges(I1, 0, False)

                Application.DoEvents()

                I2 = I2 + 1

                RsItms.MoveNext()
            Loop

            ' The first loop also advanced I2, so it goes back to 1 here. Otherwise the method 2
            ' SrNo values would start after the count of copied rows.
            I2 = 1

            ' The first loop read RsItms to EOF, so the same rows are fetched again for the second
            ' copy.
            If InventryVchtype = 11 Then
                RsItms = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where    method = 1 and RecType = 800 and   refcode = " & RsMain.Fields("Refcode").Value & " and itemsrno = " & RsMain.Fields("itemsrno").Value, 1)
            Else
                RsItms = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where    method = 1 and   refcode = " & RsMain.Fields("Refcode").Value & " and itemsrno = " & RsMain.Fields("itemsrno").Value, 1)
            End If


            ' Each method 1 row is written back as a method 2 row for this voucher. It keeps its
            ' item serial, job, process, codes and RecType.
            Do While Not RsItms.EOF


                Dim insertdata As List(Of Galaxy) = New List(Of Galaxy)

                insertdata.Add(New Galaxy("FormID", KP_StringValue(FormID)))

                ' Unlike the parameter rows, these rows carry the voucher's own code, type and
                ' number.
                insertdata.Add(New Galaxy("VchCode", CStr(KP_LongValue(vchData.VchCode))))

                insertdata.Add(New Galaxy("VchType", CStr(vchData.VchType)))
                insertdata.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                insertdata.Add(New Galaxy("MasterCode", CStr(RsItms.Fields("MasterCode").Value)))

                ' ItemSrNo keeps the source row's value, GridSrNo ties the row to grid row I1 + 1,
                ' and SrNo numbers it within the group.
                insertdata.Add(New Galaxy("ItemSrNo", CStr(RsItms.Fields("ItemSrNo").Value)))

                insertdata.Add(New Galaxy("JobID", KP_StringValue(RsItms.Fields("JobID").Value)))

                insertdata.Add(New Galaxy("GridSrNo", CStr(I1 + 1)))

                ' The job fields on the form are overwritten for every row, so after the load they
                ' show the last job row read. The due date is shown as dd-MM-yyyy, while the
                ' stored literal uses dd-MMM-yyyy.
                txtJobID.TextBox1.Text = CStr(RsItms.Fields("JobID").Value)
                txtJobDueDate2.TextBox1.Text = Format$(CDate(RsItms.Fields("DueDated").Value), "dd-MM-yyyy")
                txtJobDueDate2.TextDateBefore = CDate(RsItms.Fields("DueDated").Value)
                txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(RsItms.Fields("ProcessID").Value)

                insertdata.Add(New Galaxy("SrNo", CStr(I2)))
                insertdata.Add(New Galaxy("Method", CStr(2)))
                insertdata.Add(New Galaxy("DueDated", "#" & Format$(CDate(RsItms.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
                insertdata.Add(New Galaxy("ProcessID", CStr(RsItms.Fields("ProcessID").Value)))

                ' The totals cover the whole refcode, not just this item serial, and use no method
                ' filter. For type 11 only RecType 800 rows count. A refcode whose rows hold v3
                ' values -3 and -2 gives mqty -5.
                If InventryVchtype = 11 Then
                    rsGroup = C_EQ.RunSqlQueryReturn("select sum(v3) as mqty,sum(v8) as aqty,sum(v13) as sqty from vchjobdetails  where   RecType = 800 and     refcode =  " & RsItms.Fields("Refcode").Value, 1)
                Else
                    rsGroup = C_EQ.RunSqlQueryReturn("select sum(v3) as mqty,sum(v8) as aqty,sum(v13) as sqty from vchjobdetails  where      refcode =  " & RsItms.Fields("Refcode").Value, 1)
                End If

                insertdata.Add(New Galaxy("Refcode", CStr(RsItms.Fields("Refcode").Value)))

                insertdata.Add(New Galaxy("MasterCode1", CStr(RsItms.Fields("MasterCode1").Value)))
                insertdata.Add(New Galaxy("MasterCode2", CStr(RsItms.Fields("MasterCode2").Value)))
                insertdata.Add(New Galaxy("MasterCode3", CStr(RsItms.Fields("MasterCode3").Value)))

                ' Totals are stored without sign, so an mqty of -5 gives v1 = v3 = 5. v8 and v13
                ' take aqty and sqty the same way, and each row of the refcode gets the same
                ' totals.
                If rsGroup.Fields("mqty").Value < 0 Then
                    insertdata.Add(New Galaxy("v1", CStr(rsGroup.Fields("mqty").Value * -1)))
                Else
                    insertdata.Add(New Galaxy("v1", CStr(rsGroup.Fields("mqty").Value)))
                End If

                ' The remaining v columns (v2, v4 to v7, v9 to v12 and v14 to v19) are copied from
                ' the job row unchanged.
                insertdata.Add(New Galaxy("v2", CStr(RsItms.Fields("v2").Value)))

                If rsGroup.Fields("mqty").Value < 0 Then
                    insertdata.Add(New Galaxy("v3", CStr(rsGroup.Fields("mqty").Value * -1)))
                Else
                    insertdata.Add(New Galaxy("v3", CStr(rsGroup.Fields("mqty").Value)))
                End If

                insertdata.Add(New Galaxy("v4", CStr(RsItms.Fields("v4").Value)))
                insertdata.Add(New Galaxy("v5", CStr(RsItms.Fields("v5").Value)))
                insertdata.Add(New Galaxy("v6", CStr(RsItms.Fields("v6").Value)))
                insertdata.Add(New Galaxy("v7", CStr(RsItms.Fields("v7").Value)))

                'v8
                If rsGroup.Fields("aqty").Value < 0 Then
                    insertdata.Add(New Galaxy("v8", CStr(rsGroup.Fields("aqty").Value * -1)))
                Else
                    insertdata.Add(New Galaxy("v8", CStr(rsGroup.Fields("aqty").Value)))
                End If

                insertdata.Add(New Galaxy("v9", CStr((RsItms.Fields("v9").Value))))
                insertdata.Add(New Galaxy("v10", CStr((RsItms.Fields("v10").Value))))
                insertdata.Add(New Galaxy("v11", CStr((RsItms.Fields("v11").Value))))
                insertdata.Add(New Galaxy("v12", CStr((RsItms.Fields("v12").Value))))

                'v13
                If rsGroup.Fields("sqty").Value < 0 Then
                    insertdata.Add(New Galaxy("v13", CStr(rsGroup.Fields("sqty").Value * -1)))
                Else
                    insertdata.Add(New Galaxy("v13", CStr(rsGroup.Fields("sqty").Value)))
                End If


                insertdata.Add(New Galaxy("v14", CStr((RsItms.Fields("v14").Value))))
                insertdata.Add(New Galaxy("v15", CStr((RsItms.Fields("v15").Value))))
                insertdata.Add(New Galaxy("v16", CStr((RsItms.Fields("v16").Value))))
                insertdata.Add(New Galaxy("v17", CStr((RsItms.Fields("v17").Value))))
                insertdata.Add(New Galaxy("v18", CStr((RsItms.Fields("v18").Value))))
                insertdata.Add(New Galaxy("v19", CStr((RsItms.Fields("v19").Value))))


                insertdata.Add(New Galaxy("Remarks", KP_StringValue(RsItms.Fields("Remarks").Value)))

                ' RecType, EnableParaBom, the remarks and the five Para fields are copied as they
                ' are.
                insertdata.Add(New Galaxy("RecType", CStr(RsItms.Fields("RecType").Value)))

                insertdata.Add(New Galaxy("EnableParaBom", CStr(RsItms.Fields("EnableParaBom").Value)))

                insertdata.Add(New Galaxy("Para1", KP_StringValue(RsItms.Fields("Para1").Value)))
                insertdata.Add(New Galaxy("Para2", KP_StringValue(RsItms.Fields("Para2").Value)))
                insertdata.Add(New Galaxy("Para3", KP_StringValue(RsItms.Fields("Para3").Value)))
                insertdata.Add(New Galaxy("Para4", KP_StringValue(RsItms.Fields("Para4").Value)))
                insertdata.Add(New Galaxy("Para5", KP_StringValue(RsItms.Fields("Para5").Value)))


                Dim strsql As String = ""

                strsql = ""

                strsql = " INSERT INTO vchjobdetails ("

                For j As Integer = 0 To insertdata.Count - 1

                    With insertdata(j)
                        If j > 0 Then strsql = strsql & ","
                        strsql = strsql & .ColumnName
                    End With

                Next j

                strsql = strsql & ") values ( "

                For j As Integer = 0 To insertdata.Count - 1
                    With insertdata(j)
                        If j > 0 Then strsql = strsql & ","
                        strsql = strsql & .ColumnValue
                    End With
                Next j


                strsql = strsql & " )"

                C_EQ.RunTmpSqlQueryExecute(strsql, 1)

                I2 = I2 + 1
                RsItms.MoveNext()
            Loop

            ' The form's bin row for this grid serial is deleted first, so a reload replaces that
            ' row rather than adding a second one. The delete runs for every voucher type,
            ' including types that insert nothing.
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchBinItem where  FormID = '" & FormID & "' and   GridSrNo  = " & CStr(I1 + 1), 1)

            ' Each listed type builds the same row: the item code from the group, the voucher's
            ' material centre as MasterCode1, its default bin as MasterCode2, the group sums mqty,
            ' aqty and sqty as V1 to V3, and zeros for V4 to V6, BranchCode and Rectype. The sums
            ' keep their sign here, so an mqty of -5 is stored as -5.
            If InventryVchtype = 2 Then
                I = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("

                I = I & " '" & FormID & "'," & CStr(I1 + 1) & ", " & CStr(1) & "," _
                    & RsMain.Fields("MasterCode1").Value & "," _
                    & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," _
                    & CDbl(RsMain.Fields("mqty").Value) & "," & CDbl(RsMain.Fields("aqty").Value) & " ," _
                    & CDbl(RsMain.Fields("sqty").Value) & " ," _
                    & 0 & "," & 0 & "," & 0 & ",0,0  "

                I = I & " )"
            ElseIf InventryVchtype = 27 Then
                I = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("

                I = I & " '" & FormID & "'," & CStr(I1 + 1) & ", " & CStr(1) & "," _
                    & RsMain.Fields("MasterCode1").Value & "," _
                    & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," _
                    & CDbl(RsMain.Fields("mqty").Value) & "," & CDbl(RsMain.Fields("aqty").Value) & " ," _
                    & CDbl(RsMain.Fields("sqty").Value) & " ," _
                    & 0 & "," & 0 & "," & 0 & ",0,0  "

                I = I & " )"

            ElseIf InventryVchtype = 13 Then
                I = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("

                I = I & " '" & FormID & "'," & CStr(I1 + 1) & ", " & CStr(1) & "," _
                    & RsMain.Fields("MasterCode1").Value & "," _
                    & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," _
                    & CDbl(RsMain.Fields("mqty").Value) & "," & CDbl(RsMain.Fields("aqty").Value) & " ," _
                    & CDbl(RsMain.Fields("sqty").Value) & " ," _
                    & 0 & "," & 0 & "," & 0 & ",0,0  "

                I = I & " )"

            ElseIf InventryVchtype = 5 Then
                I = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("

                I = I & " '" & FormID & "'," & CStr(I1 + 1) & ", " & CStr(1) & "," _
                    & RsMain.Fields("MasterCode1").Value & "," _
                    & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," _
                    & CDbl(RsMain.Fields("mqty").Value) & "," & CDbl(RsMain.Fields("aqty").Value) & " ," _
                    & CDbl(RsMain.Fields("sqty").Value) & " ," _
                    & 0 & "," & 0 & "," & 0 & ",0,0  "

                I = I & " )"

            ElseIf InventryVchtype = 4 Or InventryVchtype = 39 Then
                I = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("

                I = I & " '" & FormID & "'," & CStr(I1 + 1) & ", " & CStr(1) & "," _
                    & RsMain.Fields("MasterCode1").Value & "," _
                    & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," _
                    & CDbl(RsMain.Fields("mqty").Value) & "," & CDbl(RsMain.Fields("aqty").Value) & " ," _
                    & CDbl(RsMain.Fields("sqty").Value) & " ," _
                    & 0 & "," & 0 & "," & 0 & ",0,0  "

                I = I & " )"

            ElseIf InventryVchtype = 3 Then
                I = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("

                I = I & " '" & FormID & "'," & CStr(I1 + 1) & ", " & CStr(1) & "," _
                    & RsMain.Fields("MasterCode1").Value & "," _
                    & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," _
                    & CDbl(RsMain.Fields("mqty").Value) & "," & CDbl(RsMain.Fields("aqty").Value) & " ," _
                    & CDbl(RsMain.Fields("sqty").Value) & " ," _
                    & 0 & "," & 0 & "," & 0 & ",0,0  "

                I = I & " )"

            ElseIf InventryVchtype = 11 Then
                I = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("

                I = I & " '" & FormID & "'," & CStr(I1 + 1) & ", " & CStr(1) & " ," _
                    & RsMain.Fields("MasterCode1").Value & "," _
                    & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," _
                    & CDbl(RsMain.Fields("mqty").Value) & "," & CDbl(RsMain.Fields("aqty").Value) & " ," _
                    & CDbl(RsMain.Fields("sqty").Value) & " ," _
                    & 0 & "," & 0 & "," & 0 & ",0,0  "

                I = I & " )"

            ElseIf InventryVchtype = 11 Then
                I = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("

                I = I & " '" & FormID & "'," & CStr(I1 + 1) & ", " & CStr(1) & " ," _
                    & RsMain.Fields("MasterCode1").Value & "," _
                    & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," _
                    & CDbl(RsMain.Fields("mqty").Value) & "," & CDbl(RsMain.Fields("aqty").Value) & " ," _
                    & CDbl(RsMain.Fields("sqty").Value) & " ," _
                    & 0 & "," & 0 & "," & 0 & ",0,0  "

                I = I & " )"

            ElseIf InventryVchtype = 9 Then

            ElseIf InventryVchtype = 26 Then
                I = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("

                I = I & " '" & FormID & "'," & CStr(I1 + 1) & ", " & CStr(1) & " ," _
                    & RsMain.Fields("MasterCode1").Value & "," _
                    & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," _
                    & CDbl(RsMain.Fields("mqty").Value) & "," & CDbl(RsMain.Fields("aqty").Value) & " ," _
                    & CDbl(RsMain.Fields("sqty").Value) & " ," _
                    & 0 & "," & 0 & "," & 0 & ",0,0  "

                I = I & " )"

            ElseIf InventryVchtype = 12 Then
                I = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("

                I = I & " '" & FormID & "'," & CStr(I1 + 1) & ", " & CStr(1) & " ," _
                    & RsMain.Fields("MasterCode1").Value & "," _
                    & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," _
                    & CDbl(RsMain.Fields("mqty").Value) & "," & CDbl(RsMain.Fields("aqty").Value) & " ," _
                    & CDbl(RsMain.Fields("sqty").Value) & " ," _
                    & 0 & "," & 0 & "," & 0 & ",0,0  "

                I = I & " )"

            ElseIf InventryVchtype = 10 Then
                ' Type 10 alone also writes vchcode, so both its column list and its value list
                ' have one extra entry.
                I = " INSERT INTO VchBinItem (FormID,[vchcode],[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("

                I = I & " '" & FormID & "'," & CStr(KP_LongValue(vchData.VchCode)) & "," & CStr(I1 + 1) & ", " & CStr(1) & " ," _
                    & RsMain.Fields("MasterCode1").Value & "," _
                    & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," _
                    & CDbl(RsMain.Fields("mqty").Value) & "," & CDbl(RsMain.Fields("aqty").Value) & " ," _
                    & CDbl(RsMain.Fields("sqty").Value) & " ," _
                    & 0 & "," & 0 & "," & 0 & ",0,0  "

                I = I & " )"
            End If

            If I <> "" Then C_EQ.RunTmpSqlQueryExecute(I, 1)

            Application.DoEvents()


            ' I1 advances once per group, after the grid row and all three tables have been
            ' written for it.
            I1 = I1 + 1

            RsMain.MoveNext()
        Loop


    End Sub

    ''' <summary>
    ''' Rebuilds the refcode list for the IN clause. Blank parts are dropped, every other part must
    ''' parse as a whole Long (a sign is allowed), and the parsed numbers are written back in
    ''' invariant form. For example, " 12, ,007,-3" gives "12,7,-3", "12a" throws ArgumentException,
    ''' and empty or all-blank input returns an empty string.
    ''' </summary>
    Private Shared Function RefCodeList(ByVal Codes As String) As String
        Dim Parts As New List(Of String)
        For Each Part As String In Split(Codes, ",")
            If Trim(Part) = "" Then Continue For
            Dim Code As Long
            If Not Long.TryParse(Trim(Part), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, Code) Then
                Throw New ArgumentException("Invalid reference code list.", "Codes")
            End If
            ' The output is produced from the parsed number rather than the input text, so only
            ' digits, a leading minus sign and the joining commas reach the SQL.
            Parts.Add(Code.ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", Parts)
    End Function

End Class
