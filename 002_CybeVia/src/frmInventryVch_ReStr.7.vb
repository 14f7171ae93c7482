' Sets up the inventory voucher entry form for the voucher type in InventryVchtype. It loads the
' voucher series settings and fills the fixed pick lists for cash/credit, price unit and reverse
' charge. It then branches on the voucher type to fill the Mode list (txtMode) and the Against
' list (txtType2) from the global inventory switches in GlobalConstant.ConfInventoryVij and the
' company GST flag. Most branches follow one pattern: seed a default entry, append optional
' entries whose switches are on, let restriction switches cut the list down to one forced entry,
' and show a list and its label only when it offers more than one choice. Transfer, production,
' conversion, requisition and multi-party branches also hide the party and tax fields and move
' controls to fixed pixel positions.
Imports System.Data.SqlClient

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes no arguments but reads shared form state. InventryVchtype picks the branch,
    ''' tmpSeriescode picks the voucher series, and the global configuration and CompanyInfoIxdatix
    ''' supply every switch tested. Most branches append to the Mode and Against lists without
    ''' clearing them first, so the method expects those lists to be empty when it runs; running it
    ''' a second time on the same form would repeat entries.
    ''' </summary>
    Private Sub FormLoad_TaskA()
        ' Loaded before the Select because the stock transfer, production, requisition and challan
        ' branches test VchSer.EnableJobCardNo. Job card entries need that per-series flag as well
        ' as the global switch.
        VchSer = C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")

        ' Cleared before adding, so Cash and Credit appear once each. Credit becomes the
        ' preselected value by writing it into the text box part of the control.
        txtCashCredit.ListBox1.Items.Clear()
        txtCashCredit.ListBox1.Items.Add("Cash")
        txtCashCredit.ListBox1.Items.Add("Credit")
        txtCashCredit.TextBox1.Text = "Credit"


        ' These three price-unit options are appended without clearing the list first, and no
        ' default is written for them here.
        ListPriceOn.ListBox1.Items.Add("Main Unit")
        ListPriceOn.ListBox1.Items.Add("Alt Unit")
        ListPriceOn.ListBox1.Items.Add("Sub Unit")

        ' Four reverse-charge options are offered. The daily-limit option is the default written
        ' into the text box.
        txtReverseCharge.ListBox1.Items.Add("Based on Daily Limit")
        txtReverseCharge.ListBox1.Items.Add("Compulsory")
        txtReverseCharge.ListBox1.Items.Add("Service Import")
        txtReverseCharge.ListBox1.Items.Add("Not Applicable")
        txtReverseCharge.TextBox1.Text = "Based on Daily Limit"

        ' Only the voucher types named in the cases below get Mode and Against lists. Any other
        ' type leaves both lists as they were after the common setup above.
        Select Case InventryVchtype
            Case DsInventryVchType.RegularPurc
                ' The box and its label are switched on here, but the count tests at the end of
                ' this branch decide their final visibility.
                txtMode.Visible = True
                ' The sale/purchase type box and its label are shown only when the company uses
                ' GST. Otherwise they keep their prior visibility.
                If CompanyInfoIxdatix.EnableGST = True Then
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                End If

                lblType.Visible = True
                lblType2.Visible = True


                ' Fixed Mode is the only purchase mode unless job work adds one below. The value
                ' is written to both the text box and the list so the shown value and the list
                ' selection agree.
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"




                ' Direct is the default source. Each enabled feature below appends another kind of
                ' document that the purchase can be raised against.
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Requisitions need both the indent module and its purchase-requisition option.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                    txtType2.ListBox1.Items.Add("Against Requisition")
                End If

                If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                    txtType2.ListBox1.Items.Add("Against Challan")
                End If
                If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                ' Open orders are a sub-option of purchase orders, so both switches must be on
                ' before this entry appears.
                If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
                If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If
                ' Open quotes likewise need purchase quotations enabled as well as their own
                ' open-quote option.
                If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote = True Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If
                ' First visibility pass: with only Direct in the list there is nothing to choose,
                ' so the box and its label are hidden. For example, challans and orders switched
                ' on give Direct, Against Challan and Against Order, a count of 3, so the box
                ' shows. The result is recomputed at the end of the branch after the restrictions
                ' have changed the list.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

                ' When purchases may not be made without an order, Direct and every other source
                ' are discarded. Against Order becomes the forced default, and Against Open Order
                ' is added back if open orders are enabled. The voucher-type tests here always
                ' match inside this case, so only the configuration switches matter.
                If InventryVchtype = DsInventryVchType.RegularPurc And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = True Then
                    txtType2.ListBox1.Items.Clear()
                    If InventryVchtype = DsInventryVchType.RegularPurc And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                        txtType2.ListBox1.Items.Add("Against Order")
                        txtType2.ListBox1.Text = "Against Order"
                        txtType2.TextBox1.Text = "Against Order"
                    End If
                    If InventryVchtype = DsInventryVchType.RegularPurc And GlobalConstant.ConfInventoryVij.EnablePurcOrder = True And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True Then
                        txtType2.ListBox1.Items.Add("Against Open Order")
                    End If
                End If

                ' Job work entries are appended after the order restriction, so they survive it.
                ' Each of the two job work options also adds a Received after Job Work mode, which
                ' gives Mode a second entry and makes it visible through the count test below.
                If InventryVchtype = DsInventryVchType.RegularPurc And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePurcRefForMR = True Then
                    txtType2.ListBox1.Items.Add("Against Job Work")
                    txtMode.ListBox1.Items.Add("Received after Job Work")
                End If
                If InventryVchtype = DsInventryVchType.RegularPurc And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_Purchase = True Then
                    txtType2.ListBox1.Items.Add("Against Job Charges")
                    txtMode.ListBox1.Items.Add("Received after Job Work")
                End If

                ' This is the last change to the Against list in this branch, so the challan
                ' restriction overrides everything above. Even after an order restriction or job
                ' work entries, the list ends as the single entry Against Challan, and the count
                ' test below then hides the box while keeping that value selected.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurcWOChallan = True Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If

                ' Final visibility pass for both lists. For example, with the order restriction
                ' and open orders on and no job work, the list is Against Order and Against Open
                ' Order: a count of 2, so the box stays visible with Against Order preselected.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
                ' Mode shows only when job work added a second mode beside Fixed Mode; otherwise
                ' Fixed Mode is used without the user seeing the box.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If

            ' Sale voucher: mirrors the purchase branch with the sale-side switches. It adds
            ' challan, order, open order, quote and open quote sources, then applies the order
            ' restriction, then adds job work entries, then applies the challan restriction.
            Case DsInventryVchType.RegularSale
                txtMode.Visible = True
                If CompanyInfoIxdatix.EnableGST = True Then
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

                ' The voucher-type test always matches in this case, so the sales challan switch
                ' alone decides this entry.
                If InventryVchtype = DsInventryVchType.RegularSale And GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
                    txtType2.ListBox1.Items.Add("Against Challan")
                End If
                If InventryVchtype = DsInventryVchType.RegularSale And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then

                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                ' Open sale orders need sales orders enabled as well as their own open-order
                ' option.
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If

                If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True And GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote = True Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If
                ' First visibility pass on the full sale source list; it is repeated after the
                ' restrictions below.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
                ' The sales-order restriction rebuilds the list without Direct: Against Order,
                ' plus Against Challan when sales challans are on, plus Against Open Order when
                ' open orders are on. For example, with order, challan and open order all enabled
                ' the list has three entries with Against Order preselected, so the user must pick
                ' one of these sources.
                If InventryVchtype = DsInventryVchType.RegularSale And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = True Then
                    txtType2.ListBox1.Items.Clear()

                    If InventryVchtype = DsInventryVchType.RegularSale And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                        txtType2.ListBox1.Items.Add("Against Order")
                        txtType2.ListBox1.Text = "Against Order"
                        txtType2.TextBox1.Text = "Against Order"
                        If InventryVchtype = DsInventryVchType.RegularSale And GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
                            txtType2.ListBox1.Items.Add("Against Challan")
                        End If
                    End If

                    If InventryVchtype = DsInventryVchType.RegularSale And GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                        txtType2.ListBox1.Items.Add("Against Open Order")
                    End If
                End If

                ' Inbound job work can bill a sale against job work. This also adds the Issued
                ' after Job Work mode, which gives Mode a second entry.
                If InventryVchtype = DsInventryVchType.RegularSale And GlobalConstant.ConfInventoryVij.EnableJobWork = True And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_EnableBillRefForMR = True Then
                    txtType2.ListBox1.Items.Add("Against Job Work")
                    txtMode.ListBox1.Items.Add("Issued after Job Work")
                End If
                If InventryVchtype = DsInventryVchType.RegularSale And GlobalConstant.ConfInventoryVij.EnableJobWork = True And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_Sale = True Then
                    txtType2.ListBox1.Items.Add("Against Job Charges")
                    ' Both job work options add the same mode. The Contains check keeps Issued
                    ' after Job Work to a single entry when both options are on.
                    If Not txtMode.ListBox1.Items.Contains("Issued after Job Work") Then
                        txtMode.ListBox1.Items.Add("Issued after Job Work")
                    End If
                End If
                ' The sales challan restriction runs after the order restriction and job work
                ' entries, so it wins. The list ends as the single entry Against Challan, and the
                ' count test below hides the box.
                If InventryVchtype = DsInventryVchType.RegularSale And GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSalesWOChallan = True Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If

                If InventryVchtype = DsInventryVchType.SaleReturn And GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSaleReturnWOChallan = True Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Challan")
                    txtType2.TextBox1.Text = "Against Challan"
                    txtType2.ListBox1.Text = "Against Challan"
                End If

                ' Final visibility pass for the sale lists after every restriction has been
                ' applied.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If
                ' Mode shows only when job work added Issued after Job Work beside Fixed Mode.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If
                If GlobalConstant.ConfInventoryVij.EnablePackingList = True Then
                    txtType2.ListBox1.Items.Add("Against Packing")
                End If

            ' Purchase return offers only Direct and, when purchase challans are on, Against
            ' Challan. Nothing here adds a second mode, so the count test always hides Mode and
            ' its label in this branch.
            Case DsInventryVchType.PurcReturn
                txtMode.Visible = True
                If CompanyInfoIxdatix.EnableGST = True Then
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

                If InventryVchtype = DsInventryVchType.PurcReturn And GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                    txtType2.ListBox1.Items.Add("Against Challan")
                End If


                ' With Fixed Mode as the only entry the count is 1, so Mode and its label are
                ' hidden even though they were switched on above.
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
                ' When returns may not be made without a challan, the list becomes only Against
                ' Challan. The recount that follows then hides the box while keeping that value
                ' selected.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurReturnWOChallan = True Then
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

            ' Sale return uses the same layout as purchase return, driven by the sales challan
            ' switches.
            Case DsInventryVchType.SaleReturn
                txtMode.Visible = True
                If CompanyInfoIxdatix.EnableGST = True Then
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

                ' The sales challan switch offers a return against an earlier sales challan.
                If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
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
                ' The sales-return challan restriction forces Against Challan as the only entry;
                ' the recount below hides the box.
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

            ' Sale quotation: the Against list holds only Direct, so the count test hides it even
            ' though it is made visible first. Mode is cleared, seeded with Fixed Mode, and gains
            ' Open Mode only when open sale quotes are enabled; that second entry is what makes
            ' Mode visible.
            Case DsInventryVchType.SaleQuotation
                lblType2.Visible = True
                txtType2.Visible = True
                txtMode.ListBox1.Items.Clear()
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote = True And InventryVchtype = DsInventryVchType.SaleQuotation Then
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

            ' Purchase quotation: same behaviour as the sale quotation branch, driven by the
            ' purchase open-quote switch.
            Case DsInventryVchType.PurcQuotation
                lblType2.Visible = True
                txtType2.Visible = True
                txtMode.ListBox1.Items.Clear()
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Open Mode appears only when open purchase quotes are enabled; with it the mode
                ' count becomes 2 and Mode shows.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote = True And InventryVchtype = DsInventryVchType.PurcQuotation Then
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

            ' Sale order: the Against list is cleared before it is seeded. Mode can gain Open Mode
            ' and, with inbound job orders, Job Order; Against can gain quote sources.
            Case DsInventryVchType.SaleOrder
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Clear()

                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If InventryVchtype = DsInventryVchType.SaleOrder And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                    txtMode.ListBox1.Items.Add("Open Mode")
                End If

                ' Job Order needs inbound job work enabled together with its job order option.
                If GlobalConstant.ConfInventoryVij.EnableJobWork = True And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobOrderIn = True And InventryVchtype = DsInventryVchType.SaleOrder Then
                    txtMode.ListBox1.Items.Add("Job Order")
                End If

                txtMode.Visible = True

                If CompanyInfoIxdatix.EnableGST = True Then
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                End If

                lblType.Visible = True
                lblType2.Visible = True

                ' Sale orders can be raised from quotations and, if enabled, from open quotations.
                If InventryVchtype = DsInventryVchType.SaleOrder And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If
                If InventryVchtype = DsInventryVchType.SaleOrder And GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True And GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote = True Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If


                ' The default mode is written again after the optional modes are appended, so a
                ' sale order starts in Fixed Mode whatever else the Mode list offers.
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                ' For example, with open orders and job orders on, Mode lists Fixed Mode, Open
                ' Mode and Job Order, a count of 3, so it shows. With neither on, only Fixed Mode
                ' remains and the box and its label are hidden despite being shown above.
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

            ' Purchase order: the Against list is cleared and takes requisition, order and quote
            ' sources. Mode can gain Open Mode and, with outsourced job orders, Job Order.
            Case DsInventryVchType.PurcOrder
                lblType2.Visible = True
                txtType2.Visible = True
                txtType2.ListBox1.Items.Clear()

                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                    txtType2.ListBox1.Items.Add("Against Requisition")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If

                ' Open Mode here depends only on the purchase open-order option.
                If InventryVchtype = DsInventryVchType.PurcOrder And GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = True Then
                    txtMode.ListBox1.Items.Add("Open Mode")
                End If

                ' Job Order as a mode needs outsourced job work enabled together with its job
                ' order option.
                If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True And InventryVchtype = DsInventryVchType.PurcOrder Then
                    txtMode.ListBox1.Items.Add("Job Order")
                End If

                txtMode.Visible = True

                If CompanyInfoIxdatix.EnableGST = True Then
                    txtSaleType.Visible = True
                    lblSalePurType.Visible = True
                End If

                lblType.Visible = True
                lblType2.Visible = True

                If InventryVchtype = DsInventryVchType.PurcOrder And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then
                    txtType2.ListBox1.Items.Add("Against Quote")
                End If
                ' Open quotes need purchase quotations enabled and the open-quote option.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote = True And GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True And InventryVchtype = DsInventryVchType.PurcOrder Then
                    txtType2.ListBox1.Items.Add("Against Open Quote")
                End If


                ' As in the sale order branch, Fixed Mode is forced as the default after the
                ' optional modes are added.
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

            ' Stock transfer moves goods from a source to a target location. The party, balance
            ' and tax-type fields are hidden, and a second material-centre box is shown for the
            ' target. The tab order runs from index 2 through Mode, Against, process, source and
            ' target.
            Case DsInventryVchType.StkTransfer
                txtMode.TabIndex = 2
                txtType2.TabIndex = 3
                txtJobProcess.TabIndex = 4
                txtMatCent.TabIndex = 5
                txtMatCent2.TabIndex = 6

                txtMatCent2.Visible = True
                lblType.Visible = True
                lblType3.Visible = True
                lblType3.Text = "Target Location"

                ' Fixed layout on row 62: source label at 8 with its box at 160, target label at
                ' 480 with its box at 630. Both boxes are 285 wide, so the target box ends at 915.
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
                txtType2.Width = 170

                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False
                lblParty.Visible = False
                txtParty.Visible = False
                lblCurBalance.Visible = False
                lblSalePurType.Visible = False
                txtSaleType.Visible = False

                VchSer = C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")


                'Load Mode List
                txtMode.ListBox1.Items.Add("Fixed Mode")
                ' Job Issue mode needs job cards enabled both globally and for the loaded voucher
                ' series.
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtMode.ListBox1.Items.Add("Job Issue")
                End If
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                'Load Against List
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                ' Transfers can be made against indents, work-order input goods, open work orders,
                ' orders and open orders, each behind its own switch.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True Then
                    txtType2.ListBox1.Items.Add("Against Indent")
                End If
                If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True Then
                    txtType2.ListBox1.Items.Add("Against Work Order")

                End If
                ' Open work orders use the same double job-card check as the Job Issue mode above.
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
                ' When Mode has a second entry it moves right, with its label at 450 and the box
                ' at 500 and 140 wide, so its right edge is at 640.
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
                ' Against is switched on and then the count test decides. When it shows, it is
                ' placed after Mode if Mode is visible, otherwise at a fixed 520/560. For example,
                ' with Mode visible the label's Left is 500 + 140 + 5 = 645, and the box starts 5
                ' pixels past the label's right edge.
                lblType2.Visible = True
                txtType2.Visible = True
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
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

                ' The process box needs manufacturing, process management and work-order
                ' input-goods transfers all enabled. It is aligned vertically with the Against
                ' row.
                If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True And GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = True Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                    lblJobProcess.Top = txtType2.Top
                    txtJobProcess.Top = txtType2.Top
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                End If
                ' Process is chained after the rightmost visible box: Against, else Mode, else a
                ' fixed 520. For example, Against at 560 and 170 wide puts the process label at
                ' 735, and its box 5 pixels past the label.
                If txtType2.Visible = True Then
                    lblJobProcess.Left = txtType2.Left + txtType2.Width + 5
                    txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
                Else
                    If txtMode.Visible = True Then
                        lblJobProcess.Left = txtMode.Left + txtMode.Width + 5
                        txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
                    Else
                        lblJobProcess.Left = 520
                        txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
                    End If
                End If


                ' The indent restriction replaces the Against list with the single forced entry
                ' Against Indent. The visibility chosen above is not recalculated after this
                ' change.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.RistrictStkTransferWithoutIndent = True Then
                    txtType2.ListBox1.Items.Clear()
                    txtType2.ListBox1.Items.Add("Against Indent")
                    txtType2.ListBox1.Text = "Against Indent"
                    txtType2.TextBox1.Text = "Against Indent"
                End If
            ' Material production moves stock between source and target locations with the tax
            ' button and party fields hidden. Mode always holds Fixed Mode and Consumption, so its
            ' count is at least 2 and it is visible.
            Case DsInventryVchType.MaterialProduction
                cmdTaxF4.Visible = False

                ' Tab order starts at Mode with index 2, then Against, then source and target
                ' locations.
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

                'Load Mode List
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.ListBox1.Items.Add("Consumption")
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtMode.ListBox1.Items.Add("Job Issue")
                End If
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                'Load Against List
                txtType2.ListBox1.Items.Add("Direct")

                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"
                ' Work orders, indents and open work orders each add a source behind their own
                ' switches.
                If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Work Order")
                End If

                ' With indents enabled, Against Indent replaces Direct as the preselected entry,
                ' even though Direct stays in the list.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True Then
                    txtType2.ListBox1.Items.Add("Against Indent")
                    txtType2.ListBox1.Text = "Against Indent"
                    txtType2.TextBox1.Text = "Against Indent"
                End If
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If
                ' Mode always passes this count test in this branch because Consumption is added
                ' unconditionally.
                If txtMode.ListBox1.Items.Count > 1 Then
                    txtMode.Visible = True
                    lblType.Visible = True
                Else
                    txtMode.Visible = False
                    lblType.Visible = False
                End If
                lblType2.Visible = True

                txtType2.Visible = True
                ' Against shows only when at least one source beside Direct was added; it is then
                ' placed at the fixed 520/560 before the chaining below moves it.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                    lblType2.Left = 520
                    txtType2.Left = 560
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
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

                ' Final horizontal chain starting from the voucher number box: Mode label, Mode,
                ' Against label, Against, then process. Each control starts 10 pixels after the
                ' right edge of the previous one, replacing the Left values set earlier in this
                ' branch. For example, if txtVchNo spans 242 to 354, the Mode label starts at 364.
                lblType.Left = txtVchNo.Left + txtVchNo.Width + 10
                txtMode.Left = lblType.Left + lblType.Width + 10
                lblType2.Left = txtMode.Left + txtMode.Width + 10
                txtType2.Left = lblType2.Left + lblType2.Width + 10

                lblJobProcess.Left = txtType2.Left + txtType2.Width + 10
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5

            ' Material conversion always works against an earlier transfer. Against has no Direct
            ' entry and offers stock or process transfer, with stock transfer preselected, so it
            ' always shows. Mode holds only Fixed Mode and is hidden by the count test.
            Case DsInventryVchType.MaterialConversion
                cmdTaxF4.Visible = False

                txtMode.TabIndex = 2
                txtType2.TabIndex = 3
                txtMatCent.TabIndex = 4
                txtMatCent2.TabIndex = 5

                txtMatCent2.Visible = True
                lblType.Visible = True
                lblType3.Visible = True
                lblType3.Text = "Target Location"

                ' Same source/target location layout as the stock transfer branch, on row 62.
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

                'Load Mode List
                txtMode.ListBox1.Items.Add("Fixed Mode")

                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                'Load Against List
                txtType2.ListBox1.Items.Add("Against Stock Transfer")
                txtType2.ListBox1.Items.Add("Against Process Transfer")
                txtType2.TextBox1.Text = "Against Stock Transfer"
                txtType2.ListBox1.Text = "Against Stock Transfer"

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


                ' The process box is shown only when Against reads process transfer and both
                ' manufacturing and process management are on. In either case it is aligned to the
                ' Against row.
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

                lblJobProcess.Left = txtType2.Left + txtType2.Width + 5
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5

                ' The same chain as in material production: each control starts 10 pixels past the
                ' right edge of the previous one, beginning after the voucher number box.
                lblType.Left = txtVchNo.Left + txtVchNo.Width + 10
                txtMode.Left = lblType.Left + lblType.Width + 10
                lblType2.Left = txtMode.Left + txtMode.Width + 10
                txtType2.Left = lblType2.Left + lblType2.Width + 10

                lblJobProcess.Left = txtType2.Left + txtType2.Width + 10
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5

            ' Both material-centre boxes start on the same master name, looked up through
            ' C_MS.MasterCode2Name. The target copies the source's text rather than doing a second
            ' lookup.
            Case DsInventryVchType.BundleProduction
                txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(201)
                txtMatCent2.TextBox1.Text = txtMatCent.TextBox1.Text

                cmdItemGenFirstRowAmt.Visible = True

                cmdItemGenFirstRowAmt.Visible = True
                ' The process box for bundle production needs both manufacturing and process
                ' management enabled.
                If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                End If

                ' The voucher number box is narrowed to 112 and moved to 242 to make room for Mode
                ' at 406 and the two material centres to the right. Remark 1 moves up to the row
                ' of remark 2.
                lblVchno.Left = 170
                txtVchNo.Left = 242
                txtVchNo.Width = 112
                lblRemark1.Top = lblRemark2.Top
                txtNarration1.Top = txtNarration2.Top

                ' The tab order puts Against, process and both material centres before Mode, which
                ' gets index 7.
                txtMode.TabIndex = 7
                txtType2.TabIndex = 3
                txtJobProcess.TabIndex = 4
                txtMatCent.TabIndex = 5
                txtMatCent2.TabIndex = 6

                txtMatCent2.Visible = True
                lblType.Visible = True
                lblType3.Visible = True
                lblType3.Text = "Production MC"

                ' Consumption MC label at 670 with its box at 780; Production MC label at 930 with
                ' its box at 1030. Both boxes are 150 wide on row 60.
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

                ' Process is placed 5 pixels past the Against box, and its label width sets where
                ' the process box begins.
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

                'Load Mode List
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                'Load Against List
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Production orders come from the indent module's production order option.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True And InventryVchtype = DsInventryVchType.BundleProduction Then
                    txtType2.ListBox1.Items.Add("Against Production Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And InventryVchtype = DsInventryVchType.BundleProduction Then
                    txtType2.ListBox1.Items.Add("Against Work Order")
                End If

                ' In this branch open work orders depend only on the series job-card flag, without
                ' the global job-card switch tested by the transfer branches.
                If VchSer.EnableJobCardNo = True And InventryVchtype = DsInventryVchType.BundleProduction Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If


                txtType2.Width = 200

                ' Mode holds only Fixed Mode in this branch, so this count test hides Mode and its
                ' label.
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
                ' The bundle stock journal source is added before the count test, so it counts
                ' toward showing Against.
                If GlobalConstant.ConfInventoryVij.EnableBundle = True Then
                    txtType2.ListBox1.Items.Add("Bundle Stk.Jrnl")
                End If
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                    lblType2.Left = 520
                    txtType2.Left = 560
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If


            ' BOM production adds a bill-of-materials picker, with process, quantity and unit
            ' beside the voucher number, and moves the material centres and remarks into rows
            ' below.
            Case DsInventryVchType.BOMProduction
                txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(201)
                txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(201)

                cmdItemGenFirstRowAmt.Visible = True
                lblVchno.Left = 170
                txtVchNo.Left = 242
                txtVchNo.Width = 112
                lblRemark1.Top = lblRemark2.Top
                txtNarration1.Top = txtNarration2.Top

                ' The BOM list and quantity take the first tab stops, ahead of the material
                ' centres, Mode and Against.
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

                'Load Mode List
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"

                'Load Against List
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True And InventryVchtype = DsInventryVchType.BOMProduction Then
                    txtType2.ListBox1.Items.Add("Against Production Order")
                End If

                If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And InventryVchtype = DsInventryVchType.BOMProduction Then
                    txtType2.ListBox1.Items.Add("Against Work Order")
                End If
                If VchSer.EnableJobCardNo = True And InventryVchtype = DsInventryVchType.BOMProduction Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                ' Orders and open orders can also feed a BOM production, behind the sales order
                ' switches.
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If


                txtType2.Width = 200

                ' With only Fixed Mode in the list, Mode and its label are hidden here as well.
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

                ' When Against shows it is placed with its label at 880, and the box starts 10
                ' pixels past the label's right edge. Its top is moved further down in this branch
                ' to the voucher-number row.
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


                ' The process label is switched on first and then the manufacturing and process
                ' switches decide. AutoSize makes the label width follow the Process text, and the
                ' Left chain below depends on that width.
                lblJobProcess.Visible = True
                txtJobProcess.Visible = True
                lblJobProcess.Text = "Process"
                lblJobProcess.AutoSize = True
                If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                End If

                ' The header row is chained left to right, 20 pixels apart, and still runs when
                ' process is hidden. For example, the BOM list at 395 and 200 wide puts the
                ' process label at 395 + 200 + 20 = 615, the process box 5 pixels past that label,
                ' and then quantity and unit follow.
                lblJobProcess.Left = txtBomList.Left + txtBomList.Width + 20
                txtJobProcess.Left = lblJobProcess.Left + lblJobProcess.Width + 5
                lblBomQty.Left = txtJobProcess.Left + txtJobProcess.Width + 20
                txtBomQty.Left = lblBomQty.Left + lblBomQty.Width + 20
                lblBomUnit.Left = txtBomQty.Left + txtBomQty.Width + 20
                txtBomUnit.Left = lblBomUnit.Left + lblBomUnit.Width + 20
                ' The tab chain follows the BOM list at 2: process gets 3, quantity gets 4 and
                ' unit gets 5.
                txtJobProcess.TabIndex = txtBomList.TabIndex + 1
                txtBomQty.TabIndex = txtJobProcess.TabIndex + 1
                txtBomUnit.TabIndex = txtBomQty.TabIndex + 1

                lblType2.Top = lblVchno.Top
                txtType2.Top = lblVchno.Top

                ' Final row tops: quantity on 60, material centres on 86 and remark 1 on 112, 26
                ' pixels apart. These replace the tops assigned earlier in this branch.
                lblBomQty.Top = 60
                txtBomQty.Top = 60
                lblType3.Top = 86
                lblMC.Top = 86
                txtMatCent.Top = 86
                txtMatCent2.Top = 86
                lblRemark1.Top = 112
                txtNarration1.Top = 112


            ' The multi-party challan shows a second party on row 60 to the right, with its label
            ' at 465 and a 350-wide box at 555, and relabels the first party as Source Party. Tab
            ' moves straight from the first party to the second.
            Case DsInventryVchType.Multi_DC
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
                txtParty2.TabIndex = txtParty.TabIndex + 1

                ' Mode is hidden up front. Holding only Fixed Mode, it stays hidden after the
                ' count test below.
                txtMode.Visible = False
                txtSaleType.Visible = False
                lblSalePurType.Visible = False
                cmdTaxF4.Visible = False
                lblType.Visible = False

                'Load Mode List
                txtMode.ListBox1.Items.Add("Fixed Mode")
                txtMode.TextBox1.Text = "Fixed Mode"
                txtMode.ListBox1.Text = "Fixed Mode"


                'Load Against List
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Job order entries depend only on the outsourced job order option, without
                ' checking the outsourced job work switch.
                If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobOrderOut = True Then
                    txtType2.ListBox1.Items.Add("Against Job Order")
                End If


                ' Against Job Work needs outsourced job work enabled with finished-goods tracking.
                If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True And GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_TrackFinishGoods = True Then
                    txtType2.ListBox1.Items.Add("Against Job Work")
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

            ' Material requisition uses Request From and Delivery From locations. Mode lists
            ' requisition kinds (in-house, purchase, production order), with in-house preselected.
            Case DsInventryVchType.MaterialReq
                txtMode.TabIndex = 2
                txtType2.TabIndex = 3
                txtMatCent.TabIndex = 4
                txtMatCent2.TabIndex = 5

                txtMatCent2.Visible = True
                lblType.Visible = True
                lblType3.Visible = True
                lblMC.Text = "Request From "
                lblType3.Text = "Delivery From"
                lblMC.Left = 8
                lblMC.Top = 62
                lblType3.Left = 480
                lblType3.Top = 62
                txtMatCent.Left = 160
                txtMatCent.Top = 62
                txtMatCent.Width = 285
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

                'Load Mode List
                txtMode.ListBox1.Items.Add("In-House Requisitions")
                txtMode.TextBox1.Text = "In-House Requisitions"
                txtMode.ListBox1.Text = "In-House Requisitions"


                'Load Against List
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Purchase requisitions and production orders go into Mode as requisition kinds,
                ' not into the Against list.
                If GlobalConstant.ConfInventoryVij.EnableIndent = True And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                    txtMode.ListBox1.Items.Add("Purchase Requisitions")
                End If
                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True Then
                    txtMode.ListBox1.Items.Add("Production Order")
                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Order")

                End If
                If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True And GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = True Then
                    txtType2.ListBox1.Items.Add("Against Open Order")
                End If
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

                ' The Against list is rebuilt from here. The final list is Direct plus Against
                ' Open Work Order when job cards are on, and the order entries added earlier in
                ' this branch are dropped. The count test below decides visibility on this rebuilt
                ' list.
                txtType2.ListBox1.Items.Clear()
                lblType2.Visible = False
                txtType2.Visible = False

                txtType2.ListBox1.Items.Add("Direct")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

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

            ' Outward challan: Mode starts with returnable and non-returnable goods, RGP
            ' preselected. Against always holds Direct and Against RGP In, so its count is at
            ' least 2 and the count test always shows it.
            Case DsInventryVchType.DeliveryChallan1 'DC FOR SALE 
                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False
                cmdTaxF4.Visible = False
                lblType.Visible = True

                'Load Mode List
                txtMode.ListBox1.Items.Add("RGP - Returnable Goods")
                txtMode.ListBox1.Items.Add("NRGP - Non Returnable Goods")
                txtMode.TextBox1.Text = "RGP - Returnable Goods"
                txtMode.ListBox1.Text = "RGP - Returnable Goods"

                txtType2.ListBox1.Items.Clear()
                'Load Against List
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.ListBox1.Items.Add("Against RGP In")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                ' Sales challans add a Sales Challan mode, make it the default, and point the sale
                ' type list at sale types.
                If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
                    txtMode.Visible = True

                    If CompanyInfoIxdatix.EnableGST = True Then
                        txtSaleType.Visible = True
                        lblSalePurType.Visible = True
                    End If

                    lblType.Visible = True
                    txtMode.ListBox1.Items.Add("Sales Challan")
                    txtMode.TextBox1.Text = "Sales Challan"
                    txtMode.ListBox1.Text = "Sales Challan"
                    lblSalePurType.Text = "Sale Type"
                    txtSaleType.ListLoadType = ListLoadType.Sale_Type
                End If

                ' Runs after the sales block, so when both challan kinds are on the purchase
                ' settings win: default mode Purchase Return Challan and label Purchase Type. For
                ' example, with both on and no job work, Mode lists RGP, NRGP, Sales Challan,
                ' Purchase Return Challan and Challan Reversal.
                If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                    txtMode.Visible = True

                    If CompanyInfoIxdatix.EnableGST = True Then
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
                    txtSaleType.ListLoadType = ListLoadType.Purc_Type
                End If

                ' Outsourced job work adds Issued for Job Work; inbound job work adds Issued after
                ' Job Work.
                If InventryVchtype = DsInventryVchType.DeliveryChallan1 And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
                    txtMode.ListBox1.Items.Add("Issued for Job Work")
                End If
                If InventryVchtype = DsInventryVchType.DeliveryChallan1 And GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                    txtMode.ListBox1.Items.Add("Issued after Job Work")
                End If

                ' Open work orders again need the global job-card switch and the series flag.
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


            ' Inward challan, the mirror of the outward branch: Against holds Direct and Against
            ' RGP Out, so it always shows. When purchase challans are on, Purchase Challan becomes
            ' the default mode and the type list switches to purchase types.
            Case DsInventryVchType.DeliveryChallan2 'DC FOR PURCHASE 
                txtMode.Visible = True
                txtSaleType.Visible = False
                lblSalePurType.Visible = False
                cmdTaxF4.Visible = False
                lblType.Visible = True

                'Load Mode List
                txtMode.ListBox1.Items.Add("RGP - Returnable Goods")
                txtMode.ListBox1.Items.Add("NRGP - Non Returnable Goods")
                txtMode.TextBox1.Text = "RGP - Returnable Goods"
                txtMode.ListBox1.Text = "RGP - Returnable Goods"

                txtType2.ListBox1.Items.Clear()
                'Load Against List
                txtType2.ListBox1.Items.Add("Direct")
                txtType2.ListBox1.Items.Add("Against RGP Out")
                txtType2.TextBox1.Text = "Direct"
                txtType2.ListBox1.Text = "Direct"

                If GlobalConstant.ConfInventoryVij.EnablePurcChallan = True Then
                    txtMode.Visible = True
                    If CompanyInfoIxdatix.EnableGST = True Then
                        txtSaleType.Visible = True
                        lblSalePurType.Visible = True
                    End If

                    lblType.Visible = True
                    lblType2.Visible = True
                    txtMode.ListBox1.Items.Add("Purchase Challan")
                    txtMode.TextBox1.Text = "Purchase Challan"
                    txtMode.ListBox1.Text = "Purchase Challan"
                    lblSalePurType.Text = "Purchase Type"
                    txtSaleType.ListLoadType = ListLoadType.Purc_Type
                End If

                ' Sales return and challan reversal modes are appended without changing the
                ' default mode.
                If GlobalConstant.ConfInventoryVij.EnableSalePurChallan = True Then
                    txtMode.ListBox1.Items.Add("Sales Return Challan")
                    txtMode.ListBox1.Items.Add("Challan Reversal")
                End If

                ' Outsourced job work adds Received after Job Work; inbound job work adds Received
                ' for Job Work.
                If InventryVchtype = DsInventryVchType.DeliveryChallan2 And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
                    txtMode.ListBox1.Items.Add("Received after Job Work")
                End If
                ' Against Job Work here depends only on finished-goods tracking for inbound job
                ' work.
                If InventryVchtype = DsInventryVchType.DeliveryChallan2 And GlobalConstant.ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_TrackFinishGoods = True Then
                    txtType2.ListBox1.Items.Add("Against Job Work")
                End If
                If InventryVchtype = DsInventryVchType.DeliveryChallan2 And GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                    txtMode.ListBox1.Items.Add("Received for Job Work")
                End If

                If InventryVchtype = DsInventryVchType.Multi_DC And GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
                    txtMode.ListBox1.Items.Add("Jobwork Transfer")
                End If
                If InventryVchtype = DsInventryVchType.Multi_DC And GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                    txtMode.ListBox1.Items.Add("Jobwork Transfer")
                End If

                If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                    txtType2.ListBox1.Items.Add("Against Open Work Order")
                End If

                ' With two fixed entries already present, this test keeps Against visible in this
                ' branch.
                If txtType2.ListBox1.Items.Count > 1 Then
                    txtType2.Visible = True
                    lblType2.Visible = True
                Else
                    txtType2.Visible = False
                    lblType2.Visible = False
                End If

        End Select




    End Sub

End Class
