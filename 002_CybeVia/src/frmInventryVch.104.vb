' Fills the voucher grid from finished-goods tracking rows whose reference codes are in a pending
' list. Those rows are grouped by item, process and job, plus tracking id when tracking numbers
' are shown. Each group whose summed main quantity is positive takes one grid row. The item is
' loaded into that row through the master-list routine, and the summed quantities are written into
' its cells. Every matching tracking row is copied into per-form TrackFinishGoods and
' TrackFinishGoods2 rows, and the source FGParameterDetails of each are copied into
' VchItemParameterDetails. The per-form rows for FormID are deleted first, and tmpRow is advanced
' by reference so the caller learns the next free row.
Imports GALRAZO
Imports System.Data.SqlClient
Imports CybeVia.GlobalVariables
Imports CybeVia.GlobalConstant
Imports BarcodeLib.Barcode.Linear
Imports CybeVia.NewGlobalConstant
Imports System.Threading.Tasks
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form
#Region " Cut Of Grid Rows "
    ''' <summary>
    ''' PendingRefCode is spliced inside "in ( ... )", so it must already be a comma-separated list
    ''' of SQL values. tmpRow is the first row to fill and, on return, the row after the last one
    ''' filled. Only the pairs AdjRectype 41 with TmpVchtype 4, and 41 with 11, change how tracking
    ''' rows are matched. Every other pair, including the default 0 and 0, matches by item, process
    ''' and job.
    ''' </summary>
    Private Sub TrackFinishGood_ItemWise_Consolidate(ByRef PendingRefCode As String, ByRef tmpRow As Integer, Optional ByRef AdjRectype As Long = 0, Optional ByRef TmpVchtype As Long = 0)
        Dim PendingQty As Double = 0, PendingAQty As Double = 0, PendingSQty As Double = 0
        Dim ItemCount As Integer = 0
        Dim AdjDetailRs As New ADODB.Recordset
        AdjDetailRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim RsVchAdjParam As New ADODB.Recordset
        RsVchAdjParam.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim AdjDetail As New ADODB.Recordset
        Dim AdjTrackRs As New ADODB.Recordset
        ' Rebuilt for every INSERT as name/value pairs. The order of the Add calls sets the column
        ' order, and the same order is used in both halves of each statement.
        Dim RsVchParam As List(Of Galaxy)
        Dim tmpQry As String

        Dim tmpSrno As Integer, ColCount As Integer
        ' With tracking numbers shown, trackid is part of the grouping, so each tracking id gets
        ' its own grid row. Otherwise trackid comes back as the literal '' for every group, and
        ' rows differing only by tracking id are merged.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
            ' Only Method 1 rows are read as sources. The copies written below use Method 2, so
            ' they are not picked up again by this query.
            AdjDetailRs = C_EQ.RunSqlQueryReturn("select trackid,ItemCode,ProcessCode,JobId from TrackFinishGoods where   refcode in ( " + PendingRefCode + ") and method = 1  group by trackid,ItemCode,ProcessCode,JobId")
        Else
            AdjDetailRs = C_EQ.RunSqlQueryReturn("select '' as trackid,ItemCode,ProcessCode,JobId from TrackFinishGoods where   refcode in ( " + PendingRefCode + ") and method = 1  group by ItemCode,ProcessCode,JobId")
        End If
        ' Clears everything this form wrote on an earlier call before rows are added again.
        ' Without this, the per-form tables would hold duplicates for the same FormID.
        C_EQ.RunTmpSqlQueryExecute("Delete from VchItemParameterDetails where FormID = '" + FormID + "'   ")
        C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods where  FormID = '" + FormID + "' ")
        C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods2 where  FormID = '" + FormID + "' ")
        While AdjDetailRs.EOF = False
            If AdjRectype = 41 And TmpVchtype = 4 Then
                ' AdjDetail and AdjTrackRs use the same WHERE clause in each branch. This keeps
                ' the summed quantities equal to the total of the rows copied below. In this
                ' branch the match is by job, tracking id, item and process, across all reference
                ' codes.
                AdjDetail = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where    JobId   = " & SqlTextLiteral(AdjDetailRs.Fields("JobId").Value) & " and TrackID = " & SqlTextLiteral(AdjDetailRs.Fields("TrackID").Value) & " and ItemCode = " & AdjDetailRs.Fields("ItemCode").Value & " and ProcessCode = " & AdjDetailRs.Fields("ProcessCode").Value & " and adjrectype in (" & 20 & "," & 41 & "," & 11 & "," & 50 & " ," & 29 & ")  ")
                AdjTrackRs = C_EQ.RunSqlQueryReturn("select  * from TrackFinishGoods where    JobId   = " & SqlTextLiteral(AdjDetailRs.Fields("JobId").Value) & " and TrackID = " & SqlTextLiteral(AdjDetailRs.Fields("TrackID").Value) & " and ItemCode = " & AdjDetailRs.Fields("ItemCode").Value & " and ProcessCode = " & AdjDetailRs.Fields("ProcessCode").Value & " and adjrectype in (" & 20 & "," & 41 & "," & 11 & "," & 50 & " ," & 29 & ")  ")
            ElseIf AdjRectype = 41 And TmpVchtype = 11 Then
                ' This branch is limited to the pending reference codes and filters on job only.
                ' Every group sharing a job therefore gets the same totals and the same copied
                ' rows.
                AdjDetail = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   refcode in ( " & PendingRefCode & ") and JobId   = " & SqlTextLiteral(AdjDetailRs.Fields("JobId").Value) & " and adjrectype in ( " & 4 & "," & 41 & "," & 28 & ")  ")
                AdjTrackRs = C_EQ.RunSqlQueryReturn("select  * from TrackFinishGoods where   refcode in ( " & PendingRefCode & ") and JobId   = " & SqlTextLiteral(AdjDetailRs.Fields("JobId").Value) & " and adjrectype in ( " & 4 & "," & 41 & "," & 28 & ")  ")
            Else
                ' In the default branch every adjrectype and every reference code is included for
                ' the group's item, process and job.
                AdjDetail = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   ItemCode = " & AdjDetailRs.Fields("ItemCode").Value & " and ProcessCode = " & AdjDetailRs.Fields("ProcessCode").Value & " and JobId   = " & SqlTextLiteral(AdjDetailRs.Fields("JobId").Value) & " ")
                AdjTrackRs = C_EQ.RunSqlQueryReturn("select  * from TrackFinishGoods where   ItemCode = " & AdjDetailRs.Fields("ItemCode").Value & " and ProcessCode = " & AdjDetailRs.Fields("ProcessCode").Value & " and JobId   = " & SqlTextLiteral(AdjDetailRs.Fields("JobId").Value) & " ")
            End If
            ' A null sum means no tracking row matched, and a zero or negative total is also
            ' skipped. In both cases tmpRow is not advanced, so the next group fills the same grid
            ' row.
            If IsDBNull(AdjDetail.Fields("mqty").Value) OrElse AdjDetail.Fields("mqty").Value <= 0 Then
                GoTo NextRecord
            End If
            With KpGridW1.Grid
                ' A non-null sum means at least one row matched. The current record of AdjTrackRs
                ' therefore exists and supplies the tracking id and item code.
                .Rows(tmpRow).Cells(GrdTag_TrackingID).Value = AdjTrackRs.Fields("TrackID").Value
                .Rows(tmpRow).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(AdjTrackRs.Fields("ItemCode").Value)
                ' The item name is placed in the ListMasters box and the current cell is set, with
                ' tmpEnterFromListMasters raised. ListMasters_ItemToRow then loads the item into
                ' this row as if it were picked from the list.
                ListMasters.TextBox1.Text = CStr(.Rows(tmpRow).Cells(GrdTag_ItmName).Value)
                .CurrentCell = .Rows(tmpRow).Cells(GrdTag_ItmName)

                tmpEnterFromListMasters = True
                Dim t1 As New Task(AddressOf ListMasters_ItemToRow)
                ' RunSynchronously blocks until ListMasters_ItemToRow finishes, so the item is in
                ' place before the quantities below are written. DoEvents then lets pending UI
                ' messages run.
                t1.RunSynchronously()
                Application.DoEvents()
                ' Qty and MainQty both take the summed v1. The alternate and sub quantities take
                ' v2 and v3, each formatted with its own configured decimals.
                .Rows(tmpRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(CStr(AdjDetail.Fields("mqty").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
                .Rows(tmpRow).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(AdjDetail.Fields("mqty").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
                .Rows(tmpRow).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(AdjDetail.Fields("aqty").Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                .Rows(tmpRow).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(AdjDetail.Fields("sqty").Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' Recalculation runs from the SubQty cell only after all three quantities are set.
                GridCellEditCalculate(GrdTag_SubQty)
            End With
            ' Each matching tracking row is copied under this form. Srno and ItemSrNo use the
            ' one-based grid row, so row index 2 is stored as 3.
            While AdjTrackRs.EOF = False
                RsVchParam = New List(Of Galaxy)
                RsVchParam.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                RsVchParam.Add(New Galaxy("Srno", CStr(tmpRow + 1)))
                RsVchParam.Add(New Galaxy("vchcode", 0))
                ' Dates are formatted dd-MMM-yyyy and wrapped in # characters. The value is used
                ' as the SQL text of the column.
                RsVchParam.Add(New Galaxy("Dated", "#" + Format(CDate(AdjTrackRs.Fields("Dated").Value), "dd-MMM-yyyy") + "#"))
                RsVchParam.Add(New Galaxy("DueDated", "#" + Format(CDate(AdjTrackRs.Fields("DueDated").Value), "dd-MMM-yyyy") + "#"))
                RsVchParam.Add(New Galaxy("RecType", CStr(AdjTrackRs.Fields("RecType").Value)))
                RsVchParam.Add(New Galaxy("AdjRecType", CStr(AdjTrackRs.Fields("AdjRecType").Value)))
                RsVchParam.Add(New Galaxy("SeriesCode", CStr(vchData.SeriesCode)))
                RsVchParam.Add(New Galaxy("vchtype", CStr(vchData.VchType)))
                RsVchParam.Add(New Galaxy("Method", CStr(2)))
                ' ItemCode and ProcessCode come from the group record, while the remaining values
                ' come from the tracking record being copied.
                RsVchParam.Add(New Galaxy("ItemCode", CStr(AdjDetailRs.Fields("ItemCode").Value)))
                RsVchParam.Add(New Galaxy("ProcessCode", CStr(AdjDetailRs.Fields("ProcessCode").Value)))
                RsVchParam.Add(New Galaxy("v1", CStr(KP_DoubleValue(CStr(AdjTrackRs.Fields("v1").Value)))))
                RsVchParam.Add(New Galaxy("v2", CStr(KP_DoubleValue(CStr(AdjTrackRs.Fields("v2").Value)))))
                RsVchParam.Add(New Galaxy("v3", CStr(KP_DoubleValue(CStr(AdjTrackRs.Fields("v3").Value)))))
                RsVchParam.Add(New Galaxy("v4", CStr(AdjTrackRs.Fields("v4").Value)))
                RsVchParam.Add(New Galaxy("v5", CStr(AdjTrackRs.Fields("v5").Value)))
                RsVchParam.Add(New Galaxy("v6", CStr(AdjTrackRs.Fields("v6").Value)))
                RsVchParam.Add(New Galaxy("v7", CStr(AdjTrackRs.Fields("v7").Value)))
                RsVchParam.Add(New Galaxy("v8", CStr(AdjTrackRs.Fields("v8").Value)))
                RsVchParam.Add(New Galaxy("v9", CStr(AdjTrackRs.Fields("V9").Value)))
                RsVchParam.Add(New Galaxy("v10", CStr(AdjTrackRs.Fields("V10").Value)))
                ' Par2 to Par5 are copied only when Par1 is non-null. When Par1 is null, all five
                ' are written as empty text.
                If IsDBNull(AdjTrackRs.Fields("Par1").Value) = False Then
                    RsVchParam.Add(New Galaxy("Par1", KP_StringValue(CStr(AdjTrackRs.Fields("Par1").Value))))
                    RsVchParam.Add(New Galaxy("Par2", KP_StringValue(CStr(AdjTrackRs.Fields("Par2").Value))))
                    RsVchParam.Add(New Galaxy("Par3", KP_StringValue(CStr(AdjTrackRs.Fields("Par3").Value))))
                    RsVchParam.Add(New Galaxy("Par4", KP_StringValue(CStr(AdjTrackRs.Fields("Par4").Value))))
                    RsVchParam.Add(New Galaxy("Par5", KP_StringValue(CStr(AdjTrackRs.Fields("Par5").Value))))
                Else
                    RsVchParam.Add(New Galaxy("Par1", KP_StringValue("")))
                    RsVchParam.Add(New Galaxy("Par2", KP_StringValue("")))
                    RsVchParam.Add(New Galaxy("Par3", KP_StringValue("")))
                    RsVchParam.Add(New Galaxy("Par4", KP_StringValue("")))
                    RsVchParam.Add(New Galaxy("Par5", KP_StringValue("")))
                End If
                RsVchParam.Add(New Galaxy("JobId", KP_StringValue(CStr(AdjTrackRs.Fields("JobId").Value))))
                RsVchParam.Add(New Galaxy("PartyCode", CStr(AdjTrackRs.Fields("PartyCode").Value)))
                RsVchParam.Add(New Galaxy("RefCode", CStr(AdjTrackRs.Fields("RefCode").Value)))
                ' MCCode, TrackJobCard and TrackID are left out of the INSERT entirely when the
                ' source value is null.
                If IsDBNull(AdjTrackRs.Fields("MCCode").Value) = False Then
                    RsVchParam.Add(New Galaxy("MCCode", CStr(AdjTrackRs.Fields("MCCode").Value)))
                End If
                If IsDBNull(AdjTrackRs.Fields("TrackJobCard").Value) = False Then
                    RsVchParam.Add(New Galaxy("TrackJobCard", KP_StringValue(CStr(AdjTrackRs.Fields("TrackJobCard").Value))))
                End If
                If IsDBNull(AdjTrackRs.Fields("TrackID").Value) = False Then
                    RsVchParam.Add(New Galaxy("TrackID", KP_StringValue(CStr(AdjTrackRs.Fields("TrackID").Value))))
                End If
                tmpQry = ""
                tmpQry = ""
                ' Builds the column list and then the value list from the same pairs. For example,
                ' (FormID,x),(Srno,3) gives "INSERT INTO TrackFinishGoods (FormID,Srno) values (
                ' x,3 )". Values are inserted as given, so each ColumnValue must already be SQL
                ' text.
                tmpQry = " INSERT INTO TrackFinishGoods ("
                For ColCount = 0 To RsVchParam.Count - 1
                    If ColCount > 0 Then
                        tmpQry += ","
                    End If
                    tmpQry += RsVchParam(ColCount).ColumnName
                Next
                tmpQry += ") values ( "
                For ColCount = 0 To RsVchParam.Count - 1
                    If ColCount > 0 Then
                        tmpQry += ","
                    End If
                    tmpQry += RsVchParam(ColCount).ColumnValue
                Next
                tmpQry += " )"
                C_EQ.RunTmpSqlQueryExecute(tmpQry)
                ' ItemSrNo is added only after the first INSERT. TrackFinishGoods2 therefore gets
                ' the same columns as TrackFinishGoods, plus this one.
                RsVchParam.Add(New Galaxy("ItemSrNo", CStr(tmpRow + 1)))
                tmpQry = ""
                tmpQry = ""
                tmpQry = " INSERT INTO TrackFinishGoods2 ("
                For ColCount = 0 To RsVchParam.Count - 1
                    If ColCount > 0 Then
                        tmpQry += ","
                    End If
                    tmpQry += RsVchParam(ColCount).ColumnName
                Next
                tmpQry += ") values ( "
                For ColCount = 0 To RsVchParam.Count - 1
                    If ColCount > 0 Then
                        tmpQry += ","
                    End If
                    tmpQry += RsVchParam(ColCount).ColumnValue
                Next
                tmpQry += " )"
                C_EQ.RunTmpSqlQueryExecute(tmpQry)
                ' Reads the parameter details of the source voucher line, keyed by the tracking
                ' row's vchcode and Srno.
                RsVchAdjParam = C_EQ.RunSqlQueryReturn("select * from FGParameterDetails where   vchcode in ( " & AdjTrackRs.Fields("vchcode").Value & ") and ItemSrno =  " & AdjTrackRs.Fields("Srno").Value)
                ' Parameter row numbering restarts at 1 for each tracking row copied into the same
                ' grid row.
                ItemCount = 1
                While RsVchAdjParam.EOF = False
                    ' The list is reused. From here, voucher code, type, number, date, material
                    ' centre and party come from the current voucher (vchData), not the source.
                    RsVchParam.Clear()
                    RsVchParam.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                    RsVchParam.Add(New Galaxy("VchCode", KP_LongValue(CStr(vchData.VchCode))))
                    RsVchParam.Add(New Galaxy("VchType", KP_LongValue(CStr(vchData.VchType))))
                    RsVchParam.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                    RsVchParam.Add(New Galaxy("Dated", KP_DateQry(vchData.VchDate)))
                    RsVchParam.Add(New Galaxy("ItemCode", KP_LongValue(CStr(RsVchAdjParam.Fields("ItemCode").Value))))
                    RsVchParam.Add(New Galaxy("MasterCode1", CStr(vchData.MatCent)))
                    RsVchParam.Add(New Galaxy("BinCode", CStr(C_MS.MasterMC2BinDefCode(vchData.MatCent))))
                    RsVchParam.Add(New Galaxy("ItemSrno", CStr(tmpRow + 1)))
                    RsVchParam.Add(New Galaxy("Srno", CStr(ItemCount)))
                    RsVchParam.Add(New Galaxy("MainPrice", 0))
                    RsVchParam.Add(New Galaxy("AltPrice", 0))
                    RsVchParam.Add(New Galaxy("SubPrice", 0))
                    RsVchParam.Add(New Galaxy("MRP", RsVchAdjParam.Fields("mrp").Value))
                    RsVchParam.Add(New Galaxy("SalePrice1", RsVchAdjParam.Fields("SalePrice1").Value))
                    RsVchParam.Add(New Galaxy("SalePrice2", RsVchAdjParam.Fields("SalePrice2").Value))
                    RsVchParam.Add(New Galaxy("SalePrice3", RsVchAdjParam.Fields("SalePrice3").Value))
                    RsVchParam.Add(New Galaxy("ListPrice", 0))
                    RsVchParam.Add(New Galaxy("Discount", 0))
                    RsVchParam.Add(New Galaxy("Markup", 0))
                    RsVchParam.Add(New Galaxy("Amount", 0))
                    ' When the source TrackingID is non-null and the setting is on, BCN is added
                    ' only if that id is non-empty, so an empty id adds no BCN column. In every
                    ' other case, BCN is empty text.
                    If Not IsDBNull(RsVchAdjParam.Fields("TrackingID").Value) And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry = True Then
                        If Len(RsVchAdjParam.Fields("TrackingID").Value) > 0 Then
                            RsVchParam.Add(New Galaxy("BCN", KP_StringValue(CStr(RsVchAdjParam.Fields("TrackingID").Value))))
                        End If
                    Else
                        RsVchParam.Add(New Galaxy("BCN", KP_StringValue("")))
                    End If
                    RsVchParam.Add(New Galaxy("AutoBCN", 0))
                    ' LotNo uses the same rule for the tracking id first. Failing that, it falls
                    ' back to the source LotNo when that is non-null, and then to empty text.
                    If Not IsDBNull(RsVchAdjParam.Fields("TrackingID").Value) And GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry = True Then
                        If Len(RsVchAdjParam.Fields("TrackingID").Value) > 0 Then
                            RsVchParam.Add(New Galaxy("LotNo", KP_StringValue(CStr(RsVchAdjParam.Fields("TrackingID").Value))))
                        End If
                    ElseIf Not IsDBNull(RsVchAdjParam.Fields("LotNo").Value) Then
                        RsVchParam.Add(New Galaxy("LotNo", KP_StringValue(CStr(RsVchAdjParam.Fields("LotNo").Value))))
                    Else
                        RsVchParam.Add(New Galaxy("LotNo", KP_StringValue("")))
                    End If
                    ' The null test is on the group record, but the value written is the tracking
                    ' record's TrackID. When tracking numbers are hidden, the group value is ''
                    ' rather than null, so the tracking record's id is still written.
                    If Not IsDBNull(AdjDetailRs.Fields("TrackID").Value) Then
                        RsVchParam.Add(New Galaxy("TrackingID", KP_StringValue(CStr(AdjTrackRs.Fields("TrackID").Value))))
                    Else
                        RsVchParam.Add(New Galaxy("TrackingID", KP_StringValue("")))
                    End If
                    RsVchParam.Add(New Galaxy("Narration", KP_StringValue("")))
                    If Not IsDBNull(RsVchAdjParam.Fields("Supplier").Value) Then
                        RsVchParam.Add(New Galaxy("Supplier", CStr(RsVchAdjParam.Fields("Supplier").Value)))
                    End If
                    ' The v columns are zeroed, both ExpDated and MfgDated take the voucher date,
                    ' and BatchNo is empty. Only the three quantities and Para1 to Para5 carry
                    ' over from the source parameter row.
                    RsVchParam.Add(New Galaxy("v1", 0))
                    RsVchParam.Add(New Galaxy("v2", 0))
                    RsVchParam.Add(New Galaxy("v3", 0))
                    RsVchParam.Add(New Galaxy("v4", 0))
                    RsVchParam.Add(New Galaxy("v5", 0))
                    RsVchParam.Add(New Galaxy("ExpDated", KP_DateQry(vchData.VchDate)))
                    RsVchParam.Add(New Galaxy("MfgDated", KP_DateQry(vchData.VchDate)))
                    RsVchParam.Add(New Galaxy("BatchNo", KP_StringValue("")))
                    RsVchParam.Add(New Galaxy("Rectype", KP_LongValue(CStr(AdjTrackRs.Fields("RecType").Value))))
                    RsVchParam.Add(New Galaxy("MasterCode2", KP_LongValue(CStr(vchData.Party))))
                    RsVchParam.Add(New Galaxy("MainQty", KP_DoubleValue(CStr(RsVchAdjParam.Fields("MainQty").Value))))
                    RsVchParam.Add(New Galaxy("AltQty", KP_DoubleValue(CStr(RsVchAdjParam.Fields("AltQty").Value))))
                    RsVchParam.Add(New Galaxy("SubQty", KP_DoubleValue(CStr(RsVchAdjParam.Fields("SubQty").Value))))
                    RsVchParam.Add(New Galaxy("Para1", KP_StringValue(CStr(RsVchAdjParam.Fields("Para1").Value))))
                    RsVchParam.Add(New Galaxy("Para2", KP_StringValue(CStr(RsVchAdjParam.Fields("Para2").Value))))
                    RsVchParam.Add(New Galaxy("Para3", KP_StringValue(CStr(RsVchAdjParam.Fields("Para3").Value))))
                    RsVchParam.Add(New Galaxy("Para4", KP_StringValue(CStr(RsVchAdjParam.Fields("Para4").Value))))
                    RsVchParam.Add(New Galaxy("Para5", KP_StringValue(CStr(RsVchAdjParam.Fields("Para5").Value))))
                    RsVchParam.Add(New Galaxy("NepaliDate", KP_StringValue(SetDateString_2_NepaliDateString(vchData.VchDate))))
                    ' The financial year text joins the year of FYBegin and the following year
                    ' with a hyphen, so a year N gives "N-(N+1)".
                    RsVchParam.Add(New Galaxy("NepaliFY", KP_StringValue(CStr(Year(CompanyInfoIxdatix.FYBegin)) + "-" + CStr(Year(CompanyInfoIxdatix.FYBegin) + 1))))
                    tmpQry = ""
                    tmpQry += "Insert into  VchItemParameterDetails ("
                    For ColCount = 0 To RsVchParam.Count - 1
                        If ColCount > 0 Then
                            tmpQry += ","
                        End If
                        tmpQry += RsVchParam(ColCount).ColumnName
                    Next
                    tmpQry += ") values ("
                    ColCount = 0
                    For ColCount = 0 To RsVchParam.Count - 1
                        If ColCount > 0 Then
                            tmpQry += ","
                        End If
                        tmpQry += RsVchParam(ColCount).ColumnValue
                    Next
                    tmpQry += " )"
                    C_EQ.RunTmpSqlQueryExecute(tmpQry)
                    ItemCount = ItemCount + 1
                    RsVchAdjParam.MoveNext()
                End While
                AdjTrackRs.MoveNext()
            End While
            Application.DoEvents()
            ' Recalculates again once all tracking rows for this grid row have been copied.
            GridCellEditCalculate(GrdTag_SubQty)
            ' Adds the bin row for this grid row under FormID. Each quantity includes the row's
            ' free quantity, and NetAmt fills three columns. The CDbl calls need every referenced
            ' cell to hold a numeric value.
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" + FormID + "'," & tmpRow + 1 & ", 1 ," & vchData.GridInfo(tmpRow).ItemCode & " ," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
            ' Overwrites v1 to v3 of the bin row with the summed tracking quantities. The row is
            ' found by the same one-based GridSrNo and FormID written just above.
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set v1 = " & AdjDetail.Fields("mqty").Value & " , v2 = " & AdjDetail.Fields("aqty").Value & " , v3 = " & AdjDetail.Fields("Sqty").Value & " where GridSrNo  = " & (tmpRow + 1) & "  and FormID = '" & FormID & "'")
            UpdateRowSetting(tmpRow, GrdTag_Unit)
            Application.DoEvents()
            ' Advances only after a group has actually filled a row, so skipped groups leave no
            ' gaps.
            tmpRow = tmpRow + 1
NextRecord:
            AdjDetailRs.MoveNext()
        End While
        ' Focus goes back to the grid once every group has been processed, including when no group
        ' matched.
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Wraps the value in single quotes and doubles any embedded quote, so A'B becomes 'A''B'. Used
    ''' for JobId and TrackID, which are compared as text, while ItemCode and ProcessCode are
    ''' spliced in as they are.
    ''' </summary>
    Private Shared Function SqlTextLiteral(ByVal value As Object) As String
        Return "'" & System.Convert.ToString(value).Replace("'", "''") & "'"
    End Function
#End Region
End Class
