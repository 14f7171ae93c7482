<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJobCardTrack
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblBottom = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblJobStatus = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblJobNo = New System.Windows.Forms.Label
        Me.txtJobCardNo = New System.Windows.Forms.TextBox
        Me.lblJobProcess = New System.Windows.Forms.Label
        Me.PenJobRefList = New System.Windows.Forms.ListView
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtJobProcess = New CybeVia.KPListBox
        Me.txtStatus = New CybeVia.KPTextBox
        Me.txtJobCardRequire = New CybeVia.KPTextBox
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
        Me.PictureBox1.Size = New System.Drawing.Size(856, 262)
        Me.PictureBox1.TabIndex = 15392
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(856, 21)
        Me.lblp.TabIndex = 15404
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 241)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(856, 21)
        Me.PictureBottom.TabIndex = 15405
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(4, 242)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(850, 19)
        Me.lblBottom.TabIndex = 15406
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(833, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 18)
        Me.Label4.TabIndex = 15429
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(823, 18)
        Me.lblTitle.TabIndex = 15428
        Me.lblTitle.Text = "Job Card Tracking"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblJobStatus
        '
        Me.lblJobStatus.AutoSize = True
        Me.lblJobStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobStatus.Location = New System.Drawing.Point(11, 116)
        Me.lblJobStatus.Name = "lblJobStatus"
        Me.lblJobStatus.Size = New System.Drawing.Size(101, 16)
        Me.lblJobStatus.TabIndex = 15431
        Me.lblJobStatus.Text = "Close Job Card"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(386, 212)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 15433
        Me.Label1.Text = "Select Job Card"
        '
        'lblJobNo
        '
        Me.lblJobNo.AutoSize = True
        Me.lblJobNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobNo.Location = New System.Drawing.Point(11, 91)
        Me.lblJobNo.Name = "lblJobNo"
        Me.lblJobNo.Size = New System.Drawing.Size(87, 16)
        Me.lblJobNo.TabIndex = 15434
        Me.lblJobNo.Text = "Job Card No."
        '
        'txtJobCardNo
        '
        Me.txtJobCardNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtJobCardNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtJobCardNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtJobCardNo.Location = New System.Drawing.Point(148, 89)
        Me.txtJobCardNo.Name = "txtJobCardNo"
        Me.txtJobCardNo.Size = New System.Drawing.Size(214, 21)
        Me.txtJobCardNo.TabIndex = 2
        '
        'lblJobProcess
        '
        Me.lblJobProcess.AutoSize = True
        Me.lblJobProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobProcess.Location = New System.Drawing.Point(11, 62)
        Me.lblJobProcess.Name = "lblJobProcess"
        Me.lblJobProcess.Size = New System.Drawing.Size(104, 16)
        Me.lblJobProcess.TabIndex = 15553
        Me.lblJobProcess.Text = "Target Process "
        '
        'PenJobRefList
        '
        Me.PenJobRefList.BackColor = System.Drawing.Color.White
        Me.PenJobRefList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PenJobRefList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PenJobRefList.ForeColor = System.Drawing.Color.Black
        Me.PenJobRefList.FullRowSelect = True
        Me.PenJobRefList.GridLines = True
        Me.PenJobRefList.Location = New System.Drawing.Point(2, 114)
        Me.PenJobRefList.Name = "PenJobRefList"
        Me.PenJobRefList.Size = New System.Drawing.Size(852, 146)
        Me.PenJobRefList.TabIndex = 2
        Me.PenJobRefList.UseCompatibleStateImageBehavior = False
        Me.PenJobRefList.View = System.Windows.Forms.View.Details
        Me.PenJobRefList.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(368, 87)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 15554
        Me.Button1.Text = "Load"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtJobProcess
        '
        Me.txtJobProcess.BlockMasterType_CodeAllocate = 0
        Me.txtJobProcess.ListBinMC_CodeAllocate = 201
        Me.txtJobProcess.ListLoadType = CybeVia.ListLoadType.ProcessMaster
        Me.txtJobProcess.ListParameterGrpCode_CodeAllocate = -1
        Me.txtJobProcess.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtJobProcess.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtJobProcess.Location = New System.Drawing.Point(148, 62)
        Me.txtJobProcess.Name = "txtJobProcess"
        Me.txtJobProcess.Size = New System.Drawing.Size(180, 23)
        Me.txtJobProcess.TabIndex = 1
        Me.txtJobProcess.TextControl = ""
        Me.txtJobProcess.TextGridListName = ""
        Me.txtJobProcess.TextListBefore = ""
        Me.txtJobProcess.TextListHeight = 114
        Me.txtJobProcess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtJobProcess.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtStatus
        '
        Me.txtStatus.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtStatus.Location = New System.Drawing.Point(148, 116)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(23, 23)
        Me.txtStatus.TabIndex = 3
        Me.txtStatus.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtStatus.TextControl = "N"
        Me.txtStatus.TextDecimalLen = 2
        Me.txtStatus.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtStatus.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtStatus.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtStatus.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtStatus.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtStatus.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtStatus.TextMaxLength = 0
        Me.txtStatus.TextPasswordChar = Nothing
        '
        'txtJobCardRequire
        '
        Me.txtJobCardRequire.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtJobCardRequire.Location = New System.Drawing.Point(147, 33)
        Me.txtJobCardRequire.Name = "txtJobCardRequire"
        Me.txtJobCardRequire.Size = New System.Drawing.Size(23, 23)
        Me.txtJobCardRequire.TabIndex = 0
        Me.txtJobCardRequire.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtJobCardRequire.TextControl = "N"
        Me.txtJobCardRequire.TextDecimalLen = 2
        Me.txtJobCardRequire.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtJobCardRequire.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtJobCardRequire.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtJobCardRequire.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtJobCardRequire.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtJobCardRequire.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtJobCardRequire.TextMaxLength = 0
        Me.txtJobCardRequire.TextPasswordChar = Nothing
        '
        'frmJobCardTrack
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(856, 262)
        Me.Controls.Add(Me.txtJobProcess)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PenJobRefList)
        Me.Controls.Add(Me.txtJobCardNo)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.lblJobProcess)
        Me.Controls.Add(Me.txtJobCardRequire)
        Me.Controls.Add(Me.lblJobNo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblJobStatus)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmJobCardTrack"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmJobCardTrack"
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
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtStatus As CybeVia.KPTextBox
    Friend WithEvents lblJobStatus As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblJobNo As System.Windows.Forms.Label
    Friend WithEvents txtJobCardRequire As CybeVia.KPTextBox
    Friend WithEvents txtJobCardNo As System.Windows.Forms.TextBox
    Friend WithEvents txtJobProcess As CybeVia.KPListBox
    Friend WithEvents lblJobProcess As System.Windows.Forms.Label
    Friend WithEvents PenJobRefList As System.Windows.Forms.ListView
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
