Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO.Tests
Imports Xunit

' Administration > Configuration > Master Approval Configuration (MasterVchApproval), on the shared test company: the
' saved rows load back one grid row each, however many there are, and a save refuses two rows of one master type and
' condition wherever the cursor stands.
Public Class MasterVchApprovalTests
    ' Two Accounts rows with the condition All, saved with the cursor back on the first row: the save names the second
    ' row as a duplicate condition and asks nothing more.
    <Fact>
    Public Sub Save_DuplicateConditionBelowTheCursor_IsRefused()
        TestCompany.Open()
        Dim Msgs As New List(Of String)
        Using F As New CybeVia.MasterVchApproval With {.MasterVchApprovalType = 1}, T As New Timer With {.Interval = 200}
            AddHandler T.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       If TypeOf Open Is CybeVia.frmMsgOk Then Msgs.Add(CType(Open, CybeVia.frmMsgOk).lblMsg.Text)
                                       Open.Close()
                                   Next
                               End Sub
            T.Start()
            F.Show()
            For I As Integer = 0 To 1
                Dim R As DataGridViewRow = F.KpGridW1.Grid.Rows(I)
                R.Cells(0).Value = "Accounts" : R.Cells(2).Value = "All" : R.Cells(4).Value = "N" : R.Cells(7).Value = "Y"
                R.Cells(8).Value = {"A;", "B;"}(I) : R.Cells(9).Value = {"5;", "7;"}(I)
            Next
            F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(0).Cells(0)
            CybeVia.CompInfo.YesNoClick = 0
            GetType(CybeVia.MasterVchApproval).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F, EventArgs.Empty})
        End Using
        Assert.Equal({"Duplicate Condition Not Allowed. Srno : 2."}, Msgs)
    End Sub

    ' 101 saved voucher rows (more than the 100 rows the grid starts with): the screen opens with every one of them.
    <Fact>
    Public Sub Load_MoreRowsThanTheGridStartsWith_ShowsEveryRow()
        TestCompany.Open()
        TestCompany.Exec("Delete from UserApprovalConfig where V1=2", 0)
        Try
            For I As Integer = 1 To 101
                TestCompany.Exec("Insert into UserApprovalConfig (V1,V2,V3,V4,V5,V6,V7,V8,V9,V10,V11,T3,T4,T5) values (2," & I & ",9,0,-1,0,0,0,0,0,0,'','','')", 0)
            Next
            Using F As New CybeVia.MasterVchApproval With {.MasterVchApprovalType = 2}
                F.Show()
                Assert.Equal("Sales", F.KpGridW1.Grid.Rows(100).Cells(0).Value)
                F.Close()
            End Using
        Finally
            TestCompany.Exec("Delete from UserApprovalConfig where V1=2", 0)
        End Try
    End Sub
End Class
