''' <summary>
''' Shows a list of transaction kinds a user can open in the "Opening" series, then hands the chosen
''' one to another form. On load the list gets only the entries allowed by the current edition, the
''' inventory configuration flags and the user's transaction permissions. On save (button, F2 or
''' Alt+S) the selected text is compared with each caption in turn, and the first match acts on the
''' public Type field. Type 0 opens an entry screen preset with the series name, title, voucher type
''' and series code. Type 1 opens frmRepFilter with a report ID. The callers set Type before showing
''' this form, and each target form's fields are assigned before its ShowDialog call.
''' </summary>
Public Class frmOpenPendingRefPop
    ''' <summary>
    ''' Selects the action in cmdSave_Click: 0 opens an entry form and 1 opens a report filter. For
    ''' most entries any other value does nothing and leaves this popup open. "Open Job Card
    ''' Refences" is the exception: its Else branch sends every non-zero value to the report.
    ''' </summary>
    Public Type As Integer

    ''' <summary>
    ''' Escape closes the popup. Alt+S or F2 runs the same path as the save button, and the key
    ''' arguments are passed on as its EventArgs.
    ''' </summary>
    Private Sub frmOpenPendingRefPop_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' F2 triggers save whatever modifiers are held, while S needs Alt. `And`/`Or` here
        ' evaluate both sides, which is harmless because they only read flags.
        If (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Clicking this label closes the popup without opening anything.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the list in a fixed order. Each entry needs the edition threshold (STANDARD_Edition or
    ''' ERP_Edition not above CurrentEdition, so a higher edition includes the lower ones), its
    ''' ConfInventoryVij feature flag where one is tested, and the user's TransactionDetails
    ''' permission. The text added for each entry must equal the text cmdSave_Click compares
    ''' against, or choosing it does nothing.
    ''' </summary>
    Private Sub frmOpenPendingRefPop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Clearing first keeps a repeated load from listing entries twice.
        KpListDefault1.ListBox1.Items.Clear()
        If (STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnableSalePurcQuotation = True Then
            If ConfUserControl.TransactionDetails.Sale_Quotation = True Then
                KpListDefault1.ListBox1.Items.Add(CaptionFullSaleQuotation)
            End If
        End If
        If (STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnableSalePurOrder = True Then
            If ConfUserControl.TransactionDetails.Sale_Order = True Then
                KpListDefault1.ListBox1.Items.Add(CaptionFullSaleOrder)
            End If
        End If
        ' Delivery notes have no feature flag, so they depend only on the edition and the
        ' Material_Issue permission.
        If (STANDARD_Edition <= CurrentEdition) Then
            If ConfUserControl.TransactionDetails.Material_Issue = True Then
                KpListDefault1.ListBox1.Items.Add(CaptionFullDeliveryNote)
            End If
        End If
        If (STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnablePurcQuotation = True Then
            If ConfUserControl.TransactionDetails.Purchase_Quotation = True Then
                KpListDefault1.ListBox1.Items.Add(CaptionFullPurchaseQuotation)
            End If
        End If
        If (STANDARD_Edition <= CurrentEdition) And ConfInventoryVij.EnablePurcOrder = True Then
            If ConfUserControl.TransactionDetails.Purchase_Order = True Then
                KpListDefault1.ListBox1.Items.Add(CaptionFullPurchaseOrder)
            End If
        End If

        ' Gate pass out and gate pass in share the EnableGatePassSystem flag but have separate
        ' permissions, so a user may see just one of them.
        If (ERP_Edition <= CurrentEdition) And ConfInventoryVij.EnableGatePassSystem = True Then
            If ConfUserControl.TransactionDetails.Gate_Pass_Out = True Then
                KpListDefault1.ListBox1.Items.Add(CaptionFullGatePassOut)
            End If
        End If
        If (ERP_Edition <= CurrentEdition) And ConfInventoryVij.EnableGatePassSystem = True Then
            If ConfUserControl.TransactionDetails.Gate_Pass_In = True Then
                KpListDefault1.ListBox1.Items.Add(CaptionFullGatePassIn)
            End If
        End If

        ' Material receipt, like delivery note, is gated only by edition and permission.
        If (STANDARD_Edition <= CurrentEdition) Then
            If ConfUserControl.TransactionDetails.Material_Receipt = True Then
                KpListDefault1.ListBox1.Items.Add(CaptionFullMaterialReceiptNote)
            End If
        End If
        If (ERP_Edition <= CurrentEdition) And ConfInventoryVij.EnableIndent = True Then
            If ConfUserControl.TransactionDetails.Indent = True Then
                KpListDefault1.ListBox1.Items.Add(CaptionFullIndent)
            End If
        End If

        ' Work orders need both EnableWorkOrder and EnableManufactureFeatures in addition to the
        ' ERP edition and permission.
        If (ERP_Edition <= CurrentEdition) And ConfInventoryVij.EnableWorkOrder = True And ConfInventoryVij.EnableManufactureFeatures = True Then
            If ConfUserControl.TransactionDetails.Work_Order = True Then
                KpListDefault1.ListBox1.Items.Add(CaptionFullWorkOrder)
            End If
        End If

        ' Both job card entries depend only on EnableJobCardNo, with no edition or permission
        ' check, and are always added as a pair. These literals must match the ones compared in
        ' cmdSave_Click character for character.
        If ConfInventoryVij.EnableJobCardNo = True Then
            KpListDefault1.ListBox1.Items.Add("Open Job Card Creation")
            KpListDefault1.ListBox1.Items.Add("Open Job Card Refences")
        End If
        ' Internal challan checks only the Internal_Challan_Out permission after the edition and
        ' flag.
        If (ERP_Edition <= CurrentEdition) And ConfInventoryVij.EnableInternalChalanSystem = True Then
            If ConfUserControl.TransactionDetails.Internal_Challan_Out = True Then
                KpListDefault1.ListBox1.Items.Add("Internal Challan Issue")
            End If
        End If
        ' Puts a single space in the selection text instead of an item, so no entry starts out
        ' selected.
        KpListDefault1.TextBox1.Text = " "
    End Sub

    ''' <summary>
    ''' Tests the selected text against each caption in list order. A Type 0 match writes the target
    ''' form's series label, tmpSeriesName, title, InventryVchtype and tmpSeriescode, then shows it
    ''' modally. A Type 1 match sets frmRepFilter.ReportID and shows that. Either way the shown form
    ''' is disposed, this popup closes and Exit Sub stops further comparisons. With no match, or a
    ''' Type outside 0 and 1, nothing happens and the popup stays open.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        KpListDefault1.Focus()
        ' Example: choosing the sale quotation with Type 0 opens frmInventryVch with voucher type
        ' 26 and series code 1375. With Type 1 it opens the "SaleQuotationListOpen" report filter
        ' instead.
        If KpListDefault1.TextBox1.Text = CaptionFullSaleQuotation Then
            If Type = 0 Then
                frmInventryVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                frmInventryVch.tmpSeriesName = "Opening"
                frmInventryVch.KpBackScreen1.lblTitle.Text = "Add Sale Quotation Voucher"
                frmInventryVch.InventryVchtype = 26
                ' SelectVchSeriesCode is a shared variable. It is set before being copied into the
                ' form and keeps this value after the dialog closes.
                SelectVchSeriesCode = 1375
                frmInventryVch.tmpSeriescode = SelectVchSeriesCode
                frmInventryVch.ShowDialog()
                ' Disposing the default instance after the modal dialog returns means the next
                ' reference through the VB default-form mechanism creates a fresh form. Values set
                ' on the old one do not carry over.
                frmInventryVch.Dispose()
                ' Closing and leaving at once keeps the remaining caption tests from running.
                Me.Close()
                Exit Sub
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "SaleQuotationListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
                Exit Sub
            End If
        End If
        ' Sale order pairs voucher type 12 with series code 1289, or report "SaleOrderListOpen".
        If KpListDefault1.TextBox1.Text = CaptionFullSaleOrder Then
            If Type = 0 Then
                frmInventryVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                frmInventryVch.tmpSeriesName = "Opening"
                frmInventryVch.KpBackScreen1.lblTitle.Text = "Add Sale Order Voucher"
                frmInventryVch.InventryVchtype = 12
                SelectVchSeriesCode = 1289
                frmInventryVch.tmpSeriescode = SelectVchSeriesCode
                frmInventryVch.ShowDialog()
                frmInventryVch.Dispose()
                Me.Close()
                Exit Sub
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "SaleOrderListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
                Exit Sub
            End If
        End If
        ' Delivery note pairs voucher type 11 with series code 1291, or report "MatIssueListOpen".
        If KpListDefault1.TextBox1.Text = CaptionFullDeliveryNote Then
            If Type = 0 Then
                frmInventryVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                frmInventryVch.tmpSeriesName = "Opening"
                frmInventryVch.KpBackScreen1.lblTitle.Text = "Add Delivery Note Voucher"
                frmInventryVch.InventryVchtype = 11
                SelectVchSeriesCode = 1291
                frmInventryVch.tmpSeriescode = SelectVchSeriesCode
                frmInventryVch.ShowDialog()
                frmInventryVch.Dispose()
                Me.Close()
                Exit Sub
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "MatIssueListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
                Exit Sub
            End If
        End If
        ' Purchase quotation pairs voucher type 27 with series code 1485.
        If KpListDefault1.TextBox1.Text = CaptionFullPurchaseQuotation Then
            If Type = 0 Then
                frmInventryVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                frmInventryVch.tmpSeriesName = "Opening"
                frmInventryVch.KpBackScreen1.lblTitle.Text = "Add Purchase Quotation Voucher"
                frmInventryVch.InventryVchtype = 27
                SelectVchSeriesCode = 1485
                frmInventryVch.tmpSeriescode = SelectVchSeriesCode
                frmInventryVch.ShowDialog()
                frmInventryVch.Dispose()
                Me.Close()
                Exit Sub
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "PurchQuotationListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
                Exit Sub
            End If
        End If
        ' Purchase order pairs voucher type 13 with series code 1290.
        If KpListDefault1.TextBox1.Text = CaptionFullPurchaseOrder Then
            If Type = 0 Then
                frmInventryVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                frmInventryVch.tmpSeriesName = "Opening"
                frmInventryVch.KpBackScreen1.lblTitle.Text = "Add Purchase Order Voucher"
                frmInventryVch.InventryVchtype = 13
                SelectVchSeriesCode = 1290
                frmInventryVch.tmpSeriescode = SelectVchSeriesCode
                frmInventryVch.ShowDialog()
                frmInventryVch.Dispose()
                Me.Close()
                Exit Sub
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "PurchOrderListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
                Exit Sub
            End If
        End If
        ' Gate passes open frmGatePassInOut, not frmInventryVch. Out and in use the same form and
        ' are told apart only by InventryVchtype 29 versus 28 and series codes 1487 versus 1486.
        If KpListDefault1.TextBox1.Text = CaptionFullGatePassOut Then
            If Type = 0 Then
                frmGatePassInOut.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                frmGatePassInOut.tmpSeriesName = "Opening"
                frmGatePassInOut.KpBackScreen1.lblTitle.Text = "Add Gate Pass Out Voucher"
                frmGatePassInOut.InventryVchtype = 29
                SelectVchSeriesCode = 1487
                frmGatePassInOut.tmpSeriescode = SelectVchSeriesCode
                frmGatePassInOut.ShowDialog()
                frmGatePassInOut.Dispose()
                Me.Close()
                Exit Sub
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "GatePassOutListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
                Exit Sub
            End If
        End If
        If KpListDefault1.TextBox1.Text = CaptionFullGatePassIn Then
            If Type = 0 Then
                frmGatePassInOut.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                frmGatePassInOut.tmpSeriesName = "Opening"
                frmGatePassInOut.KpBackScreen1.lblTitle.Text = "Add Gate Pass IN Voucher"
                frmGatePassInOut.InventryVchtype = 28
                SelectVchSeriesCode = 1486
                frmGatePassInOut.tmpSeriescode = SelectVchSeriesCode
                frmGatePassInOut.ShowDialog()
                frmGatePassInOut.Dispose()
                Me.Close()
                Exit Sub
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "GatePassInListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
                Exit Sub
            End If
        End If
        ' Material receipt pairs voucher type 4 with series code 1374.
        If KpListDefault1.TextBox1.Text = CaptionFullMaterialReceiptNote Then
            If Type = 0 Then
                frmInventryVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                frmInventryVch.tmpSeriesName = "Opening"
                frmInventryVch.KpBackScreen1.lblTitle.Text = "Add Material Receipt Note Voucher"
                frmInventryVch.InventryVchtype = 4
                SelectVchSeriesCode = 1374
                frmInventryVch.tmpSeriescode = SelectVchSeriesCode
                frmInventryVch.ShowDialog()
                frmInventryVch.Dispose()
                Me.Close()
                Exit Sub
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "MatRetListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
                Exit Sub
            End If
        End If
        ' Indent pairs voucher type 31 with series code 1488.
        If KpListDefault1.TextBox1.Text = CaptionFullIndent Then
            If Type = 0 Then
                frmInventryVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                frmInventryVch.tmpSeriesName = "Opening"
                frmInventryVch.KpBackScreen1.lblTitle.Text = "Add Indent Voucher"
                frmInventryVch.InventryVchtype = 31
                SelectVchSeriesCode = 1488
                frmInventryVch.tmpSeriescode = SelectVchSeriesCode
                frmInventryVch.ShowDialog()
                frmInventryVch.Dispose()
                Me.Close()
                Exit Sub
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "IndentListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
                Exit Sub
            End If
        End If
        ' Work orders go to FrmWorkOrder with voucher type 30 and series code 1490. The same field
        ' names are set as on the other entry forms.
        If KpListDefault1.TextBox1.Text = CaptionFullWorkOrder Then
            If Type = 0 Then
                FrmWorkOrder.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                FrmWorkOrder.tmpSeriesName = "Opening"
                FrmWorkOrder.KpBackScreen1.lblTitle.Text = "Add Work Order Voucher"
                FrmWorkOrder.InventryVchtype = 30
                SelectVchSeriesCode = 1490
                FrmWorkOrder.tmpSeriescode = SelectVchSeriesCode
                FrmWorkOrder.ShowDialog()
                FrmWorkOrder.Dispose()
                Me.Close()
                Exit Sub
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "WorkOrderListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
                Exit Sub
            End If
        End If
        ' Here tmpSeriescode is assigned before InventryVchtype. Both are still set before
        ' ShowDialog, so the order between them does not matter for this code.
        If KpListDefault1.TextBox1.Text = "Open Job Card Creation" Then
            If Type = 0 Then
                frmJobCardCreation.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                frmJobCardCreation.tmpSeriesName = "Opening"
                frmJobCardCreation.KpBackScreen1.lblTitle.Text = "Job Card Creation Add"
                SelectVchSeriesCode = 1489
                frmJobCardCreation.tmpSeriescode = SelectVchSeriesCode
                frmJobCardCreation.InventryVchtype = 42
                frmJobCardCreation.ShowDialog()
                frmJobCardCreation.Dispose()
                Me.Close()
                Exit Sub
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "JobCardCreationListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
                Exit Sub
            End If
        End If
        ' Sets the shared EnterKey_NotValid flag to True before opening anything, and nothing here
        ' resets it. Type 0 shows FrmOpnJobCardOpenRef owned by this popup. Every other value uses
        ' a new frmRepFilter instance rather than the default one, so ReportID "OJCOpeningRef"
        ' does not touch the default form's state.
        If KpListDefault1.TextBox1.Text = "Open Job Card Refences" Then
            EnterKey_NotValid = True
            If Type = 0 Then
                FrmOpnJobCardOpenRef.ShowDialog(Me)
                FrmOpnJobCardOpenRef.Dispose()
            Else
                Dim frm As New frmRepFilter
                frm.ReportID = "OJCOpeningRef"
                frm.ShowDialog()
                frm.Dispose()
            End If
            Me.Close()
        ElseIf KpListDefault1.TextBox1.Text = "Internal Challan Issue" Then
            If Type = 0 Then
                frmInventryVch.KpBackScreen1.lblTitleSeries.Text = "Series Name : Opening"
                frmInventryVch.tmpSeriesName = "Opening"
                frmInventryVch.KpBackScreen1.lblTitle.Text = "Add Internal Challan Issue Voucher"
                frmInventryVch.InventryVchtype = 40
                SelectVchSeriesCode = 1491
                frmInventryVch.tmpSeriescode = SelectVchSeriesCode
                frmInventryVch.ShowDialog()
                frmInventryVch.Dispose()
                Me.Close()
            ElseIf Type = 1 Then
                frmRepFilter.ReportID = "IntChallanOutListOpen"
                frmRepFilter.ShowDialog()
                frmRepFilter.Dispose()
                Me.Close()
            End If
        End If
    End Sub

    Private Sub KpListDefault1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListDefault1.Text_KeyDown

    End Sub
End Class
