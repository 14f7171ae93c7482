''' <summary>
''' Edits the job card settings held in the shared GlobalConstant.ConfInventoryVij.udtInvJobCardDet
''' structure. Load shows each Boolean setting as a Y/N box. It hides the BOM and process BOM boxes
''' and sets them to "N" when the matching public Enable flag is off, so those flags must be set
''' before the form loads. Save checks the boxes, writes them back, and closes the form.
''' </summary>
Public Class frmConfigJobCard
    ''' <summary>
    ''' Read only in Load, so changing it after the form is shown has no effect.
    ''' </summary>
    Public EnableManuFeature As Boolean
    Public EnableProcessManagement As Boolean
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Hidden boxes were set to "N" in Load, so this check can only fail when both features are
        ' enabled.
        If txtTagBOM.TextBox1.Text = "Y" And txtTagProcessBOM.TextBox1.Text = "Y" Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "BOM option and Process BOm Option. These Two Options Cannot Enabled Together. Only One Option is Required to Enable. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            CompInfo.EnterKey_NotValid = True
            txtTagProcessBOM.Focus()
            Exit Sub
        End If
        ' The writes happen only after the check passes, so a rejected save leaves the shared
        ' settings unchanged.
        GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagParty = GlobalConstant.MasterYesNo2TrueFalse(txtTagParty.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagBom = GlobalConstant.MasterYesNo2TrueFalse(txtTagBOM.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagProcessBom = GlobalConstant.MasterYesNo2TrueFalse(txtTagProcessBOM.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagItem = GlobalConstant.MasterYesNo2TrueFalse(txtTagItem.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvJobCardDet.ItemWisePenRef = GlobalConstant.MasterYesNo2TrueFalse(txtItmWiseRef.TextBox1.Text)
        Me.Close()
    End Sub

    Private Sub frmConfigJobCard_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' Alt+S and F2 take the same path as the button, including the BOM check.
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigJobCard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtTagParty.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagParty)
        txtTagBOM.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagBom)
        txtTagProcessBOM.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagProcessBom)
        txtTagItem.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvJobCardDet.TagItem)
        txtItmWiseRef.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvJobCardDet.ItemWisePenRef)

        If EnableManuFeature Then
            Label2.Enabled = True
            txtTagBOM.Visible = True
        Else
            Label2.Enabled = False
            txtTagBOM.Visible = False
            ' Setting "N" means a hidden option is saved as False even if it was stored as True.
            txtTagBOM.TextBox1.Text = "N"
        End If

        If EnableProcessManagement Then
            Label3.Enabled = True
            txtTagProcessBOM.Visible = True
        Else
            Label3.Enabled = False
            txtTagProcessBOM.Visible = False
            txtTagProcessBOM.TextBox1.Text = "N"
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving, the same as Escape.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
End Class
