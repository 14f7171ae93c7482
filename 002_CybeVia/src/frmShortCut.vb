''' <summary>
''' Lists the administrator's configuration screens in a tree and opens the one the user picks as a
''' modal dialog. On load, and only with admin permission, LoadAdminTV adds one node for each
''' enabled flag. Pressing Enter on the tree (tracked across KeyDown and KeyUp through EnterDown)
''' and clicking a node both lead to OpenSelected, which matches the node's text against fixed
''' captions. The captions in LoadAdminTV and OpenSelected must stay identical, or that node opens
''' nothing.
''' </summary>
Public Class frmShortCut

    Sub LoadAdminTV()
        ' Once the tree holds nodes the method returns, so a repeated call adds no duplicates.
        If AdminTV.Nodes.Count > 0 Then
            Exit Sub
        End If
        AdminTV.Nodes.Clear()
        AdminTV.CheckBoxes = False

        ' Each true flag adds one node, in this fixed order. A false flag leaves its entry out,
        ' and with every flag false the tree stays empty.
        If ConfUserControl.AdminDetails.Configuration = True Then
            AdminTV.Nodes.Add("Company Features")
        End If
        If ConfUserControl.AdminDetails.VoucherConfig = True Then
            AdminTV.Nodes.Add("Voucher Configuration")
        End If
        If ConfUserControl.AdminDetails.AdvancedVoucherSetting = True Then
            AdminTV.Nodes.Add("Advanced Printing Settings")
        End If
        If ConfUserControl.AdminDetails.StandardVoucherSetting = True Then
            AdminTV.Nodes.Add("Standard Printing Settings")
        End If
        If ConfUserControl.AdminDetails.AdvancedDocumentSetting = True Then
            AdminTV.Nodes.Add("Accounting Voucher Printing")
        End If
        If ConfUserControl.AdminDetails.MastersConfiguration = True Then
            AdminTV.Nodes.Add("Masters Configuration")
        End If
        If ConfUserControl.AdminDetails.HardwareConfiguration = True Then
            AdminTV.Nodes.Add("Hardware Configuration")
        End If
        If ConfUserControl.AdminDetails.EMailConfiguration = True Then
            AdminTV.Nodes.Add("EMail Configuration")
        End If

        AdminTV.EndUpdate()

    End Sub
    
    Private Sub frmShortCut_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmShortCut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without permission the tree is never filled, so no dialog can be opened from this form.
        If Not ConfUserControl.AdminDetails.AdminPermission Then

        Else
            LoadAdminTV()
        End If
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub AdminTV_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles AdminTV.AfterSelect

    End Sub

    Private EnterDown As Boolean

    Private Sub AdminTV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AdminTV.KeyDown
        ' Any other key going down clears the flag. So pressing Enter, then another key, then
        ' releasing Enter opens nothing.
        EnterDown = e.KeyCode = Keys.Enter
    End Sub

    Private Sub AdminTV_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AdminTV.KeyUp
        ' Only Enter opens a dialog, when let go after it went down here, so that key never reaches the dialog;
        ' other keys still move through the tree.
        If e.KeyCode = Keys.Enter And EnterDown Then
            ' The flag is cleared before the dialog opens, so releasing Enter later, with no new
            ' press on the tree, does not open a second dialog.
            EnterDown = False
            OpenSelected()
        End If
    End Sub

    ''' <summary>
    ''' Opens the dialog of the selected entry: Enter and a click both come here.
    ''' </summary>
    Private Sub OpenSelected()
        ' Nothing happens when nothing is selected, including when the tree is empty.
        If AdminTV.SelectedNode Is Nothing Then
            Exit Sub
        End If
        ' This entry and "Accounting Voucher Printing" share frmConfigPrint. They differ only in
        ' the title and in PrintingTypeInvAccount (1 here, 2 there), which must be set before
        ' ShowDialog.
        If AdminTV.SelectedNode.Text = "Advanced Printing Settings" Then
            frmConfigPrint.KpBackScreen1.lblTitle.Text = "Invoice /Document Printing Configuration"
            frmConfigPrint.PrintingTypeInvAccount = 1
            ' ShowDialog blocks until the dialog closes. Disposing the default instance afterwards
            ' means the next access to frmConfigPrint creates a new form.
            frmConfigPrint.ShowDialog(Me)
            frmConfigPrint.Dispose()
        End If
        If AdminTV.SelectedNode.Text = "Standard Printing Settings" Then
            ' The value must be set before ShowDialog so the dialog has it when it loads.
            frmConfigStandardPrint.MasterType = 105
            frmConfigStandardPrint.ShowDialog(Me)
            frmConfigStandardPrint.Dispose()
        End If
        If AdminTV.SelectedNode.Text = "Company Features" Then
            frmFeatureOption.ShowDialog(Me)
            frmFeatureOption.Dispose()
        End If
        If AdminTV.SelectedNode.Text = "Voucher Configuration" Then
            frmConfigVoucher.KpBackScreen1.lblTitle.Text = "Voucher Configuration"
            frmConfigVoucher.ShowDialog(Me)
            frmConfigVoucher.Dispose()
        End If
        If AdminTV.SelectedNode.Text = "Accounting Voucher Printing" Then
            frmConfigPrint.KpBackScreen1.lblTitle.Text = "Accounting Voucher Printing Configuration"
            frmConfigPrint.PrintingTypeInvAccount = 2
            frmConfigPrint.ShowDialog(Me)
            frmConfigPrint.Dispose()
        End If
        If AdminTV.SelectedNode.Text = "Masters Configuration" Then
            frmConfigMaster.KpBackScreen1.lblTitle.Text = "Master Configurations"
            frmConfigMaster.ShowDialog(Me)
            frmConfigMaster.Dispose()
        End If
        If AdminTV.SelectedNode.Text = "Hardware Configuration" Then
            frmConfigHardware.ShowDialog(Me)
            frmConfigHardware.Dispose()
        End If
        If AdminTV.SelectedNode.Text = "EMail Configuration" Then
            frmConfigEmailSend.ShowDialog(Me)
            frmConfigEmailSend.Dispose()
        End If
    End Sub

    Private Sub AdminTV_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles AdminTV.NodeMouseClick
        ' Mono raises the click before it selects the node, so the clicked node is selected here.
        AdminTV.SelectedNode = e.Node
        ' Every click opens the dialog, even a click on the node that was already selected.
        OpenSelected()
    End Sub

End Class
