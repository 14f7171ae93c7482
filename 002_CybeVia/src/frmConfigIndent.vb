''' <summary>
''' Edits the indent settings in GlobalConstant.ConfInventoryVij.udtInvIndentDet. Load fills the
''' three-choice list, shows each stored boolean as Y/N text through MasterTrueFalse2YesNo, and
''' selects the stored consolidation index. Saving converts the texts back with
''' MasterYesNo2TrueFalse, writes every field, then closes. Load reads enableManufacture, so callers
''' must set it before the form is shown. Escape and Label4 close without writing anything.
''' </summary>
Public Class frmConfigIndent
    Public enableManufacture As Boolean

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        ' Each flag is taken from the text box's current text, not from the value that was
        ' originally loaded.
        GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = MasterYesNo2TrueFalse(txtPurcRequisition.TextBox1.Text)

        GlobalConstant.ConfInventoryVij.udtInvIndentDet.RistrictStkTransferWithoutIndent = MasterYesNo2TrueFalse(txtRistrictStkTransferWithoutIndent.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvIndentDet.AutoCreateAdjIndentRef = MasterYesNo2TrueFalse(txtAutoCreateAdjIndentRef.TextBox1.Text)

        GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingIndentTillDate = MasterYesNo2TrueFalse(txtPendingIndentTillDate.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = MasterYesNo2TrueFalse(txtPendingChallanItemWise.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvIndentDet.RistrictModifyIndentAdjWithStkTransfer = MasterYesNo2TrueFalse(txtRistrictModifyIndentAdjWithStkTransfer.TextBox1.Text)
        ' Without manufacture this box is hidden and set to "N" by Load, so the saved value comes
        ' from that "N" rather than from the stored setting.
        GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = MasterYesNo2TrueFalse(txtProductionOrder.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableHideValue = MasterYesNo2TrueFalse(txtHideValue.TextBox1.Text)

        ' The stored list position is 0 for "As it is", 1 for "Consolidate" and 2 for "References
        ' Based". Reordering the items in Load would change what saved numbers mean.
        GlobalConstant.ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise = KpListDefault2.ListBox1.SelectedIndex
        Me.Close()
    End Sub

    Private Sub frmConfigIndent_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' Alt+S and F2 both run the same save handler, which also closes the form.
        If (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigIndent_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpListDefault2.ListBox1.Items.Add("As it is")
        KpListDefault2.ListBox1.Items.Add("Consolidate")
        KpListDefault2.ListBox1.Items.Add("References Based")

        ' This default gives the list a selection before the stored index replaces it.
        KpListDefault2.ListBox1.SelectedIndex = 0
        KpListDefault2.TextBox1.Text = KpListDefault2.ListBox1.Text

        txtPurcRequisition.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition)

        txtRistrictStkTransferWithoutIndent.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvIndentDet.RistrictStkTransferWithoutIndent)
        txtAutoCreateAdjIndentRef.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvIndentDet.AutoCreateAdjIndentRef)

        txtPendingIndentTillDate.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingIndentTillDate)
        txtPendingChallanItemWise.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise)
        txtRistrictModifyIndentAdjWithStkTransfer.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvIndentDet.RistrictModifyIndentAdjWithStkTransfer)
        txtProductionOrder.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder)


        ' A stored index of 3 or more (or below -1) makes the ListBox throw
        ' ArgumentOutOfRangeException.
        KpListDefault2.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvIndentDet.IndentConsolidatedItemWise
        KpListDefault2.TextBox1.Text = KpListDefault2.ListBox1.Text

        ' This overrides the production-order text loaded above whenever manufacture is off.
        If enableManufacture = True Then
            txtProductionOrder.Visible = True
            Label8.Enabled = True
        Else
            txtProductionOrder.Visible = False
            Label8.Enabled = False
            txtProductionOrder.TextBox1.Text = "N"
        End If

        txtHideValue.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableHideValue)
    End Sub

    ''' <summary>
    ''' Label4 acts as a close button and discards any edits.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub KpListDefault2_Load(sender As Object, e As EventArgs) Handles KpListDefault2.Load

    End Sub
End Class
