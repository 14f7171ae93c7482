' Sets up, clears and re-keys the voucher form's item grid (KpGridW1), consumed-item grid
' (KpGridConsumed) and bill-sundry grid (KpGridW2), along with the temporary detail rows tied to
' this form's FormID. SetGrid, SetGrid3StkJrnl and SetGrid2 make each grid unbound with a fixed
' number of rows (999, 999 and 50), numbered from 1 in the row headers. SetGrid2 only hides its
' grid when bill sundries are disabled. BlankGrid recreates those same row counts and clears the
' salesman and account fields it shares with other code through MasterStuctures. F6Setting and
' PasteFromClipBoardSetting run SQL against rows keyed by FormID: the first stamps them with
' ModVchCode and InventryVchtype, and the second sets vchcode to 0 and deletes item references.
' SideWaysSetting moves TabControl1 to a requested tab and records the current tab in tabFocusNo.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every column index below comes from a GrdTag_ constant, so KpGridW1 must already have a
    ''' column at each of those indices or Columns(...) throws an ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub SetGrid()
        Dim i As Integer = 0
        ' With sorting off, clicking a column header cannot reorder the rows, so rows keep the
        ' order in which they were entered and the numbers written into their headers.
        For i = 0 To Me.KpGridW1.Grid.ColumnCount - 1
            Me.KpGridW1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Me.KpGridW1.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns(GrdTag_FreeQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_FreeUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW1.Grid.Columns(GrdTag_RatePerUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' RowCount can only be set on an unbound grid. This creates 999 empty rows up front, and
        ' the loop labels them 1 to 999 from their zero-based Index.
        Me.KpGridW1.Grid.RowCount = 999
        For Each dr As DataGridViewRow In Me.KpGridW1.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next

        ' A selected cell shows a white background instead of the system highlight colour.
        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

        ' This applies only to voucher type 31 with the hide-value option on. Qty takes over the
        ' width of NetAmt, and Unit takes over the width of NetPriceAllUnit, before those two
        ' columns are hidden, so the visible total width does not change. For example, Qty 80 wide
        ' and NetAmt 100 wide give a Qty column 180 wide. And is not short-circuiting, so both
        ' conditions are evaluated.
        If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableHideValue = True And Me.InventryVchtype = 31 Then
            Me.KpGridW1.Grid.Columns(GrdTag_ItmName).Width = Me.KpGridW1.Grid.Columns(GrdTag_ItmName).Width
            Me.KpGridW1.Grid.Columns(GrdTag_Qty).Width = Me.KpGridW1.Grid.Columns(GrdTag_Qty).Width + Me.KpGridW1.Grid.Columns(GrdTag_NetAmt).Width
            Me.KpGridW1.Grid.Columns(GrdTag_Unit).Width = Me.KpGridW1.Grid.Columns(GrdTag_Unit).Width + Me.KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Width
            Me.KpGridW1.Grid.Columns(GrdTag_NetAmt).Visible = False
            Me.KpGridW1.Grid.Columns(GrdTag_NetPriceAllUnit).Visible = False
            Me.lblAmt.Visible = False
            Me.lblNetTotal.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Lays out KpGridConsumed like KpGridW1, but first forces its column count to tmpGrdIndex.
    ''' Setting ColumnCount adds text-box columns or removes columns from the end, so every GrdTag_
    ''' index used below must be less than tmpGrdIndex.
    ''' </summary>
    Private Sub SetGrid3StkJrnl()
        Me.KpGridConsumed.Grid.ColumnCount = tmpGrdIndex
        Dim i As Integer = 0
        For i = 0 To Me.KpGridConsumed.Grid.ColumnCount - 1
            Me.KpGridConsumed.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Me.KpGridConsumed.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridConsumed.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridConsumed.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridConsumed.Grid.Columns(GrdTag_FreeQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridConsumed.Grid.Columns(GrdTag_FreeUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridConsumed.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridConsumed.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridConsumed.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridConsumed.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridConsumed.Grid.Columns(GrdTag_RatePerUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' DoEvents lets queued window messages, such as paint requests, be handled in the middle
        ' of setup. Any event handler that runs at this point sees the grid only partly
        ' configured.
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Application.DoEvents()

        ' As in KpGridW1, this creates 999 rows and numbers them 1 to 999 in their header cells.
        Me.KpGridConsumed.Grid.RowCount = 999
        For Each dr As DataGridViewRow In Me.KpGridConsumed.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next
        System.Windows.Forms.Application.DoEvents()

        Me.KpGridConsumed.Grid.DefaultCellStyle.SelectionBackColor = Color.White

        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' When bill sundries are disabled, the grid is only hidden and the method returns early. Its
    ''' column names, widths and 50 rows are never set up, so code that uses KpGridW2 afterwards
    ''' finds it unconfigured.
    ''' </summary>
    Private Sub SetGrid2()
        If VchSer.udtPOSSetting.DisableBillSundry = True Then
            Me.KpGridW2.Visible = False
            Exit Sub
        End If

        Me.KpGridW2.Left = 485
        Me.KpGridW2.Width = 655

        ' These lines set each column's Name, which is the key that Columns("...") looks up by,
        ' not HeaderText. Several names contain spaces or symbols, so a lookup must match them
        ' exactly.
        Me.KpGridW2.Grid.Columns(GrdTag_BSName).Name = "Bill Sundry Name"
        Me.KpGridW2.Grid.Columns(GrdTag_BSAtRate).Name = "@."
        Me.KpGridW2.Grid.Columns(GrdTag_BSPerRs).Name = " "
        Me.KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (Rs.)"
        Me.KpGridW2.Grid.Columns(GrdTag_BSCalculateOn).Name = "CalculateOn"
        Me.KpGridW2.Grid.Columns(GrdTag_BSAccountPost).Name = "GrdTag_BSAccountPost"
        Me.KpGridW2.Grid.Columns(GrdTag_BSType).Name = "GrdTag_BSType"
        Me.KpGridW2.Grid.Columns(GrdTag_AccountPartyPost).Name = "GrdTag_AccountPartyPost"
        Me.KpGridW2.Grid.Columns(GrdTag_BSAmount_MultiCurr).Name = "GrdTag_BSAmount_MultiCurr"
        Me.KpGridW2.Grid.Columns(GrdTag_BSAmount_CurrCode).Name = "GrdTag_BSAmount_CurrCode"
        Me.KpGridW2.Grid.Columns(GrdTag_BSAmount_CurrRate).Name = "GrdTag_BSAmount_CurrRate"
        Me.KpGridW2.Grid.Columns(GrdTag_AfterBSundryAdjustment).Name = "GrdTag_AfterBSundryAdjustment"

        Me.KpGridW2.Grid.Columns(RecIssStk_AffectAcc).Name = "RecIssStk_AffectAcc"
        Me.KpGridW2.Grid.Columns(RecIssStk_OtherSideHere).Name = "RecIssStk_OtherSideHere"
        Me.KpGridW2.Grid.Columns(RecIssStk_AffectHeadPost).Name = "RecIssStk_AffectHeadPost"
        Me.KpGridW2.Grid.Columns(RecIssStk_AffectAmount).Name = "RecIssStk_AffectAmount"
        Me.KpGridW2.Grid.Columns(RecIssStk_AdjustParty).Name = "RecIssStk_AdjustParty"
        Me.KpGridW2.Grid.Columns(RecIssStk_AdjustHere).Name = "RecIssStk_AdjustHere"
        Me.KpGridW2.Grid.Columns(RecIssStk_AdjustHeadPost).Name = "RecIssStk_AdjustHeadPost"
        Me.KpGridW2.Grid.Columns(RecIssStk_AdjustAmount).Name = "RecIssStk_AdjustAmount"

        ' Among the columns named here, only the name, rate, GrdTag_BSPerRs and amount columns
        ' stay visible. The calculation, posting, currency and RecIssStk_ columns still hold
        ' values for each row.
        Me.KpGridW2.Grid.Columns(GrdTag_BSCalculateOn).Visible = False
        Me.KpGridW2.Grid.Columns(GrdTag_BSAccountPost).Visible = False
        Me.KpGridW2.Grid.Columns(GrdTag_BSType).Visible = False
        Me.KpGridW2.Grid.Columns(GrdTag_AccountPartyPost).Visible = False
        Me.KpGridW2.Grid.Columns(GrdTag_BSAmount_MultiCurr).Visible = False
        Me.KpGridW2.Grid.Columns(GrdTag_BSAmount_CurrCode).Visible = False
        Me.KpGridW2.Grid.Columns(GrdTag_BSAmount_CurrRate).Visible = False
        Me.KpGridW2.Grid.Columns(GrdTag_AfterBSundryAdjustment).Visible = False

        Me.KpGridW2.Grid.Columns(RecIssStk_AffectAcc).Visible = False
        Me.KpGridW2.Grid.Columns(RecIssStk_OtherSideHere).Visible = False
        Me.KpGridW2.Grid.Columns(RecIssStk_AffectHeadPost).Visible = False
        Me.KpGridW2.Grid.Columns(RecIssStk_AffectAmount).Visible = False
        Me.KpGridW2.Grid.Columns(RecIssStk_AdjustParty).Visible = False
        Me.KpGridW2.Grid.Columns(RecIssStk_AdjustHere).Visible = False
        Me.KpGridW2.Grid.Columns(RecIssStk_AdjustHeadPost).Visible = False
        Me.KpGridW2.Grid.Columns(RecIssStk_AdjustAmount).Visible = False

        Dim i As Integer = 0
        For i = 0 To Me.KpGridW2.Grid.ColumnCount - 1
            Me.KpGridW2.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Me.KpGridW2.Grid.Columns(GrdTag_BSName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW2.Grid.Columns(GrdTag_BSAtRate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW2.Grid.Columns(GrdTag_BSPerRs).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW2.Grid.Columns(GrdTag_BSAmount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.KpGridW2.Grid.Columns(GrdTag_BSCalculateOn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Widths are set by position 0 to 4 rather than through the GrdTag_ constants, so which
        ' column each width lands on depends only on the grid's column order.
        Me.KpGridW2.Grid.Columns(0).Width = 270
        Me.KpGridW2.Grid.Columns(1).Width = 100
        Me.KpGridW2.Grid.Columns(2).Width = 50
        Me.KpGridW2.Grid.Columns(3).Width = 150
        Me.KpGridW2.Grid.Columns(4).Width = 150

        ' The bill-sundry grid gets 50 rows, numbered 1 to 50 in the row headers.
        Me.KpGridW2.Grid.RowCount = 50
        For Each dr As DataGridViewRow In Me.KpGridW2.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next

        Me.KpGridW2.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Stamps every row this form instance owns in four detail tables, identified by FormID, with
    ''' the current ModVchCode and InventryVchtype. Quotes in FormID are doubled so it stays a
    ''' single SQL string literal; for example, a'b is written as 'a''b'. The two numeric values are
    ''' concatenated unquoted.
    ''' </summary>
    Private Sub F6Setting()
        Dim SqlFormID As String = Replace(FormID, "'", "''")
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set vchcode = " & Me.ModVchCode & " , Vchtype = " & InventryVchtype & " where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchBatchDetails set vchcode = " & Me.ModVchCode & " , Vchtype = " & InventryVchtype & " where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchItemSerialNumer set vchcode = " & Me.ModVchCode & " , Vchtype = " & InventryVchtype & " where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchItemMRPWiseDetails set vchcode = " & Me.ModVchCode & " , Vchtype = " & InventryVchtype & " where  FormID = '" & SqlFormID & "' ", 1)
    End Sub

    ''' <summary>
    ''' Sets vchcode to 0 on this form's FormID-keyed rows across the detail tables, so those rows
    ''' no longer point at a voucher code. It then deletes the VchItemRef and VchItemRef2 rows
    ''' outright. Every statement uses the same quote-escaped FormID.
    ''' </summary>
    Private Sub PasteFromClipBoardSetting()
        Dim SqlFormID As String = Replace(FormID, "'", "''")
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  tran2 set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update LabourCharges set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update TrackFinishGoods set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update VchTransport set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update vchgatepassref set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update JobCard set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update GSTSummary set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update AdvanceGSTSummary set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)

        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update VchItemSerialNumer set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update vchOpenRefSetting set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)

        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update FGParameterDetails set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update VchItemMRPWiseDetails set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)

        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update MasterBundle set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)

        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchBatchDetails set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)

        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)


        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  BSunInfo set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  GSTSummary set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  TDS set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  TCS set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  TranCostCenter set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchBatchDetails set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)

        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  MatIssRecRef set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchMatIssRecRef set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)

        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchItemRef set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchItemRef2 set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  MasterBundle set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  BundleUID set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)

        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchJobDetails set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchBundleParameterDetails set vchcode = 0 where  FormID = '" & SqlFormID & "' ", 1)

        ' These deletes run after the updates, so the item reference rows for this FormID are
        ' removed entirely instead of being kept with vchcode 0.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from  VchItemRef where  FormID = '" & SqlFormID & "' ", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from  VchItemRef2  where  FormID = '" & SqlFormID & "' ", 1)


    End Sub

    ''' <summary>
    ''' Resets the form for a new entry. The MasterStuctures fields are shared state, so clearing
    ''' the sales and party account posts and all three salesman slots here also changes what any
    ''' other code reading them sees.
    ''' </summary>
    Private Sub BlankGrid()
        MasterStuctures.udtVchBSAccounts.SalesAccPost = 0
        MasterStuctures.udtVchBSAccounts.PartyAccPost = 0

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

        ' Setting RowCount to 0 discards every row and its values. Restoring it to 999 gives fresh
        ' rows with blank header cells, which is why the numbering loop runs again.
        Me.KpGridW1.Grid.RowCount = 0
        Me.KpGridW1.Grid.RowCount = 999
        For Each dr As DataGridViewRow In Me.KpGridW1.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next

        Me.KpGridConsumed.Grid.RowCount = 0
        Me.KpGridConsumed.Grid.RowCount = 999
        For Each dr As DataGridViewRow In Me.KpGridConsumed.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next


        ' The bill-sundry grid is rebuilt to 50 rows even when SetGrid2 has hidden it.
        Me.KpGridW2.Grid.RowCount = 0
        Me.KpGridW2.Grid.RowCount = 50
        For Each dr As DataGridViewRow In Me.KpGridW2.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next
    End Sub

    ''' <summary>
    ''' Selects tab tabSelection (0 to 4) in TabControl1 and focuses aa, but only when tabFocusNo
    ''' does not already hold that tab. The parameters are ByRef but are never reassigned. For
    ''' example, tabSelection 2 with tabFocusNo 0 sets tabFocusNo to 2, selects tab 2 and focuses
    ''' aa; a second call with 2 only clears SubSideWays_All_GotFocus.
    ''' </summary>
    Private Sub SideWaysSetting(ByRef tabSelection As Integer, ByRef aa As Control)
        ' Any runtime error jumps to err_Renamed and returns silently. That path skips re-enabling
        ' TabControl1 and clearing SubSideWays_All_GotFocus.
        On Error GoTo err_Renamed
        ' The tab control stays disabled while the switch happens and is re-enabled on each normal
        ' exit.
        Me.TabControl1.Enabled = False

        ' A hidden or empty tab control is left alone apart from being re-enabled. Or evaluates
        ' both conditions.
        If TabControl1.Visible = False Or Me.TabControl1.TabCount = 0 Then
            Me.TabControl1.Enabled = True
            Exit Sub
        End If

        ' tabFocusNo is updated before SelectTab. If tabSelection is at or beyond TabCount,
        ' SelectTab throws and control reaches the error label with tabFocusNo already changed.
        ' Values outside 0 to 4 match no branch.
        If tabSelection = 0 And Not tabFocusNo = 0 Then
            Me.tabFocusNo = 0
            Me.TabControl1.SelectTab(0)
            aa.Focus()
        ElseIf tabSelection = 1 And Not tabFocusNo = 1 Then
            Me.tabFocusNo = 1
            Me.TabControl1.SelectTab(1)
            aa.Focus()
        ElseIf tabSelection = 2 And Not tabFocusNo = 2 Then
            Me.tabFocusNo = 2
            Me.TabControl1.SelectTab(2)
            aa.Focus()
        ElseIf tabSelection = 3 And Not tabFocusNo = 3 Then
            Me.tabFocusNo = 3
            Me.TabControl1.SelectTab(3)
            aa.Focus()
        ElseIf tabSelection = 4 And Not tabFocusNo = 4 Then
            Me.tabFocusNo = 4
            Me.TabControl1.SelectTab(4)
            aa.Focus()
        End If

        ' This is cleared on every normal pass, including when no branch matched.
        Me.SubSideWays_All_GotFocus = False

        Me.TabControl1.Enabled = True

        Exit Sub
err_Renamed:
    End Sub
End Class
