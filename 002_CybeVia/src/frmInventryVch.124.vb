' Arranges the inventory voucher form's header controls to fit the mode chosen in txtMode, the
' voucher type in InventryVchtype and the feature flags in ConfInventoryVij, CompanyInfoIxdatix
' and VchSer. Its one method runs a long chain of separate If blocks. Each block shows, hides,
' enables, moves or re-tab-orders the job-work fields, rebuilds the reference-type list in
' txtType2 and picks its default, or switches the sale/purchase type picker. Later blocks
' overwrite what earlier ones set, so for any control the last block whose condition holds decides
' its final state. The number of items in txtType2's list decides whether that selector is shown
' at all. The method ends by copying each text box value into the matching list box.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The method reads only the current text of txtMode and txtType2, InventryVchtype, ModVchCode,
    ''' ProOrderFromPlanning and the shared configuration flags. It changes only control properties,
    ''' so it can be run again whenever the mode or voucher type changes. Each block that rebuilds
    ''' the txtType2 list clears it first. The blocks that only add an entry build on whatever list
    ''' the preceding blocks left.
    ''' </summary>
    Private Sub changeModeTypes()

        ' The two job-work modes put the job ID, due date and process fields on the party row at
        ' fixed pixel offsets. The label/box lefts are 430/510, 640/750 and 860/950. Because of
        ' those offsets, the three pairs sit side by side to the right of the party field.
        If (txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work") Then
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

            ' Tab order follows the party box in sequence. For example, a party TabIndex of 5
            ' gives job ID 6, due date 7 and process 8. The process index is derived from the job
            ' ID rather than the due date, so all three stay consecutive.
            txtJobID.TabIndex = txtParty.TabIndex + 1
            txtJobDueDate2.TabIndex = txtJobID.TabIndex + 1
            txtJobProcess.TabIndex = txtJobID.TabIndex + 2

            lblJobID.Visible = True
            lblJobProcess.Visible = True

            txtJobID.Visible = True
            txtJobProcess.Visible = True

            lblJobDueDate.Visible = True
            txtJobDueDate2.Visible = True

            ' The width is set before the feature check, so the process box keeps 180 pixels even
            ' when the check below hides it. It is then already sized if a later block shows it.
            txtJobProcess.Width = 180

            lblJobID.Enabled = True
            lblJobProcess.Enabled = True

            txtJobID.Enabled = True
            txtJobProcess.Enabled = True

            txtJobDueDate2.Enabled = True
            lblJobDueDate.Enabled = True

            ' The due-date box takes its date format from the voucher date box, so both dates are
            ' entered in the same format.
            txtJobDueDate2.TextLoadDateFormat = txtDateNepali.TextLoadDateFormat

            ' The process field needs both manufacturing features and process management. If
            ' either flag is False, the field is hidden even in job-work modes.
            If ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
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

            If ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        Else
            ' Any other mode hides all six job controls. Their Enabled state is left as it was, so
            ' a later job-work pass must set it again.
            lblJobID.Visible = False
            lblJobProcess.Visible = False
            txtJobID.Visible = False
            txtJobProcess.Visible = False
            txtJobDueDate2.Visible = False
            lblJobDueDate.Visible = False
        End If

        ' For ChallanOut, a reference of "Against Indent" locks the material-centre selector. This
        ' check is repeated further down, after txtType2's default text may have been reset by the
        ' list rebuilds.
        If InventryVchtype = VchType.ChallanOut Then
            If txtType2.TextBox1.Text = "Against Indent" Then

                lblType3.Enabled = False
                txtMatCent2.Enabled = False

            Else

                lblType3.Enabled = True
                txtMatCent2.Enabled = True

            End If
        End If


        ' For production orders, the two listed reference types hide the material centre. They
        ' still fill it with the name returned for master code 201, so the field holds a value
        ' while hidden.
        If InventryVchtype = VchType.ProductionOrder Then
            If txtType2.TextBox1.Text = "Purchase Requisitions" Or txtType2.TextBox1.Text = "Production Order" Then

                lblType3.Visible = False
                txtMatCent2.Visible = False
                txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(201)

            Else
                lblType3.Visible = True

                txtMatCent2.Visible = True

            End If
        End If

        ' This decides only the first visibility of the reference-type selector, for these voucher
        ' types. The item-count checks further down can still hide or show it, depending on how
        ' many choices the list ends up with.
        If InventryVchtype = VchType.SaleQuotation Or InventryVchtype = 13 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = VchType.ChallanOut Or InventryVchtype = VchType.ProductionOrder Then
            lblType2.Visible = True
            txtType2.Visible = True
        Else
            lblType2.Visible = False
            txtType2.Visible = False
        End If


        ' Under GST, the tax button is tied to the challan modes for these voucher types. In every
        ' other mode of those types the button is hidden.
        If CompanyInfoIxdatix.EnableGST = True And (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 11) And Not (InventryVchtype = VchType.ChallanOut) Then
            If (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then

                ' cmdTaxF4 copies txtSaleType's visibility as it stands before the GST challan
                ' block below sets it. So it reflects the state from the previous call or from
                ' earlier setup.
                If txtSaleType.Visible = True Then
                    cmdTaxF4.Visible = True
                Else
                    cmdTaxF4.Visible = False
                End If

                ' This entry is appended to the current list without clearing it. The GST challan
                ' block below clears and rebuilds the list for both challan modes.
                If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If
            Else
                cmdTaxF4.Visible = False
            End If
        End If


        ' Challan reversal offers only "Against Challan", and it is preselected. With a single
        ' item, the count checks below hide the selector.
        If txtMode.TextBox1.Text = "Challan Reversal" Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Against Challan")
            txtType2.ListBox1.Text = "Against Challan"
            txtType2.TextBox1.Text = "Against Challan"
        End If

        ' In GST challan modes the sale/purchase type picker is shown, relabelled and pointed at
        ' the sale or purchase type list. The reference-type list is then rebuilt for that mode.
        If CompanyInfoIxdatix.EnableGST = True And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan" Or txtMode.TextBox1.Text = "Sales Return Challan") Then
            lblSalePurType.Visible = True
            txtSaleType.Visible = True

            If txtMode.TextBox1.Text = "Sales Challan" Then
                lblSalePurType.Text = "Sale Type"
                txtSaleType.ListLoadType = ListLoadType.Sale_Type

                Call txtType2.ListBox1.Items.Clear()
                Call txtType2.ListBox1.Items.Add("Direct")
                Call txtType2.ListBox1.Items.Add("Against Challan")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If
                ' When sales without a challan are restricted, the list shrinks to "Against
                ' Challan" alone and that becomes the default. The "Sales Challan" block below
                ' clears the list again and rebuilds it from "Direct", so that rebuild decides the
                ' list this method leaves.
                If ConfInventoryVij.udtInvSaleChalanDet.RestrictSalesWOChallan = True Then
                    Call txtType2.ListBox1.Items.Clear()
                    Call txtType2.ListBox1.Items.Add("Against Challan")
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
                Call txtType2.ListBox1.Items.Clear()
                Call txtType2.ListBox1.Items.Add("Direct")
                Call txtType2.ListBox1.Items.Add("Against Challan")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurcWOChallan = True Then
                    Call txtType2.ListBox1.Items.Clear()
                    Call txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If

                ' With one item the choice is already made, so the selector is hidden. For
                ' example, under the restriction only "Against Challan" remains, the count is 1,
                ' and the selector is hidden.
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
                Call txtType2.ListBox1.Items.Clear()
                Call txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            End If

            ' The Sales Challan list is rebuilt from "Direct" plus one entry for each enabled
            ' flag. The default is "Direct" whatever the flags are.
            If txtMode.TextBox1.Text = "Sales Challan" Then

                lblType2.Visible = True
                txtType2.Visible = True

                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                If ConfInventoryVij.EnableSalePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If

                ' Open quotes and open orders are offered only when InventryVchtype is 11, on top
                ' of their configuration flags.
                If ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote = True And InventryVchtype = 11 Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If

                If ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                If ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True And InventryVchtype = 11 Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

                ' For example, with only sale orders enabled the list is Direct and Against Order.
                ' That is 2 items, so the selector is shown.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

            End If

            ' The Purchase Challan list is rebuilt in the same way, starting from "Direct" as the
            ' default. Open entries and requisitions are limited to voucher types 4 and 39.
            If txtMode.TextBox1.Text = "Purchase Challan" Then

                lblType2.Visible = True
                txtType2.Visible = True

                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If ConfInventoryVij.EnablePurcQuotation Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If

                If ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote = True And (InventryVchtype = 4 Or InventryVchtype = 39) Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If

                If ConfInventoryVij.EnableIndent = True And ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True And (InventryVchtype = 4 Or InventryVchtype = 39) Then
                    txtType2.ListBox1.Items.Add("Against Requisition")
                End If

                If ConfInventoryVij.EnablePurcOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If

                If ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True And (InventryVchtype = 4 Or InventryVchtype = 39) Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

                ' A requisition entry is also added for PurcReturnChalan or type 13. This applies
                ' when indents and purchase requisitions are both enabled.
                If (InventryVchtype = VchType.PurcReturnChalan Or InventryVchtype = 13) And (ConfInventoryVij.EnableIndent = True And ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True) Then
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

            ' When purchase challans must reference an order, the list is replaced by "Against
            ' Order", preselected. "Against Open Order" is added when open orders are enabled. The
            ' selector is shown here even if only one item is left.
            If (InventryVchtype = 4 Or InventryVchtype = 39) And (ConfInventoryVij.EnablePurcOrder = True And ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True) Then

                txtType2.ListBox1.Items.Clear()
                If (InventryVchtype = 4 Or InventryVchtype = 39) And ConfInventoryVij.EnablePurcOrder = True Then
                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If

                If (InventryVchtype = 4 Or InventryVchtype = 39) And (ConfInventoryVij.EnablePurcOrder = True And ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True) Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

            End If

            ' This is the sales counterpart for type 11. When sales challans require an order, the
            ' list becomes "Against Order", plus "Against Open Order" if open orders are enabled.
            If InventryVchtype = 11 And (ConfInventoryVij.EnableSalePurOrder = True And ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True) Then
                txtType2.ListBox1.Items.Clear()
                If InventryVchtype = 11 And ConfInventoryVij.EnableSalePurOrder = True Then
                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If

                If InventryVchtype = 11 And (ConfInventoryVij.EnableSalePurOrder = True And ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True) Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
            End If

        Else
            ' Without GST or outside the GST challan modes, challan reversal still shows the type
            ' picker only when GST is on. Types 11, 4 and 39 hide the picker. Other types leave it
            ' unchanged.
            If CompanyInfoIxdatix.EnableGST = True And txtMode.TextBox1.Text = "Challan Reversal" Then
                txtSaleType.Visible = True
                lblSalePurType.Visible = True

            ElseIf InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39 Then

                lblSalePurType.Visible = False
                txtSaleType.Visible = False

            End If
        End If

        ' This general rule runs for every mode: the selector is visible only when there is more
        ' than one choice.
        If txtType2.ListBox1.Items.Count > 1 Then
            txtType2.Visible = True
            lblType2.Visible = True
        Else
            txtType2.Visible = False
            lblType2.Visible = False
        End If

        ' The order-only restriction is applied again outside the GST block, so it holds whether
        ' GST is on or off. For example, with open orders off, the list holds only "Against
        ' Order". That value is kept as the text, but the later fewer-than-two check hides the
        ' selector.
        If (InventryVchtype = 4 Or InventryVchtype = 39) And (ConfInventoryVij.EnablePurcOrder = True And ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True) Then

            txtType2.ListBox1.Items.Clear()
            If (InventryVchtype = 4 Or InventryVchtype = 39) And ConfInventoryVij.EnablePurcOrder = True Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If

            If (InventryVchtype = 4 Or InventryVchtype = 39) And (ConfInventoryVij.EnablePurcOrder = True And ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True) Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If

        End If

        ' The sales order restriction for type 11 is likewise applied again, independent of GST.
        ' After it, "Against Order" is the selected reference.
        If InventryVchtype = 11 And (ConfInventoryVij.EnableSalePurOrder = True And ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True) Then
            txtType2.ListBox1.Items.Clear()
            If InventryVchtype = 11 And ConfInventoryVij.EnableSalePurOrder = True Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If
            If InventryVchtype = 11 And (ConfInventoryVij.EnableSalePurOrder = True And ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True) Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If
        End If


        ' The job-work mode checks here read txtMode's list box, not its text box. This method
        ' copies the text box into the list box only at its end, so these checks depend on the
        ' list box already holding the chosen mode.
        If InventryVchtype = 11 And txtMode.ListBox1.Text = "Issued for Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            ' Outgoing job work uses the job-order-out flag. Incoming job work below uses the
            ' job-order-in flag.
            If ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If ConfInventoryVij.EnableWorkOrder = True Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            'Open works order should appear after work order.
            If ConfInventoryVij.EnableJobWork = True Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If

        ' "Issued after Job Work" offers "Against Job Work" only when job work is enabled and
        ' finished goods are tracked on job work in.
        If InventryVchtype = 11 And txtMode.ListBox1.Text = "Issued after Job Work" Then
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

            If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If

        ' Types 4 and 39 receiving for job work get Direct, Job Order and Work Order choices, with
        ' Direct as the default. "Against Open Work Order" is appended after the default is set,
        ' so it does not change the selection.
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
            If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If

        ' For type 4, "Received after Job Work" adds "Against Job Work" only when outside-site job
        ' work and finished-goods tracking are both enabled.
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
            If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            ' When ModVchCode is not zero, the existing reference text is kept rather than reset
            ' to "Direct". The loaded voucher's reference therefore survives this rebuild.
            If ModVchCode = 0 Then 'For import challan does not work.
                txtType2.TextBox1.Text = "Direct"
            End If
        End If

        ' For a type 39 jobwork transfer, both work-order entries depend on the setting that
        ' creates stock transfers referencing work-order input goods. They are added together or
        ' not at all.
        If InventryVchtype = 39 And (txtMode.ListBox1.Text = "Jobwork Transfer") Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If ConfInventoryVij.EnableWorkOrder = True And ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True Then
                txtType2.ListBox1.Items.Add("Against Work Order")
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            If ConfInventoryVij.EnableJobWork = True Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If

            txtType2.TextBox1.Text = "Direct"
        End If

        ' RGP vouchers pair with the opposite direction: type 11 offers "Against RGP In" and type
        ' 4 offers "Against RGP Out". Both default to "Direct".
        If InventryVchtype = 11 And txtMode.TextBox1.Text = "RGP - Returnable Goods" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against RGP In")
            txtType2.TextBox1.Text = "Direct"
            If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If

        If InventryVchtype = 4 And txtMode.TextBox1.Text = "RGP - Returnable Goods" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against RGP Out")
            txtType2.TextBox1.Text = "Direct"
            If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If

        ' NRGP hides the selector directly. The count check that follows can only hide, so the
        ' selector stays hidden here even when "Against Open Work Order" makes two items.
        If txtMode.TextBox1.Text = "NRGP - Non Returnable Goods" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = False
            txtType2.Visible = False
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.TextBox1.Text = "Direct"
            If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If

        ' This check only hides, and never shows. A selector hidden earlier with two or more items
        ' stays hidden, and one with 0 or 1 items is forced hidden.
        If txtType2.ListBox1.Items.Count < 2 Then
            txtType2.Visible = False
            lblType2.Visible = False
        End If

        ' For type 8 the process field follows the two manufacturing flags. The ChallanOut block
        ' below hides it again for every other type, so this result is overwritten, and it is
        ' reinstated near the end of the method.
        If InventryVchtype = 8 Then
            If ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        End If

        ' When a production order is not created from planning, its reference list is rebuilt. In
        ' "Production Order" mode the list offers Direct, plus order entries when sale orders are
        ' enabled.
        If txtMode.TextBox1.Text = "Production Order" And InventryVchtype = VchType.ProductionOrder And ProOrderFromPlanning = False Then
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

        ElseIf InventryVchtype = VchType.ProductionOrder And ProOrderFromPlanning = False Then 'Production Order.
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = False
            txtType2.Visible = False
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.TextBox1.Text = "Direct"
            If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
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

        ' The Else branch hides the process field for every voucher type except ChallanOut. Any
        ' process visibility set above is therefore reset here, and only the blocks below can show
        ' the field again.
        If InventryVchtype = VchType.ChallanOut And ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True And ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True Then
            lblJobProcess.Visible = True
            txtJobProcess.Visible = True
        Else
            lblJobProcess.Visible = False
            txtJobProcess.Visible = False
        End If

        If InventryVchtype = 40 Then

            ' For type 40, the process field appears only in "Job Issue" mode. That mode is read
            ' from txtMode's list box.
            If txtMode.ListBox1.Text = "Job Issue" And ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True

                ' The process pair sits on the selector's row, 5 pixels after it. For example, a
                ' selector at Left 300 and Width 150 puts the label at 455. A label 80 wide then
                ' puts the box at 540.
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
            ' For type 41, the trigger is the "Process Transfer" value in txtType2's list box, not
            ' its text box.
            If txtType2.ListBox1.Text = "Process Transfer" And ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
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

        ' The indent check is repeated now that txtType2's text is final. The second test below
        ' overrides the first, so the material centre ends up disabled for "Against Work Order" or
        ' "Against Indent" and enabled for anything else.
        If InventryVchtype = VchType.ChallanOut Then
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

        ' This repeats the production-order material-centre rule against the final reference text.
        ' Here it is limited to orders not created from planning.
        If InventryVchtype = VchType.ProductionOrder And ProOrderFromPlanning = False Then

            If txtType2.TextBox1.Text = "Purchase Requisitions" Or txtType2.TextBox1.Text = "Production Order" Then
                lblType3.Visible = False
                txtMatCent2.Visible = False
                txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(201)

            Else
                lblType3.Visible = True

                txtMatCent2.Visible = True

            End If
        End If
        ' A "Job Order" reference hides the ITC field and the sale/purchase type picker. It does
        ' this whatever the GST block set before.
        If txtType2.TextBox1.Text = "Job Order" Then
            txtITC.Visible = False
            lblITC.Visible = False
            lblSalePurType.Visible = False
            txtSaleType.Visible = False
        End If
        ' The job-work layout is applied again now that the reference type is final. With any
        ' reference other than "Against Job Order" the fields are placed and enabled. With
        ' "Against Job Order" they are shown but disabled.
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

            ' The date format is copied again because this branch can be the first to place and
            ' enable the due-date box.
            txtJobDueDate2.TextLoadDateFormat = txtDateNepali.TextLoadDateFormat

            If ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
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

            If ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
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

        ' Type 6 shows a 180-pixel process field when both manufacturing flags are on. When the
        ' flags are off, this block leaves its visibility as the preceding blocks set it.
        If InventryVchtype = 6 And ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
            lblJobProcess.Visible = True
            txtJobProcess.Visible = True
            txtJobProcess.Width = 180
        End If

        ' Type 8 process visibility is set again, because the job-work block above may have hidden
        ' the field.
        If InventryVchtype = 8 Then
            If ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        End If

        ' For ChallanOut the process pair is placed beside the reference selector, using the same
        ' 5-pixel spacing as types 40 and 41. This requires the setting for stock transfers that
        ' reference work-order input goods.
        If InventryVchtype = VchType.ChallanOut Then
            If ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True And ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True Then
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


        ' Type 41 is checked again last, so its "Process Transfer" layout wins over the job-work
        ' block, which hides the process pair outside job-work modes.
        If InventryVchtype = 41 Then

            If txtType2.ListBox1.Text = "Process Transfer" And ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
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

        ' The list boxes are aligned with the chosen text so each composite control shows one
        ' value. The job-work checks above read txtMode's list box, so the next call sees the mode
        ' now in the text box.
        txtMode.ListBox1.Text = txtMode.TextBox1.Text
        txtType2.ListBox1.Text = txtType2.TextBox1.Text

    End Sub

End Class
