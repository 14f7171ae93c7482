' Calls Update_GridValues for KpGridW1's current row with the quantity column tag.
Partial Public Class frmInventryVch_ReStr
    Private Async Sub KeyPD_Process()
        Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
    End Sub
End Class
