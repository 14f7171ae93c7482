' Works out alternate and sub quantities from a main quantity, builds the parameter grid when the
' form loads, reloads it from the process BOM on request, and copies this line's saved parameter
' rows to the other lines of the work order. On load the five parameter columns start hidden and
' only the first ConfigParam.SrNo of them are shown again. Saved WorkOrderProcessParameter rows
' for GridNo and ModifyCode win over the process BOM's rows, and RecalculateGrid runs after either
' load. GridNo and ModifyCode together pick the line in every query, and ConfigParam and
' tmpParaSetting carry the parameter setting from Load to the grid code.
Partial Class frmWorkorderBomParam
    ' Alternate and sub quantities of MainQty by the item's conversions (tmpConFAU/tmpConFSU and the unit
    ' pairs they are stated in), formatted to their decimals; a zero factor carries the quantity over.
    Private Sub GridCellCalculateAltUnit(ByVal MainQtyText As String, ByRef AltQtyText As String, ByRef SubQtyText As String)
        ' Commas are stripped first because Val stops at the first comma, so "1,250.5" would read
        ' as 1 instead of 1250.5.
        Dim Main As Double = Val(Replace(MainQtyText & "", ",", "")), Alt As Double, SubQ As Double
        ' When the type string is AltUnit/MainUnit the factor multiplies, so a factor of 12 turns
        ' Main 2 into Alt 24; any other type divides, so Main 24 gives Alt 2.
        If tmpConFAU = 0 Then Alt = Main Else Alt = If(tmpAltContype = AltUnit & "/" & MainUnit, tmpConFAU * Main, Main / tmpConFAU)
        ' The sub factor is applied to whichever quantity its type string names: for example
        ' SubUnit/MainUnit with factor 5 and Main 2 gives 10.
        If tmpConFSU = 0 Then
            SubQ = Alt
        ElseIf tmpSubContype = SubUnit & "/" & MainUnit Then
            SubQ = tmpConFSU * Main
        ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
            SubQ = Alt / tmpConFSU
        ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
            SubQ = Main / tmpConFSU
        Else
            ' Any type string not matched above multiplies the alternate quantity.
            SubQ = tmpConFSU * Alt
        End If
        AltQtyText = KPQuantityFormat(Alt, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        SubQtyText = KPQuantityFormat(SubQ, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
    End Sub
End Class

Partial Class frmWorkorderBomParam
    ' Grid of the item's parameters (captions from its group's parameter setting), lot, tracking and quantity;
    ' the rows saved for this work order line, else the process BOM's rows scaled to MainQty.
    Private Sub frmProcessBomParam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lblItem.Text = "Process : " & ProcessName & " ; Item : " & ItemName & " ; MC : " & MCName & " ; Bin : " & BINName
        lblOpnStk.Text = "Main Qty : " & KPQuantityFormat(MainQty, ConfInventoryVij.QtyDecimal)
        ConfigMisc3 = LoadConfigMiscInfo3(7)
        ' Caps has eight captions, so this loop needs GrdTag_MainQty to be 7; a higher value would
        ' index past the array.
        KpGridW1.Grid.ColumnCount = GrdTag_MainQty + 1
        Dim Caps() As String = {"Param 1", "Param 2", "Param 3", "Param 4", "Param 5", "Lot No.", "Tracking ID", "Main Qty"}
        For c As Integer = 0 To GrdTag_MainQty
            KpGridW1.Grid.Columns(c).Name = Caps(c)
            KpGridW1.Grid.Columns(c).Width = If(c = GrdTag_MainQty, 100, 150)
            KpGridW1.Grid.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
            KpGridW1.Grid.Columns(c).DefaultCellStyle.Alignment = If(c = GrdTag_MainQty, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft)
            If c < 5 Then KpGridW1.Grid.Columns(c).Visible = False
        Next
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo
        ' The grid has a fixed 100 rows, and the row headers are numbered from 1.
        KpGridW1.Grid.RowCount = 100
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        ' When the group has no parameter setting of its own, -1 replaces the group code both for
        ' LoadConfigParameter and for the predefined-list box.
        If MasterStuctures.LoadItemGrpMaster(ItemGrpCode).ParameterConfigType = 0 Then ItemGrpCode = -1
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        tmpStartBCN = 1
        ConfigNoOfParaDefine = ConfigParam.SrNo
        ItemNoOfParaDefine = ConfigParam.SrNo
        Dim PCap() As String = {ConfigParam.ParaCaption1, ConfigParam.ParaCaption2, ConfigParam.ParaCaption3, ConfigParam.ParaCaption4, ConfigParam.ParaCaption5}
        Dim PSet() As String = {ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1, ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2, ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3, ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4, ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5}
        ' This loop assumes SrNo is between 0 and 5, because PCap and PSet have five entries, and
        ' it assumes the parameter columns sit next to each other from GrdTag_Param1.
        For c As Integer = 0 To ConfigParam.SrNo - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + c).Visible = True
            KpGridW1.Grid.Columns(GrdTag_Param1 + c).Name = PCap(c)
            tmpParaSetting(c) = PSet(c)
        Next
        GridColumnSetting()
        ' A non-zero count of saved rows for this line decides between the saved rows and the
        ' process BOM's rows.
        Dim Saved As ADODB.Recordset = C_EQ.RunTmpSqlQueryReturn("Select count(*) From WorkOrderProcessParameter where GridSrNo = " & GridNo & " and Mastercode = " & ModifyCode, 1)
        If Val("" & Saved.Fields(0).Value) > 0 Then LoadGridModifyWorkorder(GridNo) Else LoadGridModify(GridNo)
        RecalculateGrid()
        ' When no parameter is configured, the parameter columns stay hidden, so the offset
        ' GrdTag_MainQty is added to move the cursor off them.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_Param1 + If(ConfigParam.SrNo > 0, 0, GrdTag_MainQty))
    End Sub

    ' F4: the rows again from the process BOM's parameters, scaled to MainQty.
    Private Sub PickParameterFromProcessBOM()
        ' Every cell is cleared first, so rows past the newly loaded ones keep no old values.
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            For Each C As DataGridViewCell In R.Cells
                C.Value = Nothing
            Next
        Next
        LoadGridModify(GridNo)
        RecalculateGrid()
        KpGridW1.Focus()
    End Sub

    ' Applies this line's saved parameter rows to the other lines of the work order whose item is of the same
    ' item group (each keeps its own item, process, MC and bin), then drops the parked (-100) rows.
    Private Sub CheckSameConfigItems()
        Dim Grp As Long = C_MS.MasterCode2ParGrpCode(ItemMasterCode)
        ' Grouping gives one record per other grid line. GridSrNo >= 0 leaves out this master's
        ' parked -100 rows.
        Dim Rs As ADODB.Recordset = C_EQ.RunTmpSqlQueryReturn("Select GridSrNo, ItemCode, ProcessCode, MCCode, BinCode From WorkOrderProcessParameter where GridSrNo >= 0 and GridSrNo <> " & GridNo & " and Mastercode = " & ModifyCode & " group by GridSrNo, ItemCode, ProcessCode, MCCode, BinCode", 1)
        Do Until Rs.EOF
            If C_MS.MasterCode2ParGrpCode(Rs.Fields("ItemCode").Value) = Grp Then
                ' The target line's rows are deleted before the insert so the copy does not add to
                ' them. The insert takes the item, process, MC and bin from the target line and
                ' takes SrNo, P1-P5, LotNo, V1, V2 and TrackingID from this line.
                C_EQ.RunTmpSqlQueryExecute("Delete from WorkOrderProcessParameter where GridSrNo = " & Rs.Fields("GridSrNo").Value & " and Mastercode = " & ModifyCode, 1)
                C_EQ.RunTmpSqlQueryExecute("Insert into WorkOrderProcessParameter (FormID,Mastercode,GridSrNo,ProcessCode,ItemCode,MCCode,BinCode,SrNo,P1,P2,P3,P4,P5,LotNo,V1,V2,TrackingID) Select FormID,Mastercode," &
                    Rs.Fields("GridSrNo").Value & "," & Rs.Fields("ProcessCode").Value & "," & Rs.Fields("ItemCode").Value & "," & Rs.Fields("MCCode").Value & "," & Rs.Fields("BinCode").Value &
                    ",SrNo,P1,P2,P3,P4,P5,LotNo,V1,V2,TrackingID From WorkOrderProcessParameter where GridSrNo = " & GridNo & " and Mastercode = " & ModifyCode, 1)
            End If
            Rs.MoveNext()
        Loop
        ' This runs after the loop whether or not any line matched.
        C_EQ.RunTmpSqlQueryExecute("Delete from WorkOrderProcessParameter where GridSrNo = -100 and Mastercode = " & ModifyCode, 1)
    End Sub
End Class
