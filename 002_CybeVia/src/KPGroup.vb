''' <summary>
''' Keeps an inner GroupBox 5 pixels smaller than this control in both dimensions, and exposes the
''' box's caption through TextControl.
''' </summary>
Public Class KPGroup

    Private Sub KPGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GroupBox.Width = Me.Width - 5
        GroupBox.Height = Me.Height - 5
    End Sub

    ''' <summary>
    ''' Repeats the load-time sizing so the box follows every later size change.
    ''' </summary>
    Private Sub KPGroup_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        GroupBox.Width = Me.Width - 5
        GroupBox.Height = Me.Height - 5
    End Sub

    Public Property TextControl() As String
        Get
            Return GroupBox.Text
        End Get
        Set(ByVal Value As String)
            GroupBox.Text = Value
        End Set
    End Property
End Class
