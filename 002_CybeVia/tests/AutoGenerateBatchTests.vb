' Batch configuration's Auto Generate Batch No. screen (frmAutoGenerateBatch), on GALRAZO's shared test company.
Public Class AutoGenerateBatchTests
    ' With no stored layout, a monthly frequency lays out MONTH, YEAR and AUTO_NUM, and a daily one DAY, MONTH, YEAR
    ' and AUTO_NUM, each part on its own row.
    <Xunit.Fact>
    Public Sub NoStoredLayout_MonthlyAndDaily_DefaultLayoutKeepsEveryPart()
        GALRAZO.Tests.TestCompany.Open()
        GALRAZO.Tests.TestCompany.Exec("Delete from BatchStructure where itemcode = 1518")
        Dim Was As Double = GALRAZO.GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateFrequency
        Try
            For Each Case1 As Object() In {New Object() {1, New String() {"MONTH", "YEAR", "AUTO_NUM"}},
                                           New Object() {0, New String() {"DAY", "MONTH", "YEAR", "AUTO_NUM"}}}
                GALRAZO.GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateFrequency = Case1(0)
                Using F As New frmAutoGenerateBatch
                    F.Show()
                    Dim Parts As New List(Of String)
                    For Each Row As System.Windows.Forms.DataGridViewRow In F.KpGridW1.Grid.Rows
                        If Row.Cells(0).Value IsNot Nothing Then Parts.Add(CStr(Row.Cells(0).Value))
                    Next
                    Xunit.Assert.Equal(CType(Case1(1), String()), Parts.ToArray())
                End Using
            Next
        Finally
            GALRAZO.GlobalConstant.ConfInventoryVij.udtInvBatchDet.AutoGenerateFrequency = Was
        End Try
    End Sub

    ' Enter on the Alignment cell of the last row, in the grid or from its alignment list, stays on that row.
    <Xunit.Fact>
    Public Sub EnterOnTheLastRowsAlignment_StaysOnTheLastRow()
        GALRAZO.Tests.TestCompany.Open()
        Dim Flags As System.Reflection.BindingFlags = System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic
        Using F As New frmAutoGenerateBatch
            F.Show()
            Dim Last As Integer = F.KpGridW1.Grid.Rows.Count - 1
            F.KpGridW1.Grid.Rows(Last).Cells(3).Value = "Right"
            For Each Handler As String In {"KpGridW1_RowColEnter", "ListAlign_Text_KeyDown"}
                F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(Last).Cells(3)
                GetType(frmAutoGenerateBatch).GetMethod(Handler, Flags).Invoke(F, {Nothing, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter)})
                Xunit.Assert.Equal(Last, F.KpGridW1.Grid.CurrentCell.RowIndex)
            Next
        End Using
    End Sub
End Class
