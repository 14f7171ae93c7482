Imports GALRAZO
Imports GALRAZO.Tests
Imports System.Reflection
Imports Xunit

' The gate pass form (frmGatePassInOut) on GALRAZO's shared test company.
Public Class GatePassTests
    ' Stepping from a pass of three lines to one of a single line shows that line alone, so a save
    ' stores no line of the other pass.
    <Fact>
    Public Sub StepToShorterPass_ShowsItsOwnLinesOnly()
        TestCompany.Open()
        GlobalConstant.KP_Query("Delete from Tran1 where vchcode = 90801", 1)
        GlobalConstant.KP_Query("Delete from Tran2 where vchcode = 90801", 1)
        GlobalConstant.KP_Query("Insert into Tran1 (vchcode, vchtype, VchNo, seriescode, v1, v2, Narration1, Narration2, MatIssRecType, dated, StkUpdateDated, t1, AutoVchNo) values (90801, 0, 'GP2', 0, 0, 0, '', '', 0, ?, ?, '', 0)", 1, New Date(2024, 4, 5), New Date(2024, 4, 5))
        GlobalConstant.KP_Query("Insert into Tran2 (vchcode, SrNo, t1, v1, v4, v11) values (90801, 1, 'GP Bolt', 2, 0, 20)", 1)
        Using F As New CybeVia.frmGatePassInOut With {.ModVchCode = 90801}
            F.KpGridW1.Grid.ColumnCount = 4
            F.KpGridW1.Grid.RowCount = 5
            For r As Integer = 0 To 2
                F.KpGridW1.Grid.Rows(r).Cells(0).Value = "GP Old " & r
                F.KpGridW1.Grid.Rows(r).Cells(1).Value = "1.00"
            Next
            F.GetType().GetMethod("ModGatePass", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, Nothing)
            Assert.Equal({"GP Bolt", "", ""}, Enumerable.Range(0, 3).Select(Function(r) CStr(F.KpGridW1.Grid.Rows(r).Cells(0).Value & "")).ToArray())
        End Using
    End Sub
End Class
