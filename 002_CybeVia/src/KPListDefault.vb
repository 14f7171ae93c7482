Public Class KPListDefault
    ' Declare event.
    ' Validate event to indicate the field is ready for validation.
    Public Event Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Text_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event Text_Validate(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public LoadListOnly As Boolean = True
    Enum TextListDefLock
        LockFalse
        LockTrue
    End Enum
    ''' <summary>
    ''' LockTrue makes focus paint the box red and never opens the list.
    ''' </summary>
    Public Property TextListDefLocke() As TextListDefLock
        Get
            Return myTextListLocked3
        End Get
        Set(ByVal value As TextListDefLock)
            myTextListLocked3 = value
        End Set
    End Property
    Private myListLoadType As ListLoadType
    Public Property ListLoadType() As ListLoadType
        Get
            Return myListLoadType
        End Get
        Set(ByVal value As ListLoadType)
            myListLoadType = value
        End Set
    End Property

    Private myTextListLocked3 As TextListDefLock
    Public Property TextControl() As String
        Get
            Return TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property

    Private ListHeight As Integer = 114
    Public Property TextListHeight() As Integer
        Get
            Return ListHeight
        End Get
        Set(ByVal value As Integer)
            ' The next Resize sets the list height back to the control height minus 28, overriding
            ' this.
            ListHeight = value
            ListBox1.Height = value
        End Set
    End Property
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus

        ' Call the local function that raises the event.
        RaiseEvent Text_GotFocus(sender, e)

        If TextListDefLocke = TextListDefLock.LockTrue Then
            Me.TextBox1.BackColor = Color.Red
            Me.TextBox1.SelectionStart = 0
        Else
            Me.TextBox1.ForeColor = Color.Black
            Me.TextBox1.SelectionStart = 0
            Me.TextBox1.BackColor = Color.Silver
            ' The list opens only when the box is empty, and the control is at least 81 high. For
            ' example, a ListHeight of 60 gives 81, while 114 stays 114.
            If Len(Me.TextBox1.Text) = 0 Then
                Me.ListBox1.Visible = True
                If ListHeight < 82 Then
                    Me.Height = 81
                Else
                    Me.Height = ListHeight
                End If
            End If
            Me.TextBox1.SelectionStart = 0
        End If
    End Sub

    Private Sub KPListDefault_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
    End Sub

    Private Sub KPListDefault_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    Private Sub KPLst_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        TextBox1.Width = Me.Width - 1
        Me.ListBox1.Width = Me.Width - 1
        ' The 28 matches the list's designer top of 28, so a control 114 high gives an 86-high
        ' list.
        Me.ListBox1.Height = Me.Height - 28
    End Sub

    Private Sub ListBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.LostFocus
        ' Leaving the list always clears CompInfo.EnterKey_NotValid.
        CompInfo.EnterKey_NotValid = False
    End Sub
End Class
