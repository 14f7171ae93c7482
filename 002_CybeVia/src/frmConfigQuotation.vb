''' <summary>
''' Lets the user edit either the sale or the purchase quotation settings held in
''' GlobalConstant.ConfInventoryVij, with tempQuotation choosing which set. Load fills the two pick
''' lists, queries tran1 for matching quotation vouchers to decide whether the open-quote field is
''' locked to "Y", and then copies the stored settings into the controls. Save runs the same query
''' again, copies the controls back into the in-memory settings and closes the form. When open-quote
''' is "Y", Button1 opens frmConfigSalePurchQuotOrder in the matching mode. Escape closes the form,
''' and Alt+S or F2 saves.
''' </summary>
Public Class frmConfigQuotation
    ''' <summary>
    ''' Must be set before the form loads, because Load reads it. True selects the sale fields and
    ''' the Rectype=2/vchtype=26 query; False selects the purchase fields and the
    ''' Rectype=17/vchtype=27 query.
    ''' </summary>
    Public tempQuotation As Boolean
    ''' <summary>
    ''' This and tempParameter are not read here except to pass them unchanged to
    ''' frmConfigSalePurchQuotOrder in Button1_Click.
    ''' </summary>
    Public tempSaleMan As Boolean
    Public tempParameter As Boolean
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim rs As New ADODB.Recordset
        Dim tempsql As String = ""
        If tempQuotation = True Then
            tempsql = "select * from tran1 where Rectype=2 and vchtype=26"
        Else
            tempsql = "select * from tran1 where Rectype=17 and vchtype=27"
        End If
        ' A RecordCount above zero means at least one matching quotation voucher already exists in
        ' tran1.
        rs = GlobalConstant.C_EQ.RunSqlQueryReturn(tempsql, 1)
        ' When such vouchers exist, the open-quote text is forced to "Y" before it is read below,
        ' so this setting cannot be saved as off.
        If rs.RecordCount > 0 Then
            txtEnableQuote.TextBox1.Text = "Y"
        End If
        rs.Close()
        If tempQuotation = True Then
            ' MasterYesNo2TrueFalse turns each Y/N field into a Boolean. The values go only into
            ' the shared configuration object; nothing here writes them to the database.
            GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableQuotaionRef = GlobalConstant.MasterYesNo2TrueFalse(txtQuotRefer.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.ShowPendingTillDate = GlobalConstant.MasterYesNo2TrueFalse(txtPendQuotTillDate.TextBox1.Text)
            ' The raw list index is stored: 0 is Automatic, 1 is Always from Quotation and 2 is
            ' Always from Pricing Mode, in the order Load adds them.
            GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.PriceQutationPick = txtPickingQuotPrice.ListBox1.SelectedIndex
            GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation = GlobalConstant.MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote = GlobalConstant.MasterYesNo2TrueFalse(txtEnableQuote.TextBox1.Text)
            ' The raw index is stored here too: 0 is As it is, 1 is Consolidate and 2 is
            ' References Based.
            GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableItemPickingFromSaleQuotation = KpListDefault1.ListBox1.SelectedIndex
        Else
            GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PQEnableQuotaionRef = GlobalConstant.MasterYesNo2TrueFalse(txtQuotRefer.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PQShowPendingTillDate = GlobalConstant.MasterYesNo2TrueFalse(txtPendQuotTillDate.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PQPriceQutationPick = txtPickingQuotPrice.ListBox1.SelectedIndex
            GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = GlobalConstant.MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote = GlobalConstant.MasterYesNo2TrueFalse(txtEnableQuote.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnableItemPickingFromPurchaseQuotation = KpListDefault1.ListBox1.SelectedIndex
        End If
        Me.Close()
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub frmConfigQuotation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' The shortcut reuses the save handler directly, so saving by key also closes the form.
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigQuotation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order of these items fixes what each stored index means, so reordering them changes
        ' how existing settings are read.
        txtPickingQuotPrice.ListBox1.Items.Add("Automatic (Default)")
        txtPickingQuotPrice.ListBox1.Items.Add("Always from Quotation")
        txtPickingQuotPrice.ListBox1.Items.Add("Always from Pricing Mode")
        txtPickingQuotPrice.TextBox1.Text = "Automatic (Default)"
        txtPickingQuotPrice.ListBox1.SelectedIndex = 0
        KpListDefault1.ListBox1.Items.Add("As it is")
        KpListDefault1.ListBox1.Items.Add("Consolidate")
        KpListDefault1.ListBox1.Items.Add("References Based")
        KpListDefault1.ListBox1.SelectedIndex = 0
        ' The visible text box mirrors the selected list item, because the control shows TextBox1
        ' rather than the list.
        KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text
        Dim rs As New ADODB.Recordset
        Dim tempsql As String = ""
        If tempQuotation = True Then
            tempsql = "select * from tran1 where Rectype=2 and vchtype=26"
        Else
            tempsql = "select * from tran1 where Rectype=17 and vchtype=27"
        End If
        rs = GlobalConstant.C_EQ.RunSqlQueryReturn(tempsql, 1)
        ' Existing vouchers lock the open-quote field at "Y" and show the detail button. The
        ' stored setting is still applied afterwards at the lines further down.
        If rs.RecordCount > 0 Then
            txtEnableQuote.TextListLocked = TextListLocked.LockTrue
            txtEnableQuote.TextLocked = TextLocked.LockTrue
            txtEnableQuote.TextBox1.Text = "Y"
            Button1.Visible = True
        Else
            txtEnableQuote.TextListLocked = TextListLocked.LockFalse
            txtEnableQuote.TextLocked = TextLocked.LockFalse
        End If
        rs.Close()
        If tempQuotation = True Then
            txtQuotRefer.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableQuotaionRef)
            txtPendQuotTillDate.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.ShowPendingTillDate)
            ' The stored index is assigned directly, so a value outside 0 to 2 makes the ListBox
            ' throw an ArgumentOutOfRangeException.
            txtPickingQuotPrice.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.PriceQutationPick
            txtPickingQuotPrice.TextBox1.Text = txtPickingQuotPrice.ListBox1.Text
            KpTextBox1.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation)
            ' This overwrites the "Y" that may have been set above with the stored setting.
            txtEnableQuote.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationOpenQuote)
            KpListDefault1.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableItemPickingFromSaleQuotation
            KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text
        Else
            txtQuotRefer.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PQEnableQuotaionRef)
            txtPendQuotTillDate.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PQShowPendingTillDate)
            txtPickingQuotPrice.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PQPriceQutationPick
            txtPickingQuotPrice.TextBox1.Text = txtPickingQuotPrice.ListBox1.Text
            KpTextBox1.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation)
            txtEnableQuote.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationOpenQuote)
            KpListDefault1.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnableItemPickingFromPurchaseQuotation
            KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text
        End If
        ' Button visibility and locking are recomputed from the final text. An "N" here unlocks
        ' the field even if vouchers were found earlier.
        If txtEnableQuote.TextBox1.Text = "Y" Then
            Button1.Visible = True
        Else
            Button1.Visible = False
        End If
        If txtEnableQuote.TextBox1.Text = "N" Then
            txtEnableQuote.TextListLocked = TextListLocked.LockFalse
            txtEnableQuote.TextLocked = TextLocked.LockFalse
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        CompInfo.EnterKey_NotValid = True
        If tempQuotation = True Then
            ' The loadtype string tells the detail form whether it is editing sale or purchase
            ' open-quote settings.
            frmConfigSalePurchQuotOrder.loadtype = "OpenSaleQuote"
        Else
            frmConfigSalePurchQuotOrder.loadtype = "OpenPurchQuote"
        End If
        frmConfigSalePurchQuotOrder.tempSaleMan = tempSaleMan
        frmConfigSalePurchQuotOrder.tempParameter = tempParameter
        ' The detail form is shown modally with this form as owner. Disposing the default instance
        ' afterwards means the next access creates a fresh one.
        frmConfigSalePurchQuotOrder.ShowDialog(Me)
        frmConfigSalePurchQuotOrder.Dispose()
        ' Focus goes back to Save so that Enter or F2 can follow straight away.
        cmdSave.Focus()
    End Sub

    ''' <summary>
    ''' Keeps the detail button in step with the field as the user changes it between Y and N.
    ''' </summary>
    Private Sub txtEnableQuote_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableQuote.Text_Change
        If txtEnableQuote.TextBox1.Text = "Y" Then
            Button1.Visible = True
        Else
            Button1.Visible = False
        End If
    End Sub

    Private Sub txtEnableQuote_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableQuote.Text_KeyDown
        ' Pressing Enter on a "Y" value opens the detail dialog at once, so the user does not have
        ' to click the button.
        If e.KeyCode = Keys.Enter Then
            If txtEnableQuote.TextBox1.Text = "Y" Then
                Button1.Visible = True
                Button1_Click(sender, e)
            Else
                Button1.Visible = False
            End If
        End If
    End Sub
End Class
