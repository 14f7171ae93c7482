' Partial code of the inventory voucher form. It loads the voucher's transport details and runs
' the save routine on the UI thread. It also handles deleting a produced-item grid row. Every
' table is scoped to the current FormID. For a row delete, the handler removes the row's records
' from each per-row detail table and renumbers the rows after it. It then shifts the in-memory
' description and GridInfo arrays up by one and rebuilds the additional fields of the row that
' moved into the gap from AddFldInfo. Finally it calls recbillsun. The renumbering must run before
' the AddFldInfo re-read, because that query looks up the deleted row's index to find the next
' row's data.
Imports GALRAZO
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.ConfigurationInfo
Imports System.Linq
Imports System.Threading.Tasks
Imports GALRAZO.ConfigurationInfo.udtMultiGSTLedRow1
Imports System.ComponentModel
Imports GALRAZO.MasterStuctures.udtLRcostingRateItem
Imports vb = Microsoft.VisualBasic 'import with alias
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region " Transportion"
''' <summary>
''' Copies the VchTransport record of the current FormID into vchData.udtTranport. It does nothing
''' when transport is switched off for the voucher series.
''' </summary>
Private Function vchTransport()
    If VchSer.EnableTransport <> True Then Exit Function
    With vchData
        ' Clears the transport data first, so a FormID with no VchTransport record keeps the
        ' cleared value instead of a previous voucher's values.
        .udtTranport = Nothing
    End With
    Dim Rsa As New ADODB.Recordset
    Rsa = C_EQ.RunTmpSqlQueryReturn("select * from VchTransport " & Space(1) & " where " & Space(2) & " FormID = '" & FormID & "' ")
    ' Each record overwrites the same fields, so if several records share the FormID, the last one
    ' read is kept.
    Do While Not Rsa.EOF
        With vchData
            ' EnableTransport is set only when at least one record exists.
            .udtTranport.EnableTransport = True
            .udtTranport.TransportName = Rsa.Fields("Transport").Value
            .udtTranport.TransportCode = Rsa.Fields("TransportCode").Value
            .udtTranport.TransportID = Rsa.Fields("TransportID").Value
            .udtTranport.GrNo = Rsa.Fields("GRNo").Value
            .udtTranport.Transportstation = Rsa.Fields("Station").Value
            .udtTranport.Dated = Rsa.Fields("Dated").Value
            .udtTranport.Vechile = Rsa.Fields("Vechile").Value
            .udtTranport.PinNo = Rsa.Fields("PinNo").Value
            .udtTranport.EwayRequire = Rsa.Fields("EwayRequire").Value
            .udtTranport.EwayInvRequire = Rsa.Fields("EwayInvRequire").Value
            .udtTranport.GenEWayEInv = Rsa.Fields("GenEWayEInv").Value
            .udtTranport.ModeTransport = Rsa.Fields("ModeTransport").Value
            .udtTranport.DisInKM = Rsa.Fields("DisInKm").Value
            .udtTranport.SubWayType = Rsa.Fields("SubWayType").Value
            .udtTranport.TransactionType = Rsa.Fields("TransactionType").Value
            .udtTranport.DispatchReq = Rsa.Fields("DispatchReq").Value
            .udtTranport.T1 = Rsa.Fields("T1").Value
            .udtTranport.T2 = Rsa.Fields("T2").Value
            .udtTranport.T3 = Rsa.Fields("T3").Value
            .udtTranport.T4 = Rsa.Fields("T4").Value
            .udtTranport.T5 = Rsa.Fields("T5").Value
            .udtTranport.T6 = Rsa.Fields("T6").Value
            .udtTranport.T7 = Rsa.Fields("T7").Value
            .udtTranport.T8 = Rsa.Fields("T8").Value
            .udtTranport.DispatchState = Rsa.Fields("DispatchState").Value
            .udtTranport.EWayBillNo = Rsa.Fields("EWayBillNo").Value
            ' A null e-way bill date falls back to the transport Dated value, so the date field is
            ' never left as DBNull.
            If IsDBNull(Rsa.Fields("EWayBillDate").Value) <> True Then
                .udtTranport.EWayBillDate = Rsa.Fields("EWayBillDate").Value
            Else
                .udtTranport.EWayBillDate = Rsa.Fields("Dated").Value
            End If
            .udtTranport.EInvAckNo = Rsa.Fields("EInvAckNo").Value
            ' A null acknowledgement date falls back to Dated, the same as the e-way bill date.
            If IsDBNull(Rsa.Fields("EInvAckDate").Value) <> True Then
                .udtTranport.EInvAckDate = Rsa.Fields("EInvAckDate").Value
            Else
                .udtTranport.EInvAckDate = Rsa.Fields("Dated").Value
            End If
            .udtTranport.EInvIRN = Rsa.Fields("EInvIRN").Value
        End With
        Rsa.MoveNext()
    Loop
    ' The recordset is closed after the last row, once every field has been copied into vchData.
    Rsa.Close()
