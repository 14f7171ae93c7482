Partial Public Class frmMasterHerirchacyReport
    ' The accounts directly under the group node picked in the tree (its Tag is the group code),
    ' in the columns Load set: opening balance shown Dr when V12 is negative, Cr when positive.
    Private Sub LoadAccountListMaster(ByVal GroupCode As Object)
        MastList.Items.Clear()
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M1.Code, M1.Name, M1.Alias, M1.V12, (Select H1.Name from Master1 as H1 where H1.Code = M1.ParentGrp) as Grp From Master1 as M1 where M1.MasterType = 2 and M1.ParentGrp = ? order by M1.Name", 1, Val(GroupCode & ""))
        Do While Not Rs.EOF
            Dim Bal As Double = Val(Rs.Fields("V12").Value & "")
            Dim Row As New ListViewItem(New String() {Rs.Fields("Name").Value & "", Rs.Fields("Alias").Value & "", Rs.Fields("Grp").Value & "",
                If(Bal < 0, KPCurrencyFormat(-Bal, 2), ""), If(Bal > 0, KPCurrencyFormat(Bal, 2), "")})
            Row.Tag = Rs.Fields("Code").Value & ";"
            MastList.Items.Add(Row)
            Rs.MoveNext()
        Loop
    End Sub

    ' The items directly under the item group node picked in the tree, with opening stock (V2) and
    ' main unit (V1), as the item list shows them.
    Private Sub LoadItemMaster(ByVal GroupCode As Object)
        MastList.Items.Clear()
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M1.Code, M1.Name, M1.Alias, M1.V2, (Select H1.Name from Master1 as H1 where H1.Code = M1.ParentGrp) as Grp, (Select U.Name from Master1 as U where U.Code = M1.V1) as UnitName From Master1 as M1 where M1.MasterType = 6 and M1.ParentGrp = ? order by M1.Name", 1, Val(GroupCode & ""))
        Do While Not Rs.EOF
            Dim Row As New ListViewItem(New String() {Rs.Fields("Name").Value & "", Rs.Fields("Alias").Value & "", Rs.Fields("Grp").Value & "",
                If(IsDBNull(Rs.Fields("V2").Value), "", KPCurrencyFormat(Rs.Fields("V2").Value, 2)), Rs.Fields("UnitName").Value & ""})
            Row.Tag = Rs.Fields("Code").Value & ";"
            MastList.Items.Add(Row)
            Rs.MoveNext()
        Loop
    End Sub

    ' Left arrow gives the focus back to the group tree (Right in the tree comes here); Enter opens
    ' the chosen account or item master to modify it and reloads the group's list.
    Private Sub MastList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Left Then
            MasterTV.Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Enter And MastList.SelectedItems.Count > 0 Then
            e.Handled = True
            Dim Code As Long = Val(Split(MastList.SelectedItems(0).Tag & "", ";")(0))
            If NewMasterType = 1 Then
                If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
                frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                frmAccount.ModMasterCode = Code
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()
                If MasterTV.SelectedNode IsNot Nothing Then LoadAccountListMaster(MasterTV.SelectedNode.Tag)
            ElseIf NewMasterType = 5 Then
                If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
                frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
                frmItem.ModMasterCode = Code
                frmItem.ShowDialog(Me)
                frmItem.Dispose()
                If MasterTV.SelectedNode IsNot Nothing Then LoadItemMaster(MasterTV.SelectedNode.Tag)
            End If
        End If
    End Sub
End Class
