<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KPBackScreen
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblCalculator = New System.Windows.Forms.Label()
        Me.lblMinimize = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.BottomGrp = New System.Windows.Forms.PictureBox()
        Me.LeftGrpBox = New System.Windows.Forms.PictureBox()
        Me.TopGrpBox = New System.Windows.Forms.PictureBox()
        Me.BackGroundScreen = New System.Windows.Forms.PictureBox()
        Me.lblTitleSeries = New System.Windows.Forms.Label()
        Me.lbl_Short1 = New System.Windows.Forms.Label()
        Me.lbl_Short2 = New System.Windows.Forms.Label()
        Me.lbl_Short3 = New System.Windows.Forms.Label()
        Me.lbl_Short4 = New System.Windows.Forms.Label()
        Me.lbl_Short5 = New System.Windows.Forms.Label()
        Me.lbl_Short10 = New System.Windows.Forms.Label()
        Me.lbl_Short9 = New System.Windows.Forms.Label()
        Me.lbl_Short8 = New System.Windows.Forms.Label()
        Me.lbl_Short7 = New System.Windows.Forms.Label()
        Me.lbl_Short6 = New System.Windows.Forms.Label()
        Me.lbl_Short15 = New System.Windows.Forms.Label()
        Me.lbl_Short14 = New System.Windows.Forms.Label()
        Me.lbl_Short13 = New System.Windows.Forms.Label()
        Me.lbl_Short12 = New System.Windows.Forms.Label()
        Me.lbl_Short11 = New System.Windows.Forms.Label()
        Me.lbl_Short20 = New System.Windows.Forms.Label()
        Me.lbl_Short19 = New System.Windows.Forms.Label()
        Me.lbl_Short18 = New System.Windows.Forms.Label()
        Me.lbl_Short17 = New System.Windows.Forms.Label()
        Me.lbl_Short16 = New System.Windows.Forms.Label()
        Me.lbl_Short25 = New System.Windows.Forms.Label()
        Me.lbl_Short24 = New System.Windows.Forms.Label()
        Me.lbl_Short23 = New System.Windows.Forms.Label()
        Me.lbl_Short22 = New System.Windows.Forms.Label()
        Me.lbl_Short21 = New System.Windows.Forms.Label()
        Me.lbl_Short28 = New System.Windows.Forms.Label()
        Me.lbl_Short27 = New System.Windows.Forms.Label()
        Me.lbl_Short26 = New System.Windows.Forms.Label()
        Me.lblTitleItmGrp = New System.Windows.Forms.Label()
        Me.lblDateTime = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ProgBar = New System.Windows.Forms.ProgressBar()
        Me.lblSaveQuit = New System.Windows.Forms.Label()
        Me.ShortcutUniverse = New System.Windows.Forms.Label()
        Me.lblRowColumn = New System.Windows.Forms.Label()
        Me.lblMovePos = New System.Windows.Forms.Label()
        Me.txtMovePos = New System.Windows.Forms.TextBox()
        Me.txtMovePosValue = New System.Windows.Forms.TextBox()
        Me.txtMovePosWidth = New System.Windows.Forms.TextBox()
        Me.lblMainMenu = New System.Windows.Forms.Label()
        Me.lblWaitVchSaving = New System.Windows.Forms.Label()
        CType(Me.BottomGrp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftGrpBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BackGroundScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCalculator
        '
        Me.lblCalculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCalculator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCalculator.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalculator.ForeColor = System.Drawing.Color.White
        Me.lblCalculator.Location = New System.Drawing.Point(1516, 786)
        Me.lblCalculator.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCalculator.Name = "lblCalculator"
        Me.lblCalculator.Size = New System.Drawing.Size(186, 25)
        Me.lblCalculator.TabIndex = 28
        Me.lblCalculator.Text = "F10   Calculator"
        Me.lblCalculator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMinimize
        '
        Me.lblMinimize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMinimize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinimize.Location = New System.Drawing.Point(1467, 4)
        Me.lblMinimize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMinimize.Name = "lblMinimize"
        Me.lblMinimize.Size = New System.Drawing.Size(23, 22)
        Me.lblMinimize.TabIndex = 15093
        Me.lblMinimize.Text = "-"
        Me.lblMinimize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(1493, 4)
        Me.lblClose.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(23, 22)
        Me.lblClose.TabIndex = 15092
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 7)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1079, 31)
        Me.lblTitle.TabIndex = 15095
        Me.lblTitle.Text = "Header Title"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BottomGrp
        '
        Me.BottomGrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BottomGrp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BottomGrp.Location = New System.Drawing.Point(0, 786)
        Me.BottomGrp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BottomGrp.Name = "BottomGrp"
        Me.BottomGrp.Size = New System.Drawing.Size(1702, 25)
        Me.BottomGrp.TabIndex = 27
        Me.BottomGrp.TabStop = False
        '
        'LeftGrpBox
        '
        Me.LeftGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LeftGrpBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LeftGrpBox.Location = New System.Drawing.Point(1520, 25)
        Me.LeftGrpBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LeftGrpBox.Name = "LeftGrpBox"
        Me.LeftGrpBox.Size = New System.Drawing.Size(186, 763)
        Me.LeftGrpBox.TabIndex = 12
        Me.LeftGrpBox.TabStop = False
        '
        'TopGrpBox
        '
        Me.TopGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TopGrpBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopGrpBox.Location = New System.Drawing.Point(0, 0)
        Me.TopGrpBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TopGrpBox.Name = "TopGrpBox"
        Me.TopGrpBox.Size = New System.Drawing.Size(1702, 30)
        Me.TopGrpBox.TabIndex = 10
        Me.TopGrpBox.TabStop = False
        '
        'BackGroundScreen
        '
        Me.BackGroundScreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.BackGroundScreen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BackGroundScreen.Location = New System.Drawing.Point(0, 25)
        Me.BackGroundScreen.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BackGroundScreen.Name = "BackGroundScreen"
        Me.BackGroundScreen.Size = New System.Drawing.Size(1507, 786)
        Me.BackGroundScreen.TabIndex = 11
        Me.BackGroundScreen.TabStop = False
        '
        'lblTitleSeries
        '
        Me.lblTitleSeries.AutoSize = True
        Me.lblTitleSeries.BackColor = System.Drawing.Color.Transparent
        Me.lblTitleSeries.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleSeries.ForeColor = System.Drawing.Color.White
        Me.lblTitleSeries.Location = New System.Drawing.Point(40, 7)
        Me.lblTitleSeries.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitleSeries.Name = "lblTitleSeries"
        Me.lblTitleSeries.Size = New System.Drawing.Size(201, 24)
        Me.lblTitleSeries.TabIndex = 15097
        Me.lblTitleSeries.Text = "Header Title Series"
        Me.lblTitleSeries.Visible = False
        '
        'lbl_Short1
        '
        Me.lbl_Short1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short1.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short1.Location = New System.Drawing.Point(1520, 57)
        Me.lbl_Short1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short1.Name = "lbl_Short1"
        Me.lbl_Short1.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short1.TabIndex = 15098
        Me.lbl_Short1.Text = "F10   Calculator"
        Me.lbl_Short1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short1.Visible = False
        '
        'lbl_Short2
        '
        Me.lbl_Short2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short2.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short2.Location = New System.Drawing.Point(1520, 82)
        Me.lbl_Short2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short2.Name = "lbl_Short2"
        Me.lbl_Short2.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short2.TabIndex = 15099
        Me.lbl_Short2.Text = "F10   Calculator"
        Me.lbl_Short2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short2.Visible = False
        '
        'lbl_Short3
        '
        Me.lbl_Short3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short3.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short3.Location = New System.Drawing.Point(1520, 108)
        Me.lbl_Short3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short3.Name = "lbl_Short3"
        Me.lbl_Short3.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short3.TabIndex = 15100
        Me.lbl_Short3.Text = "F10   Calculator"
        Me.lbl_Short3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short3.Visible = False
        '
        'lbl_Short4
        '
        Me.lbl_Short4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short4.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short4.Location = New System.Drawing.Point(1520, 134)
        Me.lbl_Short4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short4.Name = "lbl_Short4"
        Me.lbl_Short4.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short4.TabIndex = 15101
        Me.lbl_Short4.Text = "F10   Calculator"
        Me.lbl_Short4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short4.Visible = False
        '
        'lbl_Short5
        '
        Me.lbl_Short5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short5.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short5.Location = New System.Drawing.Point(1520, 160)
        Me.lbl_Short5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short5.Name = "lbl_Short5"
        Me.lbl_Short5.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short5.TabIndex = 15102
        Me.lbl_Short5.Text = "F10   Calculator"
        Me.lbl_Short5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short5.Visible = False
        '
        'lbl_Short10
        '
        Me.lbl_Short10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short10.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short10.Location = New System.Drawing.Point(1520, 289)
        Me.lbl_Short10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short10.Name = "lbl_Short10"
        Me.lbl_Short10.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short10.TabIndex = 15107
        Me.lbl_Short10.Text = "F10   Calculator"
        Me.lbl_Short10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short10.Visible = False
        '
        'lbl_Short9
        '
        Me.lbl_Short9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short9.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short9.Location = New System.Drawing.Point(1520, 263)
        Me.lbl_Short9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short9.Name = "lbl_Short9"
        Me.lbl_Short9.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short9.TabIndex = 15106
        Me.lbl_Short9.Text = "F10   Calculator"
        Me.lbl_Short9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short9.Visible = False
        '
        'lbl_Short8
        '
        Me.lbl_Short8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Short8.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short8.Location = New System.Drawing.Point(1520, 238)
        Me.lbl_Short8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short8.Name = "lbl_Short8"
        Me.lbl_Short8.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short8.TabIndex = 15105
        Me.lbl_Short8.Text = "F10   Calculator"
        Me.lbl_Short8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short8.Visible = False
        '
        'lbl_Short7
        '
        Me.lbl_Short7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short7.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short7.Location = New System.Drawing.Point(1520, 212)
        Me.lbl_Short7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short7.Name = "lbl_Short7"
        Me.lbl_Short7.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short7.TabIndex = 15104
        Me.lbl_Short7.Text = "F10   Calculator"
        Me.lbl_Short7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short7.Visible = False
        '
        'lbl_Short6
        '
        Me.lbl_Short6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short6.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short6.Location = New System.Drawing.Point(1520, 186)
        Me.lbl_Short6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short6.Name = "lbl_Short6"
        Me.lbl_Short6.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short6.TabIndex = 15103
        Me.lbl_Short6.Text = "F10   Calculator"
        Me.lbl_Short6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short6.Visible = False
        '
        'lbl_Short15
        '
        Me.lbl_Short15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short15.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short15.Location = New System.Drawing.Point(1520, 418)
        Me.lbl_Short15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short15.Name = "lbl_Short15"
        Me.lbl_Short15.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short15.TabIndex = 15112
        Me.lbl_Short15.Text = "F10   Calculator"
        Me.lbl_Short15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short15.Visible = False
        '
        'lbl_Short14
        '
        Me.lbl_Short14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short14.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short14.Location = New System.Drawing.Point(1520, 393)
        Me.lbl_Short14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short14.Name = "lbl_Short14"
        Me.lbl_Short14.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short14.TabIndex = 15111
        Me.lbl_Short14.Text = "F10   Calculator"
        Me.lbl_Short14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short14.Visible = False
        '
        'lbl_Short13
        '
        Me.lbl_Short13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short13.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short13.Location = New System.Drawing.Point(1520, 367)
        Me.lbl_Short13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short13.Name = "lbl_Short13"
        Me.lbl_Short13.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short13.TabIndex = 15110
        Me.lbl_Short13.Text = "F10   Calculator"
        Me.lbl_Short13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short13.Visible = False
        '
        'lbl_Short12
        '
        Me.lbl_Short12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short12.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short12.Location = New System.Drawing.Point(1520, 341)
        Me.lbl_Short12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short12.Name = "lbl_Short12"
        Me.lbl_Short12.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short12.TabIndex = 15109
        Me.lbl_Short12.Text = "F10   Calculator"
        Me.lbl_Short12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short12.Visible = False
        '
        'lbl_Short11
        '
        Me.lbl_Short11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short11.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short11.Location = New System.Drawing.Point(1520, 315)
        Me.lbl_Short11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short11.Name = "lbl_Short11"
        Me.lbl_Short11.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short11.TabIndex = 15108
        Me.lbl_Short11.Text = "F10   Calculator"
        Me.lbl_Short11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short11.Visible = False
        '
        'lbl_Short20
        '
        Me.lbl_Short20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short20.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short20.Location = New System.Drawing.Point(1520, 548)
        Me.lbl_Short20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short20.Name = "lbl_Short20"
        Me.lbl_Short20.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short20.TabIndex = 15117
        Me.lbl_Short20.Text = "F10   Calculator"
        Me.lbl_Short20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short20.Visible = False
        '
        'lbl_Short19
        '
        Me.lbl_Short19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short19.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short19.Location = New System.Drawing.Point(1520, 522)
        Me.lbl_Short19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short19.Name = "lbl_Short19"
        Me.lbl_Short19.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short19.TabIndex = 15116
        Me.lbl_Short19.Text = "F10   Calculator"
        Me.lbl_Short19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short19.Visible = False
        '
        'lbl_Short18
        '
        Me.lbl_Short18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short18.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short18.Location = New System.Drawing.Point(1520, 496)
        Me.lbl_Short18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short18.Name = "lbl_Short18"
        Me.lbl_Short18.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short18.TabIndex = 15115
        Me.lbl_Short18.Text = "F10   Calculator"
        Me.lbl_Short18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short18.Visible = False
        '
        'lbl_Short17
        '
        Me.lbl_Short17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short17.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short17.Location = New System.Drawing.Point(1520, 470)
        Me.lbl_Short17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short17.Name = "lbl_Short17"
        Me.lbl_Short17.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short17.TabIndex = 15114
        Me.lbl_Short17.Text = "F10   Calculator"
        Me.lbl_Short17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short17.Visible = False
        '
        'lbl_Short16
        '
        Me.lbl_Short16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short16.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short16.Location = New System.Drawing.Point(1520, 444)
        Me.lbl_Short16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short16.Name = "lbl_Short16"
        Me.lbl_Short16.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short16.TabIndex = 15113
        Me.lbl_Short16.Text = "F10   Calculator"
        Me.lbl_Short16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short16.Visible = False
        '
        'lbl_Short25
        '
        Me.lbl_Short25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short25.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short25.Location = New System.Drawing.Point(1520, 677)
        Me.lbl_Short25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short25.Name = "lbl_Short25"
        Me.lbl_Short25.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short25.TabIndex = 15122
        Me.lbl_Short25.Text = "F10   Calculator"
        Me.lbl_Short25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short25.Visible = False
        '
        'lbl_Short24
        '
        Me.lbl_Short24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short24.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short24.Location = New System.Drawing.Point(1520, 651)
        Me.lbl_Short24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short24.Name = "lbl_Short24"
        Me.lbl_Short24.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short24.TabIndex = 15121
        Me.lbl_Short24.Text = "F10   Calculator"
        Me.lbl_Short24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short24.Visible = False
        '
        'lbl_Short23
        '
        Me.lbl_Short23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short23.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short23.Location = New System.Drawing.Point(1520, 625)
        Me.lbl_Short23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short23.Name = "lbl_Short23"
        Me.lbl_Short23.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short23.TabIndex = 15120
        Me.lbl_Short23.Text = "F10   Calculator"
        Me.lbl_Short23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short23.Visible = False
        '
        'lbl_Short22
        '
        Me.lbl_Short22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short22.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short22.Location = New System.Drawing.Point(1520, 599)
        Me.lbl_Short22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short22.Name = "lbl_Short22"
        Me.lbl_Short22.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short22.TabIndex = 15119
        Me.lbl_Short22.Text = "F10   Calculator"
        Me.lbl_Short22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short22.Visible = False
        '
        'lbl_Short21
        '
        Me.lbl_Short21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short21.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short21.Location = New System.Drawing.Point(1520, 574)
        Me.lbl_Short21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short21.Name = "lbl_Short21"
        Me.lbl_Short21.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short21.TabIndex = 15118
        Me.lbl_Short21.Text = "F10   Calculator"
        Me.lbl_Short21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short21.Visible = False
        '
        'lbl_Short28
        '
        Me.lbl_Short28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short28.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short28.Location = New System.Drawing.Point(1520, 753)
        Me.lbl_Short28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short28.Name = "lbl_Short28"
        Me.lbl_Short28.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short28.TabIndex = 15125
        Me.lbl_Short28.Text = "F10   Calculator"
        Me.lbl_Short28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short28.Visible = False
        '
        'lbl_Short27
        '
        Me.lbl_Short27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short27.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short27.Location = New System.Drawing.Point(1520, 729)
        Me.lbl_Short27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short27.Name = "lbl_Short27"
        Me.lbl_Short27.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short27.TabIndex = 15124
        Me.lbl_Short27.Text = "F10   Calculator"
        Me.lbl_Short27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short27.Visible = False
        '
        'lbl_Short26
        '
        Me.lbl_Short26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Short26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Short26.ForeColor = System.Drawing.Color.Black
        Me.lbl_Short26.Location = New System.Drawing.Point(1520, 703)
        Me.lbl_Short26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Short26.Name = "lbl_Short26"
        Me.lbl_Short26.Size = New System.Drawing.Size(186, 25)
        Me.lbl_Short26.TabIndex = 15123
        Me.lbl_Short26.Text = "F10   Calculator"
        Me.lbl_Short26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Short26.Visible = False
        '
        'lblTitleItmGrp
        '
        Me.lblTitleItmGrp.BackColor = System.Drawing.Color.Transparent
        Me.lblTitleItmGrp.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleItmGrp.ForeColor = System.Drawing.Color.White
        Me.lblTitleItmGrp.Location = New System.Drawing.Point(1047, 1)
        Me.lblTitleItmGrp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitleItmGrp.Name = "lblTitleItmGrp"
        Me.lblTitleItmGrp.Size = New System.Drawing.Size(400, 31)
        Me.lblTitleItmGrp.TabIndex = 15126
        Me.lblTitleItmGrp.Text = "Item Grp : All Item Group"
        Me.lblTitleItmGrp.Visible = False
        '
        'lblDateTime
        '
        Me.lblDateTime.AutoSize = True
        Me.lblDateTime.BackColor = System.Drawing.Color.Transparent
        Me.lblDateTime.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDateTime.ForeColor = System.Drawing.Color.White
        Me.lblDateTime.Location = New System.Drawing.Point(109, 791)
        Me.lblDateTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(14, 18)
        Me.lblDateTime.TabIndex = 15162
        Me.lblDateTime.Text = "-"
        Me.lblDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'ProgBar
        '
        Me.ProgBar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProgBar.BackColor = System.Drawing.SystemColors.Control
        Me.ProgBar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.ProgBar.Location = New System.Drawing.Point(473, 790)
        Me.ProgBar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ProgBar.MarqueeAnimationSpeed = 10000
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(667, 18)
        Me.ProgBar.Step = 0
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgBar.TabIndex = 15164
        Me.ProgBar.Visible = False
        '
        'lblSaveQuit
        '
        Me.lblSaveQuit.AutoSize = True
        Me.lblSaveQuit.BackColor = System.Drawing.Color.Transparent
        Me.lblSaveQuit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaveQuit.ForeColor = System.Drawing.Color.White
        Me.lblSaveQuit.Location = New System.Drawing.Point(615, 789)
        Me.lblSaveQuit.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSaveQuit.Name = "lblSaveQuit"
        Me.lblSaveQuit.Size = New System.Drawing.Size(205, 18)
        Me.lblSaveQuit.TabIndex = 15165
        Me.lblSaveQuit.Text = "F2 >> Save     Esc >> Quit"
        Me.lblSaveQuit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ShortcutUniverse
        '
        Me.ShortcutUniverse.AutoSize = True
        Me.ShortcutUniverse.BackColor = System.Drawing.Color.Transparent
        Me.ShortcutUniverse.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShortcutUniverse.ForeColor = System.Drawing.Color.White
        Me.ShortcutUniverse.Location = New System.Drawing.Point(4, 38)
        Me.ShortcutUniverse.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ShortcutUniverse.Name = "ShortcutUniverse"
        Me.ShortcutUniverse.Size = New System.Drawing.Size(186, 24)
        Me.ShortcutUniverse.TabIndex = 15166
        Me.ShortcutUniverse.Text = "ShortcutUniverse"
        Me.ShortcutUniverse.Visible = False
        '
        'lblRowColumn
        '
        Me.lblRowColumn.AutoSize = True
        Me.lblRowColumn.BackColor = System.Drawing.Color.Transparent
        Me.lblRowColumn.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblRowColumn.ForeColor = System.Drawing.Color.White
        Me.lblRowColumn.Location = New System.Drawing.Point(4, 791)
        Me.lblRowColumn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRowColumn.Name = "lblRowColumn"
        Me.lblRowColumn.Size = New System.Drawing.Size(18, 18)
        Me.lblRowColumn.TabIndex = 15167
        Me.lblRowColumn.Text = "_"
        Me.lblRowColumn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMovePos
        '
        Me.lblMovePos.AutoSize = True
        Me.lblMovePos.Location = New System.Drawing.Point(1489, 791)
        Me.lblMovePos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMovePos.Name = "lblMovePos"
        Me.lblMovePos.Size = New System.Drawing.Size(80, 17)
        Me.lblMovePos.TabIndex = 15168
        Me.lblMovePos.Text = "lblMovePos"
        Me.lblMovePos.Visible = False
        '
        'txtMovePos
        '
        Me.txtMovePos.Location = New System.Drawing.Point(1580, 786)
        Me.txtMovePos.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMovePos.Name = "txtMovePos"
        Me.txtMovePos.Size = New System.Drawing.Size(59, 22)
        Me.txtMovePos.TabIndex = 15169
        Me.txtMovePos.Text = "txtMovePos"
        Me.txtMovePos.Visible = False
        '
        'txtMovePosValue
        '
        Me.txtMovePosValue.Location = New System.Drawing.Point(1421, 790)
        Me.txtMovePosValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMovePosValue.Name = "txtMovePosValue"
        Me.txtMovePosValue.Size = New System.Drawing.Size(59, 22)
        Me.txtMovePosValue.TabIndex = 15170
        Me.txtMovePosValue.Text = "sample"
        Me.txtMovePosValue.Visible = False
        '
        'txtMovePosWidth
        '
        Me.txtMovePosWidth.Location = New System.Drawing.Point(1353, 790)
        Me.txtMovePosWidth.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMovePosWidth.Name = "txtMovePosWidth"
        Me.txtMovePosWidth.Size = New System.Drawing.Size(59, 22)
        Me.txtMovePosWidth.TabIndex = 15171
        Me.txtMovePosWidth.Text = "20"
        Me.txtMovePosWidth.Visible = False
        '
        'lblMainMenu
        '
        Me.lblMainMenu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMainMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMainMenu.ForeColor = System.Drawing.Color.Black
        Me.lblMainMenu.Location = New System.Drawing.Point(1520, 25)
        Me.lblMainMenu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMainMenu.Name = "lblMainMenu"
        Me.lblMainMenu.Size = New System.Drawing.Size(186, 33)
        Me.lblMainMenu.TabIndex = 15173
        Me.lblMainMenu.Text = "  <<   Main Menu"
        Me.lblMainMenu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMainMenu.Visible = False
        '
        'lblWaitVchSaving
        '
        Me.lblWaitVchSaving.AutoSize = True
        Me.lblWaitVchSaving.BackColor = System.Drawing.Color.Transparent
        Me.lblWaitVchSaving.ForeColor = System.Drawing.Color.Blue
        Me.lblWaitVchSaving.Location = New System.Drawing.Point(469, 791)
        Me.lblWaitVchSaving.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWaitVchSaving.Name = "lblWaitVchSaving"
        Me.lblWaitVchSaving.Size = New System.Drawing.Size(219, 17)
        Me.lblWaitVchSaving.TabIndex = 15174
        Me.lblWaitVchSaving.Text = "Wait For Another Voucher Saving"
        Me.lblWaitVchSaving.Visible = False
        '
        'KPBackScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.lblWaitVchSaving)
        Me.Controls.Add(Me.lblMainMenu)
        Me.Controls.Add(Me.txtMovePosWidth)
        Me.Controls.Add(Me.txtMovePosValue)
        Me.Controls.Add(Me.txtMovePos)
        Me.Controls.Add(Me.lblMovePos)
        Me.Controls.Add(Me.lblRowColumn)
        Me.Controls.Add(Me.ShortcutUniverse)
        Me.Controls.Add(Me.ProgBar)
        Me.Controls.Add(Me.lblSaveQuit)
        Me.Controls.Add(Me.lblDateTime)
        Me.Controls.Add(Me.lblTitleItmGrp)
        Me.Controls.Add(Me.lblTitleSeries)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lbl_Short28)
        Me.Controls.Add(Me.lbl_Short27)
        Me.Controls.Add(Me.lbl_Short26)
        Me.Controls.Add(Me.lbl_Short25)
        Me.Controls.Add(Me.lbl_Short24)
        Me.Controls.Add(Me.lbl_Short23)
        Me.Controls.Add(Me.lbl_Short22)
        Me.Controls.Add(Me.lbl_Short21)
        Me.Controls.Add(Me.lbl_Short20)
        Me.Controls.Add(Me.lbl_Short19)
        Me.Controls.Add(Me.lbl_Short18)
        Me.Controls.Add(Me.lbl_Short17)
        Me.Controls.Add(Me.lbl_Short16)
        Me.Controls.Add(Me.lbl_Short15)
        Me.Controls.Add(Me.lbl_Short14)
        Me.Controls.Add(Me.lbl_Short13)
        Me.Controls.Add(Me.lbl_Short12)
        Me.Controls.Add(Me.lbl_Short11)
        Me.Controls.Add(Me.lbl_Short10)
        Me.Controls.Add(Me.lbl_Short9)
        Me.Controls.Add(Me.lbl_Short8)
        Me.Controls.Add(Me.lbl_Short7)
        Me.Controls.Add(Me.lbl_Short6)
        Me.Controls.Add(Me.lbl_Short5)
        Me.Controls.Add(Me.lbl_Short4)
        Me.Controls.Add(Me.lbl_Short3)
        Me.Controls.Add(Me.lbl_Short2)
        Me.Controls.Add(Me.lbl_Short1)
        Me.Controls.Add(Me.lblMinimize)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblCalculator)
        Me.Controls.Add(Me.BottomGrp)
        Me.Controls.Add(Me.TopGrpBox)
        Me.Controls.Add(Me.LeftGrpBox)
        Me.Controls.Add(Me.BackGroundScreen)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "KPBackScreen"
        Me.Size = New System.Drawing.Size(1707, 815)
        CType(Me.BottomGrp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftGrpBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopGrpBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BackGroundScreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TopGrpBox As System.Windows.Forms.PictureBox
    Friend WithEvents BackGroundScreen As System.Windows.Forms.PictureBox
    Friend WithEvents LeftGrpBox As System.Windows.Forms.PictureBox
    Friend WithEvents BottomGrp As System.Windows.Forms.PictureBox
    Friend WithEvents lblCalculator As System.Windows.Forms.Label
    Friend WithEvents lblMinimize As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblTitleSeries As System.Windows.Forms.Label
    Friend WithEvents lbl_Short1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short3 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short4 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short5 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short10 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short9 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short8 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short7 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short6 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short15 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short14 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short13 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short12 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short11 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short20 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short19 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short18 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short17 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short16 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short25 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short24 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short23 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short22 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short21 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short28 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short27 As System.Windows.Forms.Label
    Friend WithEvents lbl_Short26 As System.Windows.Forms.Label
    Friend WithEvents lblTitleItmGrp As System.Windows.Forms.Label
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblSaveQuit As System.Windows.Forms.Label
    Friend WithEvents ShortcutUniverse As System.Windows.Forms.Label
    Friend WithEvents lblRowColumn As System.Windows.Forms.Label
    Friend WithEvents lblMovePos As System.Windows.Forms.Label
    Friend WithEvents txtMovePos As System.Windows.Forms.TextBox
    Friend WithEvents txtMovePosValue As System.Windows.Forms.TextBox
    Friend WithEvents txtMovePosWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblMainMenu As System.Windows.Forms.Label
    Friend WithEvents lblWaitVchSaving As System.Windows.Forms.Label

End Class