End Function
#End Region
    Private Async Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The save finishes before this handler returns, because run1 blocks. A voucher with the consumed-items grid
        ' (stock journal) saves its consumed lines too.
        If KpGridConsumed.Visible Then run1_Consumed(True) Else run1(True)
        ' F2 disables Save while it runs; a save stopped by a check leaves the voucher open to be put right and saved again.
        cmdSave.Enabled = True
    End Sub

    ''For Execute Sql 

    Private Sub run1(Optional ByRef NewEntry As Boolean = False)

        ' The flag stays False for as long as EnterSaveNew runs, so other code that polls it sees
        ' the save still in progress.
        GlobalVariables.tmptestEnter_ProcessComplete = False

        ' RunSynchronously runs EnterSaveNew on the current thread, so the save can touch the
        ' form's controls. An exception inside the save is stored in the task and is not thrown
        ' here, so the flag below is still set.
        Dim getTask As System.Threading.Tasks.Task = New Task(AddressOf EnterSaveNew)
        getTask.RunSynchronously() ' Block the calling thread
        GlobalVariables.tmptestEnter_ProcessComplete = True

    End Sub

    ''For Execute Sql and Consumed

    Private Sub run1_Consumed(Optional ByRef NewEntry As Boolean = False)

        ' Same pattern as run1, but it calls EnterSaveNew_Consumed, which also covers the
        ' consumed-items grid.
        GlobalVariables.tmptestEnter_ProcessComplete = False

        Dim getTask As System.Threading.Tasks.Task = New Task(AddressOf EnterSaveNew_Consumed)
        getTask.RunSynchronously() ' Block the calling thread
        GlobalVariables.tmptestEnter_ProcessComplete = True

    End Sub


