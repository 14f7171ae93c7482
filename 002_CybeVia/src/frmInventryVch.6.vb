' Sets up the inventory voucher form's header controls when it loads, using the voucher type in
' InventryVchtype, the voucher series settings and the global inventory and company configuration
' flags. FormLoad_TaskA first loads the series settings into VchSer and fills the fixed pick-lists
' for cash/credit, price unit and reverse charge. A Select Case then builds the Mode list
' (txtMode) and the reference-type list (txtType2) for the chosen voucher type, sets their
' defaults, and positions and shows the location, party, BOM and process fields. Entries are added
' only when the matching feature flag is on, and restriction flags clear a list down to one forced
' choice. A selector and its label are shown only when its list holds more than one entry, so the
' order of the add, clear and count steps decides what the user sees.
#Region "Imports..."

Imports CybeVia.ConfigPro
Imports CybeVia.ConfigProInventory
Imports CybeVia.Config
Imports CybeVia.GlobalConstant
Imports CybeVia.Inventory.GlobalInventory
Imports AxAll_In_The_Box
#End Region

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Form Load Task"

#Region "Form Load Task"
    ''' <summary>
    ''' Runs once during form load, before the user can pick anything. It reads shared state
    ''' (InventryVchtype, tmpSeriescode and the GlobalConstant configuration objects) and writes
    ''' only to the form's controls and VchSer. Each case follows the same pattern: hide or show
    ''' fixed fields, seed txtMode and txtType2 with a default entry, append optional entries gated
    ''' by configuration flags, apply restriction flags that replace the list, and then set
    ''' visibility from the item counts. Voucher types with no case keep their designer layout.
    ''' </summary>
    Private Sub FormLoad_TaskA()

        ' VchSer must be loaded first, because several cases below read VchSer.EnableJobCardNo to
        ' decide whether job-card entries such as "Job Issue" and "Against Open Work Order" are
        ' offered.
        VchSer = GlobalConstant.C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")
        ' Runs only after VchSer has been loaded for the current series code.
        SeriesVchImages()

        ' The list is cleared before its two entries are added, so it holds exactly Cash and
        ' Credit, with Credit as the starting value.
        txtCashCredit.ListBox1.Items.Clear()
        txtCashCredit.ListBox1.Items.Add("Cash")
        txtCashCredit.ListBox1.Items.Add("Credit")
        txtCashCredit.TextBox1.Text = "Credit"

        ' These three unit choices are appended with no default chosen here, so the price-unit
        ' selector starts with whatever text the control already holds.
        ListPriceOn.ListBox1.Items.Add("Main Unit")
        ListPriceOn.ListBox1.Items.Add("Alt Unit")
        ListPriceOn.ListBox1.Items.Add("Sub Unit")

        ' Four reverse-charge options are added, and the first one, "Based on Daily Limit", is set
        ' as the starting text.
        txtReverseCharge.ListBox1.Items.Add("Based on Daily Limit")
        txtReverseCharge.ListBox1.Items.Add("Compulsory")
        txtReverseCharge.ListBox1.Items.Add("Service Import")
        txtReverseCharge.ListBox1.Items.Add("Not Applicable")
        txtReverseCharge.TextBox1.Text = "Based on Daily Limit"

        'Select Voucher Group for Add value in ListBox and other Task...
        Select Case InventryVchtype

            ' The purchase invoice case builds txtType2 in stages. Optional references are
            ' appended, then an order restriction may replace the list, job-work entries may be
            ' appended after that, and finally a challan restriction may replace everything again.
            Case VchType.PURCHESE_INVOICE
                txtMode.Visible = True

                ' The sale/purchase type selector appears only for GST-enabled companies. Without
                ' GST it keeps its designer visibility.
                If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = True Then
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                End If

                lblType.Visible = True
                lblType2.Visible = True

                ' Every case seeds its lists the same way: the entry is added, and then both
                ' TextBox1 and ListBox1 get the same text, so the displayed value and the list
                ' selection start on the same default.
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                ' "Direct" is the fallback reference type. If nothing else is appended, the list
                ' has one entry and the selector is hidden with Direct silently applied.
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Requisition references need both the indent module and its purchase-requisition
                ' sub-option. Either flag alone adds nothing.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                    txtType2.ListBox1.Items.Add("Against Requisition")
                End If

                If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                    txtType2.ListBox1.Items.Add("Against Challan")
                End If

                If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If

                ' The open-order entry depends on purchase orders being enabled as well as the
                ' open-order sub-option, so it can never appear without "Against Order" also being
                ' added just above.
                If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If

                If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote = True Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If

                ' This is the first visibility pass. For example, with no purchase reference flags
                ' on, the list holds only "Direct", the count is 1, and both the selector and
                ' lblType2 are hidden. The restriction blocks below can change the list, so
                ' visibility is computed again afterwards.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

                ' This restriction discards Direct and the other references and keeps only
                ' order-based choices. With orders on and open orders off, the list becomes just
                ' "Against Order", which is also set as the default.
                If InventryVchtype = VchType.PURCHESE_INVOICE And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True Then
                    txtType2.ListBox1.Items.Clear()
                    If InventryVchtype = VchType.PURCHESE_INVOICE And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                        txtType2.ListBox1.Items.Add("Against Order")
                        txtType2.ListBox1.Text = "Against Order"
                        txtType2.TextBox1.Text = "Against Order"
                    End If
                    If InventryVchtype = VchType.PURCHESE_INVOICE And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True Then
                        txtType2.ListBox1.Items.Add("Against Open Order")
                    End If
                End If

                ' Job-charge references are appended after the order restriction, so they survive
                ' it. With the restriction and this flag both on, the list becomes "Against Order"
                ' and "Against Job Charges", which is two entries, so the selector is shown.
                If InventryVchtype = VchType.PURCHESE_INVOICE And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePurcRefForMR = True Then
                    txtType2.ListBox1.Items.Add("Against Job Charges")
                End If

                ' This is the only place in this case where txtMode gets a second entry. The
                ' job-work option adds a reference type and also a "Received after Job Work" mode.
                If InventryVchtype = VchType.PURCHESE_INVOICE And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_Purchase = True Then
                    txtType2.ListBox1.Items.Add("Against Job Work")
                    txtMode.ListBox1.Items.Add("Received after Job Work")
                End If


                ' The challan restriction is applied last, so it overrides the order restriction
                ' and the job-work additions. If both restriction flags are on, the list ends as
                ' the single entry "Against Challan", which is hidden and applied by default.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurcWOChallan = True Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If

                ' Visibility is recomputed because the restriction blocks above may have shrunk or
                ' grown the list since the first pass.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

                ' Mode stays hidden unless the job-work flag above added a second mode to "Fixed
                ' Mode".
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If

            ' The sales invoice case mirrors purchase invoice, using the sale-side flags, plus an
            ' optional packing-list reference at the end.
            Case VchType.SALES_INVOICE
                txtMode.Visible = True
                If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = True Then
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                End If
                lblType.Visible = True
                lblType2.Visible = True

                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Each sale-side reference is gated by its own module flag. Open orders and open
                ' quotes also require the parent order or quotation module.
                If InventryVchtype = VchType.SALES_INVOICE And GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
                    txtType2.ListBox1.Items.Add("Against Challan")
                End If
                If InventryVchtype = VchType.SALES_INVOICE And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True And GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote = True Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If
                ' This is the first visibility pass, which is repeated after the restrictions and
                ' job-work additions below.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

                ' Unlike the purchase side, the sales order restriction keeps "Against Challan"
                ' next to "Against Order" when sale challans are enabled. With orders and challans
                ' on, the list becomes those two entries in that order, with "Against Order" as
                ' the default.
                If InventryVchtype = VchType.SALES_INVOICE And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True Then
                    txtType2.ListBox1.Items.Clear()
                    If InventryVchtype = VchType.SALES_INVOICE And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                        txtType2.ListBox1.Items.Add("Against Order")
                        txtType2.ListBox1.Text = "Against Order"
                        txtType2.TextBox1.Text = "Against Order"
                        If InventryVchtype = VchType.SALES_INVOICE And GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
                            txtType2.ListBox1.Items.Add("Against Challan")
                        End If
                    End If
                    If InventryVchtype = VchType.SALES_INVOICE And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                        txtType2.ListBox1.Items.Add("Against Open Order")
                    End If
                End If


                ' Job-charge billing adds a reference type and also the "Issued after Job Work"
                ' mode, which makes txtMode eligible to be shown.
                If InventryVchtype = VchType.SALES_INVOICE And GlobalConstant.ConfInventoryVij.EnableJobWork = True And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_EnableBillRefForMR = True Then
                    txtType2.ListBox1.Items.Add("Against Job Charges")
                    txtMode.ListBox1.Items.Add("Issued after Job Work")
                End If

                ' The Contains check keeps the mode from being listed twice. With both job-work
                ' options on, txtMode ends with "Fixed Mode" and one "Issued after Job Work",
                ' which is two entries.
                If InventryVchtype = VchType.SALES_INVOICE And GlobalConstant.ConfInventoryVij.EnableJobWork = True And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_Sale = True Then
                    txtType2.ListBox1.Items.Add("Against Job Work")
                    If Not txtMode.ListBox1.Items.Contains("Issued after Job Work") Then
                        txtMode.ListBox1.Items.Add("Issued after Job Work")
                    End If
                End If

                ' Applied after the job-work additions, this leaves only "Against Challan" and
                ' makes it the default, so the selector is hidden by the count check below.
                If InventryVchtype = VchType.SALES_INVOICE And GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSalesWOChallan = True Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If

                If InventryVchtype = VchType.SALES_RETURN And GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSaleReturnWOChallan = True Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If


                ' This is the final visibility pass for the reference type after all restrictions
                ' have run.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

                ' Mode is shown only when one of the job-work blocks added "Issued after Job
                ' Work".
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If

                ' This entry is appended after both visibility passes, so it does not change
                ' whether the selector is shown. For example, if the list had only "Direct" and
                ' was hidden, adding "Against Packing" leaves it hidden.
                If GlobalConstant.ConfInventoryVij.EnablePackingList Then
                    txtType2.ListBox1.Items.Add("Against Packing")
                End If

            ' The purchase return case offers only Direct and, when purchase challans are enabled,
            ' "Against Challan". A restriction flag can force the challan reference.
            Case VchType.PURCHESE_RETURN
                txtMode.Visible = True
                If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = True Then
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                End If
                lblType.Visible = True
                lblType2.Visible = True

                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' The InventryVchtype test repeats the Case condition and is always true inside
                ' this branch. The entry depends only on the purchase challan flag.
                If InventryVchtype = VchType.PURCHESE_RETURN And GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                    txtType2.ListBox1.Items.Add("Against Challan")
                End If
                ' Only "Fixed Mode" is added for purchase returns, so this check hides txtMode
                ' unless the list already held other entries.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If

                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

                ' This restriction replaces the list with the single entry "Against Challan",
                ' which becomes the forced default.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurReturnWOChallan = True Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If

                ' Visibility is recomputed after the restriction. A forced single entry leaves the
                ' selector hidden.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

            ' The sales return case uses the same structure as purchase return, gated by the
            ' sale-side challan flag and the sale return restriction.
            Case VchType.SALES_RETURN
                txtMode.Visible = True
                If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = True Then
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                End If

                lblType.Visible = True
                lblType2.Visible = True

                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                ' This is the only optional reference for sales returns. With the flag on, the
                ' list has "Direct" and "Against Challan", and the selector is shown by the pass
                ' below.
                If GlobalConstant.ConfInventoryVij.EnableSalePurChallan Then
                    txtType2.ListBox1.Items.Add("Against Challan")
                End If
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If

                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

                ' The restriction replaces the list after the first visibility pass, so the second
                ' pass below sees a single entry and hides the selector.
                If GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSaleReturnWOChallan = True Then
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

            ' The sales quotation case clears txtMode before seeding it but does not clear
            ' txtType2. The only optional entry is an "Open Mode" mode.
            Case VchType.SALES_QUOTATION
                lblType2.Visible = True
                txtType2.Visible = True

                txtMode.ListBox1.Items.Clear()
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"


                ' Open quotations appear as a mode, not as a reference type. With the option on,
                ' txtMode holds "Fixed Mode" and "Open Mode" and is shown.
                If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote = True And InventryVchtype = VchType.SALES_QUOTATION Then
                    txtMode.ListBox1.Items.Add("Open Mode")
                End If

                ' txtMode is shown here only when "Open Mode" was added, because the list was
                ' cleared just before "Fixed Mode" was added.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If

                ' Only "Direct" is added to txtType2 in this case, so the selector is shown only
                ' if the list already held other entries.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

            ' The purchase quotation case mirrors sales quotation, gated by the purchase
            ' open-quote option.
            Case VchType.PURCHESE_QUOTATION
                lblType2.Visible = True
                txtType2.Visible = True

                txtMode.ListBox1.Items.Clear()
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"


                ' With open purchase quotes enabled, txtMode offers "Open Mode" next to "Fixed
                ' Mode" and becomes visible.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote = True And InventryVchtype = VchType.PURCHESE_QUOTATION Then
                    txtMode.ListBox1.Items.Add("Open Mode")
                End If

                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If

                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

            ' The sales order case clears txtType2 so it starts from "Direct" alone. The mode list
            ' can gain "Open Mode" and "Job Order", and the reference list can gain
            ' quotation-based entries.
            Case VchType.SALES_ORDER
                lblType2.Visible = True
                txtType2.Visible = True

                txtType2.ListBox1.Items.Clear()

                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"


                ' Open sales orders are chosen through the Mode selector.
                If InventryVchtype = VchType.SALES_ORDER And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                    txtMode.ListBox1.Items.Add("Open Mode")
                End If

                ' Job orders for incoming job work need the job-work module and its job-order
                ' sub-option.
                If GlobalConstant.ConfInventoryVij.EnableJobWork = True And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn = True And InventryVchtype = VchType.SALES_ORDER Then
                    txtMode.ListBox1.Items.Add("Job Order")
                End If

                txtMode.Visible = True
                If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = True Then
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                End If

                lblType.Visible = True
                lblType2.Visible = True


                ' Orders can be raised against quotations. The open-quote entry additionally
                ' requires the open-quote sub-option.
                If InventryVchtype = VchType.SALES_ORDER And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If
                If InventryVchtype = VchType.SALES_ORDER And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True And GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote = True Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If

                ' The default is set back to "Fixed Mode" after the optional modes were appended,
                ' so the order of additions never changes the starting mode.
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                ' For example, with open orders and job orders both enabled, txtMode holds three
                ' entries and is shown. With neither, it holds one and is hidden.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If

                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

            ' The purchase order case follows the sales order pattern, with purchase-side open
            ' orders, job orders for outside job work, and purchase quotation references.
            Case VchType.PURCHESE_ORDER
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Clear()

                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Requisition references need both the indent module and its purchase-requisition
                ' sub-option, as in purchase invoices.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                    txtType2.ListBox1.Items.Add("Against Requisition")
                End If

                ' This entry is gated by the sale/purchase order flag, EnableSalePurOrder, not by
                ' EnablePurcOrder.
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If

                If InventryVchtype = VchType.PURCHESE_ORDER And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True Then
                    txtMode.ListBox1.Items.Add("Open Mode")
                End If

                ' "Job Order" is added to the mode list only when outside job work and its
                ' job-order sub-option are both enabled.
                If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                    If InventryVchtype = VchType.PURCHESE_ORDER Then
                        txtMode.ListBox1.Items.Add("Job Order")
                    End If
                End If

                txtMode.Visible = True
                If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = True Then
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                End If
                lblType.Visible = True
                lblType2.Visible = True


                ' Quotation references require the purchase quotation module. The open-quote entry
                ' additionally requires its sub-option.
                If InventryVchtype = VchType.PURCHESE_ORDER And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If

                If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True And InventryVchtype = VchType.PURCHESE_ORDER Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If

                ' The default mode is reasserted after the optional modes were appended.
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"


                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If

                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

            ' For a stock transfer within the site, the party fields are replaced by source and
            ' target location fields. The tab order runs Mode, reference type, process, source
            ' location, target location.
            Case VchType.STOCK_TRANSFER_IN_SITE
                txtMode.TabIndex = 2
                txtType2.TabIndex = 3
                txtJobProcess.TabIndex = 4
                txtMatCent.TabIndex = 5
                txtMatCent2.TabIndex = 6

                txtMatCent2.Visible = True
                lblType.Visible = True
                lblType3.Visible = True

                ' The two location pickers are relabelled so that txtMatCent is the source and
                ' txtMatCent2 is the target.
                lblType3.Text = "Target Location"
                lblMC.Text = "Source Location"

                ' Source and target sit on the same row (Top 62). Source starts at 160 and target
                ' at 630, each 285 wide, so they do not overlap (160 + 285 = 445 is less than 480,
                ' where the target label starts).
                lblMC.Left = 8
                lblMC.Top = 62

                lblType3.Left = 480
                lblType3.Top = 62

                txtMatCent.Left = 160
                txtMatCent.Top = 62
                txtMatCent.Width = 285

                txtMatCent2.Left = 630
                txtMatCent2.Top = 62
                txtMatCent2.Width = 285

                txtType2.Width = 170

                ' Party, balance and sale-type controls do not apply to internal transfers and are
                ' hidden. Some are set twice, with the same result.
                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False

                lblParty.Visible = False
                txtParty.Visible = False
                lblCurBalance.Visible = False
                lblSalePurType.Visible = False
                txtSaleType.Visible = False

                ' VchSer is loaded again with the same series code as at the top of the method,
                ' right before its EnableJobCardNo flag is used for the job-card entries below.
                VchSer = GlobalConstant.C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")

                txtMode.ListBox1.Items.Add("Fixed Mode")
                ' "Job Issue" requires job cards to be enabled both globally and in the current
                ' voucher series.
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtMode.ListBox1.Items.Add("Job Issue")
                End If
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' When the indent module is on, transfers can reference an indent. A restriction
                ' further down can make this the only choice.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True Then
                    txtType2.ListBox1.Items.Add("Against Indent")
                End If

                ' Work order references need the work-order module and its option for creating
                ' stock transfers for input goods.
                If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood Then
                    txtType2.ListBox1.Items.Add("Against Work Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

                ' When Mode is shown, it is moved to Left 500 and narrowed to 140, so its right
                ' edge is at 640. This feeds the reference-type position below.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                    lblType.Left = 450
                    txtMode.Left = 500
                    txtMode.Width = 140
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If
                ' Both controls are made visible first, then the count check decides the final
                ' state.
                lblType2.Visible = True
                txtType2.Visible = True

                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                    ' Without Mode, the reference type uses fixed positions. Otherwise it follows
                    ' Mode with 5-pixel gaps. For example, with Mode at 500 and width 140,
                    ' lblType2 starts at 645, and txtType2 starts 5 pixels after the label's right
                    ' edge.
                    If txtMode.Visible = False Then
                        lblType2.Left = 520
                        txtType2.Left = 560
                    Else
                        lblType2.Left = txtMode.Left + txtMode.Width + 5
                        txtType2.Left = lblType2.Left + lblType2.Width + 5
                    End If
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

                If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True Then

                End If

                ' The process field is shown only when manufacturing, process management and
                ' work-order input-good transfers are all enabled. It is placed on txtType2's row.
                If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                    lblJobProcess.Top = txtType2.Top
                    txtJobProcess.Top = txtType2.Top
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                End If
                ' The process field goes to the right of the rightmost visible selector: after
                ' txtType2 if shown, else after txtMode, else at the fixed position 520.
                If txtType2.Visible = True Then
                    lblJobProcess.Left = txtType2.Left + txtType2.Width + 5
                    txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
                ElseIf txtMode.Visible = True Then
                    lblJobProcess.Left = txtMode.Left + txtMode.Width + 5
                    txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
                Else
                    lblJobProcess.Left = 520
                    txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
                End If

                ' This restriction runs after the visibility and layout steps. The list is cut to
                ' "Against Indent", which becomes the default, while the selector keeps the
                ' visibility computed from the fuller list above.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.RistrictStkTransferWithoutIndent Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Indent")
                    txtType2.ListBox1.Text = "Against Indent"
                    txtType2.TextBox1.Text = "Against Indent"
                End If

            ' Wastage uses the same source/target location layout as an in-site transfer, hides
            ' the tax button, and always offers "Consumption" as a second mode.
            Case VchType.WASTAGE

                cmdTaxF4.Visible = False
                txtMode.TabIndex = 2
                txtType2.TabIndex = 3
                txtMatCent.TabIndex = 4
                txtMatCent2.TabIndex = 5

                txtMatCent2.Visible = True
                lblType.Visible = True
                lblType3.Visible = True

                lblType3.Text = "Target Location"
                lblMC.Text = "Source Location"

                lblMC.Left = 8
                lblMC.Top = 62

                lblType3.Left = 480
                lblType3.Top = 62

                txtMatCent.Left = 160
                txtMatCent.Top = 62
                txtMatCent.Width = 285

                txtMatCent2.Left = 630
                txtMatCent2.Top = 62
                txtMatCent2.Width = 285

                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False

                lblParty.Visible = False
                txtParty.Visible = False
                lblCurBalance.Visible = False
                lblSalePurType.Visible = False
                txtSaleType.Visible = False

                ' Two modes are added unconditionally, so the count check below shows txtMode
                ' whenever the list started empty.
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.ListBox1.Items.Add("Consumption")
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtMode.ListBox1.Items.Add("Job Issue")
                End If
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"


                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Work-order references need only the work-order module here, with no input-good
                ' sub-option.
                If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Work Order")
                End If

                ' When indents are enabled, "Against Indent" is added and also becomes the
                ' default, replacing "Direct".
                If GlobalConstant.ConfInventoryVij.EnableIndent = True Then
                    txtType2.ListBox1.Items.Add("Against Indent")
                    txtType2.ListBox1.Text = "Against Indent"
                    txtType2.TextBox1.Text = "Against Indent"
                End If

                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                ' With "Fixed Mode" and "Consumption" both present, the count is at least 2, so
                ' Mode and its label are shown.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If
                lblType2.Visible = True
                txtType2.Visible = True

                ' The reference-type selector takes fixed coordinates here, but these are replaced
                ' by the left-to-right chain at the end of this case.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                    lblType2.Left = 520
                    txtType2.Left = 560
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

                If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True Then

                End If

                If txtType2.TextBox1.Text = "Job Issue" And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                    lblJobProcess.Top = txtType2.Top
                    txtJobProcess.Top = txtType2.Top
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                End If
                lblJobProcess.Left = txtMode.Left + txtMode.Width + 20
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5

                ' The final layout chains the header controls to the right of the voucher number
                ' with 10-pixel gaps: label, Mode, label, reference type, then the process label
                ' and field. For example, if txtVchNo ended at 354, lblType would start at 364.
                lblType.Left = txtVchNo.Left + txtVchNo.Width + 10
                txtMode.Left = lblType.Left + lblType.Width + 10
                lblType2.Left = txtMode.Left + txtMode.Width + 10
                txtType2.Left = lblType2.Left + lblType2.Width + 10
                lblJobProcess.Left = txtType2.Left + txtType2.Width + 10
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5


            ' The stock journal case reuses the location layout. Its reference type is always
            ' either a stock transfer or a process transfer, and "Direct" is not offered.
            Case VchType.STOCK_JOURNAL

                cmdTaxF4.Visible = False
                txtMode.TabIndex = 2
                txtType2.TabIndex = 3
                txtMatCent.TabIndex = 4
                txtMatCent2.TabIndex = 5

                txtMatCent2.Visible = True
                lblType.Visible = True
                lblType3.Visible = True

                lblType3.Text = "Target Location"
                lblMC.Text = "Source Location"

                lblMC.Left = 8
                lblMC.Top = 62

                lblType3.Left = 480
                lblType3.Top = 62

                txtMatCent.Left = 160
                txtMatCent.Top = 62
                txtMatCent.Width = 285

                txtMatCent2.Left = 630
                txtMatCent2.Top = 62
                txtMatCent2.Width = 285

                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False

                lblParty.Visible = False
                txtParty.Visible = False
                lblCurBalance.Visible = False
                lblSalePurType.Visible = False
                txtSaleType.Visible = False

                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                ' Two reference types are always added, with "Against Stock Transfer" as the
                ' default, so the reference selector has at least two entries and is shown.
                txtType2.ListBox1.Items.Add("Against Stock Transfer")
                txtType2.ListBox1.Items.Add("Against Process Transfer")
                txtType2.TextBox1.Text = "Against Stock Transfer"
                txtType2.ListBox1.Text = "Against Stock Transfer"


                ' Only "Fixed Mode" is added for stock journals, so Mode is hidden unless the list
                ' already held more entries.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If
                lblType2.Visible = True
                txtType2.Visible = True

                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                    lblType2.Left = 520
                    txtType2.Left = 560
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

                If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True Then

                End If

                ' This tests the list's current text, which the lines above set to "Against Stock
                ' Transfer". The process fields are therefore visible at load only if that default
                ' selection did not take effect and the process-transfer option with both
                ' manufacturing flags applies.
                If txtType2.ListBox1.Text = "Against Process Transfer" And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                    lblJobProcess.Top = txtType2.Top
                    txtJobProcess.Top = txtType2.Top
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                    lblJobProcess.Top = txtType2.Top
                    txtJobProcess.Top = txtType2.Top
                End If

                ' Both branches above put the process fields on txtType2's row. Here they are
                ' placed just right of txtType2, and then the chain below recomputes every left
                ' edge from the voucher number.
                lblJobProcess.Left = txtType2.Left + txtType2.Width + 5
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5

                ' This is the same left-to-right chain with 10-pixel gaps as in wastage, so the
                ' final positions depend only on txtVchNo and the widths of the controls.
                lblType.Left = txtVchNo.Left + txtVchNo.Width + 10
                txtMode.Left = lblType.Left + lblType.Width + 10
                lblType2.Left = txtMode.Left + txtMode.Width + 10
                txtType2.Left = lblType2.Left + lblType2.Width + 10
                lblJobProcess.Left = txtType2.Left + txtType2.Width + 10
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5

            ' Production and unassembly share a layout: voucher number narrowed on the left, Mode
            ' at 406, consumption and production locations on one row at Top 60, and a wider
            ' reference-type selector.
            Case VchType.PRODUCTION, GlobalConstant.UNASSEMBLE
                ' Both location pickers start with the same name, taken from master code 201, so
                ' consumption and production begin at one location until the user changes either.
                txtMatCent.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(201)
                txtMatCent2.TextBox1.Text = txtMatCent.TextBox1.Text
                cmdItemGenFirstRowAmt.Visible = True
                cmdItemGenFirstRowAmt.Visible = True
                ' The process selector appears only when both manufacturing and process management
                ' are enabled.
                If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                End If
                ' The voucher number is narrowed to 112 starting at 242 (ending at 354), which
                ' leaves room for Mode at 360.
                lblVchno.Left = 170
                txtVchNo.Left = 242
                txtVchNo.Width = 112

                ' The first remark line is moved up onto the second remark line's row.
                lblRemark1.Top = lblRemark2.Top
                txtNarration1.Top = txtNarration2.Top

                ' Mode gets tab index 7, so the user tabs through the reference type, process and
                ' both locations before reaching it.
                txtMode.TabIndex = 7
                txtType2.TabIndex = 3
                txtJobProcess.TabIndex = 4
                txtMatCent.TabIndex = 5
                txtMatCent2.TabIndex = 6

                txtMatCent2.Visible = True
                lblType.Visible = True
                lblType3.Visible = True

                ' In this layout txtMatCent is the consumption location and txtMatCent2 is the
                ' production location.
                lblType3.Text = "Production MC"
                lblMC.Text = "Consumption MC"

                lblMC.Top = 60
                txtMatCent.Top = 60

                lblType3.Left = 930
                lblType3.Top = lblMC.Top

                ' Both locations are 150 wide. Consumption starts at 780 and production at 1030,
                ' so they do not overlap (780 + 150 = 930, where the production label starts).
                txtMatCent2.Left = 1030
                txtMatCent2.Width = 150

                txtMatCent.Width = 150

                lblType.Left = 360
                txtMode.Left = 406
                txtMode.Width = 110

                lblMC.Left = 670
                txtMatCent.Left = 780

                txtMatCent2.Top = lblMC.Top
                txtMatCent2.Width = txtMatCent.Width

                lblJobProcess.Left = txtType2.Left + txtType2.Width + 5
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5

                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False

                lblParty.Visible = False
                txtParty.Visible = False
                lblCurBalance.Visible = False
                lblSalePurType.Visible = False
                txtSaleType.Visible = False

                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Production-order references apply only to PRODUCTION vouchers, not UNASSEMBLE,
                ' and need the indent module and its production-order sub-option.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True And InventryVchtype = VchType.PRODUCTION Then
                    txtType2.ListBox1.Items.Add("Against Production Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And InventryVchtype = VchType.PRODUCTION Then
                    txtType2.ListBox1.Items.Add("Against Work Order")
                End If


                ' Unlike the other cases, this entry is gated only by the series-level job-card
                ' flag, without the global EnableJobCardNo.
                If VchSer.EnableJobCardNo = True And InventryVchtype = VchType.PRODUCTION Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                ' The widened reference selector is set before the count check positions it.
                txtType2.Width = 200

                ' When Mode has more than one entry, it is moved onto the location row at 880,
                ' with the field 10 pixels after its label.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                    txtMode.Top = lblMC.Top
                    lblType.Top = lblMC.Top

                    lblType.Left = 880
                    txtMode.Left = lblType.Left + lblType.Width + 10
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If
                lblType2.Visible = True
                txtType2.Visible = True

                ' Bundle stock journals are appended before the count check, so this entry alone
                ' is enough to show the reference selector.
                If GlobalConstant.ConfInventoryVij.EnableBundle = True Then
                    txtType2.ListBox1.Items.Add("Bundle Stk.Jrnl")
                End If

                ' The reference selector is shown at a fixed position (label at 520, field at 560)
                ' whenever it has more than one entry.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                    lblType2.Left = 520
                    txtType2.Left = 560
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

            ' The job work receipt case uses the production layout and adds a BOM row (BOM,
            ' process, quantity, unit) on the voucher-number line. It then pushes the locations
            ' and remarks down to make room.
            Case VchType.JOB_WORK_RECEIPT

                ' Both location pickers start on the same master entry (code 201), as in
                ' production.
                txtMatCent.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(201)
                txtMatCent2.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(201)
                cmdItemGenFirstRowAmt.Visible = True

                lblVchno.Left = 170
                txtVchNo.Left = 242
                txtVchNo.Width = 112

                lblRemark1.Top = lblRemark2.Top
                txtNarration1.Top = txtNarration2.Top

                ' These tab indexes are provisional. The BOM, process, quantity and unit fields
                ' are chained again further down.
                txtBomList.TabIndex = 2
                txtBomQty.TabIndex = 3
                txtMode.TabIndex = 7
                txtType2.TabIndex = 8
                txtMatCent.TabIndex = 5
                txtMatCent2.TabIndex = 6

                txtMatCent2.Visible = True
                lblType.Visible = True
                lblType3.Visible = True

                lblType3.Text = "Production MC"
                lblMC.Text = "Consumption MC"

                lblMC.Top = 60
                txtMatCent.Top = 60

                lblType3.Left = 930
                lblType3.Top = lblMC.Top

                txtMatCent2.Left = 1030
                txtMatCent2.Width = 150

                txtMatCent.Width = 150

                lblType.Left = 360
                txtMode.Left = 406
                txtMode.Width = 110

                lblMC.Left = 670
                txtMatCent.Left = 780

                txtMatCent2.Top = lblMC.Top
                txtMatCent2.Width = txtMatCent.Width


                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False

                lblParty.Visible = False
                txtParty.Visible = False
                lblCurBalance.Visible = False
                lblSalePurType.Visible = False
                txtSaleType.Visible = False

                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Each reference is gated on InventryVchtype being JOB_WORK_RECEIPT, which always
                ' holds inside this case.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True And InventryVchtype = VchType.JOB_WORK_RECEIPT Then
                    txtType2.ListBox1.Items.Add("Against Production Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And InventryVchtype = VchType.JOB_WORK_RECEIPT Then
                    txtType2.ListBox1.Items.Add("Against Work Order")
                End If

                ' Open work-order references depend only on the series-level job-card flag here.
                If VchSer.EnableJobCardNo = True And InventryVchtype = VchType.JOB_WORK_RECEIPT Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                ' Order and open-order references follow the same sale/purchase order flags used
                ' by in-site transfers and material requisitions.
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

                txtType2.Width = 200

                ' Only "Fixed Mode" is added, so Mode is hidden unless the list already held more
                ' entries. When it is shown, it moves onto the location row at 880.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                    txtMode.Top = lblMC.Top
                    lblType.Top = lblMC.Top

                    lblType.Left = 880
                    txtMode.Left = lblType.Left + lblType.Width + 10
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If

                ' The shown reference selector is first placed at 880 on the location row. It is
                ' then moved to the voucher-number row further down.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                    txtType2.Top = lblMC.Top
                    lblType2.Top = lblMC.Top

                    lblType2.Left = 880
                    txtType2.Left = lblType2.Left + lblType2.Width + 10
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If


                ' The BOM picker sits right after the voucher number (label at 355, field at 395,
                ' width 200), and its label and quantity/unit fields share the voucher-number row.
                lblBom.Visible = True
                txtBomList.Visible = True
                txtBomList.Width = 200
                txtBomList.Visible = True
                lblBom.Visible = True
                lblBom.Left = 355
                txtBomList.Left = 395

                lblBom.Top = lblVchno.Top
                txtBomList.Top = lblVchno.Top

                lblBomQty.Top = lblVchno.Top
                txtBomQty.Top = lblVchno.Top

                lblBomUnit.Top = lblVchno.Top
                txtBomUnit.Top = lblVchno.Top

                lblJobProcess.Top = lblVchno.Top
                txtJobProcess.Top = lblVchno.Top


                lblBomQty.Visible = True
                txtBomQty.Visible = True

                lblBomUnit.Visible = True
                txtBomUnit.Visible = True

                lblJobProcess.Visible = True
                txtJobProcess.Visible = True

                ' AutoSize is set before the label's Width is read for the layout chain, so the
                ' process field's position follows the width of the "Process" text.
                lblJobProcess.Text = "Process"
                lblJobProcess.AutoSize = True
                ' This overrides the unconditional show just above. The process selector stays
                ' visible only when both manufacturing and process management are enabled.
                If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                End If

                ' The BOM row is chained left to right. For example, txtBomList at 395 with width
                ' 200 ends at 595, so lblJobProcess starts at 615 and txtJobProcess starts 5
                ' pixels after the label's right edge. Quantity and unit follow with 20-pixel
                ' gaps.
                lblJobProcess.Left = txtBomList.Left + txtBomList.Width + 20
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5

                lblBomQty.Left = txtJobProcess.Left + txtJobProcess.Width + 20
                txtBomQty.Left = lblBomQty.Left + lblBomQty.Width + 20

                lblBomUnit.Left = txtBomQty.Left + txtBomQty.Width + 20
                txtBomUnit.Left = lblBomUnit.Left + lblBomUnit.Width + 20

                ' The tab order follows the visual chain. With txtBomList at 2, the process field
                ' is 3, quantity is 4 and unit is 5, which replaces the quantity index of 3 set
                ' earlier.
                txtJobProcess.TabIndex = txtBomList.TabIndex + 1
                txtBomQty.TabIndex = txtJobProcess.TabIndex + 1
                txtBomUnit.TabIndex = txtBomQty.TabIndex + 1

                ' The reference-type selector moves up to the voucher-number row, leaving its left
                ' position as set by the count check.
                lblType2.Top = lblVchno.Top
                txtType2.Top = lblVchno.Top

                ' BOM quantity, set to the voucher-number row a few lines earlier, is moved down
                ' to Top 60.
                lblBomQty.Top = 60
                txtBomQty.Top = 60

                ' The location row moves from 60 to 86 and the remarks to 112, so each row sits 26
                ' pixels below the one above.
                lblType3.Top = 86
                lblMC.Top = 86
                txtMatCent.Top = 86
                txtMatCent2.Top = 86


                lblRemark1.Top = 112
                txtNarration1.Top = 112

            ' For a stock transfer to another site, a second party field is added to the right of
            ' the first (label at 465, field at 555, width 350). Mode, sale type and the tax
            ' button are hidden.
            Case VchType.STOCK_TRANSFER_OUT_SITE
                lblParty2.Visible = True
                txtParty2.Visible = True
                lblParty.Text = "Source Party"
                txtParty.Left = 100
                lblCurBalance.Left = 100
                lblParty2.Top = 60
                txtParty2.Top = 60
                lblParty2.Left = 465
                txtParty2.Left = 555
                txtParty2.Width = 350
                ' The second party field follows the first in the tab order.
                txtParty2.TabIndex = txtParty.TabIndex + 1

                txtMode.Visible = False
                txtSaleType.Visible = False
                lblSalePurType.Visible = False
                cmdTaxF4.Visible = False
                lblType.Visible = False


                ' Only "Fixed Mode" is seeded, so the count check below hides Mode unless the list
                ' already held more entries.
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Job-order references need only the outside-job-order sub-option, not the
                ' EnableJobWorkOutSite flag that the job-work entry below requires.
                If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                    txtType2.ListBox1.Items.Add("Against Job Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods = True Then
                    txtType2.ListBox1.Items.Add("Against Job Work")
                End If

                ' The count check can show Mode and its label again even though they were hidden
                ' above.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If

                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

            ' A material requisition relabels the two location pickers as requesting and
            ' delivering locations. The Mode list distinguishes in-house, purchase and production
            ' requisitions.
            Case VchType.MATERIAL_REQUISITION
                txtMode.TabIndex = 2
                txtType2.TabIndex = 3
                txtMatCent.TabIndex = 4
                txtMatCent2.TabIndex = 5

                txtMatCent2.Visible = True
                lblType.Visible = True
                lblType3.Visible = True
                ' txtMatCent is the location that raises the request, and txtMatCent2 is the
                ' location expected to deliver.
                lblMC.Text = "Request From "
                lblType3.Text = "Delivery From"

                lblMC.Left = 8
                lblMC.Top = 62

                lblType3.Left = 480
                lblType3.Top = 62

                txtMatCent.Left = 160
                txtMatCent.Top = 62
                txtMatCent.Width = 285

                ' The delivering location starts at 670 here, further right than the 630 used for
                ' transfers, while the width stays 285.
                txtMatCent2.Left = 670
                txtMatCent2.Top = 62
                txtMatCent2.Width = 285

                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False

                lblParty.Visible = False
                txtParty.Visible = False
                lblCurBalance.Visible = False
                lblSalePurType.Visible = False
                txtSaleType.Visible = False

                ' "In-House Requisitions" is the default mode. Purchase and production
                ' requisitions are appended when their options are on.
                txtMode.ListBox1.Items.Add("In-House Requisitions")
                txtMode.TextBox1.Text = "In-House Requisitions"
                txtMode.ListBox1.Text = "In-House Requisitions"

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Purchase requisitions need the indent module and its purchase-requisition
                ' sub-option.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                    txtMode.ListBox1.Items.Add("Purchase Requisitions")
                End If
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                ' Production-order requisitions check only the sub-option, without the indent
                ' module flag.
                If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True Then
                    txtMode.ListBox1.Items.Add("Production Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

                ' For example, with purchase requisitions enabled, Mode holds two entries and is
                ' shown. With neither optional mode, it is hidden.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If
                lblType2.Visible = True
                txtType2.Visible = True
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
                ' The reference-type list built above is discarded and rebuilt. Only "Direct" and,
                ' with job cards enabled globally and in the series, "Against Open Work Order"
                ' remain, so the order-based entries do not survive.
                txtType2.ListBox1.Items.Clear()
                lblType2.Visible = False
                txtType2.Visible = False
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If
                ' With job cards on, the rebuilt list has two entries and the selector is shown.
                ' Otherwise it holds only "Direct" and stays hidden.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

            ' The sales challan case starts with the returnable and non-returnable goods modes.
            ' Enabled challan types then append their own modes and move the default onto them.
            Case VchType.SALES_CHALLAN

                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False
                cmdTaxF4.Visible = False
                lblType.Visible = True

                ' RGP is the starting mode, and both goods modes are always present, so txtMode
                ' starts with at least two entries.
                txtMode.ListBox1.Items.Add("RGP - Returnable Goods")
                txtMode.ListBox1.Items.Add("NRGP - Non Returnable Goods")
                txtMode.TextBox1.Text = "RGP - Returnable Goods"
                txtMode.ListBox1.Text = "RGP - Returnable Goods"

                ' The reference list is cleared, so it holds exactly "Direct" and "Against RGP In"
                ' before optional entries are added.
                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.ListBox1.Items.Add("Against RGP In")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' When sale challans are enabled, "Sales Challan" becomes the default mode, and
                ' the type selector is relabelled and switched to the sale-type list.
                If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
                    txtMode.Visible = True
                    If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = True Then
                        txtSaleType.Visible = True
                        lblSalePurType.Visible = True
                    End If
                    lblType.Visible = True
                    txtMode.ListBox1.Items.Add("Sales Challan")
                    txtMode.TextBox1.Text = "Sales Challan"
                    txtMode.ListBox1.Text = "Sales Challan"
                    lblSalePurType.Text = "Sale Type"
                    txtSaleType.ListLoadType = CybeVia.ListLoadType.Sale_Type
                End If

                ' This block runs after the sales block and overwrites its defaults. With both
                ' flags on, the default mode becomes "Purchase Return Challan" and the type
                ' selector loads purchase types.
                If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                    txtMode.Visible = True
                    If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = True Then
                        txtSaleType.Visible = True
                        lblSalePurType.Visible = True
                    End If
                    lblType.Visible = True
                    lblType2.Visible = True

                    If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                        txtMode.ListBox1.Items.Add("Purchase Return Challan")
                    End If
                    txtMode.ListBox1.Items.Add("Challan Reversal")
                    txtMode.TextBox1.Text = "Purchase Return Challan"
                    txtMode.ListBox1.Text = "Purchase Return Challan"
                    lblSalePurType.Text = "Purchase Type"
                    txtSaleType.ListLoadType = CybeVia.ListLoadType.Purc_Type
                End If

                ' Job-work issue modes are appended without changing the default mode.
                If InventryVchtype = VchType.SALES_CHALLAN And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
                    txtMode.ListBox1.Items.Add("Issued for Job Work")
                End If

                If InventryVchtype = VchType.SALES_CHALLAN And GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                    txtMode.ListBox1.Items.Add("Issued after Job Work")
                End If

                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If
                ' Only the reference type goes through a count check in this case. txtMode keeps
                ' the visibility set at the top of the case.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

            ' The purchase challan case mirrors sales challan, with "Against RGP Out" as its fixed
            ' second reference and purchase challan modes taking the default.
            Case VchType.PURCHESE_CHALLAN

                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False
                cmdTaxF4.Visible = False
                lblType.Visible = True

                ' The two goods modes give txtMode at least two entries from the start, with RGP
                ' as the default.
                txtMode.ListBox1.Items.Add("RGP - Returnable Goods")
                txtMode.ListBox1.Items.Add("NRGP - Non Returnable Goods")
                txtMode.TextBox1.Text = "RGP - Returnable Goods"
                txtMode.ListBox1.Text = "RGP - Returnable Goods"

                txtType2.ListBox1.Items.Clear()
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.ListBox1.Items.Add("Against RGP Out")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' With purchase challans enabled, "Purchase Challan" becomes the default mode, and
                ' the type selector is relabelled and loaded with purchase types.
                If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                    txtMode.Visible = True
                    If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = True Then
                        txtSaleType.Visible = True
                        lblSalePurType.Visible = True
                    End If
                    lblType.Visible = True
                    lblType2.Visible = True

                    txtMode.ListBox1.Items.Add("Purchase Challan")
                    txtMode.TextBox1.Text = "Purchase Challan"
                    txtMode.ListBox1.Text = "Purchase Challan"
                    lblSalePurType.Text = "Purchase Type"
                    txtSaleType.ListLoadType = CybeVia.ListLoadType.Purc_Type
                End If

                ' Sales return and reversal modes are appended without changing the default mode
                ' chosen above.
                If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
                    txtMode.ListBox1.Items.Add("Sales Return Challan")
                    txtMode.ListBox1.Items.Add("Challan Reversal")
                End If

                If InventryVchtype = VchType.PURCHESE_CHALLAN And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
                    txtMode.ListBox1.Items.Add("Received after Job Work")
                End If

                ' This entry is gated only by the incoming job-work finished-goods option, without
                ' the EnableJobWork module flag that the mode entry below checks.
                If InventryVchtype = VchType.PURCHESE_CHALLAN And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True Then
                    txtType2.ListBox1.Items.Add("Against Job Work")
                End If

                If InventryVchtype = VchType.PURCHESE_CHALLAN And GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                    txtMode.ListBox1.Items.Add("Received for Job Work")

                End If

                If InventryVchtype = VchType.STOCK_TRANSFER_OUT_SITE And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
                    txtMode.ListBox1.Items.Add("Jobwork Transfer")

                End If

                If InventryVchtype = VchType.STOCK_TRANSFER_OUT_SITE And GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                    txtMode.ListBox1.Items.Add("Jobwork Transfer")

                End If
                ' Open work-order references need job cards enabled both globally and in the
                ' current series.
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If
                ' The reference list has at least "Direct" and "Against RGP Out", so the selector
                ' is shown whenever the list started empty.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
            ' Other voucher types get none of these list entries or layout changes and keep the
            ' designer defaults.
            Case Else

        End Select

    End Sub
#End Region
 
#End Region

End Class
