<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfigBatchStuc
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.txtSerialNumberType = New CybeVia.KPListDefault()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.txtStartingAutoNumber = New CybeVia.KPTextBox()
        Me.txtFrequency = New CybeVia.KPListDefault()
        Me.txtStructureName = New CybeVia.KPListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(492, 293)
        Me.PictureBox1.TabIndex = 15406
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(492, 21)
        Me.lblp.TabIndex = 15407
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 272)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(492, 21)
        Me.PictureBottom.TabIndex = 15410
        Me.PictureBottom.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(467, 18)
        Me.lblTitle.TabIndex = 15411
        Me.lblTitle.Text = "Item Batch"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(5, 273)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(483, 19)
        Me.lblBottom.TabIndex = 15412
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save  F3==> Structure Name "
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem
        '
        Me.lblItem.BackColor = System.Drawing.SystemColors.Control
        Me.lblItem.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.ForeColor = System.Drawing.Color.Purple
        Me.lblItem.Location = New System.Drawing.Point(3, 24)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(486, 22)
        Me.lblItem.TabIndex = 15420
        Me.lblItem.Text = "Item : Abc"
        Me.lblItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(470, 2)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15421
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSerialNumberType
        '
        Me.txtSerialNumberType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialNumberType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSerialNumberType.Location = New System.Drawing.Point(193, 56)
        Me.txtSerialNumberType.Name = "txtSerialNumberType"
        Me.txtSerialNumberType.Size = New System.Drawing.Size(163, 24)
        Me.txtSerialNumberType.TabIndex = 0
        Me.txtSerialNumberType.TextControl = ""
        Me.txtSerialNumberType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSerialNumberType.TextListHeight = 114
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(18, 59)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 16)
        Me.Label17.TabIndex = 15423
        Me.Label17.Text = "Batch Type"
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(9, 89)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(471, 106)
        Me.KpGroup1.TabIndex = 15449
        Me.KpGroup1.TextControl = "Automatic Numbering Configuration"
        '
        'txtStartingAutoNumber
        '
        Me.txtStartingAutoNumber.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStartingAutoNumber.Location = New System.Drawing.Point(192, 106)
        Me.txtStartingAutoNumber.Name = "txtStartingAutoNumber"
        Me.txtStartingAutoNumber.Size = New System.Drawing.Size(162, 22)
        Me.txtStartingAutoNumber.TabIndex = 1
        Me.txtStartingAutoNumber.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStartingAutoNumber.TextControl = "1"
        Me.txtStartingAutoNumber.TextDecimalLen = 2
        Me.txtStartingAutoNumber.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStartingAutoNumber.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStartingAutoNumber.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStartingAutoNumber.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStartingAutoNumber.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtStartingAutoNumber.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStartingAutoNumber.TextMaxLength = 0
        Me.txtStartingAutoNumber.TextPasswordChar = Nothing
        Me.txtStartingAutoNumber.Visible = False
        '
        'txtFrequency
        '
        Me.txtFrequency.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrequency.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtFrequency.Location = New System.Drawing.Point(192, 134)
        Me.txtFrequency.Name = "txtFrequency"
        Me.txtFrequency.Size = New System.Drawing.Size(111, 24)
        Me.txtFrequency.TabIndex = 2
        Me.txtFrequency.TextControl = ""
        Me.txtFrequency.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtFrequency.TextListHeight = 114
        Me.txtFrequency.Visible = False
        '
        'txtStructureName
        '
        Me.txtStructureName.BlockMasterType_CodeAllocate = 0
        Me.txtStructureName.ListBinMC_CodeAllocate = 201
        Me.txtStructureName.ListLoadType = CybeVia.ListLoadType.BatchStructureName
        Me.txtStructureName.ListParameterGrpCode_CodeAllocate = -1
        Me.txtStructureName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtStructureName.ListTextSeriesType = CybeVia.TextSeriesType.QCMaterialOutSeries
        Me.txtStructureName.Location = New System.Drawing.Point(192, 164)
        Me.txtStructureName.Name = "txtStructureName"
        Me.txtStructureName.Size = New System.Drawing.Size(209, 24)
        Me.txtStructureName.TabIndex = 3
        Me.txtStructureName.TextControl = ""
        Me.txtStructureName.TextGridListName = ""
        Me.txtStructureName.TextListBefore = ""
        Me.txtStructureName.TextListHeight = 114
        Me.txtStructureName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStructureName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(27, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 15455
        Me.Label3.Text = "Structure Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(27, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(156, 16)
        Me.Label2.TabIndex = 15454
        Me.Label2.Text = "Renumbering Frequency"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 109)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 16)
        Me.Label1.TabIndex = 15453
        Me.Label1.Text = "Starting Auto Number"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(193, 241)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'FrmConfigBatchStuc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 293)
        Me.Controls.Add(Me.txtSerialNumberType)
        Me.Controls.Add(Me.txtStartingAutoNumber)
        Me.Controls.Add(Me.txtFrequency)
        Me.Controls.Add(Me.txtStructureName)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmConfigBatchStuc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmConfigBatchStuc"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents txtSerialNumberType As CybeVia.KPListDefault
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents txtStartingAutoNumber As CybeVia.KPTextBox
    Friend WithEvents txtFrequency As CybeVia.KPListDefault
    Friend WithEvents txtStructureName As CybeVia.KPListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
End Class
