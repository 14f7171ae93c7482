' Lays out a borderless, screen-centred dialog with three rows of filter criteria, each a "Filter
' On" list, a "==>" button and a value list. The first two rows end in the AndOrEnd and AndOrEnd1
' lists, and the third ends in the Apply and Clear buttons. Tab order runs across each row in
' turn. KeyPreview lets the form see keys such as Esc and F2, named in the bottom label, before
' the focused control does.
Imports GALRAZO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLoadParamFilter
    Inherits System.Windows.Forms.Form

#Region "Variable"
    ' Voucher types and series whose parameter values the value list reads or leaves out (the
    ' same codes the other filter lists use).
    Private Enum Vch : Bill = 3 : PO = 2 : GateEntry = 10 : Order = 9 : StockJournal = 11 : LocationTransfer = 4 : ToolIssue = 5 : Service = 8 : DeliveryChallan = 6 : End Enum
    Private Enum SrsSR : SrsPurchaseReturn = 1289 : SrsReportdReturn = 1290 : SrsObsoleteReturn = 1291 : SrsOpeningStock = 1374 : SrsBOMOPerationPrd = 1375 : SrsBOMOPerationCons = 1485 : SrsJobReceipt = 1486 : SrsJobChallan = 1487 : SrsSampleChallan = 1488 : SrsDeliveryReturn = 1489 : SrsFixedAssetChallan = 1490 : SrsFixedAssetReturn = 1491 : End Enum
    ''' <summary>
    ''' These are public, so a caller can set the codes on the instance before showing it; until
    ''' then each holds zero.
    ''' </summary>
    Public ItemGrp As Long
    Public ItemCode As Long
    Public MCCode As Long
    Public BinCode As Long
    Public vchcode As Long
    Dim ConfigParam As ConfigurationInfo.udtInvParameterSetting

