' Drives the option screen's yes/no feature switches and keeps dependent controls consistent with
' them. Most switches react to the Enter key (key code 13): "Y" shows a companion button and
' immediately opens that feature's settings dialog, and any other text hides the button. Some
' switches also react to text changes, but only once FirstTimeActive is true. Markup, discount,
' multiple price lists and party-wise item prices are interlocked, so each of their handlers
' re-derives which labels, boxes and radio buttons the others may show and can reset hidden
' switches to "N". Every dialog here is a default form instance, shown modally and then disposed,
' after which focus moves to the next switch.
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter, applies the markup switch to the sale and purchase sides separately. When markup
    ''' is "Y", a side's markup-structure switch is offered only if that side does not use
    ''' party-wise item prices. SalePartyPriceItemWise_CheckedChanged applies the same rule from the
    ''' other direction, so the two must stay in step.
    ''' </summary>
    Private Sub txtEnableMarkup_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableMarkup.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableMarkup.TextBox1.Text = "Y" Then
                ' Party-wise item pricing excludes a markup structure. The structure switch is
                ' hidden and also set to "N", so a switch the user can no longer see cannot keep a
                ' "Y" value.
                If SalePartyPriceItemWise.Checked = True Then
                    Me.Label200.Enabled = False
                    Me.txtEnableSaleMarkStruc.Visible = False
                    Me.txtSaleMarkStruc.Visible = False
                    Me.txtEnableSaleMarkStruc.TextBox1.Text = "N"
                Else
                    Me.Label200.Enabled = True
                    Me.txtEnableSaleMarkStruc.Visible = True
                    ' The structure entry box follows the switch's existing value. A side the user
                    ' had set to "Y" before turning markup off gets its structure box back when
                    ' markup is turned on again.
                    If Me.txtEnableSaleMarkStruc.TextBox1.Text = "Y" Then
                        Me.txtSaleMarkStruc.Visible = True
                    Else
                        Me.txtSaleMarkStruc.Visible = False
                    End If
                End If

                If PurPartyPriceItemWise.Checked = True Then
                    Me.Label201.Enabled = False
                    Me.txtEnablePurcMarkStruc.Visible = False
                    Me.txtPurcMarkStruc.Visible = False
                    Me.txtEnablePurcMarkStruc.TextBox1.Text = "N"
                Else
                    Me.Label201.Enabled = True
                    Me.txtEnablePurcMarkStruc.Visible = True
                    If Me.txtEnablePurcMarkStruc.TextBox1.Text = "Y" Then
                        Me.txtPurcMarkStruc.Visible = True
                    Else
                        Me.txtPurcMarkStruc.Visible = False
                    End If
                End If
                ' RadioButton1 and RadioButton2 need both markup "Y" and their multiple-price-list
                ' checkbox. The CheckedChanged handlers of those checkboxes enforce the same pair
                ' of conditions.
                Me.GroupBox5.Enabled = True
                Me.GroupBox6.Enabled = True
                If SalePriceMultpleList.Checked = True Then
                    Me.RadioButton1.Enabled = True
                Else
                    Me.RadioButton1.Enabled = False
                End If
                If PurPriceMultpleList.Checked = True Then
                    Me.RadioButton2.Enabled = True
                Else
                    Me.RadioButton2.Enabled = False
                End If
            Else
                ' Any text other than "Y" disables both group boxes and hides every
                ' markup-structure control. Unlike the party-price branch above, the structure
                ' switches keep their text here, so their earlier values come back if markup is
                ' enabled again.
                Me.GroupBox5.Enabled = False
                Me.GroupBox6.Enabled = False
                Me.Label200.Enabled = False
                Me.txtEnableSaleMarkStruc.Visible = False
                Me.txtSaleMarkStruc.Visible = False
                Me.Label201.Enabled = False
                Me.txtEnablePurcMarkStruc.Visible = False
                Me.txtPurcMarkStruc.Visible = False
            End If
        End If
    End Sub
    Private Sub txtEnableNotional_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub
    ''' <summary>
    ''' On Enter with "Y", shows the parameter button and opens its dialog at once.
    ''' cmdParameter_Click then moves focus on to the batch-wise switch.
    ''' </summary>
    Private Sub txtParameter_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableParameter.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableParameter.TextBox1.Text = "Y" Then
                EnterKey_NotValid = True
                cmdParameter.Visible = True
                cmdParameter_Click(sender, e)
            Else
                cmdParameter.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' After the batch dialog closes, focus is set to the serial-number switch explicitly. This
    ''' overrides the batch-wise switch that the dialog handler itself focuses last.
    ''' </summary>
    Private Sub txtBatchWise_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableBatchWise.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableBatchWise.TextBox1.Text = "Y" Then
                EnterKey_NotValid = True
                Me.cmdBatchWise.Visible = True
                cmdBatchWise_Click(sender, e)
                Me.txtEnableSerialNoWise.Focus()
            Else
                Me.cmdBatchWise.Visible = False
            End If
        End If
    End Sub
    Private Sub txtSerialNoWise_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableSerialNoWise.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableSerialNoWise.TextBox1.Text = "Y" Then
                EnterKey_NotValid = True
                Me.cmdSerialNoWise.Visible = True
                cmdSerialNoWise_Click(sender, e)
            Else
                Me.cmdSerialNoWise.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same show-and-open pattern as the parameter, batch and serial handlers, but
    ''' EnterKey_NotValid is not set before the dialog opens.
    ''' </summary>
    Private Sub txtMRPWise_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableMRPWise.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableMRPWise.TextBox1.Text = "Y" Then
                Me.cmdMRPWise.Visible = True
                cmdMRPWise_Click(sender, e)
            Else
                Me.cmdMRPWise.Visible = False
            End If
        End If
    End Sub
    Private Sub txtAccPureInv_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableAccPureInv.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableAccPureInv.TextBox1.Text = "Y" Then
                Me.cmdAccPureInv.Visible = True
                cmdAccPureInv_Click(sender, e)
            Else
                Me.cmdAccPureInv.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' The item-image switch only shows or hides the browse button. No dialog opens on Enter.
    ''' </summary>
    Private Sub txtEnableItmImg_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableItmImg.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableItmImg.TextBox1.Text = "Y" Then
                Me.cmdBrowseItm.Visible = True
            Else
                Me.cmdBrowseItm.Visible = False
            End If
        End If
    End Sub
    Private Sub txtQuotation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub txtQuotation_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableQuotation.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableQuotation.TextBox1.Text = "Y" Then
                cmdSaleQuotation.Visible = True
                cmdSaleQuotation_Click(sender, e)
            Else
                cmdSaleQuotation.Visible = False
            End If
        End If
    End Sub
    Private Sub txtSOProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub txtSOProcess_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableSOProcess.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableSOProcess.TextBox1.Text = "Y" Then
                Me.cmdSaleOrder.Visible = True
                cmdSaleOrder_Click(sender, e)
            Else
                Me.cmdSaleOrder.Visible = False
            End If
        End If
    End Sub
    Private Sub txtSalePurChallan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub txtSalePurChallan_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableSalePurChallan.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableSalePurChallan.TextBox1.Text = "Y" Then
                Me.cmdSaleChallan.Visible = True
                cmdSaleChallan_Click(sender, e)
            Else
                Me.cmdSaleChallan.Visible = False
            End If
        End If
    End Sub
    Private Sub txtEnableIndent_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableIndent.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableIndent.TextBox1.Text = "Y" Then
                Me.cmdIndent.Visible = True
                cmdIndent_Click(sender, e)
            Else
                Me.cmdIndent.Visible = False
            End If
        End If
    End Sub
    Private Sub txtCalSaleFromPurchPrice_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableCalSaleFromPurchPrice.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableCalSaleFromPurchPrice.TextBox1.Text = "Y" Then
                Me.cmdCalSalePurcPrice.Visible = True
                cmdCalSalePurcPrice_Click(sender, e)
            Else
                Me.cmdCalSalePurcPrice.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Process management and work orders are offered only under ERP_Edition, and only while
    ''' manufacturing is "Y". In every other case both switches are hidden, reset to "N" and lose
    ''' their buttons, so neither can remain "Y" without manufacturing. The edition check runs
    ''' before the manufacturing dialog opens, so these controls are already settled when it shows.
    ''' </summary>
    Private Sub txtEnableManufacture_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableManufacture.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableManufacture.TextBox1.Text = "Y" Then
                Me.CmdManuf.Visible = True
                If CurrentEdition = ERP_Edition Then
                    Me.txtEnableProcessManagement.Visible = True
                    Me.Label16.Enabled = True
                    Me.Label19.Enabled = True
                    Me.txtEnableWorkOrder.Visible = True
                Else
                    Me.txtEnableProcessManagement.Visible = False
                    Me.Label16.Enabled = False
                    Me.txtEnableProcessManagement.TextBox1.Text = "N"
                    Me.cmdProcessManage.Visible = False
                    Me.Label19.Enabled = False
                    Me.txtEnableWorkOrder.Visible = False
                    Me.txtEnableWorkOrder.TextBox1.Text = "N"
                    Me.cmdWorkOrder.Visible = False
                End If

                CmdManuf_Click(sender, e)
            Else
                Me.CmdManuf.Visible = False
                Me.txtEnableProcessManagement.Visible = False
                Me.Label16.Enabled = False
                Me.txtEnableProcessManagement.TextBox1.Text = "N"
                Me.cmdProcessManage.Visible = False
                Me.Label19.Enabled = False
                Me.txtEnableWorkOrder.Visible = False
                Me.txtEnableWorkOrder.TextBox1.Text = "N"
                Me.cmdWorkOrder.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Voucher audit uses Button10 as its companion button. Enter with "Y" both shows it and runs
    ''' its click handler.
    ''' </summary>
    Private Sub KpTextBox9_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableVchAudit.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableVchAudit.TextBox1.Text = "Y" Then
                Me.Button10.Visible = True
                Button10_Click(sender, e)
            Else
                Me.Button10.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the current, unsaved date-wise pricing and purchase-order switches into the dialog as
    ''' booleans before showing it. The dialog is a default instance that is disposed afterwards,
    ''' and the next reference creates a fresh form. These properties therefore have to be assigned
    ''' again before every ShowDialog.
    ''' </summary>
    Private Sub cmdParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParameter.Click
        frmConfigParameter.EnableDateWisePricing = MasterYesNo2TrueFalse(Me.txtEnableDateWiseItmPricing.TextBox1.Text)

        frmConfigParameter.EnablePuchaseOrder = MasterYesNo2TrueFalse(Me.txtEnablePOProcess.TextBox1.Text)

        frmConfigParameter.ShowDialog()
        frmConfigParameter.Dispose()
        Me.txtEnableBatchWise.Focus()
    End Sub
    Private Sub txtMultiCurr_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableMultiCurr.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableMultiCurr.TextBox1.Text = "Y" Then
                Me.cmdMultiCurr.Visible = True
                cmdMultiCurr_Click(sender, e)
            Else
                Me.cmdMultiCurr.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' EnterKey_NotValid is set inside the click handler itself, so it applies whether the dialog
    ''' was reached by Enter on the switch or by clicking the button.
    ''' </summary>
    Private Sub cmdMultiCurr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMultiCurr.Click
        EnterKey_NotValid = True
        frmMultiCurrencyConfig.ShowDialog(Me)
        frmMultiCurrencyConfig.Dispose()
        ' The save copies these fields back into the configuration: they take what the dialog set.
        tmpCurrDecimal = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal : tmpCurrConversionFactor = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyConversionFactor : tmpImpExpCode = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.ImpExportCode
        Me.txtEnableAccCurrBalance.Focus()
    End Sub
    ''' <summary>
    ''' The count box for previous sale transactions is visible only while its switch is exactly
    ''' "Y". This is re-evaluated on every text change.
    ''' </summary>
    Private Sub txtShowLastTransSale_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableShowLastTransSale.Text_Change
        If txtEnableShowLastTransSale.TextBox1.Text = "Y" Then
            Me.txtShowNumberSale.Visible = True
        Else
            Me.txtShowNumberSale.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Purchase-side counterpart of the handler above, driving txtShowNumberPurchase.
    ''' </summary>
    Private Sub txtShowLastTransPurchase_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableShowLastTransPurchase.Text_Change
        If txtEnableShowLastTransPurchase.TextBox1.Text = "Y" Then
            Me.txtShowNumberPurchase.Visible = True
        Else
            Me.txtShowNumberPurchase.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' The till-voucher-date option is offered only while current-balance display is "Y". Its own
    ''' value is left untouched when it is hidden.
    ''' </summary>
    Private Sub txtAccCurrBalance_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableAccCurrBalance.Text_Change
        If txtEnableAccCurrBalance.TextBox1.Text = "Y" Then
            Me.Label62.Enabled = True
            Me.txtEnableTillVchDate.Visible = True
        Else
            Me.Label62.Enabled = False
            Me.txtEnableTillVchDate.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Keeps the "Stock Status-Batch Wise" choice in the balance-sheet stock list in step with the
    ''' batch switch. A change to "Y" adds the entry, shows the button and opens the batch dialog.
    ''' Any other value removes the entry and hides the button. Nothing happens before
    ''' FirstTimeActive is true.
    ''' </summary>
    Private Sub txtBatchWise_Text_Change1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableBatchWise.Text_Change
        If FirstTimeActive = False Then Exit Sub
        If txtEnableBatchWise.TextBox1.Text = "Y" Then
            txtBSheetStkUpdate.ListBox1.Items.Add("Stock Status-Batch Wise")
            Me.cmdBatchWise.Visible = True
            cmdBatchWise_Click(sender, e)
            Me.txtEnableSerialNoWise.Focus()
        Else
            ' FindString returns -1 when no entry starts with the text, so nothing is removed in
            ' that case. Otherwise only the first matching entry is removed.
            Dim FoundIndex1 As Integer = -1
            FoundIndex1 = txtBSheetStkUpdate.ListBox1.FindString("Stock Status-Batch Wise")
            If Not FoundIndex1 = -1 Then
                txtBSheetStkUpdate.ListBox1.Items.RemoveAt(FoundIndex1)
            End If
            ' If the removed choice was the selected one, the selection falls back to "Ask Me" so
            ' the form never holds a value that is no longer in the list.
            If Me.txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Batch Wise" Then
                txtBSheetStkUpdate.ListBox1.Text = "Ask Me"
                txtBSheetStkUpdate.TextBox1.Text = "Ask Me"
            End If
            Me.cmdBatchWise.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' GST type is offered only while the GST switch is "Y".
    ''' </summary>
    Private Sub KpTextBox16_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If txtEnableGST.TextBox1.Text = "Y" Then
            Me.Label102.Enabled = True
            Me.txtGSType.Visible = True
        Else
            Me.Label102.Enabled = False
            Me.txtGSType.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Jumps to the seventh page of TabControl1 and the first page of TabControl3. Tab indices are
    ''' zero-based.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Me.TabControl1.SelectTab(6) : Me.TabControl3.SelectTab(0)
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Navigation shortcut to the fifth page of TabControl1.
        Me.TabControl1.SelectTab(4)
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TabControl1.SelectTab(3)
    End Sub
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.cmdSave.Focus()
    End Sub
    ''' <summary>
    ''' The gross-profit percentage and its label are shown only when the stock update method is
    ''' exactly "GP Ratio".
    ''' </summary>
    Private Sub txtBSheetStkUpdate_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBSheetStkUpdate.Text_Change
        If Me.txtBSheetStkUpdate.TextBox1.Text = "GP Ratio" Then
            Me.txtGPPercent.Visible = True
            Me.Label107.Visible = True
        Else
            Me.txtGPPercent.Visible = False
            Me.Label107.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Either "Y" or "N" moves focus to the dual stock-update switch. Any other text, such as a
    ''' blank during editing, leaves focus where it is.
    ''' </summary>
    Private Sub txtDrugLic_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableSeparateBillQty.Text_Change
        If Me.txtEnableSeparateBillQty.TextBox1.Text = "Y" Then
            Me.txtEnableStkUpdDual.Focus()
        ElseIf Me.txtEnableSeparateBillQty.TextBox1.Text = "N" Then
            Me.txtEnableStkUpdDual.Focus()
        End If
    End Sub
    Private Sub txtEnableFreeQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableFreeQty.Load
    End Sub
    ''' <summary>
    ''' Lets the user pick the background logo image. On OK the path is previewed through
    ''' BGImage.ImageLocation and stored in txtCompanyBGLogo. Cancel leaves both unchanged, and
    ''' focus moves to Button8 in either case.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Dim openFileDialog1 As New OpenFileDialog()
        openFileDialog1.Title = "Choose a Profile Photo"
        openFileDialog1.InitialDirectory = "c:\"
        openFileDialog1.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        openFileDialog1.FilterIndex = 2
        openFileDialog1.RestoreDirectory = True
        If openFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            BGImage.ImageLocation = openFileDialog1.FileName
            Me.txtCompanyBGLogo.TextBox1.Text = openFileDialog1.FileName
        End If
        Me.Button8.Focus()
    End Sub
    ''' <summary>
    ''' Same picker for the company logo. It previews through AccImage, stores the path in
    ''' txtCompanyLogo and then focuses the logo-on-reports switch.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim openFileDialog1 As New OpenFileDialog()
        openFileDialog1.Title = "Choose a Profile Photo"
        openFileDialog1.InitialDirectory = "c:\"
        openFileDialog1.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        openFileDialog1.FilterIndex = 2
        openFileDialog1.RestoreDirectory = True
        If openFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            AccImage.ImageLocation = openFileDialog1.FileName
            Me.txtCompanyLogo.TextBox1.Text = openFileDialog1.FileName
        End If
        Me.txtEnableLogoReports.Focus()
    End Sub
    Private Sub txtEnableAccVchImg_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If FirstTimeActive = False Then Exit Sub
    End Sub
    Private Sub txtEnableAccVchImg_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub
    Private Sub txtEnableAccImg_Text_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEnableAccImg.Text_KeyPress
    End Sub
    Private Sub txtEnableItmVchImg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableItmVchImg.Load
    End Sub
    ''' <summary>
    ''' Returns early until FirstTimeActive is true and does nothing after that.
    ''' </summary>
    Private Sub txtEnableItmVchImg_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableItmVchImg.Text_Change
        If FirstTimeActive = False Then Exit Sub
    End Sub
    Private Sub txtEnableItmVchImg_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableItmVchImg.Text_KeyDown
    End Sub
    ''' <summary>
    ''' Opens the bin settings dialog modally, disposes its default instance, then moves focus to
    ''' the parameter switch.
    ''' </summary>
    Private Sub CmdBin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdBin.Click
        frmConfigBinStock.ShowDialog(Me)
        frmConfigBinStock.Dispose()
        Me.txtEnableParameter.Focus()
    End Sub
    Private Sub KpTextBox15_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' A text change only toggles the bin button, and only once FirstTimeActive is true. Opening
    ''' the dialog is left to the Enter handler below.
    ''' </summary>
    Private Sub KpTextBox15_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableBin.Text_Change
        If FirstTimeActive = False Then Exit Sub
        If Me.txtEnableBin.TextBox1.Text = "Y" Then
            Me.CmdBin.Visible = True
        Else
            Me.CmdBin.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Enter with "Y" sets EnterKey_NotValid, shows the bin button and opens the bin dialog.
    ''' </summary>
    Private Sub KpTextBox15_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableBin.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableBin.TextBox1.Text = "Y" Then
                EnterKey_NotValid = True
                CmdBin.Visible = True
                CmdBin_Click(sender, e)
            Else
                CmdBin.Visible = False
            End If
        End If
    End Sub
    Private Sub cmdPricingMode_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Navigation shortcut to the third page of TabControl1.
        Me.TabControl1.SelectTab(2)
    End Sub
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        ' Navigation shortcut to the second page of TabControl2.
        Me.TabControl2.SelectTab(1)
    End Sub
    ''' <summary>
    ''' Checking the sale multiple-price list shows its button. RadioButton3 is enabled only if
    ''' discount is "Y", and RadioButton1 only if markup is "Y". When checked, radio buttons whose
    ''' parent switch is not "Y" keep their current state. Unchecking disables both radio buttons
    ''' unconditionally.
    ''' </summary>
    Private Sub SalePriceMultpleList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalePriceMultpleList.CheckedChanged
        If SalePriceMultpleList.Checked = True Then
            Me.cmdSaleMultiple.Visible = True
            If Me.txtEnableDiscount.TextBox1.Text = "Y" Then
                Me.RadioButton3.Enabled = True
            End If

            If Me.txtEnableMarkup.TextBox1.Text = "Y" Then
                Me.RadioButton1.Enabled = True
            End If
        Else
            Me.cmdSaleMultiple.Visible = False
            Me.RadioButton3.Enabled = False
            Me.RadioButton1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' frmConfigMultiPrice serves both price lists. ApplySalePriceList = True selects sale mode,
    ''' and it must be set before each ShowDialog because the disposed instance does not keep it.
    ''' </summary>
    Private Sub cmdSaleMultiple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaleMultiple.Click
        frmConfigMultiPrice.ApplySalePriceList = True
        frmConfigMultiPrice.ShowDialog(Me)
        frmConfigMultiPrice.Dispose()
        Me.txtEnableSaleprice.Focus()
    End Sub
    ''' <summary>
    ''' Purchase mode of the same dialog, selected with ApplySalePriceList = False. Focus then
    ''' returns to the purchase-price switch.
    ''' </summary>
    Private Sub cmdPurMultiple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPurMultiple.Click
        frmConfigMultiPrice.ApplySalePriceList = False
        frmConfigMultiPrice.ShowDialog(Me)
        frmConfigMultiPrice.Dispose()
        Me.txtEnablePurPrice.Focus()
    End Sub
    ''' <summary>
    ''' Purchase counterpart of the sale list handler, where RadioButton4 depends on discount and
    ''' RadioButton2 on markup.
    ''' </summary>
    Private Sub PurPriceMultpleList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurPriceMultpleList.CheckedChanged
        If PurPriceMultpleList.Checked = True Then
            Me.cmdPurMultiple.Visible = True
            If Me.txtEnableDiscount.TextBox1.Text = "Y" Then
                Me.RadioButton4.Enabled = True
            End If
            If Me.txtEnableMarkup.TextBox1.Text = "Y" Then
                Me.RadioButton2.Enabled = True
            End If
        Else
            Me.cmdPurMultiple.Visible = False
            Me.RadioButton4.Enabled = False
            Me.RadioButton2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Once FirstTimeActive is true, switching cost centres to "Y" shows the button and opens its
    ''' dialog immediately. The Enter handler below does the same.
    ''' </summary>
    Private Sub txtCostCentre_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableCostCentre.Text_Change
        If FirstTimeActive = False Then Exit Sub
        If txtEnableCostCentre.TextBox1.Text = "Y" Then
            cmdCostCenter.Visible = True
            cmdCostCenter_Click(sender, e)
        Else
            cmdCostCenter.Visible = False
        End If
    End Sub
    Private Sub txtCostCentre_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableCostCentre.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtEnableCostCentre.TextBox1.Text = "Y" Then
                cmdCostCenter.Visible = True
                cmdCostCenter_Click(sender, e)
            Else
                cmdCostCenter.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Account alias uses cmdAutoAlias, whose click is handled by Button15_Click. Once
    ''' FirstTimeActive is true, a change to "Y" shows the button and opens the alias dialog.
    ''' </summary>
    Private Sub EnableAccAlias_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableAccAlias.Text_Change
        If FirstTimeActive = False Then Exit Sub
        If EnableAccAlias.TextBox1.Text = "Y" Then
            cmdAutoAlias.Visible = True
            Button15_Click(sender, e)
        Else
            cmdAutoAlias.Visible = False
        End If
    End Sub
    Private Sub EnableAccAlias_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EnableAccAlias.Text_KeyDown
        If e.KeyCode = 13 Then
            If EnableAccAlias.TextBox1.Text = "Y" Then
                cmdAutoAlias.Visible = True
                Button15_Click(sender, e)
            Else
                cmdAutoAlias.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Item-alias counterpart, using cmdItemAutoAlias and Button16_Click.
    ''' </summary>
    Private Sub EnableItmAlias_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableItmAlias.Text_Change
        If FirstTimeActive = False Then Exit Sub
        If EnableItmAlias.TextBox1.Text = "Y" Then
            cmdItemAutoAlias.Visible = True
            Button16_Click(sender, e)
        Else
            cmdItemAutoAlias.Visible = False
        End If
    End Sub
    Private Sub EnableItmAlias_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EnableItmAlias.Text_KeyDown
        If e.KeyCode = 13 Then
            If EnableItmAlias.TextBox1.Text = "Y" Then
                cmdItemAutoAlias.Visible = True
                Button16_Click(sender, e)
            Else
                cmdItemAutoAlias.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles cmdItemAutoAlias. The same alias dialog serves items and accounts, and
    ''' tmpItemAutoAlias = True selects item mode. The flag is set on every call because the default
    ''' instance is disposed afterwards.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdItemAutoAlias.Click
        EnterKey_NotValid = True
        frmConfigItmAutoAlias.tmpItemAutoAlias = True
        frmConfigItmAutoAlias.ShowDialog()
        frmConfigItmAutoAlias.Dispose()
        Me.txtEnableAccPureInv.Focus()
    End Sub
    ''' <summary>
    ''' Handles cmdAutoAlias and opens the shared alias dialog in account mode (tmpItemAutoAlias =
    ''' False). Focus then goes to the credit-balance switch instead of the pure-inventory switch.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoAlias.Click
        EnterKey_NotValid = True
        frmConfigItmAutoAlias.tmpItemAutoAlias = False
        frmConfigItmAutoAlias.ShowDialog()
        frmConfigItmAutoAlias.Dispose()
        Me.txtEnableCrBalUnderCrGrp.Focus()
    End Sub
    ''' <summary>
    ''' Party-wise item pricing on the sale side replaces both discount and markup structures.
    ''' Checking it shows the sale price-list box and hides and resets both structure switches to
    ''' "N". Unchecking restores each structure switch only if its parent switch is "Y", and
    ''' otherwise keeps it hidden and at "N".
    ''' </summary>
    Private Sub SalePartyPriceItemWise_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalePartyPriceItemWise.CheckedChanged
        If SalePartyPriceItemWise.Checked = True Then
            Me.txtSaleMultiPriceList.Visible = True
            Me.Label198.Enabled = False
            Me.txtEnableSaleDiscStruc.Visible = False
            Me.txtEnableSaleDiscStruc.TextBox1.Text = "N"
            Me.txtSaleDiscStruc.Visible = False

            Me.Label200.Enabled = False
            Me.txtEnableSaleMarkStruc.Visible = False
            Me.txtEnableSaleMarkStruc.TextBox1.Text = "N"
            Me.txtSaleMarkStruc.Visible = False

            Me.txtSaleMultiPriceList.Focus()
        Else

            Me.txtSaleMultiPriceList.Visible = False
            If Me.txtEnableDiscount.TextBox1.Text = "Y" Then
                Me.Label198.Enabled = True
                Me.txtEnableSaleDiscStruc.Visible = True
                ' The structure box is shown unless the switch is exactly "N". The markup Enter
                ' handler shows it only when the switch is exactly "Y", so a blank switch is
                ' handled differently by the two paths.
                If Me.txtEnableSaleDiscStruc.TextBox1.Text = "N" Then
                    Me.txtSaleDiscStruc.Visible = False
                Else
                    Me.txtSaleDiscStruc.Visible = True
                End If
            Else
                Me.Label198.Enabled = False
                Me.txtEnableSaleDiscStruc.Visible = False
                Me.txtEnableSaleDiscStruc.TextBox1.Text = "N"
                Me.txtSaleDiscStruc.Visible = False
            End If

            ' Mirrors the markup rule from txtEnableMarkup_Text_KeyDown. A markup switch other
            ' than "Y" forces the sale markup structure hidden and "N".
            If Me.txtEnableMarkup.TextBox1.Text = "Y" Then
                Me.Label200.Enabled = True
                Me.txtEnableSaleMarkStruc.Visible = True
                If Me.txtEnableSaleMarkStruc.TextBox1.Text = "N" Then
                    Me.txtSaleMarkStruc.Visible = False
                Else
                    Me.txtSaleMarkStruc.Visible = True
                End If
            Else
                Me.Label200.Enabled = False
                Me.txtEnableSaleMarkStruc.Visible = False
                Me.txtEnableSaleMarkStruc.TextBox1.Text = "N"
                Me.txtSaleMarkStruc.Visible = False
            End If

        End If
    End Sub
End Class
