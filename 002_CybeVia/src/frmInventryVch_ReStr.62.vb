' Part of a form class; this portion adds one private routine.
Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' Both arguments are optional, so callers may omit either one.
    ''' </summary>
    Private Sub CalculateMark(Optional ByRef RowNumber As Integer = 0, Optional ByRef fromCurrentRow As Boolean = False)
    End Sub
End Class
