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
End Class
