''' <summary>
''' A dialog for editing an account's yearly budget or target amount and its twelve monthly splits,
''' from April through March. The caller sets tempTargetEnable and tempModifyAccCode before showing
''' the form. On load, the fields are filled from the stored account master when the code is
''' positive, and otherwise from the shared MasterStuctures.udtAccBudgetTargetDetails. Saving writes
''' a type code and all thirteen amounts back into that shared structure and then closes, so the
''' caller reads the result from the structure rather than from the form. Pressing Enter in the
''' total box spreads the total evenly across the months.
''' </summary>
Public Class frmConfigBudgetTarget

    ''' <summary>
    ''' True means target and False means budget. It picks the captions at load and the type code at
    ''' save, so it must be set before the form loads.
    ''' </summary>
    Public tempTargetEnable As Boolean
    ''' <summary>
    ''' When greater than zero, the form is pre-filled from this account's saved master record. Zero
    ''' or less uses whatever the shared working structure already holds.
    ''' </summary>
    Public tempModifyAccCode As Long

    Private Sub frmConfigBudgetTarget_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Ctrl+S, Alt+S and F2 all act as Save, but only while cmdSave is enabled, so disabling
        ' the button also blocks these shortcuts.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2) Then
            If cmdSave.Enabled = False Then Exit Sub
            ' Calls the click handler directly, passing the key event arguments in place of click
            ' arguments; the handler does not read either argument.
            cmdSave_Click(sender, e)
            Exit Sub
        End If
    End Sub

    Private Sub frmConfigBudgetTarget_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim udtAccountMaster As MasterStuctures.udtMasterAcc

        If tempTargetEnable = False Then
            lblBudgetTarget.Text = "Total Budget"
        End If

        If tempTargetEnable = True Then
            lblBudgetTarget.Text = "Total Target"
        End If

        If tempTargetEnable = False Then
            lblTitle.Text = "Set Budget Configuration"
        End If

        If tempTargetEnable = True Then
            lblTitle.Text = "Set Target Configuration"
        End If

        ' Chooses the data source. For a saved account, values come from the database record; for
        ' any other code, they come from the shared structure, so reopening the dialog shows what
        ' the previous save left there.
        If tempModifyAccCode > 0 Then

            ' The structure is loaded fresh on each form load, so values saved to the shared
            ' structure but not yet stored for this account are not shown here.
            udtAccountMaster = MasterStuctures.LoadAccMaster(tempModifyAccCode, 0)

            txtAmt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetAmount, 2)
            txtApr.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetAprAmount, 2)
            txtMay.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetMayAmount, 2)
            txtJun.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetJuneAmount, 2)
            txtJul.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetJulyAmount, 2)
            txtAug.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetAugAmount, 2)
            txtSep.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetSepAmount, 2)
            txtOct.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetOctAmount, 2)
            txtNov.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetNovAmount, 2)
            txtDec.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetDecAmount, 2)
            txtJan.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetJanAmount, 2)
            txtFeb.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetFebAmount, 2)
            txtMar.TextBox1.Text = GlobalConstant.KPCurrencyFormat(udtAccountMaster.udtAccBudgetTarget.BudgetTargetMarchAmount, 2)
        Else
            txtAmt.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetAmount, 2)
            txtApr.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetAprAmount, 2)
            txtMay.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetMayAmount, 2)
            txtJun.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetJuneAmount, 2)
            txtJul.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetJulyAmount, 2)
            txtAug.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetAugAmount, 2)
            txtSep.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetSepAmount, 2)
            txtOct.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetOctAmount, 2)
            txtNov.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetNovAmount, 2)
            txtDec.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetDecAmount, 2)
            txtJan.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetJanAmount, 2)
            txtFeb.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetFebAmount, 2)
            txtMar.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetMarchAmount, 2)
        End If
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Type code 1 marks a budget and 2 marks a target; the code is written on every save.
        If tempTargetEnable = False Then
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetType = 1
        End If

        If tempTargetEnable = True Then
            MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetType = 2
        End If

        ' Amounts are taken exactly as shown in the text boxes. The monthly values are not checked
        ' against the total, so they can be edited to no longer add up to it.
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetAmount = txtAmt.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetAprAmount = txtApr.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetMayAmount = txtMay.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetJuneAmount = txtJun.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetJulyAmount = txtJul.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetAugAmount = txtAug.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetSepAmount = txtSep.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetOctAmount = txtOct.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetNovAmount = txtNov.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetDecAmount = txtDec.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetJanAmount = txtJan.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetFebAmount = txtFeb.TextBox1.Text
        MasterStuctures.udtAccBudgetTargetDetails.BudgetTargetMarchAmount = txtMar.TextBox1.Text
        ' The form closes with no result flag, so the caller cannot tell Save from Escape except
        ' by inspecting the shared structure.
        Me.Close()
    End Sub

    Private Sub txtAmt_Load(sender As Object, e As EventArgs) Handles txtAmt.Load

    End Sub

    ''' <summary>
    ''' Enter in the total box overwrites all twelve months with an equal share. For example, 12000
    ''' gives 1000.00 per month. 1000 gives 83.333..., which is shown to two decimals as 83.33, so
    ''' the displayed months add up to 999.96 rather than the total.
    ''' </summary>
    Private Sub txtAmt_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAmt.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim TempSplitAmount As Double
            ' CDbl throws on empty or non-numeric text. The total itself is left as typed and is
            ' not reformatted.
            TempSplitAmount = CDbl(txtAmt.TextBox1.Text) / 12

            txtApr.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)
            txtMay.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)
            txtJun.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)
            txtJul.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)
            txtAug.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)
            txtSep.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)
            txtOct.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)
            txtNov.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)
            txtDec.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)
            txtJan.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)
            txtFeb.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)
            txtMar.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TempSplitAmount, 2)

        End If
    End Sub

End Class
