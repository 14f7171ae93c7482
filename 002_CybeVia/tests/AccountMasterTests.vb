Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Account Master (frmAccount) as the Master menu opens it, on GALRAZO's shared test company.
Public Class AccountMasterTests

    ' A user who may modify accounts but not add them opens an existing account: Save stays on for the permitted edit.
    <Fact>
    Public Sub AccountModify_ModifyRightWithoutAddRight_KeepsSave()
        GALRAZO.Tests.TestCompany.Open()
        Dim Was = ConfUserControl.MasterDetails
        Try
            ConfUserControl.MasterDetails.Account_Add = False : ConfUserControl.MasterDetails.Account_Modify = True
            Using F As New frmAccount With {.ModMasterCode = 1083}
                F.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
                Assert.True(F.cmdSave.Enabled)
            End Using
        Finally
            ConfUserControl.MasterDetails = Was
        End Try
    End Sub

    ' An account optional field configured in Master Configuration (one field, Region) shows on a new account under its name.
    <Fact>
    Public Sub AccountAdd_ConfiguredOptionalField_IsShown()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.Tests.TestCompany.Exec("Update Configuration2 Set V1 = 1, V2 = 0, V3 = 1, T1 = 'No', T2 = 'Region', T3 = 'Text' Where MasterCode = 8 And MasterType = 8")
        Try
            GALRAZO.GlobalConstant.ConfAccMasterOpnFldVij = GALRAZO.GlobalConstant.c_config.LoadConfigMasterAccountOpnFld()
            Using F As New frmAccount
                F.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
                Assert.Equal("Region", F.lblOp1.Text)
            End Using
        Finally
            GALRAZO.Tests.TestCompany.Exec("Update Configuration2 Set V1 = Null, V2 = Null, V3 = Null, T1 = Null, T2 = Null, T3 = Null Where MasterCode = 8 And MasterType = 8")
            GALRAZO.GlobalConstant.ConfAccMasterOpnFldVij = GALRAZO.GlobalConstant.c_config.LoadConfigMasterAccountOpnFld()
        End Try
    End Sub

    ' With birth and anniversary dates maintained, an account whose date of birth is specified opens with the date box shown.
    <Fact>
    Public Sub AccountModify_SpecifiedDateOfBirth_ShowsTheDate()
        GALRAZO.Tests.TestCompany.Open()
        Dim Was As Boolean = GALRAZO.GlobalConstant.ConfAcctVij.MaintainBirthAnniversary
        GALRAZO.Tests.TestCompany.Exec("Update Master1 Set B12 = True, T90 = '15-08-1990' Where Code = 1083")
        Try
            GALRAZO.GlobalConstant.ConfAcctVij.MaintainBirthAnniversary = True
            Using F As New frmAccount With {.ModMasterCode = 1083}
                F.Show()
                Assert.Equal({"Y", "True"}, {F.txtSpcDateOfBirth.TextBox1.Text, CStr(F.txtDate.Visible)})
            End Using
        Finally
            GALRAZO.GlobalConstant.ConfAcctVij.MaintainBirthAnniversary = Was
            GALRAZO.Tests.TestCompany.Exec("Update Master1 Set B12 = False, T90 = Null Where Code = 1083")
        End Try
    End Sub

    ' A group numbering the aliases of its accounts and subgroups (start 100, prefix G-): a new account gets the number after
    ' the highest one in use, also when that account sits two levels down under the group's first subgroup.
    <Fact>
    Public Sub AccountAdd_GroupAlias_CountsTheDeeperSubgroupsOfEveryBranch()
        GALRAZO.Tests.TestCompany.Open()
        Dim Was As GALRAZO.ConfigurationInfo.udtAccountConfiguration = GALRAZO.GlobalConstant.ConfAcctVij
        For Each Row In {"990001, 1, 'Alias Group', 104, True, 100, 'G-'", "990002, 1, 'Alias Sub A', 990001, False, 0, ''", "990003, 1, 'Alias Sub B', 990001, False, 0, ''",
                         "990004, 1, 'Alias Sub A1', 990002, False, 0, ''", "990005, 1, 'Alias Sub A2', 990004, False, 0, ''"}
            GALRAZO.Tests.TestCompany.Exec("Insert into Master1 (Code, MasterType, Name, ParentGrp, B4, V6, T2) values (" & Row & ")")
        Next
        GALRAZO.Tests.TestCompany.Exec("Insert into Master1 (Code, MasterType, Name, ParentGrp, V59) values (990006, 2, 'Alias Party', 990005, 7)")
        Try
            GALRAZO.GlobalConstant.ConfAcctVij.EnableAutoAlias = True
            GALRAZO.GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = True
            Using F As New frmAccount
                F.GetType().GetMethod("OnLoad", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {EventArgs.Empty})
                F.txtGrpName.TextBox1.Text = "Alias Group"
                F.GetType().GetMethod("txtGrpName_Leave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.txtGrpName, EventArgs.Empty})
                Assert.Equal("G-107", F.txtAlias.TextBox1.Text)
            End Using
        Finally
            GALRAZO.GlobalConstant.ConfAcctVij = Was
            GALRAZO.Tests.TestCompany.Exec("Delete From Master1 Where Code >= 990001 And Code <= 990006")
        End Try
    End Sub
End Class
