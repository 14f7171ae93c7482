' Rearranges the voucher header whenever the mode changes. It reads the mode text in txtMode, the
' voucher type in InventryVchtype, and switches from GlobalConstant.ConfInventoryVij,
' CompanyInfoIxdatix.EnableGST and VchSer. From these it places, enables and shows the job-work
' fields, the sale/purchase type field and the tax button. It also rebuilds the reference-type
' list in txtType2. The blocks run strictly top to bottom and many of them clear and refill the
' same txtType2 list and set the same Visible flags, so a later block silently overrides an
' earlier one and moving a block changes the result.
Imports CybeVia.GlobalConstant.ModuleConstant
Imports CybeVia.Common
Imports CybeVia.NewGlobalConstant
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Sub ModifyMode_Change()"
    ''' <summary>
    ''' Takes no arguments and returns nothing; every effect is on form controls.
    ''' txtType2.TextBox1.Text is reset to a default option in most branches, so calling it again
    ''' discards the user's current reference-type choice.
    ''' </summary>
    Private Sub ModifyMode_Change()

        ' VB's Or and And here do not short-circuit, so every comparison in these conditions is
        ' evaluated; this is harmless because they only read control text and flags.
        If txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work" Then
            lblJobID.Left = 430 : txtJobID.Left = 510
            lblJobDueDate.Left = 640 : txtJobDueDate2.Left = 750
            lblJobProcess.Left = 860 : txtJobProcess.Left = 950

            ' Putting all six job-work controls at lblParty.Top lines them up on the same row as
            ' the party field, to the right of it, at the fixed x positions above.
            lblJobID.Top = lblParty.Top
            txtJobID.Top = lblParty.Top
            lblJobProcess.Top = lblParty.Top
            txtJobProcess.Top = lblParty.Top
            lblJobDueDate.Top = lblParty.Top
            txtJobDueDate2.Top = lblParty.Top

            ' Makes tabbing run party, job ID, due date, then process. For example, if
            ' txtParty.TabIndex is 7, the job ID gets 8, the due date 9 and the process field 10.
            txtJobID.TabIndex = txtParty.TabIndex + 1
            txtJobDueDate2.TabIndex = txtJobID.TabIndex + 1
            txtJobProcess.TabIndex = txtJobID.TabIndex + 2

            lblJobID.Visible = True : lblJobProcess.Visible = True
            txtJobID.Visible = True : txtJobProcess.Visible = True
            lblJobDueDate.Visible = True : txtJobDueDate2.Visible = True
            ' Set All the JobWork Control Options Visible
            txtJobProcess.Width = 180
            lblJobID.Enabled = True
            lblJobProcess.Enabled = True
            txtJobID.Enabled = True
            txtJobProcess.Enabled = True
            txtJobDueDate2.Enabled = True
            lblJobDueDate.Enabled = True
            ' The due date field takes the date format of the main Nepali date field, so both
            ' dates are shown and entered the same way.
            txtJobDueDate2.TextLoadDateFormat = txtDateNepali.TextLoadDateFormat
            ' The process pair was just made visible above; here it is hidden again unless both
            ' the manufacturing and the process-management switches are on.
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True : txtJobProcess.Visible = True
                txtJobProcess.Width = 180
            Else
                lblJobProcess.Visible = False : txtJobProcess.Visible = False
            End If
        ElseIf txtMode.TextBox1.Text = "Issued after Job Work" Or txtMode.TextBox1.Text = "Received after Job Work" Then
            lblJobID.Enabled = False
            lblJobProcess.Enabled = False
            txtJobID.Enabled = False
            txtJobProcess.Enabled = False
            txtJobDueDate2.Enabled = False
            lblJobDueDate.Enabled = False
            lblJobID.Visible = True : lblJobProcess.Visible = True
            txtJobID.Visible = True : txtJobProcess.Visible = True
            txtJobDueDate2.Visible = True
            lblJobDueDate.Visible = True
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True : txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False : txtJobProcess.Visible = False
            End If
        Else
            ' Set all the JobWork Control Options to invisible
            lblJobID.Visible = False : lblJobProcess.Visible = False
            txtJobID.Visible = False : txtJobProcess.Visible = False
            txtJobDueDate2.Visible = False
            lblJobDueDate.Visible = False
        End If
        ' For type 5, choosing "Against Indent" disables the material-centre field and its label,
        ' so that field cannot be edited.
        If InventryVchtype = 5 Then
            If txtType2.TextBox1.Text = "Against Indent" Then
                lblType3.Enabled = False
                txtMatCent2.Enabled = False
            Else
                lblType3.Enabled = True
                txtMatCent2.Enabled = True
            End If
        End If
        ' For type 31, these two reference types hide the material-centre field. It is filled with
        ' the name C_MS.MasterCode2Name gives for code 201, so the field still carries a value
        ' while the user cannot see it.
        If InventryVchtype = 31 Then
            If txtType2.TextBox1.Text = "Purchase Requisitions" Or txtType2.TextBox1.Text = "Production Order" Then
                lblType3.Visible = False
                txtMatCent2.Visible = False
                txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(201)
            Else
                lblType3.Visible = True
                txtMatCent2.Visible = True
            End If
        End If
        ' Sets only the starting visibility of the reference-type pair for these voucher types.
        ' The item-count checks further down can still hide it, and later mode blocks can still
        ' show it.
        If InventryVchtype = 12 Or InventryVchtype = 13 Or InventryVchtype = 40 Or InventryVchtype = 41 Or _
            InventryVchtype = 5 Or InventryVchtype = 31 Then
            lblType2.Visible = True
            txtType2.Visible = True
        Else
            lblType2.Visible = False
            txtType2.Visible = False
        End If
        ' Only types 4, 39 and 11 with GST reach this block. txtSaleType.Visible is read before
        ' the GST challan block below sets it, so the tax button follows the sale-type field's
        ' visibility from before this call, not after it.
        If CompanyInfoIxdatix.EnableGST = True And (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 11) And InventryVchtype <> 5 Then
            If txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Purchase Challan" Then
                If txtSaleType.Visible = True Then
                    cmdTaxF4.Visible = True
                Else
                    cmdTaxF4.Visible = False
                End If
            Else
                cmdTaxF4.Visible = False
            End If
        End If
        ' Leaves "Against Challan" as the only choice. A single entry fails the count test further
        ' down, so the pair is hidden while its text still reads "Against Challan", unless a later
        ' voucher-type block rebuilds the list.
        If txtMode.TextBox1.Text = "Challan Reversal" Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Against Challan")
            txtType2.ListBox1.Text = "Against Challan"
            txtType2.TextBox1.Text = "Against Challan"
        End If
        ' Runs only with GST on and only for the four challan modes. It shows the sale/purchase
        ' type field and points its list at the matching sale or purchase type list.
        If CompanyInfoIxdatix.EnableGST = True And (txtMode.TextBox1.Text = "Sales Challan" Or _
                                        txtMode.TextBox1.Text = "Purchase Return Challan" Or _
                                        txtMode.TextBox1.Text = "Purchase Challan" Or _
                                        txtMode.TextBox1.Text = "Sales Return Challan") Then
            lblSalePurType.Visible = True : txtSaleType.Visible = True

            If txtMode.TextBox1.Text = "Sales Challan" Then
                ' The label text and ListLoadType are what tell the shared txtSaleType field
                ' whether it lists sale types or purchase types.
                lblSalePurType.Text = "Sale Type"
                txtSaleType.ListLoadType = ListLoadType.Sale_Type
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.ListBox1.Items.Add("Against Challan")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                If GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSalesWOChallan = True Then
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
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurcWOChallan = True Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If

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
                ' With only "Direct" in the list, the count is 1, so this test always hides the
                ' pair for a purchase return challan.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            End If


            ' Rebuilds the sales challan list from scratch: "Direct" first and as the default,
            ' then each option whose switch is on. For example, with only EnableSalePurOrder on,
            ' the list is Direct and Against Order, so the count of 2 makes the pair visible.
            If (txtMode.TextBox1.Text = "Sales Challan") Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If
                ' The open-quote and open-order choices are offered only on type 11, even though
                ' the sales challan mode itself is not tied to a type here.
                If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote And InventryVchtype = 11 Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder And InventryVchtype = 11 Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            End If
            ' Same pattern for purchase challans: "Direct" is the default, followed by quote, open
            ' quote, requisition, order and open order as their switches allow.
            If txtMode.TextBox1.Text = "Purchase Challan" Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If GlobalConstant.ConfInventoryVij.EnablePurcQuotation Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote And (InventryVchtype = 4 Or InventryVchtype = 39) Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If
                If GlobalConstant.ConfInventoryVij.EnableIndent And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition And (InventryVchtype = 4 Or InventryVchtype = 39) Then
                    txtType2.ListBox1.Items.Add("Against Requisition")
                End If
                If GlobalConstant.ConfInventoryVij.EnablePurcOrder Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder And (InventryVchtype = 4 Or InventryVchtype = 39) Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
                ' Requisition is added through one of two routes, for types 4/39 or for types
                ' 2/13. No type matches both routes, so "Against Requisition" appears at most
                ' once.
                If (InventryVchtype = 2 Or InventryVchtype = 13) And (GlobalConstant.ConfInventoryVij.EnableIndent And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition) Then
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
            ' When purchase challans must follow an order, the list is cut down to "Against
            ' Order", which becomes the selected text, plus "Against Open Order" if open orders
            ' are enabled.
            If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True Then
                txtType2.ListBox1.Items.Clear()
                If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder Then
                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If
                If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder And _
                        GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
            End If
            ' The sales counterpart for type 11: when RestrictSalesChallanWOOrder is set, only
            ' order-based references remain, with "Against Order" selected.
            If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder And _
                GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True Then
                txtType2.ListBox1.Items.Clear()
                If (InventryVchtype = 11) And GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then
                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If
                If (InventryVchtype = 11) And GlobalConstant.ConfInventoryVij.EnableSalePurOrder And _
                        GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
            End If

        Else
            ' Outside the GST challan modes, types 11, 4 and 39 hide the sale/purchase type pair.
            ' Other types leave its visibility as it was.
            If InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39 Then
                lblSalePurType.Visible = False : txtSaleType.Visible = False
            End If
        End If
        ' A list with a single choice offers the user nothing to pick, so the pair is shown only
        ' when there are at least two entries.
        If txtType2.ListBox1.Items.Count > 1 Then
            txtType2.Visible = True
            lblType2.Visible = True
        Else
            txtType2.Visible = False
            lblType2.Visible = False
        End If

        ' Applies the purchase order restriction again for types 4 and 39, whatever the mode, so
        ' it also holds outside the GST branch. For example, with open orders on, the list becomes
        ' Against Order and Against Open Order and stays visible. With them off, the single entry
        ' is hidden by the later count check, while the text still reads "Against Order". A later
        ' job-work, RGP or NRGP block can still replace this list.
        If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True Then
            txtType2.ListBox1.Items.Clear()
            If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If
            If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder And _
                        GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If
        End If
        ' Same restriction for type 11 sales, with the same one-versus-two-entry outcome depending
        ' on EnableSaleOrderOpenOrder.
        If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder And _
            GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True Then
            txtType2.ListBox1.Items.Clear()
            If (InventryVchtype = 11) And GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If
            If (InventryVchtype = 11) And GlobalConstant.ConfInventoryVij.EnableSalePurOrder And _
                        GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If
        End If


        ' The job-work blocks test txtMode.ListBox1.Text, the list selection, whereas the earlier
        ' blocks test TextBox1.Text. Issuing for job work on type 11 offers Direct plus job order
        ' (out side), work order, job work and open work order, as each is enabled.
        If InventryVchtype = 11 And txtMode.ListBox1.Text = "Issued for Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")

            If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If

            If GlobalConstant.ConfInventoryVij.EnableWorkOrder Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWork Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            ' "Against Open Work Order" needs both the global job-card switch and the same switch
            ' on the current voucher series in VchSer.
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If

        ' Issuing after job work uses the inbound job-work settings. "Against Job Work"
        ' additionally requires finished-goods tracking to be enabled for inbound job work.
        If InventryVchtype = 11 And txtMode.ListBox1.Text = "Issued after Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")

            If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWork And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If

        ' Receiving for job work on types 4 and 39 never offers "Against Job Work". "Against Open
        ' Work Order" is added after the default text is set, so it ends up last in the list.
        If (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.ListBox1.Text = "Received for Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")

            If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If

            txtType2.TextBox1.Text = "Direct"
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If
        ' Only type 4 handles "Received after Job Work". Here "Against Job Work" depends on the
        ' out-site job-work switch together with outbound finished-goods tracking.
        If InventryVchtype = 4 And txtMode.ListBox1.Text = "Received after Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")

            If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If
        ' For a jobwork transfer on type 39, the work order and open work order choices come as a
        ' pair. They are gated by CreateStkTransferRefWorkOrderInputGood, not by the job-card
        ' switches.
        If InventryVchtype = 39 And txtMode.ListBox1.Text = "Jobwork Transfer" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")

            If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood Then
                txtType2.ListBox1.Items.Add("Against Work Order")
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWork Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If
        ' Returnable goods always get at least Direct plus the opposite RGP reference, In for type
        ' 11 and Out for type 4, so the pair stays visible.
        If InventryVchtype = 11 And txtMode.TextBox1.Text = "RGP - Returnable Goods" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against RGP In")
            txtType2.TextBox1.Text = "Direct"
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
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
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If
        ' Non-returnable goods set the pair hidden for every voucher type. The count check below
        ' only ever hides, so the pair stays hidden even when "Against Open Work Order" makes two
        ' entries.
        If txtMode.TextBox1.Text = "NRGP - Non Returnable Goods" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = False
            txtType2.Visible = False
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.TextBox1.Text = "Direct"
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If
        ' Final guard after the mode blocks: fewer than two entries hides the pair. It never shows
        ' the pair, so visibility for longer lists comes from the blocks above.
        If txtType2.ListBox1.Items.Count < 2 Then
            txtType2.Visible = False
            lblType2.Visible = False
        End If
        ' Type 8 decides the process pair purely from the two manufacturing switches. The
        ' catch-all hide further down exempts type 8, so this decision stands.
        If InventryVchtype = 8 Then
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True : txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False : txtJobProcess.Visible = False
            End If
        End If
        ' Runs after the count guard, so type 31 sets its own visibility. A production order
        ' offers Direct plus sale-order references. For example, with sale orders and open orders
        ' both on, there are three entries and the pair is shown.
        If txtMode.TextBox1.Text = "Production Order" And InventryVchtype = 31 Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.TextBox1.Text = "Direct"

            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then
                txtType2.ListBox1.Items.Add("Against Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If

            If txtType2.ListBox1.Items.Count > 1 Then
                txtType2.Visible = True
                lblType2.Visible = True
            Else
                txtType2.Visible = False
                lblType2.Visible = False
            End If
        ElseIf InventryVchtype = 31 Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = False
            txtType2.Visible = False
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.TextBox1.Text = "Direct"
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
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
        ' This block runs for every voucher type: type 5 with all three flags on shows the job
        ' process pair, and every other type hides it, except the job-work modes and type 8, which
        ' keep what the blocks above decided. The type 40 and 41 blocks below can show it again.
        If InventryVchtype = 5 And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood Then
            lblJobProcess.Visible = True : txtJobProcess.Visible = True
        ElseIf InventryVchtype <> 8 And txtMode.TextBox1.Text <> "Issued for Job Work" And txtMode.TextBox1.Text <> "Received for Job Work" Then
            lblJobProcess.Visible = False : txtJobProcess.Visible = False
        End If
        ' For type 40 in "Job Issue" mode, the process pair moves onto txtType2's row with 5-pixel
        ' gaps. For example, if txtType2 is at Left 300 and is 200 wide, the label goes to 505,
        ' and with an 80-wide label the field goes to 590.
        If InventryVchtype = 40 Then
            If txtMode.ListBox1.Text = "Job Issue" And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True : txtJobProcess.Visible = True
                lblJobProcess.Top = txtType2.Top : txtJobProcess.Top = txtType2.Top
                lblJobProcess.Left = txtType2.Left + txtType2.Width + 5
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
            Else
                lblJobProcess.Visible = False : txtJobProcess.Visible = False

            End If
        End If
        ' Type 41 decides from the selected reference type, "Process Transfer", not from the mode.
        ' It places the pair the same way as type 40.
        If InventryVchtype = 41 Then
            If txtType2.ListBox1.Text = "Process Transfer" And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True : txtJobProcess.Visible = True
                lblJobProcess.Top = txtType2.Top : txtJobProcess.Top = txtType2.Top
                lblJobProcess.Left = txtType2.Left + txtType2.Width + 5
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
            Else
                lblJobProcess.Visible = False : txtJobProcess.Visible = False

            End If
        End If

    End Sub
#End Region

End Class
