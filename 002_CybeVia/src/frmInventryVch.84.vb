' Shows the number box over the grid and finds the first tagged Model row, then commits Model's
' row states.
Imports PdfSharp
Imports System.Threading
Imports System.Drawing.Printing

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Sub utext()
        txtNumber.Visible = True : KpGridW1.Focus() : Application.DoEvents()
    End Sub

    Private Sub utext2()
        ' Like utext, but pauses 100 ms before pumping messages.
        txtNumber.Visible = True : KpGridW1.Focus() : Thread.Sleep(100) : Application.DoEvents()
    End Sub

    Private Async Function Update_TagQtyAsync() As Task(Of Boolean)
        Dim SNO As Integer = -1
        Dim ff As Boolean = True

        For c = 0 To Model.Rows.Count - 1

            Dim r As DataRow = Model.Rows(c)
            Dim S As String = ""
            Dim SD As String = ""
            Dim SQ As String = ""

            ' Stops at the first row whose ItemTagId exceeds zero, leaving its index in SNO.
            If CDbl(ValNull(r("ItemTagId"), "0")) > 0 Then
                SNO = c
                Exit For
            End If
        Next

        ' Runs whether or not a tagged row was found.
        Model.AcceptChanges()

    End Function

End Class
