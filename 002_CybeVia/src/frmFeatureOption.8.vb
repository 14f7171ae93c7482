' Keeps the feature-option screen in step with its Y/N option flags: each flag control holds its
' value in TextBox1, and handlers show, hide, enable or disable the controls that depend on it,
' treating any value other than "Y" as off. Text_Change handlers keep visibility in sync whenever
' a flag changes; the bundle flag's handler also opens its dialog. The paired Text_KeyDown
' handlers repeat that sync when Enter is pressed and then call the matching button's Click
' handler. The launchers raise CompInfo.EnterKey_NotValid, pass related flags through
' GlobalConstant.MasterYesNo2TrueFalse into the dialog, show it modally, dispose it and set focus
' on a fixed next control, so keyboard entry moves through the options in a set order. The
' remaining handlers switch tab pages and put focus on the first field of the page.
Partial Public Class frmFeatureOption
    Inherits Form

    ''' <summary>
    ''' Item-wise party pricing and the purchase discount and markup structures exclude each other.
    ''' Checking the box shows only the price-list field and switches both structure flags off.
    ''' Unchecking rebuilds the structure controls from the master discount and markup flags, so the
    ''' result depends on their values at that moment.
    ''' </summary>
    Private Sub PurPartyPriceItemWise_CheckedChanged(sender As Object, e As EventArgs) Handles PurPartyPriceItemWise.CheckedChanged
        If PurPartyPriceItemWise.Checked = True Then
            txtPurcMultiPriceList.Visible = True
            Label199.Enabled = False
            txtEnablePurcDiscStruc.Visible = False
            ' The flag text itself is forced to "N", not just hidden, so a structure cannot stay
            ' switched on behind a control the user can no longer see or change.
            txtEnablePurcDiscStruc.TextBox1.Text = "N"
            txtPurcDiscStruc.Visible = False
            Label201.Enabled = False
            txtEnablePurcMarkStruc.Visible = False
            txtEnablePurcMarkStruc.TextBox1.Text = "N"
            txtPurcMarkStruc.Visible = False
            txtPurcMultiPriceList.Focus()
        Else
            ' On uncheck, each structure is offered again only when its master flag is "Y".
            ' Example: txtEnableDiscount "Y" with txtEnablePurcDiscStruc "N" shows the flag but
            ' keeps txtPurcDiscStruc hidden. If the master flag is anything but "Y", the structure
            ' flag is also reset to "N".
            txtPurcMultiPriceList.Visible = False
            If txtEnableDiscount.TextBox1.Text = "Y" Then
                Label199.Enabled = True
                txtEnablePurcDiscStruc.Visible = True
                If txtEnablePurcDiscStruc.TextBox1.Text = "N" Then
                    txtPurcDiscStruc.Visible = False
                Else
                    txtPurcDiscStruc.Visible = True
                End If
            Else
                Label199.Enabled = False
                txtEnablePurcDiscStruc.Visible = False
                txtEnablePurcDiscStruc.TextBox1.Text = "N"
                txtPurcDiscStruc.Visible = False
            End If
            ' The markup block follows the same rules as the discount block above, driven by
            ' txtEnableMarkup, and works on Label201, txtEnablePurcMarkStruc and txtPurcMarkStruc.
            If txtEnableMarkup.TextBox1.Text = "Y" Then
                Label201.Enabled = True
                txtEnablePurcMarkStruc.Visible = True
                If txtEnablePurcMarkStruc.TextBox1.Text = "N" Then
                    txtPurcMarkStruc.Visible = False
                Else
                    txtPurcMarkStruc.Visible = True
                End If
            Else
                Label201.Enabled = False
                txtEnablePurcMarkStruc.Visible = False
                txtEnablePurcMarkStruc.TextBox1.Text = "N"
                txtPurcMarkStruc.Visible = False
            End If

        End If
    End Sub

    Private Sub txtPurPlanning_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub EnableAccAlias_Load(sender As Object, e As EventArgs) Handles EnableAccAlias.Load

    End Sub

    ''' <summary>
    ''' Sets focus on the first field of the newly selected page. On page 1, txtEnableTDS may be
    ''' hidden, and a hidden control cannot take focus, so focus goes to cmdSave instead. Any other
    ''' index leaves focus unchanged.
    ''' </summary>
    Private Sub TabControl3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl3.SelectedIndexChanged

        If TabControl3.SelectedIndex = 0 Then txtEnableGST.Focus()

        If TabControl3.SelectedIndex = 1 Then
            If txtEnableTDS.Visible = True Then
                txtEnableTDS.Focus()
            Else
                cmdSave.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Button19 and Button14 move TabControl3 to page 1 and page 0. The page change then sets focus
    ''' through TabControl3_SelectedIndexChanged. Selecting the page that is already current raises
    ''' no change event and moves no focus.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        TabControl3.SelectTab(1)
    End Sub

    Private Sub Button16_Click_1(sender As Object, e As EventArgs) Handles Button16.Click
        ' Index 5 requires TabControl1 to have at least six pages. SelectTab(Integer) throws
        ' ArgumentOutOfRangeException outside 0 to TabCount-1.
        TabControl1.SelectTab(5)
    End Sub

    Private Sub Button14_Click_1(sender As Object, e As EventArgs) Handles Button14.Click
        TabControl3.SelectTab(0)
    End Sub

    Private Sub TabTDSTCS_Click(sender As Object, e As EventArgs) Handles TabTDSTCS.Click

    End Sub

    ''' <summary>
    ''' One handler serves both the TDS and the TCS flag, so it rebuilds every dependent control
    ''' from both current values, whichever control raised the event. The caption depends on TDS
    ''' alone, while all other fields appear when either flag is "Y". Example: TDS "N" with TCS "Y"
    ''' hides the caption but shows the company, responsible-person and amount fields.
    ''' </summary>
    Private Sub txtEnableTDS_Text_Change(sender As Object, e As EventArgs) Handles txtEnableTCS.Text_Change, txtEnableTDS.Text_Change
        If txtEnableTDS.TextBox1.Text = "Y" Then
            Label122.Enabled = True
            txtTDSCaption.Visible = True
            ' A blank or spaces-only caption gets the default "TDS" each time this runs with TDS
            ' on. Text the user has typed is kept.
            If Len(Trim(txtTDSCaption.TextBox1.Text)) = 0 Then txtTDSCaption.TextBox1.Text = "TDS"
        Else
            ' Turning TDS off only hides the caption and leaves its text alone, so the text is
            ' still there when TDS is switched back on.
            Label122.Enabled = False
            txtTDSCaption.Visible = False
        End If

        ' Each input is paired with its label: the label is enabled or greyed out while the input
        ' is shown or hidden. The Else branch reverses the same pairs, so any field added to one
        ' branch must also be added to the other.
        If txtEnableTDS.TextBox1.Text = "Y" Or txtEnableTCS.TextBox1.Text = "Y" Then
            Label123.Enabled = True
            txtCompTANNo.Visible = True

            Label124.Enabled = True
            txtCompTDSCircle.Visible = True

            Label125.Enabled = True
            txtCompPayeeCategory.Visible = True

            Label164.Enabled = True
            txtCompFlatNo.Visible = True
            Label159.Enabled = True
            txtCompBuilding.Visible = True
            Label160.Enabled = True
            txtCompLane.Visible = True
            Label161.Enabled = True
            txtCompLocation.Visible = True
            Label162.Enabled = True
            txtCompDistrict.Visible = True
            Label163.Enabled = True
            txtCompState.Visible = True
            Label158.Enabled = True
            txtCompPincode.Visible = True
            Label157.Enabled = True
            txtCompSTDCode.Visible = True
            Label156.Enabled = True
            txtCompTelNo.Visible = True
            Label155.Enabled = True
            txtCompEmail.Visible = True
            Label154.Enabled = True
            txtCompMobNo.Visible = True

            Label150.Enabled = True
            txtCompAltSTDCode.Visible = True
            Label153.Enabled = True
            txtCompAltTelNo.Visible = True
            Label152.Enabled = True
            txtCompAltEmail.Visible = True
            Label151.Enabled = True
            txtCompAltMobNo.Visible = True

            Label131.Enabled = True
            txtResPerName.Visible = True
            Label132.Enabled = True
            txtResPerSOWODO.Visible = True
            Label133.Enabled = True
            txtResPerDesignation.Visible = True
            Label134.Enabled = True
            txtResPerPANNo.Visible = True
            Label135.Enabled = True
            txtResPerFlatNo.Visible = True
            Label136.Enabled = True
            txtResPerBuilding.Visible = True
            Label137.Enabled = True
            txtResPerLane.Visible = True
            Label138.Enabled = True
            txtResPerLane.Visible = True
            Label138.Enabled = True
            txtResPerLocation.Visible = True
            Label139.Enabled = True
            txtResPerDistrict.Visible = True
            Label140.Enabled = True
            txtResPerState.Visible = True
            Label141.Enabled = True
            txtResPerPincode.Visible = True
            Label142.Enabled = True
            txtResPerSTDCode.Visible = True
            Label143.Enabled = True
            txtResPerTelNo.Visible = True
            Label144.Enabled = True
            txtResPerEmail.Visible = True
            Label145.Enabled = True
            txtResPerMobNo.Visible = True
            Label149.Enabled = True
            txtResPerAltSTDCode.Visible = True
            Label146.Enabled = True
            txtResPerAltTelNo.Visible = True
            Label147.Enabled = True
            txtResPerAltEmail.Visible = True
            Label148.Enabled = True
            txtResPerAltMobNo.Visible = True

            Label126.Enabled = True
            txtEnableTDSDutyAmt.Visible = True
            Label127.Enabled = True
            txtEnableTDSTCSAmt.Visible = True
        Else
            ' Hiding these fields does not clear their contents, so values entered earlier remain
            ' in the controls while both flags are off.
            Label123.Enabled = False
            txtCompTANNo.Visible = False

            Label124.Enabled = False
            txtCompTDSCircle.Visible = False

            Label125.Enabled = False
            txtCompPayeeCategory.Visible = False

            Label164.Enabled = False
            txtCompFlatNo.Visible = False
            Label159.Enabled = False
            txtCompBuilding.Visible = False
            Label160.Enabled = False
            txtCompLane.Visible = False
            Label161.Enabled = False
            txtCompLocation.Visible = False
            Label162.Enabled = False
            txtCompDistrict.Visible = False
            Label163.Enabled = False
            txtCompState.Visible = False
            Label158.Enabled = False
            txtCompPincode.Visible = False
            Label157.Enabled = False
            txtCompSTDCode.Visible = False
            Label156.Enabled = False
            txtCompTelNo.Visible = False
            Label155.Enabled = False
            txtCompEmail.Visible = False
            Label154.Enabled = False
            txtCompMobNo.Visible = False

            Label150.Enabled = False
            txtCompAltSTDCode.Visible = False
            Label153.Enabled = False
            txtCompAltTelNo.Visible = False
            Label152.Enabled = False
            txtCompAltEmail.Visible = False
            Label151.Enabled = False
            txtCompAltMobNo.Visible = False

            Label131.Enabled = False
            txtResPerName.Visible = False
            Label132.Enabled = False
            txtResPerSOWODO.Visible = False
            Label133.Enabled = False
            txtResPerDesignation.Visible = False
            Label134.Enabled = False
            txtResPerPANNo.Visible = False
            Label135.Enabled = False
            txtResPerFlatNo.Visible = False
            Label136.Enabled = False
            txtResPerBuilding.Visible = False
            Label137.Enabled = False
            txtResPerLane.Visible = False
            Label138.Enabled = False
            txtResPerLane.Visible = False
            Label138.Enabled = False
            txtResPerLocation.Visible = False
            Label139.Enabled = False
            txtResPerDistrict.Visible = False
            Label140.Enabled = False
            txtResPerState.Visible = False
            Label141.Enabled = False
            txtResPerPincode.Visible = False
            Label142.Enabled = False
            txtResPerSTDCode.Visible = False
            Label143.Enabled = False
            txtResPerTelNo.Visible = False
            Label144.Enabled = False
            txtResPerEmail.Visible = False
            Label145.Enabled = False
            txtResPerMobNo.Visible = False

            Label149.Enabled = False
            txtResPerAltSTDCode.Visible = False
            Label146.Enabled = False
            txtResPerAltTelNo.Visible = False
            Label147.Enabled = False
            txtResPerAltEmail.Visible = False
            Label148.Enabled = False
            txtResPerAltMobNo.Visible = False

            Label126.Enabled = False
            txtEnableTDSDutyAmt.Visible = False
            Label127.Enabled = False
            txtEnableTDSTCSAmt.Visible = False
        End If

    End Sub

    Private Sub Button15_Click_1(sender As Object, e As EventArgs) Handles Button15.Click
        ' Buttons 15 and 20 step TabControl4 one page forward, and 21 and 22 step one page back.
        ' The computed index must stay within 0 to TabCount-1 or SelectTab throws
        ' ArgumentOutOfRangeException, so each button can only be used from a page that has a
        ' neighbour in its direction.
        TabControl4.SelectTab(TabControl4.SelectedIndex + 1)
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        TabControl4.SelectTab(TabControl4.SelectedIndex - 1)
    End Sub

    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        TabControl4.SelectTab(TabControl4.SelectedIndex - 1)
    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        TabControl4.SelectTab(TabControl4.SelectedIndex + 1)
    End Sub

    Private Sub Button13_Click_1(sender As Object, e As EventArgs) Handles Button13.Click
        ' Button13 moves focus to cmdSave instead of changing the TabControl4 page.
        cmdSave.Focus()
    End Sub

    ''' <summary>
    ''' After a page change, focus goes to that page's first input: index 0 to txtCompTANNo, 1 to
    ''' txtResPerName, 2 to txtEnableTDSDutyAmt. Any other index leaves focus where it was.
    ''' </summary>
    Private Sub TabControl4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl4.SelectedIndexChanged
        If TabControl4.SelectedIndex = 0 Then txtCompTANNo.Focus()
        If TabControl4.SelectedIndex = 1 Then txtResPerName.Focus()
        If TabControl4.SelectedIndex = 2 Then txtEnableTDSDutyAmt.Focus()
    End Sub

    Private Sub CmdBudleId_Click(sender As Object, e As EventArgs) Handles CmdBudleId.Click
        ' ShowDialog blocks until the bundle dialog closes. The instance is then disposed, and
        ' focus moves on to txtEnableAllocateAddExpense. Unlike the other launchers, this one does
        ' not set CompInfo.EnterKey_NotValid itself.
        frmConfigBundleID.ShowDialog()
        frmConfigBundleID.Dispose()
        txtEnableAllocateAddExpense.Focus()

    End Sub

    Private Sub txtEnableBundle_Load(sender As Object, e As EventArgs) Handles txtEnableBundle.Load

    End Sub

    Private Sub txtEnableBundle_Text_Change(sender As Object, e As EventArgs) Handles txtEnableBundle.Text_Change
        ' While FirstTimeActive is False, a change to the flag neither toggles the button nor
        ' opens the dialog, so CmdBudleId keeps whatever visibility it already had.
        If FirstTimeActive = False Then Exit Sub
        If txtEnableBundle.TextBox1.Text = "Y" Then
            CmdBudleId.Visible = True
            ' When this runs, a change to "Y" opens the bundle dialog at once from the text
            ' change. The other launcher flags open their dialogs only on Enter.
            CmdBudleId_Click(sender, e)
        Else
            CmdBudleId.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This Enter path ignores FirstTimeActive. It sets CompInfo.EnterKey_NotValid before calling
    ''' CmdBudleId_Click, because that handler does not set it.
    ''' </summary>
    Private Sub txtEnableBundle_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableBundle.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableBundle.TextBox1.Text = "Y" Then
                CompInfo.EnterKey_NotValid = True
                CmdBudleId.Visible = True
                CmdBudleId_Click(sender, e)
            Else
                CmdBudleId.Visible = False
            End If
        End If
    End Sub

    Private Sub txtEnableMarkup_Load_1(sender As Object, e As EventArgs) Handles txtEnableMarkup.Load


    End Sub

    Private Sub cmdCostCenter_Click(sender As Object, e As EventArgs) Handles cmdCostCenter.Click
        ' The flag is raised before the modal dialog opens. After it closes, the dialog is
        ' disposed and focus passes to txtEnableAccIntrestRate.
        CompInfo.EnterKey_NotValid = True
        frmCostCenterConfig.ShowDialog()
        frmCostCenterConfig.Dispose()
        txtEnableAccIntrestRate.Focus()
    End Sub

    Private Sub txtAccIntrestRate_Load(sender As Object, e As EventArgs) Handles txtEnableAccIntrestRate.Load

    End Sub

    ''' <summary>
    ''' The interest-rate and discount-rate flags only show or hide their dialog buttons on a text
    ''' change. The dialogs open from the button click or from Enter in the KeyDown handlers below.
    ''' </summary>
    Private Sub txtAccIntrestRate_Text_Change(sender As Object, e As EventArgs) Handles txtEnableAccIntrestRate.Text_Change
        If txtEnableAccIntrestRate.TextBox1.Text = "Y" Then
            CmdAccInterest.Visible = True
        Else
            CmdAccInterest.Visible = False
        End If
    End Sub

    Private Sub txtAccDiscRate_Text_Change(sender As Object, e As EventArgs) Handles txtEnableAccDiscRate.Text_Change
        If txtEnableAccDiscRate.TextBox1.Text = "Y" Then
            CmdAccDiscount.Visible = True
        Else
            CmdAccDiscount.Visible = False
        End If
    End Sub

    Private Sub txtInterestRateType_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtAccImageBasis_Load(sender As Object, e As EventArgs) Handles txtAccImageBasis.Load

    End Sub

    ''' <summary>
    ''' Enter in either image-basis field calls its browse handler directly, with no Y/N check:
    ''' cmdBrowseAcc_Click for the account field, cmdBrowseItm_Click for the item field.
    ''' </summary>
    Private Sub txtAccImageBasis_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAccImageBasis.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            cmdBrowseAcc_Click(sender, e)
        End If
    End Sub

    Private Sub txtImageBasis_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtImageBasis.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            cmdBrowseItm_Click(sender, e)
        End If
    End Sub

    Private Sub CmdAccInterest_Click(sender As Object, e As EventArgs) Handles CmdAccInterest.Click
        CompInfo.EnterKey_NotValid = True
        ' frmAccWiseInterestDiscRate serves both rate kinds: type is 1 here and 0 in the
        ' CmdAccDiscount launcher below. It is assigned before each ShowDialog call.
        frmAccWiseInterestDiscRate.type = 1
        frmAccWiseInterestDiscRate.ShowDialog()
        frmAccWiseInterestDiscRate.Dispose()
        txtEnableAccDiscRate.Focus()
    End Sub

    ''' <summary>
    ''' Despite its name, this is the Click handler of CmdAccDiscount, and
    ''' txtAccDiscRate_Text_KeyDown calls it by this name, so a rename must update that call too.
    ''' Focus then moves to txtEnableSelnoviaSettNonAccVch.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles CmdAccDiscount.Click
        CompInfo.EnterKey_NotValid = True
        frmAccWiseInterestDiscRate.type = 0
        frmAccWiseInterestDiscRate.ShowDialog()
        frmAccWiseInterestDiscRate.Dispose()
        txtEnableSelnoviaSettNonAccVch.Focus()
    End Sub

    ''' <summary>
    ''' Enter with "Y" both shows CmdAccInterest and opens its dialog. Any other value hides the
    ''' button and opens nothing.
    ''' </summary>
    Private Sub txtAccIntrestRate_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableAccIntrestRate.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableAccIntrestRate.TextBox1.Text = "Y" Then
                CmdAccInterest.Visible = True
                CmdAccInterest_Click(sender, e)
            Else
                CmdAccInterest.Visible = False
            End If
        End If
    End Sub

    Private Sub txtAccDiscRate_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableAccDiscRate.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableAccDiscRate.TextBox1.Text = "Y" Then
                CmdAccDiscount.Visible = True
                Button24_Click(sender, e)
            Else
                CmdAccDiscount.Visible = False
            End If
        End If
    End Sub

    Private Sub cmdPurchaseQuotation_Click(sender As Object, e As EventArgs) Handles cmdPurchaseQuotation.Click
        CompInfo.EnterKey_NotValid = True
        ' tempQuotation is set to False, and the salesman and parameter flags are read from this
        ' form at click time. Edits not yet saved are therefore what the dialog receives.
        ' ShowDialog(Me) makes this form the dialog's owner.
        frmConfigQuotation.tempQuotation = False
        frmConfigQuotation.tempSaleMan = GlobalConstant.MasterYesNo2TrueFalse(txtEnableSalesMan.TextBox1.Text)
        frmConfigQuotation.tempParameter = GlobalConstant.MasterYesNo2TrueFalse(txtEnableParameter.TextBox1.Text)
        frmConfigQuotation.ShowDialog(Me)
        frmConfigQuotation.Dispose()
        txtEnableSOProcess.Focus()
    End Sub

    Private Sub txtPurchaseQuotation_Text_Change(sender As Object, e As EventArgs) Handles txtEnablePurchaseQuotation.Text_Change
        If txtEnablePurchaseQuotation.TextBox1.Text = "Y" Then
            cmdPurchaseQuotation.Visible = True
        Else
            cmdPurchaseQuotation.Visible = False
        End If
    End Sub

    Private Sub txtPurchaseQuotation_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnablePurchaseQuotation.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnablePurchaseQuotation.TextBox1.Text = "Y" Then
                cmdPurchaseQuotation.Visible = True
                cmdPurchaseQuotation_Click(sender, e)
            Else
                cmdPurchaseQuotation.Visible = False
            End If
        End If
    End Sub

    Private Sub cmdPurchaseOrder_Click(sender As Object, e As EventArgs) Handles cmdPurchaseOrder.Click
        CompInfo.EnterKey_NotValid = True
        ' Works like the quotation launcher, but for frmConfigSOPO with tempSOPO False. Afterwards
        ' focus moves to txtEnableSalePurChallan.
        frmConfigSOPO.tempSOPO = False
        frmConfigSOPO.tempSaleMan = GlobalConstant.MasterYesNo2TrueFalse(txtEnableSalesMan.TextBox1.Text)
        frmConfigSOPO.tempParameter = GlobalConstant.MasterYesNo2TrueFalse(txtEnableParameter.TextBox1.Text)
        frmConfigSOPO.ShowDialog(Me)
        frmConfigSOPO.Dispose()
        txtEnableSalePurChallan.Focus()
    End Sub

    Private Sub txtPOProcess_Text_Change(sender As Object, e As EventArgs) Handles txtEnablePOProcess.Text_Change
        If txtEnablePOProcess.TextBox1.Text = "Y" Then
            cmdPurchaseOrder.Visible = True
        Else
            cmdPurchaseOrder.Visible = False
        End If
    End Sub

    Private Sub txtPOProcess_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnablePOProcess.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnablePOProcess.TextBox1.Text = "Y" Then
                cmdPurchaseOrder.Visible = True
                cmdPurchaseOrder_Click(sender, e)
            Else
                cmdPurchaseOrder.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the quotation and order flags: a change toggles cmdPurchaseChallan, and Enter
    ''' with "Y" also calls cmdPurchaseChallan_Click.
    ''' </summary>
    Private Sub txtPurChallan_Text_Change(sender As Object, e As EventArgs) Handles txtEnablePurChallan.Text_Change
        If txtEnablePurChallan.TextBox1.Text = "Y" Then
            cmdPurchaseChallan.Visible = True
        Else
            cmdPurchaseChallan.Visible = False
        End If
    End Sub

    Private Sub txtPurChallan_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnablePurChallan.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnablePurChallan.TextBox1.Text = "Y" Then
                cmdPurchaseChallan.Visible = True
                cmdPurchaseChallan_Click(sender, e)
            Else
                cmdPurchaseChallan.Visible = False
            End If
        End If
    End Sub

    Private Sub txtEnableCompLogo_Load(sender As Object, e As EventArgs) Handles txtEnableCompLogo.Load

    End Sub

    ''' <summary>
    ''' The logo flag drives five controls as one set: cmdBrowse, txtCompanyLogo, AccImage,
    ''' txtEnableLogoReports and Label118. The KeyDown handler below repeats the same set, so both
    ''' must change together.
    ''' </summary>
    Private Sub txtEnableCompLogo_Text_Change(sender As Object, e As EventArgs) Handles txtEnableCompLogo.Text_Change
        If txtEnableCompLogo.TextBox1.Text = "Y" Then
            cmdBrowse.Visible = True
            txtCompanyLogo.Visible = True
            AccImage.Visible = True
            txtEnableLogoReports.Visible = True
            Label118.Visible = True
        Else
            cmdBrowse.Visible = False
            txtCompanyLogo.Visible = False
            AccImage.Visible = False
            txtEnableLogoReports.Visible = False
            Label118.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter with "Y" repeats the show step and then calls cmdBrowse_Click. Any other value hides
    ''' the whole set without browsing.
    ''' </summary>
    Private Sub txtEnableCompLogo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableCompLogo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableCompLogo.TextBox1.Text = "Y" Then
                cmdBrowse.Visible = True
                txtCompanyLogo.Visible = True
                AccImage.Visible = True
                txtEnableLogoReports.Visible = True
                Label118.Visible = True
                cmdBrowse_Click(sender, e)
            Else
                cmdBrowse.Visible = False
                txtCompanyLogo.Visible = False
                AccImage.Visible = False
                txtEnableLogoReports.Visible = False
                Label118.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The background-logo flag toggles Button23, txtCompanyBGLogo and BGImage together. The
    ''' KeyDown handler below mirrors this and, on Enter with "Y", also calls Button23_Click.
    ''' </summary>
    Private Sub txtEnableBGLogo_Text_Change(sender As Object, e As EventArgs) Handles txtEnableBGLogo.Text_Change
        If txtEnableBGLogo.TextBox1.Text = "Y" Then
            Button23.Visible = True
            txtCompanyBGLogo.Visible = True
            BGImage.Visible = True
        Else
            Button23.Visible = False
            txtCompanyBGLogo.Visible = False
            BGImage.Visible = False
        End If
    End Sub

    Private Sub txtEnableBGLogo_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableBGLogo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableBGLogo.TextBox1.Text = "Y" Then
                Button23.Visible = True
                txtCompanyBGLogo.Visible = True
                BGImage.Visible = True
                Button23_Click(sender, e)
            Else
                Button23.Visible = False
                txtCompanyBGLogo.Visible = False
                BGImage.Visible = False
            End If
        End If
    End Sub

    Private Sub TabDefault_Click(sender As Object, e As EventArgs) Handles TabDefault.Click

    End Sub

    Private Sub KpTextBox3_Load(sender As Object, e As EventArgs) Handles txtEnableDataAuditTrial.Load

    End Sub

    ''' <summary>
    ''' Despite the KpTextBox3 name, this handles txtEnableDataAuditTrial. Two dependent options,
    ''' txtUserDetailVchMast and txtEnableRemarkModCancel, are shown or hidden with their labels.
    ''' </summary>
    Private Sub KpTextBox3_Text_Change(sender As Object, e As EventArgs) Handles txtEnableDataAuditTrial.Text_Change
        If txtEnableDataAuditTrial.TextBox1.Text = "Y" Then
            Label72.Enabled = True
            txtUserDetailVchMast.Visible = True
            Label129.Enabled = True
            txtEnableRemarkModCancel.Visible = True
        Else
            Label72.Enabled = False
            txtUserDetailVchMast.Visible = False
            Label129.Enabled = False
            txtEnableRemarkModCancel.Visible = False
        End If
    End Sub

    Private Sub CmdManuf_Click(sender As Object, e As EventArgs) Handles CmdManuf.Click
        CompInfo.EnterKey_NotValid = True
        ' Only the markup flag is passed to frmConfigManufeature before it opens. Focus then moves
        ' to txtEnablePackingList.
        frmConfigManufeature.enablemarkup = GlobalConstant.MasterYesNo2TrueFalse(txtEnableMarkup.TextBox1.Text)
        frmConfigManufeature.ShowDialog()
        frmConfigManufeature.Dispose()
        txtEnablePackingList.Focus()
    End Sub

    ''' <summary>
    ''' Text changes only toggle cmdJobWorkIn. Enter with "Y" in the KeyDown handler below also
    ''' opens the job-work dialog.
    ''' </summary>
    Private Sub txtJobWork_Text_Change(sender As Object, e As EventArgs) Handles txtEnableJobWork.Text_Change
        If txtEnableJobWork.TextBox1.Text = "Y" Then
            cmdJobWorkIn.Visible = True
        Else
            cmdJobWorkIn.Visible = False
        End If
    End Sub

    Private Sub txtJobWork_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableJobWork.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableJobWork.TextBox1.Text = "Y" Then
                cmdJobWorkIn.Visible = True
                cmdJobWorkIn_Click(sender, e)
            Else
                cmdJobWorkIn.Visible = False
            End If
        End If
    End Sub

    Private Sub cmdJobWorkIn_Click(sender As Object, e As EventArgs) Handles cmdJobWorkIn.Click
        CompInfo.EnterKey_NotValid = True
        ' frmConfigJobWork is shared by both job-work buttons. Here tempJobworktype is True and
        ' comes with the sale-order flag, while cmdJobWorkOut_Click sets False and passes the
        ' purchase-order flag. Both pass the markup flag.
        frmConfigJobWork.tempJobworktype = True
        frmConfigJobWork.tempSaleOrder = GlobalConstant.MasterYesNo2TrueFalse(txtEnableSOProcess.TextBox1.Text)
        frmConfigJobWork.tempMarkup = GlobalConstant.MasterYesNo2TrueFalse(txtEnableMarkup.TextBox1.Text)
        frmConfigJobWork.ShowDialog()
        frmConfigJobWork.Dispose()
        txtEnableJobWorkOutSide.Focus()

    End Sub

    Private Sub cmdJobWorkOut_Click(sender As Object, e As EventArgs) Handles cmdJobWorkOut.Click
        CompInfo.EnterKey_NotValid = True
        frmConfigJobWork.tempJobworktype = False
        frmConfigJobWork.tempPurcOrder = GlobalConstant.MasterYesNo2TrueFalse(txtEnablePOProcess.TextBox1.Text)
        frmConfigJobWork.tempMarkup = GlobalConstant.MasterYesNo2TrueFalse(txtEnableMarkup.TextBox1.Text)
        frmConfigJobWork.ShowDialog()
        frmConfigJobWork.Dispose()
        ' After the dialog closes, focus goes to txtEnableStockJournalEntry if it is visible,
        ' otherwise to Button6. The two tests are complementary, so exactly one Focus call runs.
        If txtEnableStockJournalEntry.Visible = True Then txtEnableStockJournalEntry.Focus()
        If txtEnableStockJournalEntry.Visible = False Then Button6.Focus()
    End Sub

    Private Sub txtJobWorkOutSide_Text_Change(sender As Object, e As EventArgs) Handles txtEnableJobWorkOutSide.Text_Change
        If txtEnableJobWorkOutSide.TextBox1.Text = "Y" Then
            cmdJobWorkOut.Visible = True
        Else
            cmdJobWorkOut.Visible = False
        End If
    End Sub

    Private Sub txtJobWorkOutSide_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableJobWorkOutSide.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableJobWorkOutSide.TextBox1.Text = "Y" Then
                cmdJobWorkOut.Visible = True
                cmdJobWorkOut_Click(sender, e)
            Else
                cmdJobWorkOut.Visible = False
            End If
        End If
    End Sub

    Private Sub cmdCalSalePurcPrice_Click(sender As Object, e As EventArgs) Handles cmdCalSalePurcPrice.Click
        CompInfo.EnterKey_NotValid = True
        ' The parameter, serial-number, batch and MRP flags are each passed through
        ' MasterYesNo2TrueFalse into frmCalSaleFromPurcPrice before it opens. Focus then moves to
        ' txtEnableItmCurrBalVch.
        frmCalSaleFromPurcPrice.EnableParameter = GlobalConstant.MasterYesNo2TrueFalse(txtEnableParameter.TextBox1.Text)
        frmCalSaleFromPurcPrice.EnableSerialno = GlobalConstant.MasterYesNo2TrueFalse(txtEnableSerialNoWise.TextBox1.Text)
        frmCalSaleFromPurcPrice.EnableBatch = GlobalConstant.MasterYesNo2TrueFalse(txtEnableBatchWise.TextBox1.Text)
        frmCalSaleFromPurcPrice.EnableMRP = GlobalConstant.MasterYesNo2TrueFalse(txtEnableMRPWise.TextBox1.Text)
        frmCalSaleFromPurcPrice.ShowDialog()
        frmCalSaleFromPurcPrice.Dispose()
        txtEnableItmCurrBalVch.Focus()
    End Sub

    Private Sub txtCalSaleFromPurchPrice_Load(sender As Object, e As EventArgs) Handles txtEnableCalSaleFromPurchPrice.Load

    End Sub

    Private Sub txtCalSaleFromPurchPrice_Text_Change1(sender As Object, e As EventArgs) Handles txtEnableCalSaleFromPurchPrice.Text_Change

    End Sub

    Private Sub KpListExportedFile_Load(sender As Object, e As EventArgs) Handles KpListExportedFile.Load

    End Sub

    Private Sub txtStockJournalEntry_Load(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Only txtStkJournalSeries depends on the stock-journal flag. The visibility of the flag
    ''' control itself is what cmdJobWorkOut_Click checks when choosing the next focus.
    ''' </summary>
    Private Sub txtStockJournalEntry_Text_Change(sender As Object, e As EventArgs) Handles txtEnableStockJournalEntry.Text_Change
        If txtEnableStockJournalEntry.TextBox1.Text = "Y" Then
            txtStkJournalSeries.Visible = True
        Else
            txtStkJournalSeries.Visible = False
        End If
    End Sub

    Private Sub txtProcessManagement_Load(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The process-management and work-order flags only show or hide cmdProcessManage and
    ''' cmdWorkOrder when their text changes.
    ''' </summary>
    Private Sub txtEnableProcessManagement_Text_Change(sender As Object, e As EventArgs) Handles txtEnableProcessManagement.Text_Change
        If txtEnableProcessManagement.TextBox1.Text = "Y" Then
            cmdProcessManage.Visible = True
        Else
            cmdProcessManage.Visible = False
        End If
    End Sub

    Private Sub txtEnableWorkOrder_Text_Change(sender As Object, e As EventArgs) Handles txtEnableWorkOrder.Text_Change
        If txtEnableWorkOrder.TextBox1.Text = "Y" Then
            cmdWorkOrder.Visible = True
        Else
            cmdWorkOrder.Visible = False
        End If
    End Sub
End Class
