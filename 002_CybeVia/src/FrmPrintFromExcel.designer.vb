<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPrintFromExcel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrintFromExcel))
        Me.CmdConfigure = New System.Windows.Forms.Button()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PickBackColor = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.CmdPrint = New System.Windows.Forms.Button()
        Me.AxBarFont1 = New AxWBCXCLib.AxBarFont()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.KpTextBox5 = New CybeVia.KPTextBox()
        Me.KpTextBox4 = New CybeVia.KPTextBox()
        Me.KpTextBox6 = New CybeVia.KPTextBox()
        Me.KpListBox1 = New CybeVia.KPListDefault()
        CType(Me.lblClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxBarFont1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdConfigure
        '
        Me.CmdConfigure.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdConfigure.Location = New System.Drawing.Point(253, 237)
        Me.CmdConfigure.Name = "CmdConfigure"
        Me.CmdConfigure.Size = New System.Drawing.Size(103, 34)
        Me.CmdConfigure.TabIndex = 7
        Me.CmdConfigure.Text = "Preview"
        Me.CmdConfigure.UseVisualStyleBackColor = True
        '
        'CmdQuit
        '
        Me.CmdQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdQuit.Location = New System.Drawing.Point(475, 237)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(66, 34)
        Me.CmdQuit.TabIndex = 9
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(122, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(190, 16)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Print Bar-Code From Excel"
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Image = CType(resources.GetObject("lblClose.Image"), System.Drawing.Image)
        Me.lblClose.Location = New System.Drawing.Point(455, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(17, 16)
        Me.lblClose.TabIndex = 20
        Me.lblClose.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(2, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(625, 17)
        Me.PictureBox2.TabIndex = 19
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(2, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(689, 280)
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Format"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(217, 16)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Pick No. of Copies From Excel"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 16)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "No. of Copies"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(125, 16)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Excel Sheet Path"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 166)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 16)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Starting Row"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 198)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 16)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Sheet No."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(359, 166)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 16)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Ending Row"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(341, 199)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(272, 15)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "( Leave 'Ending Row' as 0 to print end of the file )"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PickBackColor
        '
        Me.PickBackColor.BackColor = System.Drawing.SystemColors.Control
        Me.PickBackColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PickBackColor.Location = New System.Drawing.Point(642, 134)
        Me.PickBackColor.Name = "PickBackColor"
        Me.PickBackColor.Size = New System.Drawing.Size(34, 26)
        Me.PickBackColor.TabIndex = 63
        Me.PickBackColor.Text = "..."
        Me.PickBackColor.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.PickBackColor.UseVisualStyleBackColor = False
        '
        'PrintDocument1
        '
        '
        'CmdPrint
        '
        Me.CmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdPrint.Location = New System.Drawing.Point(366, 237)
        Me.CmdPrint.Name = "CmdPrint"
        Me.CmdPrint.Size = New System.Drawing.Size(103, 34)
        Me.CmdPrint.TabIndex = 8
        Me.CmdPrint.Text = "Print"
        Me.CmdPrint.UseVisualStyleBackColor = True
        '
        'AxBarFont1
        '
        Me.AxBarFont1.Enabled = True
        Me.AxBarFont1.Location = New System.Drawing.Point(0, 0)
        Me.AxBarFont1.Name = "AxBarFont1"
        Me.AxBarFont1.OcxState = CType(resources.GetObject("AxBarFont1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxBarFont1.Size = New System.Drawing.Size(100, 50)
        Me.AxBarFont1.TabIndex = 64
        Me.AxBarFont1.Visible = False
        '
        'KpTextBox1
        '
        Me.KpTextBox1.BackColor = System.Drawing.Color.White
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(253, 77)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(55, 22)
        Me.KpTextBox1.TabIndex = 1
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'KpTextBox2
        '
        Me.KpTextBox2.BackColor = System.Drawing.Color.White
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(253, 105)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(55, 22)
        Me.KpTextBox2.TabIndex = 2
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = "1"
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'KpTextBox3
        '
        Me.KpTextBox3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox3.Location = New System.Drawing.Point(253, 138)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(383, 22)
        Me.KpTextBox3.TabIndex = 3
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = ""
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'KpTextBox5
        '
        Me.KpTextBox5.BackColor = System.Drawing.Color.White
        Me.KpTextBox5.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox5.Location = New System.Drawing.Point(455, 166)
        Me.KpTextBox5.Name = "KpTextBox5"
        Me.KpTextBox5.Size = New System.Drawing.Size(55, 22)
        Me.KpTextBox5.TabIndex = 5
        Me.KpTextBox5.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox5.TextControl = "0"
        Me.KpTextBox5.TextDecimalLen = 2
        Me.KpTextBox5.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox5.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox5.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox5.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox5.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox5.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox5.TextMaxLength = 0
        Me.KpTextBox5.TextPasswordChar = Nothing
        '
        'KpTextBox4
        '
        Me.KpTextBox4.BackColor = System.Drawing.Color.White
        Me.KpTextBox4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox4.Location = New System.Drawing.Point(254, 166)
        Me.KpTextBox4.Name = "KpTextBox4"
        Me.KpTextBox4.Size = New System.Drawing.Size(55, 22)
        Me.KpTextBox4.TabIndex = 4
        Me.KpTextBox4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox4.TextControl = "1"
        Me.KpTextBox4.TextDecimalLen = 2
        Me.KpTextBox4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox4.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox4.TextMaxLength = 0
        Me.KpTextBox4.TextPasswordChar = Nothing
        '
        'KpTextBox6
        '
        Me.KpTextBox6.BackColor = System.Drawing.Color.White
        Me.KpTextBox6.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox6.Location = New System.Drawing.Point(253, 199)
        Me.KpTextBox6.Name = "KpTextBox6"
        Me.KpTextBox6.Size = New System.Drawing.Size(55, 22)
        Me.KpTextBox6.TabIndex = 6
        Me.KpTextBox6.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox6.TextControl = "1"
        Me.KpTextBox6.TextDecimalLen = 2
        Me.KpTextBox6.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox6.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox6.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox6.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox6.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox6.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox6.TextMaxLength = 0
        Me.KpTextBox6.TextPasswordChar = Nothing
        '
        'KpListBox1
        '
        Me.KpListBox1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListBox1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListBox1.Location = New System.Drawing.Point(253, 47)
        Me.KpListBox1.Name = "KpListBox1"
        Me.KpListBox1.Size = New System.Drawing.Size(209, 24)
        Me.KpListBox1.TabIndex = 65
        Me.KpListBox1.TextControl = ""
        Me.KpListBox1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListBox1.TextListHeight = 114
        '
        'FrmPrintFromExcel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 530)
        Me.Controls.Add(Me.KpListBox1)
        Me.Controls.Add(Me.AxBarFont1)
        Me.Controls.Add(Me.CmdPrint)
        Me.Controls.Add(Me.PickBackColor)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.KpTextBox3)
        Me.Controls.Add(Me.KpTextBox5)
        Me.Controls.Add(Me.KpTextBox4)
        Me.Controls.Add(Me.KpTextBox6)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmdConfigure)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "FrmPrintFromExcel"
        Me.ShowInTaskbar = False
        Me.Text = "FrmPrintFromExcel"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.lblClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxBarFont1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdConfigure As System.Windows.Forms.Button
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox4 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox5 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox6 As CybeVia.KPTextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PickBackColor As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents CmdPrint As System.Windows.Forms.Button
    Friend WithEvents AxBarFont1 As AxWBCXCLib.AxBarFont
    Friend WithEvents KpListBox1 As CybeVia.KPListDefault
End Class
