<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigStandardPrint
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigStandardPrint))
        Me.TransTV = New System.Windows.Forms.TreeView()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'TransTV
        '
        Me.TransTV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TransTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TransTV.FullRowSelect = True
        Me.TransTV.ImageIndex = 0
        Me.TransTV.ImageList = Me.ImageList2
        Me.TransTV.Indent = 11
        Me.TransTV.ItemHeight = 18
        Me.TransTV.LineColor = System.Drawing.Color.White
        Me.TransTV.Location = New System.Drawing.Point(24, 49)
        Me.TransTV.Name = "TransTV"
        Me.TransTV.SelectedImageIndex = 0
        Me.TransTV.ShowPlusMinus = False
        Me.TransTV.Size = New System.Drawing.Size(315, 452)
        Me.TransTV.TabIndex = 0
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "expand.gif")
        Me.ImageList2.Images.SetKeyName(1, "Dollar2.ico")
        Me.ImageList2.Images.SetKeyName(2, "Dollar2.ico")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Side-Green Arrow1.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Side-Green Arrow.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Dollar2.ico")
        Me.ImageList1.Images.SetKeyName(3, "Red Ball.bmp")
        Me.ImageList1.Images.SetKeyName(4, "expand.gif")
        Me.ImageList1.Images.SetKeyName(5, "collapse.gif")
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(3, 2)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15391
        Me.KpBackScreen1.TabStop = False
        '
        'frmConfigStandardPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1320, 749)
        Me.Controls.Add(Me.TransTV)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigStandardPrint"
        Me.ShowInTaskbar = False
        Me.Text = "frmInvoiceSeries"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents TransTV As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
End Class
