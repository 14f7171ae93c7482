<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigJobCard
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
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTagProcessBOM = New CybeVia.KPTextBox()
        Me.txtTagBOM = New CybeVia.KPTextBox()
        Me.txtTagParty = New CybeVia.KPTextBox()
        Me.lblItem = New System.Windows.Forms.Label()
        Me.txtTagItem = New CybeVia.KPTextBox()
        Me.txtItmWiseRef = New CybeVia.KPTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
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
        Me.PictureBox1.Size = New System.Drawing.Size(289, 237)
        Me.PictureBox1.TabIndex = 15389
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(289, 21)
        Me.lblp.TabIndex = 15399
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 216)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(289, 21)
        Me.PictureBottom.TabIndex = 15400
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(1, 217)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(283, 19)
        Me.lblBottom.TabIndex = 15402
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(96, 190)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(5, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(262, 18)
        Me.lblTitle.TabIndex = 15404
        Me.lblTitle.Text = "Job Card Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(264, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15405
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 16)
        Me.Label1.TabIndex = 15407
        Me.Label1.Text = "Tag Party With Job Card"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 16)
        Me.Label2.TabIndex = 15409
        Me.Label2.Text = "Tag BOM With Job Card"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(202, 16)
        Me.Label3.TabIndex = 15411
        Me.Label3.Text = "Tag Process BOM with Job Card"
        '
        'txtTagProcessBOM
        '
        Me.txtTagProcessBOM.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTagProcessBOM.Location = New System.Drawing.Point(253, 87)
        Me.txtTagProcessBOM.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTagProcessBOM.Name = "txtTagProcessBOM"
        Me.txtTagProcessBOM.Size = New System.Drawing.Size(22, 22)
        Me.txtTagProcessBOM.TabIndex = 2
        Me.txtTagProcessBOM.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTagProcessBOM.TextControl = "N"
        Me.txtTagProcessBOM.TextDecimalLen = 2
        Me.txtTagProcessBOM.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTagProcessBOM.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTagProcessBOM.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTagProcessBOM.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTagProcessBOM.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTagProcessBOM.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTagProcessBOM.TextMaxLength = 0
        Me.txtTagProcessBOM.TextPasswordChar = Nothing
        '
        'txtTagBOM
        '
        Me.txtTagBOM.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTagBOM.Location = New System.Drawing.Point(253, 58)
        Me.txtTagBOM.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTagBOM.Name = "txtTagBOM"
        Me.txtTagBOM.Size = New System.Drawing.Size(22, 22)
        Me.txtTagBOM.TabIndex = 1
        Me.txtTagBOM.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTagBOM.TextControl = "N"
        Me.txtTagBOM.TextDecimalLen = 2
        Me.txtTagBOM.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTagBOM.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTagBOM.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTagBOM.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTagBOM.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTagBOM.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTagBOM.TextMaxLength = 0
        Me.txtTagBOM.TextPasswordChar = Nothing
        '
        'txtTagParty
        '
        Me.txtTagParty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTagParty.Location = New System.Drawing.Point(253, 30)
        Me.txtTagParty.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTagParty.Name = "txtTagParty"
        Me.txtTagParty.Size = New System.Drawing.Size(22, 22)
        Me.txtTagParty.TabIndex = 0
        Me.txtTagParty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTagParty.TextControl = "N"
        Me.txtTagParty.TextDecimalLen = 2
        Me.txtTagParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTagParty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTagParty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTagParty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTagParty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTagParty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTagParty.TextMaxLength = 0
        Me.txtTagParty.TextPasswordChar = Nothing
        '
        'lblItem
        '
        Me.lblItem.AutoSize = True
        Me.lblItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItem.Location = New System.Drawing.Point(9, 118)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(148, 16)
        Me.lblItem.TabIndex = 15426
        Me.lblItem.Text = "Tag Item With Job Card"
        '
        'txtTagItem
        '
        Me.txtTagItem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTagItem.Location = New System.Drawing.Point(253, 118)
        Me.txtTagItem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTagItem.Name = "txtTagItem"
        Me.txtTagItem.Size = New System.Drawing.Size(22, 22)
        Me.txtTagItem.TabIndex = 7
        Me.txtTagItem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTagItem.TextControl = "N"
        Me.txtTagItem.TextDecimalLen = 2
        Me.txtTagItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTagItem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTagItem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTagItem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTagItem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTagItem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTagItem.TextMaxLength = 0
        Me.txtTagItem.TextPasswordChar = Nothing
        '
        'txtItmWiseRef
        '
        Me.txtItmWiseRef.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItmWiseRef.Location = New System.Drawing.Point(253, 145)
        Me.txtItmWiseRef.Margin = New System.Windows.Forms.Padding(4)
        Me.txtItmWiseRef.Name = "txtItmWiseRef"
        Me.txtItmWiseRef.Size = New System.Drawing.Size(22, 22)
        Me.txtItmWiseRef.TabIndex = 8
        Me.txtItmWiseRef.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItmWiseRef.TextControl = "N"
        Me.txtItmWiseRef.TextDecimalLen = 2
        Me.txtItmWiseRef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItmWiseRef.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItmWiseRef.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItmWiseRef.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItmWiseRef.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItmWiseRef.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItmWiseRef.TextMaxLength = 0
        Me.txtItmWiseRef.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 148)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(229, 16)
        Me.Label5.TabIndex = 15428
        Me.Label5.Text = "Show Item Wise Pending References"
        '
        'frmConfigJobCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(289, 237)
        Me.Controls.Add(Me.txtItmWiseRef)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtTagItem)
        Me.Controls.Add(Me.txtTagParty)
        Me.Controls.Add(Me.txtTagBOM)
        Me.Controls.Add(Me.txtTagProcessBOM)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigJobCard": Me.ShowInTaskbar = False: Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen: Me.Text = "frmConfigJobCard"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTagParty As KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTagBOM As KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTagProcessBOM As KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents txtTagItem As KPTextBox
    Friend WithEvents txtItmWiseRef As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
