' Cheque printing set-up: the cheque formats (the names the account master's cheque format list
' offers). Add (F3) names a new format; Configure opens FrmChequeConfigure, where the format's size,
' margins and printer are set, its layout is made in frmChequeDesigner (Ctrl+C) and kept (F2).
Public Class FrmChequeFormats
    Inherits System.Windows.Forms.Form
    Private WithEvents LstFormats As New ListBox With {.Dock = DockStyle.Fill}
    Private WithEvents CmdAdd As New Button With {.Text = "Add (F3)", .Dock = DockStyle.Bottom}
    Private WithEvents CmdConfigure As New Button With {.Text = "Configure", .Dock = DockStyle.Bottom}
    Private WithEvents CmdQuit As New Button With {.Text = "Quit", .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Cheque Print Setting" : StartPosition = FormStartPosition.CenterScreen
        Width = 360 : Height = 400 : KeyPreview = True
        Controls.Add(LstFormats)
        ' Each button is brought to the front in turn, and then the list is brought to the front
        ' last, so the Fill is laid out after the bottom-docked buttons and only takes the space
        ' they leave.
        For Each C As Control In {CmdQuit, CmdConfigure, CmdAdd}
            Controls.Add(C) : C.BringToFront()
        Next
        LstFormats.BringToFront()
    End Sub

    Private Sub FrmChequeFormats_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalConstant.fetchListFY(LstFormats, "", "ChequeFormatName")
        ' Selecting the first format gives Configure and Enter a target straight away.
        If LstFormats.Items.Count > 0 Then LstFormats.SelectedIndex = 0
    End Sub

    Private Sub CmdAdd_Click(sender As Object, e As EventArgs) Handles CmdAdd.Click
        ' Master_F3 is cleared first so that a leftover name is not taken for a new format; if it
        ' is still empty after the dialog, nothing is reloaded.
        Master_F3 = ""
        My.Forms.FrmAddNew.P_MasterType = 1106
        My.Forms.FrmAddNew.P_InputMode = 1
        My.Forms.FrmAddNew.ShowDialog(Me)
        My.Forms.FrmAddNew.Dispose()
        If Master_F3 = "" Then Exit Sub
        FrmChequeFormats_Load(sender, e)
        LstFormats.SelectedItem = Master_F3
        Master_F3 = ""
    End Sub

    Private Sub CmdConfigure_Click(sender As Object, e As EventArgs) Handles CmdConfigure.Click, LstFormats.DoubleClick
        If LstFormats.SelectedItem Is Nothing Then Exit Sub
        Dim F As New FrmChequeConfigure
        ' FrmChequeConfigure looks this name up among the type 1106 masters to find its saved
        ' layout.
        F.P_SelectedFormat = LstFormats.SelectedItem.ToString
        F.ShowDialog(Me)
        F.Dispose()
    End Sub

    ''' <summary>
    ''' The KeyPreview set in New lets these keys work whatever control has focus.
    ''' </summary>
    Private Sub FrmChequeFormats_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
        If e.KeyCode = Keys.F3 Then CmdAdd_Click(sender, e)
        If e.KeyCode = Keys.Enter AndAlso LstFormats.Focused Then CmdConfigure_Click(sender, e)
    End Sub

    Private Sub CmdQuit_Click(sender As Object, e As EventArgs) Handles CmdQuit.Click
        Close()
    End Sub
End Class
