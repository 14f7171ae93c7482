' Asks where to save an exported file (P_Title names it, P_Extenstion is its type) and leaves the chosen path in
' D_ExportPath, or "" when the user cancels.
Public Class FrmExportPath
    Inherits System.Windows.Forms.Form

    Public P_Title As String = ""
    Public P_Extenstion As String = ""

    Public Sub New()
        Me.ShowInTaskbar = False
        Me.Opacity = 0
        Me.FormBorderStyle = FormBorderStyle.None
        Me.Size = New Size(1, 1)
    End Sub

    Private Sub FrmExportPath_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Using Dlg As New SaveFileDialog
            Dlg.Title = "Export " & P_Title
            Dlg.FileName = P_Title & "." & P_Extenstion
            Dlg.DefaultExt = P_Extenstion
            Dlg.Filter = UCase(P_Extenstion) & " files (*." & P_Extenstion & ")|*." & P_Extenstion
            D_ExportPath = If(Dlg.ShowDialog(Me) = DialogResult.OK, Dlg.FileName, "")
        End Using
        Me.Close()
    End Sub
End Class
