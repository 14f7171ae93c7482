' Builds the rows of a bulk-print filter form one at a time, each public method filling the
' caption label LB(CtrlIndex) and one input control (an LM list, an LD dropdown or a TB text
' control) at the current CtrlIndex slot, then advancing CtrlIndex. CtrlIndex, the control arrays
' and the two list boxes are shared state: ListBox1 gets the control kind ("LM", "LD", "TB") and
' ListBox2 the indexed name (for example "LM(3)") at the same position, so the two stay parallel
' and describe every created input in creation order. Because TabIndex is set to CtrlIndex, rows
' appear and tab in the order the methods are called. The range methods each take three
' consecutive slots: a mode dropdown followed by a group list and a member list that start hidden
' with disabled captions.
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up one series picker for a voucher type: the load type is fixed to AllSeries and
    ''' Vchtype only chooses ListTextSeriesType, and the box starts with the text "--All Series--".
    ''' </summary>
    Public Sub LoadVchSeries(ByVal lbltext As String, ByVal Vchtype As Long)
        LB(CtrlIndex).Text = lbltext
        ' The name is the literal text "LB(n)", the same pattern used for every control here, so a
        ' name can be matched to its ListBox2 entry.
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        ' Width 150 is the standard width for single-choice inputs in this form; the range methods
        ' use 300 for their group and member lists.
        LM(CtrlIndex).Width = 150
        LM(CtrlIndex).Visible = True
        LM(CtrlIndex).ListLoadType = ListLoadType.AllSeries

        ' Numeric voucher-type codes are mapped one by one, e.g. Vchtype 19 gives PaymentSeries
        ' and 9 gives SalesSeries; a code not listed (such as 1 or 6) matches no branch and leaves
        ' ListTextSeriesType as it was.
        If Vchtype = 19 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.PaymentSeries
        ElseIf Vchtype = 14 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.ReceiptSeries
        ElseIf Vchtype = 15 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.ContraSeries
        ElseIf Vchtype = 16 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.JournalSeries
        ElseIf Vchtype = 18 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.CreditNoteSeries
        ElseIf Vchtype = 17 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.DebitNoteSeries
        ElseIf Vchtype = 9 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.SalesSeries
        ElseIf Vchtype = 2 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.PurchaseSeries
        ElseIf Vchtype = 10 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.PurchaseReturnSeries
        ElseIf Vchtype = 3 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.SaleReturnSeries
        ElseIf Vchtype = 11 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.MaterialIssueToParty
        ElseIf Vchtype = 4 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.MaterialRecvFromParty
        ElseIf Vchtype = 12 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.SaleOrderSeries
        ElseIf Vchtype = 13 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.PurchaseOrderSeries
        ElseIf Vchtype = 27 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.PurchaseQuotationSeries
        ElseIf Vchtype = 26 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.SaleQuotationSeries
        ElseIf Vchtype = 31 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.IndentSeries
        ElseIf Vchtype = 8 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.StockJournalSeries
        ElseIf Vchtype = 5 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.StockTransferSeries
        ElseIf Vchtype = 30 Then
            LM(CtrlIndex).ListTextSeriesType = TextSeriesType.WorkOrderSeries
        End If

        ' Naming happens after the type is chosen, but nothing here depends on that order; only
        ' the slot index matters.
        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"

        ' ListBox2 and ListBox1 must both receive an entry for every created input so the same
        ' position in each refers to the same control; adding to only one would shift every later
        ' pairing.
        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        ' TabIndex equals the slot number, so keyboard order follows the order in which the Load
        ' and Range methods were called.
        LM(CtrlIndex).TabIndex = CtrlIndex
        LM(CtrlIndex).TextBox1.Text = "--All Series--"
        ' Increment comes last so every line above works on the same slot; the next call then
        ' fills the following label/control pair.
        CtrlIndex = CtrlIndex + 1
    End Sub

    ''' <summary>
    ''' Opposite of LoadVchSeries: the series type is fixed to AllSeries and Vchtype picks the list
    ''' load type, with only sale (9) and purchase (2) handled.
    ''' </summary>
    Public Sub LoadSalePurchaseType(ByVal lbltext As String, ByVal Vchtype As Long)
        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        LM(CtrlIndex).Width = 150
        LM(CtrlIndex).Visible = True

        LM(CtrlIndex).ListTextSeriesType = TextSeriesType.AllSeries

        ' Any Vchtype other than 9 or 2 sets no load type, so the list keeps whatever ListLoadType
        ' it already had.
        If Vchtype = 9 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.Sale_Type_All
        ElseIf Vchtype = 2 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.Purc_Type_All
        End If

        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"

        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        LM(CtrlIndex).TabIndex = CtrlIndex
        ' The default text "--All Types--" is shown until the user picks a specific type.
        LM(CtrlIndex).TextBox1.Text = "--All Types--"
        CtrlIndex = CtrlIndex + 1
    End Sub

    ''' <summary>
    ''' Sets up a print-format picker for inventory vouchers, using the same voucher codes as
    ''' LoadVchSeries but mapping each to a PrintFormat load type, with "Standard" as the starting
    ''' text.
    ''' </summary>
    Public Sub LoadInvVchFormat(ByVal lbltext As String, ByVal Vchtype As Long)
        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        LM(CtrlIndex).Width = 150
        LM(CtrlIndex).Visible = True

        LM(CtrlIndex).ListTextSeriesType = TextSeriesType.AllSeries


        ' For example Vchtype 12 loads PrintFormatSaleOrder and 30 loads PrintFormatWorkOrder;
        ' unlisted codes leave ListLoadType unchanged.
        If Vchtype = 19 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatPayment
        ElseIf Vchtype = 14 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatReceipt
        ElseIf Vchtype = 15 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatContra
        ElseIf Vchtype = 16 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatJOURNAL
        ElseIf Vchtype = 18 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatCrNote
        ElseIf Vchtype = 17 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatDrNote
        ElseIf Vchtype = 9 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatSale
        ElseIf Vchtype = 2 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatPurchase
        ElseIf Vchtype = 10 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatPurchaseReturn
        ElseIf Vchtype = 3 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatSaleReturn
        ElseIf Vchtype = 11 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatMaterialIssue
        ElseIf Vchtype = 4 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatMaterialReceipt
        ElseIf Vchtype = 12 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatSaleOrder
        ElseIf Vchtype = 13 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatPurchaseOrder
        ElseIf Vchtype = 27 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatPurchaseQuotation
        ElseIf Vchtype = 26 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatSaleQuotation
        ElseIf Vchtype = 31 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatIndent
        ElseIf Vchtype = 8 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatStaockJournal
        ElseIf Vchtype = 5 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatStockTransfer
        ElseIf Vchtype = 30 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatWorkOrder
        End If

        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"

        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        LM(CtrlIndex).TabIndex = CtrlIndex
        ' Starting text "Standard" is placed directly in the inner text box rather than chosen
        ' from the loaded list.
        LM(CtrlIndex).TextBox1.Text = "Standard"
        CtrlIndex = CtrlIndex + 1
    End Sub

    ''' <summary>
    ''' Same shape as LoadInvVchFormat but maps each voucher code to the Acc variant of the
    ''' print-format load type, e.g. 14 gives PrintFormatReceiptAcc.
    ''' </summary>
    Public Sub LoadAccVchFormat(ByVal lbltext As String, ByVal Vchtype As Long)
        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        ' Only this method sets an explicit height (22) on its list; the other methods keep the
        ' control's default height.
        LM(CtrlIndex).Height = 22
        LM(CtrlIndex).Width = 150
        LM(CtrlIndex).Visible = True

        LM(CtrlIndex).ListTextSeriesType = TextSeriesType.AllSeries


        ' Branch order and codes mirror LoadInvVchFormat exactly, so a new voucher code has to be
        ' added to both chains and to LoadVchSeries to stay consistent.
        If Vchtype = 19 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatPaymentAcc
        ElseIf Vchtype = 14 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatReceiptAcc
        ElseIf Vchtype = 15 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatContraAcc
        ElseIf Vchtype = 16 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatJOURNALAcc
        ElseIf Vchtype = 18 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatCrNoteAcc
        ElseIf Vchtype = 17 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatDrNoteAcc
        ElseIf Vchtype = 9 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatSaleAcc
        ElseIf Vchtype = 2 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatPurchaseAcc
        ElseIf Vchtype = 10 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatPurchaseReturnAcc
        ElseIf Vchtype = 3 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatSaleReturnAcc
        ElseIf Vchtype = 11 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatMaterialIssueAcc
        ElseIf Vchtype = 4 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatMaterialReceiptAcc
        ElseIf Vchtype = 12 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatSaleOrderAcc
        ElseIf Vchtype = 13 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatPurchaseOrderAcc
        ElseIf Vchtype = 27 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatPurchaseQuotationAcc
        ElseIf Vchtype = 26 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatSaleQuotationAcc
        ElseIf Vchtype = 31 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatIndentAcc
        ElseIf Vchtype = 8 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatStaockJournalAcc
        ElseIf Vchtype = 5 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatStockTransferAcc
        ElseIf Vchtype = 30 Then
            LM(CtrlIndex).ListLoadType = ListLoadType.PrintFormatWorkOrderAcc
        End If

        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"

        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        LM(CtrlIndex).TabIndex = CtrlIndex
        LM(CtrlIndex).TextBox1.Text = "Standard"
        CtrlIndex = CtrlIndex + 1
    End Sub

    ''' <summary>
    ''' Uses three slots. If CtrlIndex is 4 on entry, LD(4) becomes the mode dropdown, LM(5) the
    ''' process-category list, LM(6) the process list, and CtrlIndex is 7 on return.
    ''' </summary>
    Public Sub ProcessRange(ByVal lbltext As String)

        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        LD(CtrlIndex).Width = 150
        ' Item positions are fixed: 0 ONE, 1 Category, 2 ALL, 3 SELECTED.
        LD(CtrlIndex).ListBox1.Items.Add("ONE")
        LD(CtrlIndex).ListBox1.Items.Add("Category")
        LD(CtrlIndex).ListBox1.Items.Add("ALL")
        LD(CtrlIndex).ListBox1.Items.Add("SELECTED")

        ' SelectedIndex 2 picks "ALL", matching the text set on the next line so the dropdown and
        ' its text agree from the start.
        LD(CtrlIndex).ListBox1.SelectedIndex = 2
        LD(CtrlIndex).TextBox1.Text = "ALL"
        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"

        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")

        LD(CtrlIndex).Visible = True
        LD(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1

        ' The caption of this second row is visible but disabled, and its list is hidden, so the
        ' row starts inactive while the mode is ALL.
        LB(CtrlIndex).Text = "Select Process Category Name"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = False

        LM(CtrlIndex).Width = 300
        LM(CtrlIndex).Visible = False
        ' This list loads process categories; it occupies the slot right after the mode dropdown.
        LM(CtrlIndex).ListLoadType = ListLoadType.ProcessCategory
        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"

        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        LM(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1

        ' Third row follows the same inactive pattern, holding the individual process list.
        LB(CtrlIndex).Text = "Select Process Name"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = False


        LM(CtrlIndex).Width = 300
        LM(CtrlIndex).ListLoadType = ListLoadType.ProcessMaster
        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"

        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        ' Visibility is set after naming here, unlike the category row, but the list still ends up
        ' hidden.
        LM(CtrlIndex).Visible = False
        LM(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1
    End Sub

    ''' <summary>
    ''' Same three-slot layout as ProcessRange for items: mode dropdown, hidden item-group list,
    ''' hidden item list.
    ''' </summary>
    Public Sub ItemRange(ByVal lbltext As String)

        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        LD(CtrlIndex).Width = 150
        ' Positions: 0 ONE, 1 GROUP, 2 ALL, 3 SELECTED; the default at index 2 is "ALL".
        LD(CtrlIndex).ListBox1.Items.Add("ONE")
        LD(CtrlIndex).ListBox1.Items.Add("GROUP")
        LD(CtrlIndex).ListBox1.Items.Add("ALL")
        LD(CtrlIndex).ListBox1.Items.Add("SELECTED")

        LD(CtrlIndex).ListBox1.SelectedIndex = 2
        LD(CtrlIndex).TextBox1.Text = "ALL"
        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"

        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")

        LD(CtrlIndex).Visible = True
        LD(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1

        ' Group row starts with a disabled caption and a hidden list loading item groups.
        LB(CtrlIndex).Text = "Select Item Group Name"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = False

        LM(CtrlIndex).Width = 300
        LM(CtrlIndex).Visible = False
        LM(CtrlIndex).ListLoadType = ListLoadType.ItemGrp
        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"

        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        LM(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1

        ' Item row starts the same way, with its list loading individual items.
        LB(CtrlIndex).Text = "Select Item Name"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = False


        LM(CtrlIndex).Width = 300
        LM(CtrlIndex).ListLoadType = ListLoadType.Item
        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"

        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        LM(CtrlIndex).Visible = False
        LM(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1
    End Sub

    ''' <summary>
    ''' Same three-slot layout for accounts, but the dropdown lists "ALL" first, so positions here
    ''' are 0 ALL, 1 ONE, 2 GROUP, 3 SELECTED.
    ''' </summary>
    Public Sub AccountRange(ByVal lbltext As String)

        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        LD(CtrlIndex).Width = 150
        LD(CtrlIndex).ListBox1.Items.Add("ALL")
        LD(CtrlIndex).ListBox1.Items.Add("ONE")
        LD(CtrlIndex).ListBox1.Items.Add("GROUP")
        LD(CtrlIndex).ListBox1.Items.Add("SELECTED")

        ' Index 0 selects "ALL" in this order, whereas the item, process and MC ranges reach "ALL"
        ' at index 2; anything reading the choice by position sees different numbers for accounts.
        LD(CtrlIndex).ListBox1.SelectedIndex = 0
        LD(CtrlIndex).TextBox1.Text = "ALL"
        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"
        LD(CtrlIndex).Visible = True

        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")

        LD(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1

        LB(CtrlIndex).Text = "Select Account Group Name"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = False

        LM(CtrlIndex).Width = 300
        LM(CtrlIndex).Visible = False
        ' The group list here loads account groups for reports; it starts hidden with a disabled
        ' caption.
        LM(CtrlIndex).ListLoadType = ListLoadType.RepAccountGrp
        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"

        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        LM(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1

        LB(CtrlIndex).Text = "Select Account Name"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = False


        LM(CtrlIndex).Width = 300
        ' The account-name list is the third slot of this range and also starts hidden.
        LM(CtrlIndex).ListLoadType = ListLoadType.Account
        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"
        LM(CtrlIndex).Visible = False

        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        LM(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1
    End Sub

    ''' <summary>
    ''' Same three-slot layout and dropdown order as ItemRange, applied to MC groups and MC names.
    ''' </summary>
    Public Sub MCRange(ByVal lbltext As String)

        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        LD(CtrlIndex).Width = 150
        LD(CtrlIndex).ListBox1.Items.Add("ONE")
        LD(CtrlIndex).ListBox1.Items.Add("GROUP")
        LD(CtrlIndex).ListBox1.Items.Add("ALL")
        LD(CtrlIndex).ListBox1.Items.Add("SELECTED")

        ' Index 2 is "ALL" in this order, matching the starting text.
        LD(CtrlIndex).ListBox1.SelectedIndex = 2
        LD(CtrlIndex).TextBox1.Text = "ALL"
        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"
        LD(CtrlIndex).Visible = True

        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")

        LD(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1

        LB(CtrlIndex).Text = "Select MC Group Name"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = False

        LM(CtrlIndex).Width = 300
        LM(CtrlIndex).Visible = False
        ' Group list loads MC groups and starts hidden, like the other range methods.
        LM(CtrlIndex).ListLoadType = ListLoadType.MCGrp
        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"

        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        LM(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1

        LB(CtrlIndex).Text = "Select MC Name"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = False


        LM(CtrlIndex).Width = 300
        ' Individual MC list for the third slot, also hidden at first.
        LM(CtrlIndex).ListLoadType = ListLoadType.MC
        LM(CtrlIndex).Name = "LM(" & CtrlIndex & ")"
        LM(CtrlIndex).Visible = False

        ListBox2.Items.Add("LM(" & CtrlIndex & ")")
        ListBox1.Items.Add("LM")

        LM(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1
    End Sub

    ''' <summary>
    ''' Adds one yes/no text input: a narrow TB control that starts at "N" and uses the YesNo text
    ''' load type.
    ''' </summary>
    Public Sub YesNo(ByRef lbltext As String, Optional ByRef NextFilter1 As Boolean = True)

        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        ' Width 22 fits the single-character answer.
        TB(CtrlIndex).Width = 22
        ' "N" is written to both TextControl and the inner text box so the stored value and the
        ' displayed text start the same.
        TB(CtrlIndex).TextControl = "N"
        TB(CtrlIndex).TextBox1.Text = "N"
        TB(CtrlIndex).TextLoadType = TextLoadType.YesNo
        TB(CtrlIndex).Visible = True
        TB(CtrlIndex).Name = "TB(" & CtrlIndex & ")"

        ' The TB entry goes into both tracking lists like every other control, keeping them
        ' parallel.
        ListBox2.Items.Add("TB(" & CtrlIndex & ")")
        ListBox1.Items.Add("TB")

        TB(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1

    End Sub

    ''' <summary>
    ''' Adds a dropdown choosing how entries are shown: Name, Alias or PrintName, at positions 0, 1
    ''' and 2.
    ''' </summary>
    Public Sub ListShownBy(ByRef lbltext As String)

        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        LD(CtrlIndex).Width = 150
        LD(CtrlIndex).ListBox1.Items.Add("Name")
        LD(CtrlIndex).ListBox1.Items.Add("Alias")
        LD(CtrlIndex).ListBox1.Items.Add("PrintName")

        ' Index 0 selects "Name", matching the starting text set next.
        LD(CtrlIndex).ListBox1.SelectedIndex = 0
        LD(CtrlIndex).TextBox1.Text = "Name"
        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"
        LD(CtrlIndex).Visible = True

        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")

        LD(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex = CtrlIndex + 1
    End Sub

    ''' <summary>
    ''' Adds a two-choice dropdown, "IT Act" at 0 and "Company Act" at 1, starting on "IT Act".
    ''' </summary>
    Public Sub ListAsPerAct(ByRef lbltext As String)
        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        LD(CtrlIndex).Width = 150
        LD(CtrlIndex).ListBox1.Items.Add("IT Act")
        LD(CtrlIndex).ListBox1.Items.Add("Company Act")

        ' Index 0 and the text "IT Act" are set together so the dropdown starts consistent.
        LD(CtrlIndex).ListBox1.SelectedIndex = 0
        LD(CtrlIndex).TextBox1.Text = "IT Act"
        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"
        LD(CtrlIndex).Visible = True

        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")

        LD(CtrlIndex).TabIndex = CtrlIndex

        ' Like every method here, it ends by moving CtrlIndex to the next free slot.
        CtrlIndex = CtrlIndex + 1
    End Sub

End Class
