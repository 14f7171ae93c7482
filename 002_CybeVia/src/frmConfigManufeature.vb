''' <summary>
''' Lets the user view and change four manufacturing feature switches held in the shared
''' GlobalConstant.ConfInventoryVij settings. Load fills each field by converting the stored Boolean
''' to yes/no text, and hides fields that the edition or the caller disallows. Saving converts the
''' texts back, writes them into the same settings and closes the form. Nothing is stored unless
''' save runs.
''' </summary>
Public Class frmConfigManufeature
    ''' <summary>
    ''' The caller sets this before the form is shown, because Load reads it; at its default of
    ''' False the BOM markup field is hidden.
    ''' </summary>
    Public enablemarkup As Boolean

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Hidden fields are still written back here, each from the text that Load put in it.
        GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableBOMMarkup = GlobalConstant.MasterYesNo2TrueFalse(txtBOMMarkup.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnablePAltItemTagBom = GlobalConstant.MasterYesNo2TrueFalse(txtTagInBom.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableProductionPlanning = GlobalConstant.MasterYesNo2TrueFalse(txtProduction.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableStandardWastage = GlobalConstant.MasterYesNo2TrueFalse(txtStandardWastage.TextBox1.Text)
        Me.Close()
    End Sub


    Private Sub frmConfigManufeature_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form without saving.
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' And binds tighter than Or, so this fires on Alt+S, or on F2 alone.
        If e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    Private Sub frmConfigManufeature_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The NANO edition hides the production planning field.
        If (GlobalConstant.CurrentEdition = GlobalConstant.NANO_Edition) Then
            Me.Label25.Enabled = False
            Me.txtProduction.Visible = False
        Else
            Me.Label25.Enabled = True
            Me.txtProduction.Visible = True
        End If

        If enablemarkup = False Then
            Me.Label1.Enabled = False
            Me.txtBOMMarkup.Visible = False
        Else
            Me.Label1.Enabled = True
            Me.txtBOMMarkup.Visible = True
        End If
        Me.txtBOMMarkup.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableBOMMarkup)
        Me.txtTagInBom.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnablePAltItemTagBom)
        Me.txtProduction.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableProductionPlanning)
        Me.txtStandardWastage.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvManufFeatureDet.EnableStandardWastage)
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub


    Private Sub CmdJobCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
