Imports System.Windows.Forms
Imports GALRAZO.Tests
Imports Xunit

' Master Configurations (frmConfigMaster): each tab's field count sizes its grid when the tab is entered.
Public Class MasterConfigTests

    ' A negative count typed on each tab leaves that tab's grid empty when the tab is entered again (the grid was given
    ' the negative row count and threw).
    <Fact>
    Public Sub NegativeFieldCounts_EnteringEachTab_LeaveTheGridsEmpty()
        TestCompany.Open()
        Using F As New CybeVia.frmConfigMaster
            F.Show()
            For Each Box As CybeVia.KPTextBox In {F.txtAccount, F.txtItem, F.txtMC, F.txtContact}
                Box.TextBox1.Text = "-2"
            Next
            For Each Tab As Integer In {1, 2, 3, 0}
                F.TabControl1.SelectTab(Tab)
            Next
            Assert.Equal({0, 0, 0, 0}, {F.KpGridW1.Grid.RowCount, F.KpGridW2.Grid.RowCount, F.KpGridW3.Grid.RowCount, F.KpGridW4.Grid.RowCount})
        End Using
    End Sub
End Class
