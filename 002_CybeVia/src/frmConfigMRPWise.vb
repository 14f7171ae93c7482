''' <summary>
''' This form edits the MRP-wise pricing settings held in the shared structure
''' GlobalConstant.ConfInventoryVij.udtInvMRPDet. On load, the boolean flags are turned into Y/N
''' text with MasterTrueFalse2YesNo, and the count and names are copied into the boxes. Save
''' reverses this with MasterYesNo2TrueFalse and Val, writes everything back and closes. Two
''' text-change handlers show or hide the sale-price name boxes and the prompt option to match the
''' maintain flag and the price-field count. Edits stay in the controls until save, so Escape or
''' Label4 discards them.
''' </summary>
Public Class frmConfigMRPWise
    Private Sub frmConfigMRPWise_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 or Alt+S runs the same save path as the button; cmdSave_Click never reads its sender
        ' or event arguments, so passing the key event is harmless.
        If (e.KeyCode = Windows.Forms.Keys.F2) Or (e.Alt = True And e.KeyCode = Windows.Forms.Keys.S) Then
            cmdSave_Click(sender, e)
        End If
        If (e.KeyCode = Windows.Forms.Keys.Escape) Then
            Me.Close()
        End If
    End Sub
    Private Sub frmConfigMRPWise_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtMainSaleMRP.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainSalePrice)
        txtShowMRPZeroQty.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainZeroQty)
        txtGroupMRPSale.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainGrpMRP)
        ' The numeric count is placed into the text box through implicit conversion to its string
        ' form.
        txtPriceFld.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld
        txtSP1Name.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1
        txtSP2Name.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2
        txtSP3Name.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3
        txtPromptSalePrice.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvMRPDet.EnableMRPPromptSalePrice)
    End Sub

    ''' <summary>
    ''' Closes without writing anything back, the same as Escape.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainSalePrice = GlobalConstant.MasterYesNo2TrueFalse(txtMainSaleMRP.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainZeroQty = GlobalConstant.MasterYesNo2TrueFalse(txtShowMRPZeroQty.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainGrpMRP = GlobalConstant.MasterYesNo2TrueFalse(txtGroupMRPSale.TextBox1.Text)
        ' Val reads leading digits and yields 0 for non-numeric text, so "2x" saves 2 and an empty
        ' box saves 0; no range check happens here beyond the clamping done while typing.
        GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = Val(txtPriceFld.TextBox1.Text)
        ' Names are saved even when their boxes are hidden, so a hidden name keeps whatever text
        ' it last held.
        GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1 = txtSP1Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2 = txtSP2Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3 = txtSP3Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvMRPDet.EnableMRPPromptSalePrice = GlobalConstant.MasterYesNo2TrueFalse(txtPromptSalePrice.TextBox1.Text)
        ' This handler only updates the shared in-memory structure; it does not persist it itself.
        Me.Close()
    End Sub

    Private Sub txtSOConsolidate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMainSaleMRP.Load

    End Sub

    Private Sub txtMainSaleMRP_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMainSaleMRP.Text_Change
        ' Only the exact text "Y" enables the price-count controls; any other text, including
        ' empty, takes the Else branch and hides them all.
        If txtMainSaleMRP.TextBox1.Text = "Y" Then
            Label7.Visible = True
            Label8.Visible = True
            txtPriceFld.Visible = True
            ' With count 1 no names are shown, with 2 the first two are shown, and with 3 all
            ' three are. The prompt option appears only for two or more. Any other text leaves the
            ' name controls as they were.
            If txtPriceFld.TextBox1.Text = "1" Then
                Label29.Enabled = False
                txtSP1Name.Visible = False
                Label30.Enabled = False
                txtSP2Name.Visible = False
                Label31.Enabled = False
                txtSP3Name.Visible = False
                txtPromptSalePrice.Visible = False
                Label21.Enabled = False
            ElseIf txtPriceFld.TextBox1.Text = "2" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = False
                txtSP3Name.Visible = False
                txtPromptSalePrice.Visible = True
                Label21.Enabled = True
            ElseIf txtPriceFld.TextBox1.Text = "3" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = True
                txtSP3Name.Visible = True
                txtPromptSalePrice.Visible = True
                Label21.Enabled = True
            End If

        Else
            Label7.Visible = False
            Label8.Visible = False
            txtPriceFld.Visible = False
            Label29.Enabled = False
            txtSP1Name.Visible = False
            Label30.Enabled = False
            txtSP2Name.Visible = False
            Label31.Enabled = False
            txtSP3Name.Visible = False
            txtPromptSalePrice.Visible = False
            Label21.Enabled = False
        End If
    End Sub

    Private Sub KpTextBox3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceFld.Text_Change
        ' These are string comparisons, so "0" becomes 1 and "5" becomes 3. However, "10" sorts
        ' before "3", is left unchanged and then matches none of the branches below.
        If txtPriceFld.TextBox1.Text = "0" Then
            txtPriceFld.TextBox1.Text = 1
        ElseIf txtPriceFld.TextBox1.Text > "3" Then
            txtPriceFld.TextBox1.Text = 3
        End If

        ' The layout is redrawn only while maintaining sale price is "Y"; otherwise the
        ' txtMainSaleMRP handler has already hidden these controls.
        If txtMainSaleMRP.TextBox1.Text = "Y" Then
            If txtPriceFld.TextBox1.Text = "1" Then
                Label29.Enabled = False
                txtSP1Name.Visible = False
                Label30.Enabled = False
                txtSP2Name.Visible = False
                Label31.Enabled = False
                txtSP3Name.Visible = False
                txtPromptSalePrice.Visible = False
                Label21.Enabled = False
            ElseIf txtPriceFld.TextBox1.Text = "2" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = False
                txtSP3Name.Visible = False
                txtPromptSalePrice.Visible = True
                Label21.Enabled = True
            ElseIf txtPriceFld.TextBox1.Text = "3" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = True
                txtSP3Name.Visible = True
                txtPromptSalePrice.Visible = True
                Label21.Enabled = True
            End If
        End If
    End Sub
End Class
