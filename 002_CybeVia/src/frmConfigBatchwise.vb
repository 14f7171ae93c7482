''' <summary>
''' Lets the user view and change the batch-wise inventory settings held in the shared
''' ConfInventoryVij.udtInvBatchDet structure. On load it fills the option lists and copies each
''' setting into its input control: Boolean flags become Y/N text, and the numeric codes 0 to 2
''' become list captions. Saving reverses that mapping into the same structure and closes the form.
''' Text_Change handlers show or hide dependent controls, and when a parent option is turned off
''' they force the child values to "N" or the price count to "1". The column-configuration button
''' writes the same values before it opens its dialog, so those writes stay in the structure even if
''' the form is later closed without saving.
''' </summary>
Public Class frmConfigBatchwise

    ''' <summary>
    ''' Closes without writing anything back, so edits made in the controls are dropped.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes without saving. Alt+S or F2 runs the same save routine as the save button, and
    ''' that routine also closes the form.
    ''' </summary>
    Private Sub frmConfigBatchwise_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Keys.S And e.Alt is a Boolean And here, so both the key and the Alt modifier must be
        ' present.
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Sets list defaults first and then overwrites them from the stored codes. A stored code
    ''' outside 0 to 2 therefore leaves the default caption showing, and a later save writes that
    ''' default's code back.
    ''' </summary>
    Private Sub frmConfigBatchwise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The item order gives each caption a list index equal to its stored code (Full Date 0,
        ' Month-Year 1, Not Required 2). The load and save mappings below rely on exactly these
        ' captions.
        txtBatchManuDate.ListBox1.Items.Add("Full Date Format")
        txtBatchManuDate.ListBox1.Items.Add("Month-Year Format")
        txtBatchManuDate.ListBox1.Items.Add("Not Required")

        txtBatchManuDate.ListBox1.SelectedIndex = 0
        txtBatchManuDate.TextBox1.Text = "Full Date Format"

        txtBatchExpiry.ListBox1.Items.Add("Full Date Format")
        txtBatchExpiry.ListBox1.Items.Add("Month-Year Format")
        txtBatchExpiry.ListBox1.Items.Add("Not Required")

        txtBatchExpiry.ListBox1.SelectedIndex = 0
        txtBatchExpiry.TextBox1.Text = "Full Date Format"

        ' The order Allow, Don't Allow, Allow with Warning matches the codes 0, 1 and 2 that are
        ' stored in AllowIssuedExpired. Index 2 is the default until the stored value is applied.
        txtAllowIssueExpire.ListBox1.Items.Add("Allow")
        txtAllowIssueExpire.ListBox1.Items.Add("Don't Allow")
        txtAllowIssueExpire.ListBox1.Items.Add("Allow with Warning")

        txtAllowIssueExpire.ListBox1.SelectedIndex = 2
        txtAllowIssueExpire.TextBox1.Text = "Allow with Warning"

        ' Uses the same three captions and code order as the expired-issue list, applied to
        ' AllowNegativeStk.
        txtAllowNegStk.ListBox1.Items.Add("Allow")
        txtAllowNegStk.ListBox1.Items.Add("Don't Allow")
        txtAllowNegStk.ListBox1.Items.Add("Allow with Warning")

        txtAllowNegStk.ListBox1.SelectedIndex = 2
        txtAllowNegStk.TextBox1.Text = "Allow with Warning"

        If txtMaintainDrug.TextBox1.Text = "Y" Then
            Label16.Enabled = True
            Label19.Enabled = True
            txtDrug1.Visible = True
            txtDrug2.Visible = True
        ElseIf txtMaintainDrug.TextBox1.Text = "N" Then
            Label16.Enabled = False
            Label19.Enabled = False
            txtDrug1.Visible = False
            txtDrug2.Visible = False
        End If

        ' Each Boolean flag goes through MasterTrueFalse2YesNo. The dependency checks further down
        ' compare these texts against "Y" and "N".
        txtMaintainDrug.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainDrugLicence)
        txtDrug1.TextBox1.Text = ConfInventoryVij.udtInvBatchDet.DrugLic1
        txtDrug2.TextBox1.Text = ConfInventoryVij.udtInvBatchDet.DrugLic2
        txtDateWise.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainDateWise)
        txtRowWisePrice.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainRowWiseAmt)
        txtBatchDiscount.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainDiscount)
        txtBatchMarkup.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainMarkup)
        txtManuFactureDate.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainManuFacturingDate)
        txtExpiryDate.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainExpDate)
        txtMaintSalePrice.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainSalePrice)
        txtMaintMRP.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainMRP)
        txtNarration.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainNarration)
        txtDescription.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainDescription)
        ' WarningShown is copied as raw text, with no Y/N conversion, and save copies it back the
        ' same way.
        txtWarningShown.TextBox1.Text = ConfInventoryVij.udtInvBatchDet.WarningShown
        txtDisallowNegNextFY.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.CarryNegStkNextFY)
        txtDisallowExpNextFY.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.CarryExpBatchesNextFY)
        txtShowZeroStk.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.ZeroStkBatchesApped)
        txtShowPending.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.PenBatchesTillVchDate)
        txtEnforceFullQty.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.EnforceFullQtyBatches)
        txtManufactureName.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainManufactureName)
        txtSupplierName.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.MaintainSupplier)
        txtPickVchNoIn.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.PickVchNoIn)
        ' PriceFld is also raw text. It is read later with Val and compared against "1", "2" and
        ' "3" to decide how many sale-price name fields to show.
        txtPriceFld.TextBox1.Text = ConfInventoryVij.udtInvBatchDet.PriceFld
        txtBatchConfig.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.BatchConfig)
        txtAutoGenerate.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.AutoGenerated)
        ' Maps the stored manufacture-date code to its caption: 0 gives Full Date, 1 gives
        ' Month-Year, 2 gives Not Required. This must stay the inverse of the mapping in
        ' cmdSave_Click and Button2_Click.
        If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
            txtBatchManuDate.TextBox1.Text = "Full Date Format"
        End If
        If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
            txtBatchManuDate.TextBox1.Text = "Month-Year Format"
        End If
        If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 2 Then
            txtBatchManuDate.TextBox1.Text = "Not Required"
        End If
        If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
            txtBatchExpiry.TextBox1.Text = "Full Date Format"
        End If
        If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
            txtBatchExpiry.TextBox1.Text = "Month-Year Format"
        End If
        If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 2 Then
            txtBatchExpiry.TextBox1.Text = "Not Required"
        End If
        ' The expired-issue code maps 2 to Allow with Warning, 1 to Don't Allow and 0 to Allow.
        ' Save uses the reverse tests.
        If ConfInventoryVij.udtInvBatchDet.AllowIssuedExpired = 2 Then
            txtAllowIssueExpire.TextBox1.Text = "Allow with Warning"
        End If
        If ConfInventoryVij.udtInvBatchDet.AllowIssuedExpired = 1 Then
            txtAllowIssueExpire.TextBox1.Text = "Don't Allow"
        End If
        If ConfInventoryVij.udtInvBatchDet.AllowIssuedExpired = 0 Then
            txtAllowIssueExpire.TextBox1.Text = "Allow"
        End If
        If ConfInventoryVij.udtInvBatchDet.AllowNegativeStk = 2 Then
            txtAllowNegStk.TextBox1.Text = "Allow with Warning"
        End If

        If ConfInventoryVij.udtInvBatchDet.AllowNegativeStk = 1 Then
            txtAllowNegStk.TextBox1.Text = "Don't Allow"
        End If

        If ConfInventoryVij.udtInvBatchDet.AllowNegativeStk = 0 Then
            txtAllowNegStk.TextBox1.Text = "Allow"
        End If
        ' The three sale-price names are loaded whatever the price count is. Only their visibility
        ' depends on txtPriceFld.
        txtSP1Name.TextBox1.Text = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1
        txtSP2Name.TextBox1.Text = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2
        txtSP3Name.TextBox1.Text = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3
        txtPromptSalePrice.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvBatchDet.EnableBatchPromptSalePrice)

        ' Applies the row-wise price dependency once the stored values are in place. When it is
        ' not "Y", discount, markup and sale price are forced to "N" and the price count to "1".
        ' These forced values reach the structure only if the user saves.
        If txtRowWisePrice.TextBox1.Text = "Y" Then
            Label12.Enabled = True
            Label28.Enabled = True
            Label27.Enabled = True
            txtBatchDiscount.Visible = True
            txtBatchMarkup.Visible = True
            txtMaintSalePrice.Visible = True
        Else
            Label28.Enabled = False
            Label27.Enabled = False
            txtBatchDiscount.Visible = False
            txtBatchMarkup.Visible = False
            txtBatchDiscount.TextBox1.Text = "N"
            txtBatchMarkup.TextBox1.Text = "N"
            Label12.Enabled = False
            txtMaintSalePrice.Visible = False
            txtMaintSalePrice.TextBox1.Text = "N"
            txtPriceFld.TextBox1.Text = "1"
            Label2.Visible = False
            Label3.Visible = False
            txtPriceFld.Visible = False
        End If

        ' With sale price "N", date-wise is hidden and forced to "N". With "Y" and a count above 1
        ' (for example Val("2") = 2), date-wise and prompt are shown. With "Y" and a count of 1 or
        ' empty (Val gives 0), neither branch runs and their visibility is left as it is.
        If txtMaintSalePrice.TextBox1.Text = "N" Then
            Label23.Enabled = False
            txtDateWise.Visible = False
            txtDateWise.TextBox1.Text = "N"
            txtPromptSalePrice.Visible = False
            Label32.Enabled = False
        ElseIf txtMaintSalePrice.TextBox1.Text = "Y" And Val(txtPriceFld.TextBox1.Text) > 1 Then
            Label23.Enabled = True
            txtDateWise.Visible = True
            txtPromptSalePrice.Visible = True
            Label32.Enabled = True
        End If
        ' The auto-generate settings button is offered only when auto-generate is "Y".
        If txtAutoGenerate.TextBox1.Text = "Y" Then
            Button2.Visible = True
        Else
            Button2.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Copies every control back into the shared structure without validation and then closes the
    ''' form. The Y/N fields go through MasterYesNo2TrueFalse, and the remaining fields are copied
    ''' as text.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ConfInventoryVij.udtInvBatchDet.MaintainDrugLicence = MasterYesNo2TrueFalse(txtMaintainDrug.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.DrugLic1 = txtDrug1.TextBox1.Text
        ConfInventoryVij.udtInvBatchDet.DrugLic2 = txtDrug2.TextBox1.Text
        ConfInventoryVij.udtInvBatchDet.MaintainDateWise = MasterYesNo2TrueFalse(txtDateWise.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainRowWiseAmt = MasterYesNo2TrueFalse(txtRowWisePrice.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainDiscount = MasterYesNo2TrueFalse(txtBatchDiscount.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainMarkup = MasterYesNo2TrueFalse(txtBatchMarkup.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainManuFacturingDate = MasterYesNo2TrueFalse(txtManuFactureDate.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainExpDate = MasterYesNo2TrueFalse(txtExpiryDate.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = MasterYesNo2TrueFalse(txtMaintSalePrice.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainMRP = MasterYesNo2TrueFalse(txtMaintMRP.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainNarration = MasterYesNo2TrueFalse(txtNarration.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainDescription = MasterYesNo2TrueFalse(txtDescription.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.WarningShown = txtWarningShown.TextBox1.Text
        ConfInventoryVij.udtInvBatchDet.CarryNegStkNextFY = MasterYesNo2TrueFalse(txtDisallowNegNextFY.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.CarryExpBatchesNextFY = MasterYesNo2TrueFalse(txtDisallowExpNextFY.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.ZeroStkBatchesApped = MasterYesNo2TrueFalse(txtShowZeroStk.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.PenBatchesTillVchDate = MasterYesNo2TrueFalse(txtShowPending.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.EnforceFullQtyBatches = MasterYesNo2TrueFalse(txtEnforceFullQty.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainManufactureName = MasterYesNo2TrueFalse(txtManufactureName.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainSupplier = MasterYesNo2TrueFalse(txtSupplierName.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.PickVchNoIn = MasterYesNo2TrueFalse(txtPickVchNoIn.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.BatchConfig = MasterYesNo2TrueFalse(txtBatchConfig.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.AutoGenerated = MasterYesNo2TrueFalse(txtAutoGenerate.TextBox1.Text)
        ' Stored as the text shown, so any clamping has to have happened already in
        ' txtPriceFld_Text_Change.
        ConfInventoryVij.udtInvBatchDet.PriceFld = txtPriceFld.TextBox1.Text

        ' Separate If blocks convert each caption to its code. Text that matches none of the three
        ' captions leaves the previously stored code unchanged.
        If txtBatchManuDate.TextBox1.Text = "Full Date Format" Then
            ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0
        End If
        If txtBatchManuDate.TextBox1.Text = "Month-Year Format" Then
            ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1
        End If
        If txtBatchManuDate.TextBox1.Text = "Not Required" Then
            ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 2
        End If
        If txtBatchExpiry.TextBox1.Text = "Full Date Format" Then
            ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0
        End If
        If txtBatchExpiry.TextBox1.Text = "Month-Year Format" Then
            ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1
        End If
        If txtBatchExpiry.TextBox1.Text = "Not Required" Then
            ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 2
        End If

        ' Reverses the load mapping: Allow with Warning becomes 2, Don't Allow becomes 1, and
        ' Allow becomes 0.
        If txtAllowIssueExpire.TextBox1.Text = "Allow with Warning" Then
            ConfInventoryVij.udtInvBatchDet.AllowIssuedExpired = 2
        End If
        If txtAllowIssueExpire.TextBox1.Text = "Don't Allow" Then
            ConfInventoryVij.udtInvBatchDet.AllowIssuedExpired = 1
        End If
        If txtAllowIssueExpire.TextBox1.Text = "Allow" Then
            ConfInventoryVij.udtInvBatchDet.AllowIssuedExpired = 0
        End If

        If txtAllowNegStk.TextBox1.Text = "Allow with Warning" Then
            ConfInventoryVij.udtInvBatchDet.AllowNegativeStk = 2
        End If
        If txtAllowNegStk.TextBox1.Text = "Don't Allow" Then
            ConfInventoryVij.udtInvBatchDet.AllowNegativeStk = 1
        End If
        If txtAllowNegStk.TextBox1.Text = "Allow" Then
            ConfInventoryVij.udtInvBatchDet.AllowNegativeStk = 0
        End If

        ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1 = txtSP1Name.TextBox1.Text
        ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2 = txtSP2Name.TextBox1.Text
        ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3 = txtSP3Name.TextBox1.Text
        ' Hidden controls are still saved. For example, with a price count of 1 the name fields
        ' are hidden, but their text is written anyway.
        ConfInventoryVij.udtInvBatchDet.EnableBatchPromptSalePrice = MasterYesNo2TrueFalse(txtPromptSalePrice.TextBox1.Text)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Repeats the drug-licence visibility rule from load whenever the Y/N value changes, and moves
    ''' focus to the first licence field when it turns on. Any other text leaves visibility as it
    ''' was.
    ''' </summary>
    Private Sub txtMaintainDrug_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaintainDrug.Text_Change

        If txtMaintainDrug.TextBox1.Text = "Y" Then
            Label16.Enabled = True
            Label19.Enabled = True
            txtDrug1.Visible = True
            txtDrug2.Visible = True
            txtDrug1.Focus()
        ElseIf txtMaintainDrug.TextBox1.Text = "N" Then
            Label16.Enabled = False
            Label19.Enabled = False
            txtDrug1.Visible = False
            txtDrug2.Visible = False
        End If
    End Sub
    


    ''' <summary>
    ''' Opens the description configuration dialog modally through its default instance. It sets
    ''' tmpConfigDescrType to 1 beforehand so the value is in place when the dialog opens. Dispose
    ''' afterwards means the next use of the default instance gets a fresh form. Focus then returns
    ''' to the expired-issue option.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        frmConfigDiscription.txtNoofDescription.Focus()
        frmConfigDiscription.tmpConfigDescrType = 1
        frmConfigDiscription.ShowDialog()
        frmConfigDiscription.Dispose()
        txtAllowIssueExpire.Focus()
    End Sub

    ''' <summary>
    ''' Shows the manufacture-date format list only while manufacture dates are maintained. Hiding
    ''' the list does not reset its caption, so save still writes its code.
    ''' </summary>
    Private Sub KpTextBox1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManuFactureDate.Text_Change
        If txtManuFactureDate.TextBox1.Text = "Y" Then
            txtBatchManuDate.Visible = True
        Else
            txtBatchManuDate.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Does the same for the expiry-date format list, keyed on the expiry-date flag.
    ''' </summary>
    Private Sub KpTextBox2_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpiryDate.Text_Change
        If txtExpiryDate.TextBox1.Text = "Y" Then
            txtBatchExpiry.Visible = True
        Else
            txtBatchExpiry.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' When sale price is "Y", the price count decides which name fields appear. A count of 1 hides
    ''' all three names and the prompt option; 2 shows names 1 and 2 plus the prompt; 3 shows all
    ''' three names plus the prompt. Date-wise is shown in every Y case.
    ''' </summary>
    Private Sub txtMaintSalePrice_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaintSalePrice.Text_Change
        If txtMaintSalePrice.TextBox1.Text = "Y" Then
            Label2.Visible = True
            txtPriceFld.Visible = True
            Label3.Visible = True
            ' Any count text other than "1", "2" or "3" matches no branch, so the name fields keep
            ' their current visibility.
            If txtPriceFld.TextBox1.Text = "1" Then
                Label29.Enabled = False
                txtSP1Name.Visible = False
                Label30.Enabled = False
                txtSP2Name.Visible = False
                Label31.Enabled = False
                txtSP3Name.Visible = False
                txtPromptSalePrice.Visible = False
                Label32.Enabled = False
            ElseIf txtPriceFld.TextBox1.Text = "2" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = False
                txtSP3Name.Visible = False
                txtPromptSalePrice.Visible = True
                Label32.Enabled = True
            ElseIf txtPriceFld.TextBox1.Text = "3" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = True
                txtSP3Name.Visible = True
                txtPromptSalePrice.Visible = True
                Label32.Enabled = True
            End If
            Label23.Enabled = True
            txtDateWise.Visible = True
        Else
            Label2.Visible = False
            txtPriceFld.Visible = False
            Label3.Visible = False
            Label29.Enabled = False
            txtSP1Name.Visible = False
            Label30.Enabled = False
            txtSP2Name.Visible = False
            Label31.Enabled = False
            txtSP3Name.Visible = False
            Label23.Enabled = False
            txtDateWise.Visible = False
            txtDateWise.TextBox1.Text = "N"
            txtPromptSalePrice.Visible = False
            Label32.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clamps the count before the visibility rules run. "0" becomes 1, and because the second test
    ''' compares text, a value such as "5" sorts after "3" and becomes 3. Assigning an integer to
    ''' Text stores its string form.
    ''' </summary>
    Private Sub txtPriceFld_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceFld.Text_Change
        If txtPriceFld.TextBox1.Text = "0" Then
            txtPriceFld.TextBox1.Text = 1
        ElseIf txtPriceFld.TextBox1.Text > "3" Then
            txtPriceFld.TextBox1.Text = 3
        End If

        ' The name-field visibility here matches the Y branch of txtMaintSalePrice_Text_Change. It
        ' is applied only while sale price is "Y", and a change to either field re-evaluates it.
        If txtMaintSalePrice.TextBox1.Text = "Y" Then
            If txtPriceFld.TextBox1.Text = "1" Then
                Label29.Enabled = False
                txtSP1Name.Visible = False
                Label30.Enabled = False
                txtSP2Name.Visible = False
                Label31.Enabled = False
                txtSP3Name.Visible = False
                txtPromptSalePrice.Visible = False
                Label32.Enabled = False
            ElseIf txtPriceFld.TextBox1.Text = "2" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = False
                txtSP3Name.Visible = False
                txtPromptSalePrice.Visible = True
                Label32.Enabled = True
            ElseIf txtPriceFld.TextBox1.Text = "3" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = True
                txtSP3Name.Visible = True
                txtPromptSalePrice.Visible = True
                Label32.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offers the description configuration button only when descriptions are maintained, and
    ''' focuses it so Enter can open the dialog straight away.
    ''' </summary>
    Private Sub KpTextBox5_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Text_Change
        If txtDescription.TextBox1.Text = "Y" Then
            Button1.Visible = True
            Button1.Focus()
        Else
            Button1.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Pressing Enter on "Y" opens the description dialog directly by running Button1_Click. On any
    ''' other value the button is only hidden.
    ''' </summary>
    Private Sub KpTextBox5_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtDescription.TextBox1.Text = "Y" Then
                Button1.Visible = True
                Button1.Focus()
                Button1_Click(sender, e)
            Else
                Button1.Visible = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter with "Y", sets EnterKey_NotValid and moves focus to the first licence field itself.
    ''' The same pairing is used on txtBatchConfig.
    ''' </summary>
    Private Sub txtMaintainDrug_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaintainDrug.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtMaintainDrug.TextBox1.Text = "Y" Then
                EnterKey_NotValid = True
                txtDrug1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Duplicates the whole of cmdSave_Click's write-back except the close. Any change to a field
    ''' or code mapping must be made in both places. Because the writes go to the shared structure,
    ''' they remain even if the form is then closed with Escape.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBatchConfig.Click

        ConfInventoryVij.udtInvBatchDet.MaintainDrugLicence = MasterYesNo2TrueFalse(txtMaintainDrug.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.DrugLic1 = txtDrug1.TextBox1.Text
        ConfInventoryVij.udtInvBatchDet.DrugLic2 = txtDrug2.TextBox1.Text
        ConfInventoryVij.udtInvBatchDet.MaintainDateWise = MasterYesNo2TrueFalse(txtDateWise.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainRowWiseAmt = MasterYesNo2TrueFalse(txtRowWisePrice.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainDiscount = MasterYesNo2TrueFalse(txtBatchDiscount.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainMarkup = MasterYesNo2TrueFalse(txtBatchMarkup.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainManuFacturingDate = MasterYesNo2TrueFalse(txtManuFactureDate.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainExpDate = MasterYesNo2TrueFalse(txtExpiryDate.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = MasterYesNo2TrueFalse(txtMaintSalePrice.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainMRP = MasterYesNo2TrueFalse(txtMaintMRP.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainNarration = MasterYesNo2TrueFalse(txtNarration.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainDescription = MasterYesNo2TrueFalse(txtDescription.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.WarningShown = txtWarningShown.TextBox1.Text
        ConfInventoryVij.udtInvBatchDet.CarryNegStkNextFY = MasterYesNo2TrueFalse(txtDisallowNegNextFY.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.CarryExpBatchesNextFY = MasterYesNo2TrueFalse(txtDisallowExpNextFY.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.ZeroStkBatchesApped = MasterYesNo2TrueFalse(txtShowZeroStk.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.PenBatchesTillVchDate = MasterYesNo2TrueFalse(txtShowPending.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.EnforceFullQtyBatches = MasterYesNo2TrueFalse(txtEnforceFullQty.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainManufactureName = MasterYesNo2TrueFalse(txtManufactureName.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.MaintainSupplier = MasterYesNo2TrueFalse(txtSupplierName.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.PickVchNoIn = MasterYesNo2TrueFalse(txtPickVchNoIn.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.BatchConfig = MasterYesNo2TrueFalse(txtBatchConfig.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.AutoGenerated = MasterYesNo2TrueFalse(txtAutoGenerate.TextBox1.Text)
        ConfInventoryVij.udtInvBatchDet.PriceFld = txtPriceFld.TextBox1.Text

        If txtBatchManuDate.TextBox1.Text = "Full Date Format" Then
            ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0
        End If
        If txtBatchManuDate.TextBox1.Text = "Month-Year Format" Then
            ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1
        End If
        If txtBatchManuDate.TextBox1.Text = "Not Required" Then
            ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 2
        End If
        If txtBatchExpiry.TextBox1.Text = "Full Date Format" Then
            ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0
        End If
        If txtBatchExpiry.TextBox1.Text = "Month-Year Format" Then
            ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1
        End If
        If txtBatchExpiry.TextBox1.Text = "Not Required" Then
            ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 2
        End If

        If txtAllowIssueExpire.TextBox1.Text = "Allow with Warning" Then
            ConfInventoryVij.udtInvBatchDet.AllowIssuedExpired = 2
        End If
        If txtAllowIssueExpire.TextBox1.Text = "Don't Allow" Then
            ConfInventoryVij.udtInvBatchDet.AllowIssuedExpired = 1
        End If
        If txtAllowIssueExpire.TextBox1.Text = "Allow" Then
            ConfInventoryVij.udtInvBatchDet.AllowIssuedExpired = 0
        End If

        If txtAllowNegStk.TextBox1.Text = "Allow with Warning" Then
            ConfInventoryVij.udtInvBatchDet.AllowNegativeStk = 2
        End If
        If txtAllowNegStk.TextBox1.Text = "Don't Allow" Then
            ConfInventoryVij.udtInvBatchDet.AllowNegativeStk = 1
        End If
        If txtAllowNegStk.TextBox1.Text = "Allow" Then
            ConfInventoryVij.udtInvBatchDet.AllowNegativeStk = 0
        End If

        ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1 = txtSP1Name.TextBox1.Text
        ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2 = txtSP2Name.TextBox1.Text
        ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3 = txtSP3Name.TextBox1.Text
        ConfInventoryVij.udtInvBatchDet.EnableBatchPromptSalePrice = MasterYesNo2TrueFalse(txtPromptSalePrice.TextBox1.Text)

        ' Sets GrdType to "Batch" before ShowDialog so it is in place when the column dialog
        ' opens. Disposing afterwards frees the default instance, and focus then moves to the save
        ' button.
        frmColumnConfig.GrdType = "Batch"
        frmColumnConfig.ShowDialog()
        frmColumnConfig.Dispose()
        cmdSave.Focus()

    End Sub
    ''' <summary>
    ''' Shows the column-configuration button only while batch configuration is "Y".
    ''' </summary>
    Private Sub txtParameterConfig_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBatchConfig.Text_Change
        If txtBatchConfig.TextBox1.Text = "Y" Then
            cmdBatchConfig.Visible = True
        Else
            cmdBatchConfig.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Pressing Enter on "Y" sets EnterKey_NotValid and opens the column dialog directly through
    ''' Button2_Click, which also writes the current settings into the structure.
    ''' </summary>
    Private Sub txtParameterConfig_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBatchConfig.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtBatchConfig.TextBox1.Text = "Y" Then
                EnterKey_NotValid = True
                cmdBatchConfig.Visible = True
                Button2_Click(sender, e)
            Else
                cmdBatchConfig.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same row-wise rule as load on every change. Turning it off forces discount,
    ''' markup and sale price to "N" and the count to "1", and hides the count and its labels.
    ''' </summary>
    Private Sub txtRowWisePrice_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRowWisePrice.Text_Change
        If txtRowWisePrice.TextBox1.Text = "Y" Then
            Label12.Enabled = True
            Label28.Enabled = True
            Label27.Enabled = True
            txtBatchDiscount.Visible = True
            txtBatchMarkup.Visible = True
            txtMaintSalePrice.Visible = True
        Else
            Label28.Enabled = False
            Label27.Enabled = False
            txtBatchDiscount.Visible = False
            txtBatchMarkup.Visible = False
            txtBatchDiscount.TextBox1.Text = "N"
            txtBatchMarkup.TextBox1.Text = "N"
            Label12.Enabled = False
            txtMaintSalePrice.Visible = False
            txtMaintSalePrice.TextBox1.Text = "N"
            txtPriceFld.TextBox1.Text = "1"
            Label2.Visible = False
            Label3.Visible = False
            txtPriceFld.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Also runs when txtPriceFld changes. Editing the price count therefore re-applies Button2's
    ''' visibility, and moves focus to Button2 whenever auto-generate is "Y".
    ''' </summary>
    Private Sub KpTextBox3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAutoGenerate.Text_Change, txtPriceFld.Text_Change
        If txtAutoGenerate.TextBox1.Text = "Y" Then
            Button2.Visible = True
            Button2.Focus()
        Else
            Button2.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Pressing Enter on "Y" opens the auto-generate dialog at once through Button2_Click_1.
    ''' Otherwise the button is just hidden.
    ''' </summary>
    Private Sub KpTextBox3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAutoGenerate.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtAutoGenerate.TextBox1.Text = "Y" Then
                Button2.Visible = True
                Button2_Click_1(sender, e)
            Else
                Button2.Visible = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the auto-generate batch dialog modally through its default instance and disposes it
    ''' afterwards so the next opening starts fresh. Focus then continues to the batch configuration
    ''' option.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        frmAutoGenerateBatch.txtStartNo.Focus()
        frmAutoGenerateBatch.ShowDialog()
        frmAutoGenerateBatch.Dispose()
        txtBatchConfig.Focus()
    End Sub
End Class
