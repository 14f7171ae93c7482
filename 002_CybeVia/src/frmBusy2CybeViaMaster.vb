''' <summary>
''' "Import Busy XML Master 2 CybeVia": picks the Busy XML file and runs LoadBusyConfig2Dollar on it, first for
''' the account settings (ConfigType 1) and, once those are matched (a save switches its Save button off),
''' for the inventory settings. Esc quits.
''' </summary>
Public Class frmBusy2CybeViaMaster
    Inherits System.Windows.Forms.Form
    Private txtFile As New TextBox With {.Left = 12, .Top = 32, .Width = 330}
    Private WithEvents cmdBrowse As New Button With {.Text = "Browse", .Left = 350, .Top = 30}
    Private WithEvents cmdProceed As New Button With {.Text = "Proceed", .Left = 260, .Top = 70}
    Private WithEvents cmdQuit As New Button With {.Text = "Quit", .Left = 350, .Top = 70}

    Public Sub New()
        Text = "Import Busy XML Master 2 CybeVia" : KeyPreview = True
        StartPosition = FormStartPosition.CenterScreen : ClientSize = New Size(440, 110)
        Controls.Add(New Label With {.Text = "Busy XML file", .Left = 12, .Top = 12, .Width = 300})
        Controls.AddRange(New Control() {txtFile, cmdBrowse, cmdProceed, cmdQuit})
        AcceptButton = cmdProceed : CancelButton = cmdQuit
    End Sub

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        Using dlg As New OpenFileDialog With {.Filter = "XML files (*.xml)|*.xml|All files (*.*)|*.*"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = dlg.FileName
        End Using
    End Sub

    Private Sub cmdProceed_Click(sender As Object, e As EventArgs) Handles cmdProceed.Click
        If Not IO.File.Exists(txtFile.Text) Then
            MsgBox("Choose the Busy XML file.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        For Each ConfigType As Integer In {1, 2}
            Dim frm As New LoadBusyConfig2Dollar With {.FilePath = txtFile.Text, .ConfigType = ConfigType}
            frm.ShowDialog(Me)
            Dim matched As Boolean = Not frm.cmdSave.Enabled  ' its Save is switched off once it has matched
            frm.Dispose()
            If Not matched Then Exit Sub
        Next
        Close()
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Close()
    End Sub
End Class
