''' <summary>
''' Dialog that edits the inventory QC settings held in ConfInventoryVij.udtInvQCModuleDet. Load
''' copies each Boolean flag into a Y/N text box through MasterTrueFalse2YesNo and shows the QC type
''' as a list selection. Save converts the text back with MasterYesNo2TrueFalse, stores the list
''' index, then closes. The caller must set EnableInterchallan and EnableProduction before the form
''' loads, because Load reads them to show or hide two of the fields.
''' </summary>
Public Class frmConfigQC

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        ' Closes without writing anything back, so edits made on the form are discarded.
        Me.Close()              'Close button click
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        'Save Button Click


        ConfInventoryVij.udtInvQCModuleDet.EnablePurchaseQC = MasterYesNo2TrueFalse(txtEnablePurchaseQC.TextBox1.Text)
        ConfInventoryVij.udtInvQCModuleDet.EnableMRNQC = MasterYesNo2TrueFalse(txtEnableMRNQC.TextBox1.Text)
        ConfInventoryVij.udtInvQCModuleDet.EnableProductionQC = MasterYesNo2TrueFalse(txtEnableProductionQC.TextBox1.Text)
        ConfInventoryVij.udtInvQCModuleDet.EnableStockTransferQC = MasterYesNo2TrueFalse(txtEnableStockTransferQC.TextBox1.Text)
        ConfInventoryVij.udtInvQCModuleDet.EnableStockJournalQC = MasterYesNo2TrueFalse(txtEnableStockJournalQC.TextBox1.Text)
        ConfInventoryVij.udtInvQCModuleDet.EnableSaleReturnQC = MasterYesNo2TrueFalse(txtEnableSaleReturnQC.TextBox1.Text)
        ConfInventoryVij.udtInvQCModuleDet.EnableInternalChallanRecQC = MasterYesNo2TrueFalse(txtEnableInternalChalRecQC.TextBox1.Text)
        ' QCType is stored as the list position, so 0 is Both, 1 is Shortage Only and 2 is
        ' Rejected Only, matching the order in which Load adds the items.
        ConfInventoryVij.udtInvQCModuleDet.QCType = txtQCType.ListBox1.SelectedIndex


        Me.Close()
    End Sub

    Private Sub frmConfigQC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then                             'Close 
            Me.Close()
        End If

        ' And binds tighter than Or, so this reads as (Alt+S) or F2, and F2 saves with or without
        ' Alt.
        If e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then         'Save 
            cmdSave_Click(sender, e)
        End If

    End Sub

    Private Sub frmConfigQC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtQCType.ListBox1.Items.Clear()
        txtQCType.ListBox1.Items.Add("Both")
        txtQCType.ListBox1.Items.Add("Shortage Only")
        txtQCType.ListBox1.Items.Add("Rejected Only")
        txtQCType.ListBox1.Text = "Both"
        txtQCType.TextBox1.Text = "Both"

        txtEnablePurchaseQC.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvQCModuleDet.EnablePurchaseQC)
        txtEnableMRNQC.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvQCModuleDet.EnableMRNQC)
        txtEnableProductionQC.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvQCModuleDet.EnableProductionQC)
        txtEnableStockTransferQC.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvQCModuleDet.EnableStockTransferQC)
        txtEnableStockJournalQC.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvQCModuleDet.EnableStockJournalQC)
        txtEnableSaleReturnQC.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvQCModuleDet.EnableSaleReturnQC)
        txtEnableInternalChalRecQC.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvQCModuleDet.EnableInternalChallanRecQC)
        txtQCType.ListBox1.SelectedIndex = ConfInventoryVij.udtInvQCModuleDet.QCType
        txtQCType.TextBox1.Text = txtQCType.ListBox1.Text


        'QC for internal challan receipt
        If EnableInterchallan = True Then
            Label9.Enabled = True
            txtEnableInternalChalRecQC.Visible = True
        Else
            Label9.Enabled = False
            txtEnableInternalChalRecQC.Visible = False
            ' Hidden fields are forced to "N", so a later save writes False for that flag.
            txtEnableInternalChalRecQC.TextBox1.Text = "N"
        End If

        If EnableProduction = True Then
            Label2.Enabled = True
            txtEnableProductionQC.Visible = True
        Else
            Label2.Enabled = False
            txtEnableProductionQC.Visible = False
            ' Same rule as above: with production disabled, saving always turns production QC off.
            txtEnableProductionQC.TextBox1.Text = "N"
        End If

    End Sub
    ''' <summary>
    ''' Public fields read only in Load; setting them after the form is shown has no effect on the
    ''' fields.
    ''' </summary>
    Public EnableInterchallan As Boolean
    Public EnableProduction As Boolean
End Class
