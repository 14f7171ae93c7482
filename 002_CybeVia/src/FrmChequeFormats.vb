' Cheque printing set-up: pick a cheque format (the names the account master's cheque format list
' offers) and the cheque size, then lay it out in frmChequeDesigner. The size defaults to the
' standard 8 x 3.66 inch cheque; the limits are the designer's (2.5-12 x 8-15 in, 63.5-203.2 x 203.2-228.6 mm).
Public Class FrmChequeFormats
    Inherits System.Windows.Forms.Form
    Private WithEvents LstFormats As New ListBox With {.Dock = DockStyle.Fill}
    Private WithEvents CmdConfigure As New Button With {.Text = "Configure", .Dock = DockStyle.Bottom}
    Private WithEvents CmdQuit As New Button With {.Text = "Quit", .Dock = DockStyle.Bottom}
    Private WithEvents CboUnit As New ComboBox With {.Dock = DockStyle.Bottom, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private TxtHeight As New NumericUpDown With {.Dock = DockStyle.Bottom, .DecimalPlaces = 2, .Increment = 0.01D}
    Private TxtWidth As New NumericUpDown With {.Dock = DockStyle.Bottom, .DecimalPlaces = 2, .Increment = 0.01D}

    Public Sub New()
        Text = "Cheque Print Setting" : StartPosition = FormStartPosition.CenterScreen
        Width = 360 : Height = 400 : KeyPreview = True
        Controls.Add(LstFormats)
        For Each C As Control In {New Label With {.Text = "Cheque Height", .Dock = DockStyle.Bottom}, TxtHeight, New Label With {.Text = "Cheque Width", .Dock = DockStyle.Bottom}, TxtWidth, New Label With {.Text = "Unit", .Dock = DockStyle.Bottom}, CboUnit, CmdConfigure, CmdQuit}
            Controls.Add(C) : C.BringToFront()
        Next
        LstFormats.BringToFront()
        CboUnit.Items.AddRange({"Inches", "MM"}) : CboUnit.SelectedIndex = 0
    End Sub

    Private Sub FrmChequeFormats_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalConstant.fetchListFY(LstFormats, "", "ChequeFormatName")
        If LstFormats.Items.Count > 0 Then LstFormats.SelectedIndex = 0
    End Sub

    Private Sub CmdConfigure_Click(sender As Object, e As EventArgs) Handles CmdConfigure.Click, LstFormats.DoubleClick
        If LstFormats.SelectedItem Is Nothing Then Exit Sub
        Dim F As New frmChequeDesigner
        F.P_SelectedFormat = LstFormats.SelectedItem.ToString
        F.P_Unit = CboUnit.Text : F.P_LblHeight = CDbl(TxtHeight.Value) : F.P_LblWidth = CDbl(TxtWidth.Value)
        F.ShowDialog(Me)
        F.Dispose()
    End Sub

    Private Sub FrmChequeFormats_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
        If e.KeyCode = Keys.Enter AndAlso LstFormats.Focused Then CmdConfigure_Click(sender, e)
    End Sub

    Private Sub CboUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboUnit.SelectedIndexChanged
        Dim Mm As Boolean = CboUnit.Text = "MM"
        TxtHeight.Minimum = 0 : TxtWidth.Minimum = 0 : TxtHeight.Maximum = 1000 : TxtWidth.Maximum = 1000
        TxtHeight.Value = If(Mm, 93D, 3.66D) : TxtWidth.Value = If(Mm, 203.2D, 8D)
        TxtHeight.Minimum = If(Mm, 63.5D, 2.5D) : TxtHeight.Maximum = If(Mm, 203.2D, 12D)
        TxtWidth.Minimum = If(Mm, 203.2D, 8D) : TxtWidth.Maximum = If(Mm, 228.6D, 15D)
    End Sub

    Private Sub CmdQuit_Click(sender As Object, e As EventArgs) Handles CmdQuit.Click
        Close()
    End Sub
End Class
