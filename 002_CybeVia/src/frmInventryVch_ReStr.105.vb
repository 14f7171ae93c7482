' Handles the party field of the voucher form. Typing in it discards item references saved for
' this form, and entering it shows the party details tab. F3 or Alt+C opens the account dialog to
' add an account, and Alt+M or Ctrl+M opens it to modify one. Each dialog returns the chosen name
' through the shared Master_F3 or Master_AltM string, which is emptied after it is copied.
Option Strict Off
Option Explicit On

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub txtParty_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Text_Change

        ' References are deleted only when the user is typing in this box after activation, so
        ' text set in code keeps them; doubled quotes escape FormID in the SQL literal.
        If oneTimeActivate = True And ActiveControl.Name = "txtParty" Then
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
        End If
        ' On a new voucher (code 0), a different party clears the GST report party name and resets
        ' all five price-list selectors together.
        If ModVchCode = 0 Then
            udtVchGSTReportDetail.PartyName = ""
            vchData.ItemSrnoPriceLst = -10
            vchData.BatchPriceLst = -10
            vchData.ParameterPriceLst = -10
            vchData.ItemMultiPriceLst = -10
            vchData.MRPWisePriceLst = -10
        End If

    End Sub

    Private Sub txtParty_Text_BottomInfo()
    End Sub

    Private Sub txtParty_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Text_GotFocus

        tmpPartyValidate = False
        ' An empty party still clears the validation flag but skips the side panel setup.
        If Len(Trim(txtParty.TextBox1.Text)) = 0 Then
            Exit Sub
        End If
        txtParty.BlockMasterType_CodeAllocate = InventryVchtype


        SubSideWays_All_GotFocus = True

        Dim TmpTabNo As Integer
        Dim J As Integer
        TmpTabNo = 0
        ' If no tab caption matches, TmpTabNo stays 0 and the first tab is passed to
        ' SideWaysSetting.
        For J = 0 To TabControl1.TabCount - 1
            If TabControl1.TabPages.Item(J).Text = "Party Details" Then
                TmpTabNo = J
                SideWaysSetting(TmpTabNo, txtParty)
                Exit For
            End If
        Next


        SideWaysSetting(TmpTabNo, txtParty)
        Application.DoEvents()

    End Sub

    Private Sub txtParty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            ' An empty Master_F3 means no account was added, so the field is left unchanged.
            If Master_F3 = "" Then Exit Sub

            txtParty.LBI.ListBox1.Items.Clear()
            txtParty.LBI.ListBox1.Items.Add(Master_F3)
            txtParty.LBI.ListBox1.SelectedIndex = 0
            txtParty.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""

            ' Enter makes the control accept the new name as if the user had picked it.
            SendKeys.Send("{Enter}")

        End If

        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then

            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"

            ' The typed name is converted to its master code, which selects the record the dialog
            ' edits.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)

            frmAccount.Dispose()

            If Master_AltM = "" Then Exit Sub

            txtParty.LBI.ListBox1.Items.Clear()
            txtParty.LBI.ListBox1.Items.Add(Master_AltM)
            txtParty.LBI.ListBox1.SelectedIndex = 0
            txtParty.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If
    End Sub

End Class
