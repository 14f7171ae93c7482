<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigRndOff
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
        Me.lblBSUpper = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblBSLower = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtRndMode = New CybeVia.KPListDefault()
        Me.txtRndUpper = New CybeVia.KPListBox()
        Me.txtRndLower = New CybeVia.KPListBox()
        Me.txtAskRoffBS = New CybeVia.KPTextBox()
        Me.txtRoffNearest = New CybeVia.KPTextBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBSUpper
        '
        Me.lblBSUpper.AutoSize = True
        Me.lblBSUpper.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBSUpper.Location = New System.Drawing.Point(12, 67)
        Me.lblBSUpper.Name = "lblBSUpper"
        Me.lblBSUpper.Size = New System.Drawing.Size(120, 16)
        Me.lblBSUpper.TabIndex = 15171
        Me.lblBSUpper.Text = "Bill Sundry (Upper)"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(392, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15169
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(150, 227)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(-1, -3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(411, 22)
        Me.Label2.TabIndex = 15168
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 16)
        Me.Label1.TabIndex = 15172
        Me.Label1.Text = "Rounding off Mode"
        '
        'lblBSLower
        '
        Me.lblBSLower.AutoSize = True
        Me.lblBSLower.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBSLower.Location = New System.Drawing.Point(13, 99)
        Me.lblBSLower.Name = "lblBSLower"
        Me.lblBSLower.Size = New System.Drawing.Size(118, 16)
        Me.lblBSLower.TabIndex = 15174
        Me.lblBSLower.Text = "Bill Sundry (Lower)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(145, 16)
        Me.Label6.TabIndex = 15175
        Me.Label6.Text = "Rounding off nearest to"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(246, 16)
        Me.Label7.TabIndex = 15176
        Me.Label7.Text = "Ask Before Adding Round off Bill Sundry"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(2, 22)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(408, 264)
        Me.PictureBox1.TabIndex = 15180
        Me.PictureBox1.TabStop = False
        '
        'txtRndMode
        '
        Me.txtRndMode.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRndMode.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtRndMode.Location = New System.Drawing.Point(161, 40)
        Me.txtRndMode.Name = "txtRndMode"
        Me.txtRndMode.Size = New System.Drawing.Size(225, 23)
        Me.txtRndMode.TabIndex = 0
        Me.txtRndMode.TextControl = "Always Automatic"
        Me.txtRndMode.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtRndMode.TextListHeight = 114
        '
        'txtRndUpper
        '
        Me.txtRndUpper.ListLoadType = CybeVia.ListLoadType.BSundry
        Me.txtRndUpper.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtRndUpper.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtRndUpper.Location = New System.Drawing.Point(161, 69)
        Me.txtRndUpper.Name = "txtRndUpper"
        Me.txtRndUpper.Size = New System.Drawing.Size(218, 24)
        Me.txtRndUpper.TabIndex = 1
        Me.txtRndUpper.TextControl = ""
        Me.txtRndUpper.TextListHeight = 114
        Me.txtRndUpper.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRndUpper.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtRndLower
        '
        Me.txtRndLower.ListLoadType = CybeVia.ListLoadType.BSundry
        Me.txtRndLower.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtRndLower.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtRndLower.Location = New System.Drawing.Point(161, 99)
        Me.txtRndLower.Name = "txtRndLower"
        Me.txtRndLower.Size = New System.Drawing.Size(218, 24)
        Me.txtRndLower.TabIndex = 2
        Me.txtRndLower.TextControl = ""
        Me.txtRndLower.TextListHeight = 114
        Me.txtRndLower.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRndLower.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtAskRoffBS
        '
        Me.txtAskRoffBS.Location = New System.Drawing.Point(278, 165)
        Me.txtAskRoffBS.Name = "txtAskRoffBS"
        Me.txtAskRoffBS.Size = New System.Drawing.Size(34, 22)
        Me.txtAskRoffBS.TabIndex = 4
        Me.txtAskRoffBS.TextControl = "N"
        Me.txtAskRoffBS.TextDecimalLen = 2
        Me.txtAskRoffBS.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAskRoffBS.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAskRoffBS.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAskRoffBS.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAskRoffBS.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAskRoffBS.TextMaxLength = 2
        Me.txtAskRoffBS.TextPasswordChar = Nothing
        '
        'txtRoffNearest
        '
        Me.txtRoffNearest.Location = New System.Drawing.Point(278, 136)
        Me.txtRoffNearest.Name = "txtRoffNearest"
        Me.txtRoffNearest.Size = New System.Drawing.Size(34, 22)
        Me.txtRoffNearest.TabIndex = 3
        Me.txtRoffNearest.TextControl = "1"
        Me.txtRoffNearest.TextDecimalLen = 2
        Me.txtRoffNearest.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRoffNearest.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRoffNearest.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRoffNearest.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtRoffNearest.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRoffNearest.TextMaxLength = 2
        Me.txtRoffNearest.TextPasswordChar = Nothing
        '
        'frmConfigRndOff
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 287)
        Me.Controls.Add(Me.txtRndMode)
        Me.Controls.Add(Me.txtRndUpper)
        Me.Controls.Add(Me.txtRndLower)
        Me.Controls.Add(Me.txtAskRoffBS)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblBSLower)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblBSUpper)
        Me.Controls.Add(Me.txtRoffNearest)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigRndOff"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigRndOff"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBSUpper As System.Windows.Forms.Label
    Friend WithEvents txtRoffNearest As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRndMode As CybeVia.KPListDefault
    Friend WithEvents lblBSLower As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAskRoffBS As CybeVia.KPTextBox
    Friend WithEvents txtRndUpper As CybeVia.KPListBox
    Friend WithEvents txtRndLower As CybeVia.KPListBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
