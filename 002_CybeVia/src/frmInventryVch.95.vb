' Works out a party code from the form's job card, keeps the side panel in step with the grid row,
' and writes per-row item parameter records into a temporary table. All of it keys off the shared
' form state FormID, vchData, ModVchCode and InventryVchtype. Temporary rows are found by FormID
' plus grid row number, so each grid row has its own parameter record. The grid-leave handler
' reads vchData.GridInfo by the current row index, so that array must line up with the grid rows.
Imports System.Runtime.CompilerServices

Imports CybeVia.NewGlobalConstant

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns 0 unless a JobCard row exists for this FormID and OpenJobCardRef has a row whose
    ''' RefCode equals that job card's Vchcode. In that case it returns the first matching
    ''' PartyCode. Only the first job card row is used.
    ''' </summary>
    Private Function getSupplierFromJobCard() As Long
        Dim rsTemp As New ADODB.Recordset
        getSupplierFromJobCard = 0
        rsTemp = C_EQ.RunTmpSqlQueryReturn("select * from JobCard where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
        If rsTemp.RecordCount > 0 Then
            Dim rsPartyCode As New ADODB.Recordset
            ' Vchcode is joined in unquoted, so it must hold a numeric value.
            rsPartyCode = C_EQ.RunSqlQueryReturn("SELECT PartyCode FROM OpenJobCardRef WHERE RefCode = " & rsTemp.Fields("Vchcode").Value & " ", 1)
            If rsPartyCode.RecordCount > 0 Then getSupplierFromJobCard = rsPartyCode.Fields("PartyCode").Value
        End If
    End Function


#Region "grid"

    Private Sub KpGridW1_RowCol_CellLeave(sender As Object, e As EventArgs) Handles KpGridW1.RowCol_CellLeave

        ' Leaves at once if GridInfo has not yet been allocated as an array, or if no cell is
        ' current.
        If Not IsArray(vchData.GridInfo) Then Exit Sub
        If IsNothing(KpGridW1.Grid.CurrentCell) Then Exit Sub

        Dim lastTab As Integer = 0
        ListMaster.Visible = False
        ListMC.Visible = False

        txtItemSerialNo.Visible = False

        If Me.TabControl1.Visible = True Then
            ' Finds the tab by its caption text. If no page is titled "Item Details", lastTab
            ' stays 0 and the loop makes no SideWaysSetting call.
            For i = 0 To TabControl1.TabCount - 1
                If TabControl1.TabPages.Item(i).Text = "Item Details" Then
                    lastTab = i
                    SideWaysSetting(lastTab, KpGridW1)
                    Exit For
                End If
            Next
            ' Reloads the side panel and item list only when the row's item code is positive and
            ' differs from the code last shown. For example, SideWay_Itemcode 12 with row item 15
            ' reloads; row item 0 skips.
            If vchData.SideWay_Itemcode <> Val(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) And Val(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) > 0 Then
                SideWaysSetting(lastTab, KpGridW1)
                ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)
            End If
        End If

        If Me.ActiveControl.Name = "KpGridW1" Then WaitAsyncEnterResponse = False

        Exit Sub


    End Sub

    ''' <summary>
    ''' Rebuilds one grid row's parameter record by deleting and then inserting, so calling it again
    ''' for the same tmpRow still leaves a single row. The positional VALUES list must match the
    ''' column order of VchItemParameterDetails. The voucher date goes in as #dd-MMM-yyyy# literals.
    ''' </summary>
    Private Sub F4Bom_ParameterSetting(ByRef ItemCode As Long, ByRef MCCode As Long, ByRef PartyCode As Long, ByRef BinCode As Long, ByRef tmpRow As Integer,
                                       Optional ByVal F4MainQty As Double = 1, Optional F4AltQty As Double = 1, Optional F4SubQty As Double = 1, Optional ByVal Para1 As String = "", Optional ByVal Para2 As String = "", Optional ByVal Para3 As String = "", Optional ByVal Para4 As String = "", Optional ByVal Para5 As String = "") ' As Object

        Dim tmprs As New ADODB.Recordset
        Dim ParmListPrice As Double

        tmprs = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemSrno = " & tmpRow & " ", 1)

        tmprs = C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & Replace(FormID, "'", "''") & "'," & ModVchCode & "," & InventryVchtype & ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & ItemCode & " ," & MCCode & "," & PartyCode & "," & BinCode & "," & tmpRow & " , " & 1 & ", " & F4MainQty & ", " & 0 & ", " & F4AltQty & " , " _
                                    & 0 & " , " & F4SubQty & ", " & 0 & " , " & 0 & ", " & 0 & ", " & 0 & ", " & 0 & ", '' , '" & Replace(Para1, "'", "''") & "', '" & Replace(Para2, "'", "''") & "', '" & Replace(Para3, "'", "''") & "', '" & Replace(Para4, "'", "''") & "', '" & Replace(Para5, "'", "''") & "', " & 0 & " , " & 0 & " , " & 0 & " , " & 0 & " , '', 0, '', 0 , " & 0 & ", 0, " _
                                    & 0 & " , " & 0 & " , " & 0 & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , '',0,0,0," & PartyCode & "," & BinCode & ",'','','') ", 1)

        f4AutuBCN(tmpRow, ItemCode)

        ' Prices the row only for voucher types 4, 5, 6, 8, 11, 40 and 41. ListPrice and v4 take
        ' the costed price; v1, v3 and v5 take MainQty times it. For example, MainQty 3 at 12.50
        ' gives 37.5.
        If InventryVchtype = 8 Or InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
            ParmListPrice = KPCurrencyFormat(C_MS.ItemParamCosting(ItemCode, MCCode, vchData.VchDate, 1, Para1, Para2, Para3, Para4, Para5, ModVchCode, "", "", ""), 2)
            tmprs = C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set ListPrice = " & ParmListPrice & " , v4 = " & ParmListPrice & " , v1 = MainQty * " & ParmListPrice & " , v3 = MainQty * " & ParmListPrice & " , v5 = MainQty * " & ParmListPrice & " where ItemSrno = " & tmpRow & "  and FormID = '" & Replace(FormID, "'", "''") & "'", 1)
        End If

    End Sub


