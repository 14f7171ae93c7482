' Raises a Scroll event, naming the watched control, whenever that control's window gets a
' horizontal scroll, vertical scroll or mouse-wheel message. Each message still passes on
' unchanged. The nested listener attaches to the control's window when built with a control, and
' releases it when that window is destroyed or the listener is disposed. Clear_Total blanks the
' footer totals.
Partial Public Class frmMasterList
    Inherits Form

    Public Class ControlScrollListener
        Inherits NativeWindow
        Implements IDisposable

        Private Const WM_HSCROLL As UInteger = &H114
        Private Const WM_VSCROLL As UInteger = &H115
        Private Const WM_MOUSEWHEEL As UInteger = &H20A

        Public Event Scroll(ByVal sender As Object, ByVal e As EventArgs)

        Private Disposed As Boolean
        Private sender As Control

        ''' <summary>
        ''' A listener built this way never attaches to a window, so it never raises Scroll.
        ''' </summary>
        Public Sub New()
            sender = Nothing
        End Sub

        Public Sub New(ByVal control As Control)
            sender = control
            ' Reading Handle creates the control's window if needed; the listener then receives
            ' that window's messages until the window goes.
            Me.AssignHandle(sender.Handle)
            ' Releasing on HandleDestroyed drops a handle that no longer exists; a recreated
            ' window is not reattached.
            AddHandler sender.HandleDestroyed, Sub() Me.ReleaseHandle()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            ' Scroll fires before the control's own window procedure handles the message, so
            ' handlers run before the view has moved.
            Me.HandleControlScroll(m)
            MyBase.WndProc(m)
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' Repeat Dispose calls return here and do nothing.
            If Me.Disposed Then
                Return
            End If

            If disposing Then
                sender = Nothing
            End If
            Me.ReleaseHandle()
            Me.Disposed = True
        End Sub

        Private Sub HandleControlScroll(ByVal m As System.Windows.Forms.Message)
            ' do not modify the initial message m here
            If (m.Msg = WM_HSCROLL Or m.Msg = WM_VSCROLL Or m.Msg = WM_MOUSEWHEEL) Then ' scroll
                If sender IsNot Nothing Then
                    RaiseEvent Scroll(sender, New EventArgs())
                End If
            End If
        End Sub
    End Class

    Public Sub Clear_Total()
        ' The bounds are inclusive, so 41 entries, 0 through 40, are set to empty strings.
        For j As Integer = 0 To 40
            Throw_Total_Footer(j) = ""
        Next
    End Sub


End Class
