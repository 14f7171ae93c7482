' Configures the voucher-type settings screen for whichever voucher type is chosen in the series
' tree. OriginalPosition1 first hides every control and resets label widths. It then runs one
' loader per voucher type and shows the controls that every type shares. The Y/N fields for QC and
' first-stage raw-material allocation show a button only while their text is "Y", and pressing
' Enter on "Y" opens the matching modal dialog at once. Several fields pull themselves to the
' front of the z-order when they get focus.
Imports System.Data.OleDb
Partial Public Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives every setting label a fixed height of 20 and one of three widths: 230, 172 or 325.
    ''' OriginalPosition1 calls this before any voucher-type loader runs, so each type starts from
    ''' the same widths.
    ''' </summary>
    Private Sub LableSize()
        Label3.Size = New System.Drawing.Point(230, 20)
        lblAddFld.Size = New System.Drawing.Point(230, 20)
        lblItemDescr.Size = New System.Drawing.Point(230, 20)
        lblAutoRound.Size = New System.Drawing.Point(230, 20)
        lblEnableSettle.Size = New System.Drawing.Point(230, 20)
        lblSepBilling.Size = New System.Drawing.Point(230, 20)
        lblEnableSelnoviaPOS.Size = New System.Drawing.Point(230, 20)
        lblZeroValue.Size = New System.Drawing.Point(230, 20)
        Label4.Size = New System.Drawing.Point(230, 20)
        lblPrintAfterSaving.Size = New System.Drawing.Point(230, 20)
        lblPrintBarcode.Size = New System.Drawing.Point(230, 20)
        Label27.Size = New System.Drawing.Point(230, 20)
        lblInvVchPrint.Size = New System.Drawing.Point(230, 20)
        Label22.Size = New System.Drawing.Point(230, 20)
        Label23.Size = New System.Drawing.Point(230, 20)
        Label18.Size = New System.Drawing.Point(230, 20)
        Label20.Size = New System.Drawing.Point(230, 20)
        Label21.Size = New System.Drawing.Point(230, 20)

        Label14.Size = New System.Drawing.Point(230, 20)
        Label7.Size = New System.Drawing.Point(172, 20)
        Label15.Size = New System.Drawing.Point(172, 20)
        lblDefDate.Size = New System.Drawing.Point(172, 20)
        lblItmDiscount.Size = New System.Drawing.Point(172, 20)
        lblItmMark.Size = New System.Drawing.Point(172, 20)
        lblItmSorting.Size = New System.Drawing.Point(172, 20)
        Label19.Size = New System.Drawing.Point(172, 20)
        Label16.Size = New System.Drawing.Point(172, 20)

        lblShowGrp.Size = New System.Drawing.Point(325, 20)
        Label6.Size = New System.Drawing.Point(325, 20)
        lblTransport.Size = New System.Drawing.Point(325, 20)
        lblItmMrp.Size = New System.Drawing.Point(325, 20)
        lblSkipItm.Size = New System.Drawing.Point(325, 20)
        Label5.Size = New System.Drawing.Point(325, 20)
        Label13.Size = New System.Drawing.Point(325, 20)
        Label17.Size = New System.Drawing.Point(325, 20)
        Label24.Size = New System.Drawing.Point(325, 20)
        Label25.Size = New System.Drawing.Point(325, 20)

    End Sub
    ''' <summary>
    ''' Rebuilds the screen for the voucher type named by NodeID. The name is matched against exact
    ''' node captions, not loader names: "Work Order" runs Load_Job_Card, "Job Card" runs
    ''' Load_Open_Job_Card, and "Physical Stock Taking" runs Load_Stock_Verification. If no case
    ''' matches, no loader runs, but the shared controls below are still shown.
    ''' </summary>
    Private Sub OriginalPosition1(ByVal NodeID As String)
        ' Hide first and resize second, so the loader chosen below decides which controls show for
        ' this type.
        AllVisibleFalse()
        LableSize()
        Dim TabU As Integer = 6
        Dim TabL As Integer = 6
        Dim TabH As Integer = 7
        Dim TabLi As Integer = 360
        ' Shown by default before the dispatch. Cases that hide it do so after their loader, so
        ' their False is the final value. For example, NodeID "Receipt" runs Load_Receipt and
        ' leaves cmdSetGrid hidden, while "Sales" leaves it visible.
        cmdSetGrid.Visible = True
        Select Case NodeID
            Case "Sales Quotations"
                Load_Sales_Quotations()
            Case "Sales Orders"
                Load_Sales_Orders()
            Case "Delivery Note"
                Load_Delivery_Note()
            Case "Sales"
                Load_Sales()
            Case "Sales Return"
                Load_Sales_Return()
            Case "Purchase Quotations"
                Load_Purchase_Quotations()
            Case "Purchase Orders"
                Load_Purchase_Orders()
            Case "Material Receipt Note"
                Load_Material_Receipt_Note()
            Case "Job Work Transfer"
                Load_Job_Work_Transfer()
            Case "Purchase Return"
                Load_Purchase_Return()
            Case "Purchase"
                Load_Purchase()
            Case "Receipt"
                Load_Receipt()
                cmdSetGrid.Visible = False
            Case "Payment"
                Load_Payment()
                cmdSetGrid.Visible = False
            Case "Journal"
                Load_Journal()
                cmdSetGrid.Visible = False
            Case "Contra"
                Load_Contra()
                cmdSetGrid.Visible = False
            Case "Debit Note (W/o Qty.)"
                Load_Debit_Note()
                cmdSetGrid.Visible = False
            Case "Credit Note (W/o Qty.)"
                Load_Credit_Note()
                cmdSetGrid.Visible = False
            Case "Stock Transfer"
                Load_Stock_Transfer()
            Case "Stock Journal"
                Load_Stock_Journal()
            Case "Production Voucher"
                Load_Production_Voucher()
            Case "Un-Assemble Voucher"
                Load_Un_Assemble_Voucher()
            Case "Physical Stock Taking"
                Load_Stock_Verification()
                cmdSetGrid.Visible = False
            Case "Packing List"
                Load_Packing_List()
            Case "Gate Pass IN"
                Load_Gate_Pass_IN()
            Case "Gate Pass Out"
                Load_Gate_Pass_Out()
            Case "Indent"
                Load_Indent()
            Case "Work Order"
                Load_Job_Card()
                cmdSetGrid.Visible = False
            Case "Job Card"
                Load_Open_Job_Card()
                cmdSetGrid.Visible = False
            Case "Internal Challan Issue"
                Internal_Challan_Issue()
            Case "Internal Challan Receipt"
                Internal_Challan_Receipt()
        End Select
        ' Shared controls are shown after the loader for every voucher type. This overrides any
        ' hiding done earlier, including by AllVisibleFalse.
        TabControl1.Visible = True
        cmdSave.Visible = True
        cmdQuit.Visible = True
        KpGroup2.Visible = True
        lblVchSeries.Visible = True
        ' Opens the first tab and puts the cursor in txtNumberType. The pending window messages
        ' are then processed so the rebuilt layout paints before control returns.
        TabControl1.SelectTab(0)
        txtNumberType.Focus()
        Application.DoEvents()


    End Sub

    Private Sub lblVchSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVchSeries.Click

    End Sub

    Private Sub txtEnableQC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableQC.Load

    End Sub

    ''' <summary>
    ''' cmdQC is visible only when the field text is exactly "Y". Any other text, empty included,
    ''' hides it.
    ''' </summary>
    Private Sub txtEnableQC_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableQC.Text_Change
        If txtEnableQC.TextBox1.Text = "Y" Then
            cmdQC.Visible = True
        Else
            cmdQC.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The voucher type is taken from the parent of the selected tree node. Packing List opens the
    ''' gross-weight dialog instead of the QC dialog.
    ''' </summary>
    Private Sub cmdQC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQC.Click
        If SeriesTV.SelectedNode.Parent.Text <> "Packing List" Then
            ' Set before the QC dialog opens; the Packing List branch leaves it untouched.
            CompInfo.EnterKey_NotValid = True
            ' Maps the parent caption to a type code for the QC dialog. Material Receipt Note
            ' gives 4, Stock Transfer 5, Stock Journal 8 and Purchase 2. Any other caption gives
            ' 6, so a Sales parent, for example, sends 6.
            If SeriesTV.SelectedNode.Parent.Text = "Material Receipt Note" Then
                frmConfigQCVch.VoucherType = 4
            ElseIf SeriesTV.SelectedNode.Parent.Text = "Stock Transfer" Then
                frmConfigQCVch.VoucherType = 5
            ElseIf SeriesTV.SelectedNode.Parent.Text = "Stock Journal" Then
                frmConfigQCVch.VoucherType = 8
            ElseIf SeriesTV.SelectedNode.Parent.Text = "Purchase" Then
                frmConfigQCVch.VoucherType = 2
            Else
                frmConfigQCVch.VoucherType = 6
            End If
            ' Shown modally, so the lines that follow run only after the dialog closes. The dialog
            ' is then disposed.
            frmConfigQCVch.ShowDialog()
            frmConfigQCVch.Dispose()
            ' Focus goes to the first of three fields that is visible for the current voucher
            ' type. If none is visible, focus stays where it was.
            If txtNotionalField.Visible = True Then
                txtNotionalField.Focus()
            ElseIf EnableVchNotes.Visible = True Then
                EnableVchNotes.Focus()
            ElseIf txtDefVchDate.Visible = True Then
                txtDefVchDate.Focus()
            End If
        Else
            ' The Packing List path shows the gross-weight dialog modally, disposes it, then
            ' always focuses txtInputMRP.
            frmPackingGrossWeight.ShowDialog()
            frmPackingGrossWeight.Dispose()
            txtInputMRP.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Key code 13 is Enter. With "Y", the button is made visible and the QC dialog opens straight
    ''' away, so Enter both confirms the field and opens its settings. With any other text, the
    ''' button is hidden and no dialog opens.
    ''' </summary>
    Private Sub txtEnableQC_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableQC.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableQC.TextBox1.Text = "Y" Then
                cmdQC.Visible = True
                ' Passes the KeyDown sender and arguments through as the click arguments.
                ' cmdQC_Click does not read them.
                cmdQC_Click(sender, e)
            Else
                cmdQC.Visible = False
            End If
        End If
    End Sub

    Private Sub txtAllocationFirstStageRawMaterial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAllocationFirstStageRawMaterial.Load

    End Sub

    ''' <summary>
    ''' Same rule as the QC field: the allocation button shows only while the text is exactly "Y".
    ''' </summary>
    Private Sub txtAllocationFirstStageRawMaterial_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAllocationFirstStageRawMaterial.Text_Change
        If txtAllocationFirstStageRawMaterial.TextBox1.Text = "Y" Then
            cmdAllocationFirstStageRawMaterial.Visible = True
        Else
            cmdAllocationFirstStageRawMaterial.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter on "Y" reveals the allocation button and opens its dialog at once. Any other text
    ''' hides the button.
    ''' </summary>
    Private Sub txtAllocationFirstStageRawMaterial_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAllocationFirstStageRawMaterial.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtAllocationFirstStageRawMaterial.TextBox1.Text = "Y" Then
                cmdAllocationFirstStageRawMaterial.Visible = True
                cmdAllocationFirstStageRawMaterial_Click(sender, e)
            Else
                cmdAllocationFirstStageRawMaterial.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the job-card allocation dialog modally and disposes it. Focus then goes to Button1
    ''' whatever the voucher type.
    ''' </summary>
    Private Sub cmdAllocationFirstStageRawMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllocationFirstStageRawMaterial.Click
            FrmOpnJobCardVch.ShowDialog()
            FrmOpnJobCardVch.Dispose()
            Button1.Focus()
    End Sub

    Private Sub txtItmDiscount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmDiscount.Load

    End Sub

    Private Sub txtItmMarkup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItmMarkup.Load

    End Sub

    ''' <summary>
    ''' Each of the focus handlers below brings its control to the top of the z-order, so it draws
    ''' over overlapping sibling controls while being edited.
    ''' </summary>
    Private Sub txtDefVchDate_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefVchDate.GotFocus
        txtDefVchDate.BringToFront()
    End Sub
    ''' <summary>
    ''' Handles focus arriving through the control's Text_GotFocus event as well as its own
    ''' GotFocus. Focus by either route lifts the control.
    ''' </summary>
    Private Sub txtDefVchDate_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefVchDate.Text_GotFocus
        txtDefVchDate.BringToFront()
    End Sub

    ''' <summary>
    ''' Same front-raising for the item discount field, for both focus events.
    ''' </summary>
    Private Sub txtSpcItmDis_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcItmDis.GotFocus
        txtSpcItmDis.BringToFront()
    End Sub
    Private Sub txtSpcItmDis_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcItmDis.Text_GotFocus
        txtSpcItmDis.BringToFront()
    End Sub


    ''' <summary>
    ''' Same front-raising for the item markup field.
    ''' </summary>
    Private Sub txtSpcItmMarkup_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcItmMarkup.GotFocus
        txtSpcItmMarkup.BringToFront()
    End Sub
    Private Sub txtSpcItmMarkup_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSpcItmMarkup.Text_GotFocus
        txtSpcItmMarkup.BringToFront()
    End Sub

    ''' <summary>
    ''' Same front-raising for the item-sorting list.
    ''' </summary>
    Private Sub txtListItemSorting_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtListItemSorting.GotFocus
        txtListItemSorting.BringToFront()
    End Sub
    Private Sub txtListItemSorting_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtListItemSorting.Text_GotFocus
        txtListItemSorting.BringToFront()
    End Sub

    ''' <summary>
    ''' Same front-raising for KpListDefault2. Both of its focus events are handled as with the
    ''' fields above.
    ''' </summary>
    Private Sub KpListDefault2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault2.GotFocus
        KpListDefault2.BringToFront()
    End Sub
    Private Sub KpListDefault2_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault2.Text_GotFocus
        KpListDefault2.BringToFront()
    End Sub

End Class
