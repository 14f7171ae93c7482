' Serial number structure screen (frmConfigSerialNoStructure), on GALRAZO's shared test company.
Public Class SerialNoStructureTests
    ' On a new daily structure, picking MONTH over the filled DAY row gives it the date part's width 2, pad 0 and Right,
    ' and picking AUTO_NUM again after its width was changed to 6 keeps 6 with pad 0 and Right.
    <Xunit.Fact>
    Public Sub PickingADatePartOrAutoNumOnAFilledRow_GivesItsFixedSettings()
        GALRAZO.Tests.TestCompany.Open()
        Dim Flags As System.Reflection.BindingFlags = System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic
        Using F As New frmConfigSerialNoStructure
            F.Frequecy = "Daily"
            F.Show()
            F.KpGridW1.Grid.Rows(3).Cells(1).Value = 6
            For Each Case1 As Object() In {New Object() {0, "MONTH", "2"}, New Object() {3, "AUTO_NUM", "6"}}
                F.KpGridW1.Grid.CurrentCell = F.KpGridW1.Grid.Rows(Case1(0)).Cells(0)
                F.ListMethod.ListBox1.SelectedItem = Case1(1)
                GetType(frmConfigSerialNoStructure).GetMethod("ListMethod_Text_KeyDown", Flags).Invoke(F, {Nothing, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter)})
                Dim Row As System.Windows.Forms.DataGridViewRow = F.KpGridW1.Grid.Rows(Case1(0))
                Xunit.Assert.Equal({CStr(Case1(1)), CStr(Case1(2)), "0", "Right"}, {CStr(Row.Cells(0).Value), CStr(Row.Cells(1).Value), CStr(Row.Cells(2).Value), CStr(Row.Cells(3).Value)})
            Next
        End Using
    End Sub
End Class
