' Adjusts which input controls the item group form shows from the values already typed into it. On
' each activation it reads the parameter count and shows or enables parameter rows 1 through 5 to
' match, then hides them all again when the parameter config choice says no custom parameters are
' needed. A separate handler shows the total length and pad character inputs only while the fixed
' length field holds "Y". The quit button's mouse enter and leave handlers switch the form-level
' flag bValidateTextBox off and back on, so any code reading it sees False exactly while the
' pointer rests on that button.
Partial Public Class frmItmGrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the flag to False only for the time the pointer is over the quit button; the MouseLeave
    ''' handler below sets it back to True.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub

    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub
    ''' <summary>
    ''' Runs every time the form regains focus, not just on first show, so the layout is rebuilt
    ''' from the current field values each time. Val reads the leading number of the text: "3" or
    ''' "3abc" both give 3, which shows rows 1 to 3 and hides rows 4 and 5. Empty or non-numeric
    ''' text gives 0 and falls to the Else branch.
    ''' </summary>
    Private Sub frmItmGrp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' In each numbered branch a row's label is enabled or disabled, while its parameter, max
        ' char and entry type boxes are shown or hidden, so a disabled row's label stays on screen
        ' greyed out.
        If Val(txtNoOfParameter.TextBox1.Text) = 1 Then
            lblPar1.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True
            lblPar2.Enabled = False
            txtParameter2.Visible = False
            txtMaxChar2.Visible = False
            txtEntryType2.Visible = False
            lblPar3.Enabled = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            lblPar4.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False


            Label38.Visible = True
            ' TxtParamterConfig is only ever made visible in the numbered branches, never hidden
            ' there, so it keeps whatever visibility it already had when txtEnableBCN holds
            ' anything other than exactly "N".
            If txtEnableBCN.TextBox1.Text = "N" Then
                TxtParamterConfig.Visible = True
            End If
        ElseIf Val(txtNoOfParameter.TextBox1.Text) = 2 Then
            lblPar1.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True
            lblPar2.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True
            lblPar3.Enabled = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            lblPar4.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False

            Label38.Visible = True
            If txtEnableBCN.TextBox1.Text = "N" Then
                TxtParamterConfig.Visible = True
            End If
        ElseIf Val(txtNoOfParameter.TextBox1.Text) = 3 Then
            lblPar1.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True
            lblPar2.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True
            lblPar3.Enabled = True
            txtParameter3.Visible = True
            txtMaxChar3.Visible = True
            txtEntryType3.Visible = True
            lblPar4.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False
            Label38.Visible = True
            If txtEnableBCN.TextBox1.Text = "N" Then
                TxtParamterConfig.Visible = True
            End If
        ElseIf Val(txtNoOfParameter.TextBox1.Text) = 4 Then
            lblPar1.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True
            lblPar2.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True
            lblPar3.Enabled = True
            txtParameter3.Visible = True
            txtMaxChar3.Visible = True
            txtEntryType3.Visible = True
            lblPar4.Enabled = True
            txtParameter4.Visible = True
            txtMaxChar4.Visible = True
            txtEntryType4.Visible = True
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False

            Label38.Visible = True
            If txtEnableBCN.TextBox1.Text = "N" Then
                TxtParamterConfig.Visible = True
            End If
        ElseIf Val(txtNoOfParameter.TextBox1.Text) = 5 Then
            lblPar1.Enabled = True
            txtParameter1.Visible = True
            txtMaxChar1.Visible = True
            txtEntryType1.Visible = True
            lblPar2.Enabled = True
            txtParameter2.Visible = True
            txtMaxChar2.Visible = True
            txtEntryType2.Visible = True
            lblPar3.Enabled = True
            txtParameter3.Visible = True
            txtMaxChar3.Visible = True
            txtEntryType3.Visible = True
            lblPar4.Enabled = True
            txtParameter4.Visible = True
            txtMaxChar4.Visible = True
            txtEntryType4.Visible = True
            lblPar5.Enabled = True
            txtParameter5.Visible = True
            txtMaxChar5.Visible = True
            txtEntryType5.Visible = True

            Label38.Visible = True
            If txtEnableBCN.TextBox1.Text = "N" Then
                TxtParamterConfig.Visible = True
            End If
        Else
            lblPar1.Enabled = False
            txtParameter1.Visible = False
            txtMaxChar1.Visible = False
            txtEntryType1.Visible = False
            lblPar2.Enabled = False
            txtParameter2.Visible = False
            txtMaxChar2.Visible = False
            txtEntryType2.Visible = False
            lblPar3.Enabled = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            lblPar4.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False

            Label38.Visible = False
            TxtParamterConfig.Visible = False
            ' cmdParaConfig is hidden here and in the block below, but this handler never makes it
            ' visible again, so its visibility is left to other code.
            cmdParaConfig.Visible = False
        End If

        ' This check has to come after the count branches because it overrides them. With a count
        ' of 5 and "Use Default Config" selected, rows 1 to 5 are first shown and then all hidden
        ' again. Only these two exact strings trigger the override.
        If txtParaConfig.TextBox1.Text = "Use Default Config" Or txtParaConfig.TextBox1.Text = "Not Required" Then
            lblPar1.Enabled = False
            txtParameter1.Visible = False
            txtMaxChar1.Visible = False
            txtEntryType1.Visible = False
            lblPar2.Enabled = False
            txtParameter2.Visible = False
            txtMaxChar2.Visible = False
            txtEntryType2.Visible = False
            lblPar3.Enabled = False
            txtParameter3.Visible = False
            txtMaxChar3.Visible = False
            txtEntryType3.Visible = False
            lblPar4.Enabled = False
            txtParameter4.Visible = False
            txtMaxChar4.Visible = False
            txtEntryType4.Visible = False
            lblPar5.Enabled = False
            txtParameter5.Visible = False
            txtMaxChar5.Visible = False
            txtEntryType5.Visible = False


            Label38.Visible = False
            TxtParamterConfig.Visible = False
            cmdParaConfig.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fires on the custom control's Text_Change event, so the two length controls follow the text
    ''' as it is edited. Only exactly "Y" shows them. An empty field, "N" or any other text disables
    ''' Label24 and Label25 and hides txtTotalLength and txtPadChr.
    ''' </summary>
    Private Sub txtFixLength_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFixLength.Text_Change
        If txtFixLength.TextBox1.Text = "Y" Then
            Label24.Enabled = True
            Label25.Enabled = True
            txtTotalLength.Visible = True
            txtPadChr.Visible = True


        Else
            ' The labels stay visible but greyed out, while the two input boxes are hidden
            ' entirely. This matches how parameter rows are handled in the Activated handler.
            Label24.Enabled = False
            Label25.Enabled = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False

        End If

    End Sub


End Class
