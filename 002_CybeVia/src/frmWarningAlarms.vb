''' <summary>
''' Settings screen for warning alarms. Each business check is stored as a list index (No Action,
''' Warning Only or Don't Allow), alongside Yes/No flags and amount thresholds, in one configuration
''' record kept in GlobalConstant.ConfWarningVij.
''' </summary>
Public Class frmWarningAlarms
    Public ModMasterCode As Integer = 0
    ''' <summary>
    ''' Load sets this to False partway through, before it fills the lists, and sets it to True as
    ''' its last step, so it reads True only after every control holds the stored settings.
    ''' </summary>
    Public FirstTimeActive As Boolean
    Dim confmisc As MasterStuctures.udtConfigMisc
    Dim ConfInv As MasterStuctures.udtConfigInventory
    Dim ConfAcct As MasterStuctures.udtConfigAccount
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3

    ''' <summary>
    ''' Handles keys for the whole screen. Escape closes without saving. Ctrl+S or Alt+S always
    ''' saves. F2 saves only when Button1 is visible and cmdSave is enabled; otherwise it moves one
    ''' tab forward. F1 moves one tab back. For example, on tab 0 with Button1 hidden, F2 selects
    ''' tab 1.
    ''' </summary>
    Private Sub frmWarningAlarms_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And Me.Button1.Visible = True And Me.cmdSave.Enabled = True) Then
            ' This goes through the same save routine as the Save button. The key arguments are
            ' passed on as the EventArgs, and cmdSave_Click does not read them.
            Call cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F2 Then
            ' This branch is reached only when the F2 save condition above failed, so F2 saves or
            ' moves forward but never does both.
            Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex + 1)
        ElseIf e.KeyCode = Keys.F1 And Me.TabControl1.SelectedIndex > 0 Then
            Me.TabControl1.SelectTab(Me.TabControl1.SelectedIndex - 1)
        End If
    End Sub

    ''' <summary>
    ''' Load works in stages. It shows or hides rows according to the account and inventory
    ''' configuration. It then lays out and colours the window, fills every option list with its
    ''' fixed items and a default, and overwrites each selection from GlobalConstant.ConfWarningVij.
    ''' Last, it applies the drug licence, bin and edition visibility rules.
    ''' </summary>
    Private Sub frmWarningAlarms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' When credit limits are off, the list is only hidden, not cleared. It still gets its
        ' stored value below, and cmdSave_Click still writes that value back, so hiding a row
        ' keeps its setting unchanged.
        If GlobalConstant.ConfAcctVij.CreditLimit = False Then
            lblCreditLimit.Enabled = False
            txtCreditLimit.Visible = False
        Else
            lblCreditLimit.Enabled = True
            txtCreditLimit.Visible = True
        End If
        ' Budget head checks are shown only when budgets are enabled in the account configuration.
        ' The value is still loaded and saved while the row is hidden.
        If GlobalConstant.ConfAcctVij.Budgets = True Then
            Label25.Enabled = True
            txtHeadCrossBudgets.Visible = True
        Else
            Label25.Enabled = False
            txtHeadCrossBudgets.Visible = False
        End If
        ' The duplicate job id row is shown if either job work option is on, and hidden only when
        ' both are off.
        If GlobalConstant.ConfInventoryVij.EnableJobWork = True Or GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
            Label26.Enabled = True
            txtDupJobId.Visible = True
        Else
            Label26.Enabled = False
            txtDupJobId.Visible = False
        End If
        ' One flag controls three rows: the parameter match during reference adjustment, the
        ' excess parameter quantity list (KpListDefault1) and the parameter-level negative stock
        ' list.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            Label27.Enabled = True
            txtMatchPramRefAdj.Visible = True
            Label28.Enabled = True
            Me.KpListDefault1.Visible = True
            Label31.Enabled = True
            txtParamVchNegStk.Visible = True
        Else
            Label27.Enabled = False
            txtMatchPramRefAdj.Visible = False
            Label28.Enabled = False
            Me.KpListDefault1.Visible = False
            Label31.Enabled = False
            txtParamVchNegStk.Visible = False
        End If
        KpBackScreen1.lblTitle.Text = "Warning Alerts"
        KpBackScreen1.frm = Me
        ' The form takes the full screen width and the screen height less 112 pixels, and sits 22
        ' pixels from the top. It is not centred.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        Me.FirstTimeActive = False
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' The header, side and footer strips of the shared background control get one dark colour.
        ' The background and the form itself get one light colour.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(128, 0, 64)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(128, 0, 64)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(128, 0, 64)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(255, 235, 235)

        Me.BackColor = Color.FromArgb(255, 235, 235)

        ''TextList Loading
        txtNegativeCash.ListBox1.Items.Add("No Action")
        txtNegativeCash.ListBox1.Items.Add("Warning Only")
        txtNegativeCash.ListBox1.Items.Add("Don't Allow")
        ' The order of the three items sets what gets stored: index 0 is No Action, 1 is Warning
        ' Only and 2 is Don't Allow, because save stores SelectedIndex and not the text. Every
        ' list below repeats this order, and changing it would change the meaning of values
        ' already saved. The index 1 default and its matching text are replaced later in Load by
        ' the stored value.
        txtNegativeCash.ListBox1.SelectedIndex = 1
        txtNegativeCash.TextBox1.Text = "Warning Only"

        txtNagativeStk.ListBox1.Items.Add("No Action")
        txtNagativeStk.ListBox1.Items.Add("Warning Only")
        txtNagativeStk.ListBox1.Items.Add("Don't Allow")
        txtNagativeStk.ListBox1.SelectedIndex = 1
        txtNagativeStk.TextBox1.Text = "Warning Only"

        ' This list has four items, so its stored value BasisNegative runs from 0 to 3: Main, Alt,
        ' Sub or any one unit. The other lists run from 0 to 2. It defaults to index 0, not 1.
        txtBasisNegStk.ListBox1.Items.Add("Main Unit")
        txtBasisNegStk.ListBox1.Items.Add("Alt Unit")
        txtBasisNegStk.ListBox1.Items.Add("Sub Unit")
        txtBasisNegStk.ListBox1.Items.Add("AnyOne Unit")
        txtBasisNegStk.ListBox1.SelectedIndex = 0
        txtBasisNegStk.TextBox1.Text = "Main Unit"

        txtMinLevel.ListBox1.Items.Add("No Action")
        txtMinLevel.ListBox1.Items.Add("Warning Only")
        txtMinLevel.ListBox1.Items.Add("Don't Allow")
        txtMinLevel.ListBox1.SelectedIndex = 1
        txtMinLevel.TextBox1.Text = "Warning Only"

        txtReorder.ListBox1.Items.Add("No Action")
        txtReorder.ListBox1.Items.Add("Warning Only")
        txtReorder.ListBox1.Items.Add("Don't Allow")
        txtReorder.ListBox1.SelectedIndex = 1
        txtReorder.TextBox1.Text = "Warning Only"

        txtMaxLevel.ListBox1.Items.Add("No Action")
        txtMaxLevel.ListBox1.Items.Add("Warning Only")
        txtMaxLevel.ListBox1.Items.Add("Don't Allow")
        txtMaxLevel.ListBox1.SelectedIndex = 1
        txtMaxLevel.TextBox1.Text = "Warning Only"

        txtMinSalePrice.ListBox1.Items.Add("No Action")
        txtMinSalePrice.ListBox1.Items.Add("Warning Only")
        txtMinSalePrice.ListBox1.Items.Add("Don't Allow")
        txtMinSalePrice.ListBox1.SelectedIndex = 1
        txtMinSalePrice.TextBox1.Text = "Warning Only"

        txtSalePriceMRP.ListBox1.Items.Add("No Action")
        txtSalePriceMRP.ListBox1.Items.Add("Warning Only")
        txtSalePriceMRP.ListBox1.Items.Add("Don't Allow")
        txtSalePriceMRP.ListBox1.SelectedIndex = 1
        txtSalePriceMRP.TextBox1.Text = "Warning Only"

        txtCreditLimit.ListBox1.Items.Add("No Action")
        txtCreditLimit.ListBox1.Items.Add("Warning Only")
        txtCreditLimit.ListBox1.Items.Add("Don't Allow")
        txtCreditLimit.ListBox1.SelectedIndex = 1
        txtCreditLimit.TextBox1.Text = "Warning Only"

        txtBlankHSN.ListBox1.Items.Add("No Action")
        txtBlankHSN.ListBox1.Items.Add("Warning Only")
        txtBlankHSN.ListBox1.Items.Add("Don't Allow")
        txtBlankHSN.ListBox1.SelectedIndex = 1
        txtBlankHSN.TextBox1.Text = "Warning Only"

        txtDueBills.ListBox1.Items.Add("No Action")
        txtDueBills.ListBox1.Items.Add("Warning Only")
        txtDueBills.ListBox1.Items.Add("Don't Allow")
        txtDueBills.ListBox1.SelectedIndex = 1
        txtDueBills.TextBox1.Text = "Warning Only"

        txtInvalidTax.ListBox1.Items.Add("No Action")
        txtInvalidTax.ListBox1.Items.Add("Warning Only")
        txtInvalidTax.ListBox1.Items.Add("Don't Allow")
        txtInvalidTax.ListBox1.SelectedIndex = 1
        txtInvalidTax.TextBox1.Text = "Warning Only"

        txtTransGreatrAmt.ListBox1.Items.Add("No Action")
        txtTransGreatrAmt.ListBox1.Items.Add("Warning Only")
        txtTransGreatrAmt.ListBox1.Items.Add("Don't Allow")
        txtTransGreatrAmt.ListBox1.SelectedIndex = 1
        txtTransGreatrAmt.TextBox1.Text = "Warning Only"

        txtBinMaxQty.ListBox1.Items.Add("No Action")
        txtBinMaxQty.ListBox1.Items.Add("Warning Only")
        txtBinMaxQty.ListBox1.Items.Add("Don't Allow")
        txtBinMaxQty.ListBox1.SelectedIndex = 1
        txtBinMaxQty.TextBox1.Text = "Warning Only"

        txtBinNagetiveStock.ListBox1.Items.Add("No Action")
        txtBinNagetiveStock.ListBox1.Items.Add("Warning Only")
        txtBinNagetiveStock.ListBox1.Items.Add("Don't Allow")
        txtBinNagetiveStock.ListBox1.SelectedIndex = 1
        txtBinNagetiveStock.TextBox1.Text = "Warning Only"

        txtTranGretrCash.ListBox1.Items.Add("No Action")
        txtTranGretrCash.ListBox1.Items.Add("Warning Only")
        txtTranGretrCash.ListBox1.Items.Add("Don't Allow")
        txtTranGretrCash.ListBox1.SelectedIndex = 1
        txtTranGretrCash.TextBox1.Text = "Warning Only"

        txtVatGSTEntry.ListBox1.Items.Add("No Action")
        txtVatGSTEntry.ListBox1.Items.Add("Warning Only")
        txtVatGSTEntry.ListBox1.Items.Add("Don't Allow")
        txtVatGSTEntry.ListBox1.SelectedIndex = 1
        txtVatGSTEntry.TextBox1.Text = "Warning Only"

        txtDrugLicenseExpiry.ListBox1.Items.Add("No Action")
        txtDrugLicenseExpiry.ListBox1.Items.Add("Warning Only")
        txtDrugLicenseExpiry.ListBox1.Items.Add("Don't Allow")
        txtDrugLicenseExpiry.ListBox1.SelectedIndex = 1
        txtDrugLicenseExpiry.TextBox1.Text = "Warning Only"

        txtTCSWarningMsg.ListBox1.Items.Add("No Action")
        txtTCSWarningMsg.ListBox1.Items.Add("Warning Only")
        txtTCSWarningMsg.ListBox1.Items.Add("Don't Allow")
        txtTCSWarningMsg.ListBox1.SelectedIndex = 1
        txtTCSWarningMsg.TextBox1.Text = "Warning Only"

        txtHeadCrossBudgets.ListBox1.Items.Add("No Action")
        txtHeadCrossBudgets.ListBox1.Items.Add("Warning Only")
        txtHeadCrossBudgets.ListBox1.Items.Add("Don't Allow")
        txtHeadCrossBudgets.ListBox1.SelectedIndex = 1
        txtHeadCrossBudgets.TextBox1.Text = "Warning Only"

        txtDupJobId.ListBox1.Items.Add("No Action")
        txtDupJobId.ListBox1.Items.Add("Warning Only")
        txtDupJobId.ListBox1.Items.Add("Don't Allow")
        txtDupJobId.ListBox1.SelectedIndex = 1
        txtDupJobId.TextBox1.Text = "Warning Only"

        txtMatchPramRefAdj.ListBox1.Items.Add("No Action")
        txtMatchPramRefAdj.ListBox1.Items.Add("Warning Only")
        txtMatchPramRefAdj.ListBox1.Items.Add("Don't Allow")
        txtMatchPramRefAdj.ListBox1.SelectedIndex = 1
        txtMatchPramRefAdj.TextBox1.Text = "Warning Only"

        KpListDefault1.ListBox1.Items.Add("No Action")
        KpListDefault1.ListBox1.Items.Add("Warning Only")
        KpListDefault1.ListBox1.Items.Add("Don't Allow")
        KpListDefault1.ListBox1.SelectedIndex = 1
        KpListDefault1.TextBox1.Text = "Warning Only"

        txtItemVchNegStk.ListBox1.Items.Add("No Action")
        txtItemVchNegStk.ListBox1.Items.Add("Warning Only")
        txtItemVchNegStk.ListBox1.Items.Add("Don't Allow")
        txtItemVchNegStk.ListBox1.SelectedIndex = 1
        txtItemVchNegStk.TextBox1.Text = "Warning Only"

        txtBinVchNegStk.ListBox1.Items.Add("No Action")
        txtBinVchNegStk.ListBox1.Items.Add("Warning Only")
        txtBinVchNegStk.ListBox1.Items.Add("Don't Allow")
        txtBinVchNegStk.ListBox1.SelectedIndex = 1
        txtBinVchNegStk.TextBox1.Text = "Warning Only"

        txtParamVchNegStk.ListBox1.Items.Add("No Action")
        txtParamVchNegStk.ListBox1.Items.Add("Warning Only")
        txtParamVchNegStk.ListBox1.Items.Add("Don't Allow")
        txtParamVchNegStk.ListBox1.SelectedIndex = 1
        txtParamVchNegStk.TextBox1.Text = "Warning Only"


        '''Text List Setting
        txtBasisNegStk.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.BasisNegative
        ' Each stored integer is used directly as the list index, and the visible TextBox1 is then
        ' copied from the list's text so the two agree. The stored value must be a valid index for
        ' its list, 0 to 3 here and 0 to 2 for the three-item lists.
        txtBasisNegStk.TextBox1.Text = txtBasisNegStk.ListBox1.Text

        txtBlankHSN.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.BlankHSNItem
        txtBlankHSN.TextBox1.Text = txtBlankHSN.ListBox1.Text

        ' This assignment is made even when the credit limit row was hidden earlier in Load, so a
        ' hidden row still carries its saved value into cmdSave_Click.
        txtCreditLimit.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.CreditLimit
        txtCreditLimit.TextBox1.Text = txtCreditLimit.ListBox1.Text

        txtDueBills.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.DueBillofParty
        txtDueBills.TextBox1.Text = txtDueBills.ListBox1.Text

        txtInvalidTax.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.InvalidTaxRate
        txtInvalidTax.TextBox1.Text = txtInvalidTax.ListBox1.Text

        txtMaxLevel.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.MaximumLevel
        txtMaxLevel.TextBox1.Text = txtMaxLevel.ListBox1.Text

        txtMinLevel.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.MinimumLevel
        txtMinLevel.TextBox1.Text = txtMinLevel.ListBox1.Text

        txtMinSalePrice.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.MinimumSalePrice
        txtMinSalePrice.TextBox1.Text = txtMinSalePrice.ListBox1.Text

        txtNegativeCash.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.NegativeCash
        txtNegativeCash.TextBox1.Text = txtNegativeCash.ListBox1.Text

        txtNagativeStk.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.NegativeStk
        txtNagativeStk.TextBox1.Text = txtNagativeStk.ListBox1.Text

        txtReorder.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.ReorderLevel
        txtReorder.TextBox1.Text = txtReorder.ListBox1.Text

        txtSalePriceMRP.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.SalePriceGreaterMRP
        txtSalePriceMRP.TextBox1.Text = txtSalePriceMRP.ListBox1.Text

        ' The cash and party amount limits are not list indices. They are numbers, shown through
        ' KPCurrencyFormat with 2 decimals. On save, the box text is assigned straight back to the
        ' same fields.
        txtSpcAmtCash.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfWarningVij.SpcAmtCash, 2)
        txtSpcAmtParty.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfWarningVij.SpcAmtParty, 2)

        txtTranGretrCash.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.TranGreaterAmtCash
        txtTranGretrCash.TextBox1.Text = txtTranGretrCash.ListBox1.Text

        txtHeadCrossBudgets.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.HeadCrossBudgets
        txtHeadCrossBudgets.TextBox1.Text = txtHeadCrossBudgets.ListBox1.Text

        txtDupJobId.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.DuplicateJobId
        txtDupJobId.TextBox1.Text = txtDupJobId.ListBox1.Text

        txtMatchPramRefAdj.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.MatchPramDuringRefAdj
        txtMatchPramRefAdj.TextBox1.Text = txtMatchPramRefAdj.ListBox1.Text

        ' KpListDefault1 holds the excess parameter quantity setting (AllowExecssParamQtyRefAdj),
        ' although its name does not say so.
        KpListDefault1.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.AllowExecssParamQtyRefAdj
        KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text

        txtItemVchNegStk.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.ItemVchLevelNegStk
        txtItemVchNegStk.TextBox1.Text = txtItemVchNegStk.ListBox1.Text

        txtBinVchNegStk.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.BinVchLevelNegStk
        txtBinVchNegStk.TextBox1.Text = txtBinVchNegStk.ListBox1.Text

        txtParamVchNegStk.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.ParamVchLevelNegStk
        txtParamVchNegStk.TextBox1.Text = txtParamVchNegStk.ListBox1.Text

        txtTCSWarningMsg.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.TCSWarningMsg
        txtTCSWarningMsg.TextBox1.Text = txtTCSWarningMsg.ListBox1.Text

        ' The TCS limit is an amount, formatted like the cash and party amounts. The record field
        ' is named txtTCSWarninglimit, the same as the control.
        txtTCSWarninglimit.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfWarningVij.txtTCSWarninglimit, 2)

        txtTransGreatrAmt.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.TranGreaterAmtPAN
        txtTransGreatrAmt.TextBox1.Text = txtTransGreatrAmt.ListBox1.Text

        txtVatGSTEntry.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.VATEntryGSTDate
        txtVatGSTEntry.TextBox1.Text = txtVatGSTEntry.ListBox1.Text

        ' The five Yes/No settings are Boolean in the record and are shown as text through
        ' MasterTrueFalse2YesNo. cmdSave_Click turns them back with MasterYesNo2TrueFalse, so the
        ' box text must stay in the form that function reads.
        txtTreatPriceMSP.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfWarningVij.TreatPurPriceMSP)
        txtWarnBackDateAVch.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfWarningVij.WarningBackDateEntryAutoVch)
        txtWarnCash.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfWarningVij.WarningNagativeCashStartup)
        txtDiffOpen.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfWarningVij.WarningNagativeOpeningTrail)
        txtTreatDontAll.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfWarningVij.WarningDontAllowSuperUser)

        txtBinMaxQty.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.BinMaxQty
        txtBinMaxQty.TextBox1.Text = txtBinMaxQty.ListBox1.Text

        txtBinNagetiveStock.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.BinNegativeStock
        txtBinNagetiveStock.TextBox1.Text = txtBinNagetiveStock.ListBox1.Text

        txtDrugLicenseExpiry.ListBox1.SelectedIndex = GlobalConstant.ConfWarningVij.DrugLicenseExpiry
        txtDrugLicenseExpiry.TextBox1.Text = txtDrugLicenseExpiry.ListBox1.Text

        ' Drug licence expiry is shown only when batch details keep drug licences. These
        ' visibility checks come after the values are loaded, which does not matter because they
        ' change only visibility, never the selection.
        If GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainDrugLicence = True Then
            Label24.Enabled = True
            txtDrugLicenseExpiry.Visible = True
        Else
            Label24.Enabled = False
            txtDrugLicenseExpiry.Visible = False
        End If

        ' Both bin checks, maximum quantity and bin negative stock, are hidden together when bins
        ' are disabled.
        If GlobalConstant.ConfInventoryVij.EnableBin = False Then
            Label6.Enabled = False
            txtBinMaxQty.Visible = False
            Label17.Enabled = False
            txtBinNagetiveStock.Visible = False
        Else
            Label6.Enabled = True
            txtBinMaxQty.Visible = True
            Label17.Enabled = True
            txtBinNagetiveStock.Visible = True
        End If

        ' In the NANO edition, the TCS message, the TCS limit and the due bills rows are hidden.
        ' There is no Else branch, so in other editions these controls keep their designer
        ' visibility.
        If CurrentEdition = NANO_Edition Then
            Label4.Enabled = False
            txtTCSWarningMsg.Visible = False
            txtTCSWarninglimit.Visible = False
            Label16.Enabled = False
            txtDueBills.Visible = False
        End If

        Me.FirstTimeActive = True
    End Sub

    ''' <summary>
    ''' Hides the form before closing it. Nothing is written to the configuration.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ''Close
        Me.Hide()
        Me.Close()
    End Sub

    Private Sub lblMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Quit closes without touching GlobalConstant.ConfWarningVij. Edits live only in the controls
    ''' until cmdSave_Click copies them out, so closing here discards them.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Save runs in three steps. It copies every control into GlobalConstant.ConfWarningVij, copies
    ''' that record into the numbered slots of a generic ConfigDetails structure, and then persists
    ''' it and reloads the global from storage. The Save and Quit buttons are disabled at the start
    ''' so neither can be clicked again while the save runs.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        cmdSave.Enabled = False
        cmdQuit.Enabled = False
        ''Textlist
        GlobalConstant.ConfWarningVij.MasterCode = 7
        GlobalConstant.ConfWarningVij.MasterType = 7
        ' List settings are stored as SelectedIndex, so the stored number depends on the item
        ' order set up in Load. For example, choosing Don't Allow for negative stock stores 2.
        GlobalConstant.ConfWarningVij.BasisNegative = txtBasisNegStk.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.BlankHSNItem = txtBlankHSN.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.CreditLimit = txtCreditLimit.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.DueBillofParty = txtDueBills.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.InvalidTaxRate = txtInvalidTax.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.MaximumLevel = txtMaxLevel.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.MinimumLevel = txtMinLevel.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.MinimumSalePrice = txtMinSalePrice.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.NegativeCash = txtNegativeCash.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.NegativeStk = txtNagativeStk.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.ReorderLevel = txtReorder.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.SalePriceGreaterMRP = txtSalePriceMRP.ListBox1.SelectedIndex
        ' The amount boxes are stored as their displayed text, which may include the formatting
        ' KPCurrencyFormat added. Any conversion to the field's type happens in this assignment.
        GlobalConstant.ConfWarningVij.SpcAmtCash = txtSpcAmtCash.TextBox1.Text
        GlobalConstant.ConfWarningVij.SpcAmtParty = txtSpcAmtParty.TextBox1.Text
        GlobalConstant.ConfWarningVij.TranGreaterAmtCash = txtTranGretrCash.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.TranGreaterAmtPAN = txtTransGreatrAmt.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.VATEntryGSTDate = txtVatGSTEntry.ListBox1.SelectedIndex
        ' These Yes/No settings depend on MasterYesNo2TrueFalse reading the text the user left in
        ' each box.
        GlobalConstant.ConfWarningVij.TreatPurPriceMSP = MasterYesNo2TrueFalse(txtTreatPriceMSP.TextBox1.Text)
        GlobalConstant.ConfWarningVij.WarningBackDateEntryAutoVch = MasterYesNo2TrueFalse(txtWarnBackDateAVch.TextBox1.Text)
        GlobalConstant.ConfWarningVij.WarningNagativeCashStartup = MasterYesNo2TrueFalse(txtWarnCash.TextBox1.Text)
        GlobalConstant.ConfWarningVij.WarningNagativeOpeningTrail = MasterYesNo2TrueFalse(txtDiffOpen.TextBox1.Text)
        GlobalConstant.ConfWarningVij.WarningDontAllowSuperUser = MasterYesNo2TrueFalse(txtTreatDontAll.TextBox1.Text)
        ' Bin, drug licence, budget, job and parameter settings are saved even when their rows are
        ' hidden. The value saved is then the one loaded from storage, because hidden controls
        ' cannot be changed.
        GlobalConstant.ConfWarningVij.BinMaxQty = txtBinMaxQty.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.BinNegativeStock = txtBinNagetiveStock.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.DrugLicenseExpiry = txtDrugLicenseExpiry.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.TCSWarningMsg = txtTCSWarningMsg.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.txtTCSWarninglimit = txtTCSWarninglimit.TextBox1.Text
        GlobalConstant.ConfWarningVij.HeadCrossBudgets = txtHeadCrossBudgets.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.DuplicateJobId = txtDupJobId.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.MatchPramDuringRefAdj = txtMatchPramRefAdj.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.AllowExecssParamQtyRefAdj = KpListDefault1.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.ItemVchLevelNegStk = txtItemVchNegStk.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.BinVchLevelNegStk = txtBinVchNegStk.ListBox1.SelectedIndex
        GlobalConstant.ConfWarningVij.ParamVchLevelNegStk = txtParamVchNegStk.ListBox1.SelectedIndex
        txtNegativeCash.Focus()

        ' The generic structure starts from Nothing, so every slot begins at its default. Only the
        ' slots assigned below carry warning settings. B2 and B3 are never set and keep their
        ' defaults. LoadConfigWarningAlarm must read each slot back into the same field for the
        ' settings to round-trip.
        Dim udtSaveData As GALRAZO.ConfigurationInfo.ConfigDetails = Nothing
        udtSaveData.MasterCode = GlobalConstant.ConfWarningVij.MasterCode
        udtSaveData.MasterType = GlobalConstant.ConfWarningVij.MasterType
        ' The Boolean flags use B1 and B4 to B7: B1 for the purchase price rule and B4 to B7 for
        ' the four Warning settings.
        udtSaveData.B1 = GlobalConstant.ConfWarningVij.TreatPurPriceMSP
        udtSaveData.B4 = GlobalConstant.ConfWarningVij.WarningNagativeCashStartup
        udtSaveData.B5 = GlobalConstant.ConfWarningVij.WarningBackDateEntryAutoVch
        udtSaveData.B6 = GlobalConstant.ConfWarningVij.WarningNagativeOpeningTrail
        udtSaveData.B7 = GlobalConstant.ConfWarningVij.WarningDontAllowSuperUser
        ' V1 to V13 hold list indices, each 0 to 2 here.
        udtSaveData.V1 = GlobalConstant.ConfWarningVij.NegativeCash
        udtSaveData.V2 = GlobalConstant.ConfWarningVij.NegativeStk
        udtSaveData.V3 = GlobalConstant.ConfWarningVij.MinimumLevel
        udtSaveData.V4 = GlobalConstant.ConfWarningVij.MaximumLevel
        udtSaveData.V5 = GlobalConstant.ConfWarningVij.MinimumSalePrice
        udtSaveData.V6 = GlobalConstant.ConfWarningVij.SalePriceGreaterMRP
        udtSaveData.V7 = GlobalConstant.ConfWarningVij.CreditLimit
        udtSaveData.V8 = GlobalConstant.ConfWarningVij.BlankHSNItem
        udtSaveData.V9 = GlobalConstant.ConfWarningVij.DueBillofParty
        udtSaveData.V10 = GlobalConstant.ConfWarningVij.InvalidTaxRate
        udtSaveData.V11 = GlobalConstant.ConfWarningVij.TranGreaterAmtPAN
        udtSaveData.V12 = GlobalConstant.ConfWarningVij.TranGreaterAmtCash
        udtSaveData.V13 = GlobalConstant.ConfWarningVij.VATEntryGSTDate
        ' V14, V15 and V21 hold amounts rather than indices. V14 and V15 are the cash and party
        ' amounts.
        udtSaveData.V14 = GlobalConstant.ConfWarningVij.SpcAmtCash
        udtSaveData.V15 = GlobalConstant.ConfWarningVij.SpcAmtParty
        udtSaveData.V16 = GlobalConstant.ConfWarningVij.ReorderLevel
        udtSaveData.V17 = GlobalConstant.ConfWarningVij.BinMaxQty
        udtSaveData.V18 = GlobalConstant.ConfWarningVij.BinNegativeStock
        udtSaveData.V19 = GlobalConstant.ConfWarningVij.DrugLicenseExpiry
        udtSaveData.V20 = GlobalConstant.ConfWarningVij.TCSWarningMsg
        udtSaveData.V21 = GlobalConstant.ConfWarningVij.txtTCSWarninglimit

        ' The lowercase v22 to v24 are the same members as V22 to V24, because Visual Basic names
        ' are not case-sensitive.
        udtSaveData.v22 = GlobalConstant.ConfWarningVij.HeadCrossBudgets
        udtSaveData.v23 = GlobalConstant.ConfWarningVij.DuplicateJobId
        udtSaveData.v24 = GlobalConstant.ConfWarningVij.MatchPramDuringRefAdj
        udtSaveData.V25 = GlobalConstant.ConfWarningVij.AllowExecssParamQtyRefAdj
        ' V26 holds the unit basis, which can be 3, unlike the 0 to 2 range of the neighbouring
        ' slots.
        udtSaveData.V26 = GlobalConstant.ConfWarningVij.BasisNegative
        udtSaveData.V27 = GlobalConstant.ConfWarningVij.ItemVchLevelNegStk
        udtSaveData.V28 = GlobalConstant.ConfWarningVij.BinVchLevelNegStk
        udtSaveData.V29 = GlobalConstant.ConfWarningVij.ParamVchLevelNegStk
        ' After this call, the settings are in storage but the global still holds the values
        ' copied from the controls.
        C_Config.SaveConfiguration(udtSaveData)
        ' Reloading replaces the global with what storage returns. If the slot mapping here and in
        ' LoadConfigWarningAlarm ever disagree, settings will appear shifted the next time this
        ' form opens, not at once.
        GlobalConstant.ConfWarningVij = C_Config.LoadConfigWarningAlarm()
        ' The form is closed as soon as the save and reload finish. The two buttons are re-enabled
        ' afterwards on the closed form.
        Me.Close()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
    End Sub

    ''' <summary>
    ''' Moves to the second tab, the same as pressing F2 while on the first tab.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TabControl1.SelectTab(1)
    End Sub

    ''' <summary>
    ''' Returns to the first tab, the same as pressing F1 while on the second tab.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TabControl1.SelectTab(0)
    End Sub

    ''' <summary>
    ''' A second save button that runs the same routine as cmdSave. KeyDown lets F2 save only while
    ''' this button is visible.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call cmdSave_Click(sender, e)

    End Sub

    Private Sub txtBinMaxQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBinMaxQty.Load

    End Sub
End Class
