' Partial form code for a BOM master screen: it animates a progress bar, blanks three grids and
' checks the typed name and alias against existing BOM masters before asking whether to quit. Each
' warning resets the shared flag CompInfo.YesNoClick to 0, fills the shared message form, shows it
' modally and disposes it. The quit path reads that same flag afterwards to decide whether to
' close. The lookup via MasterBOMName2Code is compared against ModMasterCode, so a master being
' edited may keep its own name and alias.
Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs 50 steps, setting the bar to j * 2, so it climbs from 2 to 100. Calling DoEvents around
    ''' the 1 ms sleep lets the bar repaint between steps before it is hidden again.
    ''' </summary>
    Private Sub loadProg()
        Dim j As Integer = 1
        Do While j <= 50
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = j * 2  'in steps of 2
            Call Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            Call Application.DoEvents()
            j = j + 1
        Loop
        KpBackScreen1.ProgBar.Visible = False
    End Sub

    ''' <summary>
    ''' Each grid is cleared from the top and stops at the first row whose first cell is empty or
    ''' Nothing (Len gives 0 for both). Rows below such a gap keep their values.
    ''' </summary>
    Private Sub BlankGrid()
        For R As Integer = 0 To KpGridWConsume.Grid.RowCount - 1
            If Len(KpGridWConsume.Grid.Rows(R).Cells(0).Value) = 0 Then Exit For
            For C As Integer = 0 To KpGridWConsume.Grid.ColumnCount - 1
                KpGridWConsume.Grid.Rows(R).Cells(C).Value = Nothing
            Next
        Next

        For R As Integer = 0 To KpGridWByProduct.Grid.RowCount - 1
            If Len(KpGridWByProduct.Grid.Rows(R).Cells(0).Value) = 0 Then Exit For
            For C As Integer = 0 To KpGridWByProduct.Grid.ColumnCount - 1
                KpGridWByProduct.Grid.Rows(R).Cells(C).Value = Nothing
            Next
        Next

        For R As Integer = 0 To KpGridW3.Grid.RowCount - 1
            If Len(KpGridW3.Grid.Rows(R).Cells(0).Value) = 0 Then Exit For
            For C As Integer = 0 To KpGridW3.Grid.ColumnCount - 1
                KpGridW3.Grid.Rows(R).Cells(C).Value = Nothing
            Next
        Next
    End Sub

    Private Sub txtName_Validated(sender As Object, e As System.EventArgs) Handles txtName.Validated
        Dim aMsg As String

        ' When bValidateTextBox is off, none of the name checks run.
        If Not CompInfo.bValidateTextBox Then Exit Sub

        ' A blank name is only reported when refreshTest is also set. The checks below are
        ' independent, so one validation can raise several dialogs in turn.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And CompInfo.refreshTest Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' Quotes are doubled before the lookup, and a code above 0 means the name is taken. The
        ' clash is reported only when the code belongs to another master: with ModMasterCode 12, a
        ' lookup returning 12 passes, while 7 warns.
        If GlobalConstant.C_MS.MasterBOMName2Code(txtName.TextBox1.Text.Replace("'", "''"), 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterBOMName2Code(txtName.TextBox1.Text.Replace("'", "''"), 0) Then


            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterBOMName2Code(txtName.TextBox1.Text.Replace("'", "''"), 0)) = True Then
                aMsg = "Master Name Already Exists as Deactivated Master."
            Else
                aMsg = "Master Name Already Exists."
            End If

            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = aMsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub

    Private Sub txtAlias_Validated(sender As Object, e As System.EventArgs) Handles txtAlias.Validated
        Dim aMsg As String

        ' An empty alias skips the lookup entirely. Otherwise it follows the same own-master rule
        ' as the name.
        If txtAlias.TextBox1.Text <> "" And GlobalConstant.C_MS.MasterBOMName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 0) > 0 And ModMasterCode <> GlobalConstant.C_MS.MasterBOMName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 0) Then

            If GlobalConstant.C_MS.IsMasterDeactivate(GlobalConstant.C_MS.MasterBOMName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 0)) = True Then
                aMsg = "Master Alias Already Exists as Deactivated Master."
            Else
                aMsg = "Master Alias Already Exists."
            End If

            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = aMsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If

        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If


    End Sub

    Private Sub cmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        ' Quitting is ignored while cmdSave is disabled.
        If Not cmdSave.Enabled Then Exit Sub

        ' These two globals are cleared before the question, so they stay cleared even if the
        ' answer is no.
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()

        ' The flag was reset to 0 first, so only a 1 set during the dialog closes the form.
        If CompInfo.YesNoClick = 1 Then
            Me.Close()
        End If
    End Sub

    Private Sub FrmBOM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

    End Sub

End Class
