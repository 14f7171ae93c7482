' Handles the consumed-items grid of an inventory voucher form and the header controls tied to the
' voucher type. F4Setting_Consumed fills the current row from the item list and then moves the
' cursor to the next editable column. loadGridChanges_Consumed derives per-unit net prices for a
' row and hands the row to InsertGridChanges_Consumed. GetBundleNetAmt_Consumed,
' BsunCalculateCost_Consumed and UpdateFormTotalLabel_Consumed read totals back from the
' MasterBundle and tran2 tables for the current FormID. txtType2_Text_Change shows, hides and
' places the material-centre, ITC, sale-type and job-work fields. State is shared through
' form-level fields such as FormID, InventryVchtype, tmpR1, tmpC1, tmpBS_CostAffect and
' oneTimeActivate.
Imports GALRAZO

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    'ReStr 


    Private Sub EnterKeyGrdTag_SubQty_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' The ByRef arguments are ignored. The row and column come from the grid's current cell,
        ' and 0 is passed as the third argument.
        UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)
    End Sub

    ''' <summary>
    ''' Fills the current row from the item list and writes F4MainQty (default 1) into both the Qty
    ''' and MainQty cells with 2 decimals. It then reruns the cell calculations and moves the
    ''' current cell to the next editable column, or to the start of the next row.
    ''' </summary>
    Private Sub F4Setting_Consumed(Optional ByVal F4MainQty As Double = 1)
        ' CCol starts at the item-name column. The column scan below replaces it only if some
        ' later column qualifies.
        Dim CCol As Integer = GrdTag_ItmName

        Dim tmpItmName As String
        tmpItmName = ListMastersConsumed.TextBox1.Text

        tmpR1 = KpGridConsumed.Grid.CurrentRow.Index
        tmpC1 = GrdTag_ItmName
        tmpEnterFromListMasters = True

        ' RunSynchronously runs the item entry on this thread and returns only when it finishes. tmpR1, tmpC1
        ' and tmpEnterFromListMasters must be set before this call.
        Dim t1 As New Task(AddressOf FillItemRow_ConsumedFromList)
        t1.RunSynchronously()
        ' Lets pending grid events run after the row fill, before the quantity cells are
        ' overwritten.
        Application.DoEvents()


        ' Both quantity cells receive the same value. With F4MainQty = 3, Qty and MainQty each
        ' hold 3 formatted with 2 decimals.
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(F4MainQty, 2)
        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(F4MainQty, 2)

        ' Order of recalculation: the MainQty cell, then the Qty cell, then the grid-level Qty
        ' calculation, then the SubQty cell. Each call is passed 0 and False.
        GridCellEditCalculate_Consumed(GrdTag_MainQty, 0, False)
        GridCellEditCalculate_Consumed(GrdTag_Qty, 0, False)
        GridEditCalculate_Consumed(GrdTag_Qty, 0, False)
        Application.DoEvents()

        GridCellEditCalculate_Consumed(GrdTag_SubQty, 0, False)
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()
        Application.DoEvents()

        ' The flag is set before the current cell is moved below.
        tmptestEnter_ProcessComplete = True
        ' Resets the current cell to the item-name column so the column scan starts from there.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(CCol)

        ' A row whose unit is "N.A." starts the scan from the NetAmt column instead, so quantity
        ' columns are passed over.
        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "N.A." Then KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt)

        ' Picks the first column to the right of the current cell that is visible and has grdTypes
        ' = 1. If none qualifies, CCol keeps the item-name column.
        For ind = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1

            If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(ind).Visible = True And grdTypes(ind) = 1 Then CCol = ind : Exit For
        Next

        ' Moves to CCol only when it differs from the current column and either the current cell
        ' isn't NetAmt or CCol lies past NetAmt. Otherwise the cursor wraps to the next row.
        If KpGridConsumed.Grid.CurrentCell.ColumnIndex <> CCol And (KpGridConsumed.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt Or CCol > GrdTag_NetAmt) Then
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(CCol)
        Else
            ' Relies on a row existing after the current one, for example the grid's new-row line.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
        End If
        KpGridConsumed.Focus()
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Returns the summed GrdTag_GrdAmount of MasterBundle rows for this FormID and voucher type.
    ''' When bundles are disabled it exits before any assignment, so the Double result is 0.
    ''' </summary>
    Private Function GetBundleNetAmt_Consumed() As Double

        If GlobalConstant.ConfInventoryVij.EnableBundle = False Then Exit Function

        GetBundleNetAmt_Consumed = 0

        Dim rs3 As New ADODB.Recordset
        Dim StrSqlQryAv As String
        ' Single quotes in FormID are doubled inside the string literal. The voucher type is
        ' appended unquoted as a number.
        StrSqlQryAv = "SELECT sum(GrdTag_GrdAmount) as grdAmt " & " FROM MasterBundle " & _
                            " where  FormID = '" & Replace(FormID, "'", "''") & "' and  " & _
                            "  vchtype = " & InventryVchtype & " " & ""

        Dim SrNo As Integer

        rs3 = C_EQ.RunTmpSqlQueryExecute(StrSqlQryAv, 1)
        ' SUM yields one row. That row is NULL when nothing matches, in which case the result
        ' stays 0.
        Do While rs3.EOF = False
            If IsDBNull(rs3.Fields("grdAmt").Value) = False Then
                GetBundleNetAmt_Consumed = rs3.Fields("grdAmt").Value
            End If
            rs3.MoveNext()
        Loop
        rs3.Close()
    End Function

    ''' <summary>
    ''' Divides the row's NetAmt by MainQty, AltQty and SubQty to get net prices per unit. For
    ''' example, NetAmt 250 with MainQty 10 gives NetPriceMU 25.00. It then passes the row to
    ''' InsertGridChanges_Consumed and, if editBSun is True, recalculates bill sundries.
    ''' </summary>
    Private Sub loadGridChanges_Consumed(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef editBSun As Boolean = False)
        ' Any runtime error in the steps below jumps to er1. That skips the remaining price cells,
        ' the insert and the sundry recalculation without any message.
        On Error GoTo er1
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, 2)
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, 2)
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, 2)
        InsertGridChanges_Consumed(GridRowIndex, GridColIndex, 0)
        If editBSun = True Then Me.BSundry_EditCalculate_Consumed(0, 0, True)
        Exit Sub
