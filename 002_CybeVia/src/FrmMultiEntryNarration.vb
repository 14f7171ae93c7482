''' <summary>
''' Lets the user edit the two shared long narrations: Load copies KP_MLongNarration1 and
''' KP_MLongNarration2 into the text boxes, Save writes them back and closes, and Quit closes
''' without changing them.
''' </summary>
Public Class FrmMultiEntryNarration
    ''' <summary>
    ''' Set this and P_SRno before showing the form, because Load puts both in the caption label.
    ''' </summary>
    Public P_ActName As String
    Public P_SRno As String
    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles lblActNar.Click

    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub FrmMultiEntryNarration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblActNar.Text = "SrNo. " + P_SRno + " , Account : " + P_ActName
        txtNarration1.TextBox1.Text = KP_MLongNarration1
        txtNarration2.TextBox1.Text = KP_MLongNarration2
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        KP_MLongNarration1 = txtNarration1.TextBox1.Text
        KP_MLongNarration2 = txtNarration2.TextBox1.Text
        Me.Close()
    End Sub
End Class
