''' <summary>
''' Edits three settings held in the shared GlobalConstant.ConfInventoryVij.udtInvICSystemDet
''' record: two yes/no flags shown as text and one three-way choice in a list. Load fills the list,
''' then copies the stored values into the controls. Save converts them back into the record and
''' closes. Set EnableProcessManagement before the form loads: when it is False, the output-tracking
''' control is hidden and its flag is forced off.
''' </summary>
Public Class frmConfigICSystem
    Public EnableProcessManagement As Boolean
    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        GlobalConstant.ConfInventoryVij.udtInvICSystemDet.EnableOutputTrackingWindowMaterialIssue = MasterYesNo2TrueFalse(Me.txtOutputTrackingWind.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvICSystemDet.ShowItemWisePendRef = MasterYesNo2TrueFalse(Me.KpTextBox1.TextBox1.Text)
        ' The stored number is the list position from Load, so 0 is "As it is", 1 is "Consolidate"
        ' and 2 is "References Based".
        GlobalConstant.ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = Me.KpListDefault1.ListBox1.SelectedIndex
        Me.Close()
    End Sub

    Private Sub frmConfigICSystem_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()

        End If
        ' Alt+S and F2 both save, the same as clicking the save button.
        If (e.KeyCode = System.Windows.Forms.Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigICSystem_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        KpListDefault1.ListBox1.Items.Add("As it is")
        KpListDefault1.ListBox1.Items.Add("Consolidate")
        Me.KpListDefault1.ListBox1.Items.Add("References Based")
        KpListDefault1.ListBox1.SelectedIndex = 0
        KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text
        Me.txtOutputTrackingWind.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvICSystemDet.EnableOutputTrackingWindowMaterialIssue)
        Me.KpTextBox1.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvICSystemDet.ShowItemWisePendRef)
        ' A stored value outside -1 to 2 makes the list throw here.
        KpListDefault1.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated
        KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text
        ' This runs after the stored values are loaded, so it overrides the saved output-tracking
        ' flag in the record itself.
        If EnableProcessManagement = False Then
            Me.Label6.Enabled = False
            txtOutputTrackingWind.Visible = False
            txtOutputTrackingWind.TextBox1.Text = "N"
            GlobalConstant.ConfInventoryVij.udtInvICSystemDet.EnableOutputTrackingWindowMaterialIssue = False
        End If
    End Sub
End Class
