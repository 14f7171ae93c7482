Public Class FrmFont
    ''' <summary>
    ''' Shared, so the values outlive each dialog instance and are common to all of them.
    ''' </summary>
    Public Shared P_FontName As String
    Public Shared P_FontStyle As String
    Public Shared P_FontSize As String
    Public Shared P_UnderLine As String
    Public Shared P_StrikeOut As String
    Public Shared P_BackColor As Color
    Public Shared P_ForColor As Color

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf FrmFont_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub FrmFont_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Button2_Click(sender, e)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Dispose closes the form but leaves the Shared values unchanged.
        Me.Dispose()
    End Sub

    Private Sub PickBackColor_Click(sender As Object, e As EventArgs) Handles PickBackColor.Click
        ' Both pickers share one ColorDialog, so it opens on the last colour chosen. Cancel leaves
        ' the swatch as it was.
        If ColorDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            CmdBackColor.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub pickcolor_Click(sender As Object, e As EventArgs) Handles pickcolor.Click
        If ColorDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            cmdColors.BackColor = ColorDialog1.Color
        End If
    End Sub

End Class
