' Prepares a screen that shows, and lets a user change, the POS entry settings of one voucher
' series, all within the form's Load event. The handler first sizes and colours the window. It
' then fills each pick-list control with its choices, branching on TempParentText, the voucher
' type text, to decide which voucher modes and transaction types exist and which rows stay hidden.
' Only after the lists are built does it copy the stored integers, master codes and Booleans from
' ConfVoucherSeries.udtPOSSetting into the controls, so each stored number is read as a position
' in a list built just before. Last come the bill sundry grid, the priority lists trimmed or
' extended by inventory and salesman feature flags, and a final pass that hides the party, sale
' type and salesman rows for stock-movement voucher types.
Partial Public Class frmConfigAdvancePOS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads, in strict order: layout, list population, voucher-type
    ''' branching, applying stored settings, then feature-flag trimming. Every SelectedIndex
    ''' assignment from stored settings needs its list already filled. An index at or beyond the
    ''' item count throws ArgumentOutOfRangeException, while -1 only clears the selection. Moving
    ''' any "Items.Add" block below the settings section would therefore break loading.
    ''' </summary>
    Private Sub frmConfigAdvancePOS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Refreshes the three shared configuration holders before any later step reads them. The
        ' numeric arguments are passed exactly as they stand.
        ConfigMisc2 = LoadConfigMiscInfo2(6)
        ConfInv = LoadConfigInventry(1)
        ConfigMisc3 = LoadConfigMiscInfo3(7)
        ' Hands the background panel a reference to this form, so the panel can act on the window
        ' it is drawn in.
        KpBackScreen1.frm = Me

        ' The form fills the screen width and is 112 pixels shorter than the screen, starting 22
        ' pixels from the top. For example, a 1366 x 768 screen gives a 1366 x 656 window at (0,
        ' 22).
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        ' Provisional width. It is set again to 740 after the grid columns are defined below.
        KpGridW1.Width = 735


        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        ' The top and bottom bands share one blue, and the side band, background panel and form
        ' share one pale colour, so the panels blend into the form.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' The title joins the voucher type text with the display name of the series whose master
        ' code is ModSeriesCode, giving, for example, "Advance POS Configuration Sales - > "
        ' followed by that series name.
        KpBackScreen1.lblTitle.Text = "Advance POS Configuration " & TempParentText & " - > " & C_MS.MasterCode2Name(ModSeriesCode)




        ' The order of Add calls fixes what a stored field-type integer means: 0 = Fixed, 1 =
        ' Variable, 2 = Semi-Variable. DateFldType is later used as an index into this exact
        ' order. Index 1 is only the starting choice until the stored value replaces it.
        txtDateFld.ListBox1.Items.Add("Fixed")
        txtDateFld.ListBox1.Items.Add("Variable")
        txtDateFld.ListBox1.Items.Add("Semi-Variable")
        txtDateFld.ListBox1.SelectedIndex = 1
        txtDateFld.TextBox1.Text = txtDateFld.ListBox1.Text

        ' This list uses a different order from the others: 0 = Variable, 1 = Semi-Variable, 2 =
        ' Fixed. A stored QtyFldType of 2 therefore shows "Fixed" here, whereas 2 means
        ' "Semi-Variable" in the other field-type lists.
        TxtQtyFldType.ListBox1.Items.Add("Variable")
        TxtQtyFldType.ListBox1.Items.Add("Semi-Variable")
        TxtQtyFldType.ListBox1.Items.Add("Fixed")
        TxtQtyFldType.ListBox1.SelectedIndex = 0
        TxtQtyFldType.TextBox1.Text = TxtQtyFldType.ListBox1.Text
        ' Each optional feature row follows the same pattern: the caption label is disabled and
        ' the picker hidden when the inventory flag is off. The same flags decide below which
        ' priority choices exist.
        If GlobalConstant.ConfInventoryVij.EnableBatch = True Then
            lblBatchNo.Enabled = True
            txtPickBatch.Visible = True
        Else
            lblBatchNo.Enabled = False
            txtPickBatch.Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = True Then
            lblSerialNo.Enabled = True
            txtPickSerialNo.Visible = True
        Else
            lblSerialNo.Enabled = False
            txtPickSerialNo.Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            lblParameter.Enabled = True
            txtPickParameter.Visible = True
        Else
            lblParameter.Enabled = False
            txtPickParameter.Visible = False
        End If

        ' The salesman pick row depends on the accounts-side SalesManBroker flag rather than an
        ' inventory flag. The same flag later gates the "Salesman" priority choice and the three
        ' salesman default rows.
        If GlobalConstant.ConfAcctVij.SalesManBroker = True Then
            lblSalesman.Enabled = True
            txtPickSalesMan.Visible = True
        Else
            lblSalesman.Enabled = False
            txtPickSalesMan.Visible = False
        End If
        ' A white selection colour keeps the selected cell from being highlighted on the white
        ' grid.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

        ' Index 0 = "Last Vch. Date", index 1 = "System Date". The stored value that later selects
        ' between them is read from CashDefType.
        txtDateDef.ListBox1.Items.Add("Last Vch. Date")
        txtDateDef.ListBox1.Items.Add("System Date")
        txtDateDef.ListBox1.SelectedIndex = 1
        txtDateDef.TextBox1.Text = txtDateDef.ListBox1.Text

        ' The source MC, target MC, voucher mode, transaction, party, sale type and process
        ' field-type lists all share the Fixed/Variable/Semi-Variable order (0/1/2). The matching
        ' stored integers are applied further down.
        txtMCFld.ListBox1.Items.Add("Fixed")
        txtMCFld.ListBox1.Items.Add("Variable")
        txtMCFld.ListBox1.Items.Add("Semi-Variable")
        txtMCFld.ListBox1.SelectedIndex = 1
        txtMCFld.TextBox1.Text = txtMCFld.ListBox1.Text

        txtMC2Fld.ListBox1.Items.Add("Fixed")
        txtMC2Fld.ListBox1.Items.Add("Variable")
        txtMC2Fld.ListBox1.Items.Add("Semi-Variable")
        txtMC2Fld.ListBox1.SelectedIndex = 1
        txtMC2Fld.TextBox1.Text = txtMC2Fld.ListBox1.Text

        txtVchModeFldType.ListBox1.Items.Add("Fixed")
        txtVchModeFldType.ListBox1.Items.Add("Variable")
        txtVchModeFldType.ListBox1.Items.Add("Semi-Variable")
        txtVchModeFldType.ListBox1.SelectedIndex = 1
        txtVchModeFldType.TextBox1.Text = txtVchModeFldType.ListBox1.Text

        txtTranFldType.ListBox1.Items.Add("Fixed")
        txtTranFldType.ListBox1.Items.Add("Variable")
        txtTranFldType.ListBox1.Items.Add("Semi-Variable")
        txtTranFldType.ListBox1.SelectedIndex = 1
        txtTranFldType.TextBox1.Text = txtTranFldType.ListBox1.Text

        txtPartyFld.ListBox1.Items.Add("Fixed")
        txtPartyFld.ListBox1.Items.Add("Variable")
        txtPartyFld.ListBox1.Items.Add("Semi-Variable")
        txtPartyFld.ListBox1.SelectedIndex = 1
        txtPartyFld.TextBox1.Text = txtPartyFld.ListBox1.Text

        txtSaleTypeFld.ListBox1.Items.Add("Fixed")
        txtSaleTypeFld.ListBox1.Items.Add("Variable")
        txtSaleTypeFld.ListBox1.Items.Add("Semi-Variable")
        txtSaleTypeFld.ListBox1.SelectedIndex = 1
        txtSaleTypeFld.TextBox1.Text = txtSaleTypeFld.ListBox1.Text

        txtProcessFld.ListBox1.Items.Add("Fixed")
        txtProcessFld.ListBox1.Items.Add("Variable")
        txtProcessFld.ListBox1.Items.Add("Semi-Variable")
        txtProcessFld.ListBox1.SelectedIndex = 1
        txtProcessFld.TextBox1.Text = txtProcessFld.ListBox1.Text

        ' The process row starts hidden. In the branches below, only Stock Journal and Stock
        ' Transfer make it visible again, and only when EnableProcessManagement is on.
        txtProcessDef.Visible = False
        txtProcessFld.Visible = False
        Label19.Visible = False

        ' This global cash/credit setting is overridden later by many voucher types. In the end it
        ' decides visibility only for Job Work Transfer, Purchase Return, Purchase, Sales Return,
        ' Sales and any voucher text not matched below; the others hide the row themselves.
        If udtConfigEnableSett.EnableCashCredit = False Then
            Label10.Enabled = False
            txtCashCreditFld.Visible = False
            txtCashCreditDef.Visible = False
        Else
            Label10.Enabled = True
            txtCashCreditFld.Visible = True
            txtCashCreditDef.Visible = True
        End If

        ' Both lists are emptied so they hold only the entries added by the voucher-type branch
        ' below. If TempParentText matches none of the branches, they stay empty.
        txtVchModeDefVal.ListBox1.Items.Clear()
        txtTranTypeDefVal.ListBox1.Items.Clear()

        ' The branch is chosen by exact string equality with TempParentText. Each branch fills the
        ' voucher mode and transaction type lists, selects a starting entry in both the list and
        ' its text box, and enables or hides rows for that voucher type.
        If TempParentText = "Delivery Note" Then
            txtVchModeDefVal.ListBox1.Items.Add("RGP - Returnable Goods")
            txtVchModeDefVal.ListBox1.Items.Add("NRGP - Non Returnable Goods")
            ' "Sales Challan" and "Challan Reversal" both depend on EnableSalePurChallan, so both
            ' appear or neither does. "Purchase Return Challan" follows EnablePurcChallan.
            If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
                txtVchModeDefVal.ListBox1.Items.Add("Sales Challan")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
                txtVchModeDefVal.ListBox1.Items.Add("Challan Reversal")
            End If
            If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                txtVchModeDefVal.ListBox1.Items.Add("Purchase Return Challan")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then txtVchModeDefVal.ListBox1.Items.Add("Issued for Job Work")
            If GlobalConstant.ConfInventoryVij.EnableJobWork = True Then txtVchModeDefVal.ListBox1.Items.Add("Issued after Job Work")

            ' Setting the ListBox Text selects the matching item. The text box is set to the same
            ' string, so what is displayed and what is selected agree.
            txtVchModeDefVal.ListBox1.Text = "RGP - Returnable Goods"
            txtVchModeDefVal.TextBox1.Text = "RGP - Returnable Goods"

            ' For Delivery Note the two order entries depend on EnableSalePurOrder and the two
            ' quote entries on EnableSalePurcQuotation. "Against Job Order" appears when either
            ' job-work flag is on.
            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            txtTranTypeDefVal.ListBox1.Items.Add("Against RGP In")
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Open Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Quote")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Open Quote")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Or GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Job Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then IUD_SIS.LstCntrl.ListAdd(txtTranTypeDefVal.ListBox1, "Against Work Order")
            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"
            ' ListLoadType tells the sale type default picker which master list to offer.
            ' Sales-side voucher types use Sale_Type, and purchase-side ones switch to Purc_Type
            ' together with a "Purchase Type" caption.
            txtSaleTypeDef.ListLoadType = ListLoadType.Sale_Type
            Label10.Enabled = False
            txtCashCreditFld.Visible = False
            txtCashCreditDef.Visible = False

            ' The second MC row is turned off here. The branches that turn it on are Production
            ' Voucher, Stock Journal and Stock Transfer, and it is later captioned "Target MC".
            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False
        ElseIf TempParentText = "Indent" Then
            ' Indent has a single voucher mode, so the mode row is filled with "Fixed Mode" for a
            ' consistent saved value and then hidden together with its field-type picker.
            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"
            txtVchModeDefVal.Visible = False
            txtVchModeFldType.Visible = False
            Label4.Enabled = False

            ' "In-House Requisitions" is always offered for Indent. Purchase requisitions and
            ' production orders appear only when their indent sub-flags are on.
            txtTranTypeDefVal.ListBox1.Items.Add("In-House Requisitions")
            If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then txtTranTypeDefVal.ListBox1.Items.Add("Purchase Requisitions")
            If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True Then txtTranTypeDefVal.ListBox1.Items.Add("Production Order")

            txtTranTypeDefVal.ListBox1.Text = "In-House Requisitions"
            txtTranTypeDefVal.TextBox1.Text = "In-House Requisitions"

            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False
        ElseIf TempParentText = "Job Work Transfer" Then
            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"
            txtVchModeDefVal.Visible = False
            txtVchModeFldType.Visible = False
            Label4.Enabled = False

            ' Job Work Transfer offers a fixed pair of transaction types that does not depend on
            ' any feature flag.
            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            txtTranTypeDefVal.ListBox1.Items.Add("Against Job Order")

            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"

            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False

        ElseIf TempParentText = "Material Receipt Note" Then
            ' Material Receipt Note mirrors Delivery Note on the receiving side. The inward modes
            ' depend on EnablePurcChallan, EnableSalePurChallan and the two job-work flags, and
            ' "Challan Reversal" here follows EnablePurcChallan.
            txtVchModeDefVal.ListBox1.Items.Add("RGP - Returnable Goods")
            txtVchModeDefVal.ListBox1.Items.Add("NRGP - Non Returnable Goods")
            If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                txtVchModeDefVal.ListBox1.Items.Add("Purchase Challan")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
                txtVchModeDefVal.ListBox1.Items.Add("Sales Return Challan")
            End If
            If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                txtVchModeDefVal.ListBox1.Items.Add("Challan Reversal")
            End If
            If GlobalConstant.ConfInventoryVij.EnableJobWork = True Then txtVchModeDefVal.ListBox1.Items.Add("Received for Job Work")
            If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then txtVchModeDefVal.ListBox1.Items.Add("Received after Job Work")

            txtVchModeDefVal.ListBox1.Text = "RGP - Returnable Goods"
            txtVchModeDefVal.TextBox1.Text = "RGP - Returnable Goods"

            ' The inward transaction types are gated by the purchase-side flags EnablePurcOrder
            ' and EnablePurcQuotation and by the requisition sub-flag, instead of the sales-side
            ' flags used for Delivery Note.
            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            txtTranTypeDefVal.ListBox1.Items.Add("Against RGP Out")
            If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Open Order")
            End If

            If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Quote")
            End If
            If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Open Quote")
            End If
            If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Requisition")
            End If

            If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Or GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Job Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then IUD_SIS.LstCntrl.ListAdd(txtTranTypeDefVal.ListBox1, "Against Work Order")
            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"

            Label5.Text = "Purchase Type"
            txtSaleTypeDef.ListLoadType = ListLoadType.Purc_Type
            Label10.Enabled = False
            txtCashCreditFld.Visible = False
            txtCashCreditDef.Visible = False

            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False
        ElseIf TempParentText = "Production Voucher" Then

            ' Production Voucher hides the single-entry mode row but, unlike most types, enables
            ' the second MC row, which the stock-type pass at the end captions "Target MC".
            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"
            txtVchModeDefVal.Visible = False
            txtVchModeFldType.Visible = False
            Label4.Enabled = False

            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True Then txtTranTypeDefVal.ListBox1.Items.Add("Against Production Order")

            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"

            Label20.Enabled = True
            txtMC2Fld.Visible = True
            txtMC2Def.Visible = True
        ElseIf TempParentText = "Purchase Orders" Then

            ' Purchase Orders is one of the types where the mode row stays visible, with three
            ' choices and "Fixed Mode" selected at the start.
            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Items.Add("Job Order")
            txtVchModeDefVal.ListBox1.Items.Add("Open Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"

            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Quote")
            End If
            If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Open Quote")
            End If
            If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Requisition")
            End If
            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"

            Label5.Text = "Purchase Type"
            txtSaleTypeDef.ListLoadType = ListLoadType.Purc_Type

            Label10.Enabled = False
            txtCashCreditFld.Visible = False
            txtCashCreditDef.Visible = False

            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False
        ElseIf TempParentText = "Purchase Quotations" Then
            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Items.Add("Open Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"

            ' Quotations have only "Direct" as a transaction type, so the picker and its caption
            ' are disabled instead of hidden, showing the single value read-only.
            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"
            txtTranTypeDefVal.Enabled = False
            Label18.Enabled = False

            Label5.Text = "Purchase Type"
            txtSaleTypeDef.ListLoadType = ListLoadType.Purc_Type

            Label10.Enabled = False
            txtCashCreditFld.Visible = False
            txtCashCreditDef.Visible = False

            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False
        ElseIf TempParentText = "Purchase Return" Then

            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"
            txtVchModeDefVal.Visible = False
            txtVchModeFldType.Visible = False
            Label4.Enabled = False

            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            ' A return can reference a challan only when purchase challans are enabled; otherwise
            ' "Direct" is the only choice.
            If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then txtTranTypeDefVal.ListBox1.Items.Add("Against Challan")

            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"

            Label5.Text = "Purchase Type"
            txtSaleTypeDef.ListLoadType = ListLoadType.Purc_Type

            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False
        ElseIf TempParentText = "Purchase" Then

            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"
            txtVchModeDefVal.Visible = False
            txtVchModeFldType.Visible = False
            Label4.Enabled = False

            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Quote")
            End If
            If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Open Quote")
            End If
            If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Open Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then txtTranTypeDefVal.ListBox1.Items.Add("Against Challan")
            ' "Against Job Work" needs both EnableJobWork and the purchase-reference sub-flag;
            ' with either one off the entry is not added.
            If GlobalConstant.ConfInventoryVij.EnableJobWork And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePurcRefForMR Then txtTranTypeDefVal.ListBox1.Items.Add("Against Job Work")
            If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                IUD_SIS.LstCntrl.ListAdd(txtTranTypeDefVal.ListBox1, "Against Requisition")
            End If
            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"

            Label5.Text = "Purchase Type"
            txtSaleTypeDef.ListLoadType = ListLoadType.Purc_Type

            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False
        ElseIf TempParentText = "Sales Orders" Then

            ' Sales Orders mirrors Purchase Orders, with the same three modes and sales-side quote
            ' flags in place of the purchase ones.
            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Items.Add("Job Order")
            txtVchModeDefVal.ListBox1.Items.Add("Open Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"

            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Quote")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Open Quote")
            End If
            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"

            txtSaleTypeDef.ListLoadType = ListLoadType.Sale_Type

            Label10.Enabled = False
            txtCashCreditFld.Visible = False
            txtCashCreditDef.Visible = False

            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False
        ElseIf TempParentText = "Sales Quotations" Then

            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Items.Add("Open Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"

            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"
            txtTranTypeDefVal.Enabled = False
            Label18.Enabled = False

            txtSaleTypeDef.ListLoadType = ListLoadType.Sale_Type

            Label10.Enabled = False
            txtCashCreditFld.Visible = False
            txtCashCreditDef.Visible = False

            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False
        ElseIf TempParentText = "Sales Return" Then

            ' Sales Return mirrors Purchase Return, except that "Against Challan" follows
            ' EnableSalePurChallan.
            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"
            txtVchModeDefVal.Visible = False
            txtVchModeFldType.Visible = False
            Label4.Enabled = False

            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then txtTranTypeDefVal.ListBox1.Items.Add("Against Challan")
            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"

            txtSaleTypeDef.ListLoadType = ListLoadType.Sale_Type
            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False
        ElseIf TempParentText = "Sales" Then

            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"
            txtVchModeDefVal.Visible = False
            txtVchModeFldType.Visible = False
            Label4.Enabled = False

            txtTranTypeDefVal.ListBox1.Items.Add("Direct")

            ' Sales takes its quote, order and challan entries from the sales-side flags. "Against
            ' Job Work" needs EnableJobWorkOutSite together with the job-work-in bill reference
            ' sub-flag.
            If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Quote")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Open Quote")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                txtTranTypeDefVal.ListBox1.Items.Add("Against Open Order")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then txtTranTypeDefVal.ListBox1.Items.Add("Against Challan")
            If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_EnableBillRefForMR Then txtTranTypeDefVal.ListBox1.Items.Add("Against Job Work")

            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"
            txtSaleTypeDef.ListLoadType = ListLoadType.Sale_Type

            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False
        ElseIf TempParentText = "Stock Journal" Then

            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"
            txtVchModeDefVal.Visible = False
            txtVchModeFldType.Visible = False
            Label4.Enabled = False

            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            ' Stock Journal can reference production orders, work orders and job cards, each added
            ' only when its own inventory flag is on.
            If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True Then txtTranTypeDefVal.ListBox1.Items.Add("Against Production Order")
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then IUD_SIS.LstCntrl.ListAdd(txtTranTypeDefVal.ListBox1, "Against Work Order")
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then IUD_SIS.LstCntrl.ListAdd(txtTranTypeDefVal.ListBox1, "Against Job Card")


            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"

            ' With process management on, the process row is shown and prefilled with the name of
            ' master code 1443. The stored process code applied later replaces this text when it
            ' resolves to a non-blank name.
            If GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                txtProcessDef.Visible = True
                txtProcessFld.Visible = True
                Label19.Visible = True
                txtProcessDef.TextBox1.Text = C_MS.MasterCode2Name(1443)
            End If

            Label20.Enabled = True
            txtMC2Fld.Visible = True
            txtMC2Def.Visible = True
        ElseIf TempParentText = "Stock Transfer" Then
            ' Stock Transfer keeps the mode row visible, unlike most single-mode types, so that
            ' "Job Issue" can be chosen when job cards are enabled.
            txtVchModeDefVal.ListBox1.Items.Add("Fixed Mode")
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
                IUD_SIS.LstCntrl.ListAdd(txtVchModeDefVal.ListBox1, "Job Issue")
            End If
            txtVchModeDefVal.ListBox1.Text = "Fixed Mode"
            txtVchModeDefVal.TextBox1.Text = "Fixed Mode"
            txtVchModeDefVal.Visible = True
            txtVchModeFldType.Visible = True
            Label4.Enabled = True


            txtTranTypeDefVal.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.EnableIndent = True Then
                IUD_SIS.LstCntrl.ListAdd(txtTranTypeDefVal.ListBox1, "Against Indent")
            End If

            If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then IUD_SIS.LstCntrl.ListAdd(txtTranTypeDefVal.ListBox1, "Against Work Order")
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True Then
                IUD_SIS.LstCntrl.ListAdd(txtTranTypeDefVal.ListBox1, "Against Job Card")
            End If
            txtTranTypeDefVal.ListBox1.Text = "Direct"
            txtTranTypeDefVal.TextBox1.Text = "Direct"

            Label20.Enabled = True
            txtMC2Fld.Visible = True
            txtMC2Def.Visible = True


            ' The transaction row is shown only when something other than "Direct" can be
            ' referenced: indents, or work orders whose configuration allows stock transfers
            ' against work-order input goods. Otherwise row and caption are hidden.
            If GlobalConstant.ConfInventoryVij.EnableIndent = True Or (GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True) Then
                txtTranFldType.Visible = True
                txtTranTypeDefVal.Visible = True
                Label18.Enabled = True
            Else

                txtTranFldType.Visible = False
                txtTranTypeDefVal.Visible = False
                Label18.Enabled = False
            End If

            If GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                txtProcessDef.Visible = True
                txtProcessFld.Visible = True
                Label19.Visible = True
                txtProcessDef.TextBox1.Text = C_MS.MasterCode2Name(1443)
            End If
        ElseIf TempParentText = "Physical Stock Taking" Then
            ' Physical Stock Taking reuses the mode row as a "Type" row with the single entry
            ' "Item"; the stored code 0 is shown as "Item" further down.
            Label4.Text = "Type"
            txtVchModeDefVal.ListBox1.Items.Add("Item")
            txtVchModeDefVal.ListBox1.Text = "Item"
            txtVchModeDefVal.TextBox1.Text = "Item"
        End If

        ' This second pass strips Physical Stock Taking down to date, type and MC: it removes
        ' TabPage3, hides the set-grid button and hides every party, sale type, salesman,
        ' cash/credit, target MC, transaction and process row. Every other voucher type hides the
        ' quantity field-type row instead, so that row is visible only for stock taking.
        If TempParentText = "Physical Stock Taking" Then
            TabControl1.TabPages.Remove(TabPage3)
            cmdSetGrid.Visible = False
            Label20.Enabled = False
            txtMC2Fld.Visible = False
            txtMC2Def.Visible = False

            Label18.Enabled = False
            txtTranFldType.Visible = False
            txtTranTypeDefVal.Visible = False

            Label10.Enabled = False
            txtCashCreditFld.Visible = False
            txtCashCreditDef.Visible = False

            Label6.Enabled = False
            txtPartyFld.Visible = False
            txtPartyDef.Visible = False

            Label5.Enabled = False
            txtSaleTypeFld.Visible = False
            txtSaleTypeDef.Visible = False

            lblSaleman1.Enabled = False
            txtSaleManFld1.Visible = False
            txtSaleManDef1.Visible = False

            lblSaleman2.Enabled = False
            txtSaleManFld2.Visible = False
            txtSaleManDef2.Visible = False

            lblSaleman3.Enabled = False
            txtSaleManFld3.Visible = False
            txtSaleManDef3.Visible = False

            Label19.Enabled = False
            txtProcessFld.Visible = False
            txtProcessDef.Visible = False
        Else
            Label21.Visible = False
            TxtQtyFldType.Visible = False
        End If

        txtCashCreditFld.ListBox1.Items.Add("Fixed")
        txtCashCreditFld.ListBox1.Items.Add("Variable")
        txtCashCreditFld.ListBox1.Items.Add("Semi-Variable")
        txtCashCreditFld.ListBox1.SelectedIndex = 1
        txtCashCreditFld.TextBox1.Text = txtCashCreditFld.ListBox1.Text

        ' Clearing before adding guarantees exactly three entries in the 0 = Fixed, 1 = Variable,
        ' 2 = Semi-Variable order, whatever the designer put in the list.
        txtDefault.ListBox1.Items.Clear()
        txtDefault.ListBox1.Items.Add("Fixed")
        txtDefault.ListBox1.Items.Add("Variable")
        txtDefault.ListBox1.Items.Add("Semi-Variable")
        txtDefault.ListBox1.SelectedIndex = 1
        txtDefault.TextBox1.Text = txtDefault.ListBox1.Text

        txtDefault2.ListBox1.Items.Clear()
        txtDefault2.ListBox1.Items.Add("Fixed")
        txtDefault2.ListBox1.Items.Add("Variable")
        txtDefault2.ListBox1.Items.Add("Semi-Variable")
        txtDefault2.ListBox1.SelectedIndex = 1
        txtDefault2.TextBox1.Text = txtDefault2.ListBox1.Text

        ' After this clear and refill the list holds exactly three entries, so a stored
        ' CashFldType of 0, 1 or 2 maps to Fixed, Variable or Semi-Variable.
        txtCashCreditFld.ListBox1.Items.Clear()
        txtCashCreditFld.ListBox1.Items.Add("Fixed")
        txtCashCreditFld.ListBox1.Items.Add("Variable")
        txtCashCreditFld.ListBox1.Items.Add("Semi-Variable")
        txtCashCreditFld.ListBox1.SelectedIndex = 1
        txtCashCreditFld.TextBox1.Text = txtCashCreditFld.ListBox1.Text


        ' The three salesman field-type lists use the shared three-entry order and start at
        ' "Variable" until SalesManFldType1 to 3 are applied.
        txtSaleManFld1.ListBox1.Items.Add("Fixed")
        txtSaleManFld1.ListBox1.Items.Add("Variable")
        txtSaleManFld1.ListBox1.Items.Add("Semi-Variable")
        txtSaleManFld1.ListBox1.SelectedIndex = 1
        txtSaleManFld1.TextBox1.Text = txtSaleManFld1.ListBox1.Text

        txtSaleManFld2.ListBox1.Items.Add("Fixed")
        txtSaleManFld2.ListBox1.Items.Add("Variable")
        txtSaleManFld2.ListBox1.Items.Add("Semi-Variable")
        txtSaleManFld2.ListBox1.SelectedIndex = 1
        txtSaleManFld2.TextBox1.Text = txtSaleManFld2.ListBox1.Text


        txtSaleManFld3.ListBox1.Items.Add("Fixed")
        txtSaleManFld3.ListBox1.Items.Add("Variable")
        txtSaleManFld3.ListBox1.Items.Add("Semi-Variable")
        txtSaleManFld3.ListBox1.SelectedIndex = 1
        txtSaleManFld3.TextBox1.Text = txtSaleManFld3.ListBox1.Text

        ' The narration lists have no "Fixed" entry: 0 = Variable, 1 = Semi-Variable. A stored
        ' NarrationFldType or NarrationFldType2 must therefore be 0 or 1.
        txtNarrFld.ListBox1.Items.Add("Variable")
        txtNarrFld.ListBox1.Items.Add("Semi-Variable")
        txtNarrFld.ListBox1.SelectedIndex = 1
        txtNarrFld.TextBox1.Text = txtNarrFld.ListBox1.Text


        txtNarrFld2.ListBox1.Items.Add("Variable")
        txtNarrFld2.ListBox1.Items.Add("Semi-Variable")
        txtNarrFld2.ListBox1.SelectedIndex = 1
        txtNarrFld2.TextBox1.Text = txtNarrFld2.ListBox1.Text

        ' Index 1 selects "Credit" as the starting default; no stored setting replaces it in this
        ' handler.
        txtCashCreditDef.ListBox1.Items.Add("Cash")
        txtCashCreditDef.ListBox1.Items.Add("Credit")
        txtCashCreditDef.ListBox1.SelectedIndex = 1
        txtCashCreditDef.TextBox1.Text = txtCashCreditDef.ListBox1.Text

        '--------------------item prio------------------------
        txtPriority1.ListBox1.Items.Add("Item")
        ' Each priority list starts with only "Item". Batch, Serial, parameter and Salesman
        ' choices are appended further down according to feature flags, after the stored priority
        ' codes have been applied at 849 onward.
        txtPriority2.ListBox1.Items.Add("Item")
        txtPriority3.ListBox1.Items.Add("Item")
        txtPriority4.ListBox1.Items.Add("Item")
        txtPriority5.ListBox1.Items.Add("Item")

        ' The grid has a fixed 15 rows. The bill sundry loader below writes row J directly, so it
        ' can show at most 15 entries: index 0 to 14.
        KpGridW1.Grid.ColumnCount = 3
        KpGridW1.Grid.RowCount = 15


        ' Each row pairs a field type and a default bill sundry name with a field type for its
        ' amount or percentage; the loader fills column 0 with BSType, column 1 with the name of
        ' BSCode and column 2 with BSAppliedOn.
        KpGridW1.Grid.Columns(0).Name = "Field Type For BS Name"
        KpGridW1.Grid.Columns(0).Width = 150

        KpGridW1.Grid.Columns(1).Name = "Default Value For BS Name"
        KpGridW1.Grid.Columns(1).Width = 350

        KpGridW1.Grid.Columns(2).Name = "Field Type For BS Amount/Percentage"
        KpGridW1.Grid.Columns(2).Width = 150

        ' The taller header leaves room for the long column captions to wrap. The grid is widened
        ' to 740, slightly more than the 650 pixels of columns plus the row headers.
        KpGridW1.Grid.ColumnHeadersHeight = 46
        KpGridW1.Width = 740

        ' Row headers are numbered from 1, so row index 0 shows "1" and the last of the 15 rows
        ' shows "15".
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = [String].Format("{0}", r.Index + 1)
        Next

        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

        ' From here the stored integers are applied as list indices, so each must be within the
        ' count of the list built above. The date default is driven by CashDefType: 0 gives "Last
        ' Vch. Date" and 1 gives "System Date".
        txtDateDef.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.CashDefType
        txtDateDef.TextBox1.Text = txtDateDef.ListBox1.Text
        txtCashCreditFld.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.CashFldType
        txtCashCreditFld.TextBox1.Text = txtCashCreditFld.ListBox1.Text

        ' After each index is applied, the control's text box is refreshed from the list, so the
        ' displayed word always matches the selected position.
        txtDateFld.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.DateFldType
        txtDateFld.TextBox1.Text = txtDateFld.ListBox1.Text

        ' Because this list is ordered Variable, Semi-Variable, Fixed, a stored QtyFldType of 0
        ' displays "Variable", not "Fixed".
        TxtQtyFldType.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.QtyFldType
        TxtQtyFldType.TextBox1.Text = TxtQtyFldType.ListBox1.Text

        txtMCFld.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.MCFldType
        txtMCFld.TextBox1.Text = txtMCFld.ListBox1.Text

        txtNarrFld.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.NarrationFldType
        txtNarrFld.TextBox1.Text = txtNarrFld.ListBox1.Text

        txtNarrFld2.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.NarrationFldType2
        txtNarrFld2.TextBox1.Text = txtNarrFld2.ListBox1.Text

        txtPartyFld.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.PartyFldType
        txtPartyFld.TextBox1.Text = txtPartyFld.ListBox1.Text

        txtSaleTypeFld.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.SaleFldType
        txtSaleTypeFld.TextBox1.Text = txtSaleTypeFld.ListBox1.Text

        txtSaleManFld1.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.SalesManFldType1
        txtSaleManFld1.TextBox1.Text = txtSaleManFld1.ListBox1.Text

        txtSaleManFld2.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.SalesManFldType2
        txtSaleManFld2.TextBox1.Text = txtSaleManFld2.ListBox1.Text

        txtSaleManFld3.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.SalesManFldType3
        txtSaleManFld3.TextBox1.Text = txtSaleManFld3.ListBox1.Text

        txtVchModeFldType.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.VchModeFldType
        txtVchModeFldType.TextBox1.Text = txtVchModeFldType.ListBox1.Text
        ' The transaction and process field types are applied even when their rows are hidden, so
        ' the saved values stay intact for voucher types that do not show them.
        txtTranFldType.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.TranFldType

        txtTranFldType.TextBox1.Text = txtTranFldType.ListBox1.Text
        txtProcessFld.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.ProcessFldType
        txtProcessFld.TextBox1.Text = txtProcessFld.ListBox1.Text
        ' TargetMCType sets the second MC row's field type; it uses the shared 0/1/2 order.
        txtMC2Fld.ListBox1.SelectedIndex = ConfVoucherSeries.udtPOSSetting.TargetMCType

        txtMC2Fld.TextBox1.Text = txtMC2Fld.ListBox1.Text

        ' Default values are stored as master codes and shown as names. If the stored process code
        ' resolves to blank or whitespace, the name of master code 1443 is used instead, so the
        ' process row never opens empty.
        txtProcessDef.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtPOSSetting.ProcessDefType)

        If Len(Trim(txtProcessDef.TextBox1.Text)) = 0 Then txtProcessDef.TextBox1.Text = C_MS.MasterCode2Name(1443)

        ' The target MC, salesman, sale type, party and source MC defaults are each converted from
        ' a stored master code to its display name; nothing selects a list entry here.
        txtMC2Def.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtPOSSetting.TargetMCDefType)
        txtSaleManDef1.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtPOSSetting.SalesManDefType1)
        txtSaleManDef2.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtPOSSetting.SalesManDefType2)
        txtSaleManDef3.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtPOSSetting.SalesManDefType3)
        txtSaleTypeDef.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtPOSSetting.SaleDefType)
        txtPartyDef.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtPOSSetting.PartyDefType)
        txtMCDef.TextBox1.Text = C_MS.MasterCode2Name(ConfVoucherSeries.udtPOSSetting.MCDefType)

        ' Boolean settings are shown as yes/no text via MasterTrueFalse2YesNo. The bill sundry
        ' check below compares the resulting text with "N".
        txtNarrYesNo.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtPOSSetting.NarrationRequire)
        txtNarrYesNo2.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtPOSSetting.NarrationRequire2)
        txtPickBarcode.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtPOSSetting.PickBarcode)
        txtPickBatch.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtPOSSetting.PickBatch)
        txtPickSerialNo.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtPOSSetting.PickSerial)
        txtPickParameter.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtPOSSetting.PickParameter)
        txtPickSalesMan.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtPOSSetting.PickSalesMan)
        txtConsolidateItem.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtPOSSetting.ConsolidateItem)
        ' DefaultQty is written straight into the text box, converted to a string by the language,
        ' with no formatting.
        txtDefaultQty.TextBox1.Text = ConfVoucherSeries.udtPOSSetting.DefaultQty

        txtAutoInsertBS.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtPOSSetting.AutoInsertBSun)
        txtDisableBillSundry.TextBox1.Text = MasterTrueFalse2YesNo(ConfVoucherSeries.udtPOSSetting.DisableBillSundry)

        ' ModeDef and TranDef are stored codes that are mapped to fixed strings, independently of
        ' which entries the voucher-type branch added. A stored code can therefore display text
        ' that is not in the current list.
        Dim ModeDef As Integer = 0
        ModeDef = ConfVoucherSeries.udtPOSSetting.VchModeDefType

        Dim TranDef As Integer = 0
        TranDef = ConfVoucherSeries.udtPOSSetting.TranDefType

        ' TranDef codes 0 to 17 map to the strings below; for example, 7 shows "Against Order" and
        ' 16 shows "Against Work Order". Any other value leaves the "Direct" or branch-specific
        ' text set earlier. Only the text box changes here, not the list selection.
        If TranDef = 0 Then txtTranTypeDefVal.TextBox1.Text = "Direct"
        If TranDef = 1 Then txtTranTypeDefVal.TextBox1.Text = "Against Challan"
        If TranDef = 2 Then txtTranTypeDefVal.TextBox1.Text = "Against Indent"
        If TranDef = 3 Then txtTranTypeDefVal.TextBox1.Text = "Against Job Order"
        If TranDef = 4 Then txtTranTypeDefVal.TextBox1.Text = "Against Job Work"
        If TranDef = 5 Then txtTranTypeDefVal.TextBox1.Text = "Against Open Order"
        If TranDef = 6 Then txtTranTypeDefVal.TextBox1.Text = "Against Open Quote"
        If TranDef = 7 Then txtTranTypeDefVal.TextBox1.Text = "Against Order"
        If TranDef = 8 Then txtTranTypeDefVal.TextBox1.Text = "Against Production Order"

        If TranDef = 9 Then txtTranTypeDefVal.TextBox1.Text = "Against Quote"
        If TranDef = 10 Then txtTranTypeDefVal.TextBox1.Text = "Against Requisition"
        If TranDef = 11 Then txtTranTypeDefVal.TextBox1.Text = "Against RGP In"
        If TranDef = 12 Then txtTranTypeDefVal.TextBox1.Text = "Against RGP Out"
        If TranDef = 13 Then txtTranTypeDefVal.TextBox1.Text = "In-House Requisitions"
        If TranDef = 14 Then txtTranTypeDefVal.TextBox1.Text = "Production Order"
        If TranDef = 15 Then txtTranTypeDefVal.TextBox1.Text = "Purchase Requisitions"
        If TranDef = 16 Then txtTranTypeDefVal.TextBox1.Text = "Against Work Order"
        If TranDef = 17 Then txtTranTypeDefVal.TextBox1.Text = "Against Job Card"


        ' ModeDef codes 0 to 15 map to mode strings; for example, 12 shows "RGP - Returnable
        ' Goods" and 15 shows "Job Issue". A code outside this range keeps the text set by the
        ' branch.
        If ModeDef = 0 Then txtVchModeDefVal.TextBox1.Text = "Fixed Mode"
        If ModeDef = 1 Then txtVchModeDefVal.TextBox1.Text = "Challan Reversal"
        If ModeDef = 2 Then txtVchModeDefVal.TextBox1.Text = "Issued after Job Work"
        If ModeDef = 3 Then txtVchModeDefVal.TextBox1.Text = "Issued for Job Work"
        If ModeDef = 4 Then txtVchModeDefVal.TextBox1.Text = "Job Order"
        If ModeDef = 5 Then txtVchModeDefVal.TextBox1.Text = "NRGP - Non Returnable Goods"
        If ModeDef = 6 Then txtVchModeDefVal.TextBox1.Text = "Open Mode"
        If ModeDef = 7 Then txtVchModeDefVal.TextBox1.Text = "Open Order"
        If ModeDef = 8 Then txtVchModeDefVal.TextBox1.Text = "Purchase Challan"
        If ModeDef = 9 Then txtVchModeDefVal.TextBox1.Text = "Purchase Return Challan"
        If ModeDef = 10 Then txtVchModeDefVal.TextBox1.Text = "Received after Job Work"
        If ModeDef = 11 Then txtVchModeDefVal.TextBox1.Text = "Received for Job Work"
        If ModeDef = 12 Then txtVchModeDefVal.TextBox1.Text = "RGP - Returnable Goods"
        If ModeDef = 13 Then txtVchModeDefVal.TextBox1.Text = "Sales Challan"
        If ModeDef = 14 Then txtVchModeDefVal.TextBox1.Text = "Sales Return Challan"
        If ModeDef = 15 Then txtVchModeDefVal.TextBox1.Text = "Job Issue"
        ' For Physical Stock Taking, code 0 means "Item" rather than "Fixed Mode", overriding the
        ' result of the mapping just above.
        If TempParentText = "Physical Stock Taking" Then
            If ModeDef = 0 Then txtVchModeDefVal.TextBox1.Text = "Item"
        End If

        ' The bill sundry grid and auto-insert row appear only when bill sundries are not
        ' disabled, that is, when the text is exactly "N". Any other text hides them.
        If txtDisableBillSundry.TextBox1.Text = "N" Then
            txtAutoInsertBS.Visible = True
            Label13.Enabled = True
            KpGridW1.Visible = True
        Else
            txtAutoInsertBS.Visible = False
            Label13.Enabled = False
            KpGridW1.Visible = False
        End If
        '----------------item
        If ConfVoucherSeries.udtPOSSetting.Priority1 = 0 Then txtPriority1.ListBox1.Text = "Item"
        ' The five priority codes share one table: 0 Item, 1 Batch, 2 Serial, 3 Parameter/BCN, 4
        ' Salesman, 5 Parameter/Batch, 6 Parameter/LotNo. For example, a Priority3 of 4 asks for
        ' "Salesman".
        If ConfVoucherSeries.udtPOSSetting.Priority1 = 1 Then txtPriority1.ListBox1.Text = "Batch"
        If ConfVoucherSeries.udtPOSSetting.Priority1 = 2 Then txtPriority1.ListBox1.Text = "Serial"
        If ConfVoucherSeries.udtPOSSetting.Priority1 = 3 Then txtPriority1.ListBox1.Text = "Parameter/BCN"
        If ConfVoucherSeries.udtPOSSetting.Priority1 = 4 Then txtPriority1.ListBox1.Text = "Salesman"
        If ConfVoucherSeries.udtPOSSetting.Priority1 = 5 Then txtPriority1.ListBox1.Text = "Parameter/Batch"
        If ConfVoucherSeries.udtPOSSetting.Priority1 = 6 Then txtPriority1.ListBox1.Text = "Parameter/LotNo"

        If ConfVoucherSeries.udtPOSSetting.Priority2 = 0 Then txtPriority2.ListBox1.Text = "Item"
        If ConfVoucherSeries.udtPOSSetting.Priority2 = 1 Then txtPriority2.ListBox1.Text = "Batch"
        If ConfVoucherSeries.udtPOSSetting.Priority2 = 2 Then txtPriority2.ListBox1.Text = "Serial"
        If ConfVoucherSeries.udtPOSSetting.Priority2 = 3 Then txtPriority2.ListBox1.Text = "Parameter/BCN"
        If ConfVoucherSeries.udtPOSSetting.Priority2 = 4 Then txtPriority2.ListBox1.Text = "Salesman"
        If ConfVoucherSeries.udtPOSSetting.Priority2 = 5 Then txtPriority2.ListBox1.Text = "Parameter/Batch"
        If ConfVoucherSeries.udtPOSSetting.Priority2 = 6 Then txtPriority2.ListBox1.Text = "Parameter/LotNo"


        If ConfVoucherSeries.udtPOSSetting.Priority3 = 0 Then txtPriority3.ListBox1.Text = "Item"
        If ConfVoucherSeries.udtPOSSetting.Priority3 = 1 Then txtPriority3.ListBox1.Text = "Batch"
        If ConfVoucherSeries.udtPOSSetting.Priority3 = 2 Then txtPriority3.ListBox1.Text = "Serial"
        If ConfVoucherSeries.udtPOSSetting.Priority3 = 3 Then txtPriority3.ListBox1.Text = "Parameter/BCN"
        If ConfVoucherSeries.udtPOSSetting.Priority3 = 4 Then txtPriority3.ListBox1.Text = "Salesman"
        If ConfVoucherSeries.udtPOSSetting.Priority3 = 5 Then txtPriority3.ListBox1.Text = "Parameter/Batch"
        If ConfVoucherSeries.udtPOSSetting.Priority3 = 6 Then txtPriority3.ListBox1.Text = "Parameter/LotNo"


        If ConfVoucherSeries.udtPOSSetting.Priority4 = 0 Then txtPriority4.ListBox1.Text = "Item"
        If ConfVoucherSeries.udtPOSSetting.Priority4 = 1 Then txtPriority4.ListBox1.Text = "Batch"
        If ConfVoucherSeries.udtPOSSetting.Priority4 = 2 Then txtPriority4.ListBox1.Text = "Serial"
        If ConfVoucherSeries.udtPOSSetting.Priority4 = 3 Then txtPriority4.ListBox1.Text = "Parameter/BCN"
        If ConfVoucherSeries.udtPOSSetting.Priority4 = 4 Then txtPriority4.ListBox1.Text = "Salesman"
        If ConfVoucherSeries.udtPOSSetting.Priority4 = 5 Then txtPriority4.ListBox1.Text = "Parameter/Batch"
        If ConfVoucherSeries.udtPOSSetting.Priority4 = 6 Then txtPriority4.ListBox1.Text = "Parameter/LotNo"


        If ConfVoucherSeries.udtPOSSetting.Priority5 = 0 Then txtPriority5.ListBox1.Text = "Item"
        If ConfVoucherSeries.udtPOSSetting.Priority5 = 1 Then txtPriority5.ListBox1.Text = "Batch"
        If ConfVoucherSeries.udtPOSSetting.Priority5 = 2 Then txtPriority5.ListBox1.Text = "Serial"
        If ConfVoucherSeries.udtPOSSetting.Priority5 = 3 Then txtPriority5.ListBox1.Text = "Parameter/BCN"
        If ConfVoucherSeries.udtPOSSetting.Priority5 = 4 Then txtPriority5.ListBox1.Text = "Salesman"
        If ConfVoucherSeries.udtPOSSetting.Priority5 = 5 Then txtPriority5.ListBox1.Text = "Parameter/Batch"
        If ConfVoucherSeries.udtPOSSetting.Priority5 = 6 Then txtPriority5.ListBox1.Text = "Parameter/LotNo"

        ' Each priority's display text is copied from its list's Text after the stored codes have
        ' been applied.
        txtPriority1.TextBox1.Text = txtPriority1.ListBox1.Text
        txtPriority2.TextBox1.Text = txtPriority2.ListBox1.Text
        txtPriority3.TextBox1.Text = txtPriority3.ListBox1.Text
        txtPriority4.TextBox1.Text = txtPriority4.ListBox1.Text
        txtPriority5.TextBox1.Text = txtPriority5.ListBox1.Text
        ' Places the cursor on the date field-type control, the first editable setting.
        txtDateFld.Focus()
        ' When salesmen are off, all three salesman rows are hidden. Because this block runs after
        ' the Physical Stock Taking pass, it also decides these rows for that voucher type; the
        ' stock-type pass at the end hides them again for Indent, Production Voucher, Stock
        ' Journal and Stock Transfer.
        If GlobalConstant.ConfAcctVij.SalesManBroker = False Then   'for salesman----------------------------
            lblSaleman1.Enabled = False
            lblSaleman2.Enabled = False
            lblSaleman3.Enabled = False
            txtSaleManFld1.Visible = False
            txtSaleManFld2.Visible = False
            txtSaleManFld3.Visible = False
            txtSaleManDef1.Visible = False
            txtSaleManDef2.Visible = False
            txtSaleManDef3.Visible = False
        Else
            lblSaleman1.Enabled = True
            ' All three salesman rows are first reset to hidden and disabled, so only rows
            ' re-enabled by the count and commission checks below end up visible.
            txtSaleManFld1.Visible = False
            txtSaleManFld2.Visible = False
            txtSaleManFld3.Visible = False
            txtSaleManDef1.Visible = False
            txtSaleManDef2.Visible = False
            txtSaleManDef3.Visible = False
            lblSaleman1.Enabled = False
            lblSaleman2.Enabled = False
            lblSaleman3.Enabled = False
            ' A row appears only when its index is within NumberOfSaleman and its CommissionApp
            ' text is exactly "Voucher Level". For example, with 2 salesmen where only
            ' CommissionApp1 is "Voucher Level", just row 1 shows. A count outside 1 to 3 leaves
            ' all three hidden.
            If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 1 Then
                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 = "Voucher Level" Then
                    lblSaleman1.Enabled = True
                    txtSaleManFld1.Visible = True
                    txtSaleManDef1.Visible = True
                    lblSaleman1.Enabled = True
                End If
                txtSaleManFld2.Visible = False
                txtSaleManDef2.Visible = False
                lblSaleman2.Enabled = False

                txtSaleManFld3.Visible = False
                txtSaleManDef3.Visible = False
                lblSaleman3.Enabled = False
            ElseIf GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 2 Then
                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 = "Voucher Level" Then
                    lblSaleman1.Enabled = True
                    txtSaleManFld1.Visible = True
                    txtSaleManDef1.Visible = True
                    lblSaleman1.Enabled = True
                End If

                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 = "Voucher Level" Then
                    lblSaleman2.Enabled = True
                    txtSaleManFld2.Visible = True
                    txtSaleManDef2.Visible = True
                    lblSaleman2.Enabled = True
                End If

                txtSaleManFld3.Visible = False
                txtSaleManDef3.Visible = False
                lblSaleman3.Enabled = False
            ElseIf GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.NumberOfSaleman = 3 Then
                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp1 = "Voucher Level" Then
                    lblSaleman1.Enabled = True
                    txtSaleManFld1.Visible = True
                    txtSaleManDef1.Visible = True
                    lblSaleman1.Enabled = True
                End If

                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp2 = "Voucher Level" Then
                    lblSaleman2.Enabled = True
                    txtSaleManFld2.Visible = True
                    txtSaleManDef2.Visible = True
                    lblSaleman2.Enabled = True
                End If

                If GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.CommissionApp3 = "Voucher Level" Then
                    lblSaleman3.Enabled = True
                    txtSaleManFld3.Visible = True
                    txtSaleManDef3.Visible = True
                    lblSaleman3.Enabled = True
                End If
            End If
        End If
        ConfInv = LoadConfigInventry(1)

        '----------------------end item-----------------
        Dim J As Integer = 0
        ' Copies the series' bill sundry entries into grid rows in order, stopping at the first
        ' entry whose BSType is empty; Nothing also compares equal to vbNullString in VB. With
        ' entries 0 and 1 filled and entry 2 blank, rows "1" and "2" are filled and the rest stay
        ' empty.
        For J = 0 To UBound(NewGlobalConstant.ConfVoucherSeries.udtPOSSetting.udtBSundry)
            If NewGlobalConstant.ConfVoucherSeries.udtPOSSetting.udtBSundry(J).BSType = vbNullString Then Exit For
            KpGridW1.Grid.Rows(J).Cells(0).Value = NewGlobalConstant.ConfVoucherSeries.udtPOSSetting.udtBSundry(J).BSType
            KpGridW1.Grid.Rows(J).Cells(1).Value = C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtPOSSetting.udtBSundry(J).BSCode)
            KpGridW1.Grid.Rows(J).Cells(2).Value = NewGlobalConstant.ConfVoucherSeries.udtPOSSetting.udtBSundry(J).BSAppliedOn
        Next J

        ' A client-side cursor is requested so that RecordCount is known after the query and can
        ' be tested below.
        Dim adoRs As ADODB.Recordset
        adoRs = New ADODB.Recordset
        adoRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Dim IntVal As Integer
        ' Reads the v1 column of the master record of type 21 whose code is this series'
        ' ModSeriesCode; the code is concatenated directly into the SQL text.
        Dim sql = "select v1 from master1 where mastertype=21 and code =" & ModSeriesCode & ""

        adoRs = C_EQ.RunSqlQueryReturn(sql, 1)


        ' IntVal keeps the v1 value only when a row was found; otherwise it stays at its default
        ' of 0.
        If adoRs.RecordCount > 0 Then
            IntVal = adoRs.Fields("v1").Value
        End If
        adoRs.Close()

        ' The same add-or-remove pattern is repeated for each optional priority choice. When a
        ' feature is off, FindString locates the first item starting with the given text, ignoring
        ' case; it is removed, and any priority still displaying it falls back to "Item".
        If GlobalConstant.ConfInventoryVij.EnableBatch = True Then
            txtPriority1.ListBox1.Items.Add("Batch")
            txtPriority2.ListBox1.Items.Add("Batch")
            txtPriority3.ListBox1.Items.Add("Batch")
            txtPriority4.ListBox1.Items.Add("Batch")
            txtPriority5.ListBox1.Items.Add("Batch")
        Else
            Dim pos1 As Integer = -1
            Dim pos2 As Integer = -1
            Dim pos3 As Integer = -1
            Dim pos4 As Integer = -1
            Dim pos5 As Integer = -1

            pos1 = txtPriority1.ListBox1.FindString("Batch")
            If pos1 <> -1 Then txtPriority1.ListBox1.Items.RemoveAt(pos1)
            If txtPriority1.TextBox1.Text = "Batch" Then
                txtPriority1.ListBox1.Text = "Item"
                txtPriority1.TextBox1.Text = "Item"
            End If

            pos2 = txtPriority2.ListBox1.FindString("Batch")
            If pos2 <> -1 Then txtPriority2.ListBox1.Items.RemoveAt(pos2)
            If txtPriority2.TextBox1.Text = "Batch" Then
                txtPriority2.ListBox1.Text = "Item"
                txtPriority2.TextBox1.Text = "Item"
            End If

            pos3 = txtPriority3.ListBox1.FindString("Batch")
            If pos3 <> -1 Then txtPriority3.ListBox1.Items.RemoveAt(pos3)
            If txtPriority3.TextBox1.Text = "Batch" Then
                txtPriority3.ListBox1.Text = "Item"
                txtPriority3.TextBox1.Text = "Item"
            End If

            pos4 = txtPriority4.ListBox1.FindString("Batch")
            If pos4 <> -1 Then txtPriority4.ListBox1.Items.RemoveAt(pos4)
            If txtPriority4.TextBox1.Text = "Batch" Then
                txtPriority4.ListBox1.Text = "Item"
                txtPriority4.TextBox1.Text = "Item"
            End If

            pos5 = txtPriority5.ListBox1.FindString("Batch")
            If pos5 <> -1 Then txtPriority5.ListBox1.Items.RemoveAt(pos5)
            If txtPriority5.TextBox1.Text = "Batch" Then
                txtPriority5.ListBox1.Text = "Item"
                txtPriority5.TextBox1.Text = "Item"
            End If
        End If

        ' "Serial" is offered as a priority only when serial-number-wise details are enabled;
        ' otherwise any priority showing "Serial" reverts to "Item".
        If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = True Then
            txtPriority1.ListBox1.Items.Add("Serial")
            txtPriority2.ListBox1.Items.Add("Serial")
            txtPriority3.ListBox1.Items.Add("Serial")
            txtPriority4.ListBox1.Items.Add("Serial")
            txtPriority5.ListBox1.Items.Add("Serial")
        Else
            Dim pos1 As Integer = -1
            Dim pos2 As Integer = -1
            Dim pos3 As Integer = -1
            Dim pos4 As Integer = -1
            Dim pos5 As Integer = -1

            pos1 = txtPriority1.ListBox1.FindString("Serial")
            If pos1 <> -1 Then txtPriority1.ListBox1.Items.RemoveAt(pos1)
            If txtPriority1.TextBox1.Text = "Serial" Then
                txtPriority1.ListBox1.Text = "Item"
                txtPriority1.TextBox1.Text = "Item"
            End If

            pos2 = txtPriority2.ListBox1.FindString("Serial")
            If pos2 <> -1 Then txtPriority2.ListBox1.Items.RemoveAt(pos2)
            If txtPriority2.TextBox1.Text = "Serial" Then
                txtPriority2.ListBox1.Text = "Item"
                txtPriority2.TextBox1.Text = "Item"
            End If

            pos3 = txtPriority3.ListBox1.FindString("Serial")
            If pos3 <> -1 Then txtPriority3.ListBox1.Items.RemoveAt(pos3)
            If txtPriority3.TextBox1.Text = "Serial" Then
                txtPriority3.ListBox1.Text = "Item"
                txtPriority3.TextBox1.Text = "Item"
            End If

            pos4 = txtPriority4.ListBox1.FindString("Serial")
            If pos4 <> -1 Then txtPriority4.ListBox1.Items.RemoveAt(pos4)
            If txtPriority4.TextBox1.Text = "Serial" Then
                txtPriority4.ListBox1.Text = "Item"
                txtPriority4.TextBox1.Text = "Item"
            End If

            pos5 = txtPriority5.ListBox1.FindString("Serial")
            If pos5 <> -1 Then txtPriority5.ListBox1.Items.RemoveAt(pos5)
            If txtPriority5.TextBox1.Text = "Serial" Then
                txtPriority5.ListBox1.Text = "Item"
                txtPriority5.TextBox1.Text = "Item"
            End If
        End If
        ' Parameter choices require both MaintainBarcode and ParameterDetails. ParaTypeBatch 0
        ' adds "Parameter/BCN", 1 adds "Parameter/Batch" and 2 adds both.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And
                                                                          GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            txtPriority1.ListBox1.Items.Add("Parameter/BCN")
            txtPriority2.ListBox1.Items.Add("Parameter/BCN")
            txtPriority3.ListBox1.Items.Add("Parameter/BCN")
            txtPriority4.ListBox1.Items.Add("Parameter/BCN")
            txtPriority5.ListBox1.Items.Add("Parameter/BCN")


        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 And
                                                        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            txtPriority1.ListBox1.Items.Add("Parameter/Batch")
            txtPriority2.ListBox1.Items.Add("Parameter/Batch")
            txtPriority3.ListBox1.Items.Add("Parameter/Batch")
            txtPriority4.ListBox1.Items.Add("Parameter/Batch")
            txtPriority5.ListBox1.Items.Add("Parameter/Batch")

        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 2 And
                                                       GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And GlobalConstant.ConfInventoryVij.ParameterDetails = True Then

            txtPriority1.ListBox1.Items.Add("Parameter/BCN")
            txtPriority2.ListBox1.Items.Add("Parameter/BCN")
            txtPriority3.ListBox1.Items.Add("Parameter/BCN")
            txtPriority4.ListBox1.Items.Add("Parameter/BCN")
            txtPriority5.ListBox1.Items.Add("Parameter/BCN")

            txtPriority1.ListBox1.Items.Add("Parameter/Batch")
            txtPriority2.ListBox1.Items.Add("Parameter/Batch")
            txtPriority3.ListBox1.Items.Add("Parameter/Batch")
            txtPriority4.ListBox1.Items.Add("Parameter/Batch")
            txtPriority5.ListBox1.Items.Add("Parameter/Batch")
        Else
            ' In the fallback branch only the "Parameter/BCN" item is searched for and removed,
            ' but a priority displaying either "Parameter/BCN" or "Parameter/Batch" is reset to
            ' "Item".
            Dim pos1 As Integer = -1
            Dim pos2 As Integer = -1
            Dim pos3 As Integer = -1
            Dim pos4 As Integer = -1
            Dim pos5 As Integer = -1

            pos1 = txtPriority1.ListBox1.FindString("Parameter/BCN")
            If pos1 <> -1 Then txtPriority1.ListBox1.Items.RemoveAt(pos1)
            If txtPriority1.TextBox1.Text = "Parameter/BCN" Or txtPriority1.TextBox1.Text = "Parameter/Batch" Then
                txtPriority1.ListBox1.Text = "Item"
                txtPriority1.TextBox1.Text = "Item"
            End If

            pos2 = txtPriority2.ListBox1.FindString("Parameter/BCN")
            If pos2 <> -1 Then txtPriority2.ListBox1.Items.RemoveAt(pos2)
            If txtPriority2.TextBox1.Text = "Parameter/BCN" Or txtPriority2.TextBox1.Text = "Parameter/Batch" Then
                txtPriority2.ListBox1.Text = "Item"
                txtPriority2.TextBox1.Text = "Item"
            End If

            pos3 = txtPriority3.ListBox1.FindString("Parameter/BCN")
            If pos3 <> -1 Then txtPriority3.ListBox1.Items.RemoveAt(pos3)
            If txtPriority3.TextBox1.Text = "Parameter/BCN" Or txtPriority3.TextBox1.Text = "Parameter/Batch" Then
                txtPriority3.ListBox1.Text = "Item"
                txtPriority3.TextBox1.Text = "Item"
            End If

            pos4 = txtPriority4.ListBox1.FindString("Parameter/BCN")
            If pos4 <> -1 Then txtPriority4.ListBox1.Items.RemoveAt(pos4)
            If txtPriority4.TextBox1.Text = "Parameter/BCN" Or txtPriority4.TextBox1.Text = "Parameter/Batch" Then
                txtPriority4.ListBox1.Text = "Item"
                txtPriority4.TextBox1.Text = "Item"
            End If

            pos5 = txtPriority5.ListBox1.FindString("Parameter/BCN")
            If pos5 <> -1 Then txtPriority5.ListBox1.Items.RemoveAt(pos5)
            If txtPriority5.TextBox1.Text = "Parameter/BCN" Or txtPriority5.TextBox1.Text = "Parameter/Batch" Then
                txtPriority5.ListBox1.Text = "Item"
                txtPriority5.TextBox1.Text = "Item"
            End If
        End If

        'if lotnumber is to be maintained
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True And GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            ' "Parameter/LotNo" needs both MaintainLotNumber and ParameterDetails; if either is
            ' off, any priority showing it reverts to "Item".
            txtPriority1.ListBox1.Items.Add("Parameter/LotNo")
            txtPriority2.ListBox1.Items.Add("Parameter/LotNo")
            txtPriority3.ListBox1.Items.Add("Parameter/LotNo")
            txtPriority4.ListBox1.Items.Add("Parameter/LotNo")
            txtPriority5.ListBox1.Items.Add("Parameter/LotNo")
        Else
            Dim pos1 As Integer = -1
            Dim pos2 As Integer = -1
            Dim pos3 As Integer = -1
            Dim pos4 As Integer = -1
            Dim pos5 As Integer = -1

            pos1 = txtPriority1.ListBox1.FindString("Parameter/LotNo")
            If pos1 <> -1 Then txtPriority1.ListBox1.Items.RemoveAt(pos1)
            If txtPriority1.TextBox1.Text = "Parameter/LotNo" Then
                txtPriority1.ListBox1.Text = "Item"
                txtPriority1.TextBox1.Text = "Item"
            End If

            pos2 = txtPriority2.ListBox1.FindString("Parameter/LotNo")
            If pos2 <> -1 Then txtPriority2.ListBox1.Items.RemoveAt(pos2)
            If txtPriority2.TextBox1.Text = "Parameter/LotNo" Then
                txtPriority2.ListBox1.Text = "Item"
                txtPriority2.TextBox1.Text = "Item"
            End If

            pos3 = txtPriority3.ListBox1.FindString("Parameter/LotNo")
            If pos3 <> -1 Then txtPriority3.ListBox1.Items.RemoveAt(pos3)
            If txtPriority3.TextBox1.Text = "Parameter/LotNo" Then
                txtPriority3.ListBox1.Text = "Item"
                txtPriority3.TextBox1.Text = "Item"
            End If

            pos4 = txtPriority4.ListBox1.FindString("Parameter/LotNo")
            If pos4 <> -1 Then txtPriority4.ListBox1.Items.RemoveAt(pos4)
            If txtPriority4.TextBox1.Text = "Parameter/LotNo" Then
                txtPriority4.ListBox1.Text = "Item"
                txtPriority4.TextBox1.Text = "Item"
            End If

            pos5 = txtPriority5.ListBox1.FindString("Parameter/LotNo")
            If pos5 <> -1 Then txtPriority5.ListBox1.Items.RemoveAt(pos5)
            If txtPriority5.TextBox1.Text = "Parameter/LotNo" Then
                txtPriority5.ListBox1.Text = "Item"
                txtPriority5.TextBox1.Text = "Item"
            End If
        End If
        ' The "Salesman" priority choice follows the same SalesManBroker flag as the salesman rows
        ' above.
        If GlobalConstant.ConfAcctVij.SalesManBroker = True Then
            txtPriority1.ListBox1.Items.Add("Salesman")
            txtPriority2.ListBox1.Items.Add("Salesman")
            txtPriority3.ListBox1.Items.Add("Salesman")
            txtPriority4.ListBox1.Items.Add("Salesman")
            txtPriority5.ListBox1.Items.Add("Salesman")

        Else
            Dim pos1 As Integer = -1
            Dim pos2 As Integer = -1
            Dim pos3 As Integer = -1
            Dim pos4 As Integer = -1
            Dim pos5 As Integer = -1

            pos1 = txtPriority1.ListBox1.FindString("Salesman")
            If pos1 <> -1 Then txtPriority1.ListBox1.Items.RemoveAt(pos1)
            If txtPriority1.TextBox1.Text = "Salesman" Then
                txtPriority1.ListBox1.Text = "Item"
                txtPriority1.TextBox1.Text = "Item"
            End If

            pos2 = txtPriority2.ListBox1.FindString("Salesman")
            If pos2 <> -1 Then txtPriority2.ListBox1.Items.RemoveAt(pos2)
            If txtPriority2.TextBox1.Text = "Salesman" Then
                txtPriority2.ListBox1.Text = "Item"
                txtPriority2.TextBox1.Text = "Item"
            End If

            pos3 = txtPriority3.ListBox1.FindString("Salesman")
            If pos3 <> -1 Then txtPriority3.ListBox1.Items.RemoveAt(pos3)
            If txtPriority3.TextBox1.Text = "Salesman" Then
                txtPriority3.ListBox1.Text = "Item"
                txtPriority3.TextBox1.Text = "Item"
            End If

            pos4 = txtPriority4.ListBox1.FindString("Salesman")
            If pos4 <> -1 Then txtPriority4.ListBox1.Items.RemoveAt(pos4)
            If txtPriority4.TextBox1.Text = "Salesman" Then
                txtPriority4.ListBox1.Text = "Item"
                txtPriority4.TextBox1.Text = "Item"
            End If

            pos5 = txtPriority5.ListBox1.FindString("Salesman")
            If pos5 <> -1 Then txtPriority5.ListBox1.Items.RemoveAt(pos5)
            If txtPriority5.TextBox1.Text = "Salesman" Then
                txtPriority5.ListBox1.Text = "Item"
                txtPriority5.TextBox1.Text = "Item"
            End If
        End If
        ' Stock-movement voucher types move goods between two MCs and have no party side. Their MC
        ' rows are captioned "Source MC" and "Target MC", and the cash/credit, party, sale type
        ' and salesman rows are hidden, overriding the salesman block above.
        If TempParentText = "Indent" Or TempParentText = "Production Voucher" Or TempParentText = "Stock Journal" Or TempParentText = "Stock Transfer" Then
            Label7.Text = "Source MC"
            Label20.Text = "Target MC"
            Label10.Enabled = False
            txtCashCreditFld.Visible = False
            txtCashCreditDef.Visible = False

            Label6.Enabled = False
            txtPartyFld.Visible = False
            txtPartyDef.Visible = False

            Label5.Enabled = False
            txtSaleTypeFld.Visible = False
            txtSaleTypeDef.Visible = False

            lblSaleman1.Enabled = False
            txtSaleManFld1.Visible = False
            txtSaleManDef1.Visible = False

            lblSaleman2.Enabled = False
            txtSaleManFld2.Visible = False
            txtSaleManDef2.Visible = False

            lblSaleman3.Enabled = False
            txtSaleManFld3.Visible = False
            txtSaleManDef3.Visible = False

        End If


        ' Selecting the second tab and then the first makes the second page show once, so its
        ' controls are created, before the user lands on the first page. SelectTab(1) requires at
        ' least two pages to remain after TabPage3 may have been removed.
        TabControl1.SelectTab(1)
        TabControl1.SelectTab(0)
    End Sub


End Class