#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because every control field stays Nothing until it
    ''' creates them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component list
        ' throws.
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.lblBottom = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.txtFilterOn2 = New CybeVia.KPListDefault
        Me.txtValue2 = New CybeVia.KPListDefault
        Me.AndOrEnd1 = New CybeVia.KPListDefault
        Me.txtFilterOn1 = New CybeVia.KPListDefault
        Me.txtValue1 = New CybeVia.KPListDefault
        Me.AndOrEnd = New CybeVia.KPListDefault
        Me.txtFilterOn = New CybeVia.KPListDefault
        Me.txtValue = New CybeVia.KPListDefault
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(815, 214)
        Me.PictureBox1.TabIndex = 15392
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 193)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(815, 21)
        Me.PictureBottom.TabIndex = 15405
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(815, 21)
        Me.lblp.TabIndex = 15406
        Me.lblp.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(776, 18)
        Me.lblTitle.TabIndex = 15444
        Me.lblTitle.Text = "Parameter Filter"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(785, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15445
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 16)
        Me.Label2.TabIndex = 15468
        Me.Label2.Text = "Filter On"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(332, 25)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(43, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "==>"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(647, 85)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(59, 23)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Apply"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(190, 194)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(405, 19)
        Me.lblBottom.TabIndex = 15472
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(712, 85)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 23)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "Clear"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(332, 55)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(43, 23)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "==>"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(332, 85)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(43, 23)
        Me.Button4.TabIndex = 9
        Me.Button4.Text = "==>"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtFilterOn2
        '
        Me.txtFilterOn2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterOn2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFilterOn2.Location = New System.Drawing.Point(66, 87)
        Me.txtFilterOn2.Name = "txtFilterOn2"
        Me.txtFilterOn2.Size = New System.Drawing.Size(260, 24)
        Me.txtFilterOn2.TabIndex = 8
        Me.txtFilterOn2.TextControl = ""
        Me.txtFilterOn2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFilterOn2.TextListHeight = 114
        '
        'txtValue2
        '
        Me.txtValue2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtValue2.Location = New System.Drawing.Point(381, 87)
        Me.txtValue2.Name = "txtValue2"
        Me.txtValue2.Size = New System.Drawing.Size(260, 24)
        Me.txtValue2.TabIndex = 10
        Me.txtValue2.TextControl = ""
        Me.txtValue2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtValue2.TextListHeight = 114
        '
        'AndOrEnd1
        '
        Me.AndOrEnd1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AndOrEnd1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.AndOrEnd1.Location = New System.Drawing.Point(647, 57)
        Me.AndOrEnd1.Name = "AndOrEnd1"
        Me.AndOrEnd1.Size = New System.Drawing.Size(158, 22)
        Me.AndOrEnd1.TabIndex = 7
        Me.AndOrEnd1.TextControl = ""
        Me.AndOrEnd1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.AndOrEnd1.TextListHeight = 114
        '
        'txtFilterOn1
        '
        Me.txtFilterOn1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterOn1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFilterOn1.Location = New System.Drawing.Point(66, 57)
        Me.txtFilterOn1.Name = "txtFilterOn1"
        Me.txtFilterOn1.Size = New System.Drawing.Size(260, 24)
        Me.txtFilterOn1.TabIndex = 4
        Me.txtFilterOn1.TextControl = ""
        Me.txtFilterOn1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFilterOn1.TextListHeight = 114
        '
        'txtValue1
        '
        Me.txtValue1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtValue1.Location = New System.Drawing.Point(381, 57)
        Me.txtValue1.Name = "txtValue1"
        Me.txtValue1.Size = New System.Drawing.Size(260, 24)
        Me.txtValue1.TabIndex = 6
        Me.txtValue1.TextControl = ""
        Me.txtValue1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtValue1.TextListHeight = 114
        '
        'AndOrEnd
        '
        Me.AndOrEnd.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AndOrEnd.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.AndOrEnd.Location = New System.Drawing.Point(647, 27)
        Me.AndOrEnd.Name = "AndOrEnd"
        Me.AndOrEnd.Size = New System.Drawing.Size(158, 22)
        Me.AndOrEnd.TabIndex = 3
        Me.AndOrEnd.TextControl = ""
        Me.AndOrEnd.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.AndOrEnd.TextListHeight = 114
        '
        'txtFilterOn
        '
        Me.txtFilterOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFilterOn.Location = New System.Drawing.Point(66, 27)
        Me.txtFilterOn.Name = "txtFilterOn"
        Me.txtFilterOn.Size = New System.Drawing.Size(260, 24)
        Me.txtFilterOn.TabIndex = 0
        Me.txtFilterOn.TextControl = ""
        Me.txtFilterOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFilterOn.TextListHeight = 114
        '
        'txtValue
        '
        Me.txtValue.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtValue.Location = New System.Drawing.Point(381, 27)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(260, 24)
        Me.txtValue.TabIndex = 2
        Me.txtValue.TextControl = ""
        Me.txtValue.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtValue.TextListHeight = 114
        '
        'frmLoadParamFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(815, 214)
        Me.Controls.Add(Me.txtFilterOn2)
        Me.Controls.Add(Me.txtValue2)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.AndOrEnd1)
        Me.Controls.Add(Me.txtFilterOn1)
        Me.Controls.Add(Me.txtValue1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.AndOrEnd)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.txtFilterOn)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmLoadParamFilter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmLoadParamFilter"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFilterOn As CybeVia.KPListDefault
    Friend WithEvents txtValue As CybeVia.KPListDefault
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' AndOrEnd sits at y 27 and AndOrEnd1 at y 57, beside the first and second rows. The third
    ''' row, at y 85, has the Apply and Clear buttons in that column instead.
    ''' </summary>
    Friend WithEvents AndOrEnd As CybeVia.KPListDefault
    Friend WithEvents AndOrEnd1 As CybeVia.KPListDefault
    Friend WithEvents txtFilterOn1 As CybeVia.KPListDefault
    Friend WithEvents txtValue1 As CybeVia.KPListDefault
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtFilterOn2 As CybeVia.KPListDefault
    Friend WithEvents txtValue2 As CybeVia.KPListDefault
    Friend WithEvents Button4 As System.Windows.Forms.Button

End Class
