Partial Public Class frmUsers
    ' The reports tree: reports carry one numbered right, 2501 (ReportPermission), which the
    ' user's rights keep like the other trees' numbers.
    Private Sub SetupGrid_Reports()
        DispTV.Nodes.Clear()
        DispTV.CheckBoxes = True
        If MastControl1(2501) = "M2501T" Then DispTV.Nodes.Add("M2501", "Reports", 1, 1)
        DispTV.ExpandAll()
    End Sub
End Class
