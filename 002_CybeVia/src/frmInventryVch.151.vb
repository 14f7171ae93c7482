' Runs the consumed-items grid of the inventory voucher form: it fills a row from the item picker,
' recomputes per-unit net prices and reads bundle, bill-sundry and total figures back from the
' tran2 and MasterBundle tables for the current FormID. Every query is scoped by FormID with
' single quotes doubled, so only this form's working rows are read or deleted. Grid entry runs as
' item fill, then quantity write, then the Calculate helpers, then cursor move, and it shares
' form-level fields such as tmpR1, tmpC1, tmpEnterFromListMasters and tmptestEnter_ProcessComplete
' with the rest of the form. The txtType2 change handler sets which job, material-centre and tax
' fields are shown or enabled for each voucher type and mode.
Imports ADODB

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    '....................Grid Restyle Base Coding Begins............................................

    Private Sub EnterKeyGrdTag_SubQty_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' The ByRef row and column arguments are ignored; the grid's current row and current cell
        ' column are passed instead, with 0 as the third argument.
        Call UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)
    End Sub


    ''' <summary>
    ''' F4MainQty defaults to 1 and becomes both the Qty and MainQty of the row the picker fills,
    ''' before the row's derived values are recalculated.
    ''' </summary>
    Private Sub F4Setting_Consumed(Optional ByVal F4MainQty As Double = 1)


        Dim currentItmCode As String = ListMastersConsumed.TextBox1.Text
        Dim tmpGridColumn As Integer = GrdTag_ItmName
        Dim tmpColumnF As Integer
        ' The target row and the item-name column are stored in form-level fields before the item
        ' entry runs.
        tmpR1 = KpGridConsumed.Grid.CurrentRow.Index
        tmpC1 = GrdTag_ItmName

        ' The flag is set before the item entry runs; tmptestEnter_ProcessComplete is set only
        ' after all recalculation below has finished.
        tmpEnterFromListMasters = True
        ' RunSynchronously blocks until the item entry has finished, so the quantity cells
        ' below are written only after its changes are in the grid.
        Dim tmpTask1 As New System.Threading.Tasks.Task(New Action(AddressOf ListMastersConsumed_ItemToRow))
        tmpTask1.RunSynchronously()
        ' Lets pending window messages from the item entry be handled before the quantity cells
        ' are overwritten.
        Application.DoEvents()

        ' The quantity goes through the currency formatter with 2 decimals, so the default of 1 is
        ' written as that formatter's two-decimal text of 1.
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(F4MainQty, 2)
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(F4MainQty, 2)
        ' MainQty and Qty are recalculated cell by cell, then the whole row is recalculated from
        ' Qty, and SubQty is recalculated last.
        Call GridCellEditCalculate_Consumed(GrdTag_MainQty, 0, False)
        Call GridCellEditCalculate_Consumed(GrdTag_Qty, 0, False)
        Call GridEditCalculate_Consumed(GrdTag_Qty, 0, False)

        Application.DoEvents()
        Call GridCellEditCalculate_Consumed(GrdTag_SubQty, 0, False)
        Application.DoEvents()


        Application.DoEvents()

        Application.DoEvents()
        Application.DoEvents()
        tmptestEnter_ProcessComplete = True
        ' The cursor is put back on the item-name column first so the search below starts just
        ' after it.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpGridColumn)

        ' Rows whose unit is "N.A." jump to the net-amount column, so the search starts after
        ' NetAmt instead.
        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "N.A." Then
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt)
        End If


        ' Finds the first visible column to the right whose grdTypes entry is 1; if none matches,
        ' tmpGridColumn keeps the item-name column.
        For tmpColumnF = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1
            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpColumnF).Visible = True And grdTypes(tmpColumnF) = 1 Then
                tmpGridColumn = tmpColumnF
                Exit For
            End If
        Next
        ' Moves to the found column unless the cursor is on NetAmt and the found column is not
        ' past it. If the search found nothing, tmpGridColumn still differs from NetAmt, and the
        ' cursor goes to the first cell of the next row.
        If KpGridConsumed.Grid.CurrentCell.ColumnIndex <> tmpGridColumn And (KpGridConsumed.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt Or tmpGridColumn > GrdTag_NetAmt) Then
            ' After Exit For, tmpColumnF equals tmpGridColumn, so this is the column the search
            ' found.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpColumnF)
        Else
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
        End If

        KpGridConsumed.Focus()
        Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Returns 0 without querying when bundles are disabled, because the Double result defaults to
    ''' 0.
    ''' </summary>
    Private Function GetBundleNetAmt_Consumed() As Double
        Dim tmpLimit As Integer
        Dim grdAmt As Double

        grdAmt = 0

        If GlobalConstant.ConfInventoryVij.EnableBundle = False Then Exit Function

        Dim tmpSQL As String
        Dim rsTmp As New ADODB.Recordset
        ' Sums the bundle grid amounts stored for this form and voucher type; with no matching
        ' rows the sum is NULL and the result stays 0.
        tmpSQL = "SELECT sum(GrdTag_GrdAmount) as grdAmt " & _
                    " " & _
                        " FROM MasterBundle " & _
                        " where  FormID = '" & Replace(FormID, "'", "''") & "' and  " & _
                    "  vchtype = " & InventryVchtype & " "

        tmpLimit = 0
        rsTmp = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)

        ' The aggregate returns one row, so the loop reads at most one value.
        Do While Not rsTmp.EOF
            If Not IsDBNull(rsTmp.Fields("grdAmt").Value) Then grdAmt = rsTmp.Fields("grdAmt").Value
            rsTmp.MoveNext()
        Loop


        rsTmp.Close()
        Return grdAmt
    End Function
    ''' <summary>
    ''' Net price per main, alternate and sub unit is NetAmt divided by that unit's quantity, e.g.
    ''' NetAmt 100 with MainQty 4 gives 25.00. The values are then written through
    ''' InsertGridChanges_Consumed.
    ''' </summary>
    Private Sub loadGridChanges_Consumed(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef editBSun As Boolean = False)

        ' Any runtime error in the divisions or later calls jumps to Err and leaves silently,
        ' which also skips the insert and the bill-sundry step.
        On Error GoTo Err
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 2)
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 2)
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 2)
        Call InsertGridChanges_Consumed(GridRowIndex, GridColIndex, 0)


        ' Bill sundries are recalculated only when the caller asks for it.
        If editBSun = True Then
            Call BSundry_EditCalculate_Consumed(0, 0, True)
        End If


        Exit Sub
Err:
    End Sub
    ''' <summary>
    ''' Sets two form-level cost figures from this form's tran2 rows. tmpBS_CostAffect2 is the sum
    ''' of after-adjustment plus no-affect sundry amounts, and tmpBS_CostAffect is the sum of
    ''' cost-price adjustments.
    ''' </summary>
    Private Sub BsunCalculateCost_Consumed()


        ' Both are reset first, so they stay 0 when the query returns no rows or NULL sums.
        tmpBS_CostAffect2 = 0
        tmpBS_CostAffect = 0

        Dim rstIC As New ADODB.Recordset


        Dim rstIC2 As New ADODB.Recordset
        Dim tmpSQL As String
        tmpSQL = "SELECT sum (ItemAfterBSundryAdjustment + ItemNoAffectBSundry) as tmpItemCostPriceBSundryAdjustment2 , sum(ItemCostPriceBSundryAdjustment) as tmpItemCostPriceBSundryAdjustment " & _
                "from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' "
        rstIC2 = C_EQ.RunTmpSqlQueryReturn(tmpSQL, 1)
        If rstIC2.RecordCount > 0 Then
            If IsDBNull(rstIC2.Fields("tmpItemCostPriceBSundryAdjustment2").Value) = True Then
                tmpBS_CostAffect2 = 0
            Else
                tmpBS_CostAffect2 = rstIC2.Fields("tmpItemCostPriceBSundryAdjustment2").Value
            End If

            If IsDBNull(rstIC2.Fields("tmpItemCostPriceBSundryAdjustment").Value) = True Then
                tmpBS_CostAffect = 0
            Else
                tmpBS_CostAffect = rstIC2.Fields("tmpItemCostPriceBSundryAdjustment").Value
            End If

            ' When the cost-price adjustment sums to 0, the after-adjustment total is used
            ' instead. For example, 0 with 500 + 20 gives 520 for both fields.
            If tmpBS_CostAffect = 0 Then
                tmpBS_CostAffect = tmpBS_CostAffect2
            End If


        End If
        rstIC2.Close()

    End Sub
    '.............Grid Restyle Base Coding Ends................................................................
    '........FORM_TOTALS...............
    Private Sub UpdateFormTotalLabel_Consumed()
        ' The labels are reset to zero first, so they show zeros when there are no rows.
        lblNotionalAmt2.Text = "0.00"
        lblAmt2.Text = KPCurrencyFormat(0, 2)
        lblAllQty2.Visible = False
        lblQty2.Text = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
        Dim rsTmp3 As New ADODB.Recordset
        rsTmp3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Only tran2 rows of this form with srno above 999 are totalled.
        rsTmp3 = C_EQ.RunTmpSqlQueryReturn("SELECT sum(MainQty) as lblMain, sum(FreeMU) as lblFreeQty,  " & _
                                      " sum(AltQty) as lblAlt ,  sum(SubQty) as lblSub , sum(NetAmt) as lblNetAmt   " & _
                                      ", sum(NotionalAmt) as lblNotionalAmt " & _
                                      " from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and srno > 999 ", 1)

        ' A NULL main-quantity sum means no rows matched; the zero labels set above are kept.
        If IsDBNull(rsTmp3.Fields("lblMain").Value) = False Then

            ' For these voucher types the stored sums are negated for display, e.g. a MainQty sum
            ' of -5 shows as 5. Types 40, 41, 5 and 31 also appear in the second list, but this
            ' branch is tested first, so for them the sums are negated.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or _
                InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then


                lblQty2.Text = KPQuantityFormat(rsTmp3.Fields("lblMain").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ' With free quantity enabled, this branch shows main and free as two figures
                ' joined by "+", while the other branch adds them into one figure.
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty2.Text = KPQuantityFormat(rsTmp3.Fields("lblMain").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(rsTmp3.Fields("lblFreeQty").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                lblAllQty2.Left = lblAllQty.Left
                lblAllQty2.Visible = False
                ' The extra label shows only the alternate quantity when sub units are off, and
                ' both alternate and sub quantities when they are on. It stays hidden when
                ' alternate units are off.
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty2.Text = "(AU: " & KPQuantityFormat(rsTmp3.Fields("lblAlt").Value * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty2.Visible = True
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty2.Text = "(AU: " & KPQuantityFormat(rsTmp3.Fields("lblAlt").Value * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rsTmp3.Fields("lblSub").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal) & ")"
                    lblAllQty2.Visible = True
                End If

            Else

                ' Voucher types in neither list keep the zero quantity text, but still get the
                ' amount labels below.
                If InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 6 Or InventryVchtype = 7 Or _
                    InventryVchtype = 8 Or InventryVchtype = 40 Or InventryVchtype = 41 Or _
                    InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or _
                    InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                    lblQty2.Text = KPQuantityFormat(rsTmp3.Fields("lblMain").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty2.Text = KPQuantityFormat(rsTmp3.Fields("lblMain").Value + rsTmp3.Fields("lblFreeQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    lblAllQty2.Visible = False
                    lblAllQty2.Left = lblAllQty.Left
                    If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                        lblAllQty2.Text = "(AU: " & KPQuantityFormat(rsTmp3.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                        lblAllQty2.Visible = True
                    End If
                    If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                        lblAllQty2.Text = "(AU: " & KPQuantityFormat(rsTmp3.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rsTmp3.Fields("lblSub").Value, GlobalConstant.ConfInventoryVij.QtyDecimal) & ")"
                        lblAllQty2.Visible = True
                    End If
                End If
            End If


            lblAmt2.Text = KPCurrencyFormat(rsTmp3.Fields("lblNetAmt").Value, 2)
            ' The notional amount is assigned as returned, without the currency formatting used
            ' for the net amount.
            lblNotionalAmt2.Text = rsTmp3.Fields("lblNotionalAmt").Value

        End If
        rsTmp3.Close()

    End Sub

    '........Properities Variable.......

    Private Sub VchImage1_Click(sender As Object, e As EventArgs) Handles VchImage1.Click

    End Sub

    Private Sub AccImage_Click(sender As Object, e As EventArgs) Handles AccImage.Click


    End Sub

    Private Sub VchImage2_Click(sender As Object, e As EventArgs) Handles VchImage2.Click

    End Sub

    Private Sub txtNumberConsumed_Load(sender As Object, e As EventArgs) Handles txtNumberConsumed.Load

    End Sub


    Private Sub txtType2_Load(sender As Object, e As EventArgs) Handles txtType2.Load

    End Sub

    Private Sub txtType2_RegionChanged(sender As Object, e As EventArgs) Handles txtType2.RegionChanged


    End Sub
    Private Sub txtType2_Text_Change(sender As Object, e As EventArgs) Handles txtType2.Text_Change

        ' Until oneTimeActivate is set, the handler does nothing and jumps straight to the end.
        If oneTimeActivate = False Then GoTo l1
        ' Item references for this form are deleted only when the user is in txtType2, so changes
        ' made from code keep them.
        If oneTimeActivate = True And Me.ActiveControl Is txtType2 Then
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' ", 1)

        End If

        ' The second check overrides the first, so for type 5 the material centre is disabled for
        ' both "Against Indent" and "Against Work Order".
        If InventryVchtype = 5 Then


            If txtType2.TextBox1.Text = "Against Indent" Then

                lblType3.Enabled = False
                txtMatCent2.Enabled = False
            Else

                lblType3.Enabled = True
                txtMatCent2.Enabled = True
            End If

            If txtType2.TextBox1.Text = "Against Work Order" Or txtType2.TextBox1.Text = "Against Indent" Then

                lblType3.Enabled = False
                txtMatCent2.Enabled = False
            Else

                lblType3.Enabled = True
                txtMatCent2.Enabled = True
            End If

        End If

        If InventryVchtype = 31 Then
            ' For these two types the material centre is hidden and filled from
            ' MasterCode2Name(201), so the voucher still carries a value.
            If txtType2.TextBox1.Text = "Purchase Requisitions" Or txtType2.TextBox1.Text = "Production Order" Then
                lblType3.Visible = False
                txtMatCent2.Visible = False
                txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(201)
            Else
                lblType3.Visible = True
                txtMatCent2.Visible = True
            End If
        End If

        ' Selecting "Job Order" hides the ITC and sale-type fields, and nothing in this handler
        ' shows them again.
        If txtType2.TextBox1.Text = "Job Order" Then
            txtITC.Visible = False
            lblITC.Visible = False
            lblSalePurType.Visible = False
            txtSaleType.Visible = False
        End If


        ' Job-work modes not against a job order put the job fields on the party row at fixed
        ' positions, with tab order running party, job ID, due date, process.
        If (txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work") And Not (txtType2.TextBox1.Text = "Against Job Order") Then
            lblJobID.Left = 430
            txtJobID.Left = 510
            lblJobDueDate.Left = 640
            txtJobDueDate2.Left = 750
            lblJobProcess.Left = 860
            txtJobProcess.Left = 950
            lblJobID.Top = lblParty.Top
            txtJobID.Top = lblParty.Top
            lblJobProcess.Top = lblParty.Top
            txtJobProcess.Top = lblParty.Top
            lblJobDueDate.Top = lblParty.Top
            txtJobDueDate2.Top = lblParty.Top
            txtJobID.TabIndex = txtParty.TabIndex + 1
            txtJobDueDate2.TabIndex = txtJobID.TabIndex + 1
            txtJobProcess.TabIndex = txtJobID.TabIndex + 2
            lblJobID.Visible = True
            lblJobProcess.Visible = True
            txtJobID.Visible = True
            txtJobProcess.Visible = True
            lblJobDueDate.Visible = True
            txtJobDueDate2.Visible = True
            lblJobID.Enabled = True
            lblJobProcess.Enabled = True
            txtJobID.Enabled = True
            txtJobProcess.Enabled = True
            txtJobDueDate2.Enabled = True
            lblJobDueDate.Enabled = True
            ' The due-date field takes the same date format as the voucher's date field.
            txtJobDueDate2.TextLoadDateFormat = txtDateNepali.TextLoadDateFormat

            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If

        ElseIf txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work" Then

            lblJobID.Enabled = False
            lblJobProcess.Enabled = False
            txtJobID.Enabled = False
            txtJobProcess.Enabled = False
            txtJobDueDate2.Enabled = False
            lblJobDueDate.Enabled = False
            lblJobID.Visible = True
            lblJobProcess.Visible = True
            txtJobID.Visible = True
            txtJobProcess.Visible = True
            txtJobDueDate2.Visible = True
            lblJobDueDate.Visible = True

            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If

        Else
            lblJobID.Visible = False
            lblJobProcess.Visible = False
            txtJobID.Visible = False
            txtJobProcess.Visible = False
            txtJobDueDate2.Visible = False
            lblJobDueDate.Visible = False

        End If

        ' The voucher-type blocks below run after the mode logic and can override the job-process
        ' visibility set above.
        If InventryVchtype = 6 And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
            lblJobProcess.Visible = True
            txtJobProcess.Visible = True
            txtJobProcess.Width = 180
        End If

        'Production Voucher
        If InventryVchtype = 8 Then
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        End If

        'Work Order Source Job Process
        If InventryVchtype = 5 Then
            ' Type 5 shows job process beside txtType2 only when manufacturing, process management
            ' and the work-order stock-transfer option are all enabled.
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
                lblJobProcess.Top = txtType2.Top
                txtJobProcess.Top = txtType2.Top
                lblJobProcess.Left = txtType2.Left + txtType2.Width + 5
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        End If


        If InventryVchtype = 41 Then
            ' This check reads the list part of txtType2 (ListBox1.Text), not its text box.
            If txtType2.ListBox1.Text = "Process Transfer" And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
                lblJobProcess.Top = txtType2.Top
                txtJobProcess.Top = txtType2.Top
                lblJobProcess.Left = txtType2.Left + txtType2.Width + 5
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        End If

        Application.DoEvents()
l1:
    End Sub
    Private Sub txtType2_Text_GotFocus(sender As Object, e As EventArgs) Handles txtType2.Text_GotFocus
        ' Brings the control to the front so it draws above any overlapping controls while it has
        ' focus.
        txtType2.BringToFront()

    End Sub



End Class