#If False Then
    ''' <summary>
    ''' For each distinct item code in ParamLotNoDetails, fills grid row tmpRow with the item's name
    ''' and loads it as a new item. It then applies the lot's parameters and recalculates the
    ''' quantities before moving to the next row.
    ''' </summary>
    Private Sub PickFromLotNumber(ByRef LotNumber As String, ByRef tmpRow As Integer)

        Dim rsLotNo As New ADODB.Recordset
        rsLotNo = C_EQ.RunTmpSqlQueryReturn("SELECT itemcode FROM ParamLotNoDetails group by itemcode", 1)
        Do While Not rsLotNo.EOF

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(rsLotNo.Fields("itemcode").Value)
            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
            WaitAsyncEnterResponse = True
            tmpEnterFromListMasters = True
            LoadNewItemSetting_Task_vijAsync()
            Application.DoEvents()
            WaitAsyncEnterResponse = True

            LotParameter_setting(LotNumber, tmpRow, rsLotNo.Fields("itemcode").Value)
            Application.DoEvents()
            txtNumber.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value
            ' The third argument is True when the quantity text equals zero.
            Update_TagQty(tmpRow, GrdTag_MainQty, (0 = txtNumber.TextBox1.Text), True)
            GridCellEditCalculate(GrdTag_MainQty, 0, False)

            GridCellEditCalculate(GrdTag_SubQty, 0, False)
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
            UpdateRowSetting(tmpRow, GrdTag_Unit, 0)
            ' tmpRow is ByRef, so the caller ends up holding the row after the last item filled.
            tmpRow += 1
            rsLotNo.MoveNext()
        Loop

    End Sub
#End If


#End Region

End Class
