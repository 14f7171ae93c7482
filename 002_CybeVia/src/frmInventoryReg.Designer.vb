<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventoryReg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInventoryReg))
        Me.cmdFormat = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdModify = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SeriesTV = New System.Windows.Forms.TreeView()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.cmdHeader = New System.Windows.Forms.Button()
        Me.cmdFooter = New System.Windows.Forms.Button()
        Me.cmdBody = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdFormat
        '
        Me.cmdFormat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFormat.Location = New System.Drawing.Point(295, 140)
        Me.cmdFormat.Name = "cmdFormat"
        Me.cmdFormat.Size = New System.Drawing.Size(169, 37)
        Me.cmdFormat.TabIndex = 15222
        Me.cmdFormat.Text = "&Config Format"
        Me.cmdFormat.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(295, 84)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(169, 37)
        Me.cmdAdd.TabIndex = 15221
        Me.cmdAdd.Text = "&Add Format"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdModify
        '
        Me.cmdModify.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdModify.Location = New System.Drawing.Point(295, 365)
        Me.cmdModify.Name = "cmdModify"
        Me.cmdModify.Size = New System.Drawing.Size(169, 37)
        Me.cmdModify.TabIndex = 15224
        Me.cmdModify.Text = "&Modify Format"
        Me.cmdModify.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(295, 420)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(169, 37)
        Me.cmdDelete.TabIndex = 15225
        Me.cmdDelete.Text = "&Delete Format"
        Me.cmdDelete.UseVisualStyleBackColor = True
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
        'SeriesTV
        '
        Me.SeriesTV.BackColor = System.Drawing.Color.LightSteelBlue
        Me.SeriesTV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SeriesTV.HideSelection = False
        Me.SeriesTV.ImageIndex = 0
        Me.SeriesTV.ImageList = Me.ImageList2
        Me.SeriesTV.Indent = 11
        Me.SeriesTV.ItemHeight = 18
        Me.SeriesTV.LineColor = System.Drawing.Color.White
        Me.SeriesTV.Location = New System.Drawing.Point(0, 27)
        Me.SeriesTV.Name = "SeriesTV"
        Me.SeriesTV.SelectedImageIndex = 0
        Me.SeriesTV.ShowRootLines = False
        Me.SeriesTV.Size = New System.Drawing.Size(258, 551)
        Me.SeriesTV.TabIndex = 15227
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15220
        Me.KpBackScreen1.TabStop = False
        '
        'cmdHeader
        '
        Me.cmdHeader.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHeader.Location = New System.Drawing.Point(295, 196)
        Me.cmdHeader.Name = "cmdHeader"
        Me.cmdHeader.Size = New System.Drawing.Size(169, 37)
        Me.cmdHeader.TabIndex = 15228
        Me.cmdHeader.Text = "&Header"
        Me.cmdHeader.UseVisualStyleBackColor = True
        '
        'cmdFooter
        '
        Me.cmdFooter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFooter.Location = New System.Drawing.Point(295, 309)
        Me.cmdFooter.Name = "cmdFooter"
        Me.cmdFooter.Size = New System.Drawing.Size(169, 37)
        Me.cmdFooter.TabIndex = 15229
        Me.cmdFooter.Text = "&Footer"
        Me.cmdFooter.UseVisualStyleBackColor = True
        '
        'cmdBody
        '
        Me.cmdBody.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBody.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBody.Location = New System.Drawing.Point(295, 252)
        Me.cmdBody.Name = "cmdBody"
        Me.cmdBody.Size = New System.Drawing.Size(169, 37)
        Me.cmdBody.TabIndex = 15230
        Me.cmdBody.Text = "&Body"
        Me.cmdBody.UseVisualStyleBackColor = True
        '
        'frmInventoryReg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1280, 658)
        Me.Controls.Add(Me.cmdBody)
        Me.Controls.Add(Me.cmdFooter)
        Me.Controls.Add(Me.cmdHeader)
        Me.Controls.Add(Me.SeriesTV)
        Me.Controls.Add(Me.cmdFormat)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdModify)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmInventoryReg"
        Me.ShowInTaskbar = False
        Me.Text = "frmInventoryReg"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents cmdFormat As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdModify As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SeriesTV As System.Windows.Forms.TreeView
    Friend WithEvents cmdHeader As System.Windows.Forms.Button
    Friend WithEvents cmdFooter As System.Windows.Forms.Button
    Friend WithEvents cmdBody As System.Windows.Forms.Button
End Class
