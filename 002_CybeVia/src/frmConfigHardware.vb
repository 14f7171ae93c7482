''' <summary>
''' Hardware Configuration: the printer driver (ConfHardwareVij.PrinterDriver, which bulk printing offers as its
''' printer), chosen from the installed printers. Nothing in the program stores or reloads it, so it holds for
''' this run. Esc quits.
''' </summary>
Public Class frmConfigHardware
    Inherits System.Windows.Forms.Form
    Private cboPrinter As New ComboBox With {.Left = 12, .Top = 32, .Width = 320, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private WithEvents cmdSave As New Button With {.Text = "Save", .Left = 170, .Top = 70}
    Private WithEvents cmdQuit As New Button With {.Text = "Quit", .Left = 257, .Top = 70}

    Public Sub New()
        Text = "Hardware Configuration" : KeyPreview = True
        StartPosition = FormStartPosition.CenterScreen : ClientSize = New Size(345, 110)
        Controls.Add(New Label With {.Text = "Printer Driver", .Left = 12, .Top = 12, .Width = 300})
        Controls.AddRange(New Control() {cboPrinter, cmdSave, cmdQuit})
        AcceptButton = cmdSave : CancelButton = cmdQuit
    End Sub

    Private Sub frmConfigHardware_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboPrinter.Items.Clear()
        For Each p As String In Drawing.Printing.PrinterSettings.InstalledPrinters
            cboPrinter.Items.Add(p)
        Next
        cboPrinter.SelectedItem = GlobalConstant.ConfHardwareVij.PrinterDriver
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        GlobalConstant.ConfHardwareVij.PrinterDriver = cboPrinter.Text
        Close()
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Close()
    End Sub
End Class
