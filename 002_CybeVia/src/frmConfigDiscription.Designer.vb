<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigDiscription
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtNum = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.LstMDB = New CybeVia.KPListDefault()
        Me.LstType = New CybeVia.KPListDefault()
        Me.txtNoofDescription = New CybeVia.KPTextBox()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.Label1 = New System.Windows.Forms.Label()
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
        Me.PictureBox1.Size = New System.Drawing.Size(666, 272)
        Me.PictureBox1.TabIndex = 15384
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(643, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15388
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(659, 17)
        Me.lblTitle.TabIndex = 15390
        Me.lblTitle.Text = "Batch Description"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Location = New System.Drawing.Point(1, 1)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(663, 21)
        Me.lblp.TabIndex = 15389
        Me.lblp.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(4, 249)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(658, 19)
        Me.lblBottom.TabIndex = 15392
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Location = New System.Drawing.Point(1, 248)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(664, 21)
        Me.PictureBottom.TabIndex = 15391
        Me.PictureBottom.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(289, 208)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(7, 29)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(207, 16)
        Me.Label17.TabIndex = 15396
        Me.Label17.Text = "Maintain No. of  Batch Description"
        '
        'txtNum
        '
        Me.txtNum.Location = New System.Drawing.Point(256, 72)
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(143, 22)
        Me.txtNum.TabIndex = 15400
        Me.txtNum.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNum.TextControl = ""
        Me.txtNum.TextDecimalLen = 2
        Me.txtNum.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNum.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNum.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNum.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtNum.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNum.TextMaxLength = 0
        Me.txtNum.TextPasswordChar = Nothing
        Me.txtNum.Visible = False
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(309, 151)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(143, 22)
        Me.txtName.TabIndex = 15399
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 0
        Me.txtName.TextPasswordChar = Nothing
        Me.txtName.Visible = False
        '
        'LstMDB
        '
        Me.LstMDB.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstMDB.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LstMDB.Location = New System.Drawing.Point(366, 100)
        Me.LstMDB.Name = "LstMDB"
        Me.LstMDB.Size = New System.Drawing.Size(209, 24)
        Me.LstMDB.TabIndex = 15398
        Me.LstMDB.TextControl = ""
        Me.LstMDB.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LstMDB.TextListHeight = 114
        Me.LstMDB.Visible = False
        '
        'LstType
        '
        Me.LstType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.LstType.Location = New System.Drawing.Point(259, 121)
        Me.LstType.Name = "LstType"
        Me.LstType.Size = New System.Drawing.Size(209, 24)
        Me.LstType.TabIndex = 15397
        Me.LstType.TextControl = ""
        Me.LstType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.LstType.TextListHeight = 114
        Me.LstType.Visible = False
        '
        'txtNoofDescription
        '
        Me.txtNoofDescription.Location = New System.Drawing.Point(224, 27)
        Me.txtNoofDescription.Name = "txtNoofDescription"
        Me.txtNoofDescription.Size = New System.Drawing.Size(30, 22)
        Me.txtNoofDescription.TabIndex = 0
        Me.txtNoofDescription.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtNoofDescription.TextControl = "0"
        Me.txtNoofDescription.TextDecimalLen = 2
        Me.txtNoofDescription.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtNoofDescription.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtNoofDescription.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtNoofDescription.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtNoofDescription.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtNoofDescription.TextMaxLength = 0
        Me.txtNoofDescription.TextPasswordChar = Nothing
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(6, 54)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(615, 137)
        Me.KpGridW1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(253, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 16)
        Me.Label1.TabIndex = 15401
        Me.Label1.Text = "(Max. 20)"
        '
        'frmConfigDiscription
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(666, 272)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNum)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.LstMDB)
        Me.Controls.Add(Me.LstType)
        Me.Controls.Add(Me.txtNoofDescription)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.KpGridW1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmBatchDiscription"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigDiscription"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtNoofDescription As KPTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents LstType As KPListDefault
    Friend WithEvents LstMDB As KPListDefault
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents txtNum As KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
