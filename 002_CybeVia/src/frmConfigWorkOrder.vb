''' <summary>
''' Edits the work-order settings held in the shared
''' GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet structure. On load, each Boolean setting is
''' shown as Y/N text through MasterTrueFalse2YesNo, the voucher group code is shown as a name, and
''' the list is set to the stored index; dependent fields are then shown or hidden. Saving converts
''' each text back and writes it into the same structure before closing the form. Escape or Label4
''' closes without writing, while Alt+S or F2 runs the save handler.
''' </summary>
Public Class frmConfigWorkOrder

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' Values go straight into the shared structure with no validation, so whatever the Y/N
        ' helper returns for the current text is stored.
        GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.EnableAdjustWORefProdVch = GlobalConstant.MasterYesNo2TrueFalse(txtEnableAdjustWORefProdVch.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemWiseWorkOrderList = GlobalConstant.MasterYesNo2TrueFalse(txtItemWorkOrderList.TextBox1.Text)
        ' The group is entered by name and stored as a code; load turns it back with
        ' MasterCode2Name.
        GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.AdjustWORefProdVchGrp = GlobalConstant.C_MS.MasterName2Code(txtAdjustWORefProdVchGrp.TextBox1.Text, 5, 0)
        GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood = GlobalConstant.MasterYesNo2TrueFalse(txtCreateStkTranferRef.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.SkipStkTransferRefSameStkProcessMC = GlobalConstant.MasterYesNo2TrueFalse(txtSkipStkTransferRef.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.EnableParty = GlobalConstant.MasterYesNo2TrueFalse(txtEnableParty.TextBox1.Text)
        ' Stores the list position, not its text: 0 As it is, 1 Consolidate, 2 References Based,
        ' matching the order the items are added on load.
        GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise = Me.KpListDefault2.ListBox1.SelectedIndex

        Me.Close()

    End Sub

    Private Sub frmConfigWorkOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape closes without writing anything back.
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Save
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If

    End Sub

    Private Sub frmConfigWorkOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The saved setting is an index into this list, so the items must stay in this order.
        Me.KpListDefault2.ListBox1.Items.Add("As it is")
        Me.KpListDefault2.ListBox1.Items.Add("Consolidate")
        Me.KpListDefault2.ListBox1.Items.Add("References Based")
        Me.KpListDefault2.ListBox1.SelectedIndex = 0
        Me.KpListDefault2.TextBox1.Text = Me.KpListDefault2.ListBox1.Text
        txtEnableAdjustWORefProdVch.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.EnableAdjustWORefProdVch)
        txtItemWorkOrderList.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemWiseWorkOrderList)
        txtAdjustWORefProdVchGrp.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.AdjustWORefProdVchGrp)
        txtCreateStkTranferRef.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.CreateStkTransferRefWorkOrderInputGood)
        txtSkipStkTransferRef.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.SkipStkTransferRefSameStkProcessMC)
        txtEnableParty.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.EnableParty)
        ' The stored index must be 0 to 2, or -1, or assigning SelectedIndex throws.
        Me.KpListDefault2.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.WorkOrderConsolidatedItemWise
        Me.KpListDefault2.TextBox1.Text = Me.KpListDefault2.ListBox1.Text

        ' Applies the same visibility rules as the Text_Change handlers to the values just loaded.
        If txtEnableAdjustWORefProdVch.TextBox1.Text = "Y" Then
            Me.txtAdjustWORefProdVchGrp.Visible = True
        Else
            Me.txtAdjustWORefProdVchGrp.Visible = False
        End If

        If txtCreateStkTranferRef.TextBox1.Text = "Y" Then
            Me.lbl1.Enabled = True
            Me.txtSkipStkTransferRef.Visible = True
        Else
            Me.lbl1.Enabled = False
            Me.txtSkipStkTransferRef.Visible = False
            ' Forcing N while hidden means saving stores false for the skip setting whenever
            ' stock-transfer creation is off.
            Me.txtSkipStkTransferRef.TextBox1.Text = "N"
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving, like Escape.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub txtEnableAdjustWORefProdVch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableAdjustWORefProdVch.Load

    End Sub

    Private Sub txtEnableAdjustWORefProdVch_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableAdjustWORefProdVch.Text_Change

        ' Only an exact upper-case Y shows the group field; the group value is still saved while
        ' it is hidden.
        If txtEnableAdjustWORefProdVch.TextBox1.Text = "Y" Then
            Me.txtAdjustWORefProdVchGrp.Visible = True
        Else
            Me.txtAdjustWORefProdVchGrp.Visible = False
        End If

    End Sub

    Private Sub txtCreateStkTranferRef_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCreateStkTranferRef.Text_Change

        ' Keeps the skip field tied to this setting after load, resetting it to N when the setting
        ' leaves Y.
        If txtCreateStkTranferRef.TextBox1.Text = "Y" Then
            Me.lbl1.Enabled = True
            Me.txtSkipStkTransferRef.Visible = True
        Else
            Me.lbl1.Enabled = False
            Me.txtSkipStkTransferRef.Visible = False
            Me.txtSkipStkTransferRef.TextBox1.Text = "N"
        End If

    End Sub
End Class
