' Dashboard tile: a rounded coloured block (RShape) with a title and an amount.
Public Class DashBoardC
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Docked to fill, the rounded shape covers the whole tile and resizes with it.
    ''' </summary>
    Friend WithEvents RShape As New RoundShape With {.Dock = DockStyle.Fill}
    Friend WithEvents lblTitle As New Label With {.Location = New Point(10, 12), .Size = New Size(200, 24), .BackColor = Color.Transparent, .ForeColor = Color.White, .Font = New Font("Tahoma", 12.0!, FontStyle.Bold)}
    Friend WithEvents lblAmount As New Label With {.Location = New Point(10, 60), .Size = New Size(200, 30), .ForeColor = Color.White, .TextAlign = ContentAlignment.MiddleRight, .Font = New Font("Tahoma", 14.0!, FontStyle.Bold)}

    Public Sub New()
        Me.Size = New Size(220, 130)
        ' The labels are children of RShape rather than of the tile, so they are drawn over its
        ' painted fill.
        RShape.Controls.Add(lblTitle)
        RShape.Controls.Add(lblAmount)
        Me.Controls.Add(RShape)
    End Sub

    Public Class RoundShape
        Inherits Control
        Private mFill As Color = Color.SteelBlue, mBorder As Color = Color.SteelBlue
        Public Sub New()
            ' ResizeRedraw repaints on every size change, so the corners stay at the edges; double
            ' buffering stops flicker.
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub
        Public Property FillColor As Color
            Get
                Return mFill
            End Get
            Set(ByVal value As Color)
                ' Invalidate repaints the shape with the new colour.
                mFill = value : Invalidate()
            End Set
        End Property
        Public Property BorderColor As Color
            Get
                Return mBorder
            End Get
            Set(ByVal value As Color)
                mBorder = value : Invalidate()
            End Set
        End Property
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' One pixel is taken off so the border's right and bottom edges fall inside the
            ' control; d is the corner diameter, so a 220x130 tile gives a 219x129 path with
            ' 20-pixel corner arcs.
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1), d As Integer = 20
            Using p As New Drawing2D.GraphicsPath(), b As New SolidBrush(mFill), pen As New Pen(mBorder)
                ' The arcs go clockwise from the top-left corner, and CloseFigure joins the last
                ' arc back to the first.
                p.AddArc(r.X, r.Y, d, d, 180, 90) : p.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                p.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90) : p.AddArc(r.X, r.Bottom - d, d, d, 90, 90) : p.CloseFigure()
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                ' The fill is drawn first and the border over it.
                e.Graphics.FillPath(b, p) : e.Graphics.DrawPath(pen, p)
            End Using
        End Sub
    End Class
End Class
