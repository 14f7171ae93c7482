' Shows the item group of the voucher line just entered (callers put it in Label1) when the grid hides the group column.
Public Class frmVchItemGrp
    Inherits System.Windows.Forms.Form
    Friend WithEvents lblCaption As New Label With {.Text = "Item Group", .Location = New Point(12, 12), .AutoSize = True, .Font = New Font("Tahoma", 9.0!, FontStyle.Bold)}
    Friend WithEvents Label1 As New Label With {.Location = New Point(12, 38), .Size = New Size(296, 24), .BorderStyle = BorderStyle.FixedSingle, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font("Tahoma", 9.75!, FontStyle.Bold)}
    Friend WithEvents cmdOk As New Button With {.Text = "&Ok", .Location = New Point(233, 72), .Width = 75, .DialogResult = DialogResult.OK}

    Public Sub New()
        Me.Text = "Item Group"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False : Me.MinimizeBox = False : Me.ShowInTaskbar = False
        Me.ClientSize = New Size(320, 106)
        Me.AcceptButton = cmdOk : Me.CancelButton = cmdOk
        Me.Controls.AddRange(New Control() {lblCaption, Label1, cmdOk})
    End Sub
End Class