er1:
    End Sub

    ''' <summary>
    ''' Sums two cost-adjustment totals from tran2 for this FormID into tmpBS_CostAffect and
    ''' tmpBS_CostAffect2. A NULL sum becomes 0.
    ''' </summary>
    Private Sub BsunCalculateCost_Consumed()
        ' Both totals are cleared first so they read 0 when the query returns no rows.
        tmpBS_CostAffect2 = 0
        tmpBS_CostAffect = 0
        Dim rsx1 As New ADODB.Recordset
        Dim rsxTmp As New ADODB.Recordset
        rsx1 = C_EQ.RunTmpSqlQueryReturn("SELECT sum (ItemAfterBSundryAdjustment + ItemNoAffectBSundry) as tmpItemCostPriceBSundryAdjustment2 , sum(ItemCostPriceBSundryAdjustment) as tmpItemCostPriceBSundryAdjustment from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
        If rsx1.RecordCount > 0 Then

            If IsDBNull(rsx1.Fields("tmpItemCostPriceBSundryAdjustment2").Value) = True Then
                tmpBS_CostAffect2 = 0
            Else
                tmpBS_CostAffect2 = rsx1.Fields("tmpItemCostPriceBSundryAdjustment2").Value
            End If

            If IsDBNull(rsx1.Fields("tmpItemCostPriceBSundryAdjustment").Value) = True Then
                tmpBS_CostAffect = 0
            Else
                tmpBS_CostAffect = rsx1.Fields("tmpItemCostPriceBSundryAdjustment").Value
            End If

            ' Falls back to the combined after-sundry and no-affect total when the cost-price
            ' adjustment sums to zero. For example, sums of 0 and 120 give tmpBS_CostAffect = 120.
            If tmpBS_CostAffect = 0 Then tmpBS_CostAffect = tmpBS_CostAffect2


        End If

        rsx1.Close()
    End Sub

    ''' <summary>
    ''' Resets the quantity, amount and notional labels to zero. It then fills them from the tran2
    ''' totals for this FormID, showing quantities with the configured decimals.
    ''' </summary>
    Private Sub UpdateFormTotalLabel_Consumed()

        lblNotionalAmt2.Text = "0.00"
        lblAmt2.Text = GlobalConstant.KPCurrencyFormat(0, 2)
        lblAllQty2.Visible = False
        lblQty2.Text = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)

        Dim rs1 As New ADODB.Recordset
        rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Only tran2 rows with srno above 999 are counted in these totals.
        rs1 = C_EQ.RunTmpSqlQueryReturn("SELECT sum(MainQty) as lblMain, sum(FreeMU) as lblFreeQty,   sum(AltQty) as lblAlt ,  sum(SubQty) as lblSub , sum(NetAmt) as lblNetAmt   , sum(NotionalAmt) as lblNotionalAmt  from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and srno > 999 ", 1)
        ' lblMain is NULL when no row matches, so the zeroed labels set above are left as they
        ' are.
        If IsDBNull(rs1.Fields("lblMain").Value) = False Then

            ' Types 40, 41, 5 and 31 also appear in the ElseIf list, but this branch is tested
            ' first, so they show negated quantities. Voucher types in neither list keep a zero
            ' quantity but still get the amount labels.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or _
           InventryVchtype = 12 Or InventryVchtype = 40 Or _
           InventryVchtype = 41 Or InventryVchtype = 5 _
           Or InventryVchtype = 31 _
           Or InventryVchtype = 26 _
           Or InventryVchtype = 10 _
           Then

                ' Stored sums are negated for display. A MainQty total of -5 shows as 5.
                lblQty2.Text = GlobalConstant.KPQuantityFormat(rs1.Fields("lblMain").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                    ' For these types the free quantity is shown separately as "main+free". The
                    ' other branch adds the two into one number instead.
                    lblQty2.Text = GlobalConstant.KPQuantityFormat(rs1.Fields("lblMain").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & GlobalConstant.KPQuantityFormat(rs1.Fields("lblFreeQty").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                ' The alternate-unit label is aligned under lblAllQty and stays hidden unless an
                ' alternate-unit setting below applies.
                lblAllQty2.Left = lblAllQty.Left
                lblAllQty2.Visible = False
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty2.Text = "(AU: " & GlobalConstant.KPQuantityFormat(rs1.Fields("lblAlt").Value * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty2.Visible = True
                End If

                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty2.Text = "(AU: " & GlobalConstant.KPQuantityFormat(rs1.Fields("lblAlt").Value * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & GlobalConstant.KPQuantityFormat(rs1.Fields("lblSub").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal) & ")"
                    lblAllQty2.Visible = True
                End If


            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or _
                           InventryVchtype = 6 Or InventryVchtype = 8 Or _
                           InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or _
                           InventryVchtype = 31 Or InventryVchtype = 4 Or _
                           InventryVchtype = 39 Or InventryVchtype = 39 Or InventryVchtype = 13 Or _
                           InventryVchtype = 27 Or _
                           InventryVchtype = 3 Then

                lblQty2.Text = GlobalConstant.KPQuantityFormat(rs1.Fields("lblMain").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                    ' Main and free quantities are added before formatting. For example, 10 and 2
                    ' display as 12.
                    lblQty2.Text = GlobalConstant.KPQuantityFormat(rs1.Fields("lblMain").Value + rs1.Fields("lblFreeQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                lblAllQty2.Visible = False
                lblAllQty2.Left = lblAllQty.Left

                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty2.Text = "(AU: " & GlobalConstant.KPQuantityFormat(rs1.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty2.Visible = True
                End If

                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty2.Text = "(AU: " & GlobalConstant.KPQuantityFormat(rs1.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & GlobalConstant.KPQuantityFormat(rs1.Fields("lblSub").Value, GlobalConstant.ConfInventoryVij.QtyDecimal) & ")"
                    lblAllQty2.Visible = True
                End If

            End If

            lblAmt2.Text = GlobalConstant.KPCurrencyFormat(rs1.Fields("lblNetAmt").Value, 2)
            ' The notional total is assigned as the raw value, without the currency formatting
            ' used for lblAmt2.
            lblNotionalAmt2.Text = rs1.Fields("lblNotionalAmt").Value


        End If
        rs1.Close()

    End Sub

    Private Sub VchImage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VchImage1.Click

    End Sub

    Private Sub AccImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccImage.Click

    End Sub

    Private Sub VchImage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VchImage2.Click

    End Sub

    Private Sub txtNumberConsumed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumberConsumed.Load

    End Sub

    Private Sub txtType2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtType2.Load

    End Sub

    Private Sub txtType2_RegionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtType2.RegionChanged

    End Sub

    ''' <summary>
    ''' Reacts to a change of the voucher's type text. It may clear item references for this FormID,
    ''' then adjusts which header fields are shown, enabled and where they sit, based on the voucher
    ''' type, the type text and the mode text.
    ''' </summary>
    Private Sub txtType2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtType2.Text_Change
        ' Changes made before oneTimeActivate becomes True are ignored completely.
        If oneTimeActivate = False Then Exit Sub
        ' VchItemRef rows are deleted only when txtType2 has focus. Text set while another control
        ' is active leaves the references in place.
        If oneTimeActivate = True And Me.ActiveControl.Name = "txtType2" Then
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
        End If

        If InventryVchtype = 5 Then
            If txtType2.TextBox1.Text = "Against Indent" Or txtType2.TextBox1.Text = "Against Work Order" Then lblType3.Enabled = False : txtMatCent2.Enabled = False Else lblType3.Enabled = True : txtMatCent2.Enabled = True
        End If

        If InventryVchtype = 31 Then
            If txtType2.TextBox1.Text = "Purchase Requisitions" Or txtType2.TextBox1.Text = "Production Order" Then
                ' Besides hiding the material-centre field, this fills it with the name returned
                ' for master code 201.
                lblType3.Visible = False : txtMatCent2.Visible = False : txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(201)
            Else
                lblType3.Visible = True : txtMatCent2.Visible = True
            End If
        End If


        If txtType2.TextBox1.Text = "Job Order" Then
            txtITC.Visible = False
            lblITC.Visible = False

            lblSalePurType.Visible = False
            txtSaleType.Visible = False
        End If

        ' Three cases. A job-work mode without "Against Job Order" places the job fields on the
        ' party row and enables them. A job-work mode with it shows them disabled. Any other mode
        ' hides them.
        If (txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work") And txtType2.TextBox1.Text <> "Against Job Order" Then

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


            ' Tab order follows the party field: job ID is party+1, due date party+2, process
            ' party+3.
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

            ' The due date field uses the same date format as txtDateNepali.
            txtJobDueDate2.TextLoadDateFormat = txtDateNepali.TextLoadDateFormat

            ' Within the job-work layout, the process field is shown only when both manufacture
            ' features and process management are enabled.
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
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

            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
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


        ' The voucher-type blocks below run after the mode block and override its process-field
        ' visibility. Type 6 can only show the field, never hide it.
        If InventryVchtype = 6 And _
              GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True _
                        And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
            lblJobProcess.Visible = True
            txtJobProcess.Visible = True
            txtJobProcess.Width = 180
        End If


        If InventryVchtype = 8 Then
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        End If

        If InventryVchtype = 5 Then

            ' Type 5 also needs the work-order input-goods transfer setting. The process field is
            ' then placed to the right of txtType2 with 5-pixel gaps.
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True Then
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

            ' Type 41 tests ListBox1.Text rather than TextBox1.Text when checking for "Process
            ' Transfer".
            If txtType2.ListBox1.Text = "Process Transfer" And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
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

    End Sub

    Private Sub txtType2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType2.Text_GotFocus
        ' Raises txtType2 to the top of the z-order when it gains focus, so overlapping sibling
        ' controls are drawn beneath it.
        txtType2.BringToFront()

    End Sub
End Class
