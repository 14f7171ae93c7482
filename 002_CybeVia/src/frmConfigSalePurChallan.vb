''' <summary>
''' Edits either the sale-challan or the purchase-challan settings held in
''' GlobalConstant.ConfInventoryVij, choosing the side from tempSalePurChallan. The load handler
''' fills the two pick lists, shows the rows for the chosen side and copies the stored values into
''' the controls. It converts booleans with MasterTrueFalse2YesNo and turns integer settings into
''' list indexes. The save handler reads the same controls back through MasterYesNo2TrueFalse and
''' SelectedIndex into the same fields, then closes the form. Several controls serve both sides, so
''' the flag must be set before the form loads and stay unchanged until saving.
''' </summary>
Public Class frmConfigSalePurChallan

    ''' <summary>
    ''' True selects the sale side and False the purchase side; as a Boolean field it starts False,
    ''' so a caller that never sets it gets the purchase layout and fields.
    ''' </summary>
    Public tempSalePurChallan As Boolean

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        ' The six controls written in this branch are shared by both sides; the flag decides
        ' whether they feed udtInvSaleChalanDet or udtInvPurchaseChalanDet, mirroring the branch
        ' in the load handler.
        If tempSalePurChallan = True Then
            'Sale
            GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.ConsolidatePickingChallan = KpListDefault1.ListBox1.SelectedIndex
            GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.AutoCreateAdjChallanRef = GlobalConstant.MasterYesNo2TrueFalse(txtAutoCreateReference.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.ShowPendingChallanPick = GlobalConstant.MasterYesNo2TrueFalse(txtShowPendingChallan.TextBox1.Text)
            ' Likewise 0 is "Automatic (Default)", 1 "Always from Order" and 2 "Always from
            ' Pricing Mode".
            GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.PickingChallanPrice = txtPickChallanPrice.ListBox1.SelectedIndex
            GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnablePendingSaleChallan = GlobalConstant.MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictChallanAfterSales = GlobalConstant.MasterYesNo2TrueFalse(txtRistrictChalaAfterSalePurchase.TextBox1.Text)

        Else
            ' purchase
            GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCConsolidatePickingChallan = KpListDefault1.ListBox1.SelectedIndex
            GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCAutoCreateAdjChallanRef = GlobalConstant.MasterYesNo2TrueFalse(txtAutoCreateReference.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCShowPendingChallanPick = GlobalConstant.MasterYesNo2TrueFalse(txtShowPendingChallan.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCPickingChallanPrice = txtPickChallanPrice.ListBox1.SelectedIndex
            GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.EnablePendingPurchChallan = GlobalConstant.MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictChallanAfterPurchase = GlobalConstant.MasterYesNo2TrueFalse(txtRistrictChalaAfterSalePurchase.TextBox1.Text)

        End If

        ' These eight settings are written on every save whatever the mode; controls hidden in the
        ' current mode still hold the text the load handler put into them, so their fields receive
        ' that text converted back rather than being skipped.
        GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnableDelevryNoteBeforeSale = GlobalConstant.MasterYesNo2TrueFalse(txtDNBeforeSale.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnableDelevryNoteAfterSale = GlobalConstant.MasterYesNo2TrueFalse(txtDNAfterSale.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSalesWOChallan = GlobalConstant.MasterYesNo2TrueFalse(txtSalesWOChallan.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurcWOChallan = GlobalConstant.MasterYesNo2TrueFalse(txtPurchaseWOChallan.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSaleReturnWOChallan = GlobalConstant.MasterYesNo2TrueFalse(txtSaleRetWOChallan.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurReturnWOChallan = GlobalConstant.MasterYesNo2TrueFalse(txtPurRetWOChallan.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.SkipDefPriceSaleChallan = GlobalConstant.MasterYesNo2TrueFalse(txtSkipPriceSaleChallan.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.SkipDefPricePurcChallan = GlobalConstant.MasterYesNo2TrueFalse(txtSkipDefPricePurChallan.TextBox1.Text)

        ' The edited values end up only in the ConfInventoryVij structures; nothing in this form
        ' stores them anywhere else before closing.
        Me.Close()

    End Sub


    Private Sub frmConfigSalePurChallan_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' VB gives And priority over Or, so this reads as S with Alt, or F2 alone; Escape has
        ' already closed the form and matches neither key, so it never saves.
        If e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigSalePurChallan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Items are added in the order both list settings use as index values; this must run
        ' before any SelectedIndex assignment below, because an index beyond the item count throws
        ' ArgumentOutOfRangeException.
        txtPickChallanPrice.ListBox1.Items.Add("Automatic (Default)")
        txtPickChallanPrice.ListBox1.Items.Add("Always from Order")
        txtPickChallanPrice.ListBox1.Items.Add("Always from Pricing Mode")
        ' This default caption is overwritten later in both branches from the stored setting.
        txtPickChallanPrice.TextBox1.Text = "Automatic (Default)"
        txtPickChallanPrice.ListBox1.SelectedIndex = 0
        KpListDefault1.ListBox1.Items.Add("As it is")
        KpListDefault1.ListBox1.Items.Add("Consolidate")
        KpListDefault1.ListBox1.Items.Add("References Based")
        KpListDefault1.ListBox1.SelectedIndex = 0
        KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text


        ' Each branch shows the rows for its own side, hides the other side's, fills the shared
        ' controls from that side's structure and retitles Label3 to match.
        If tempSalePurChallan = True Then

            txtSalesWOChallan.Visible = True
            Label6.Visible = True
            txtSaleRetWOChallan.Visible = True
            Label7.Visible = True
            txtSkipPriceSaleChallan.Visible = True
            ' The delivery-note rows for Label14 and Label15 are hidden in both modes, yet their
            ' values are still loaded and saved.
            Label14.Visible = False
            txtDNBeforeSale.Visible = False
            Label15.Visible = False
            txtDNAfterSale.Visible = False


            Label5.Visible = False
            txtPurchaseWOChallan.Visible = False
            Label13.Visible = False
            txtPurRetWOChallan.Visible = False
            Label8.Visible = False
            txtSkipDefPricePurChallan.Visible = False

            KpListDefault1.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.ConsolidatePickingChallan
            KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text

            txtAutoCreateReference.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.AutoCreateAdjChallanRef)
            txtShowPendingChallan.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.ShowPendingChallanPick)
            ' A stored value other than -1 that lies outside 0 to 2 makes this assignment throw;
            ' -1 clears the selection.
            txtPickChallanPrice.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.PickingChallanPrice
            ' The caption copies the selected item's text so what is shown matches the index the
            ' save handler will store.
            txtPickChallanPrice.TextBox1.Text = txtPickChallanPrice.ListBox1.Text
            KpTextBox1.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnablePendingSaleChallan)
            Label3.Text = "Restirct Challan Modification After Sales"
            txtRistrictChalaAfterSalePurchase.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictChallanAfterSales)
        Else

            Label1.Visible = False
            txtSalesWOChallan.Visible = False
            Label6.Visible = False
            txtSaleRetWOChallan.Visible = False
            Label7.Visible = False
            txtSkipPriceSaleChallan.Visible = False
            Label14.Visible = False
            txtDNBeforeSale.Visible = False
            Label15.Visible = False
            txtDNAfterSale.Visible = False


            Label5.Visible = True
            txtPurchaseWOChallan.Visible = True
            ' Purchase rows are placed at fixed positions: labels at x 10, controls at x 388, each
            ' label 3 pixels lower than its control, with rows 26 to 27 pixels apart.
            Label5.Location = New Point(10, 58)
            txtPurchaseWOChallan.Location = New Point(388, 55)
            Label13.Visible = True
            txtPurRetWOChallan.Visible = True
            Label13.Location = New Point(10, 84)
            txtPurRetWOChallan.Location = New Point(388, 81)
            Label8.Visible = True
            txtSkipDefPricePurChallan.Visible = True
            Label8.Location = New Point(10, 111)
            txtSkipDefPricePurChallan.Location = New Point(388, 108)


            KpListDefault1.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCConsolidatePickingChallan
            KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text
            txtAutoCreateReference.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCAutoCreateAdjChallanRef)
            txtShowPendingChallan.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCShowPendingChallanPick)
            txtPickChallanPrice.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.PCPickingChallanPrice
            txtPickChallanPrice.TextBox1.Text = txtPickChallanPrice.ListBox1.Text
            KpTextBox1.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.EnablePendingPurchChallan)
            Label3.Text = "Restirct Challan Modification After Purchase"
            txtRistrictChalaAfterSalePurchase.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictChallanAfterPurchase)
        End If

        ' Runs after the branch, so all eight controls get their stored values even when hidden;
        ' the unconditional writes in the save handler depend on this.
        txtDNBeforeSale.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnableDelevryNoteBeforeSale)
        txtDNAfterSale.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnableDelevryNoteAfterSale)
        txtSalesWOChallan.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSalesWOChallan)
        txtPurchaseWOChallan.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurcWOChallan)
        txtSaleRetWOChallan.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.RestrictSaleReturnWOChallan)
        txtPurRetWOChallan.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.RestrictPurReturnWOChallan)
        txtSkipPriceSaleChallan.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.SkipDefPriceSaleChallan)
        txtSkipDefPricePurChallan.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.SkipDefPricePurcChallan)

    End Sub

    ''' <summary>
    ''' Closes without writing any setting, unlike the save path.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

End Class
