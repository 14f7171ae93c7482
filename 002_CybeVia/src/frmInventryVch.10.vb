' Sets up the item, consumed-item and bill sundry grids of an inventory voucher form, clears them
' for a new entry, updates temporary detail rows keyed by FormID, and moves focus between tabs.
' Each grid setup makes every column unsortable, aligns text columns left and numeric ones right,
' creates a fixed set of blank rows (999 item rows, 50 sundry rows) and numbers each row header
' from 1. BlankGrid recreates those same row sets and also zeroes the shared account and salesman
' structures in MasterStuctures. F6Setting and PasteFromClipBoardSetting both run SQL through C_EQ
' on rows filtered by this form's FormID, so FormID must be set before either is called.
' SideWaysSetting uses the shared tabFocusNo so it does not reselect the tab that is already
' current.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    'Purchase Declaration

    'Grid 1 Declaration


    'Grid 2 Declaration

    Private Sub SetGrid()
        ' Clicking a header can no longer reorder the lines, so each row keeps the position the
        ' user entered it in.
        Dim i As Integer = 0
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next i
        ' Text columns such as name, unit and MC are left-aligned, while quantities and prices are
        ' right-aligned so their digits line up.
        KpGridW1.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_FreeQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_FreeUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_RatePerUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Setting RowCount directly creates 999 blank unbound rows that act as the pool of voucher
        ' lines.
        KpGridW1.Grid.RowCount = 999
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows()
            ' Row headers show 1-based line numbers, so index 0 shows "1" and index 998 shows
            ' "999".
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        ' With a white selection background, selected cells keep the normal cell colour.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

        ' With the indent hide-value option on and voucher type 31, the amount and net price
        ' columns and the total labels are hidden. Their widths are added to the neighbouring
        ' columns so the grid keeps its overall width.
        If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableHideValue = True And InventryVchtype = 31 Then
            KpGridW1.Grid.Columns(GrdTag_ItmName).Width = KpGridW1.Grid.Columns(GrdTag_ItmName).Width
            ' Example: if Qty is 80 wide and NetAmt is 100, Qty becomes 180 before NetAmt is
            ' hidden.
            KpGridW1.Grid.Columns(GrdTag_Qty).Width = KpGridW1.Grid.Columns(GrdTag_Qty).Width + KpGridW1.Grid.Columns(GrdTag_NetAmt).Width
            KpGridW1.Grid.Columns(GrdTag_Unit).Width = KpGridW1.Grid.Columns(GrdTag_Unit).Width + KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Width
            KpGridW1.Grid.Columns(GrdTag_NetAmt).Visible = False
            KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Visible = False
            ' The amount label and net total label are hidden too, so no value appears outside the
            ' grid either.
            lblAmt.Visible = False
            lblNetTotal.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike SetGrid, this first sets the column count from tmpGrdIndex. Every GrdTag index used
    ''' below must therefore be less than tmpGrdIndex, or Columns() throws.
    ''' </summary>
    Private Sub SetGrid3StkJrnl()
        KpGridConsumed.Grid.ColumnCount = tmpGrdIndex
        Dim i As Integer = 0
        For i = 0 To KpGridConsumed.Grid.ColumnCount - 1
            KpGridConsumed.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next i
        KpGridConsumed.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridConsumed.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridConsumed.Grid.Columns(GrdTag_FreeQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridConsumed.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridConsumed.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' DoEvents processes pending window messages so the form can repaint during setup; other
        ' event handlers may also run at these points.
        Application.DoEvents()
        Application.DoEvents()
        ' The consumed grid gets the same 999-row pool and numbering as the item grid, so
        ' BlankGrid can reset both the same way.
        KpGridConsumed.Grid.RowCount = 999
        For Each row As DataGridViewRow In KpGridConsumed.Grid.Rows()
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        Application.DoEvents()
        KpGridConsumed.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Bill sundry grid: when DisableBillSundry is True the grid is only hidden, and no columns are
    ''' named, hidden or sized.
    ''' </summary>
    Private Sub SetGrid2()

        If VchSer.udtPOSSetting.DisableBillSundry = True Then
            KpGridW2.Visible = False
        Else
            KpGridW2.Left = 485
            KpGridW2.Width = 655
            ' These names let columns be looked up by string as well as by index. The first four
            ' read as captions, and the rest repeat their index constant names.
            KpGridW2.Grid.Columns(GrdTag_BSName).Name = "Bill Sundry Name"
            KpGridW2.Grid.Columns(GrdTag_BSAtRate).Name = "@."
            KpGridW2.Grid.Columns(GrdTag_BSPerRs).Name = " "
            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (Rs.)"
            KpGridW2.Grid.Columns(GrdTag_BSCalculateOn).Name = "CalculateOn"
            KpGridW2.Grid.Columns(GrdTag_BSAccountPost).Name = "GrdTag_BSAccountPost"
            KpGridW2.Grid.Columns(GrdTag_BSType).Name = "GrdTag_BSType"
            KpGridW2.Grid.Columns(GrdTag_AccountPartyPost).Name = "GrdTag_AccountPartyPost"
            KpGridW2.Grid.Columns(GrdTag_BSAmount_MultiCurr).Name = "GrdTag_BSAmount_MultiCurr"
            KpGridW2.Grid.Columns(GrdTag_BSAmount_CurrCode).Name = "GrdTag_BSAmount_CurrCode"
            KpGridW2.Grid.Columns(GrdTag_BSAmount_CurrRate).Name = "GrdTag_BSAmount_CurrRate"

            KpGridW2.Grid.Columns(GrdTag_AfterBSundryAdjustment).Name = "GrdTag_AfterBSundryAdjustment"

            KpGridW2.Grid.Columns(RecIssStk_AffectAcc).Name = "RecIssStk_AffectAcc"
            KpGridW2.Grid.Columns(RecIssStk_OtherSideHere).Name = "RecIssStk_OtherSideHere"
            KpGridW2.Grid.Columns(RecIssStk_AffectHeadPost).Name = "RecIssStk_AffectHeadPost"
            KpGridW2.Grid.Columns(RecIssStk_AffectAmount).Name = "RecIssStk_AffectAmount"
            KpGridW2.Grid.Columns(RecIssStk_AdjustParty).Name = "RecIssStk_AdjustParty"
            KpGridW2.Grid.Columns(RecIssStk_AdjustHere).Name = "RecIssStk_AdjustHere"
            KpGridW2.Grid.Columns(RecIssStk_AdjustHeadPost).Name = "RecIssStk_AdjustHeadPost"
            KpGridW2.Grid.Columns(RecIssStk_AdjustAmount).Name = "RecIssStk_AdjustAmount"

            ' Every column from CalculateOn onward stays hidden but still holds per-row posting,
            ' currency and adjustment values for each sundry line.
            KpGridW2.Grid.Columns(GrdTag_BSCalculateOn).Visible = False
            KpGridW2.Grid.Columns(GrdTag_BSAccountPost).Visible = False
            KpGridW2.Grid.Columns(GrdTag_BSType).Visible = False
            KpGridW2.Grid.Columns(GrdTag_AccountPartyPost).Visible = False
            KpGridW2.Grid.Columns(GrdTag_BSAmount_MultiCurr).Visible = False
            KpGridW2.Grid.Columns(GrdTag_BSAmount_CurrCode).Visible = False
            KpGridW2.Grid.Columns(GrdTag_BSAmount_CurrRate).Visible = False
            KpGridW2.Grid.Columns(GrdTag_AfterBSundryAdjustment).Visible = False

            KpGridW2.Grid.Columns(RecIssStk_AffectAcc).Visible = False
            KpGridW2.Grid.Columns(RecIssStk_OtherSideHere).Visible = False
            KpGridW2.Grid.Columns(RecIssStk_AffectHeadPost).Visible = False
            KpGridW2.Grid.Columns(RecIssStk_AffectAmount).Visible = False
            KpGridW2.Grid.Columns(RecIssStk_AdjustParty).Visible = False
            KpGridW2.Grid.Columns(RecIssStk_AdjustHere).Visible = False
            KpGridW2.Grid.Columns(RecIssStk_AdjustHeadPost).Visible = False
            KpGridW2.Grid.Columns(RecIssStk_AdjustAmount).Visible = False

            Dim i As Integer = 0
            For i = 0 To KpGridW2.Grid.ColumnCount - 1
                KpGridW2.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next i
            KpGridW2.Grid.Columns(GrdTag_BSName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridW2.Grid.Columns(GrdTag_BSAtRate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            KpGridW2.Grid.Columns(GrdTag_BSPerRs).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridW2.Grid.Columns(GrdTag_BSAmount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            KpGridW2.Grid.Columns(GrdTag_BSCalculateOn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Widths are set by position, not by GrdTag constant, so they apply to whichever
            ' columns sit at indexes 0 to 4.
            KpGridW2.Grid.Columns(0).Width = 270
            KpGridW2.Grid.Columns(1).Width = 100
            KpGridW2.Grid.Columns(2).Width = 50
            KpGridW2.Grid.Columns(3).Width = 150
            KpGridW2.Grid.Columns(4).Width = 150
            ' 50 sundry rows, numbered 1 to 50 by the loop below.
            KpGridW2.Grid.RowCount = 50

            For Each row As DataGridViewRow In KpGridW2.Grid.Rows()
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
            KpGridW2.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        End If
    End Sub


    ''' <summary>
    ''' Stamps this form's temporary parameter, batch, serial number and MRP rows with the current
    ''' ModVchCode and InventryVchtype. Both numbers go into the SQL text unquoted, while FormID is
    ''' quoted.
    ''' </summary>
    Private Sub F6Setting()
        C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set vchcode = " & ModVchCode & " , Vchtype = " & InventryVchtype & " where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  VchBatchDetails set vchcode = " & ModVchCode & " , Vchtype = " & InventryVchtype & " where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  VchItemSerialNumer set vchcode = " & ModVchCode & " , Vchtype = " & InventryVchtype & " where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  VchItemMRPWiseDetails set vchcode = " & ModVchCode & " , Vchtype = " & InventryVchtype & " where  FormID = '" & FormID & "' ", 1)
    End Sub
    ''' <summary>
    ''' Sets vchcode to 0 on every detail table row carrying this FormID, so pasted rows are no
    ''' longer tied to the voucher they came from.
    ''' </summary>
    Private Sub PasteFromClipBoardSetting()
        'reset vchcode incase copy paste func used
        C_EQ.RunTmpSqlQueryExecute("update  tran2 set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update LabourCharges set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update TrackFinishGoods set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update VchTransport set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update vchgatepassref set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update JobCard set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update GSTSummary set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update AdvanceGSTSummary set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update VchItemSerialNumer set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update vchOpenRefSetting set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update FGParameterDetails set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update VchItemMRPWiseDetails set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update MasterBundle set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  VchBatchDetails set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  BSunInfo set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  GSTSummary set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  TDS set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  TCS set vchcode = 0 where  FormID = '" & FormID & "' ", 1)

        C_EQ.RunTmpSqlQueryExecute("update  TranCostCenter set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  VchBatchDetails set vchcode = 0 where  FormID = '" & FormID & "' ", 1)

        ' Material issue/receipt references, item references, bundles and job details are zeroed
        ' the same way.
        C_EQ.RunTmpSqlQueryExecute("update  MatIssRecRef set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  VchMatIssRecRef set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  VchItemRef set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  VchItemRef2 set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  MasterBundle set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  BundleUID set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  VchJobDetails set vchcode = 0 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("update  VchBundleParameterDetails set vchcode = 0 where  FormID = '" & FormID & "' ", 1)

        ' These deletes run after the updates above, so no VchItemRef or VchItemRef2 row is left
        ' for this FormID, whatever vchcode it was given.
        C_EQ.RunTmpSqlQueryExecute("delete from  VchItemRef where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from  VchItemRef2  where  FormID = '" & FormID & "' ", 1)
    End Sub

    ''' <summary>
    ''' Resets the shared account and salesman structures, then empties and rebuilds all three grids
    ''' with their usual row counts and header numbers.
    ''' </summary>
    Private Sub BlankGrid()

        ' MasterStuctures is shared state, so any other code that reads these fields sees the
        ' zeroed values afterward.
        MasterStuctures.udtVchBSAccounts.SalesAccPost = 0
        MasterStuctures.udtVchBSAccounts.PartyAccPost = 0


        ' Each of the three salesman slots is cleared the same way: flag False, and name, mode,
        ' commission and commission amount set to 0.
        MasterStuctures.udtVchSalemanDetail.SpecifySalesman1 = False
        MasterStuctures.udtVchSalemanDetail.SalesmanName1 = 0
        MasterStuctures.udtVchSalemanDetail.Mode1 = 0
        MasterStuctures.udtVchSalemanDetail.Commission1 = 0
        MasterStuctures.udtVchSalemanDetail.CommissionAmt1 = 0

        MasterStuctures.udtVchSalemanDetail.SpecifySalesman2 = False
        MasterStuctures.udtVchSalemanDetail.SalesmanName2 = 0
        MasterStuctures.udtVchSalemanDetail.Mode2 = 0
        MasterStuctures.udtVchSalemanDetail.Commission2 = 0
        MasterStuctures.udtVchSalemanDetail.CommissionAmt2 = 0

        MasterStuctures.udtVchSalemanDetail.SpecifySalesman3 = False
        MasterStuctures.udtVchSalemanDetail.SalesmanName3 = 0
        MasterStuctures.udtVchSalemanDetail.Mode3 = 0
        MasterStuctures.udtVchSalemanDetail.Commission3 = 0
        MasterStuctures.udtVchSalemanDetail.CommissionAmt3 = 0

        ' Setting RowCount to 0 first discards every row and its cell values. Setting 999 again
        ' while it is already 999 would change nothing and keep the old entries.
        KpGridW1.Grid.RowCount = 0
        KpGridW1.Grid.RowCount = 999
        ' The recreated rows have no header value, so the numbering has to be redone.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows()
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        KpGridConsumed.Grid.RowCount = 0
        KpGridConsumed.Grid.RowCount = 999
        For Each row As DataGridViewRow In KpGridConsumed.Grid.Rows()
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        ' The sundry grid is reset even when SetGrid2 has hidden it.
        KpGridW2.Grid.RowCount = 0
        KpGridW2.Grid.RowCount = 50
        For Each row As DataGridViewRow In KpGridW2.Grid.Rows()
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

    End Sub


    ''' <summary>
    ''' Selects tab tabSelection (0 to 4) and focuses aa only when that tab differs from tabFocusNo.
    ''' Example: with tabFocusNo 2 and tabSelection 2 nothing is selected or focused, but the flag
    ''' is still cleared. Values outside 0 to 4 behave the same way. Neither ByRef argument is
    ''' assigned.
    ''' </summary>
    Private Sub SideWaysSetting(ByRef tabSelection As Integer, ByRef aa As Control)
        ' Any runtime error jumps to Err_Handle, which ends the sub without a message. For
        ' example, SelectTab(4) on a control with only three tabs raises an out-of-range error.
        On Error GoTo Err_Handle

        ' The tab control stays disabled while the tab is switched, and each normal exit turns it
        ' back on.
        TabControl1.Enabled = False
        ' A hidden or empty tab control has nothing to select, so this early return also leaves
        ' SubSideWays_All_GotFocus unchanged.
        If TabControl1.Visible = False Or TabControl1.TabCount = 0 Then
            TabControl1.Enabled = True
            Exit Sub
        End If
        ' tabFocusNo records the last tab chosen here and is updated before SelectTab, so repeated
        ' calls for the same tab do nothing.
        If tabSelection = 0 And tabFocusNo <> 0 Then
            tabFocusNo = 0
            TabControl1.SelectTab(0)
            aa.Focus()
        ElseIf tabSelection = 1 And tabFocusNo <> 1 Then
            tabFocusNo = 1
            TabControl1.SelectTab(1)
            aa.Focus()
        ElseIf tabSelection = 2 And tabFocusNo <> 2 Then
            tabFocusNo = 2
            TabControl1.SelectTab(2)
            aa.Focus()
        ElseIf tabSelection = 3 And tabFocusNo <> 3 Then
            tabFocusNo = 3
            TabControl1.SelectTab(3)
            aa.Focus()
        ElseIf tabSelection = 4 And tabFocusNo <> 4 Then
            tabFocusNo = 4
            TabControl1.SelectTab(4)
            aa.Focus()
        End If
        ' Only this path clears the flag; an error skips it and the re-enable below.
        SubSideWays_All_GotFocus = False
        TabControl1.Enabled = True
        Exit Sub
Err_Handle:
    End Sub

End Class
