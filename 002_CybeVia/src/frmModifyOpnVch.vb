' Finds an opening voucher and opens the matching entry form so the user can change it. The caller
' sets MasterVchType, and optionally tmpCalSalePrice, before the form loads. Load maps
' MasterVchType to a series list, fixes the series to "Opening" and fills the voucher-type list
' from edition, configuration and user permissions. Validating the type fills in the last voucher
' number and date, and validating the number or date checks it against the series through C_MS.
' cmdOk_Click resolves the voucher code and, using tmpTesting or MasterVchType, opens one of
' several editor forms modally.
Imports GALRAZO
Public Class frmModifyOpnVch
    ''' <summary>
    ''' Voucher type used as the first argument of every C_MS lookup. Load may rewrite it: an _Acc
    ''' type becomes its plain type. txtVchType_Validated overwrites it when a known caption is
    ''' chosen. It is 0 if the caller never sets it.
    ''' </summary>
    Public MasterVchType As Integer = Nothing
    ''' <summary>
    ''' Voucher type that cmdOk_Click mostly uses to choose the editor. It is separate from
    ''' MasterVchType so that the _Acc variants can still be told apart after Load has rewritten
    ''' MasterVchType. It stays 0 for the types Load handles without setting it, until
    ''' txtVchType_Validated copies MasterVchType into it.
    ''' </summary>
    Public tmpTesting As Integer = Nothing
    ''' <summary>
    ''' When True, OK sends the found voucher code to UpdateItmSPFromPurPrice instead of a voucher
    ''' editor, and the type dispatch is skipped.
    ''' </summary>
    Public tmpCalSalePrice As Boolean
    ''' <summary>
    ''' Escape closes the form. F2 works as OK only while cmdOk is enabled, so it cannot run a
    ''' lookup before a voucher type has produced a voucher number.
    ''' </summary>
    Private Sub frmModifyVch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 And cmdOk.Enabled = True Then
            ' The KeyEventArgs is passed on as the EventArgs argument; cmdOk_Click does not read
            ' either argument.
            cmdOk_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Sets the layout and colours, binds the series list to the incoming voucher type, fixes the
    ''' series to Opening, fills the voucher-type list and sets the lower date bound.
    ''' </summary>
    Private Sub frmModifyVch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form spans the full screen width and sits 22 pixels below the top, with 112 pixels
        ' taken off the screen height.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0


        KpBackScreen1.BackGroundScreen.Width = 400
        KpBackScreen1.BackGroundScreen.Height = 300


        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' The top and bottom bars share a blue shade. The left panel, the background panel and the
        ' form itself share a pale shade.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)


        ' The first matching type picks which series list txtSeries offers. The first ten types
        ' set only the series list, so cmdOk_Click handles them through MasterVchType branches.
        ' From MaterialIssueVchType onward, tmpTesting is set as well. A value that matches no
        ' branch leaves the series list type unset.
        If MasterVchType = ReceiptVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.ReceiptSeries
        ElseIf MasterVchType = PaymentVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.PaymentSeries
        ElseIf MasterVchType = ContraVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.ContraSeries
        ElseIf MasterVchType = JournalVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.JournalSeries
        ElseIf MasterVchType = PurchaseVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries
        ElseIf MasterVchType = SalesVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.SalesSeries
        ElseIf MasterVchType = InternalChallanReceipt Then
            txtSeries.ListTextSeriesType = TextSeriesType.InternalChallanReceiptSeries
        ElseIf MasterVchType = InternalChallanIssue Then
            txtSeries.ListTextSeriesType = TextSeriesType.InternalChallanIssueSeries
        ElseIf MasterVchType = CreditNoteVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.CreditNoteSeries
        ElseIf MasterVchType = DebitNoteVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.DebitNoteSeries
        ElseIf MasterVchType = MaterialIssueVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.MaterialIssueToParty
            MasterVchType = MaterialIssueVchType
            tmpTesting = MaterialIssueVchType
        ElseIf MasterVchType = ProductionVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.ProductionSeries
            MasterVchType = ProductionVchType
            tmpTesting = ProductionVchType
        ElseIf MasterVchType = StockTransferVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.StockTransferSeries
            MasterVchType = StockTransferVchType
            tmpTesting = StockTransferVchType
        ElseIf MasterVchType = StockJournalVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.StockJournalSeries
            MasterVchType = StockJournalVchType
            tmpTesting = StockJournalVchType
        ElseIf MasterVchType = PurchaseRequisitionVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseRequisitionSeries
            MasterVchType = PurchaseRequisitionVchType
            tmpTesting = PurchaseRequisitionVchType

        ElseIf MasterVchType = IndentVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.IndentSeries
            MasterVchType = IndentVchType
            tmpTesting = IndentVchType

        ElseIf MasterVchType = SaleOrderVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.SaleOrderSeries
            MasterVchType = SaleOrderVchType
            tmpTesting = SaleOrderVchType
        ElseIf MasterVchType = PurchaseOrderVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseOrderSeries
            MasterVchType = PurchaseOrderVchType
            tmpTesting = PurchaseOrderVchType

        ElseIf MasterVchType = PhysicalStockVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.PStkVerificationSeries
            MasterVchType = PhysicalStockVchType
            tmpTesting = PhysicalStockVchType
        ElseIf MasterVchType = PackingListVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.PackingListSeries
            MasterVchType = PackingListVchType
            tmpTesting = PackingListVchType
        ElseIf MasterVchType = SaleQuotationVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.SaleQuotationSeries
            MasterVchType = SaleQuotationVchType
            tmpTesting = SaleQuotationVchType
        ElseIf MasterVchType = PurchaseQuotationVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseQuotationSeries
            MasterVchType = PurchaseQuotationVchType
            tmpTesting = PurchaseQuotationVchType
        ElseIf MasterVchType = MaterialRecvFromPartyVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.MaterialRecvFromParty
            MasterVchType = MaterialRecvFromPartyVchType
            tmpTesting = MaterialRecvFromPartyVchType
        ElseIf MasterVchType = JobWorkTransferVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.JobworkTransferSeries
            MasterVchType = JobWorkTransferVchType
            tmpTesting = JobWorkTransferVchType

        ElseIf MasterVchType = SalesVchType_Acc Then
            txtSeries.ListTextSeriesType = TextSeriesType.SalesSeries
            MasterVchType = SalesVchType
            tmpTesting = SalesVchType_Acc
        ElseIf MasterVchType = PurchaseVchType_Acc Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries
            MasterVchType = PurchaseVchType
            tmpTesting = PurchaseVchType_Acc


        ElseIf MasterVchType = GatePassInVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.GatePassInSeries
            MasterVchType = GatePassInVchType
            tmpTesting = GatePassInVchType
        ElseIf MasterVchType = GatePassOutVchType Then
            txtSeries.ListTextSeriesType = TextSeriesType.GatePassOutSeries
            MasterVchType = GatePassOutVchType
            tmpTesting = GatePassOutVchType
        ElseIf MasterVchType = WorkOrderVchtype Then
            txtSeries.ListTextSeriesType = TextSeriesType.WorkOrderSeries
            MasterVchType = WorkOrderVchtype
            tmpTesting = WorkOrderVchtype
        ElseIf MasterVchType = JobCardVchType Then
            ' Job cards use the OpenJobCardSeries list, not a series named after the voucher type.
            txtSeries.ListTextSeriesType = TextSeriesType.OpenJobCardSeries
            MasterVchType = JobCardVchType
            tmpTesting = JobCardVchType

        End If

        ' The series is fixed to "Opening" in both parts of the control. MasterSeriesName2Code is
        ' called with this text on every lookup until cmdOk_Click clears it after an editor
        ' closes.
        txtSeries.TextBox1.Text = "Opening"
        txtSeries.ListBox1.Text = "Opening"

        ' The type list is rebuilt on each load. An entry is added only when the running edition
        ' is at least the required one, any configuration switch is on and the current user has
        ' the transaction right. The comparisons with <= assume the edition constants rise with
        ' the edition level.
        txtVchType.ListBox1.Items.Clear()
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurcQuotation Then
            If ConfUserControl.TransactionDetails.Sale_Quotation Then txtVchType.ListBox1.Items.Add(CaptionFullSaleQuotation)
        End If
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurOrder Then
            If ConfUserControl.TransactionDetails.Sale_Order Then txtVchType.ListBox1.Items.Add(CaptionFullSaleOrder)
        End If

        If STANDARD_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Material_Issue Then txtVchType.ListBox1.Items.Add(CaptionFullDeliveryNote)
        End If
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcQuotation Then
            If ConfUserControl.TransactionDetails.Purchase_Quotation Then txtVchType.ListBox1.Items.Add(CaptionFullPurchaseQuotation)
        End If
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcOrder Then
            If ConfUserControl.TransactionDetails.Purchase_Order Then txtVchType.ListBox1.Items.Add(CaptionFullPurchaseOrder)
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem Then
            If ConfUserControl.TransactionDetails.Gate_Pass_Out Then txtVchType.ListBox1.Items.Add(CaptionFullGatePassOut)

        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem Then
            If ConfUserControl.TransactionDetails.Gate_Pass_In Then txtVchType.ListBox1.Items.Add(CaptionFullGatePassIn)
        End If
        If STANDARD_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Material_Receipt Then txtVchType.ListBox1.Items.Add(CaptionFullMaterialReceiptNote)
        End If

        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableIndent Then
            If ConfUserControl.TransactionDetails.Indent Then txtVchType.ListBox1.Items.Add(CaptionFullIndent)
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableWorkOrder And ConfInventoryVij.EnableManufactureFeatures Then
            If ConfUserControl.TransactionDetails.Work_Order Then txtVchType.ListBox1.Items.Add(CaptionFullWorkOrder)
        End If
        ' The two job card entries depend only on the configuration switch, with no edition or
        ' permission check. Of the two, only "Open Job Card Creation" is mapped to a type in
        ' txtVchType_Validated. Choosing the other one leaves MasterVchType as it was.
        If ConfInventoryVij.EnableJobCardNo Then
            txtVchType.ListBox1.Items.Add("Open Job Card Creation")
            txtVchType.ListBox1.Items.Add("Open Job Card Refences")
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableInternalChalanSystem Then
            ' The text added here must equal the literal that txtVchType_Validated compares
            ' against to select InternalChallanIssue.
            If ConfUserControl.TransactionDetails.Internal_Challan_Out Then txtVchType.ListBox1.Items.Add("Internal Challan Issue")
        End If

        ' A single space matches no caption. So if the type box is validated before a choice is
        ' made, MasterVchType stays as Load left it, and the voucher lookup runs for that type.
        txtVchType.TextBox1.Text = " "
        ' The date control gets the start of the books in the company's calendar, using the Roman
        ' form for Nepali-date companies. The same TextDateBefore property is read back as the
        ' voucher date by cmdOk_Click and txtDateNepali_Validated.
        If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then
            txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom_Roman
        Else
            txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom
        End If

    End Sub

    ''' <summary>
    ''' Resolves series, number and date to a voucher code and opens the editor for it. The button
    ''' is disabled first so that a second click or F2 cannot start another lookup while a dialog is
    ''' open. Each normal exit path enables it again.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        cmdOk.Enabled = False
        Dim tmpVchNo As String = ""
        Dim VchNo As String = txtVchNo.TextBox1.Text
        ' The typed number is right-aligned in 20 characters before lookup. For example, "45"
        ' becomes 18 spaces followed by "45". The number and date validators pad the same way, so
        ' all three query with the same key form.
        VchNo = VchNo.PadLeft(20, " ")

        ' GetVchCode_Series returns either the sentinel "NOVchFound" or the voucher code as text.
        ' The code is later turned into a number with Val, which reads leading digits and yields 0
        ' when there are none.
        tmpVchNo = C_MS.GetVchCode_Series(MasterVchType, C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType), VchNo, txtDateNepali.TextDateBefore())
        If tmpVchNo = "NOVchFound" Then
            ' YesNoClick is a shared result flag. It is cleared before the message box is shown.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Vch. Found."
            frmMsgOk.ShowDialog(Me)
            ' frmMsgOk is the default form instance. Disposing it after ShowDialog means the next
            ' reference creates a fresh instance with new labels and image.
            frmMsgOk.Dispose()
            cmdOk.Enabled = True
            cmdOk.Focus()
            Exit Sub
        Else
            ' This path ignores the voucher type entirely. It also keeps the "Opening" series
            ' text, unlike the editor path below.
            If tmpCalSalePrice = True Then
                Dim frm As New UpdateItmSPFromPurPrice
                frm.ModvchCode = Val(tmpVchNo)
                frm.ShowDialog()
                frm.Dispose()
                cmdOk.Enabled = True
            Else
                ' Only the first matching branch runs, so order matters. Branches that test
                ' tmpTesting catch the _Acc variants and the types Load tags. Branches that test
                ' MasterVchType catch types whose tmpTesting may still be 0. Each branch gives the
                ' editor its type, the series code recomputed from the series text and the numeric
                ' voucher code, then shows it modally and disposes it.
                If tmpTesting = SalesVchType_Acc Then
                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = 9
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf tmpTesting = PurchaseVchType_Acc Then
                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = PurchaseVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf tmpTesting = GatePassInVchType Then

                    Dim frm As frmGatePassInOut

                    frm = New frmGatePassInOut
                    frm.InventryVchtype = GatePassInVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf tmpTesting = GatePassOutVchType Then

                    Dim frm As frmGatePassInOut

                    frm = New frmGatePassInOut
                    frm.InventryVchtype = GatePassOutVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf tmpTesting = MaterialIssueVchType Then
                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = MaterialIssueVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf MasterVchType = InternalChallanIssue Then
                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = InternalChallanIssue
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf MasterVchType = InternalChallanReceipt Then
                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = InternalChallanReceipt
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf tmpTesting = WorkOrderVchtype Then


                    ' Work orders open in FrmWorkOrder rather than frmInventryVch; it gets the
                    ' same three values.
                    Dim frmworder As FrmWorkOrder = New FrmWorkOrder
                    frmworder.InventryVchtype = WorkOrderVchtype
                    frmworder.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frmworder.ModVchCode = Val(tmpVchNo)
                    frmworder.ShowDialog(Me)
                    frmworder.Dispose()
                ElseIf tmpTesting = JobWorkTransferVchType Then
                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = JobWorkTransferVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf tmpTesting = IndentVchType Then

                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = IndentVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf tmpTesting = StockTransferVchType Then
                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = StockTransferVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf tmpTesting = StockJournalVchType Then
                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = StockJournalVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf tmpTesting = ProductionVchType Then
                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = ProductionVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf tmpTesting = MaterialRecvFromPartyVchType Then
                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = MaterialRecvFromPartyVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf tmpTesting = PhysicalStockVchType Then
                    ' Physical stock vouchers open their own form, frmPhysicalStkTaking, with the
                    ' same three inputs.
                    Dim frm As frmPhysicalStkTaking
                    frm = New frmPhysicalStkTaking
                    frm.InventryVchtype = PhysicalStockVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf tmpTesting = PackingListVchType Then
                    Dim frm As frmVchPackingList
                    frm = New frmVchPackingList
                    frm.InventryVchtype = PackingListVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf tmpTesting = PurchaseRequisitionVchType Then

                    Dim frm As frmInventryVch

                    frm = New frmInventryVch
                    frm.InventryVchtype = PurchaseRequisitionVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf MasterVchType = JobCardVchType Then
                    ' Job cards open in frmJobCardCreation, matched on MasterVchType.
                    Dim frm As frmJobCardCreation
                    frm = New frmJobCardCreation
                    frm.InventryVchtype = JobCardVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf MasterVchType = ReceiptVchType Then
                    ' Receipt, payment, contra, journal, credit-note and debit-note vouchers open
                    ' in FrmAccountingVch. It takes the type through Vchtype, not InventryVchtype.
                    Dim frm As FrmAccountingVch

                    frm = New FrmAccountingVch
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.Vchtype = ReceiptVchType
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf MasterVchType = PaymentVchType Then
                    Dim frm As FrmAccountingVch

                    frm = New FrmAccountingVch
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.Vchtype = PaymentVchType
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf MasterVchType = ContraVchType Then
                    Dim frm As FrmAccountingVch

                    frm = New FrmAccountingVch
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.Vchtype = ContraVchType
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf MasterVchType = JournalVchType Then
                    Dim frm As FrmAccountingVch

                    frm = New FrmAccountingVch
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.Vchtype = JournalVchType
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf MasterVchType = CreditNoteVchType Then
                    Dim frm As FrmAccountingVch

                    frm = New FrmAccountingVch
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.Vchtype = CreditNoteVchType
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf MasterVchType = DebitNoteVchType Then
                    Dim frm As FrmAccountingVch

                    frm = New FrmAccountingVch
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.Vchtype = DebitNoteVchType
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf MasterVchType = PurchaseVchType Then

                ElseIf MasterVchType = 10 Then
                    Dim frm As frmInventryVch
                    frm = New frmInventryVch
                    frm.InventryVchtype = 10
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf MasterVchType = SalesVchType Then

                ElseIf MasterVchType = 3 Then
                    Dim frm As frmInventryVch
                    frm = New frmInventryVch
                    frm.InventryVchtype = 3
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf MasterVchType = SaleOrderVchType Then
                    Dim frm As frmInventryVch
                    frm = New frmInventryVch
                    frm.InventryVchtype = SaleOrderVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf MasterVchType = PurchaseOrderVchType Then
                    Dim frm As frmInventryVch
                    frm = New frmInventryVch
                    frm.InventryVchtype = PurchaseOrderVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()

                ElseIf MasterVchType = SaleQuotationVchType Then
                    Dim frm As frmInventryVch
                    frm = New frmInventryVch
                    frm.InventryVchtype = SaleQuotationVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()
                ElseIf MasterVchType = PurchaseQuotationVchType Then
                    Dim frm As frmInventryVch
                    frm = New frmInventryVch
                    frm.InventryVchtype = PurchaseQuotationVchType
                    frm.tmpSeriescode = C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType)
                    frm.ModVchCode = Val(tmpVchNo)
                    frm.ShowDialog(Me)
                    frm.Dispose()

                End If
                ' After any editor closes, the series text is cleared and its list shown, so the
                ' user has to pick a series again. Until then, lookups pass an empty series name
                ' to MasterSeriesName2Code. DoEvents lets the list and focus change be processed
                ' before OK is enabled again.
                txtSeries.TextBox1.Text = ""
                txtSeries.ListBox1.Visible = True
                txtSeries.Focus()
                Application.DoEvents()
                cmdOk.Enabled = True
                Application.DoEvents()
            End If
        End If

    End Sub

    Private Sub txtSeries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries.Load

    End Sub
    Private Sub txtSeries_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSeries.Text_KeyDown

    End Sub
    Private Sub txtSeries_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSeries.Validating

    End Sub
    Private Sub txtVchNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchNo.Load

    End Sub
    ''' <summary>
    ''' Looks up the date of the typed voucher number in the current type and series and shows it in
    ''' the date box. On "NOVchFound" it shows a message and moves focus back. It never sets
    ''' e.Cancel, so validation itself is not cancelled.
    ''' </summary>
    Private Sub txtVchNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtVchNo.Validating
        Dim tmpDateStr As String = Nothing
        Dim VchNo As String = txtVchNo.TextBox1.Text
        ' The padding is the same as in cmdOk_Click, so this lookup and the final one use the same
        ' key.
        VchNo = VchNo.PadLeft(20, " ")

        tmpDateStr = C_MS.GetLastDate_Series(MasterVchType, C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType), VchNo)

        '---- Not Found VchNo--------------
        If tmpDateStr = "NOVchFound" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No " & " Vch. Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtVchNo.Focus()
            Exit Sub
        Else
            ' Any value other than the sentinel is taken as the voucher's date text and written
            ' straight into the date box.
            txtDateNepali.TextBox1.Text = tmpDateStr
        End If
    End Sub

    Private Sub txtDateNepali_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateNepali.Load

    End Sub
    Private Sub txtDateNepali_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDateNepali.Text_Validvij

    End Sub

    ''' <summary>
    ''' Checks that the date entered belongs to the chosen voucher number. A mismatch only shows a
    ''' message and refocuses the date. cmdOk stays as it was, and cmdOk_Click repeats the check
    ''' through its own lookup.
    ''' </summary>
    Private Sub txtDateNepali_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateNepali.Validated
        Dim ValidStr As String = Nothing
        Dim VchNo As String = txtVchNo.TextBox1.Text
        VchNo = VchNo.PadLeft(20, " ")

        ' The date passed here comes from TextDateBefore(), the same accessor cmdOk_Click uses. So
        ' both checks see the same value.
        ValidStr = C_MS.GetCheckValidDate_ForModify(MasterVchType, C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType), VchNo, txtDateNepali.TextDateBefore())
        If ValidStr = "NOVchFound" Then
            ' YesNoClick is cleared before the message is shown, as in the other not-found paths.
            YesNoClick = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid Date for this Voucher Number."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtDateNepali.Focus()
            Exit Sub

        End If
    End Sub

    Private Sub txtVchType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchType.Load

    End Sub

    ''' <summary>
    ''' Maps the chosen caption to a voucher type, then fills in that type's last voucher number and
    ''' date and enables OK. The tests are independent Ifs, so the last matching caption wins. Text
    ''' that matches no caption leaves MasterVchType unchanged.
    ''' </summary>
    Private Sub txtVchType_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchType.Validated
        Dim tmpNo As String = Nothing
        ' cons is 0 and is passed as the third argument of the second GetLastVchNo_Series call,
        ' the same value as the literal in the first call.
        Const cons As Integer = 0

        If txtVchType.TextBox1.Text = CaptionFullSaleQuotation Then
            MasterVchType = SaleQuotationVchType


        End If

        If txtVchType.TextBox1.Text = CaptionFullSaleOrder Then
            MasterVchType = SaleOrderVchType
        End If

        If txtVchType.TextBox1.Text = CaptionFullDeliveryNote Then

            MasterVchType = MaterialIssueVchType

        End If
        If txtVchType.TextBox1.Text = CaptionFullPurchaseQuotation Then
            MasterVchType = PurchaseQuotationVchType

        End If

        If txtVchType.TextBox1.Text = CaptionFullPurchaseOrder Then
            MasterVchType = PurchaseOrderVchType
        End If

        If txtVchType.TextBox1.Text = CaptionFullGatePassOut Then

            MasterVchType = GatePassOutVchType

        End If
        If txtVchType.TextBox1.Text = CaptionFullGatePassIn Then
            MasterVchType = GatePassInVchType
        End If

        If txtVchType.TextBox1.Text = CaptionFullMaterialReceiptNote Then

            MasterVchType = MaterialRecvFromPartyVchType

        End If

        If txtVchType.TextBox1.Text = CaptionFullIndent Then

            MasterVchType = IndentVchType

        End If
        If txtVchType.TextBox1.Text = CaptionFullWorkOrder Then

            MasterVchType = WorkOrderVchtype

        End If
        If txtVchType.TextBox1.Text = "Open Job Card Creation" Then
            MasterVchType = JobCardVchType

        End If
        If txtVchType.TextBox1.Text = "Internal Challan Issue" Then
            MasterVchType = InternalChallanIssue

        End If
        ' The first call only tests whether the type and series hold any voucher. The result is
        ' compared with the sentinel and not shown.
        tmpNo = C_MS.GetLastVchNo_Series(MasterVchType, C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType), 0)

        ' tmpTesting is overwritten with MasterVchType every time this handler runs. An _Acc value
        ' set by Load survives only until the type box is validated.
        tmpTesting = MasterVchType

        If tmpNo = "NOVchFound" Then

            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Vch. Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' On failure, focus returns to the type box and cmdOk keeps its current state. If it
            ' was disabled, F2 and OK stay unavailable.
            txtVchType.Focus()
            Exit Sub

        Else

            ' This repeats the same query, since cons is 0, and puts the returned number in the
            ' number box.
            txtVchNo.TextBox1.Text = C_MS.GetLastVchNo_Series(MasterVchType, C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType), cons)

            ' The date is looked up with the number exactly as returned, before it is trimmed.
            ' Only the text shown in the box is trimmed afterwards. Example: a returned "   12" is
            ' looked up as "   12" and displayed as "12".
            txtDateNepali.TextBox1.Text = C_MS.GetLastDate_Series(MasterVchType, C_MS.MasterSeriesName2Code(txtSeries.TextBox1.Text, MasterVchType), txtVchNo.TextBox1.Text)
            txtVchNo.TextBox1.Text = Trim(txtVchNo.TextBox1.Text)
            ' This is the only place outside cmdOk_Click that enables OK, so a type with at least
            ' one voucher in the series must be validated before OK or F2 can run.
            cmdOk.Enabled = True

        End If
    End Sub
End Class
