''' <summary>
''' Edits the "open voucher" options for one of four voucher kinds: sale order, purchase order, sale
''' quotation or purchase quotation. The caller sets loadtype, and optionally tempSaleMan and
''' tempParameter, before the form loads. On Load, loadtype picks one structure in ConfInventoryVij,
''' and its Boolean flags are shown as "Y"/"N" text, with its list choices shown as list indexes. On
''' Load, if tran1 already holds matching rows, the options that are "Y" are locked. Save checks the
''' Party, Item, Qty and Price answers, writes them back into the same structure and closes the
''' form.
''' </summary>
Public Class frmConfigSalePurchQuotOrder
    'Yes no is shown as Y and N in Form.
    Public loadtype As String
    Public tempSaleMan, tempParameter As Boolean
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' The And operators here do not short-circuit, so all four texts are always read. The save
        ' is refused only when every one of the four is exactly "N".
        If txtParty.TextBox1.Text = "N" And _
            txtItem.TextBox1.Text = "N" And _
            txtQty.TextBox1.Text = "N" And _
            txtPrice.TextBox1.Text = "N" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = " Don't save the form. Atleast one option should yes. "
            frmMsgOk.ShowDialog(Me)
            ' frmMsgOk is the form's default instance. Once it is disposed, the next reference to
            ' frmMsgOk in any handler gets a fresh instance, so each warning starts clean.
            frmMsgOk.Dispose()
            txtParty.Focus()
            Exit Sub
        End If

        ' Counts the "Y" answers among the same four options. The Salesman answer is not counted
        ' here.
        Dim TempCount As Integer
        TempCount = 0

        If txtParty.TextBox1.Text = "Y" Then TempCount = TempCount + 1
        If txtItem.TextBox1.Text = "Y" Then TempCount = TempCount + 1
        If txtQty.TextBox1.Text = "Y" Then TempCount = TempCount + 1
        If txtPrice.TextBox1.Text = "Y" Then TempCount = TempCount + 1

        ' Together with the all-"N" check, this lets a save go through only when at most one of
        ' the four options is "Y". For example, Party "Y" and Price "Y" give TempCount 2, and the
        ' save is refused.
        If TempCount > 1 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Only One Option Is Allowed To Be Used As Open Voucher."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtParty.Focus()
            Exit Sub
        End If

        ' This alert is only informational. No Exit Sub follows, so the save continues with the
        ' "Same Salesman Parties" choice kept.
        If txtParty.TextBox1.Text = "Y" And txtPartyList.TextBox1.Text = "Same Salesman Parties" Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "This Features Will Be Useable For Primary Salesman Master And Only If Salesman Is Enabled Voucher Wise."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        ' loadtype picks the structure to write, mirroring the branches in Load. For any other
        ' loadtype nothing is written, but the form still closes. The list choices are stored as
        ' SelectedIndex values, so their meaning depends on the item order built in Load.
        If loadtype = "OpenSaleOrder" Then
            ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty = MasterYesNo2TrueFalse(txtParty.TextBox1.Text)
            ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderItem = MasterYesNo2TrueFalse(txtItem.TextBox1.Text)
            ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderQty = MasterYesNo2TrueFalse(txtQty.TextBox1.Text)
            ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderPrice = MasterYesNo2TrueFalse(txtPrice.TextBox1.Text)
            ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderSalesMan = MasterYesNo2TrueFalse(txtSalesMan.TextBox1.Text)
            ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = txtPartyList.ListBox1.SelectedIndex
            ConfInventoryVij.udtInvSaleOrderDet.SaleOrderItemList = txtItemList.ListBox1.SelectedIndex
        ElseIf loadtype = "OpenPurchOrder" Then
            ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderParty = MasterYesNo2TrueFalse(txtParty.TextBox1.Text)
            ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderItem = MasterYesNo2TrueFalse(txtItem.TextBox1.Text)
            ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderQty = MasterYesNo2TrueFalse(txtQty.TextBox1.Text)
            ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderPrice = MasterYesNo2TrueFalse(txtPrice.TextBox1.Text)
            ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderSalesMan = MasterYesNo2TrueFalse(txtSalesMan.TextBox1.Text)
            ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList = txtPartyList.ListBox1.SelectedIndex
            ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderItemList = txtItemList.ListBox1.SelectedIndex
        ElseIf loadtype = "OpenSaleQuote" Then
            ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationParty = MasterYesNo2TrueFalse(txtParty.TextBox1.Text)
            ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationItem = MasterYesNo2TrueFalse(txtItem.TextBox1.Text)
            ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationQty = MasterYesNo2TrueFalse(txtQty.TextBox1.Text)
            ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationPrice = MasterYesNo2TrueFalse(txtPrice.TextBox1.Text)
            ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationSalesMan = MasterYesNo2TrueFalse(txtSalesMan.TextBox1.Text)
            ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = txtPartyList.ListBox1.SelectedIndex
            ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationItemList = txtItemList.ListBox1.SelectedIndex
        ElseIf loadtype = "OpenPurchQuote" Then
            ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationParty = MasterYesNo2TrueFalse(txtParty.TextBox1.Text)
            ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationItem = MasterYesNo2TrueFalse(txtItem.TextBox1.Text)
            ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationQty = MasterYesNo2TrueFalse(txtQty.TextBox1.Text)
            ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationPrice = MasterYesNo2TrueFalse(txtPrice.TextBox1.Text)
            ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationSalesMan = MasterYesNo2TrueFalse(txtSalesMan.TextBox1.Text)
            ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList = txtPartyList.ListBox1.SelectedIndex
            ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationItemList = txtItemList.ListBox1.SelectedIndex
        End If
        ' Closing is the only step after writing. The new settings exist only in the
        ' ConfInventoryVij structures at this point.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes without saving. Alt+S or F2 call the Save handler directly, so the same checks
    ''' run as for the button.
    ''' </summary>
    Private Sub frmConfigSalePurchQuotOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigSalePurchQuotOrder_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim TempSQl As String

        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' The order of items matters because Save stores and Load restores them by position: 0 is
        ' "All Parties" and 1 is "Same Group Parties". Index 2, "Same Salesman Parties", exists
        ' only when tempSaleMan is True.
        txtPartyList.ListBox1.Items.Clear()
        txtPartyList.ListBox1.Items.Add("All Parties")
        txtPartyList.ListBox1.Items.Add("Same Group Parties")
        If tempSaleMan Then txtPartyList.ListBox1.Items.Add("Same Salesman Parties")

        ' The item list has fixed positions: 0 is "All Items" and 1 is "Same Group Items".
        txtItemList.ListBox1.Items.Clear()
        txtItemList.ListBox1.Items.Add("All Items")
        txtItemList.ListBox1.Items.Add("Same Group Items")

        ' Each branch fills the title and all five Y/N fields from the matching structure. It then
        ' selects the stored list index and copies the selected item's text into the visible text
        ' box.
        If loadtype = "OpenSaleOrder" Then
            lblTitle.Text = "Open Sale Order Configuration"
            txtParty.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderParty)
            txtItem.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderItem)
            txtQty.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderQty)
            txtPrice.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderPrice)
            txtSalesMan.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderSalesMan)
            txtPartyList.ListBox1.SelectedIndex = ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList
            txtPartyList.TextBox1.Text = txtPartyList.ListBox1.Text
            txtItemList.ListBox1.SelectedIndex = ConfInventoryVij.udtInvSaleOrderDet.SaleOrderItemList
            txtItemList.TextBox1.Text = txtItemList.ListBox1.Text
        ElseIf loadtype = "OpenPurchOrder" Then
            lblTitle.Text = "Open Purchase Order Configuration"
            txtParty.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderParty)
            txtItem.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderItem)
            txtQty.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderQty)
            txtPrice.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderPrice)
            txtSalesMan.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderSalesMan)
            txtPartyList.ListBox1.SelectedIndex = ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList
            txtPartyList.TextBox1.Text = txtPartyList.ListBox1.Text
            txtItemList.ListBox1.SelectedIndex = ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderItemList
            txtItemList.TextBox1.Text = txtItemList.ListBox1.Text
        ElseIf loadtype = "OpenSaleQuote" Then
            lblTitle.Text = "Open Sale Quotation Configuration"
            txtParty.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationParty)
            txtItem.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationItem)
            txtQty.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationQty)
            txtPrice.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationPrice)
            txtSalesMan.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationSalesMan)
            txtPartyList.ListBox1.SelectedIndex = ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList
            txtPartyList.TextBox1.Text = txtPartyList.ListBox1.Text
            txtItemList.ListBox1.SelectedIndex = ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationItemList
            txtItemList.TextBox1.Text = txtItemList.ListBox1.Text
        ElseIf loadtype = "OpenPurchQuote" Then
            lblTitle.Text = "Open Purchase Quotation Configuration"
            txtParty.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationParty)
            txtItem.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationItem)
            txtQty.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationQty)
            txtPrice.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationPrice)
            txtSalesMan.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationSalesMan)
            txtPartyList.ListBox1.SelectedIndex = ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList
            txtPartyList.TextBox1.Text = txtPartyList.ListBox1.Text
            txtItemList.ListBox1.SelectedIndex = ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationItemList
            txtItemList.TextBox1.Text = txtItemList.ListBox1.Text

        End If
        ' This uses the same rule as the Text_Change handlers below, applied again so the party
        ' and item lists match the loaded values. A list is shown only when its option is "Y".
        If txtParty.TextBox1.Text = "Y" Then
            txtPartyList.Visible = True
        Else
            txtPartyList.Visible = False
        End If
        If txtItem.TextBox1.Text = "Y" Then
            txtItemList.Visible = True
        Else
            txtItemList.Visible = False
        End If
        ' tempParameter alone decides whether the Price option is shown. Label5 is enabled or
        ' disabled along with it.
        If tempParameter Then
            txtPrice.Visible = True
            Label5.Enabled = True
        Else
            txtPrice.Visible = False
            Label5.Enabled = False
        End If


        ' Builds the query for tran1 rows with type=2 and the voucher type that matches loadtype.
        ' The rows are only checked for existence further down.
        Dim cn As New ADODB.Recordset
        TempSQl = ""
        If loadtype = "OpenSaleOrder" Then
            TempSQl = "select * from tran1 where type=2 and vchtype=" & VchType.Sales_Order & ""
        ElseIf loadtype = "OpenPurchOrder" Then
            TempSQl = "select * from tran1 where type=2 and vchtype=" & VchType.Purchase_Order & ""
        ElseIf loadtype = "OpenSaleQuote" Then
            TempSQl = "select * from tran1 where type=2 and vchtype=" & VchType.Sales_Quotation & ""
        ElseIf loadtype = "OpenPurchQuote" Then
            TempSQl = "select * from tran1 where type=2 and vchtype=" & VchType.Purchase_Quotation & ""
        End If

        cn = C_EQ.RunSqlQueryReturn(TempSQl, 1)

        ' When any matching row exists, each of the four options currently set to "Y" is locked in
        ' both its text and list parts. Options set to "N" stay editable, and the Salesman option
        ' is never locked here.
        If cn.RecordCount > 0 Then
            If txtParty.TextBox1.Text = "Y" Then txtParty.TextListLocked = TextListLocked.LockTrue
            If txtParty.TextBox1.Text = "Y" Then txtParty.TextLocked = TextLocked.LockTrue

            If txtItem.TextBox1.Text = "Y" Then txtItem.TextListLocked = TextListLocked.LockTrue
            If txtItem.TextBox1.Text = "Y" Then txtItem.TextLocked = TextLocked.LockTrue

            If txtPrice.TextBox1.Text = "Y" Then txtPrice.TextListLocked = TextListLocked.LockTrue
            If txtPrice.TextBox1.Text = "Y" Then txtPrice.TextLocked = TextLocked.LockTrue

            If txtQty.TextBox1.Text = "Y" Then txtQty.TextListLocked = TextListLocked.LockTrue
            If txtQty.TextBox1.Text = "Y" Then txtQty.TextLocked = TextLocked.LockTrue
        End If
    End Sub

    ''' <summary>
    ''' Clicking Label4 closes the form the same way as Escape, without running the Save checks or
    ''' writing anything.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub txtParty_Load(sender As Object, e As EventArgs) Handles txtParty.Load

    End Sub

    ''' <summary>
    ''' Shows the party list only while Party reads "Y", so the list choice is offered only when it
    ''' applies.
    ''' </summary>
    Private Sub txtParty_Text_Change(sender As Object, e As EventArgs) Handles txtParty.Text_Change
        If txtParty.TextBox1.Text = "Y" Then
            txtPartyList.Visible = True
        Else
            txtPartyList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the item list only while Item reads "Y", the same rule used for the party list.
    ''' </summary>
    Private Sub txtItem_Text_Change(sender As Object, e As EventArgs) Handles txtItem.Text_Change
        If txtItem.TextBox1.Text = "Y" Then
            txtItemList.Visible = True
        Else
            txtItemList.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Raises the control to the top of the z-order when it gets focus, so overlapping controls do
    ''' not cover it while it is in use.
    ''' </summary>
    Private Sub txtPartyList_GotFocus(sender As Object, e As EventArgs) Handles txtPartyList.GotFocus
        txtPartyList.BringToFront()
    End Sub

    ''' <summary>
    ''' Same as for the party list: brings the item list to the front when it gets focus.
    ''' </summary>
    Private Sub txtItemList_GotFocus(sender As Object, e As EventArgs) Handles txtItemList.GotFocus
        txtItemList.BringToFront()
    End Sub
End Class
