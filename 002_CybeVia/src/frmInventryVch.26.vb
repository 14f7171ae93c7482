' Rebuilds an inventory voucher's item grid from pending job-work records. It clears this form's
' temporary job rows, groups the pending detail rows of the chosen refcodes by refcode and item,
' and fills one grid row per group. For each group it runs the item entry on the row and writes
' quantities and a costed price. It then copies every method-1 detail row of the group into
' VchItemParameterDetails, and again into vchjobdetails as method-2 rows tied to the current
' voucher, and finishes with a VchBinItem row for the listed voucher types. The temporary rows are
' keyed by FormID and by the 1-based grid serial GridSrNo + 1, which is what keeps each table
' lined up with its grid row.
Imports System.Data.SqlClient
Imports pkWinTools
Imports AxWBCXCLib
Imports GALRAZO
Imports CybeVia.NewGlobalConstant
Imports CybeVia.RadarInventoryUDT
Imports System.Math
Imports CybeVia.vbFactController
Imports CybeVia.InventryVoucherUDT
Imports CybeVia.AccountVoucherUDT
Imports ADODB

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only PendingRefCode drives the queries; it reaches the grouping query's IN list through
    ''' RefCodeList. The grid is filled from row 0 upward, one row per refcode/item group.
    ''' </summary>
    Private Sub LoadPendingJobWork(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")

        Dim GridSrNo As Integer
        Dim DetailSrNo As Integer

        Dim Rs As ADODB.Recordset
        Dim Rs1 As ADODB.Recordset
        Dim Rs2 As ADODB.Recordset
        Dim sql_str As String
        Dim Arr As String()

        Arr = Split(PendingVchCode, ",")

        Dim splitStr As String()

        splitStr = Split(PendingItemSrno, ",")

        ' Removes every VchJobDetails row carrying this form's FormID before any are written, so a
        ' repeated load does not keep method-2 rows from an earlier run.
        C_EQ.RunTmpSqlQueryExecute("Delete from VchJobDetails where  FormID = '" & FormID & "'", 1)

        Rs2 = New ADODB.Recordset
        Rs2.CursorLocation = CursorLocationEnum.adUseClient
        Rs = New ADODB.Recordset
        Rs.CursorLocation = CursorLocationEnum.adUseClient
        Rs1 = New ADODB.Recordset
        Rs1.CursorLocation = CursorLocationEnum.adUseClient

        ' Sums v3, v8 and v13 per refcode and item for RecType 800 rows. The scalar subqueries
        ' pick the lowest voucher code, serial and item serial of the refcode's method-1 rows
        ' only to order the grid. Refcodes pass through
        ' RefCodeList, so only integers reach the IN list.
        Rs2 = C_EQ.RunSqlQueryReturn("select * from ( select refcode,itemsrno,MasterCode1,sum(v3) as mqty , sum(v8) as aqty, sum(v13) as sqty , (Select min(vchcode) from vchjobdetails where    RecType = 800 and refcode =v.refcode and method = 1 ) as tmpVchode  , (Select min(Srno) from vchjobdetails where    RecType = 800 and refcode =v.refcode  and method = 1 ) as tmpsrno, (Select min(ItemSrno) from vchjobdetails where     RecType = 800 and refcode =v.refcode  and method = 1 ) as tmpItemsrono from vchjobdetails   as v where   RecType = 800 and  refcode in ( " & RefCodeList(PendingRefCode) & ") group by refcode,itemsrno,MasterCode1,refcode ) as v order by refcode,tmpVchode,tmpItemsrono,tmpsrno", 1)

        ' Raised before the loop and left set for the whole load; this method does not clear it.
        tmpEnterFromListMasters = True
        ' GridSrNo is the 0-based grid row index; every table below stores it as GridSrNo + 1.
        GridSrNo = 0

        DetailSrNo = 1

        ' One pass per refcode/item group from Rs2, in the query's sort order, and each pass fills
        ' the next grid row.
        While (Not Rs2.EOF)


            ' Rows(GridSrNo) is indexed directly, so the grid must already hold that row when the
            ' group is reached.
            KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(Rs2.Fields("MasterCode1").Value)


            ' The item name, current cell and tmpR1 are set before the item entry runs, so they
            ' already point at this row when it executes.
            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_ItmName).Value
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_ItmName)

            tmpR1 = GridSrNo
            Dim t2 As New Task(AddressOf ListMasters_ItemToRow)
            ' RunSynchronously runs the item entry on this thread and returns after it finishes, so
            ' the quantity and price cells below are written after it.
            t2.RunSynchronously()


            ' Qty and MainQty both take the group's summed v3, while AltQty and SubQty take the
            ' summed v8 and v13, each formatted to its configured decimals. These grid values keep
            ' their sign, unlike the absolute values written to the tables below.
            KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_Qty).Value = KPQuantityFormat(Rs2.Fields("mqty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_MainQty).Value = KPQuantityFormat(Rs2.Fields("mqty").Value, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_AltQty).Value = KPQuantityFormat(Rs2.Fields("aqty").Value, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_SubQty).Value = KPQuantityFormat(Rs2.Fields("sqty").Value, ConfInventoryVij.SubUnitDecimal)

            ' The price is zeroed and mirrored into the net price first, so both cells hold a
            ' defined 0 until the costed price replaces them.
            KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)

            ' The cost price comes from C_MS.ItemCosting, called with the group's item code, the
            ' material centre code looked up from txtMatCent2's name, the voucher date and the
            ' grid quantity written just above.
            KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_ListPriceMU).Value = C_MS.ItemCosting(KPCurrencyFormat(Rs2.Fields("mastercode1").Value, 2), C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0), vchData.VchDate, KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_Qty).Value, 0, 0)
            KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)

            ' Recomputes the row from the new price and quantity. loadGridChanges then applies the
            ' row, and DoEvents processes pending window messages so the grid repaints between
            ' groups.
            GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
            GridEditCalculate(GrdTag_MainQty, 0, False)
            GridEditCalculate(GrdTag_ListPriceMU, 0, False)

            loadGridChanges(GridSrNo, 0, False)
            System.Windows.Forms.Application.DoEvents()


            ' For JW_ChallanInward the detail rows are limited to RecType 800, the same filter the
            ' grouping query uses; other voucher types read method-1 rows of any RecType.
            If InventryVchtype = RecType.JW_ChallanInward Then

                Rs = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where   method = 1 and  RecType = 800 and   refcode = " & Rs2.Fields("Refcode").Value & " and itemsrno = " & Rs2.Fields("itemsrno").Value, 1)

            Else

                Rs = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where   method = 1 and     refcode = " & Rs2.Fields("Refcode").Value & " and itemsrno = " & Rs2.Fields("itemsrno").Value, 1)

            End If


            ' Writes one VchItemParameterDetails row per method-1 detail row of this refcode and item.
            While (Not Rs.EOF)

                Dim DetailItemDefInsVch As New List(Of Galaxy)

                DetailItemDefInsVch.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                ' VchCode and Rectype are written as 0 here, unlike the vchjobdetails rows below,
                ' which carry vchData.VchCode; FormID and ItemSrno are what link these rows to the
                ' grid row.
                DetailItemDefInsVch.Add(New Galaxy("VchCode", 0))
                DetailItemDefInsVch.Add(New Galaxy("Vchtype", InventryVchtype))

                DetailItemDefInsVch.Add(New Galaxy("Rectype", 0))
                DetailItemDefInsVch.Add(New Galaxy("VchNo", "''"))
                ' Dates are written as #dd-MMM-yyyy# literals of the voucher date; ExpDated and
                ' MfgDated below use the same date.
                DetailItemDefInsVch.Add(New Galaxy("VchDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                DetailItemDefInsVch.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))


                DetailItemDefInsVch.Add(New Galaxy("ItemCode", Rs.Fields("MasterCode1").Value))
                DetailItemDefInsVch.Add(New Galaxy("MasterCode1", 201))
                DetailItemDefInsVch.Add(New Galaxy("MasterCode2", Rs.Fields("MasterCode2").Value))
                DetailItemDefInsVch.Add(New Galaxy("TargetMC", 201))
                DetailItemDefInsVch.Add(New Galaxy("TargetBin", 1395))
                DetailItemDefInsVch.Add(New Galaxy("BinCode", 1395))


                ' ItemSrno is the 1-based grid row and Srno is always 1, so every detail row of
                ' one group shares the same ItemSrno/Srno pair.
                DetailItemDefInsVch.Add(New Galaxy("ItemSrno", GridSrNo + 1))
                DetailItemDefInsVch.Add(New Galaxy("Srno", 1))

                ' Quantities are stored as absolute values, so v3 = -5 is written as MainQty 5.
                ' AltQty and SubQty below follow the same rule with v8 and v13.
                If (Rs.Fields("v3").Value < 0) Then
                    DetailItemDefInsVch.Add(New Galaxy("MainQty", Rs.Fields("v3").Value * (-1)))
                Else
                    DetailItemDefInsVch.Add(New Galaxy("MainQty", Rs.Fields("v3").Value))
                End If


                ' MainPrice, ListPrice and SalePrice1 to SalePrice3 all take the unit price v5;
                ' AltPrice and SubPrice take v10 and v19.
                DetailItemDefInsVch.Add(New Galaxy("MainPrice", Rs.Fields("v5").Value))

                If (Rs.Fields("v8").Value < 0) Then
                    DetailItemDefInsVch.Add(New Galaxy("AltQty", Rs.Fields("v8").Value * (-1)))
                Else
                    DetailItemDefInsVch.Add(New Galaxy("AltQty", Rs.Fields("v8").Value))

                End If

                DetailItemDefInsVch.Add(New Galaxy("AltPrice", Rs.Fields("v10").Value))
                If (Rs.Fields("v13").Value < 0) Then
                    DetailItemDefInsVch.Add(New Galaxy("SubQty", Rs.Fields("v13").Value * (-1)))
                Else
                    DetailItemDefInsVch.Add(New Galaxy("SubQty", Rs.Fields("v13").Value))
                End If

                DetailItemDefInsVch.Add(New Galaxy("SubPrice", Rs.Fields("v19").Value))
                DetailItemDefInsVch.Add(New Galaxy("MRP", 0))

                DetailItemDefInsVch.Add(New Galaxy("SalePrice1", Rs.Fields("v5").Value))
                DetailItemDefInsVch.Add(New Galaxy("SalePrice2", Rs.Fields("v5").Value))
                DetailItemDefInsVch.Add(New Galaxy("SalePrice3", Rs.Fields("v5").Value))
                DetailItemDefInsVch.Add(New Galaxy("Narration", "''"))
                DetailItemDefInsVch.Add(New Galaxy("Para1", KP_StringValue(Rs.Fields("Para1").Value)))
                DetailItemDefInsVch.Add(New Galaxy("Para2", KP_StringValue(Rs.Fields("Para2").Value)))
                DetailItemDefInsVch.Add(New Galaxy("Para3", KP_StringValue(Rs.Fields("Para3").Value)))
                DetailItemDefInsVch.Add(New Galaxy("Para4", KP_StringValue(Rs.Fields("Para4").Value)))
                DetailItemDefInsVch.Add(New Galaxy("Para5", KP_StringValue(Rs.Fields("Para5").Value)))
                DetailItemDefInsVch.Add(New Galaxy("TrackingID", KP_StringValue("")))

                DetailItemDefInsVch.Add(New Galaxy("ListPrice", Rs.Fields("v5").Value))
                DetailItemDefInsVch.Add(New Galaxy("Discount", 0))
                DetailItemDefInsVch.Add(New Galaxy("Markup", 0))
                DetailItemDefInsVch.Add(New Galaxy("Amount", 0))
                DetailItemDefInsVch.Add(New Galaxy("BCN", "''"))
                DetailItemDefInsVch.Add(New Galaxy("AutoBCN", 0))
                DetailItemDefInsVch.Add(New Galaxy("LotNo", 1))
                ' Supplier takes the same MasterCode2 value as the MasterCode2 column above.
                DetailItemDefInsVch.Add(New Galaxy("Supplier", Rs.Fields("MasterCode2").Value))
                ' v1, v3 and v5 all get quantity × price, negated when v3 is negative. For
                ' example, v3 = -5 and v5 = 20 give 100. Only the sign of v3 is tested.
                If (Rs.Fields("v3").Value < 0) Then
                    DetailItemDefInsVch.Add(New Galaxy("v1", Rs.Fields("v3").Value * Rs.Fields("v5").Value * (-1)))
                    DetailItemDefInsVch.Add(New Galaxy("v3", Rs.Fields("v3").Value * Rs.Fields("v5").Value * (-1)))
                    DetailItemDefInsVch.Add(New Galaxy("v5", Rs.Fields("v3").Value * Rs.Fields("v5").Value * (-1)))
                Else
                    DetailItemDefInsVch.Add(New Galaxy("v1", Rs.Fields("v3").Value * Rs.Fields("v5").Value))
                    DetailItemDefInsVch.Add(New Galaxy("v3", Rs.Fields("v3").Value * Rs.Fields("v5").Value))
                    DetailItemDefInsVch.Add(New Galaxy("v5", Rs.Fields("v3").Value * Rs.Fields("v5").Value))
                End If
                DetailItemDefInsVch.Add(New Galaxy("v2", 0))
                ' v4 holds the unit price v5, while v1, v3 and v5 hold the line amount.
                DetailItemDefInsVch.Add(New Galaxy("v4", Rs.Fields("v5").Value))
                DetailItemDefInsVch.Add(New Galaxy("ExpDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                DetailItemDefInsVch.Add(New Galaxy("MfgDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
                DetailItemDefInsVch.Add(New Galaxy("BatchNo", "''"))

                Dim ColumnName As String
                Dim ColumnValue As String

                ColumnName = ""
                ColumnValue = ""
                Dim tmpStr As String = " INSERT INTO VchItemParameterDetails  ("


                ' Names and values are joined in two passes over the same list, so the n-th column
                ' lines up with the n-th value. Values are appended verbatim, so each must already
                ' be valid SQL text, such as the "''" and #date# literals above.
                For i As Integer = 0 To DetailItemDefInsVch.Count - 1
                    With DetailItemDefInsVch(i)
                        If i > 0 Then tmpStr += ","
                        tmpStr += .ColumnName
                    End With
                Next


                tmpStr += ") values ( "

                For i As Integer = 0 To DetailItemDefInsVch.Count - 1
                    With DetailItemDefInsVch(i)
                        If i > 0 Then tmpStr += ","
                        tmpStr += .ColumnValue
                    End With
                Next
                tmpStr += " )"
                C_EQ.RunTmpSqlQueryExecute(tmpStr, 1)

                ' After each detail row the grid price is replaced by that row's v5 and the row is
                ' recalculated. The group's last detail row therefore sets the final list price,
                ' replacing the costed price written earlier.
                KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Rs.Fields("v5").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(GridSrNo).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)

                GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)

                GridEditCalculate(GrdTag_ListPriceMU, 0, False)

                loadGridChanges(GridSrNo, 0, False)

                System.Windows.Forms.Application.DoEvents()
                DetailSrNo = DetailSrNo + 1
                Rs.MoveNext()
            End While

            ' The same detail rows are read again from the start for the second pass, with SrNo
            ' numbering restarting at 1.
            DetailSrNo = 1
            If InventryVchtype = RecType.JW_ChallanInward Then

                Rs = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where    method = 1 and RecType = 800 and   refcode = " & Rs2.Fields("Refcode").Value & " and itemsrno = " & Rs2.Fields("itemsrno").Value, 1)

            Else

                Rs = C_EQ.RunSqlQueryReturn("select * from vchjobdetails  where    method = 1 and   refcode = " & Rs2.Fields("Refcode").Value & " and itemsrno = " & Rs2.Fields("itemsrno").Value, 1)

            End If


            ' Copies each detail row into vchjobdetails as a method-2 row for the current voucher.
            ' Because every detail read filters on method = 1, these new rows are not picked up as
            ' detail rows of later groups.
            While (Not Rs.EOF)

                Dim columnInsDetailJobVch As New List(Of Galaxy)


                columnInsDetailJobVch.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                ' Unlike the parameter rows, these rows carry the current voucher's code, type and
                ' number from vchData.
                columnInsDetailJobVch.Add(New Galaxy("VchCode", KP_LongValue(vchData.VchCode)))
                columnInsDetailJobVch.Add(New Galaxy("VchType", vchData.VchType))
                columnInsDetailJobVch.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))



                columnInsDetailJobVch.Add(New Galaxy("MasterCode", Rs.Fields("MasterCode").Value))
                columnInsDetailJobVch.Add(New Galaxy("ItemSrNo", Rs.Fields("ItemSrNo").Value))
                columnInsDetailJobVch.Add(New Galaxy("JobID", KP_StringValue(Rs.Fields("JobID").Value)))

                columnInsDetailJobVch.Add(New Galaxy("GridSrNo", GridSrNo + 1))
                ' The job text boxes are overwritten for every detail row, so after the load they
                ' show the job ID, due date and process of the last row read.
                txtJobID.TextBox1.Text = Rs.Fields("JobID").Value
                ' DueDated goes through CDate, which throws on a Null value, so each detail row
                ' needs a due date.
                txtJobDueDate2.TextBox1.Text = Format(CDate(Rs.Fields("DueDated").Value), "dd-MM-yyyy")
                txtJobDueDate2.TextDateBefore = Rs.Fields("DueDated").Value
                txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(Rs.Fields("ProcessID").Value)

                ' SrNo counts 1, 2, 3 and so on across this grid row's detail rows, because
                ' DetailSrNo was reset before this loop.
                columnInsDetailJobVch.Add(New Galaxy("SrNo", DetailSrNo))
                columnInsDetailJobVch.Add(New Galaxy("Method", 2))
                columnInsDetailJobVch.Add(New Galaxy("DueDated", "#" & Format(CDate(Rs.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
                columnInsDetailJobVch.Add(New Galaxy("ProcessID", Rs.Fields("ProcessID").Value))

                ' These totals are summed over the whole refcode, not only this item, and for
                ' JW_ChallanInward only over RecType 800 rows. For example, refcode rows with v3
                ' of -4 and -6 give mqty -10, which is written as v1 = v3 = 10.
                If (InventryVchtype = RecType.JW_ChallanInward) Then
                    Rs1 = C_EQ.RunSqlQueryReturn("select sum(v3) as mqty,sum(v8) as aqty,sum(v13) as sqty from vchjobdetails  where   RecType = 800 and     refcode =  " & Rs.Fields("Refcode").Value, 1)
                Else
                    Rs1 = C_EQ.RunSqlQueryReturn("select sum(v3) as mqty,sum(v8) as aqty,sum(v13) as sqty from vchjobdetails  where      refcode =  " & Rs.Fields("Refcode").Value, 1)
                End If

                columnInsDetailJobVch.Add(New Galaxy("Refcode", Rs.Fields("Refcode").Value))
                columnInsDetailJobVch.Add(New Galaxy("MasterCode1", Rs.Fields("MasterCode1").Value))
                columnInsDetailJobVch.Add(New Galaxy("MasterCode2", Rs.Fields("MasterCode2").Value))
                columnInsDetailJobVch.Add(New Galaxy("MasterCode3", Rs.Fields("MasterCode3").Value))

                If (Rs1.Fields("mqty").Value < 0) Then
                    columnInsDetailJobVch.Add(New Galaxy("v1", Rs1.Fields("mqty").Value * (-1)))
                Else
                    columnInsDetailJobVch.Add(New Galaxy("v1", Rs1.Fields("mqty").Value))
                End If

                ' v2, v4 to v7, v9 to v12 and v14 to v19 are copied unchanged from the detail row;
                ' only v1, v3, v8 and v13 take the refcode totals.
                columnInsDetailJobVch.Add(New Galaxy("v2", Rs.Fields("v2").Value))

                If (Rs1.Fields("mqty").Value < 0) Then
                    columnInsDetailJobVch.Add(New Galaxy("v3", Rs1.Fields("mqty").Value * (-1)))
                Else
                    columnInsDetailJobVch.Add(New Galaxy("v3", Rs1.Fields("mqty").Value))
                End If

                columnInsDetailJobVch.Add(New Galaxy("v4", Rs.Fields("v4").Value))
                columnInsDetailJobVch.Add(New Galaxy("v5", Rs.Fields("v5").Value))
                columnInsDetailJobVch.Add(New Galaxy("v6", Rs.Fields("v6").Value))
                columnInsDetailJobVch.Add(New Galaxy("v7", Rs.Fields("v7").Value))

                If (Rs1.Fields("aqty").Value < 0) Then
                    columnInsDetailJobVch.Add(New Galaxy("v8", Rs1.Fields("aqty").Value * (-1)))
                Else
                    columnInsDetailJobVch.Add(New Galaxy("v8", Rs1.Fields("aqty").Value))
                End If

                columnInsDetailJobVch.Add(New Galaxy("v9", Rs.Fields("v9").Value))
                columnInsDetailJobVch.Add(New Galaxy("v10", Rs.Fields("v10").Value))
                columnInsDetailJobVch.Add(New Galaxy("v11", Rs.Fields("v11").Value))
                columnInsDetailJobVch.Add(New Galaxy("v12", Rs.Fields("v12").Value))

                If (Rs1.Fields("sqty").Value < 0) Then
                    columnInsDetailJobVch.Add(New Galaxy("v13", Rs1.Fields("sqty").Value * (-1)))
                Else
                    columnInsDetailJobVch.Add(New Galaxy("v13", Rs1.Fields("sqty").Value))
                End If


                columnInsDetailJobVch.Add(New Galaxy("v14", Rs.Fields("v14").Value))
                columnInsDetailJobVch.Add(New Galaxy("v15", Rs.Fields("v15").Value))
                columnInsDetailJobVch.Add(New Galaxy("v16", Rs.Fields("v16").Value))
                columnInsDetailJobVch.Add(New Galaxy("v17", Rs.Fields("v17").Value))
                columnInsDetailJobVch.Add(New Galaxy("v18", Rs.Fields("v18").Value))
                columnInsDetailJobVch.Add(New Galaxy("v19", Rs.Fields("v19").Value))
                columnInsDetailJobVch.Add(New Galaxy("Remarks", KP_StringValue(Rs.Fields("Remarks").Value)))
                ' RecType, EnableParaBom and the Para columns keep the source row's values, so the
                ' copy differs from its source mainly in Method, SrNo, GridSrNo, voucher fields
                ' and the total columns.
                columnInsDetailJobVch.Add(New Galaxy("RecType", Rs.Fields("RecType").Value))
                columnInsDetailJobVch.Add(New Galaxy("EnableParaBom", Rs.Fields("EnableParaBom").Value))
                columnInsDetailJobVch.Add(New Galaxy("Para1", KP_StringValue(Rs.Fields("Para1").Value)))
                columnInsDetailJobVch.Add(New Galaxy("Para2", KP_StringValue(Rs.Fields("Para2").Value)))
                columnInsDetailJobVch.Add(New Galaxy("Para3", KP_StringValue(Rs.Fields("Para3").Value)))
                columnInsDetailJobVch.Add(New Galaxy("Para4", KP_StringValue(Rs.Fields("Para4").Value)))
                columnInsDetailJobVch.Add(New Galaxy("Para5", KP_StringValue(Rs.Fields("Para5").Value)))
                Dim ColumnN As String
                Dim ColumnV As String
                ColumnN = ""
                ColumnV = ""
                Dim tmpStr As String = " INSERT INTO vchjobdetails ("


                ' Same two-pass join as the parameter insert, so column order and value order stay
                ' matched.
                For i As Integer = 0 To columnInsDetailJobVch.Count - 1
                    With columnInsDetailJobVch(i)
                        If i > 0 Then tmpStr += ","
                        tmpStr += .ColumnName
                    End With
                Next


                tmpStr += ") values ( "

                For i As Integer = 0 To columnInsDetailJobVch.Count - 1
                    With columnInsDetailJobVch(i)
                        If i > 0 Then tmpStr += ","
                        tmpStr += .ColumnValue
                    End With
                Next


                tmpStr += " )"
                C_EQ.RunTmpSqlQueryExecute(tmpStr, 1)

                DetailSrNo = DetailSrNo + 1
                Rs.MoveNext()

            End While

            ' Removes any bin row already stored for this grid row, so reloading a group replaces
            ' its bin entry instead of adding a second one.
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchBinItem where  FormID = '" & FormID & "' and   GridSrNo  = " & GridSrNo + 1, 1)

            ' Every branch below builds the same VchBinItem insert: SrNo 1, the item, the
            ' voucher's material centre and its default bin, the group's signed quantity sums in
            ' V1 to V3, and zeros for V4 to V6, BranchCode and Rectype. The voucher type only
            ' decides whether a bin row is written.
            If InventryVchtype = RecType.SaleChallan Then
                sql_str = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql_str += " '" & FormID & "'," & GridSrNo + 1 & ", " & 1 & "," & Rs2.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(Rs2.Fields("mqty").Value) & "," & CDbl(Rs2.Fields("aqty").Value) & " ," & CDbl(Rs2.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                sql_str += " )"
            ElseIf InventryVchtype = RecType.SaleReturn Then
                sql_str = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql_str += " '" & FormID & "'," & GridSrNo + 1 & ", " & 1 & "," & Rs2.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(Rs2.Fields("mqty").Value) & "," & CDbl(Rs2.Fields("aqty").Value) & " ," & CDbl(Rs2.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                sql_str += " )"
            ElseIf InventryVchtype = RecType.PurchaseChallan Then
                sql_str = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql_str += " '" & FormID & "'," & GridSrNo + 1 & ", " & 1 & "," & Rs2.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(Rs2.Fields("mqty").Value) & "," & CDbl(Rs2.Fields("aqty").Value) & " ," & CDbl(Rs2.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                sql_str += " )"
            ElseIf InventryVchtype = RecType.PurchaseReturn Then
                sql_str = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql_str += " '" & FormID & "'," & GridSrNo + 1 & ", " & 1 & "," & Rs2.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(Rs2.Fields("mqty").Value) & "," & CDbl(Rs2.Fields("aqty").Value) & " ," & CDbl(Rs2.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                sql_str += " )"
            ElseIf InventryVchtype = RecType.RepairInward Or InventryVchtype = RecType.RepairOutward Then
                sql_str = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql_str += " '" & FormID & "'," & GridSrNo + 1 & ", " & 1 & "," & Rs2.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(Rs2.Fields("mqty").Value) & "," & CDbl(Rs2.Fields("aqty").Value) & " ," & CDbl(Rs2.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                sql_str += " )"
            ElseIf InventryVchtype = RecType.StockIn Then
                sql_str = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql_str += " '" & FormID & "'," & GridSrNo + 1 & ", " & 1 & "," & Rs2.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(Rs2.Fields("mqty").Value) & "," & CDbl(Rs2.Fields("aqty").Value) & " ," & CDbl(Rs2.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                sql_str += " )"
            ElseIf InventryVchtype = RecType.JW_ChallanInward Then
                sql_str = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql_str += " '" & FormID & "'," & GridSrNo + 1 & ", " & 1 & " ," & Rs2.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(Rs2.Fields("mqty").Value) & "," & CDbl(Rs2.Fields("aqty").Value) & " ," & CDbl(Rs2.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                sql_str += " )"

            ElseIf InventryVchtype = RecType.DispatchNote Then
                ' DispatchNote jumps past all branches, so it never gets a bin row.
                GoTo skiiiii
            ElseIf InventryVchtype = RecType.DeliveryNote Then
                sql_str = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql_str += " '" & FormID & "'," & GridSrNo + 1 & ", " & 1 & " ," & Rs2.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(Rs2.Fields("mqty").Value) & "," & CDbl(Rs2.Fields("aqty").Value) & " ," & CDbl(Rs2.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                sql_str += " )"
            ElseIf InventryVchtype = RecType.JW_ChallanGreyInward Then
                sql_str = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql_str += " '" & FormID & "'," & GridSrNo + 1 & ", " & 1 & " ," & Rs2.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(Rs2.Fields("mqty").Value) & "," & CDbl(Rs2.Fields("aqty").Value) & " ," & CDbl(Rs2.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                sql_str += " )"
            ElseIf InventryVchtype = RecType.JW_ChallanIssue Then
                sql_str = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql_str += " '" & FormID & "'," & GridSrNo + 1 & ", " & 1 & " ," & Rs2.Fields("MasterCode1").Value & "," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & CDbl(Rs2.Fields("mqty").Value) & "," & CDbl(Rs2.Fields("aqty").Value) & " ," & CDbl(Rs2.Fields("sqty").Value) & " ," & 0 & "," & 0 & "," & 0 & ",0,0  "
                sql_str += " )"
            End If
skiiiii:

            ' When no branch has assigned sql_str, as with DispatchNote or an unlisted voucher
            ' type, it is Nothing, which VB's <> treats as equal to "", so no insert runs.
            If sql_str <> "" Then C_EQ.RunTmpSqlQueryExecute(sql_str, 1)
            System.Windows.Forms.Application.DoEvents()
            ' Moves to the next grid row before the next group is read.
            GridSrNo = GridSrNo + 1

            Rs2.MoveNext()

        End While

    End Sub




End Class
