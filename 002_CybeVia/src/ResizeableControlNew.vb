' Lets the user resize a label button of the cheque/barcode designers by dragging its edges. While the mouse is on an edge
' mOutlineDrawn is True, which stops the designer's own drag-to-move handlers.
Public Class ResizeableControlNew
    Private WithEvents mControl As Control
    Private mMouseDown As Boolean
    Private mLeft, mRight, mTop, mBottom As Boolean
    Private Const EdgeWidth As Integer = 4

    Public Sub New(ByVal Control As Control)
        mControl = Control
    End Sub

    Private Sub mControl_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles mControl.MouseDown
        ' A left press starts a resize only while the pointer is on an edge; a press inside leaves
        ' the designer free to move the button.
        If e.Button = MouseButtons.Left AndAlso (mLeft Or mRight Or mTop Or mBottom) Then mMouseDown = True
    End Sub

    Private Sub mControl_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles mControl.MouseUp
        mMouseDown = False
    End Sub

    Private Sub mControl_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles mControl.MouseMove
        If mMouseDown Then
            mControl.SuspendLayout()
            ' e.X counts from the control's left, so the width follows the pointer, never under 8
            ' (EdgeWidth * 2): a pointer at X 3 gives width 8.
            If mRight Then mControl.Width = Math.Max(EdgeWidth * 2, e.X)
            If mBottom Then mControl.Height = Math.Max(EdgeWidth * 2, e.Y)
            ' Moving Left by e.X and shrinking Width by e.X keeps the right edge still: at e.X -10
            ' the control grows 10 to the left.
            If mLeft AndAlso mControl.Width - e.X >= EdgeWidth * 2 Then mControl.Left += e.X : mControl.Width -= e.X
            If mTop AndAlso mControl.Height - e.Y >= EdgeWidth * 2 Then mControl.Top += e.Y : mControl.Height -= e.Y
            mControl.ResumeLayout()
            ' Returning here keeps the edge flags and cursor the drag began with.
            Return
        End If
        mLeft = e.X <= EdgeWidth : mRight = e.X >= mControl.Width - EdgeWidth
        mTop = e.Y <= EdgeWidth : mBottom = e.Y >= mControl.Height - EdgeWidth
        If (mLeft And mTop) Or (mRight And mBottom) Then
            mControl.Cursor = Cursors.SizeNWSE
        ElseIf (mRight And mTop) Or (mLeft And mBottom) Then
            mControl.Cursor = Cursors.SizeNESW
        ElseIf mLeft Or mRight Then
            mControl.Cursor = Cursors.SizeWE
        ElseIf mTop Or mBottom Then
            mControl.Cursor = Cursors.SizeNS
        Else
            mControl.Cursor = Cursors.Default
        End If
        mOutlineDrawn = mLeft Or mRight Or mTop Or mBottom
    End Sub

    Private Sub mControl_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles mControl.MouseLeave
        ' During a drag the edge flags are kept, so leaving the control does not end the resize.
        If mMouseDown Then Return
        mLeft = False : mRight = False : mTop = False : mBottom = False
        mControl.Cursor = Cursors.Default
        mOutlineDrawn = False
    End Sub
End Class
