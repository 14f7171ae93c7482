' Export choices of the list screens (Alt/Ctrl+E): the format and the file the list is written to, without extension.
Module CustomReportModule
    ''' <summary>
    ''' FormatType is "Excel" or "CSV" after an Ok, because the combo is a drop-down list.
    ''' frmExport_Load preselects CSV only when this is exactly "CSV"; any other value, including
    ''' empty, preselects Excel.
    ''' </summary>
    Public FormatType As String = ""
    ''' <summary>
    ''' DataPath is txtFolder.Text followed by FilePath; folder C:\Docs and FilePath "\Stock" give
    ''' C:\Docs\Stock. Only cmdOk_Click sets it, so a cancel keeps the earlier value.
    ''' </summary>
    Public DataPath As String = ""
End Module

' Asks the export format (Excel or CSV) and folder. The caller sets FilePath to "\" & file name; on Ok DataPath = folder &
' FilePath, FormatType is the chosen format and CompInfo.YesNoClick is 1; closing otherwise leaves YesNoClick 0.
Public Class frmExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FilePath is appended as it is, so the caller's leading backslash is the only separator
    ''' between the folder and the file name.
    ''' </summary>
    Public FilePath As String = ""

    Friend WithEvents lblFormat As New Label With {.Text = "Format", .Location = New Point(12, 15), .AutoSize = True}
    Friend WithEvents cboFormat As New ComboBox With {.Location = New Point(80, 12), .Width = 120, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents lblFolder As New Label With {.Text = "Folder", .Location = New Point(12, 48), .AutoSize = True}
    Friend WithEvents txtFolder As New TextBox With {.Location = New Point(80, 45), .Width = 260}
    Friend WithEvents cmdBrowse As New Button With {.Text = "...", .Location = New Point(346, 44), .Width = 30}
    Friend WithEvents cmdOk As New Button With {.Text = "&Ok", .Location = New Point(216, 82), .Width = 75}
    Friend WithEvents cmdCancel As New Button With {.Text = "&Cancel", .Location = New Point(301, 82), .Width = 75}

    Public Sub New()
        Me.Text = "Export"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Me.ClientSize = New Size(390, 118)
        ' Enter runs cmdOk_Click and Esc runs cmdCancel_Click.
        Me.AcceptButton = cmdOk : Me.CancelButton = cmdCancel
        cboFormat.Items.AddRange(New Object() {"Excel", "CSV"})
        Me.Controls.AddRange(New Control() {lblFormat, cboFormat, lblFolder, txtFolder, cmdBrowse, cmdOk, cmdCancel})
    End Sub

    Private Sub frmExport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' This is reset on every load, so closing by the title bar reports 0, the same as Cancel.
        CompInfo.YesNoClick = 0
        cboFormat.SelectedIndex = If(CustomReportModule.FormatType = "CSV", 1, 0)
        ' The folder starts at My Documents on every showing, not at the previous choice.
        txtFolder.Text = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowse.Click
        Using Dlg As New FolderBrowserDialog With {.SelectedPath = txtFolder.Text}
            If Dlg.ShowDialog(Me) = DialogResult.OK Then txtFolder.Text = Dlg.SelectedPath
        End Using
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        ' A missing folder keeps the dialog open and leaves FormatType, DataPath and YesNoClick
        ' untouched.
        If Not System.IO.Directory.Exists(txtFolder.Text) Then
            MsgBox("Invalid Folder", MsgBoxStyle.Exclamation) : txtFolder.Focus() : Exit Sub
        End If
        CustomReportModule.FormatType = cboFormat.Text
        CustomReportModule.DataPath = txtFolder.Text & FilePath
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        CompInfo.YesNoClick = 0
        Me.Close()
    End Sub
End Class
