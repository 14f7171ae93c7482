' Arranges and shows or hides the voucher header controls for the mode chosen in txtMode, the
' voucher kind held in InventryVchtype and the inventory settings in
' GlobalConstant.ConfInventoryVij and NewGlobalConstant.CompanyInfoIxdatix. It first moves the job
' work fields onto the party row, then sets up the sale or purchase type field and the tax button,
' then rebuilds txtType2's list of reference choices such as "Direct", "Against Order" or "Against
' Job Order". The blocks run one after another and later blocks overwrite what earlier ones set,
' so their order decides the final list, the selected text and what is visible. txtType2 and its
' label stay visible only when the list holds at least two choices. The last blocks decide whether
' the process field shows and where it sits for kinds 40 and 41.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Most blocks that fill txtType2 clear its list first, so choices left from a previous mode
    ''' are replaced rather than added to. A mode that matches none of these blocks keeps whatever
    ''' list was already there.
    ''' </summary>
    Private Sub ModifyMode_Change()
        ' In both job work modes the three job fields go on the party row at fixed pixel
        ' positions: label and box at 430 and 510 for the job ID, 640 and 750 for the due date,
        ' and 860 and 950 for the process.
        If txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work" Then
            lblJobID.Left = 430
            txtJobID.Left = 510

            lblJobDueDate.Left = 640
            txtJobDueDate2.Left = 750

            lblJobProcess.Left = 860
            txtJobProcess.Left = 950

            ' Tops are copied from lblParty, so the job fields stay on the same row if the party
            ' label is moved in the designer.
            lblJobID.Top = lblParty.Top
            txtJobID.Top = lblParty.Top

            lblJobProcess.Top = lblParty.Top
            txtJobProcess.Top = lblParty.Top

            lblJobDueDate.Top = lblParty.Top
            txtJobDueDate2.Top = lblParty.Top

            ' Tab order continues from the party field. For example, if txtParty.TabIndex is 7,
            ' the job ID gets 8, the due date 9 and the process 10.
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
            ' The due date box uses the same date display format as txtDateNepali, so both dates
            ' on the voucher read alike.
            txtJobDueDate2.TextLoadDateFormat = txtDateNepali.TextLoadDateFormat


            ' Even in job work modes, the process field shows only when both manufacture features
            ' and process management are switched on.
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
                txtJobProcess.Width = 180
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If

        Else
            If txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work" Then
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

                If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                End If

            Else
                ' Every mode other than the two job work modes hides all six job controls.
                lblJobID.Visible = False
                lblJobProcess.Visible = False
                txtJobID.Visible = False
                txtJobProcess.Visible = False
                txtJobDueDate2.Visible = False
                lblJobDueDate.Visible = False
            End If
        End If
        ' For kind 5, the "Against Indent" choice locks txtMatCent2 and its label, and any other
        ' choice unlocks them. The choice read here is txtType2's text from before this method
        ' rebuilds the list.
        If InventryVchtype = 5 Then
            If txtType2.TextBox1.Text = "Against Indent" Then
                lblType3.Enabled = False
                txtMatCent2.Enabled = False
            Else
                lblType3.Enabled = True
                txtMatCent2.Enabled = True
            End If
        End If
        ' For kind 31, the "Purchase Requisitions" and "Production Order" choices hide txtMatCent2
        ' and fill it with the name C_MS.MasterCode2Name returns for code 201, so the hidden box
        ' still holds a name.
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
        ' This first setting of txtType2's visibility depends only on the voucher kind. The count
        ' checks further down override it.
        If InventryVchtype = 12 Or InventryVchtype = 13 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Then
            lblType2.Visible = True
            txtType2.Visible = True
        Else
            lblType2.Visible = False
            txtType2.Visible = False
        End If

        ' With GST on, for kinds 4, 39 and 11 the tax button shows only in Sales Challan or
        ' Purchase Challan mode, and only if txtSaleType is already visible. txtSaleType's
        ' visibility is set further down, so this test sees the value left by the previous call.
        If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = True And (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 11) Then
            If InventryVchtype <> 5 Then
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
        End If
        ' Challan Reversal offers one choice only. The count checks below therefore hide the
        ' selector, and "Against Challan" stays as the fixed value.
        If txtMode.TextBox1.Text = "Challan Reversal" Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Against Challan")

            txtType2.ListBox1.Text = "Against Challan"
            txtType2.TextBox1.Text = "Against Challan"
        End If

        ' GST challan modes show the sale or purchase type field and load it with the matching
        ' list type. The label reads "Sale Type" in the two sales modes and "Purchase Type" in the
        ' two purchase modes.
        If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = True And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan" Or txtMode.TextBox1.Text = "Sales Return Challan") Then
            lblSalePurType.Visible = True
            txtSaleType.Visible = True

            If txtMode.TextBox1.Text = "Sales Challan" Then
                lblSalePurType.Text = "Sale Type"
                txtSaleType.ListLoadType = ListLoadType.Sale_Type
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.ListBox1.Items.Add("Against Challan")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' When sales without a challan are restricted, "Direct" is dropped and "Against
                ' Challan" becomes the only choice and is selected.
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

                ' The same restriction for purchases: "Against Challan" becomes the only choice
                ' and is selected.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurcWOChallan = True Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If

                ' Visibility follows the list size. Two or more choices show the selector, while a
                ' single choice hides it because there is nothing to pick.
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
                ' Only "Direct" was added, so the count is 1 and this check hides the selector.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            End If


            ' The Sales Challan list is built again, starting from "Direct" and adding each quote
            ' or order choice that the settings enable. Open quote and open order are added only
            ' for kind 11. For example, with quotations and orders on but neither open option, the
            ' list is Direct, Against Quote, Against Order, so 3 items and the selector shows.
            If txtMode.TextBox1.Text = "Sales Challan" Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote = True And InventryVchtype = 11 Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True And InventryVchtype = 11 Then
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
            ' The Purchase Challan list is built the same way from "Direct" plus the quote,
            ' requisition and order choices the settings enable.
            If txtMode.TextBox1.Text = "Purchase Challan" Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If
                ' Open quote, open order and the first requisition check apply only to kinds 4 and
                ' 39. The second requisition check below applies to kinds 2 and 13. Since these
                ' kinds do not overlap, "Against Requisition" is added at most once.
                If (GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote = True And (InventryVchtype = 4 Or InventryVchtype = 39)) Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If
                If (GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True And (InventryVchtype = 4 Or InventryVchtype = 39)) Then
                    txtType2.ListBox1.Items.Add("Against Requisition")
                End If
                If (GlobalConstant.ConfInventoryVij.EnablePurcOrder = True) Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                If (GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True And (InventryVchtype = 4 Or InventryVchtype = 39)) Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
                If (InventryVchtype = 2 Or InventryVchtype = 13) And (GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True) Then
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


            ' When a purchase challan must refer to an order, kinds 4 and 39 replace the whole
            ' list with "Against Order", selected, plus "Against Open Order" when open orders are
            ' on. "Direct" is no longer offered.
            If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True Then
                txtType2.ListBox1.Items.Clear()
                If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If
                If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
            End If

            ' The same order-only rule for kind 11 when a sales challan must refer to a sales
            ' order.
            If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True Then
                txtType2.ListBox1.Items.Clear()
                If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If
                If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

            End If

        Else
            ' Outside the GST challan modes, kinds 11, 4 and 39 hide the sale or purchase type
            ' field. Other kinds leave it as it was.
            If InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39 Then
                lblSalePurType.Visible = False
                txtSaleType.Visible = False
            End If
        End If
        ' This count check applies to whatever list the blocks above produced: zero or one choice
        ' hides the selector, and two or more show it.
        If txtType2.ListBox1.Items.Count > 1 Then
            txtType2.Visible = True
            lblType2.Visible = True
        Else
            txtType2.Visible = False
            lblType2.Visible = False
        End If
        ' The order-only rules are applied again here whatever the mode and GST setting. So for
        ' kinds 4 and 39 with the rule on, the list becomes order-only even outside challan modes,
        ' unless a mode block below rebuilds it.
        If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True Then
            txtType2.ListBox1.Items.Clear()
            If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If
            If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If
        End If

        If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True Then
            txtType2.ListBox1.Items.Clear()
            If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If
            If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If
        End If

        ' The job work blocks test txtMode.ListBox1.Text rather than TextBox1.Text. Each one
        ' rebuilds the list from "Direct" plus the reference choices its settings enable, and
        ' resets the text to "Direct".
        If InventryVchtype = 11 And txtMode.ListBox1.Text = "Issued for Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            ' "Against Open Work Order" needs job card numbers switched on both in the global
            ' settings and in the current voucher series VchSer.
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If

        ' "Issued after Job Work" uses the job-work-in settings. Here "Against Job Work" also
        ' needs finished-goods tracking for job work in.
        If InventryVchtype = 11 And txtMode.ListBox1.Text = "Issued after Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWork = True And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If

            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If

        ' Kinds 4 and 39 receiving for job work are offered job order and work order choices but
        ' never "Against Job Work". The text is set to "Direct" before the open work order choice
        ' may be added.
        If (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.ListBox1.Text = "Received for Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If

            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"

            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If
        ' "Received after Job Work" applies only to kind 4 and uses the job-work-out settings.
        ' "Against Job Work" needs both out-site job work and finished-goods tracking for job work
        ' out.
        If InventryVchtype = 4 And txtMode.ListBox1.Text = "Received after Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods = True Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If

        ' For a kind 39 jobwork transfer, "Against Work Order" and "Against Open Work Order" are
        ' added together, and only when stock transfers may refer to work order input goods.
        If InventryVchtype = 39 And txtMode.ListBox1.Text = "Jobwork Transfer" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True Then
                txtType2.ListBox1.Items.Add("Against Work Order")
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            txtType2.TextBox1.Text = "Direct"
        End If

        ' An RGP on kind 11 can refer back to an incoming RGP. The kind 4 block below mirrors it
        ' with "Against RGP Out".
        If InventryVchtype = 11 And txtMode.TextBox1.Text = "RGP - Returnable Goods" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against RGP In")
            txtType2.TextBox1.Text = "Direct"
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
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
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
        End If

        ' NRGP hides the selector here. The check after this only hides, so even when "Against
        ' Open Work Order" gives two choices the selector stays hidden unless the kind 31 block
        ' below shows it.
        If txtMode.TextBox1.Text = "NRGP - Non Returnable Goods" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = False
            txtType2.Visible = False
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.TextBox1.Text = "Direct"
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If

        End If

        ' This check only hides, it never shows. A single item stays as the fixed value: for
        ' example, the order-only rule with open orders off leaves "Against Order" selected but
        ' hidden.
        If txtType2.ListBox1.Items.Count < 2 Then
            txtType2.Visible = False
            lblType2.Visible = False
        End If

        ' Kind 8 shows the process field only when manufacture features and process management are
        ' both on.
        If InventryVchtype = 8 Then
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        End If


        ' A kind 31 Production Order can refer to sales orders. It offers "Direct" plus "Against
        ' Order" and "Against Open Order" according to the sales order settings.
        If txtMode.TextBox1.Text = "Production Order" And InventryVchtype = 31 Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.TextBox1.Text = "Direct"
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                txtType2.ListBox1.Items.Add("Against Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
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
            ' Any other kind 31 mode gets "Direct" plus, when job card numbers are on, "Against
            ' Open Work Order". The selector shows only when both are present.
            If InventryVchtype = 31 Then
                txtType2.ListBox1.Items.Clear()
                lblType2.Visible = False
                txtType2.Visible = False
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"

                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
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

        ' Kind 5 with manufacture, process management and CreateStkTransferRefWorkOrderInputGood
        ' shows the field. Every other voucher hides it, except the job work modes and kind 8,
        ' which keep the visibility set above. The kind 40 and 41 blocks below can show it again.
        If InventryVchtype = 5 And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood Then
            lblJobProcess.Visible = True
            txtJobProcess.Visible = True
        ElseIf InventryVchtype <> 8 And txtMode.TextBox1.Text <> "Issued for Job Work" And txtMode.TextBox1.Text <> "Received for Job Work" Then
            lblJobProcess.Visible = False
            txtJobProcess.Visible = False
        End If
        ' For kind 40 Job Issue, the process field moves onto txtType2's row with 5-pixel gaps.
        ' For example, with txtType2 at Left 100 and Width 200 the label goes to 305, and with a
        ' label width of 80 the box goes to 390.
        If InventryVchtype = 40 Then
            If txtMode.ListBox1.Text = "Job Issue" And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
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
        ' Kind 41 uses the same layout, but it depends on "Process Transfer" being the selected
        ' text in txtType2's list rather than on the mode.
        If InventryVchtype = 41 Then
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
    End Sub

End Class