#Region "Delete Row"

    ''' <summary>
    ''' Common Delete Row for both Produced and Consumed Item, Only Grid is Changed by Name
    ''' </summary>
    Private Async Function Row_DeleteRow() As Task(Of Boolean)

    End Function

    ''' <summary>
    ''' Common Delete Row for both Produced and Consumed Item, Only Grid is Changed by Name
    ''' </summary>
    Private Async Function Row_DeleteRow_Consumed() As Task(Of Boolean)

    End Function

    ''' <summary>
    ''' Runs when a row is deleted in the produced-item grid. Row numbers differ by table.
    ''' VchBinItem, LabourCharges, VchBatchDetails, VchItemMRPWiseDetails, VchItemSerialNumer,
    ''' VchItemParameterDetails, VchJobDetails, VchItemRef and TrackFinishGoods use the 1-based grid
    ''' position. AddFldInfo, tran2 and GSTSummary use the 0-based row index.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        ' Any error jumps to the label, which only resets the flags. Statements already run stay
        ' applied, and the later deletes and the recalculation are skipped.
        On Error GoTo KpGridW1_Row_DeleteRow_Error
        Dim Rsa As ADODB.Recordset
        Dim CommandStr As String
        Dim rcc As Integer
        Dim tmpRCC, tmp2cc, tmp3cc As Integer
        Dim srnote As Integer
        'Code added to shift Description while deletion of rows

        KpGridW1.Focus()
        ' Moves each description one row up, from the deleted row to the end. Index i+1 reaches
        ' RowCount, so tmpUdtVchInfo needs at least RowCount+1 slots.
        For i = KpGridW1.Grid.CurrentRow.Index To KpGridW1.Grid.RowCount - 1
            For K = 0 To 19
                tmpUdtVchInfo(i).ItemDesc(K).DesciptionValue = tmpUdtVchInfo(i + 1).ItemDesc(K).DesciptionValue
            Next
            ' Keeps the Desc1 to Desc20 fields in GridInfo in line with the shifted description
            ' values. They are written one slot below, so the GridInfo shift further down moves them
            ' into place.
            vchData.GridInfo(i + 1).Desc1 = tmpUdtVchInfo(i).ItemDesc(0).DesciptionValue
            vchData.GridInfo(i + 1).Desc2 = tmpUdtVchInfo(i).ItemDesc(1).DesciptionValue
            vchData.GridInfo(i + 1).Desc3 = tmpUdtVchInfo(i).ItemDesc(2).DesciptionValue
            vchData.GridInfo(i + 1).Desc4 = tmpUdtVchInfo(i).ItemDesc(3).DesciptionValue
            vchData.GridInfo(i + 1).Desc5 = tmpUdtVchInfo(i).ItemDesc(4).DesciptionValue
            vchData.GridInfo(i + 1).Desc6 = tmpUdtVchInfo(i).ItemDesc(5).DesciptionValue
            vchData.GridInfo(i + 1).Desc7 = tmpUdtVchInfo(i).ItemDesc(6).DesciptionValue
            vchData.GridInfo(i + 1).Desc8 = tmpUdtVchInfo(i).ItemDesc(7).DesciptionValue
            vchData.GridInfo(i + 1).Desc9 = tmpUdtVchInfo(i).ItemDesc(8).DesciptionValue
            vchData.GridInfo(i + 1).Desc10 = tmpUdtVchInfo(i).ItemDesc(9).DesciptionValue
            vchData.GridInfo(i + 1).Desc11 = tmpUdtVchInfo(i).ItemDesc(10).DesciptionValue
            vchData.GridInfo(i + 1).Desc12 = tmpUdtVchInfo(i).ItemDesc(11).DesciptionValue
            vchData.GridInfo(i + 1).Desc13 = tmpUdtVchInfo(i).ItemDesc(12).DesciptionValue
            vchData.GridInfo(i + 1).Desc14 = tmpUdtVchInfo(i).ItemDesc(13).DesciptionValue
            vchData.GridInfo(i + 1).Desc15 = tmpUdtVchInfo(i).ItemDesc(14).DesciptionValue
            vchData.GridInfo(i + 1).Desc16 = tmpUdtVchInfo(i).ItemDesc(15).DesciptionValue
            vchData.GridInfo(i + 1).Desc17 = tmpUdtVchInfo(i).ItemDesc(16).DesciptionValue
            vchData.GridInfo(i + 1).Desc18 = tmpUdtVchInfo(i).ItemDesc(17).DesciptionValue
            vchData.GridInfo(i + 1).Desc19 = tmpUdtVchInfo(i).ItemDesc(18).DesciptionValue
            vchData.GridInfo(i + 1).Desc20 = tmpUdtVchInfo(i).ItemDesc(19).DesciptionValue
        Next i


        Rsa = New ADODB.Recordset

        ' Example: deleting the third row, index 2, removes GridSrNo 3. The update below then
        ' turns GridSrNo 4 and 5 into 3 and 4.
        Rsa = C_EQ.RunTmpSqlQueryExecute("delete from  VchBinItem " & Space(1) & " where " & Space(2) & " FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1)
        ' Only serials below 1000 are renumbered, so rows numbered 1000 or higher keep their
        ' numbers through every shift in this handler.
        Rsa = C_EQ.RunTmpSqlQueryReturn("UPDATE VchBinItem SET " & Space(2) & " GridSrNo = GridSrNo -1" & " where " & Space(2) & "GridSrNo > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and GridSrNo < 1000 " & " and FormID = '" & FormID & "'")
        Rsa = C_EQ.RunTmpSqlQueryExecute("delete from  LabourCharges " & Space(1) & " where " & Space(2) & " FormID = '" & FormID & "' and ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1)
        Rsa = C_EQ.RunTmpSqlQueryReturn("UPDATE LabourCharges SET " & Space(2) & " ItemSrno = ItemSrno -1" & " where " & Space(2) & "ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000 " & " and FormID = '" & FormID & "'")
        Rsa = C_EQ.RunTmpSqlQueryReturn("delete from VchBatchDetails where " & Space(1) & " FormID = '" & FormID & "' and " & Space(2) & "  ItemSrno =  " & KpGridW1.Grid.CurrentRow.Index + 1)
        Rsa = C_EQ.RunTmpSqlQueryReturn("UPDATE VchBatchDetails SET " & Space(2) & " ItemSrno = ItemSrno -1" & " where " & Space(2) & "ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000 " & " and FormID = '" & FormID & "'")
        Rsa = C_EQ.RunTmpSqlQueryReturn("delete from VchItemMRPWiseDetails where " & Space(1) & " FormID = '" & FormID & "' and " & Space(2) & "  ItemSrno =  " & KpGridW1.Grid.CurrentRow.Index + 1)
        Rsa = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemMRPWiseDetails SET " & Space(2) & " ItemSrno = ItemSrno -1" & " where " & Space(2) & "ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000 " & " and FormID = '" & FormID & "'")
        Rsa = C_EQ.RunTmpSqlQueryReturn("delete from VchItemSerialNumer where " & Space(1) & " FormID = '" & FormID & "' and " & Space(2) & "  VchItemSN =  " & KpGridW1.Grid.CurrentRow.Index + 1)
        Rsa = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemSerialNumer SET " & Space(2) & " VchItemSN = VchItemSN -1" & " where " & Space(2) & "VchItemSN > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and VchItemSN < 1000 " & " and FormID = '" & FormID & "'")

        ' AddFldInfo is keyed by the 0-based index, so deleting the third row removes GridRowIndex
        ' 2, and GridRowIndex 3 becomes 2.
        Rsa = C_EQ.RunTmpSqlQueryExecute("delete from  AddFldInfo " & Space(1) & " where " & Space(2) & " FormID = '" & FormID & "' and GridRowIndex = " & KpGridW1.Grid.CurrentRow.Index)
        Rsa = C_EQ.RunTmpSqlQueryReturn("UPDATE AddFldInfo SET " & Space(2) & "GridRowIndex = GridRowIndex -1" & " where " & Space(2) & "GridRowIndex > " & KpGridW1.Grid.CurrentRow.Index & "  and GridRowIndex < 1000 " & " and FormID = '" & FormID & "'")

        Rsa = C_EQ.RunTmpSqlQueryReturn("delete from  VchItemParameterDetails " & Space(1) & " where " & Space(2) & " FormID = '" & FormID & "' and " & Space(2) & " ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1)
        Rsa = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemParameterDetails SET " & Space(2) & " ItemSrno = ItemSrno -1" & " where " & Space(2) & "ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000 " & " and FormID = '" & FormID & "'")

        Rsa = C_EQ.RunTmpSqlQueryReturn("delete from  VchJobDetails " & Space(1) & " where " & Space(2) & " FormID = '" & FormID & "' and " & Space(2) & " ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1)
        Rsa = C_EQ.RunTmpSqlQueryReturn("UPDATE VchJobDetails SET " & Space(2) & " ItemSrno = ItemSrno -1" & " where " & Space(2) & "ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000 " & " and FormID = '" & FormID & "'")
        Rsa = C_EQ.RunTmpSqlQueryReturn("delete from  VchItemRef " & Space(1) & " where " & Space(2) & " FormID = '" & FormID & "' and " & Space(2) & " ItemSrno = " & KpGridW1.Grid.CurrentRow.Index + 1)
        Rsa = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemRef SET " & Space(2) & " ItemSrno = ItemSrno -1" & " where " & Space(2) & "ItemSrno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and ItemSrno < 1000 " & " and FormID = '" & FormID & "'")

        ' The finished-goods tracking tables are shifted only for voucher type 4 when the type
        ' field reads "Against Job Work". These statements have no FormID condition, so they
        ' renumber every matching Srno in those tables.
        If InventryVchtype = 4 And txtType2.TextBox1.Text = "Against Job Work" Then
            Rsa = C_EQ.RunTmpSqlQueryReturn("delete from  TrackFinishGoods " & Space(1) & " where " & Space(2) & " Srno = " & KpGridW1.Grid.CurrentRow.Index + 1)
            Rsa = C_EQ.RunTmpSqlQueryReturn("UPDATE TrackFinishGoods SET " & Space(2) & " Srno = Srno -1" & " where " & Space(2) & "Srno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and Srno < 1000 ")
            Rsa = C_EQ.RunTmpSqlQueryReturn("delete from  TrackFinishGoods2 " & Space(1) & " where " & Space(2) & " Srno = " & KpGridW1.Grid.CurrentRow.Index + 1)
            Rsa = C_EQ.RunTmpSqlQueryReturn("UPDATE TrackFinishGoods2 SET " & Space(2) & " Srno = Srno -1" & " where " & Space(2) & "Srno > " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and Srno < 1000 ")
        End If

        ' The AddFldInfo query below runs after the renumbering, so it returns the records of the
        ' row that has just moved into the deleted row's index, ordered by SrNo.
        Dim Rsadd As ADODB.Recordset
        Dim ii As Integer
        ''Code added to shift Description while deletion of rows
        Rsadd = C_EQ.RunTmpSqlQueryReturn(" select  *  from AddFldInfo  " & Space(1) & " where " & Space(2) & " FormID = '" & FormID & "' and GridRowIndex = " & KpGridW1.Grid.CurrentRow.Index & "   order by SrNo ")

        ii = 0

        ' Moves every GridInfo entry after the deleted row up by one, through index 999, so the
        ' array must have at least 1000 slots. Slot 999 keeps its old value.
        ii = KpGridW1.Grid.CurrentRow.Index
        While ii < 999
            vchData.GridInfo(ii) = vchData.GridInfo(ii + 1)
            ii = ii + 1
        End While
        ii = 0
        ' If the moved-up row has no additional fields, both the shared MasterStuctures entry and
        ' the form's GridInfo entry are cleared at that index.
        If Rsadd.RecordCount = 0 Then
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info = Nothing
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info = Nothing
        End If
        Do While Not Rsadd.EOF = True

            ' The MasterStuctures Info array is not resized here, so it must already hold enough
            ' slots for every record read.
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(ii).AddfldNumber1 = Rsadd.Fields("AddFld1").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(ii).AddfldNumber2 = Rsadd.Fields("AddFld2").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(ii).AddfldNumber3 = Rsadd.Fields("AddFld3").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(ii).CopyToResult = Rsadd.Fields("CopyToResult").Value

            'code added to make additional field delete work on form level array
            ReDim Preserve vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(ii + 1)

            ' The ReDim above grows the array to ii+2 slots before each write, so two records
            ' leave three slots with the last one empty.
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(ii).AddfldNumber1 = Rsadd.Fields("AddFld1").Value
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(ii).AddfldNumber2 = Rsadd.Fields("AddFld2").Value
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(ii).AddfldNumber3 = Rsadd.Fields("AddFld3").Value
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).udtAddFieldMultiple.Info(ii).CopyToResult = Rsadd.Fields("CopyToResult").Value
            ii = ii + 1
            Rsadd.MoveNext()
        Loop
        Rsadd.Close()
        'Additional field
        C_EQ.RunTmpSqlQueryExecute("delete from tran2 where  FormID = '" & FormID & "' and srno = " & KpGridW1.Grid.CurrentRow.Index)
        ' tran2 and GSTSummary use the same 0-based index as AddFldInfo. Deleting index 2 removes
        ' srno 2, and SrNo 3 becomes 2.
        C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 SET" & " SrNo = SrNo -1" & " where " & "SrNo > " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000 " & " and FormID = '" & FormID & "'")
        C_EQ.RunTmpSqlQueryExecute("delete from GSTSummary where  FormID = '" & FormID & "' and srno = " & KpGridW1.Grid.CurrentRow.Index)
        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary SET" & " SrNo = SrNo -1" & " where " & "SrNo > " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000 " & " and FormID = '" & FormID & "'")

        ' recbillsun runs only after every table and in-memory array has been shifted, so it works
        ' on the renumbered data.
        recbillsun()

        ' These flags are also cleared at the error label below.
        WaitAsyncEnterResponse = False
        ' Clears the Enter-key processing flags on the normal path. The error label clears the
        ' same two flags.
        GlobalConstant.EnterkeyForDllProcess = False

        Exit Sub
KpGridW1_Row_DeleteRow_Error:
        WaitAsyncEnterResponse = False
        GlobalConstant.EnterkeyForDllProcess = False
    End Sub
#End Region

    ''' <summary>
    ''' Handles value changes in the consumed-items grid and checks the edited column against the
    ''' main-unit and item-name column indexes.
    ''' </summary>
    Private Sub KpGridConsumed_Grid_CellValueChange(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles KpGridConsumed.Grid_CellValueChange


        If e.ColumnIndex = GrdTag_MainUnit Then
            GrdTag_SubQty = GrdTag_SubQty
        ElseIf e.ColumnIndex = GrdTag_ItmName Then
            GrdTag_SubQty = GrdTag_SubQty
        End If

    End Sub

End Class
