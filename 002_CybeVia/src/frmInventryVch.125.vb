' Reconfigures the inventory voucher form whenever the mode field's text changes. It shows, places
' and enables the job work fields, the sale/purchase type field and the tax button, and it
' rebuilds the list of reference choices in txtType2. The result depends on three inputs read
' together: the voucher kind in InventryVchtype, the mode text, and switches in
' GlobalConstant.ConfInventoryVij, NewGlobalConstant.CompanyInfoIxdatix and VchSer. The handler is
' a chain of blocks run in order, and later blocks clear and refill the same list or reset the
' same visibility flags, so the last block that matches decides the final state.
Imports System.Xml.XPath
Imports System.Data.SqlClient
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs every block from top to bottom with no early exit, so moving a block changes which rule
    ''' wins. For example, the GST block fills the reference list for a Sales Challan, but the order
    ''' restriction further down can clear it again. The count checks near the end then decide
    ''' whether the reference selector is shown at all.
    ''' </summary>
    Private Sub txtMatIssRecType_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtMode.Text_Change
        ' Keeps the current mode text in a form-level field before any layout work, so the stored
        ' value follows the latest change.
        tmpGotFocusModeName = txtMode.TextBox1.Text
        ' Both job work inward and outward modes share one layout. The job fields are placed in a
        ' single row on the party line, to the right of the party field.
        If txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work" Then
            ' Fixed pixel positions: label and box pairs at 430/510, 640/750 and 860/950. Each box
            ' sits 80 to 110 pixels right of its label.
            lblJobID.Left = 430
            txtJobID.Left = 510
            lblJobDueDate.Left = 640
            txtJobDueDate2.Left = 750
            lblJobProcess.Left = 860
            txtJobProcess.Left = 950

            ' Aligning every job control to the party label's Top keeps the row level even if the
            ' party line has been moved.
            lblJobID.Top = lblParty.Top
            txtJobID.Top = lblParty.Top
            lblJobProcess.Top = lblParty.Top
            txtJobProcess.Top = lblParty.Top
            lblJobDueDate.Top = lblParty.Top
            txtJobDueDate2.Top = lblParty.Top

            ' Tab order runs party, then job ID, then due date, then process. The process box is
            ' set relative to the job ID (+2), so it stays one step after the due date.
            txtJobID.TabIndex = txtParty.TabIndex + 1
            txtJobDueDate2.TabIndex = txtJobID.TabIndex + 1
            txtJobProcess.TabIndex = txtJobID.TabIndex + 2

            lblJobID.Visible = True
            lblJobProcess.Visible = True
            txtJobID.Visible = True
            txtJobProcess.Visible = True
            lblJobDueDate.Visible = True
            txtJobDueDate2.Visible = True
            ' The process box gets a width of 180 before the settings check below decides whether
            ' it is visible at all.
            txtJobProcess.Width = 180

            ' In these two modes the job fields are editable, unlike the after-job-work modes
            ' below.
            lblJobID.Enabled = True
            lblJobProcess.Enabled = True
            txtJobID.Enabled = True
            txtJobProcess.Enabled = True
            txtJobDueDate2.Enabled = True
            lblJobDueDate.Enabled = True
            ' The due date box takes its date format from the voucher date box, so both dates
            ' display and parse the same way.
            txtJobDueDate2.TextLoadDateFormat = txtDateNepali.TextLoadDateFormat
            ' Process selection needs both the manufacture and the process management switches on.
            ' If either is off, the process label and box are hidden, even though they were shown
            ' a few lines above.
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
                txtJobProcess.Width = 180
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False

            End If

        ElseIf txtMode.TextBox1.Text = "Issued after Job Work" Or txtMode.TextBox1.Text = "Received after Job Work" Then

            ' In the after-job-work modes the job fields are shown but disabled. They display the
            ' job reference without letting the user change it.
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
            ' Same rule as the inward/outward branch: the process pair stays visible only when
            ' both manufacture and process management are enabled.
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        Else
            ' For any other mode the six job controls are hidden. Their Enabled state and position
            ' are left as an earlier mode set them.
            lblJobID.Visible = False
            lblJobProcess.Visible = False
            txtJobID.Visible = False
            txtJobProcess.Visible = False
            txtJobDueDate2.Visible = False
            lblJobDueDate.Visible = False

        End If
        ' Reads txtType2 before this handler rebuilds its list further down, so it sees the
        ' reference choice as it stood before this change. For an issue slip made against an
        ' indent, the material centre field is disabled.
        If InventryVchtype = InvVchType.Issue_Slip Then
            If txtType2.TextBox1.Text = "Against Indent" Then
                lblType3.Enabled = False
                txtMatCent2.Enabled = False
            Else
                lblType3.Enabled = True
                txtMatCent2.Enabled = True
            End If
        End If
        ' For a stock transfer taken from requisitions or a production order, the material centre
        ' selector is hidden. It is filled with the name returned by C_MS.MasterCode2Name(201), so
        ' the field still carries a value while out of view.
        If InventryVchtype = InvVchType.Stock_Transfer Then
            If txtType2.TextBox1.Text = "Purchase Requisitions" Or txtType2.TextBox1.Text = "Production Order" Then
                lblType3.Visible = False
                txtMatCent2.Visible = False
                txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(201)
            Else
                lblType3.Visible = True
                txtMatCent2.Visible = True
            End If
        End If

        ' Sets the starting visibility of the reference selector by voucher kind. The item count
        ' checks further down can still hide or show it.
        If InventryVchtype = InvVchType.Production Or InventryVchtype = InvVchType.Material_Center_Issue Or InventryVchtype = InvVchType.Jobwork_In Or InventryVchtype = InvVchType.Process_Out Or InventryVchtype = InvVchType.Issue_Slip Or InventryVchtype = InvVchType.Stock_Transfer Then
            lblType2.Visible = True
            txtType2.Visible = True
        Else
            lblType2.Visible = False
            txtType2.Visible = False
        End If

        ' Under GST, and only for purchase challan, purchase return and sales challan vouchers,
        ' this block decides the tax button. It also lets Sales Challan and Purchase Challan modes
        ' offer open work orders when job cards are enabled both globally and for the voucher
        ' series.
        If NewGlobalConstant.CompanyInfoIxdatix.EnableGST And (InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return Or InventryVchtype = InvVchType.Sales_Challan) And (Not InventryVchtype = InvVchType.Issue_Slip) Then

            If txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Purchase Challan" Then

                ' Reads the sale type field's visibility as left by the previous mode change,
                ' because the GST block below sets it only after this point.
                If txtSaleType.Visible = True Then
                    cmdTaxF4.Visible = True
                Else

                    cmdTaxF4.Visible = False

                End If

                If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then

                    ' Appends to whatever list is currently loaded. The GST block below clears the
                    ' list for challan modes and adds this item again where it applies.
                    txtType2.ListBox1.Items.Add("Against Open Work Order")

                End If

            Else
                cmdTaxF4.Visible = False

            End If

        End If
        ' A challan reversal can only reference a challan. The list is forced to that single item
        ' and selected, so the count checks later hide the selector.
        If txtMode.TextBox1.Text = "Challan Reversal" Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Against Challan")
            txtType2.ListBox1.Text = "Against Challan"
            txtType2.TextBox1.Text = "Against Challan"
        End If

        ' Under GST, the four challan modes show the sale/purchase type field. The label text and
        ' the list source switch between sale types and purchase types depending on the mode.
        If NewGlobalConstant.CompanyInfoIxdatix.EnableGST And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan" Or txtMode.TextBox1.Text = "Sales Return Challan") Then
            lblSalePurType.Visible = True
            txtSaleType.Visible = True
            If txtMode.TextBox1.Text = "Sales Challan" Then
                lblSalePurType.Text = "Sale Type"
                ' Switching ListLoadType points the type field at the sale type list. Purchase
                ' modes below point it at the purchase type list instead.
                txtSaleType.ListLoadType = ListLoadType.Sale_Type
                ' Starts a Sales Challan with Direct selected and Against Challan as the
                ' alternative. The block further down for the same mode rebuilds this list again.
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.ListBox1.Items.Add("Against Challan")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                ' When sales without a challan are restricted, the list is cut to Against Challan
                ' alone and that item is selected.
                If GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSalesWOChallan Then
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

                ' When purchases without a challan are restricted, only Against Challan remains.
                ' The count check below then hides the single-item selector.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurcWOChallan Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"

                End If
                ' The selector is shown only when there is a real choice. With one item left it is
                ' hidden and its selected text is kept.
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
                ' Purchase Return Challan offers only Direct, so this check always hides the
                ' selector in this branch.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

            End If
            ' Rebuilds the Sales Challan list from scratch, starting with Direct. Each enabled
            ' feature switch adds one more source to pick from.
            If txtMode.TextBox1.Text = "Sales Challan" Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If
                ' Open quotes and open orders are offered only when the voucher itself is a sales
                ' challan, not just when the mode text says Sales Challan.
                If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote And InventryVchtype = InvVchType.Sales_Challan Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder And InventryVchtype = InvVchType.Sales_Challan Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
                ' Worked example: with job cards and sale orders on and the other switches off,
                ' the list holds Direct, Against Open Work Order and Against Order. That is 3
                ' items, so the selector is shown.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            End If
            ' Rebuilds the Purchase Challan list the same way, starting with Direct and adding one
            ' source per enabled purchase feature.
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
                ' Open quotes, requisitions and open orders are added only for purchase challan
                ' and purchase return vouchers.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote And (InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return) Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If
                If GlobalConstant.ConfInventoryVij.EnableIndent And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition And (InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return) Then
                    txtType2.ListBox1.Items.Add("Against Requisition")
                End If
                If GlobalConstant.ConfInventoryVij.EnablePurcOrder Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder And (InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return) Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
                If (InventryVchtype = InvVchType.Purchase_Bill Or InventryVchtype = InvVchType.Material_Center_Issue) And (GlobalConstant.ConfInventoryVij.EnableIndent And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition) Then
                    txtType2.ListBox1.Items.Add("Against Requisition")
                End If

                ' With every purchase switch off, only Direct remains. The count is then 1 and the
                ' selector is hidden.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            End If
            ' When purchase challans must follow an order, the list is replaced by Against Order,
            ' which is also selected. Against Open Order is added only if open orders are enabled.
            If (InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True Then
                txtType2.ListBox1.Items.Clear()
                If (InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then

                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If

                If (InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If


            End If
            ' The sales counterpart of the restriction above: a sales challan voucher may then
            ' reference only an order or, if enabled, an open order.
            If InventryVchtype = InvVchType.Sales_Challan And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True Then
                txtType2.ListBox1.Items.Clear()
                If InventryVchtype = InvVchType.Sales_Challan And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then

                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If

                If InventryVchtype = InvVchType.Sales_Challan And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If


            End If
        Else
            ' Outside the GST challan path, a challan reversal still shows the sale type field
            ' when GST is on. For sales challan, purchase challan and purchase return vouchers it
            ' is hidden.
            If txtMode.TextBox1.Text = "Challan Reversal" Then
                If NewGlobalConstant.CompanyInfoIxdatix.EnableGST Then
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                Else
                    lblSalePurType.Visible = False
                    txtSaleType.Visible = False
                End If

            ElseIf InventryVchtype = InvVchType.Sales_Challan Or InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return Then
                lblSalePurType.Visible = False
                txtSaleType.Visible = False

            End If
        End If

        ' General rule applied after the GST section: the reference selector appears only with two
        ' or more choices.
        If txtType2.ListBox1.Items.Count > 1 Then
            txtType2.Visible = True
            lblType2.Visible = True
        Else
            txtType2.Visible = False
            lblType2.Visible = False
        End If

        ' Repeats the purchase order restriction outside the GST block, so it applies whether or
        ' not GST is enabled. Against Order becomes the selected reference.
        If (InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True Then
            txtType2.ListBox1.Items.Clear()
            If (InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then

                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If

            If (InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return) And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If


        End If
        ' Same for sales challans. Worked example: with the restriction on and open orders off,
        ' the list holds only Against Order. This block sets the selector visible, and the count
        ' check further down hides it again, leaving Against Order selected but hidden.
        If InventryVchtype = InvVchType.Sales_Challan And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True Then
            txtType2.ListBox1.Items.Clear()
            If InventryVchtype = InvVchType.Sales_Challan And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then

                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If

            If InventryVchtype = InvVchType.Sales_Challan And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder Then
                txtType2.ListBox1.Items.Add("Against Open Order")
            End If


        End If

        ' These job work blocks read the mode from the list's selection (ListBox1.Text), not the
        ' typed text. Each one replaces the reference list for its voucher and mode pair and
        ' defaults it to Direct.
        If InventryVchtype = InvVchType.Sales_Challan = True And txtMode.ListBox1.Text = "Issued for Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            ' Issuing for job work on a sales challan uses the outward job order switch. The
            ' after-job-work case below uses the inward one.
            If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut Then
                txtType2.ListBox1.Items.Add("Against Job Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder Then
                txtType2.ListBox1.Items.Add("Against Work Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWork Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If

            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then

                txtType2.ListBox1.Items.Add("Against Open Work Order")

            End If
            txtType2.TextBox1.Text = "Direct"
        End If
        If InventryVchtype = InvVchType.Sales_Challan = True And txtMode.ListBox1.Text = "Issued after Job Work" Then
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
            ' Against Job Work here needs job work enabled and finished goods tracking for inward
            ' job work turned on.
            If GlobalConstant.ConfInventoryVij.EnableJobWork And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods Then
                txtType2.ListBox1.Items.Add("Against Job Work")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then

                txtType2.ListBox1.Items.Add("Against Open Work Order")

            End If

            txtType2.TextBox1.Text = "Direct"
        End If

        ' Goods received for job work on purchase challan or purchase return vouchers can
        ' reference an inward job order, a work order or, with job cards on, an open work order.
        If (InventryVchtype = InvVchType.Purchase_Challan Or InventryVchtype = InvVchType.Purchase_Return) And txtMode.ListBox1.Text = "Received for Job Work" Then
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
        ' Goods received after job work on a purchase challan can reference outward job orders.
        ' Against Job Work needs outside job work with finished goods tracking.
        If InventryVchtype = InvVchType.Purchase_Challan And txtMode.ListBox1.Text = "Received after Job Work" Then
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
        ' A job work transfer on a purchase return offers work orders and open work orders
        ' together, and only when stock transfers may reference work order input goods.
        If InventryVchtype = InvVchType.Purchase_Return And txtMode.ListBox1.Text = "Jobwork Transfer" Then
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

        ' A returnable goods challan references the opposite movement: Against RGP In on the sales
        ' side, Against RGP Out on the purchase side.
        If InventryVchtype = InvVchType.Sales_Challan And txtMode.TextBox1.Text = "RGP - Returnable Goods" Then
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
        If InventryVchtype = InvVchType.Purchase_Challan And txtMode.TextBox1.Text = "RGP - Returnable Goods" Then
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
        ' For non-returnable goods the selector is hidden here even if Against Open Work Order
        ' gives it two items. The count check below only hides and never shows it, so it stays
        ' hidden.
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

        ' Final guard for every path above: with zero or one choice the selector and its label are
        ' hidden.
        If txtType2.ListBox1.Items.Count < 2 Then
            txtType2.Visible = False
            lblType2.Visible = False
        End If
        ' For expense vouchers the process field follows the manufacture and process settings.
        If InventryVchtype = InvVchType.Expenses Then
            ' Both manufacture and process management must be on for an expense voucher to show
            ' the process field.
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        End If
        ' A stock transfer in Production Order mode can reference sale orders and open orders. Any
        ' other mode on a stock transfer gets Direct plus, with job cards on, Against Open Work
        ' Order.
        If txtMode.TextBox1.Text = "Production Order" And InventryVchtype = InvVchType.Stock_Transfer Then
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
        Else
            If InventryVchtype = InvVchType.Stock_Transfer Then
                txtType2.ListBox1.Items.Clear()

                lblType2.Visible = False
                txtType2.Visible = False
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                ' With job cards off the stock transfer list holds only Direct, so the selector
                ' stays hidden.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If


            End If

        End If

        ' This runs for every voucher kind and hides the process field unless the voucher is an
        ' issue slip with all three settings on; the job work modes and expense vouchers keep what
        ' the blocks above set. The job-work-in and process-out blocks below can show it again.
        If InventryVchtype = InvVchType.Issue_Slip And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood Then
            ' Issue slips taking work order input goods show the process field. The blocks below
            ' may still move or hide it for other voucher kinds.
            lblJobProcess.Visible = True
            txtJobProcess.Visible = True
        ElseIf InventryVchtype <> InvVchType.Expenses And txtMode.TextBox1.Text <> "Issued for Job Work" And txtMode.TextBox1.Text <> "Received for Job Work" Then
            lblJobProcess.Visible = False
            txtJobProcess.Visible = False
        End If
        ' For inward job work, the process field is shown only when the selected mode is Job Issue
        ' and both process settings are on. It then moves onto the reference selector's row.
        If InventryVchtype = InvVchType.Jobwork_In Then

            If txtMode.ListBox1.Text = "Job Issue" And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
                lblJobProcess.Top = txtType2.Top
                txtJobProcess.Top = txtType2.Top
                ' The field is placed 5 pixels right of the selector, then the box 5 pixels right
                ' of the label. For example, with the selector at Left 100 and Width 200, the
                ' label goes to 305.
                lblJobProcess.Left = txtType2.Left + txtType2.Width + 5
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        End If
        ' For process out vouchers the deciding value is the reference selection Process Transfer,
        ' not the mode. The field uses the same placement beside the selector.
        If InventryVchtype = InvVchType.Process_Out Then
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
        ' A purchase bill received after job work, with outside job work purchases enabled, gets a
        ' two-item list. This runs after the count checks, so the selector's visibility and
        ' selected text stay as the earlier blocks left them.
        If InventryVchtype = InvVchType.Purchase_Bill And txtMode.TextBox1.Text = "Received after Job Work" And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_Purchase Then
            txtType2.ListBox1.Items.Clear()

            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against Job Work")

        End If
    End Sub

End Class
