<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DollarForm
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TopGrpBox = New System.Windows.Forms.GroupBox
        Me.BottomGrp = New System.Windows.Forms.GroupBox
        Me.ProgBar = New System.Windows.Forms.ProgressBar
        Me.lblFormInfo = New System.Windows.Forms.Label
        Me.LeftGrpBox = New System.Windows.Forms.GroupBox
        Me.lblShortCut = New System.Windows.Forms.Label
        Me.lblCalculator = New System.Windows.Forms.Label
        Me.lblShrt25 = New System.Windows.Forms.Label
        Me.lblShrt24 = New System.Windows.Forms.Label
        Me.lblShrt23 = New System.Windows.Forms.Label
        Me.lblShrt22 = New System.Windows.Forms.Label
        Me.lblShrt21 = New System.Windows.Forms.Label
        Me.lblShrt20 = New System.Windows.Forms.Label
        Me.lblShrt19 = New System.Windows.Forms.Label
        Me.lblShrt18 = New System.Windows.Forms.Label
        Me.lblShrt17 = New System.Windows.Forms.Label
        Me.lblShrt16 = New System.Windows.Forms.Label
        Me.lblShrt15 = New System.Windows.Forms.Label
        Me.lblShrt14 = New System.Windows.Forms.Label
        Me.lblShrt13 = New System.Windows.Forms.Label
        Me.lblShrt12 = New System.Windows.Forms.Label
        Me.lblShrt11 = New System.Windows.Forms.Label
        Me.lblShrt10 = New System.Windows.Forms.Label
        Me.lblShrt9 = New System.Windows.Forms.Label
        Me.lblShrt8 = New System.Windows.Forms.Label
        Me.lblShrt7 = New System.Windows.Forms.Label
        Me.lblShrt6 = New System.Windows.Forms.Label
        Me.lblShrt5 = New System.Windows.Forms.Label
        Me.lblShrt4 = New System.Windows.Forms.Label
        Me.lblShrt3 = New System.Windows.Forms.Label
        Me.lblShrt2 = New System.Windows.Forms.Label
        Me.lblShrt1 = New System.Windows.Forms.Label
        Me.BottomGrp.SuspendLayout()
        Me.LeftGrpBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'TopGrpBox
        '
        Me.TopGrpBox.Location = New System.Drawing.Point(3, 3)
        Me.TopGrpBox.Name = "TopGrpBox"
        Me.TopGrpBox.Size = New System.Drawing.Size(1159, 32)
        Me.TopGrpBox.TabIndex = 7
        Me.TopGrpBox.TabStop = False
        '
        'BottomGrp
        '
        Me.BottomGrp.Controls.Add(Me.ProgBar)
        Me.BottomGrp.Controls.Add(Me.lblFormInfo)
        Me.BottomGrp.Location = New System.Drawing.Point(3, 641)
        Me.BottomGrp.Name = "BottomGrp"
        Me.BottomGrp.Size = New System.Drawing.Size(1165, 28)
        Me.BottomGrp.TabIndex = 6
        Me.BottomGrp.TabStop = False
        '
        'ProgBar
        '
        Me.ProgBar.Location = New System.Drawing.Point(293, 5)
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(438, 23)
        Me.ProgBar.TabIndex = 4
        Me.ProgBar.Visible = False
        '
        'lblFormInfo
        '
        Me.lblFormInfo.BackColor = System.Drawing.Color.Silver
        Me.lblFormInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormInfo.Location = New System.Drawing.Point(7, 10)
        Me.lblFormInfo.Name = "lblFormInfo"
        Me.lblFormInfo.Size = New System.Drawing.Size(873, 16)
        Me.lblFormInfo.TabIndex = 3
        Me.lblFormInfo.Text = "Company --> Open Company"
        Me.lblFormInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LeftGrpBox
        '
        Me.LeftGrpBox.Controls.Add(Me.lblShortCut)
        Me.LeftGrpBox.Controls.Add(Me.lblCalculator)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt25)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt24)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt23)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt22)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt21)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt20)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt19)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt18)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt17)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt16)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt15)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt14)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt13)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt12)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt11)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt10)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt9)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt8)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt7)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt6)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt5)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt4)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt3)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt2)
        Me.LeftGrpBox.Controls.Add(Me.lblShrt1)
        Me.LeftGrpBox.Location = New System.Drawing.Point(1168, 3)
        Me.LeftGrpBox.Name = "LeftGrpBox"
        Me.LeftGrpBox.Size = New System.Drawing.Size(109, 647)
        Me.LeftGrpBox.TabIndex = 8
        Me.LeftGrpBox.TabStop = False
        '
        'lblShortCut
        '
        Me.lblShortCut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShortCut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortCut.Location = New System.Drawing.Point(0, 6)
        Me.lblShortCut.Name = "lblShortCut"
        Me.lblShortCut.Size = New System.Drawing.Size(109, 25)
        Me.lblShortCut.TabIndex = 26
        Me.lblShortCut.Text = "Shortcut Keys"
        Me.lblShortCut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCalculator
        '
        Me.lblCalculator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCalculator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalculator.Location = New System.Drawing.Point(0, 627)
        Me.lblCalculator.Name = "lblCalculator"
        Me.lblCalculator.Size = New System.Drawing.Size(109, 20)
        Me.lblCalculator.TabIndex = 25
        Me.lblCalculator.Text = "F10   Calculator"
        Me.lblCalculator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblShrt25
        '
        Me.lblShrt25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt25.Enabled = False
        Me.lblShrt25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt25.Location = New System.Drawing.Point(5, 566)
        Me.lblShrt25.Name = "lblShrt25"
        Me.lblShrt25.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt25.TabIndex = 24
        Me.lblShrt25.Text = "&F1 Add Account"
        Me.lblShrt25.Visible = False
        '
        'lblShrt24
        '
        Me.lblShrt24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt24.Enabled = False
        Me.lblShrt24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt24.Location = New System.Drawing.Point(6, 544)
        Me.lblShrt24.Name = "lblShrt24"
        Me.lblShrt24.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt24.TabIndex = 23
        Me.lblShrt24.Text = "&F1 Add Account"
        Me.lblShrt24.Visible = False
        '
        'lblShrt23
        '
        Me.lblShrt23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt23.Enabled = False
        Me.lblShrt23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt23.Location = New System.Drawing.Point(6, 522)
        Me.lblShrt23.Name = "lblShrt23"
        Me.lblShrt23.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt23.TabIndex = 22
        Me.lblShrt23.Text = "&F1 Add Account"
        Me.lblShrt23.Visible = False
        '
        'lblShrt22
        '
        Me.lblShrt22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt22.Enabled = False
        Me.lblShrt22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt22.Location = New System.Drawing.Point(6, 500)
        Me.lblShrt22.Name = "lblShrt22"
        Me.lblShrt22.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt22.TabIndex = 21
        Me.lblShrt22.Text = "&F1 Add Account"
        Me.lblShrt22.Visible = False
        '
        'lblShrt21
        '
        Me.lblShrt21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt21.Enabled = False
        Me.lblShrt21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt21.Location = New System.Drawing.Point(5, 478)
        Me.lblShrt21.Name = "lblShrt21"
        Me.lblShrt21.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt21.TabIndex = 20
        Me.lblShrt21.Text = "&F1 Add Account"
        Me.lblShrt21.Visible = False
        '
        'lblShrt20
        '
        Me.lblShrt20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt20.Enabled = False
        Me.lblShrt20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt20.Location = New System.Drawing.Point(6, 455)
        Me.lblShrt20.Name = "lblShrt20"
        Me.lblShrt20.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt20.TabIndex = 19
        Me.lblShrt20.Text = "&F1 Add Account"
        Me.lblShrt20.Visible = False
        '
        'lblShrt19
        '
        Me.lblShrt19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt19.Enabled = False
        Me.lblShrt19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt19.Location = New System.Drawing.Point(6, 433)
        Me.lblShrt19.Name = "lblShrt19"
        Me.lblShrt19.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt19.TabIndex = 18
        Me.lblShrt19.Text = "&F1 Add Account"
        Me.lblShrt19.Visible = False
        '
        'lblShrt18
        '
        Me.lblShrt18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt18.Enabled = False
        Me.lblShrt18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt18.Location = New System.Drawing.Point(6, 411)
        Me.lblShrt18.Name = "lblShrt18"
        Me.lblShrt18.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt18.TabIndex = 17
        Me.lblShrt18.Text = "&F1 Add Account"
        Me.lblShrt18.Visible = False
        '
        'lblShrt17
        '
        Me.lblShrt17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt17.Enabled = False
        Me.lblShrt17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt17.Location = New System.Drawing.Point(6, 389)
        Me.lblShrt17.Name = "lblShrt17"
        Me.lblShrt17.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt17.TabIndex = 16
        Me.lblShrt17.Text = "&F1 Add Account"
        Me.lblShrt17.Visible = False
        '
        'lblShrt16
        '
        Me.lblShrt16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt16.Enabled = False
        Me.lblShrt16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt16.Location = New System.Drawing.Point(6, 367)
        Me.lblShrt16.Name = "lblShrt16"
        Me.lblShrt16.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt16.TabIndex = 15
        Me.lblShrt16.Text = "&F1 Add Account"
        Me.lblShrt16.Visible = False
        '
        'lblShrt15
        '
        Me.lblShrt15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt15.Enabled = False
        Me.lblShrt15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt15.Location = New System.Drawing.Point(6, 345)
        Me.lblShrt15.Name = "lblShrt15"
        Me.lblShrt15.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt15.TabIndex = 14
        Me.lblShrt15.Text = "&I Item Summary"
        Me.lblShrt15.Visible = False
        '
        'lblShrt14
        '
        Me.lblShrt14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt14.Enabled = False
        Me.lblShrt14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt14.Location = New System.Drawing.Point(6, 324)
        Me.lblShrt14.Name = "lblShrt14"
        Me.lblShrt14.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt14.TabIndex = 13
        Me.lblShrt14.Text = "&I Item Ledger"
        Me.lblShrt14.Visible = False
        '
        'lblShrt13
        '
        Me.lblShrt13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt13.Enabled = False
        Me.lblShrt13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt13.Location = New System.Drawing.Point(6, 301)
        Me.lblShrt13.Name = "lblShrt13"
        Me.lblShrt13.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt13.TabIndex = 12
        Me.lblShrt13.Text = "&L Acc. Ledger"
        Me.lblShrt13.Visible = False
        '
        'lblShrt12
        '
        Me.lblShrt12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt12.Enabled = False
        Me.lblShrt12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt12.Location = New System.Drawing.Point(6, 278)
        Me.lblShrt12.Name = "lblShrt12"
        Me.lblShrt12.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt12.TabIndex = 11
        Me.lblShrt12.Text = "&A Acc.Summary"
        Me.lblShrt12.Visible = False
        '
        'lblShrt11
        '
        Me.lblShrt11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt11.Enabled = False
        Me.lblShrt11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt11.Location = New System.Drawing.Point(6, 256)
        Me.lblShrt11.Name = "lblShrt11"
        Me.lblShrt11.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt11.TabIndex = 10
        Me.lblShrt11.Text = "&S Stock Status"
        Me.lblShrt11.Visible = False
        '
        'lblShrt10
        '
        Me.lblShrt10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt10.Enabled = False
        Me.lblShrt10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt10.Location = New System.Drawing.Point(6, 234)
        Me.lblShrt10.Name = "lblShrt10"
        Me.lblShrt10.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt10.TabIndex = 9
        Me.lblShrt10.Text = "&T Trial Balance"
        Me.lblShrt10.Visible = False
        '
        'lblShrt9
        '
        Me.lblShrt9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt9.Enabled = False
        Me.lblShrt9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt9.Location = New System.Drawing.Point(6, 212)
        Me.lblShrt9.Name = "lblShrt9"
        Me.lblShrt9.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt9.TabIndex = 8
        Me.lblShrt9.Text = "&B Balance Sheet"
        Me.lblShrt9.Visible = False
        '
        'lblShrt8
        '
        Me.lblShrt8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt8.Enabled = False
        Me.lblShrt8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt8.Location = New System.Drawing.Point(5, 190)
        Me.lblShrt8.Name = "lblShrt8"
        Me.lblShrt8.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt8.TabIndex = 7
        Me.lblShrt8.Text = "&F9 Add Purchase"
        Me.lblShrt8.Visible = False
        '
        'lblShrt7
        '
        Me.lblShrt7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt7.Enabled = False
        Me.lblShrt7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt7.Location = New System.Drawing.Point(5, 168)
        Me.lblShrt7.Name = "lblShrt7"
        Me.lblShrt7.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt7.TabIndex = 6
        Me.lblShrt7.Text = "&F8 Add Sales"
        Me.lblShrt7.Visible = False
        '
        'lblShrt6
        '
        Me.lblShrt6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt6.Enabled = False
        Me.lblShrt6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt6.Location = New System.Drawing.Point(5, 146)
        Me.lblShrt6.Name = "lblShrt6"
        Me.lblShrt6.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt6.TabIndex = 5
        Me.lblShrt6.Text = "&F7 Add Journal"
        Me.lblShrt6.Visible = False
        '
        'lblShrt5
        '
        Me.lblShrt5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt5.Enabled = False
        Me.lblShrt5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt5.Location = New System.Drawing.Point(5, 124)
        Me.lblShrt5.Name = "lblShrt5"
        Me.lblShrt5.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt5.TabIndex = 4
        Me.lblShrt5.Text = "&F6 Add Receipt"
        Me.lblShrt5.Visible = False
        '
        'lblShrt4
        '
        Me.lblShrt4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt4.Enabled = False
        Me.lblShrt4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt4.Location = New System.Drawing.Point(5, 101)
        Me.lblShrt4.Name = "lblShrt4"
        Me.lblShrt4.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt4.TabIndex = 3
        Me.lblShrt4.Text = "&F5 Add Payment"
        Me.lblShrt4.Visible = False
        '
        'lblShrt3
        '
        Me.lblShrt3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt3.Enabled = False
        Me.lblShrt3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt3.Location = New System.Drawing.Point(5, 79)
        Me.lblShrt3.Name = "lblShrt3"
        Me.lblShrt3.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt3.TabIndex = 2
        Me.lblShrt3.Text = "&F3 Add Voucher"
        Me.lblShrt3.Visible = False
        '
        'lblShrt2
        '
        Me.lblShrt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt2.Enabled = False
        Me.lblShrt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt2.Location = New System.Drawing.Point(5, 57)
        Me.lblShrt2.Name = "lblShrt2"
        Me.lblShrt2.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt2.TabIndex = 1
        Me.lblShrt2.Text = "&F2 Add Item"
        Me.lblShrt2.Visible = False
        '
        'lblShrt1
        '
        Me.lblShrt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShrt1.Enabled = False
        Me.lblShrt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShrt1.Location = New System.Drawing.Point(5, 35)
        Me.lblShrt1.Name = "lblShrt1"
        Me.lblShrt1.Size = New System.Drawing.Size(98, 20)
        Me.lblShrt1.TabIndex = 0
        Me.lblShrt1.Text = "&F1 Add Account"
        Me.lblShrt1.Visible = False
        '
        'DollarForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.LeftGrpBox)
        Me.Controls.Add(Me.TopGrpBox)
        Me.Controls.Add(Me.BottomGrp)
        Me.Name = "DollarForm"
        Me.Size = New System.Drawing.Size(1280, 780)
        Me.BottomGrp.ResumeLayout(False)
        Me.LeftGrpBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TopGrpBox As System.Windows.Forms.GroupBox
    Friend WithEvents BottomGrp As System.Windows.Forms.GroupBox
    Friend WithEvents lblFormInfo As System.Windows.Forms.Label
    Friend WithEvents LeftGrpBox As System.Windows.Forms.GroupBox
    Friend WithEvents lblShortCut As System.Windows.Forms.Label
    Friend WithEvents lblCalculator As System.Windows.Forms.Label
    Friend WithEvents lblShrt25 As System.Windows.Forms.Label
    Friend WithEvents lblShrt24 As System.Windows.Forms.Label
    Friend WithEvents lblShrt23 As System.Windows.Forms.Label
    Friend WithEvents lblShrt22 As System.Windows.Forms.Label
    Friend WithEvents lblShrt21 As System.Windows.Forms.Label
    Friend WithEvents lblShrt20 As System.Windows.Forms.Label
    Friend WithEvents lblShrt19 As System.Windows.Forms.Label
    Friend WithEvents lblShrt18 As System.Windows.Forms.Label
    Friend WithEvents lblShrt17 As System.Windows.Forms.Label
    Friend WithEvents lblShrt16 As System.Windows.Forms.Label
    Friend WithEvents lblShrt15 As System.Windows.Forms.Label
    Friend WithEvents lblShrt14 As System.Windows.Forms.Label
    Friend WithEvents lblShrt13 As System.Windows.Forms.Label
    Friend WithEvents lblShrt12 As System.Windows.Forms.Label
    Friend WithEvents lblShrt11 As System.Windows.Forms.Label
    Friend WithEvents lblShrt10 As System.Windows.Forms.Label
    Friend WithEvents lblShrt9 As System.Windows.Forms.Label
    Friend WithEvents lblShrt8 As System.Windows.Forms.Label
    Friend WithEvents lblShrt7 As System.Windows.Forms.Label
    Friend WithEvents lblShrt6 As System.Windows.Forms.Label
    Friend WithEvents lblShrt5 As System.Windows.Forms.Label
    Friend WithEvents lblShrt4 As System.Windows.Forms.Label
    Friend WithEvents lblShrt3 As System.Windows.Forms.Label
    Friend WithEvents lblShrt2 As System.Windows.Forms.Label
    Friend WithEvents lblShrt1 As System.Windows.Forms.Label
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar

End Class
