' Wraps the form's grid update in an awaitable task.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Update Grid"

    Private Async Function Update_GridAsync() As Task(Of Boolean)
        ' Update_Grid runs on a thread-pool thread, and its Boolean result is returned.
        Return Await Task(Of Boolean).Run(Function() Update_Grid())
    End Function

#End Region

End Class
