<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItmDeficiency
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
        Me.TopGrpBox = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdquit = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtItemsList = New CybeVia.KPListDefault()
        Me.txtMasterFld = New CybeVia.KPListDefault()
        Me.txtDefItemMaster = New CybeVia.KPListDefault()
        Me.txtDefPer = New CybeVia.KPListDefault()
        Me.txtSeriesList = New CybeVia.KPListDefault()
        Me.txtOrderItm = New CybeVia.KPListDefault()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(0, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(525, 307)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TopGrpBox
        '
        Me.TopGrpBox.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TopGrpBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopGrpBox.Location = New System.Drawing.Point(0, 0)
        Me.TopGrpBox.Name = "TopGrpBox"
        Me.TopGrpBox.Size = New System.Drawing.Size(525, 22)
        Me.TopGrpBox.TabIndex = 15154
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(504, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15156
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(6, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(184, 16)
        Me.lblTitle.TabIndex = 15157
        Me.lblTitle.Text = "Generate Purchase Order"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.TabIndex = 15171
        Me.Label2.Text = "Percentage"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 17)
        Me.Label1.TabIndex = 15176
        Me.Label1.Text = "Generate Purchase Order for"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 17)
        Me.Label3.TabIndex = 15178
        Me.Label3.Text = "Pick Field"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(148, 17)
        Me.Label5.TabIndex = 15181
        Me.Label5.Text = "Select Voucher Series"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(192, 276)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 5
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdquit
        '
        Me.cmdquit.Location = New System.Drawing.Point(282, 276)
        Me.cmdquit.Name = "cmdquit"
        Me.cmdquit.Size = New System.Drawing.Size(75, 23)
        Me.cmdquit.TabIndex = 6
        Me.cmdquit.Text = "Quit"
        Me.cmdquit.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(294, 17)
        Me.Label6.TabIndex = 15185
        Me.Label6.Text = "Select Qty. as per Deficieny/Item Master Filed"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(14, 182)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(182, 17)
        Me.Label7.TabIndex = 15186
        Me.Label7.Text = "Orders to be generated for "
        '
        'txtItemsList
        '
        Me.txtItemsList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemsList.ListLoadType = CybeVia.ListLoadType.[AccCategory]
        Me.txtItemsList.Location = New System.Drawing.Point(313, 31)
        Me.txtItemsList.Name = "txtItemsList"
        Me.txtItemsList.Size = New System.Drawing.Size(200, 22)
        Me.txtItemsList.TabIndex = 0
        Me.txtItemsList.TextControl = ""
        Me.txtItemsList.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtItemsList.TextListHeight = 114
        '
        'txtMasterFld
        '
        Me.txtMasterFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMasterFld.ListLoadType = CybeVia.ListLoadType.[AccCategory]
        Me.txtMasterFld.Location = New System.Drawing.Point(313, 105)
        Me.txtMasterFld.Name = "txtMasterFld"
        Me.txtMasterFld.Size = New System.Drawing.Size(200, 22)
        Me.txtMasterFld.TabIndex = 2
        Me.txtMasterFld.TextControl = ""
        Me.txtMasterFld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMasterFld.TextListHeight = 114
        '
        'txtDefItemMaster
        '
        Me.txtDefItemMaster.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefItemMaster.ListLoadType = CybeVia.ListLoadType.[AccCategory]
        Me.txtDefItemMaster.Location = New System.Drawing.Point(313, 69)
        Me.txtDefItemMaster.Name = "txtDefItemMaster"
        Me.txtDefItemMaster.Size = New System.Drawing.Size(200, 22)
        Me.txtDefItemMaster.TabIndex = 1
        Me.txtDefItemMaster.TextControl = ""
        Me.txtDefItemMaster.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefItemMaster.TextListHeight = 114
        '
        'txtDefPer
        '
        Me.txtDefPer.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefPer.ListLoadType = CybeVia.ListLoadType.[AccCategory]
        Me.txtDefPer.Location = New System.Drawing.Point(313, 105)
        Me.txtDefPer.Name = "txtDefPer"
        Me.txtDefPer.Size = New System.Drawing.Size(200, 22)
        Me.txtDefPer.TabIndex = 2
        Me.txtDefPer.TextControl = ""
        Me.txtDefPer.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtDefPer.TextListHeight = 114
        '
        'txtSeriesList
        '
        Me.txtSeriesList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSeriesList.ListLoadType = CybeVia.ListLoadType.[AccDealerType]
        Me.txtSeriesList.Location = New System.Drawing.Point(313, 146)
        Me.txtSeriesList.Name = "txtSeriesList"
        Me.txtSeriesList.Size = New System.Drawing.Size(200, 22)
        Me.txtSeriesList.TabIndex = 3
        Me.txtSeriesList.TextControl = ""
        Me.txtSeriesList.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSeriesList.TextListHeight = 114
        '
        'txtOrderItm
        '
        Me.txtOrderItm.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrderItm.ListLoadType = CybeVia.ListLoadType.[AccCategory]
        Me.txtOrderItm.Location = New System.Drawing.Point(313, 182)
        Me.txtOrderItm.Name = "txtOrderItm"
        Me.txtOrderItm.Size = New System.Drawing.Size(200, 22)
        Me.txtOrderItm.TabIndex = 4
        Me.txtOrderItm.TextControl = ""
        Me.txtOrderItm.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtOrderItm.TextListHeight = 114
        '
        'frmItmDeficiency
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(525, 311)
        Me.Controls.Add(Me.txtItemsList)
        Me.Controls.Add(Me.txtMasterFld)
        Me.Controls.Add(Me.txtDefItemMaster)
        Me.Controls.Add(Me.txtDefPer)
        Me.Controls.Add(Me.txtSeriesList)
        Me.Controls.Add(Me.txtOrderItm)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdquit)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TopGrpBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmItmDeficiency"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmItmDeficiency"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TopGrpBox As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdquit As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtOrderItm As KPListDefault
    Friend WithEvents txtSeriesList As KPListDefault
    Friend WithEvents txtDefPer As KPListDefault
    Friend WithEvents txtItemsList As KPListDefault
    Friend WithEvents txtDefItemMaster As KPListDefault
    Friend WithEvents txtMasterFld As KPListDefault

End Class
