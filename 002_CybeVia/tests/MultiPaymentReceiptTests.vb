Imports System.Reflection
Imports System.Windows.Forms
Imports GALRAZO
Imports Xunit

' Multi Payment Receipt Entry: Enter on a line's empty account cell opens the account list filled, and the line
' picked from it is saved as a receipt against the mode's bank.
Public Class MultiPaymentReceiptTests
    <Fact>
    Public Sub AccountCell_OpensTheFilledList_AndTheLineSavesAsAReceipt()
        GALRAZO.Tests.TestCompany.Open()
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MPR Party", .PrintName = "MPR Party", .AliasName = "", .ParentGrp = 116}, 2)
        Dim Bank As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MPR Bank", .PrintName = "MPR Bank", .AliasName = "", .ParentGrp = 112}, 2)
        Using F As New frmPaymentReceipt
            F.Show()
            F.txtReceiptSeries.TextBox1.Text = "Main" : F.txtMode.TextBox1.Text = "MPR Bank"
            Dim G As DataGridView = F.KpGridW1.Grid
            G.Rows(0).Cells(0).Value = "C"
            G.CurrentCell = G.Rows(0).Cells(1)
            GetType(frmPaymentReceipt).GetMethod("KpGridW1_RowColEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {G, New KeyEventArgs(Keys.Enter)})
            Application.DoEvents()
            Assert.Contains("MPR Party", F.ListMaster.ListBox1.Items.Cast(Of String)())
            G.Rows(0).Cells(1).Value = "MPR Party" : G.Rows(0).Cells(3).Value = "750.00"
            GetType(frmPaymentReceipt).GetMethod("SaveMultiEntryVch", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {0, 14})
        End Using
        Dim Rs As ADODB.Recordset = GALRAZO.Tests.TestCompany.Rows("Select t.vchtype, t.amount From Tran1 t, Tran2 b where b.vchcode = t.vchcode and b.mastercode1 = " & Bank)
        Assert.Equal(14.0, CDbl(Rs.Fields("vchtype").Value))
        Assert.Equal(750.0, CDbl(Rs.Fields("amount").Value))
    End Sub

    ' After a save the form blanks its grid (every cell ""), and the next line saves as well.
    <Fact>
    Public Sub TheLineAfterASave_SavesToo()
        GALRAZO.Tests.TestCompany.Open()
        Dim Party As Long = MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MPR2 Party", .PrintName = "MPR2 Party", .AliasName = "", .ParentGrp = 116}, 2)
        MasterStuctures.SaveAllMaster(New GlobalConstant.MasterDetails With {.Name = "MPR2 Bank", .PrintName = "MPR2 Bank", .AliasName = "", .ParentGrp = 112}, 2)
        Using F As New frmPaymentReceipt
            F.Show()
            F.txtReceiptSeries.TextBox1.Text = "Main" : F.txtMode.TextBox1.Text = "MPR2 Bank"
            Dim G As DataGridView = F.KpGridW1.Grid
            For Each Amt As String In {"100.00", "200.00"}
                G.Rows(0).Cells(0).Value = "C" : G.Rows(0).Cells(1).Value = "MPR2 Party" : G.Rows(0).Cells(3).Value = Amt
                GetType(frmPaymentReceipt).GetMethod("SaveMultiEntryVch", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {0, 14})
                GetType(frmPaymentReceipt).GetMethod("BlankGrid", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, Nothing)
            Next
        End Using
        Dim Rs As ADODB.Recordset = GALRAZO.Tests.TestCompany.Rows("Select sum(t.amount) as s From Tran1 t, Tran2 b where b.vchcode = t.vchcode and b.mastercode1 = " & Party)
        Assert.Equal(300.0, CDbl(Rs.Fields("s").Value))
    End Sub
End Class
