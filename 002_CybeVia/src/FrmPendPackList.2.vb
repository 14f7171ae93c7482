' Turns Up (key 38) and Down (key 40) on the closed selection combo into Shift+Tab and Tab, moving
' focus between fields.
Partial Class FrmPendPackList
    Private Async Sub cbo_ToSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyValue = 38 And cbo_ToSelect.DroppedDown = False Then
            e.Handled = True
            SendKeys.Send("+{TAB}")

        ElseIf e.KeyValue = 40 And cbo_ToSelect.DroppedDown = False Then
            e.Handled = True
            SendKeys.Send("{TAB}")

        End If

    End Sub

End Class
