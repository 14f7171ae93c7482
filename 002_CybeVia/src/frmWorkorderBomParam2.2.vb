' Works out alternate and sub quantities and fills a grid in which one parameter
' (GrdColumnerParam) is spread across 15 value columns that follow it. Load and the three pick
' paths (saved rows, process BOM, sales-order references) all pass through LoadRows. LoadRows
' merges records into grid lines and scales them to MainQty if asked, calls CalRowWise for the row
' totals, and calls GenerateLotNo for tracking numbers. LoadColumnerField has to name the value
' columns before any rows load, because LoadRows matches values to columns by name. Save compares
' the shown total with MainQty and reports the result through YesNoClick.
Partial Class frmWorkorderBomParam2
    ' Alternate and sub quantities of MainQty by the item's conversions (tmpConFAU/tmpConFSU and the unit
    ' pairs they are stated in), formatted to their decimals; a zero factor carries the quantity over.
    Private Sub GridCellCalculateAltUnit(ByVal MainQtyText As String, ByRef AltQtyText As String, ByRef SubQtyText As String)
        ' Commas are removed because Val stops at the first comma.
        Dim Main As Double = Val(Replace(MainQtyText & "", ",", "")), Alt As Double, SubQ As Double
        ' An AltUnit/MainUnit type multiplies by the factor and any other type divides by it; for
        ' example a factor of 12 gives Main 2 × 12 = 24 or Main 24 ÷ 12 = 2.
        If tmpConFAU = 0 Then Alt = Main Else Alt = If(tmpAltContype = AltUnit & "/" & MainUnit, tmpConFAU * Main, Main / tmpConFAU)
        If tmpConFSU = 0 Then
            SubQ = Alt
        ElseIf tmpSubContype = SubUnit & "/" & MainUnit Then
            SubQ = tmpConFSU * Main
        ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
            SubQ = Alt / tmpConFSU
        ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
            SubQ = Main / tmpConFSU
        Else
            ' A type string that matches none of the above multiplies the alternate quantity.
            SubQ = tmpConFSU * Alt
        End If
        AltQtyText = KPQuantityFormat(Alt, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        SubQtyText = KPQuantityFormat(SubQ, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
    End Sub

    ' A row's quantity is the sum of its spread value columns.
    Private Sub CalRowWise(ByVal RowIndex As Integer)
        Dim M As Double
        ' There are exactly 15 value columns after GrdColumnerParam. Blank cells add 0, and commas
        ' are stripped, so "2.5" and "1,000" sum to 1002.5.
        For k As Integer = 1 To 15
            M += Val(Replace(KpGridW1.Grid.Rows(RowIndex).Cells(GrdColumnerParam + k).Value & "", ",", ""))
        Next
        KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(M, GlobalConstant.ConfInventoryVij.QtyDecimal)
    End Sub

    ' The row's tracking (lot) number from the voucher number, the item alias and the parameters the work
    ' order setting BasedOn names (0 number, 1 +alias, 2-6 +ParamN, 7-10 +Param1+Param2..5, 11 the lot no.).
    Private Sub GenerateLotNo(ByVal RowIndex As Integer)
        Dim R As DataGridViewRow = KpGridW1.Grid.Rows(RowIndex)
        Dim B As Integer = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn
        ' When tracking IDs are hidden, BasedOn is ignored: an existing ID is kept, and an empty
        ' one gets the voucher number.
        If Not GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo Then
            If Len(R.Cells(GrdTag_TrackingNo).Value & "") = 0 Then R.Cells(GrdTag_TrackingNo).Value = VchNo
            Exit Sub
        End If
        Dim P() As Integer = {GrdTag_Param1, GrdTag_Param2, GrdTag_Param3, GrdTag_Param4, GrdTag_Param5}
        Dim A As String = C_MS.MasterCode2Alias(ItemMasterCode)
        Dim T As String = VchNo
        If B = 1 Then
            T = MergerString(VchNo, A)
        ElseIf B >= 2 And B <= 6 Then
            ' B of 2 uses P(0), which is Param1, and B of 6 uses P(4), which is Param5.
            T = MergerString(VchNo, A, R.Cells(P(B - 2)).Value & "")
        ElseIf B >= 7 And B <= 10 Then
            ' Param1 is always included here, together with P(B - 6): B of 7 adds Param2 and B of
            ' 10 adds Param5.
            T = MergerString(VchNo, A, R.Cells(P(0)).Value & "", R.Cells(P(B - 6)).Value & "")
        ElseIf B = 11 Then
            ' Any B outside 1 to 11, such as 0, leaves T as the bare voucher number.
            T = R.Cells(GrdTag_LotNo).Value & ""
        End If
        R.Cells(GrdTag_TrackingNo).Value = T
    End Sub
End Class

Partial Class frmWorkorderBomParam2
    ' Grid of the item's parameters with the spread parameter's values as columns (LoadColumnerField), lot,
    ' tracking and quantity; the rows saved for this work order line, else the process BOM's, scaled to MainQty.
    Private Sub frmProcessBomParam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lblItem.Text = "Process : " & ProcessName & " ; Item : " & ItemName & " ; MC : " & MCName & " ; Bin : " & BINName
        lblOpnStk.Text = "Main Qty : " & KPQuantityFormat(MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
        KpGridW1.Grid.ColumnCount = GrdTag_ColumnCount
        Dim Tags() As Integer = {GrdTag_Param1, GrdTag_Param2, GrdTag_Param3, GrdTag_Param4, GrdTag_Param5}
        For c As Integer = 0 To GrdTag_ColumnCount - 1
            KpGridW1.Grid.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
            ' Columns before GrdTag_LotNo start hidden. The configured parameter columns are shown
            ' again in the loop below.
            KpGridW1.Grid.Columns(c).Visible = c >= GrdTag_LotNo
            ' The parameter columns are left-aligned. Every other column, including the value
            ' columns and Main Qty, is right-aligned.
            KpGridW1.Grid.Columns(c).DefaultCellStyle.Alignment = If(c = GrdTag_MainQty Or Array.IndexOf(Tags, c) < 0, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft)
        Next
        KpGridW1.Grid.Columns(GrdTag_LotNo).Name = "Lot No."
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Name = "Tracking ID"
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.RowCount = 100
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        If MasterStuctures.LoadItemGrpMaster(ItemGrpCode).ParameterConfigType = 0 Then ItemGrpCode = -1
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        tmpStartBCN = 1
        ConfigNoOfParaDefine = ConfigParam.SrNo
        Dim PCap() As String = {ConfigParam.ParaCaption1, ConfigParam.ParaCaption2, ConfigParam.ParaCaption3, ConfigParam.ParaCaption4, ConfigParam.ParaCaption5}
        Dim PSet() As String = {ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1, ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2, ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3, ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4, ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5}
        For c As Integer = 0 To ConfigParam.SrNo - 1
            KpGridW1.Grid.Columns(Tags(c)).Visible = True
            KpGridW1.Grid.Columns(Tags(c)).Name = PCap(c)
            tmpParaSetting(c) = PSet(c)
        Next
        ' This has to run before LoadRows, which finds the column for each value by comparing it
        ' with these column names.
        LoadColumnerField()
        BtnPickFromSO.Visible = WORecType <> 0
        Dim Saved As ADODB.Recordset = C_EQ.RunTmpSqlQueryReturn("Select count(*) From WorkOrderProcessParameter where GridSrNo = " & GridNo & " and Mastercode = " & ModifyCode, 1)
        If Val("" & Saved.Fields(0).Value) > 0 Then
            ' Saved rows are loaded unscaled and in SrNo order, so the stored quantities come back
            ' exactly.
            LoadRows("Select P1,P2,P3,P4,P5,V1,LotNo,TrackingID From WorkOrderProcessParameter where GridSrNo = " & GridNo & " and Mastercode = " & ModifyCode & " order by SrNo", False)
        Else
            PickParameterFromProcessBOM()
        End If
        RecalculateGrid()
    End Sub

    ' F4: the rows again from the process BOM's parameters, scaled to MainQty.
    Private Sub PickParameterFromProcessBOM()
        LoadRows("Select P1,P2,P3,P4,P5,V1,'' as LotNo,'' as TrackingID From ProcessBomParameter where GridSrNo = " & GridNo & " and Mastercode = " & ModifyCode & " order by SrNo", True)
        RecalculateGrid()
    End Sub

    ' Pick From SO: the parameters and quantities of the order lines this work order adjusts (its method 2
    ' references of the item), scaled to MainQty.
    Private Sub BtnPickFromSO_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Single quotes in FormID are doubled for the SQL literal. Quantities are summed for each
        ' parameter combination, so each combination gives one record.
        LoadRows("Select Para1 as P1,Para2 as P2,Para3 as P3,Para4 as P4,Para5 as P5,sum(MainQty) as V1,'' as LotNo,'' as TrackingID From VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' and Method = 2 and ItemCode = " & ItemMasterCode & " group by Para1,Para2,Para3,Para4,Para5", True)
        RecalculateGrid()
        ' The grid is flagged as changed, because picking replaces every row.
        P_GridChanges = True
        KpGridW1.Focus()
    End Sub

    ' Parameter rows (P1-P5, V1, LotNo, TrackingID) onto the grid: rows sharing the other parameters, lot and
    ' tracking make one line, the spread parameter's value picks the column for V1. Scale rescales V1 so the
    ' rows total MainQty.
    Private Sub LoadRows(ByVal Sql As String, ByVal Scale As Boolean)
        For Each Gr As DataGridViewRow In KpGridW1.Grid.Rows
            For Each C As DataGridViewCell In Gr.Cells
                C.Value = Nothing
            Next
        Next
        Dim Rs As ADODB.Recordset = C_EQ.RunTmpSqlQueryReturn(Sql, 1)
        Dim Total As Double = 0
        ' The first pass only totals V1 for scaling. The recordset is then rewound for the second
        ' pass.
        Do Until Rs.EOF
            Total += Val("" & Rs.Fields("V1").Value)
            Rs.MoveNext()
        Loop
        If Rs.RecordCount > 0 Then Rs.MoveFirst()
        Dim Tags() As Integer = {GrdTag_Param1, GrdTag_Param2, GrdTag_Param3, GrdTag_Param4, GrdTag_Param5}
        ' Spread is -1 when GrdColumnerParam is not one of the five parameter columns. In that
        ' case all five names go into the key and no value column receives V1.
        Dim Spread As Integer = Array.IndexOf(Tags, GrdColumnerParam)
        Dim Keys As New List(Of String)
        Do Until Rs.EOF
            ' Chr(1) separates the fields so that "A"+"BC" and "AB"+"C" give different keys.
            Dim Names(4) As String, Key As String = Rs.Fields("LotNo").Value & Chr(1) & Rs.Fields("TrackingID").Value
            For p As Integer = 0 To 4
                Names(p) = C_MS.MasterParameterCode2Name(Rs.Fields("P" & (p + 1)).Value & "")
                If p <> Spread Then Key &= Chr(1) & Names(p)
            Next
            ' Grid rows are given out in the order in which keys first appear, so the first
            ' distinct key goes to row 0. No more than 100 distinct keys fit in the grid's rows.
            Dim R As Integer = Keys.IndexOf(Key)
            If R < 0 Then
                Keys.Add(Key) : R = Keys.Count - 1
                For p As Integer = 0 To 4
                    KpGridW1.Grid.Rows(R).Cells(Tags(p)).Value = Names(p)
                Next
                KpGridW1.Grid.Rows(R).Cells(GrdTag_LotNo).Value = Rs.Fields("LotNo").Value & ""
                KpGridW1.Grid.Rows(R).Cells(GrdTag_TrackingNo).Value = Rs.Fields("TrackingID").Value & ""
            End If
            Dim Q As Double = Val("" & Rs.Fields("V1").Value)
            ' For example, V1 values of 30 and 70 give a Total of 100, and with a MainQty of 50
            ' they become 15 and 35. When Total is 0 the values are left unscaled.
            If Scale And Total <> 0 Then Q = Q / Total * MainQty
            For c As Integer = GrdColumnerParam + 1 To GrdColumnerParam + 15
                ' The value goes into the first value column whose name equals this record's
                ' spread-parameter name. A value with no matching column is dropped.
                If Spread >= 0 AndAlso KpGridW1.Grid.Columns(c).Name = Names(Spread) Then
                    KpGridW1.Grid.Rows(R).Cells(c).Value = KPQuantityFormat(Q, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    Exit For
                End If
            Next
            ' The total is recomputed after each record, so a merged line ends up with the sum of
            ' all its values.
            CalRowWise(R)
            ' Only an empty tracking ID is generated, so saved IDs stay as they are.
            If Len(KpGridW1.Grid.Rows(R).Cells(GrdTag_TrackingNo).Value & "") = 0 Then GenerateLotNo(R)
            Rs.MoveNext()
        Loop
    End Sub

    ' Save: the quantities must make up MainQty (the warning can be passed), then the grid is written.
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Val(Replace(lblMainQty.Text, ",", "")) <> MainQty Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If YesNoClick = Windows.Forms.Keys.Escape Or YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If
        ' Save is disabled while the write runs so it cannot be clicked twice, and it is enabled
        ' again if the insert fails.
        cmdSave.Enabled = False
        InsertGridChanges()
        If InsertGridFailed Then
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' YesNoClick is left at 1 so the code that opened the form can see that the grid was
        ' saved.
        YesNoClick = 1
        Me.Close()
    End Sub
End Class
