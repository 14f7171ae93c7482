' Reconfigures the inventory voucher form's header controls whenever the voucher mode or type
' changes. It decides which job-work, sale/purchase type, material centre, process and Type2
' controls are shown, enabled and where they sit. Its single routine reads the form-level voucher
' type number InventryVchtype, the texts in txtMode and txtType2, and configuration flags from
' GlobalConstant, NewGlobalConstant and VchSer. The routine is a long run of independent If blocks
' that often touch the same controls, so the last matching block decides the final state. The
' Type2 option list is cleared and rebuilt by many blocks, and its visibility then follows how
' many options remain.
Imports BL
Imports DBOperations
Imports DBOperations.DBOperations
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports S3
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Change Mode_Type"
    ''' <summary>
    ''' Takes no arguments and returns nothing. It reads the current mode and Type2 text,
    ''' InventryVchtype and the configuration flags, and writes the results straight into control
    ''' properties. Some checks read properties set by earlier code or an earlier call, such as
    ''' txtSaleType.Visible and the list box texts, so the outcome can depend on the state left
    ''' behind.
    ''' </summary>
    Private Sub changeModeTypes()

        ' Job-work modes get the job ID, due date and process controls on the same row as the
        ' party label. The same layout is applied again further down with an extra Type2
        ' condition, and that later block overwrites whatever this one sets.
        If txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work" Then
            ' Fixed pixel positions lay the job controls out left to right: ID label at 430, ID
            ' box at 510, due date label at 640, due date box at 750, process label at 860 and
            ' process box at 950.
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

            ' Tab order follows the party box. For example, with txtParty.TabIndex at 7 the job ID
            ' gets 8, the due date 9 and the process box 10.
            txtJobID.TabIndex = txtParty.TabIndex + 1
            txtJobDueDate2.TabIndex = txtJobID.TabIndex + 1
            txtJobProcess.TabIndex = txtJobID.TabIndex + 2


            lblJobID.Visible = True

            lblJobProcess.Visible = True
            txtJobID.Visible = True
            txtJobProcess.Visible = True

            lblJobDueDate.Visible = True
            txtJobDueDate2.Visible = True

            ' The process box is widened to 180 whenever the job controls are laid out in this
            ' row.
            txtJobProcess.Width = 180

            lblJobID.Enabled = True
            lblJobProcess.Enabled = True
            txtJobID.Enabled = True
            txtJobProcess.Enabled = True
            txtJobDueDate2.Enabled = True
            lblJobDueDate.Enabled = True

            ' The job due date uses the same date format as the voucher's own date field
            ' txtDateNepali, so both dates are entered and displayed alike.
            txtJobDueDate2.TextLoadDateFormat = txtDateNepali.TextLoadDateFormat
            ' The process controls need both manufacturing features and process management; if
            ' either flag is off, they are hidden even in job-work modes.
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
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

                If (GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement) Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                End If

            Else
                ' Outside the job-work modes, all six job controls are hidden.
                lblJobID.Visible = False

                lblJobProcess.Visible = False
                txtJobID.Visible = False
                txtJobProcess.Visible = False

                txtJobDueDate2.Visible = False
                lblJobDueDate.Visible = False

            End If
        End If
        ' For voucher type 5, the material centre field is locked when Type2 is Against Indent.
        ' The same test is repeated near the end of the routine, followed there by a Work Order
        ' test.
        If InventryVchtype = 5 Then
            If txtType2.TextBox1.Text = "Against Indent" Then
                lblType3.Enabled = False
                txtMatCent2.Enabled = False
            Else
                lblType3.Enabled = True
                txtMatCent2.Enabled = True
            End If
        End If
        If InventryVchtype = 31 Then
            If txtType2.TextBox1.Text = "Purchase Requisitions" Or txtType2.TextBox1.Text = "Production Order" Then
                lblType3.Visible = False
                txtMatCent2.Visible = False
                ' The hidden material centre is filled with the name MasterCode2Name returns for
                ' code 201, so the voucher still carries a material centre while the user cannot
                ' pick one.
                txtMatCent2.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(201)
            Else
                lblType3.Visible = True
                txtMatCent2.Visible = True
            End If
        End If
        ' Sets a baseline Type2 visibility by voucher type only. The item-count checks further
        ' down can hide it again or show it, depending on how many options the list ends up with.
        If InventryVchtype = 12 Or InventryVchtype = 13 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Then
            lblType2.Visible = True
            txtType2.Visible = True
        Else
            lblType2.Visible = False
            txtType2.Visible = False
        End If

        ' GST challan handling applies only to voucher types 4, 39 and 11.
        If NewGlobalConstant.CompanyInfoIxdatix.EnableGST And _
            (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 11) _
            And Not (InventryVchtype = 5) Then

            If txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Purchase Challan" Then
                ' Reads txtSaleType.Visible as it stands here, before the challan block below sets
                ' it, so the tax button follows the visibility left by earlier code or an earlier
                ' call.
                If txtSaleType.Visible Then
                    cmdTaxF4.Visible = True
                Else
                    cmdTaxF4.Visible = False
                End If
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                    ' Appends to the existing list without clearing it. The challan blocks below
                    ' clear and rebuild the list for the challan modes.
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If
            Else
                cmdTaxF4.Visible = False
            End If
        End If
        ' Challan Reversal allows only one Type2 option, Against Challan, and selects it in both
        ' the text box and the list box.
        If txtMode.TextBox1.Text = "Challan Reversal" Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Against Challan")
            txtType2.ListBox1.Text = "Against Challan"
            txtType2.TextBox1.Text = "Against Challan"
        End If
        ' With GST on, the four challan modes show the sale/purchase type selector. Its label and
        ' ListLoadType switch between Sale_Type for the sales modes and Purc_Type for the purchase
        ' modes.
        If NewGlobalConstant.CompanyInfoIxdatix.EnableGST And _
         (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan" Or txtMode.TextBox1.Text = "Sales Return Challan") Then
            lblSalePurType.Visible = True
            txtSaleType.Visible = True
            If txtMode.TextBox1.Text = "Sales Challan" Then
                lblSalePurType.Text = "Sale Type"
                txtSaleType.ListLoadType = ListLoadType.Sale_Type
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.ListBox1.Items.Add("Against Challan")
                ' Direct becomes the default selection and is written to both the text box and the
                ' list box so they agree.
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' create voucher can be link via open work order.. 
                ' open work order list should only visible during sales voucher create.... 
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                ' RestrictSalesWOChallan narrows Sales Challan to Against Challan only. The Sales
                ' Challan block further down clears the list again, so the options left here are
                ' replaced there.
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

                If GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurcWOChallan Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If
                ' A single option leaves nothing to choose, so Type2 and its label are shown only
                ' when the list holds two or more entries.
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
                ' Purchase Return Challan has only Direct at this point, so this check hides
                ' Type2.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            End If

            ' Rebuilds the Sales Challan list from Direct, then adds optional sources by
            ' configuration. For example, on type 11 with job cards, quotations and sale orders
            ' enabled and open quotes and open orders off, the list becomes Direct, Against Open
            ' Work Order, Against Quote and Against Order, so Type2 is shown.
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

                If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation Then txtType2.ListBox1.Items.Add("Against Quote")
                'To restrict to show open quote in sales invoice (against quote) 
                If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote And InventryVchtype = 11 Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then txtType2.ListBox1.Items.Add("Against Order")
                'To restrict to show open order in sales invoice (against order) 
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
            ' Rebuilds the Purchase Challan list from Direct. The open quote, requisition and open
            ' order options are added only for voucher types 4 and 39.
            If txtMode.TextBox1.Text = "Purchase Challan" Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")

                txtType2.TextBox1.Text = "Direct"

                txtType2.ListBox1.Text = "Direct"
                If GlobalConstant.ConfInventoryVij.EnablePurcQuotation Then txtType2.ListBox1.Items.Add("Against Quote")
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote And (InventryVchtype = 4 Or InventryVchtype = 39) Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If
                If GlobalConstant.ConfInventoryVij.EnableIndent And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition And (InventryVchtype = 4 Or InventryVchtype = 39) Then txtType2.ListBox1.Items.Add("Against Requisition")

                If GlobalConstant.ConfInventoryVij.EnablePurcOrder Then txtType2.ListBox1.Items.Add("Against Order")
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder And (InventryVchtype = 4 Or InventryVchtype = 39) Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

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
            ' When purchase challans must follow an order, the list is reduced to Against Order,
            ' plus Against Open Order if open orders are enabled, and Against Order is
            ' preselected. The same restriction is applied again after the GST branch.
            If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder Then 'pop up should offer only against order when purchase challan is selected
                txtType2.ListBox1.Items.Clear()
                If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder Then
                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If
                If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder Then txtType2.ListBox1.Items.Add("Against Open Order")
            End If

            ' Sales counterpart of the restriction above, for voucher type 11, using the sale
            ' order flags.
            If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder Then 'pop up should offer only against order when sales challan is selected
                txtType2.ListBox1.Items.Clear()
                If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then
                    lblType2.Visible = True
                    txtType2.Visible = True
                    txtType2.ListBox1.Items.Add("Against Order")
                    txtType2.ListBox1.Text = "Against Order"
                    txtType2.TextBox1.Text = "Against Order"
                End If
                If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder Then txtType2.ListBox1.Items.Add("Against Open Order")
            End If

        Else
            ' Without GST, or outside the challan modes, the sale/purchase type is shown for
            ' Challan Reversal under GST and hidden for voucher types 11, 4 and 39. Other types
            ' keep their current state.
            If NewGlobalConstant.CompanyInfoIxdatix.EnableGST And txtMode.TextBox1.Text = "Challan Reversal" Then
                txtSaleType.Visible = True
                lblSalePurType.Visible = True
            Else
                If InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39 Then
                    lblSalePurType.Visible = False
                    txtSaleType.Visible = False
                End If
            End If
        End If

        ' Recomputes Type2 visibility from the option count after all the challan rules,
        ' overriding the per-type default set earlier.
        If txtType2.ListBox1.Items.Count > 1 Then
            txtType2.Visible = True
            lblType2.Visible = True
        Else
            txtType2.Visible = False
            lblType2.Visible = False
        End If

        ' Repeats the order restrictions regardless of GST or mode. For example, type 4 with
        ' purchase orders, the restriction and open orders all on gives the list Against Order and
        ' Against Open Order, with Against Order selected; two entries keep Type2 visible.
        If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder Then 'pop up should offer only against order when purchase challan is selected
            txtType2.ListBox1.Items.Clear()
            If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If
            If (InventryVchtype = 4 Or InventryVchtype = 39) And GlobalConstant.ConfInventoryVij.EnablePurcOrder And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder Then txtType2.ListBox1.Items.Add("Against Open Order")
        End If
        ' Sale order restriction for type 11, repeated outside the GST branch in the same way as
        ' the purchase one above.
        If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder Then 'pop up should offer only against order when sales challan is selected
            txtType2.ListBox1.Items.Clear()
            If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Add("Against Order")
                txtType2.ListBox1.Text = "Against Order"
                txtType2.TextBox1.Text = "Against Order"
            End If
            If InventryVchtype = 11 And GlobalConstant.ConfInventoryVij.EnableSalePurOrder And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder Then txtType2.ListBox1.Items.Add("Against Open Order")
        End If
        ' These job-work blocks test txtMode.ListBox1.Text rather than TextBox1.Text; the two are
        ' made equal at the end of this routine. Issued for Job Work on type 11 rebuilds the list
        ' from Direct and adds job order, work order, job work and open work order sources as
        ' configured.
        If InventryVchtype = 11 And txtMode.ListBox1.Text = "Issued for Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut Then txtType2.ListBox1.Items.Add("Against Job Order")
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder Then txtType2.ListBox1.Items.Add("Against Work Order")
            If GlobalConstant.ConfInventoryVij.EnableJobWork Then txtType2.ListBox1.Items.Add("Against Job Work")
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then txtType2.ListBox1.Items.Add("Against Open Work Order")
            txtType2.TextBox1.Text = "Direct"
        End If
        ' Issued after Job Work offers Against Job Work only when finished-goods tracking for
        ' inward job work is also enabled.
        If InventryVchtype = 11 And txtMode.ListBox1.Text = "Issued after Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn Then txtType2.ListBox1.Items.Add("Against Job Order")
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder Then txtType2.ListBox1.Items.Add("Against Work Order")
            If GlobalConstant.ConfInventoryVij.EnableJobWork And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods Then txtType2.ListBox1.Items.Add("Against Job Work")
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then txtType2.ListBox1.Items.Add("Against Open Work Order") 'add against open work order
            txtType2.TextBox1.Text = "Direct"
        End If
        ' Received for Job Work on types 4 and 39 offers job order and work order sources. The
        ' open work order option is appended after Direct is set as the default, so the selection
        ' stays Direct.
        If (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.ListBox1.Text = "Received for Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn Then txtType2.ListBox1.Items.Add("Against Job Order")
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder Then txtType2.ListBox1.Items.Add("Against Work Order")
            txtType2.TextBox1.Text = "Direct"
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then txtType2.ListBox1.Items.Add("Against Open Work Order") 'add against open work order

        End If
        ' Received after Job Work applies to type 4 only. Its Against Job Work option needs both
        ' the out-site job work flag and outward finished-goods tracking.
        If InventryVchtype = 4 And txtMode.ListBox1.Text = "Received after Job Work" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut Then txtType2.ListBox1.Items.Add("Against Job Order")
            If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods Then txtType2.ListBox1.Items.Add("Against Job Work")
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder Then txtType2.ListBox1.Items.Add("Against Work Order")
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then txtType2.ListBox1.Items.Add("Against Open Work Order") 'add against open work order
            ' Direct is forced only when ModVchCode is 0; otherwise the Type2 text already present
            ' is left as it is.
            If ModVchCode = 0 Then txtType2.TextBox1.Text = "Direct"
        End If
        ' Jobwork Transfer on type 39 adds both work order options together, and only when stock
        ' transfers may reference work order input goods.
        If InventryVchtype = 39 And txtMode.ListBox1.Text = "Jobwork Transfer" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut Then txtType2.ListBox1.Items.Add("Against Job Order")
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood Then
                txtType2.ListBox1.Items.Add("Against Work Order")
                txtType2.ListBox1.Items.Add("Against Open Work Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWork Then txtType2.ListBox1.Items.Add("Against Job Work")
            txtType2.TextBox1.Text = "Direct"
        End If
        ' RGP on type 11 pairs with the RGP In option, while RGP on type 4 pairs with RGP Out.
        If InventryVchtype = 11 And txtMode.TextBox1.Text = "RGP - Returnable Goods" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against RGP In")
            txtType2.TextBox1.Text = "Direct"
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then txtType2.ListBox1.Items.Add("Against Open Work Order") 'add against open work order
        End If
        If InventryVchtype = 4 And txtMode.TextBox1.Text = "RGP - Returnable Goods" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = True
            txtType2.Visible = True
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against RGP Out")
            txtType2.TextBox1.Text = "Direct"
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then txtType2.ListBox1.Items.Add("Against Open Work Order") 'add against open work order
        End If
        ' NRGP hides Type2 up front. The count check below can only hide it, so Type2 stays hidden
        ' here even when the open work order option makes two entries.
        If txtMode.TextBox1.Text = "NRGP - Non Returnable Goods" Then
            txtType2.ListBox1.Items.Clear()
            lblType2.Visible = False
            txtType2.Visible = False
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.TextBox1.Text = "Direct"
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then txtType2.ListBox1.Items.Add("Against Open Work Order") 'add against open work order
        End If
        ' Hides Type2 when fewer than two options remain. It never shows the control, so one
        ' hidden by an earlier block stays hidden.
        If txtType2.ListBox1.Items.Count < 2 Then
            txtType2.Visible = False
            lblType2.Visible = False
        End If

        ' Type 8 shows the process controls only when manufacturing features and process
        ' management are both on. The type 5 check that follows hides them again for other types,
        ' and this same type 8 test is repeated later to restore them.
        If InventryVchtype = 8 Then
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        End If

        ' Production orders on type 31 that do not come from planning start with Direct and may
        ' add sale order sources. When ProOrderFromPlanning is set, neither branch runs and the
        ' list stays as built above.
        If txtMode.TextBox1.Text = "Production Order" And InventryVchtype = 31 And Not ProOrderFromPlanning Then

            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.TextBox1.Text = "Direct"

            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then txtType2.ListBox1.Items.Add("Against Order")
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder Then txtType2.ListBox1.Items.Add("Against Open Order")
            If txtType2.ListBox1.Items.Count > 1 Then
                txtType2.Visible = True
                lblType2.Visible = True
            Else
                txtType2.Visible = False
                lblType2.Visible = False
            End If
        ElseIf InventryVchtype = 31 And Not ProOrderFromPlanning Then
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

        ' The Else branch hides the process controls for every type other than 5, and for type 5
        ' without all three flags. This undoes earlier settings such as the type 8 and job-work
        ' blocks; the blocks that follow re-derive them per type.
        If InventryVchtype = 5 And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood Then
            lblJobProcess.Visible = True
            txtJobProcess.Visible = True
        Else
            lblJobProcess.Visible = False
            txtJobProcess.Visible = False
        End If
        ' Type 40 in Job Issue mode places the process controls just right of Type2 with 5-pixel
        ' gaps. For example, txtType2 at Left 100 and Width 200 with an 80-wide label puts the
        ' label at 305 and the box at 390.
        If InventryVchtype = 40 Then
            If (txtMode.ListBox1.Text = "Job Issue" And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement) Then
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
            ' Type 41 tests Type2's list box text, not its text box, for Process Transfer.
            If (txtType2.ListBox1.Text = "Process Transfer" And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement) Then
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


        ' Type 5 material centre rules, applied after the Type2 list has reached its final form.
        If InventryVchtype = 5 Then
            If txtType2.TextBox1.Text = "Against Indent" Then
                lblType3.Enabled = False
                txtMatCent2.Enabled = False
            Else
                lblType3.Enabled = True
                txtMatCent2.Enabled = True
            End If
            ' This second test runs after the indent test, so its branches set the final enabled
            ' state of the material centre field for type 5.
            If txtType2.TextBox1.Text = "Against Work Order" Then
                lblType3.Enabled = False
                txtMatCent2.Enabled = False
            Else
                lblType3.Enabled = True
                txtMatCent2.Enabled = True
            End If
        End If

        ' Repeats the type 31 material centre rule, but only when the order does not come from
        ' planning.
        If InventryVchtype = 31 And Not ProOrderFromPlanning Then

            If txtType2.TextBox1.Text = "Purchase Requisitions" Or txtType2.TextBox1.Text = "Production Order" Then
                lblType3.Visible = False
                txtMatCent2.Visible = False
                txtMatCent2.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(201)
            Else
                lblType3.Visible = True
                txtMatCent2.Visible = True
            End If

        End If

        'Sale Type is not needed for material issue .... 
        'when Type 2 = Job order 
        If txtType2.TextBox1.Text = "Job Order" Then
            ' With Type2 set to Job Order, the ITC and sale type controls are hidden regardless of
            ' what the blocks above decided.
            txtITC.Visible = False
            lblITC.Visible = False
            lblSalePurType.Visible = False
            txtSaleType.Visible = False

        End If

        'Combine for both challan & voucher both 
        If (txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work") And Not (txtType2.TextBox1.Text = "Against Job Order") Then
            ' This job-work layout overrides the first one; apart from the process box width, it
            ' uses the same positions and tab order. With Type2 set to Against Job Order, it takes
            ' the Else path instead.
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

            txtJobDueDate2.TextLoadDateFormat = txtDateNepali.TextLoadDateFormat
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        Else
            If txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received for Job Work" Then
                ' In a job-work mode with Against Job Order, the job controls stay visible but
                ' disabled. Process visibility is still governed by the manufacturing flags.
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

                If (GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement) Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                End If

            Else
                ' Outside the job-work modes, the job controls are hidden once more, overriding
                ' any earlier block that showed them.
                lblJobID.Visible = False

                lblJobProcess.Visible = False
                txtJobID.Visible = False
                txtJobProcess.Visible = False

                txtJobDueDate2.Visible = False
                lblJobDueDate.Visible = False

            End If
        End If

        ' Type 6 turns the process controls on when manufacturing and process management are
        ' enabled. Nothing here hides them when the flags are off, so they keep the state set
        ' above.
        If InventryVchtype = 6 And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
            lblJobProcess.Visible = True
            txtJobProcess.Visible = True
            txtJobProcess.Width = 180
        End If
        If InventryVchtype = 8 Then
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
            Else
                lblJobProcess.Visible = False
                txtJobProcess.Visible = False
            End If
        End If
        ' Type 5 repeats the process check and also moves the controls beside Type2, using the
        ' same 5-pixel spacing as types 40 and 41.
        If InventryVchtype = 5 Then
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

        ' Repeats the type 41 Process Transfer placement, since the job-work block above may have
        ' hidden or moved the process controls.
        If InventryVchtype = 41 Then
            If (txtType2.ListBox1.Text = "Process Transfer" And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement) Then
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
        ' Copies each text box into its list box so both parts of txtMode and txtType2 agree; the
        ' job-work and Process Transfer tests above read the list box texts.
        txtMode.ListBox1.Text = txtMode.TextBox1.Text
        txtType2.ListBox1.Text = txtType2.TextBox1.Text
    End Sub


#End Region


#Region "Change Mode_Type 2"




#End Region

End Class
