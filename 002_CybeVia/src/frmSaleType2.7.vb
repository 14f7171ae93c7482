' Sets which settings fields on the sale/purchase type form are visible and enabled when the
' company's tax type is VAT, and moves between the form's three tabs. Each Text_Change handler
' below re-runs a full recalculation: AllEnableDisableSetting_VAT when
' NewGlobalConstant.CompanyInfoIxdatix.GSTType is "VAT", otherwise AllEnableDisableSetting. The
' recalculation reads the current texts of txtTaxation and txtAccInfo, the tmpSTPTType_Load value,
' the TagSalePurAcc setting and the cess flags, and sets the dependent controls from them, so its
' result does not depend on which field changed. It also rewrites some field texts, such as
' forcing "N" or narrowing the account choices, and those texts belong to controls whose handlers
' call the same recalculation.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports CybeVia.DialogResult
Imports CybeVia.MsgBox
Imports System.Security.Cryptography
Partial Public Class frmSaleType2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the whole VAT layout from the current field texts. Later blocks overwrite the
    ''' state set by earlier ones for the same controls, so the final visibility of a control is
    ''' decided by the last block that touches it.
    ''' </summary>
    Private Sub AllEnableDisableSetting_VAT()
        If txtTaxCGST.TextBox1.Text = "" Then txtTaxCGST.TextBox1.Text = ""
        If txtTaxSGST.TextBox1.Text = "" Then txtTaxSGST.TextBox1.Text = ""
        ' Only the IGST field gets a default text, "VAT". The CGST and SGST fields keep whatever
        ' text they had.
        If txtTaxIGST.TextBox1.Text = "" Then txtTaxIGST.TextBox1.Text = "VAT"
        KpGridW1.Width = 1000
        ' The invoice field is available for the three taxed modes but not for "Tax Free" or
        ' "Exempt". The capital purchase field also needs a non-sale type, because
        ' tmpSTPTType_Load = "SaleType" hides it in every mode.
        If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Or txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Or txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            Label8.Enabled = True
            txtTaxInvoice.Visible = True
            If tmpSTPTType_Load <> "SaleType" Then
                Label9.Enabled = True
                txtCapitalPurchase.Visible = True
            Else
                Label9.Visible = False
                txtCapitalPurchase.Visible = False
            End If
        Else
            Label8.Enabled = False
            txtTaxInvoice.Visible = False
            If tmpSTPTType_Load <> "SaleType" Then
                Label9.Enabled = False
                txtCapitalPurchase.Visible = False
            Else
                Label9.Visible = False
                txtCapitalPurchase.Visible = False
            End If
        End If
        ' And binds tighter than Or in VB. This condition is therefore AccInfo = "Fixed Account"
        ' Or (AccInfo = "Tax % Wise" And Taxation = "Multi Tax Item Wise").
        If txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise" And txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    lblService.Enabled = True
                    txtServiceAcc.Visible = True
                End If
            End If
        ElseIf (txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    lblService.Enabled = True
                    txtServiceAcc.Visible = True
                End If
            End If
        ElseIf (txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
            If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    lblService.Enabled = True
                    txtServiceAcc.Visible = True
                End If
            End If
        Else
            If (txtAccInfo.TextBox1.Text = "Fixed Account" Or txtAccInfo.TextBox1.Text = "Tax % Wise") And txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                    If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    ElseIf GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                        lblService.Enabled = False
                        txtServiceAcc.Visible = False
                    Else
                        lblService.Enabled = True
                        txtServiceAcc.Visible = True
                    End If
                End If
            End If
        End If

        ' vTmpText holds the current account-info choice across the list rebuild, so the selection
        ' survives clearing the items.
        Dim vTmpText As String = ""

        ' These modes allow only "Fixed Account" and "Specify in Voucher". A "Tax % Wise" choice
        ' is replaced with "Fixed Account". For example, switching Taxation from "Multi Tax Item
        ' Wise" to "Exempt" while AccInfo reads "Tax % Wise" leaves AccInfo reading "Fixed
        ' Account".
        If txtTaxation.TextBox1.Text = "Tax Free" Or txtTaxation.TextBox1.Text = "Exempt" Or txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
            vTmpText = txtAccInfo.TextBox1.Text
            txtAccInfo.ListBox1.Items.Clear()
            txtAccInfo.ListBox1.Items.Add("Fixed Account")
            txtAccInfo.ListBox1.Items.Add("Specify in Voucher")
            If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
                vTmpText = "Fixed Account"
                vTmpText = "Fixed Account"
            End If
            ' Assigning txtAccInfo's text can re-enter this method through txtAccInfo_Text_Change
            ' if the control raises that event for changes made in code.
            txtAccInfo.ListBox1.Text = vTmpText
            txtAccInfo.TextBox1.Text = vTmpText
            ' For "Tax Free" and "Exempt" the voucher-level rate fields are hidden. The
            ' unconditional block further down hides them for every mode before re-showing them
            ' for "Single Tax Voucher Wise".
            If txtTaxation.TextBox1.Text <> "Single Tax Voucher Wise" Then
                txtCGST.Visible = False
                txtSGST.Visible = False
                txtIGST.Visible = False
                txtCess.Visible = False
                txtADDCess.Visible = False
                lblCGST.Enabled = False
                lblSGST.Enabled = False
                lblIGST.Enabled = False
                lblCess.Enabled = False
                lblAddCess.Enabled = False
            End If
        ElseIf txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Or txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            vTmpText = txtAccInfo.TextBox1.Text
            txtAccInfo.ListBox1.Items.Clear()
            txtAccInfo.ListBox1.Items.Add("Fixed Account")
            txtAccInfo.ListBox1.Items.Add("Specify in Voucher")
            If 1 = 1 Then
                txtAccInfo.ListBox1.Items.Add("Tax % Wise")
            End If
            txtAccInfo.TextBox1.Text = vTmpText
            txtAccInfo.ListBox1.Text = vTmpText
        End If
        ' The per-rate account grid and its caption are shown only for "Tax % Wise".
        If txtAccInfo.TextBox1.Text <> "Tax % Wise" Then
            KpGridW1.Visible = False
            Label2.Visible = False
        End If
        ' Under "Tax % Wise" the grid is built, but it stays hidden when TagSalePurAcc is above
        ' zero. Label2 is shown either way.
        If txtAccInfo.TextBox1.Text = "Tax % Wise" Then
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                KpGridW1.Visible = False
            Else
                KpGridW1.Visible = True
            End If
            ' Resetting ColumnCount to tmpGrdIndex requires every GrdTag_* index used below to be
            ' less than tmpGrdIndex. Otherwise the Columns indexer throws.
            KpGridW1.Grid.ColumnCount = tmpGrdIndex
            Label2.Visible = True
            ' The IGST column carries the single VAT rate and is titled "Tax %". The account
            ' column is titled by tmpSTPTType_Load: "Sale Account" for a sale type and "Purchase
            ' Account" for anything else.
            KpGridW1.Grid.Columns(GrdTag_Taxtype).Name = "Tax Type"
            KpGridW1.Grid.Columns(GrdTag_IGST).Name = "Tax %"
            KpGridW1.Grid.Columns(GrdTag_Cess).Name = "Cess %"
            KpGridW1.Grid.Columns(GrdTag_ACess).Name = "Acess %"
            KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
            If tmpSTPTType_Load = "SaleType" Then KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Sale Account"
            If tmpSTPTType_Load <> "SaleType" Then KpGridW1.Grid.Columns(GrdTag_SaleAccount).Name = "Purchase Account"
            KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Name = "Tax Account"
            KpGridW1.Grid.Columns(GrdTag_CessAccount).Name = "Cess Account"
            KpGridW1.Grid.Columns(GrdTag_AcessAccount).Name = "Acess Account"

            KpGridW1.Grid.Columns(GrdTag_Taxtype).Width = 100
            KpGridW1.Grid.Columns(GrdTag_IGST).Width = 70
            KpGridW1.Grid.Columns(GrdTag_Cess).Width = 70
            KpGridW1.Grid.Columns(GrdTag_ACess).Width = 70
            KpGridW1.Grid.Columns(GrdTag_Type).Width = 100
            KpGridW1.Grid.Columns(GrdTag_SaleAccount).Width = 150
            KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Width = 150
            KpGridW1.Grid.Columns(GrdTag_CessAccount).Width = 150
            KpGridW1.Grid.Columns(GrdTag_AcessAccount).Width = 150

            ' The grid always has 100 rows. The loop below labels their row headers 1 to 100.
            KpGridW1.Grid.RowCount = 100
            KpGridW1.Grid.AllowUserToResizeColumns = True

            KpGridW1.Grid.Columns(GrdTag_Taxtype).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridW1.Grid.Columns(GrdTag_IGST).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            KpGridW1.Grid.Columns(GrdTag_Cess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            KpGridW1.Grid.Columns(GrdTag_ACess).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridW1.Grid.Columns(GrdTag_SaleAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridW1.Grid.Columns(GrdTag_IGSTAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridW1.Grid.Columns(GrdTag_CessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridW1.Grid.Columns(GrdTag_AcessAccount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Application.DoEvents processes pending window messages here, so other event handlers
            ' can run in the middle of this method.
            System.Windows.Forms.Application.DoEvents()

            For Each row As DataGridViewRow In KpGridW1.Grid.Rows
                row.HeaderCell.Value = $"{row.Index + 1}"
            Next

            Dim iCntr As Integer = 0
            ' Sorting is switched off for every column, so user clicks on column headers cannot
            ' reorder the rows.
            For iCntr = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Columns(iCntr).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

            System.Windows.Forms.Application.DoEvents()

            ' Only the tax-rate and tax-account columns are forced visible. The CGST and SGST
            ' pairs stay hidden, and the cess pairs are hidden until one of the flags below turns
            ' them on.
            KpGridW1.Grid.Columns(GrdTag_IGST).Visible = True
            KpGridW1.Grid.Columns(GrdTag_IGSTAccount).Visible = True
            KpGridW1.Grid.Columns(GrdTag_CGST).Visible = False
            KpGridW1.Grid.Columns(GrdTag_CGSTAccount).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SGST).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SGSTAccount).Visible = False

            KpGridW1.Grid.Columns(GrdTag_Cess).Visible = False
            KpGridW1.Grid.Columns(GrdTag_ACess).Visible = False
            KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = False

            ' Cess columns appear when either the company-info flag or the GST configuration flag
            ' is set. The additional-cess flags control their own pair of columns independently.
            If NewGlobalConstant.CompanyInfoIxdatix.EnableCess = True Or GlobalConstant.ConfGSTVij.EnableCess = True Then
                KpGridW1.Grid.Columns(GrdTag_Cess).Visible = True
                KpGridW1.Grid.Columns(GrdTag_CessAccount).Visible = True
            End If
            If NewGlobalConstant.CompanyInfoIxdatix.EnableACess = True Or GlobalConstant.ConfGSTVij.EnableAddCess = True Then
                KpGridW1.Grid.Columns(GrdTag_ACess).Visible = True
                KpGridW1.Grid.Columns(GrdTag_AcessAccount).Visible = True
            End If

        End If
        ' "Specify in Voucher" hides both the goods and the service account fields, since no fixed
        ' account is set up.
        If txtAccInfo.TextBox1.Text = "Specify in Voucher" Then
            lblGoods.Enabled = False
            txtSalesAcc.Visible = False
            txtServiceAcc.Visible = False
            lblService.Enabled = False
        Else
            ' The goods account is shown only when TagSalePurAcc is exactly 0. The inner test can
            ' never be true inside this branch, so txtSalesAcc always becomes visible here.
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc = 0 Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    txtSalesAcc.Visible = False
                Else
                    txtSalesAcc.Visible = True
                End If
                lblGoods.Enabled = True
                lblGoods.Visible = True
            End If
            ' Within "Multi Tax Voucher Wise", the service account needs an account choice other
            ' than "Fixed Account" and a TagSalePurAcc of zero or less.
            If txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    lblService.Enabled = True
                    txtServiceAcc.Visible = True
                End If
            End If
        End If
        ' Evaluated again with the same inputs, so it sets the same states as the block above.
        If txtAccInfo.TextBox1.Text = "Specify in Voucher" Then
            lblGoods.Enabled = False
            txtSalesAcc.Visible = False
            txtServiceAcc.Visible = False
            lblService.Enabled = False
        Else
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc = 0 Then
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    txtSalesAcc.Visible = False
                Else
                    txtSalesAcc.Visible = True
                End If
                lblGoods.Enabled = True
                lblGoods.Visible = True
            End If
            If txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
                If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    lblService.Enabled = True
                    txtServiceAcc.Visible = True
                End If
            End If
        End If
        ' All voucher-level rate fields are first hidden for every mode. The following block
        ' re-enables only the ones that apply.
        If 1 = 1 Then
            lblIGST.Enabled = False
            txtIGST.Visible = False
            lblSGST.Enabled = False
            lblCGST.Enabled = False
            txtSGST.Visible = False
            txtCGST.Visible = False
            lblCess.Enabled = False
            txtCess.Visible = False
            lblAddCess.Enabled = False
            txtADDCess.Visible = False
        End If
        ' "Single Tax Voucher Wise" takes its rate at voucher level. The IGST field is shown, and
        ' the cess fields are shown only when their company or GST flag is set.
        If txtTaxation.TextBox1.Text = "Single Tax Voucher Wise" Then
            lblIGST.Enabled = True
            txtIGST.Visible = True
            If NewGlobalConstant.CompanyInfoIxdatix.EnableCess = True Or GlobalConstant.ConfGSTVij.EnableCess = True Then
                lblCess.Enabled = True
                txtCess.Visible = True
            End If
            If NewGlobalConstant.CompanyInfoIxdatix.EnableACess = True Or GlobalConstant.ConfGSTVij.EnableAddCess = True Then
                lblAddCess.Enabled = True
                txtADDCess.Visible = True
            End If
        End If
        ' The adjust-tax option exists only for "Multi Tax Item Wise" with TagSalePurAcc not above
        ' zero. In every other case it is forced to "N".
        If txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                Label17.Enabled = False
                txtAdjTax.Visible = False
                ' Writing "N" here goes through the txtAdjTax control. That control's Text_Change
                ' handler calls this same method again if the event fires for changes made in
                ' code.
                txtAdjTax.TextBox1.Text = "N"
            Else
                Label17.Enabled = True
                txtAdjTax.Visible = True
            End If
        Else
            Label17.Enabled = False
            txtAdjTax.Visible = False
            txtAdjTax.TextBox1.Text = "N"
        End If
        ' The default tax-account fields are hidden as a baseline before the check below.
        lblTaxCGST.Enabled = False
        lblTaxSGST.Enabled = False
        lblTaxIGST.Enabled = False
        txtTaxCGST.Visible = False
        txtTaxSGST.Visible = False
        txtTaxIGST.Visible = False
        Label4.Enabled = False
        txtTaxcess.Visible = False
        Label5.Enabled = False
        txtTaxAcess.Visible = False
        ' Default tax accounts are needed only when item-wise tax is not adjusted. For example,
        ' with "Multi Tax Item Wise", TagSalePurAcc 0 and AdjTax "Y", these fields stay hidden.
        ' With AdjTax "N", the tax account shows, plus cess accounts per the flags.
        If txtAdjTax.TextBox1.Text = "N" And txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            lblTaxIGST.Enabled = True
            txtTaxIGST.Visible = True
            If NewGlobalConstant.CompanyInfoIxdatix.EnableCess = True Or GlobalConstant.ConfGSTVij.EnableCess = True Then
                Label4.Enabled = True
                txtTaxcess.Visible = True
            End If
            If NewGlobalConstant.CompanyInfoIxdatix.EnableACess = True Or GlobalConstant.ConfGSTVij.EnableAddCess = True Then
                Label5.Enabled = True
                txtTaxAcess.Visible = True
            End If
        End If

        ' E-commerce options are switched off and forced to "N" under VAT.
        Label20.Enabled = False
        txtSaleEComm.Visible = False
        txtSaleEComm.TextBox1.Text = "N"
        Label27.Enabled = False
        txtEComm.Visible = False
        ' The transaction-type list is reduced to the single entry "Others", and that entry is
        ' selected.
        txtTypeTrans.ListBox1.Items.Clear()
        txtTypeTrans.ListBox1.Items.Add("Others")
        txtTypeTrans.ListBox1.SelectedIndex = 0

        ' This block and the next run last for the service account, so they decide its final
        ' state. For example, "Multi Tax Voucher Wise" with "Specify in Voucher" and TagSalePurAcc
        ' 0 ends with the service account shown, even though the earlier "Specify in Voucher"
        ' block hid it.
        If txtTaxation.TextBox1.Text <> "Multi Tax Voucher Wise" Then
            lblService.Enabled = False
            txtServiceAcc.Visible = False
        End If
        If txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise" Then
            If txtAccInfo.TextBox1.Text = "Fixed Account" Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                lblService.Enabled = False
                txtServiceAcc.Visible = False
            Else
                If GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0 Then
                    lblService.Enabled = False
                    txtServiceAcc.Visible = False
                Else
                    lblService.Enabled = True
                    txtServiceAcc.Visible = True
                End If
            End If
        End If
        ' Any non-zero TagSalePurAcc, including a negative value, hides the account-info choice
        ' and all account fields. The earlier checks use "> 0", so a negative value passes those
        ' checks but is still hidden here.
        If GlobalConstant.ConfInventoryVij.TagSalePurAcc <> 0 Then
            lblAccInfo.Enabled = False
            txtAccInfo.Visible = False
            txtSalesAcc.Visible = False
            lblGoods.Visible = False
            lblGoods.Enabled = False
            lblService.Enabled = False
            lblService.Enabled = False
            txtServiceAcc.Visible = False
        End If

        ' The MRP calculation option exists only for "Multi Tax Item Wise". Otherwise it is reset
        ' to "N" before the next test reads it.
        If txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            Label18.Enabled = True
            txtCalMRP.Visible = True
        Else
            Label18.Enabled = False
            txtCalMRP.Visible = False
            txtCalMRP.TextBox1.Text = "N"
        End If

        ' The MRP mode field depends on the value possibly just forced above. Outside item-wise
        ' mode it is therefore always hidden.
        If txtCalMRP.TextBox1.Text = "Y" Then
            txtMRPMode.Visible = True
            lblTaxMRPMode.Enabled = True
        Else
            txtMRPMode.Visible = False
            lblTaxMRPMode.Enabled = False
        End If

        ' The tax-inclusive, calculate-tax-on and hide-item-rate options apply only to item-wise
        ' tax. Outside that mode, tax-inclusive and hide-item-rate are reset to "N".
        If txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            lblTaxInclusive.Enabled = True
            txtTaxIncusive.Visible = True
            txtCalTaxOn.Visible = True
            lblCalTaxOn.Enabled = True
            lblHideItmRate.Enabled = True
            txtHideItmRate.Visible = True
        Else
            txtTaxIncusive.Visible = False
            lblTaxInclusive.Enabled = False
            txtCalTaxOn.Visible = False
            lblCalTaxOn.Enabled = False
            lblHideItmRate.Enabled = False
            txtHideItmRate.Visible = False
            txtTaxIncusive.TextBox1.Text = "N"
            txtHideItmRate.TextBox1.Text = "N"
        End If

        ' The skip option is always available. Under VAT it is relabelled "Skip in VAT Reports" a
        ' few lines below.
        Label26.Enabled = True
        txtSkipGst.Visible = True

        ' The CGST and SGST controls are hidden through Visible, not Enabled. This keeps them off
        ' the VAT layout whatever earlier blocks set.
        lblCGST.Visible = False
        txtCGST.Visible = False
        lblSGST.Visible = False
        txtSGST.Visible = False

        Label20.Visible = False
        txtSaleEComm.Visible = False

        Label27.Visible = False
        txtEComm.Visible = False


        lblTaxCGST.Visible = False
        txtTaxCGST.Visible = False
        lblTaxSGST.Visible = False
        txtTaxSGST.Visible = False
        ' The IGST-based controls are relabelled so the single VAT rate and its account read as
        ' plain "TAX" fields.
        lblIGST.Text = "TAX %"
        Label26.Text = "Skip in VAT Reports"
        lblTaxIGST.Text = "Defualt Tax Account (TAX)"

        ' In item-wise mode, tax-inclusive decides which of two options shows. With "N",
        ' calculate-tax-on and Label28 are shown and hide-item-rate is hidden. With any other
        ' value the reverse applies. This overrides the block above that showed all three.
        If txtTaxation.TextBox1.Text = "Multi Tax Item Wise" Then
            If txtTaxIncusive.TextBox1.Text = "N" Then
                lblCalTaxOn.Enabled = True
                txtCalTaxOn.Visible = True
                Label28.Visible = True
                lblHideItmRate.Enabled = False
                txtHideItmRate.Visible = False
            Else
                lblCalTaxOn.Enabled = False
                txtCalTaxOn.Visible = False
                Label28.Visible = False
                lblHideItmRate.Enabled = True
                txtHideItmRate.Visible = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each of these handlers recomputes the whole layout. The GST type chooses between the VAT
    ''' rules in this method and the non-VAT AllEnableDisableSetting.
    ''' </summary>
    Private Sub txtCalMRP_Text_Change(sender As Object, e As EventArgs) Handles txtCalMRP.Text_Change
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            AllEnableDisableSetting_VAT()
        Else
            AllEnableDisableSetting()
        End If
    End Sub

    Private Sub txtAdjTax_Text_Change(sender As Object, e As EventArgs) Handles txtAdjTax.Text_Change
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            AllEnableDisableSetting_VAT()
        Else
            AllEnableDisableSetting()
        End If
    End Sub

    ''' <summary>
    ''' There is no Handles clause here, so this runs only if attached with AddHandler.
    ''' </summary>
    Private Sub txtTaxRate_Text_Change(sender As Object, e As EventArgs)
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            AllEnableDisableSetting_VAT()
        Else
            AllEnableDisableSetting()
        End If
    End Sub

    ''' <summary>
    ''' The navigation buttons select tabs by fixed index, 0 to 2. The TabControl must have at least
    ''' three tabs, or SelectTab throws.
    ''' </summary>
    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        TabControl1.SelectTab(1)
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TabControl1.SelectTab(2)
    End Sub

    Private Sub cmdBack_Click(sender As Object, e As EventArgs) Handles cmdBack.Click
        TabControl1.SelectTab(0)
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TabControl1.SelectTab(1)
    End Sub

    ''' <summary>
    ''' Switching tabs moves focus to the first field of the new tab: account info on tab 1 and
    ''' invoice heading on tab 2. Tab 0 gets no focus change.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
        End If
        If TabControl1.SelectedIndex = 1 Then
            txtAccInfo.Focus()
        End If
        If TabControl1.SelectedIndex = 2 Then
            txtInvHeading.Focus()
        End If
    End Sub

    Private Sub txtSaleEComm_Text_Change(sender As Object, e As EventArgs) Handles txtSaleEComm.Text_Change
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            AllEnableDisableSetting_VAT()
        Else
            AllEnableDisableSetting()
        End If
    End Sub

    Private Sub txtTaxation_Text_Change(sender As Object, e As EventArgs) Handles txtTaxation.Text_Change
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            AllEnableDisableSetting_VAT()
        Else
            AllEnableDisableSetting()
        End If
    End Sub

    Private Sub txtAccInfo_Text_Change(sender As Object, e As EventArgs) Handles txtAccInfo.Text_Change
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            AllEnableDisableSetting_VAT()
        Else
            AllEnableDisableSetting()
        End If
    End Sub

End Class
