' Lays out a borderless, screen-centered selection dialog: a checked list box that checks an item
' on a single click, a filter text box with Apply Filter and Clear Filter buttons, Select All and
' Ok buttons, and colored top and bottom bars carrying the title, an X label and an Esc/F2 key
' hint. KeyPreview is on, so the form receives key presses before the focused control does.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFetchPenOrderVchSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls exist only after InitializeComponent returns.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' InitializeComponent never assigns components, so the Nothing check keeps Dispose
            ' from failing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes base disposal run even if disposing the components throws.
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
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.CmdSelectAll = New System.Windows.Forms.Button()
        Me.fltrvalue = New CybeVia.KPTextBox()
        Me.lbfltr = New System.Windows.Forms.Label()
        Me.btnFltr = New System.Windows.Forms.Button()
        Me.btnfltrclr = New System.Windows.Forms.Button()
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
        Me.PictureBox1.Size = New System.Drawing.Size(386, 470)
        Me.PictureBox1.TabIndex = 15365
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 449)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(386, 21)
        Me.PictureBottom.TabIndex = 15366
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(386, 21)
        Me.lblp.TabIndex = 15367
        Me.lblp.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 1)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(341, 17)
        Me.lblTitle.TabIndex = 15368
        Me.lblTitle.Text = "Select From List"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(363, 1)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15369
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(3, 451)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(380, 18)
        Me.lblBottom.TabIndex = 15370
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(140, 420)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(7, 27)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(368, 310)
        Me.CheckedListBox1.TabIndex = 0
        '
        'CmdSelectAll
        '
        Me.CmdSelectAll.Location = New System.Drawing.Point(7, 420)
        Me.CmdSelectAll.Name = "CmdSelectAll"
        Me.CmdSelectAll.Size = New System.Drawing.Size(69, 23)
        Me.CmdSelectAll.TabIndex = 15373
        Me.CmdSelectAll.Text = "Select All"
        Me.CmdSelectAll.UseVisualStyleBackColor = True
        '
        'fltrvalue
        '
        Me.fltrvalue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.fltrvalue.Location = New System.Drawing.Point(140, 343)
        Me.fltrvalue.Margin = New System.Windows.Forms.Padding(4)
        Me.fltrvalue.Name = "fltrvalue"
        Me.fltrvalue.Size = New System.Drawing.Size(231, 22)
        Me.fltrvalue.TabIndex = 1
        Me.fltrvalue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.fltrvalue.TextControl = ""
        Me.fltrvalue.TextDecimalLen = 2
        Me.fltrvalue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.fltrvalue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.fltrvalue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.fltrvalue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.fltrvalue.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.fltrvalue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.fltrvalue.TextMaxLength = 0
        Me.fltrvalue.TextPasswordChar = Nothing
        '
        'lbfltr
        '
        Me.lbfltr.AutoSize = True
        Me.lbfltr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbfltr.Location = New System.Drawing.Point(12, 346)
        Me.lbfltr.Name = "lbfltr"
        Me.lbfltr.Size = New System.Drawing.Size(124, 17)
        Me.lbfltr.TabIndex = 15375
        Me.lbfltr.Text = "Apply Filter on List"
        '
        'btnFltr
        '
        Me.btnFltr.Location = New System.Drawing.Point(215, 372)
        Me.btnFltr.Name = "btnFltr"
        Me.btnFltr.Size = New System.Drawing.Size(75, 23)
        Me.btnFltr.TabIndex = 2
        Me.btnFltr.Text = "Apply Filter"
        Me.btnFltr.UseVisualStyleBackColor = True
        '
        'btnfltrclr
        '
        Me.btnfltrclr.Location = New System.Drawing.Point(296, 372)
        Me.btnfltrclr.Name = "btnfltrclr"
        Me.btnfltrclr.Size = New System.Drawing.Size(75, 23)
        Me.btnfltrclr.TabIndex = 3
        Me.btnfltrclr.Text = "Clear Filter"
        Me.btnfltrclr.UseVisualStyleBackColor = True
        '
        'frmFetchPenOrderVchSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 470)
        Me.Controls.Add(Me.btnfltrclr)
        Me.Controls.Add(Me.btnFltr)
        Me.Controls.Add(Me.lbfltr)
        Me.Controls.Add(Me.fltrvalue)
        Me.Controls.Add(Me.CmdSelectAll)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmFetchPenOrderVchSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmFetchPenOrderVchSelect"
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
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents fltrvalue As KPTextBox
    Friend WithEvents lbfltr As System.Windows.Forms.Label
    Friend WithEvents btnFltr As System.Windows.Forms.Button
    Friend WithEvents btnfltrclr As System.Windows.Forms.Button

    ''' <summary>
    ''' These public fields are neither read nor written within this file.
    ''' </summary>
    Public txtPreFilterType As String
    Public tempvchtype As Long
    Public temprectype As Long
    Public temppartycode As Long
    Public tmpDate As Date
    Public openVchType As Integer
    Public tempMCcode As Long
    Public tmpGetProcessRange As String
    Public tmpPartyGrp As Long
    Public tmpProcess As String

    ''' <summary>
    ''' Empty handler: selection changes have no effect here.
    ''' </summary>
    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged

    End Sub

End Class
