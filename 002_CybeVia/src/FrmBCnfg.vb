Partial Public Class FrmBCnfg
    ''' <summary>
    ''' Shared, so these values outlive the disposed form.
    ''' </summary>
    Public Shared P_BaCdeType, P_BarWidth, P_BarCaption, P_SkipLabels, P_BarcodeType, P_BarcodeStructure As String
    Public Shared P_R1 As Long
    Private Sub KpListBox3_Load(sender As Object, e As EventArgs) Handles KpListBox3.Load
        ' Clear first, so a repeated Load does not list the two types twice.
        KpListBox3.ListBox1.Items.Clear()
        KpListBox3.ListBox1.Items.Add("Simple")
        KpListBox3.ListBox1.Items.Add("Composite")
    End Sub

    Private Sub FrmBCnfg_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Button2_Click(sender, e)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Escape also ends here, with nothing saved.
        Me.Dispose()
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Dispose()
    End Sub
End Class
