' Reconfigures the voucher header each time txtMode's text changes. It places and shows or hides
' the job-work fields, sets up the sale or purchase type selector, and rebuilds txtType2's list of
' reference options. Its inputs are the mode text, the InventryVchtype number and the flags in
' ConfInventoryVij, VchSer and CompanyInfoIxdatix. The steps run top to bottom and later ones
' overwrite earlier ones, so one call may clear and refill the same list several times, and only
' the last rebuild decides what the user sees. Whether txtType2 and lblType2 are shown mostly
' follows from how many items the list ends with, since a single item leaves nothing to choose.
' Some checks read txtMode.TextBox1.Text and others read txtMode.ListBox1.Text.
Partial Public Class frmInventryVch_ReStr
    Inherits Form

    Private Sub txtMatIssRecType_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMode.Text_Change
        ' Records the mode text in tmpGotFocusModeName before anything else runs, so the stored
        ' value matches the mode this call acts on.
        tmpGotFocusModeName = txtMode.TextBox1.Text
        If (txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work") Then
            ' Lays the six job fields out in one row at fixed x positions: label 430, ID 510,
            ' due-date label 640, due date 750, process label 860 and process box 950. With the
            ' process box 180 wide, the row ends at x 1130.
            lblJobID.Left = 430
            txtJobID.Left = 510
            lblJobDueDate.Left = 640
            txtJobDueDate2.Left = 750
            lblJobProcess.Left = 860
            txtJobProcess.Left = 950
            ' Every job control takes lblParty's Top, so the job row sits on the same line as the
            ' party field.
            lblJobID.Top = lblParty.Top
            txtJobID.Top = lblParty.Top
            lblJobProcess.Top = lblParty.Top
            txtJobProcess.Top = lblParty.Top
            lblJobDueDate.Top = lblParty.Top
            txtJobDueDate2.Top = lblParty.Top
            ' Places the job fields in tab order right after txtParty. With txtParty at 7, the ID
            ' is 8, the due date 9 and the process 10.
            txtJobID.TabIndex = txtParty.TabIndex + 1
            txtJobDueDate2.TabIndex = txtJobID.TabIndex + 1
            txtJobProcess.TabIndex = txtJobID.TabIndex + 2
            lblJobID.Visible = True
            lblJobProcess.Visible = True
            txtJobID.Visible = True
            txtJobProcess.Visible = True
            lblJobDueDate.Visible = True
            txtJobDueDate2.Visible = True
            txtJobProcess.Width = 180
            lblJobID.Enabled = True
            lblJobProcess.Enabled = True
            txtJobID.Enabled = True
            txtJobProcess.Enabled = True
            txtJobDueDate2.Enabled = True
            lblJobDueDate.Enabled = True
            ' Copies the date display format from txtDateNepali, so the due date shows in the same
            ' format as the voucher date.
            txtJobDueDate2.TextLoadDateFormat = txtDateNepali.TextLoadDateFormat
            ' The process pair stays visible only when both manufacture and process-management
            ' flags are on. Otherwise only the ID and due-date fields remain in the job row.
            If (ConfInventoryVij.EnableManufactureFeatures And ConfInventoryVij.EnableProcessManagement) Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
                txtJobProcess.Width = 180
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        ElseIf (txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work") Then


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


            If (ConfInventoryVij.EnableManufactureFeatures And ConfInventoryVij.EnableProcessManagement) Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If




        Else

            ' Any mode outside the job-work pair hides all six job controls. Their positions and
            ' tab order keep whatever an earlier job-work call set.
            lblJobID.Visible = False
            lblJobProcess.Visible = False
            txtJobID.Visible = False
            txtJobProcess.Visible = False
            txtJobDueDate2.Visible = False
            lblJobDueDate.Visible = False

        End If
        ' For type 5, choosing "Against Indent" disables lblType3 and txtMatCent2, and any other
        ' choice enables them. txtType2's text here is the value left before the blocks below
        ' reset it.
        If InventryVchtype = 5 Then
            If txtType2.TextBox1.Text = "Against Indent" Then
                lblType3.Enabled = False
                txtMatCent2.Enabled = False
            Else
                lblType3.Enabled = True
                txtMatCent2.Enabled = True
            End If
        End If

        ' For type 31, the two listed choices hide txtMatCent2 but still fill its text from
        ' C_MS.MasterCode2Name(201), so the hidden field carries a value.
        If InventryVchtype = 31 Then
            If (txtType2.TextBox1.Text = "Purchase Requisitions" Or txtType2.TextBox1.Text = "Production Order") Then
                lblType3.Visible = False
                txtMatCent2.Visible = False
                txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(201)
            Else

                lblType3.Visible = True
                txtMatCent2.Visible = True
            End If
        End If

        ' Sets the starting visibility of the type selector by voucher type only. Later steps
        ' override it from the final item count.
        If (InventryVchtype = 12 Or InventryVchtype = 13 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31) Then
            lblType2.Visible = True
            txtType2.Visible = True
        Else
            lblType2.Visible = False
            txtType2.Visible = False
        End If

        ' Under GST, for types 4, 39 and 11 in the two challan modes, the tax button follows
        ' txtSaleType. txtSaleType's visibility is read before the block below sets it, so it
        ' reflects the state left by the previous mode change.
        If (CompanyInfoIxdatix.EnableGST = True And (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 11) And Not InventryVchtype = 5) Then
            If (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then
                If txtSaleType.Visible = True Then
                    cmdTaxF4.Visible = True
                Else
                    cmdTaxF4.Visible = False
                End If
                If (ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo) Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

            Else
                cmdTaxF4.Visible = False
            End If
        End If

        ' Challan Reversal narrows the list to "Against Challan" alone. With one item, the count
        ' check further down hides the selector and keeps that value fixed.
        If txtMode.TextBox1.Text = "Challan Reversal" Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Against Challan")
            txtType2.ListBox1.Text = "Against Challan"
            txtType2.TextBox1.Text = "Against Challan"
        End If

        ' The four GST challan modes always show the sale/purchase type selector. Its caption and
        ' list source depend on whether the mode is a sale or a purchase.
        If (CompanyInfoIxdatix.EnableGST = True And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan" Or txtMode.TextBox1.Text = "Sales Return Challan")) Then

            lblSalePurType.Visible = True : txtSaleType.Visible = True

            If txtMode.TextBox1.Text = "Sales Challan" Then
                lblSalePurType.Text = "Sale Type"
                ' ListLoadType decides which list txtSaleType loads: Sale_Type for sales modes and
                ' Purc_Type for purchase modes.
                txtSaleType.ListLoadType = ListLoadType.Sale_Type
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.ListBox1.Items.Add("Against Challan")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                If (ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo) Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If
                ' When the configuration restricts sales without a challan, the list shrinks to
                ' "Against Challan" and is preselected.
                If (ConfInventoryVij.udtInvSaleChalanDet.RestrictSalesWOChallan = True) Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If

            ElseIf txtMode.TextBox1.Text = "Sales Return Challan" Then
                lblSalePurType.Text = "Sale Type"
                txtSaleType.ListLoadType = ListLoadType.Sale_Type
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

            ElseIf txtMode.TextBox1.Text = "Purchase Challan" Then
                lblSalePurType.Text = "Purchase Type"
                txtSaleType.ListLoadType = ListLoadType.Purc_Type
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.ListBox1.Items.Add("Against Challan")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                ' With the purchase-side restriction on, only "Against Challan" remains. The count
                ' check right after then hides the selector because one item is left.
                If (ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurcWOChallan = True) Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If
                ' Shows the selector only when there is a real choice. "Direct" plus "Against
                ' Challan" gives 2 and shows it, while the restricted list of 1 hides it.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            ElseIf txtMode.TextBox1.Text = "Purchase Return Challan" Then

                lblSalePurType.Text = "Purchase Type"
                txtSaleType.ListLoadType = ListLoadType.Purc_Type
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                ' The Purchase Return Challan list holds only "Direct", so the count is 1 and the
                ' selector is always hidden in this mode.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            End If

            ' Sales Challan is cleared and rebuilt here, so the options the earlier Sales Challan
            ' branch added do not carry past this point. The list becomes "Direct" plus whatever
            ' the enabled flags below add.
            If txtMode.TextBox1.Text = "Sales Challan" Then
                lblType2.Visible = True
                txtType2.Visible = True

                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"


                If (ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo) Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                ' Quote and order options are added in a fixed order after "Direct". The "Open"
                ' variants are added only for type 11.
                If ConfInventoryVij.EnableSalePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If
                If (ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote = True And InventryVchtype = 11) Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If

                If ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If

                If (ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True And InventryVchtype = 11) Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

                ' Example: with only the quotation flag on, the list is "Direct" and "Against
                ' Quote", the count is 2 and the selector shows. With no flags on, it hides.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            End If

            ' Purchase Challan is also rebuilt from "Direct". Open quote, open order and the first
            ' requisition check apply only to types 4 and 39.
            If txtMode.TextBox1.Text = "Purchase Challan" Then
                lblType2.Visible = True
                txtType2.Visible = True

                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If ConfInventoryVij.EnablePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If

                If (ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote = True And (InventryVchtype = 4 Or InventryVchtype = 39)) Then

                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If

                If (ConfInventoryVij.EnableIndent = True And ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True And (InventryVchtype = 4 Or InventryVchtype = 39)) Then

                    txtType2.ListBox1.Items.Add("Against Requisition")
                End If

                If ConfInventoryVij.EnablePurcOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If

                If (ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True And (InventryVchtype = 4 Or InventryVchtype = 39)) Then

                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

                ' This second requisition check covers types 2 and 13. The two requisition
                ' conditions need different types, so "Against Requisition" is added at most once.
                If ((InventryVchtype = 2 Or InventryVchtype = 13) And (ConfInventoryVij.EnableIndent = True And ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True)) Then

                    txtType2.ListBox1.Items.Add("Against Requisition")
                End If

                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            End If
            ' When purchase challans are restricted to orders for types 4 and 39, the list drops
            ' to "Against Order", preselected, with "Against Open Order" only if open orders are
            ' enabled. The inner condition repeats the outer one, so within this block it always
            ' holds.
            If ((InventryVchtype = 4 Or InventryVchtype = 39) And ConfInventoryVij.EnablePurcOrder = True And ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True) Then
                txtType2.ListBox1.Items.Clear()
                If ((InventryVchtype = 4 Or InventryVchtype = 39) And ConfInventoryVij.EnablePurcOrder = True) Then
                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If

                If ((InventryVchtype = 4 Or InventryVchtype = 39) And ConfInventoryVij.EnablePurcOrder = True And ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True) Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

            End If

            ' The sales-side equivalent for type 11 leaves "Against Order", preselected, and
            ' optionally "Against Open Order".
            If (InventryVchtype = 11) And ConfInventoryVij.EnableSalePurOrder = True And ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True Then
                txtType2.ListBox1.Items.Clear()
                If (InventryVchtype = 11 And ConfInventoryVij.EnableSalePurOrder = True) Then
                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If

                If (InventryVchtype = 11 And ConfInventoryVij.EnableSalePurOrder = True And ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True) Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

            End If

        ElseIf txtMode.TextBox1.Text = "Challan Reversal" Then
            ' Under Challan Reversal, the sale/purchase type selector follows the GST flag alone.
            If (CompanyInfoIxdatix.EnableGST = True) Then
                txtSaleType.Visible = True : lblSalePurType.Visible = True
            Else
                lblSalePurType.Visible = False : txtSaleType.Visible = False
            End If


        Else
            ' Other modes hide the sale/purchase type selector only for types 11, 4 and 39. Other
            ' types keep their current visibility.
            If (InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39) Then
                lblSalePurType.Visible = False : txtSaleType.Visible = False
            End If

        End If
        ' Recomputes selector visibility from the list as it stands after all the mode branches
        ' above.
        If txtType2.ListBox1.Items.Count > 1 Then
            txtType2.Visible = True
            lblType2.Visible = True
        Else
            txtType2.Visible = False
            lblType2.Visible = False
        End If

        ' Repeats the order restrictions outside the GST branch, so they apply whatever the mode
        ' text. They run after the count check and force the selector visible. If the result is
        ' only "Against Order" (count 1), the check at the bottom hides it again.
        If ((InventryVchtype = 4 Or InventryVchtype = 39) And ConfInventoryVij.EnablePurcOrder = True And ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True) Then
            txtType2.ListBox1.Items.Clear()
            If ((InventryVchtype = 4 Or InventryVchtype = 39) And ConfInventoryVij.EnablePurcOrder = True) Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If

            If ((InventryVchtype = 4 Or InventryVchtype = 39) And ConfInventoryVij.EnablePurcOrder = True And ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True) Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If

        End If

        If (InventryVchtype = 11) And ConfInventoryVij.EnableSalePurOrder = True And ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True Then
            txtType2.ListBox1.Items.Clear()
            If (InventryVchtype = 11 And ConfInventoryVij.EnableSalePurOrder = True) Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If

            If (InventryVchtype = 11 And ConfInventoryVij.EnableSalePurOrder = True And ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True) Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If

        End If

        ''<<----------3/6/2020<<----
        If (InventryVchtype = 11 And txtMode.ListBox1.Text = "Issued for Job Work") Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If ConfInventoryVij.EnableWorkOrder = True Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            If ConfInventoryVij.EnableJobWork = True Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            If (ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo) Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If
        ' The "Issued after Job Work" list for type 11 adds "Against Job Work" only when
        ' finished-goods tracking for inward job work is also on.
        If (InventryVchtype = 11 And txtMode.ListBox1.Text = "Issued after Job Work") Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If ConfInventoryVij.EnableWorkOrder = True Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            If ConfInventoryVij.EnableJobWork = True And ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            If (ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo) Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If

        ' "Received for Job Work" applies to types 4 and 39. "Direct" is set as the text before
        ' the open-work-order option is appended, so the option order does not change the default.
        If (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.ListBox1.Text = "Received for Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If ConfInventoryVij.EnableWorkOrder = True Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
            If (ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo) Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If


        ' "Received after Job Work" applies only to type 4 here. Type 2 in the same mode is
        ' handled by the last block of this method.
        If InventryVchtype = 4 And txtMode.ListBox1.Text = "Received after Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If ConfInventoryVij.EnableJobWorkOutSite = True And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods = True Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            If ConfInventoryVij.EnableWorkOrder = True Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            If (ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo) Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
            ''--------3/6/2020------->>

        End If

        ' For type 39 job-work transfers, one work-order flag pair adds both "Against Work Order"
        ' and "Against Open Work Order" together.
        If (InventryVchtype = 39 And txtMode.ListBox1.Text = "Jobwork Transfer") Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If ConfInventoryVij.EnableWorkOrder = True And ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True Then   '<<-----------18/1/2020
                txtType2.ListBox1.Items.Add("Against Work Order")
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            If ConfInventoryVij.EnableJobWork = True Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If
        ' RGP lists differ by direction. Type 11 offers "Against RGP In" and type 4 offers
        ' "Against RGP Out", each with "Direct" as the default.
        If (InventryVchtype = 11 And txtMode.TextBox1.Text = "RGP - Returnable Goods") Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True

            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against RGP In")
            txtType2.TextBox1.Text = "Direct"
            If (ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo) Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If

        If (InventryVchtype = 4 And txtMode.TextBox1.Text = "RGP - Returnable Goods") Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True

            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against RGP Out")
            txtType2.TextBox1.Text = "Direct"
            If (ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo) Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If

        ' NRGP applies to every voucher type and hides the selector first. The check just below
        ' only hides and never shows, so the selector stays hidden here even when the
        ' open-work-order option brings the count to 2.
        If (txtMode.TextBox1.Text = "NRGP - Non Returnable Goods") Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = False
            txtType2.Visible = False

            txtType2.ListBox1.Items.Add("Direct")
            txtType2.TextBox1.Text = "Direct"

            If (ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo) Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If

        ' This final count check catches the blocks above that forced the selector visible.
        ' Example: an order restriction that left only "Against Order" ends up hidden here.
        If txtType2.ListBox1.Items.Count < 2 Then
            txtType2.Visible = False
            lblType2.Visible = False
        End If
        ' For type 8, the process pair follows only the manufacture and process-management flags,
        ' whatever the mode.
        If InventryVchtype = 8 Then
            If (ConfInventoryVij.EnableManufactureFeatures And ConfInventoryVij.EnableProcessManagement) Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If

        End If

        ' For type 31, this block runs after the count check above and sets visibility itself. In
        ' "Production Order" mode, "Direct" plus both order options gives 3 items and shows the
        ' selector, while "Direct" alone hides it.
        If (txtMode.TextBox1.Text = "Production Order") And (InventryVchtype = 31) Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.TextBox1.Text = "Direct"
            If ConfInventoryVij.EnableSalePurOrder = True Then
                txtType2.ListBox1.Items.Add("Against Order")
            End If
            If ConfInventoryVij.EnableSalePurOrder = True And ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If
            If txtType2.ListBox1.Items.Count > 1 Then
                txtType2.Visible = True
                lblType2.Visible = True
            Else
                txtType2.Visible = False
                lblType2.Visible = False
            End If

        Else
            ' Any other type 31 mode gets "Direct", plus "Against Open Work Order" when job-card
            ' numbers are enabled in both the configuration and the voucher series. The selector
            ' shows only in that two-item case.
            If InventryVchtype = 31 Then
                txtType2.ListBox1.Items.Clear()

                lblType2.Visible = False
                txtType2.Visible = False
                txtType2.ListBox1.Items.Add("Direct")

                txtType2.TextBox1.Text = "Direct"
                If (ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo) Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            End If

        End If

        ' This check runs for every voucher type. Type 5 with all three flags on shows
        ' lblJobProcess and txtJobProcess; any other type hides them, except the job-work modes
        ' and type 8, which keep what the branches above decided. The type 40 and 41 blocks below
        ' can show them again.
        If (InventryVchtype = 5 And ConfInventoryVij.EnableManufactureFeatures And ConfInventoryVij.EnableProcessManagement And ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True) Then
            lblJobProcess.Visible = True
            txtJobProcess.Visible = True
        ElseIf InventryVchtype <> 8 And txtMode.TextBox1.Text <> "Issued for Job Work" And txtMode.TextBox1.Text <> "Received for Job Work" Then
            lblJobProcess.Visible = False
            txtJobProcess.Visible = False
        End If
        ''---7/5/2021---
        If (InventryVchtype = 40) Then
            ' For type 40 in "Job Issue" mode, the process pair moves beside txtType2 instead of
            ' the job row. Example: with txtType2 at Left 300 and Width 200, the label goes to
            ' 505, and if the label is 80 wide the box goes to 590.
            If (txtMode.ListBox1.Text = "Job Issue" And ConfInventoryVij.EnableManufactureFeatures And ConfInventoryVij.EnableProcessManagement) Then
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
        ' Type 41 uses the same beside-txtType2 placement as type 40, but keys on txtType2's list
        ' text.
        If (InventryVchtype = 41) Then
            If (txtType2.ListBox1.Text = "Process Transfer" And ConfInventoryVij.EnableManufactureFeatures And ConfInventoryVij.EnableProcessManagement) Then   'Here using txtType2, because Txtmode may change to Job Issue after coming from Job Issue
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

        ' For type 2 receiving after outside job work with job-work purchase enabled, the list
        ' becomes "Direct" and "Against Job Work". Visibility and the selected text are not
        ' touched here, so they keep what the earlier steps set.
        If (InventryVchtype = 2 And txtMode.TextBox1.Text = "Received after Job Work" And ConfInventoryVij.EnableJobWorkOutSite = True And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_Purchase = True) Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against Job Work")
        End If

    End Sub
End Class
