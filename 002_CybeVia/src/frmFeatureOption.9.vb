' Handles option fields on a feature-options form that take "Y" to turn a feature on, keeping each
' matching configuration button visible only while its field reads exactly "Y". Pressing Enter in
' such a field with "Y" shows the button and calls its click handler directly. That handler opens
' the related configuration form modally, disposes it, and moves focus to a fixed next field, so
' Enter walks the user through the options in order. Some dialogs get flags read from other option
' fields just before they open. Every dialog path except the voucher caption one sets the shared
' CompInfo.EnterKey_NotValid flag first.
Partial Public Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes the markup option into the process-management form before showing it modally, after
    ''' GlobalConstant.MasterYesNo2TrueFalse converts the field's text. The Enter handler also calls
    ''' this directly with key arguments, which works because only the EventArgs base type is
    ''' declared.
    ''' </summary>
    Private Sub cmdProcessManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcessManage.Click
        CompInfo.EnterKey_NotValid = True
        frmConfigProcessManage.EnableMarkup = GlobalConstant.MasterYesNo2TrueFalse(Me.txtEnableMarkup.TextBox1.Text)
        frmConfigProcessManage.ShowDialog()
        frmConfigProcessManage.Dispose()
        txtEnableWorkOrder.Focus()
    End Sub

    ''' <summary>
    ''' Enter (key code 13) with exactly "Y" shows the button and opens its dialog at once. Any
    ''' other text, including "y" or an empty field, hides the button and opens nothing. Other keys
    ''' are ignored.
    ''' </summary>
    Private Sub txtEnableProcessManagement_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableProcessManagement.Text_KeyDown
        If e.KeyCode = 13 Then
            If Me.txtEnableProcessManagement.TextBox1.Text = "Y" Then
                CompInfo.EnterKey_NotValid = True
                Me.cmdProcessManage.Visible = True
                Call Me.cmdProcessManage_Click(sender, e)
            Else
                Me.cmdProcessManage.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern for the work-order option. After its dialog closes, focus goes to
    ''' the job card number field.
    ''' </summary>
    Private Sub txtEnableWorkOrder_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableWorkOrder.Text_KeyDown
        If e.KeyCode = 13 Then
            If Me.txtEnableWorkOrder.TextBox1.Text = "Y" Then
                CompInfo.EnterKey_NotValid = True
                Me.cmdWorkOrder.Visible = True
                Call Me.cmdWorkOrder_Click(sender, e)
            Else
                Me.cmdWorkOrder.Visible = False
            End If
        End If
    End Sub

    Private Sub cmdWorkOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWorkOrder.Click
        CompInfo.EnterKey_NotValid = True
        frmConfigWorkOrder.ShowDialog()
        frmConfigWorkOrder.Dispose()
        Me.txtJobCardNo.Focus()
    End Sub

    ''' <summary>
    ''' The comparison is case-sensitive, so only an upper-case "Y" shows the base-on field and
    ''' enables its label. Every other value hides the field and disables the label.
    ''' </summary>
    Private Sub txtItemTrackingNo_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemTrackingNo.Text_Change
        If Me.txtItemTrackingNo.TextBox1.Text = "Y" Then
            Me.txtBaseOn.Visible = True
            Me.Label194.Enabled = True
        Else
            Me.txtBaseOn.Visible = False
            Me.Label194.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Button visibility follows every text change here, while the KeyDown handler below also opens
    ''' the QC dialog on Enter.
    ''' </summary>
    Private Sub txtEnableQtySystem_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableQtySystem.Text_Change
        If Me.txtEnableQtySystem.TextBox1.Text = "Y" Then
            Me.cmdQC.Visible = True
        Else
            Me.cmdQC.Visible = False
        End If
    End Sub

    Private Sub txtEnableQtySystem_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableQtySystem.Text_KeyDown
        If e.KeyCode = 13 Then
            If Me.txtEnableQtySystem.TextBox1.Text = "Y" Then
                CompInfo.EnterKey_NotValid = True
                Me.cmdQC.Visible = True
                Call Me.cmdQC_Click(sender, e)
            Else
                Me.cmdQC.Visible = False
            End If
        End If
    End Sub

    Private Sub cmdQC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQC.Click
        CompInfo.EnterKey_NotValid = True
        ' Both flags are read from other option fields at the moment the dialog opens, so the QC
        ' form sees the current internal challan and manufacture choices shown on this form.
        frmConfigQC.EnableInterchallan = GlobalConstant.MasterYesNo2TrueFalse(Me.txtEnableInternalChalanSystem.TextBox1.Text)
        frmConfigQC.EnableProduction = GlobalConstant.MasterYesNo2TrueFalse(Me.txtEnableManufacture.TextBox1.Text)
        frmConfigQC.ShowDialog()
        frmConfigQC.Dispose()
        Me.txtEnableGatePassSystem.Focus()
    End Sub

    Private Sub txtEnableGatePassSystem_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableGatePassSystem.Text_Change
        If Me.txtEnableGatePassSystem.TextBox1.Text = "Y" Then
            Me.CmdGatePass.Visible = True
        Else
            Me.CmdGatePass.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter with "Y" opens the gate-pass dialog. Afterwards focus goes to the internal challan
    ''' field, continuing the Enter-driven sequence.
    ''' </summary>
    Private Sub txtEnableGatePassSystem_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableGatePassSystem.Text_KeyDown
        If e.KeyCode = 13 Then
            If Me.txtEnableGatePassSystem.TextBox1.Text = "Y" Then
                CompInfo.EnterKey_NotValid = True
                Me.CmdGatePass.Visible = True
                Call Me.CmdGatePass_Click(sender, e)
            Else
                Me.CmdGatePass.Visible = False
            End If
        End If
    End Sub

    Private Sub CmdGatePass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdGatePass.Click
        CompInfo.EnterKey_NotValid = True
        frmConfigGatePass.ShowDialog()
        frmConfigGatePass.Dispose()
        Me.txtEnableInternalChalanSystem.Focus()
    End Sub

    Private Sub KpTextBox13_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableChangeVchCaption.Load
    End Sub

    Private Sub KpTextBox13_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableChangeVchCaption.Text_Change
        If Me.txtEnableChangeVchCaption.TextBox1.Text = "Y" Then
            Me.cmdVchCaption.Visible = True
        Else
            Me.cmdVchCaption.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the voucher caption button and opens its dialog on Enter with "Y". This path does not
    ''' set CompInfo.EnterKey_NotValid.
    ''' </summary>
    Private Sub KpTextBox13_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableChangeVchCaption.Text_KeyDown
        If e.KeyCode = 13 Then
            If Me.txtEnableChangeVchCaption.TextBox1.Text = "Y" Then
                Me.cmdVchCaption.Visible = True
                Call Me.cmdVchCaption_Click(sender, e)
            Else
                Me.cmdVchCaption.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the caption dialog closes and is disposed, focus moves to the sale duplicate copy
    ''' print option.
    ''' </summary>
    Private Sub cmdVchCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVchCaption.Click
        frmConfigVoucherCaption.ShowDialog()
        frmConfigVoucherCaption.Dispose()
        Me.txtEnablePrintSaleDupCopy.Focus()
    End Sub

    Private Sub Label178_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtSaleMultiPriceList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSaleMultiPriceList.Load
    End Sub

    Private Sub txtSaleMultiPriceList_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleMultiPriceList.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress keeps the Enter key from reaching the control, so the only effect
            ' is the focus move to the sale price option.
            e.SuppressKeyPress = True
            Me.txtEnableSaleprice.Focus()
        Else
        End If
    End Sub

    Private Sub txtPurcMultiPriceList_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPurcMultiPriceList.Text_KeyDown
        ' Works like the sale price list: Enter is swallowed and focus moves to the purchase price
        ' option.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Me.txtEnablePurPrice.Focus()
        Else
        End If
    End Sub

End Class
