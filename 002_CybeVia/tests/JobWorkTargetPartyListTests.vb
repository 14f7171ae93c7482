Imports System.Reflection
Imports GALRAZO
Imports Xunit

' Job Work Transfer's target job worker box (a KPListBox of the account kind) lists the accounts when it takes the focus.
Public Class JobWorkTargetPartyListTests
    <Fact>
    Public Sub TargetJobWorkerBox_ListsTheAccountsOnFocus()
        GALRAZO.Tests.TestCompany.Open()
        Dim SubType As Long
        MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "Target Job Worker", .PrintName = "Target Job Worker", .AliasName = "", .ParentGrp = GlobalConstant.C_MS.MasterName2Code("Sundry Creditors", 1, SubType)}, 2)
        Using c As New KPListBox With {.ListLoadType = ListLoadType.AccountSalePurchase}
            c.TextBox1.GetType().GetMethod("OnGotFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c.TextBox1, {EventArgs.Empty})
            Assert.Contains("Target Job Worker", c.ListBox1.Items.Cast(Of Object).Select(Function(x) x.ToString()))
        End Using
    End Sub
End Class
