' Drives the party field of the inventory voucher form. A text change can delete this form's
' VchItemRef rows, and when ModVchCode is 0 it clears the GST report party name and sets each
' price-list field to -10. Focus points the side panel at the "Party Details" tab. Hot keys open
' the account master dialog to add or modify an account, and the name it returns through Master_F3
' or Master_AltM is loaded into the field.
Imports GALRAZO.InventryVoucherUDT

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub txtParty_Text_BottomInfo()


    End Sub

    Private Sub txtParty_Text_Change(sender As Object, e As System.EventArgs) Handles txtParty.Text_Change

        ' Rows are deleted only while the user is in the party box and oneTimeActivate is set, so
        ' text set from code leaves them in place.
        If oneTimeActivate And Me.ActiveControl Is txtParty Then

            C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & FormID & "' ", 1)

        End If

        If ModVchCode = 0 Then udtVchGSTReportDetail.PartyName = ""

        If ModVchCode = 0 Then vchData.ItemSrnoPriceLst = -10
        If ModVchCode = 0 Then vchData.BatchPriceLst = -10
        If ModVchCode = 0 Then vchData.ParameterPriceLst = -10
        If ModVchCode = 0 Then vchData.ItemMultiPriceLst = -10
        If ModVchCode = 0 Then vchData.MRPWisePriceLst = -10

    End Sub


    Private Sub txtParty_Text_GotFocus(sender As Object, e As System.EventArgs) Handles txtParty.Text_GotFocus

        txtParty.BlockMasterType_CodeAllocate = InventryVchtype
        SubSideWays_All_GotFocus = True

        Dim TabIndx As Int32 = 0

        ' TabIndx stays 0 if no tab has this title. SideWaysSetting then runs once after the loop,
        ' or twice when the tab is found.
        For I As Int32 = 0 To TabControl1.TabCount - 1
            If TabControl1.TabPages(I).Text = "Party Details" Then
                TabIndx = I
                SideWaysSetting(TabIndx, txtParty)
                Exit For
            End If
        Next


        SideWaysSetting(TabIndx, txtParty)

        Application.DoEvents()


    End Sub

    Private Sub txtParty_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtParty.Text_KeyDown

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then

            ' Master_F3 is cleared before the dialog opens, so an empty value afterwards means no
            ' account name came back.
            If Not ConfUserControl.MasterDetails.Account_Add Then Exit Sub
            frmAccount.Master_F3New = True

            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_F3 = "" Then Exit Sub


            txtParty.LBI.ListBox1.Items.Clear()
            txtParty.LBI.ListBox1.Items.Add(Master_F3)

            txtParty.LBI.ListBox1.SelectedIndex = 0
            txtParty.TextBox1.Text = Master_F3

            Master_F3 = "" : Master_AltM = ""

            SendKeys.Send("{Enter}")

        End If

        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then

            If Not ConfUserControl.MasterDetails.Account_Modify Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"

            ' The typed party name is turned into its account code to tell the dialog which record
            ' to modify.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtParty.TextBox1.Text, ConstMasters.Account, 0)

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
