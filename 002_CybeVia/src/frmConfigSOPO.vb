''' <summary>
''' Lets the user view and edit order settings for either sales orders or purchase orders, held in
''' GlobalConstant.ConfInventoryVij, with the public tempSOPO flag choosing which set. On load it
''' fills two pick lists and queries tran1 for existing vouchers of the chosen order type. If any
''' exist, the open-order field is locked to "Y". It then copies the stored settings into the
''' controls and shows only the rows that belong to the chosen mode. Saving reruns the same query,
''' writes the control values back into the same shared structure and closes the form. Button1 opens
''' frmConfigSalePurchQuotOrder for open-order details, and it is visible only while the open-order
''' field reads "Y".
''' </summary>
Public Class frmConfigSOPO
    ''' <summary>
    ''' True selects sales order mode and False selects purchase order mode. Load reads it, so the
    ''' caller must set it before the form is shown.
    ''' </summary>
    Public tempSOPO As Boolean
    ''' <summary>
    ''' Neither this field nor tempParameter is used here except to forward it to
    ''' frmConfigSalePurchQuotOrder when Button1 is clicked.
    ''' </summary>
    Public tempSaleMan As Boolean
    Public tempParameter As Boolean
    ''' <summary>
    ''' Copies the control values into the sales or purchase settings, depending on tempSOPO, and
    ''' then closes the form. F2 and Alt+S also reach this handler through the form's KeyDown.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim rsTemp As ADODB.Recordset
        Dim strSQLQuery As String = ""
        ' The query is the same one Load runs, so both handlers agree on whether orders of this
        ' type already exist.
        If tempSOPO = True Then
            strSQLQuery = "select * from tran1 where type=2 and vchtype=" & VoucherCategory.SalesOrder & ""
        Else
            strSQLQuery = "select * from tran1 where type=2 and vchtype=" & VoucherCategory.PurchaseOrder & ""
        End If

        rsTemp = New ADODB.Recordset
        rsTemp = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
        ' When matching rows exist, the open-order text is forced to "Y" before it is saved. The
        ' saved open-order flag therefore follows the data rather than the field.
        If rsTemp.RecordCount > 0 Then
            txtEnableOpenOrder.TextBox1.Text = "Y"
        End If

        If tempSOPO = True Then
            ' The list index is stored as a number in the order Load adds the items. For example,
            ' choosing "Consolidate" stores 1 and "References Based" stores 2.
            GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.ConsolidatePickingOrders = KpListDefault1.ListBox1.SelectedIndex
            GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.AutoCreateAdjOrdReference = MasterYesNo2TrueFalse(txtAutoCreateRef.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.ShowPendingOrderTillVchDate = MasterYesNo2TrueFalse(txtShowPending.TextBox1.Text)
            ' Stores 0 for "Automatic (Default)", 1 for "Always from Order" and 2 for "Always from
            ' Pricing Mode".
            GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.PickingOrderPrice = txtPickOrderPrice.ListBox1.SelectedIndex
            GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder = MasterYesNo2TrueFalse(txtEnableOpenOrder.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePaymentTerm = MasterYesNo2TrueFalse(txtEnablePaymentTerm.TextBox1.Text)
        Else
            GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POConsolidatePickingOrders = KpListDefault1.ListBox1.SelectedIndex
            GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POAutoCreateAdjOrdReference = MasterYesNo2TrueFalse(txtAutoCreateRef.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POShowPendingOrderTillVchDate = MasterYesNo2TrueFalse(txtShowPending.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POPickingOrderPrice = txtPickOrderPrice.ListBox1.SelectedIndex
            GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder = MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder = MasterYesNo2TrueFalse(txtEnableOpenOrder.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePaymentTerm = MasterYesNo2TrueFalse(txtEnablePaymentTerm.TextBox1.Text)
        End If

        ' These four restrictions are written in both modes, including those whose controls are
        ' hidden. Hidden controls still hold the text Load copied from these same fields, so that
        ' text is what gets written back.
        GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder = MasterYesNo2TrueFalse(txtRestrictSalesWOOrd.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder = MasterYesNo2TrueFalse(txtResPurChallanWOOrd.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSOModificationAfterSale = MasterYesNo2TrueFalse(txtResSOAfterSale.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPOModificationAfterPurc = MasterYesNo2TrueFalse(txtResPurOrdModifcation.TextBox1.Text)

        Close()
    End Sub

    ''' <summary>
    ''' Closes without saving, so any edits are discarded.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Close()
    End Sub
    ''' <summary>
    ''' Escape closes without saving. F2 or Alt+S runs the same save path as cmdSave.
    ''' </summary>
    Private Sub frmConfigSOPO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And e.Alt) Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigSOPO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The order of these items must match the indexes that are saved and restored, because
        ' only SelectedIndex is stored.
        txtPickOrderPrice.ListBox1.Items.Add("Automatic (Default)")
        txtPickOrderPrice.ListBox1.Items.Add("Always from Order")
        txtPickOrderPrice.ListBox1.Items.Add("Always from Pricing Mode")

        txtPickOrderPrice.TextBox1.Text = "Automatic (Default)"
        txtPickOrderPrice.ListBox1.SelectedIndex = 0

        KpListDefault1.ListBox1.Items.Add("As it is")
        KpListDefault1.ListBox1.Items.Add("Consolidate")
        KpListDefault1.ListBox1.Items.Add("References Based")
        KpListDefault1.ListBox1.SelectedIndex = 0
        ' The text part of the control mirrors the list's selected item, here "As it is" until the
        ' stored setting replaces it.
        KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text

        'Open Order Button Visible & Text Box Lock
        Dim rsTemp As ADODB.Recordset
        Dim strSQLQuery As String = ""
        If tempSOPO = True Then
            strSQLQuery = "select * from tran1 where type=2 and vchtype=" & VoucherCategory.SalesOrder & ""
        Else
            strSQLQuery = "select * from tran1 where type=2 and vchtype=" & VoucherCategory.PurchaseOrder & ""
        End If

        rsTemp = New ADODB.Recordset
        rsTemp = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
        ' If orders of this type already exist, the open-order field is locked at "Y" and the
        ' button is shown. Otherwise the field stays editable.
        If rsTemp.RecordCount > 0 Then
            txtEnableOpenOrder.TextListLocked = TextListLocked.LockTrue
            txtEnableOpenOrder.TextLocked = TextLocked.LockTrue
            txtEnableOpenOrder.TextBox1.Text = "Y"
            Button1.Visible = True
        Else
            txtEnableOpenOrder.TextListLocked = TextListLocked.LockFalse
            txtEnableOpenOrder.TextLocked = TextLocked.LockFalse
        End If

        If tempSOPO = True Then

            Label5.Visible = True
            txtRestrictSalesWOOrd.Visible = True

            ' Restores the stored index. A WinForms ListBox throws when SelectedIndex is set
            ' outside 0 to 2 for these three items, so the stored value must stay in that range.
            KpListDefault1.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.ConsolidatePickingOrders
            KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text
            txtAutoCreateRef.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.AutoCreateAdjOrdReference)
            txtShowPending.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.ShowPendingOrderTillVchDate)
            txtPickOrderPrice.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.PickingOrderPrice
            txtPickOrderPrice.TextBox1.Text = txtPickOrderPrice.ListBox1.Text

            txtEnablePaymentTerm.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePaymentTerm)

            ' In sales mode the purchase-only restriction rows are hidden.
            Label6.Visible = False
            txtResPurChallanWOOrd.Visible = False
            Label8.Visible = False
            txtResPurOrdModifcation.Visible = False

            KpTextBox1.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder)
            ' This overwrites the "Y" set above with the stored flag. The check after the branch
            ' then decides visibility and locking from this text.
            txtEnableOpenOrder.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderOpenOrder)
        Else

            ' In purchase mode the sales-only rows are hidden, and the purchase challan row is
            ' moved to fixed coordinates near the top.
            Label5.Visible = False
            txtRestrictSalesWOOrd.Visible = False
            Label7.Visible = False
            txtResSOAfterSale.Visible = False
            Label6.Visible = True
            txtResPurChallanWOOrd.Visible = True
            Label6.Location = New System.Drawing.Point(10, 53)
            txtResPurChallanWOOrd.Location = New System.Drawing.Point(295, 50)

            ' Same restoration as in sales mode, but using the purchase-order fields. The same 0
            ' to 2 range applies to both list indexes.
            KpListDefault1.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POConsolidatePickingOrders
            KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text
            txtAutoCreateRef.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POAutoCreateAdjOrdReference)
            txtShowPending.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POShowPendingOrderTillVchDate)
            txtPickOrderPrice.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.POPickingOrderPrice
            txtPickOrderPrice.TextBox1.Text = txtPickOrderPrice.ListBox1.Text
            KpTextBox1.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder)
            txtEnableOpenOrder.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderOpenOrder)
            txtEnablePaymentTerm.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePaymentTerm)
        End If

        txtRestrictSalesWOOrd.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSalesChallanWOOrder)
        txtResPurChallanWOOrd.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPurChallanWOOrder)
        txtResSOAfterSale.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.RestrictSOModificationAfterSale)
        txtResPurOrdModifcation.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.RestrictPOModificationAfterPurc)

        ' This is the final rule: the button shows only for "Y". Any other text hides the button
        ' and unlocks the field, even if it was locked earlier because orders exist.
        If txtEnableOpenOrder.TextBox1.Text = "Y" Then
            Button1.Visible = True
        Else
            Button1.Visible = False
            txtEnableOpenOrder.TextListLocked = TextListLocked.LockFalse
            txtEnableOpenOrder.TextLocked = TextLocked.LockFalse
        End If


    End Sub

    Private Sub txtPickOrderPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPickOrderPrice.Load

    End Sub

    Private Sub txtEnableOpenOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableOpenOrder.Load

    End Sub
    ''' <summary>
    ''' Opens the open-order configuration dialog for the current mode and passes on the two
    ''' forwarded flags.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' CompInfo.EnterKey_NotValid is set before the dialog opens.
        CompInfo.EnterKey_NotValid = True
        If tempSOPO = True Then
            ' The load type string tells the dialog which kind of open order it edits:
            ' "OpenSaleOrder" here and "OpenPurchOrder" in purchase mode.
            frmConfigSalePurchQuotOrder.loadtype = "OpenSaleOrder"

        Else
            frmConfigSalePurchQuotOrder.loadtype = "OpenPurchOrder"
        End If
        frmConfigSalePurchQuotOrder.tempSaleMan = tempSaleMan
        frmConfigSalePurchQuotOrder.tempParameter = tempParameter
        ' The dialog is shown modally with this form as its owner, so the lines below run only
        ' after it closes.
        frmConfigSalePurchQuotOrder.ShowDialog(Me)
        ' Disposing the default form instance means the next access creates a new one, so each
        ' opening starts from a fresh form.
        frmConfigSalePurchQuotOrder.Dispose()
        ' Moves focus to the payment-term field after the dialog returns.
        txtEnablePaymentTerm.Focus()
    End Sub
    ''' <summary>
    ''' Keeps the button's visibility in step with the open-order text as it changes.
    ''' </summary>
    Private Sub txtEnableOpenOrder_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableOpenOrder.Text_Change
        If txtEnableOpenOrder.TextBox1.Text = "Y" Then
            Button1.Visible = True

        Else
            Button1.Visible = False
        End If
    End Sub
    Private Sub txtEnableOpenOrder_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableOpenOrder.Text_KeyDown
        ' Pressing Enter on "Y" opens the dialog straight away. Pressing Enter on anything else
        ' hides the button.
        If e.KeyCode = Keys.Enter Then
            If txtEnableOpenOrder.TextBox1.Text = "Y" Then
                Button1.Visible = True
                Call Button1_Click(sender, e)

            Else
                Button1.Visible = False
            End If
        End If
    End Sub
End Class
