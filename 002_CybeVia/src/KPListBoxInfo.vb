' Drop-down pieces that KPListBoxText places on the host form under its box: the pick list (LBI) and the master-details line (LBA).
Public Class KPListBoxInfo
    Inherits System.Windows.Forms.UserControl
    Friend WithEvents ListBox1 As New System.Windows.Forms.ListBox With {.Dock = DockStyle.Fill, .Font = New Font("Tahoma", 9.0!), .IntegralHeight = False, .TabStop = False}

    Public Sub New()
        Me.Size = New Size(215, 150)
        Me.Controls.Add(ListBox1)
    End Sub
End Class

Public Class KPListBoxAddress
    Inherits System.Windows.Forms.UserControl
    Friend WithEvents lblMasterInfo As New System.Windows.Forms.Label With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.FixedSingle, .Font = New Font("Tahoma", 8.25!)}

    Public Sub New()
        Me.Size = New Size(215, 50)
        Me.Controls.Add(lblMasterInfo)
    End Sub
End Class
