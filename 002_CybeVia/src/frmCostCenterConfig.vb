''' <summary>
''' Edits five cost-center flags held in the shared GlobalConstant.ConfAcctVij configuration through
''' yes/no text boxes. Load turns each stored flag into text with MasterTrueFalse2YesNo, and saving
''' turns the text back with MasterYesNo2TrueFalse before closing. Escape and Label4 close the form
''' without writing anything back.
''' </summary>
Public Class frmCostCenterConfig

    ''' <summary>
    ''' Writes all five fields straight into the shared configuration, with no separate commit step,
    ''' so any other code reading it sees the new values immediately.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterNonExp = GlobalConstant.MasterYesNo2TrueFalse(Me.txtCostCenterNonExp.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterOpnBal = GlobalConstant.MasterYesNo2TrueFalse(Me.txtCostCenterOpnBal.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterClosingBal = GlobalConstant.MasterYesNo2TrueFalse(Me.txtCostCenterClosingBal.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterNonAcc = GlobalConstant.MasterYesNo2TrueFalse(Me.txtCostCenterNonAcc.TextBox1.Text)
        GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterAmtAdjust = GlobalConstant.MasterYesNo2TrueFalse(Me.txtCostCenterAmtAdjust.TextBox1.Text)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Closes and discards edits, because values are only copied back in cmdSave_Click.
    ''' </summary>
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub frmCostCenterConfig_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F2, Ctrl+S and Alt+S all run the same save path as the Save button.
        If e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Reads the same five fields that cmdSave_Click writes, so reopening shows the last saved
    ''' values.
    ''' </summary>
    Private Sub frmCostCenterConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.txtCostCenterNonExp.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterNonExp)
        Me.txtCostCenterOpnBal.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterOpnBal)
        Me.txtCostCenterClosingBal.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterClosingBal)
        Me.txtCostCenterNonAcc.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterNonAcc)
        Me.txtCostCenterAmtAdjust.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterAmtAdjust)
    End Sub

End Class
