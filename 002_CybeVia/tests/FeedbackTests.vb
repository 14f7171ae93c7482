Imports System.Windows.Forms
Imports Xunit

' The Feedback side button opens the feedback portal, which reaches its server through the FeedbackServer connection
' string of the program's configuration; the tests' configuration names this machine, where no server listens.
Public Class FeedbackTests

    <Fact>
    Public Sub Feedback_ServerUnreachable_SaysWhyAndCloses()
        Dim Msg As String = Nothing
        Using T As New Timer With {.Interval = 100}
            AddHandler T.Tick, Sub()
                                   For Each Open As CybeVia.frmMsgOk In Application.OpenForms.OfType(Of CybeVia.frmMsgOk)().ToList()
                                       Msg = Open.lblMsg.Text : Open.Close()
                                   Next
                               End Sub
            T.Start()
            Using F As New CybeVia.FrmFeedback
                F.ShowDialog()
            End Using
        End Using
        Assert.False(String.IsNullOrEmpty(Msg))
    End Sub
End Class
