<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigSalePurchQuotOrder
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
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtParty = New CybeVia.KPTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtItem = New CybeVia.KPTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtQty = New CybeVia.KPTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPrice = New CybeVia.KPTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSalesMan = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPartyList = New CybeVia.KPListDefault()
        Me.txtItemList = New CybeVia.KPListDefault()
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
        Me.PictureBox1.Size = New System.Drawing.Size(420, 216)
        Me.PictureBox1.TabIndex = 15388
        Me.PictureBox1.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 195)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(420, 21)
        Me.PictureBottom.TabIndex = 15400
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(420, 21)
        Me.lblp.TabIndex = 15399
        Me.lblp.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(395, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15402
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(12, 196)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(401, 19)
        Me.lblBottom.TabIndex = 15404
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(2, 3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(391, 17)
        Me.lblTitle.TabIndex = 15403
        Me.lblTitle.Text = "Config Open Sale Quotation"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(164, 170)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'txtParty
        '
        Me.txtParty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtParty.Location = New System.Drawing.Point(209, 25)
        Me.txtParty.Name = "txtParty"
        Me.txtParty.Size = New System.Drawing.Size(23, 26)
        Me.txtParty.TabIndex = 0
        Me.txtParty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtParty.TextControl = "N"
        Me.txtParty.TextDecimalLen = 2
        Me.txtParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtParty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtParty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtParty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtParty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtParty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtParty.TextMaxLength = 0
        Me.txtParty.TextPasswordChar = Nothing
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 15406
        Me.Label2.Text = "Allow Variable Party"
        '
        'txtItem
        '
        Me.txtItem.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItem.Location = New System.Drawing.Point(209, 51)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(23, 26)
        Me.txtItem.TabIndex = 2
        Me.txtItem.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItem.TextControl = "N"
        Me.txtItem.TextDecimalLen = 2
        Me.txtItem.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItem.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItem.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItem.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItem.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItem.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItem.TextMaxLength = 0
        Me.txtItem.TextPasswordChar = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 16)
        Me.Label1.TabIndex = 15408
        Me.Label1.Text = "Allow Variable Item"
        '
        'txtQty
        '
        Me.txtQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtQty.Location = New System.Drawing.Point(209, 78)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(23, 26)
        Me.txtQty.TabIndex = 4
        Me.txtQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtQty.TextControl = "N"
        Me.txtQty.TextDecimalLen = 2
        Me.txtQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtQty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtQty.TextMaxLength = 0
        Me.txtQty.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(197, 16)
        Me.Label3.TabIndex = 15410
        Me.Label3.Text = "Allow Tolerance in Item Quantity"
        '
        'txtPrice
        '
        Me.txtPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrice.Location = New System.Drawing.Point(209, 103)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(23, 26)
        Me.txtPrice.TabIndex = 5
        Me.txtPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrice.TextControl = "N"
        Me.txtPrice.TextDecimalLen = 2
        Me.txtPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrice.TextMaxLength = 0
        Me.txtPrice.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 16)
        Me.Label5.TabIndex = 15412
        Me.Label5.Text = "Allow Variable Parameter"
        '
        'txtSalesMan
        '
        Me.txtSalesMan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalesMan.Location = New System.Drawing.Point(209, 129)
        Me.txtSalesMan.Name = "txtSalesMan"
        Me.txtSalesMan.Size = New System.Drawing.Size(23, 26)
        Me.txtSalesMan.TabIndex = 6
        Me.txtSalesMan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSalesMan.TextControl = "N"
        Me.txtSalesMan.TextDecimalLen = 2
        Me.txtSalesMan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesMan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSalesMan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalesMan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSalesMan.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSalesMan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalesMan.TextMaxLength = 0
        Me.txtSalesMan.TextPasswordChar = Nothing
        Me.txtSalesMan.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(159, 16)
        Me.Label6.TabIndex = 15414
        Me.Label6.Text = "Enable Broker/Salesman"
        Me.Label6.Visible = False
        '
        'txtPartyList
        '
        Me.txtPartyList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartyList.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtPartyList.Location = New System.Drawing.Point(234, 25)
        Me.txtPartyList.Name = "txtPartyList"
        Me.txtPartyList.Size = New System.Drawing.Size(182, 24)
        Me.txtPartyList.TabIndex = 1
        Me.txtPartyList.TextControl = ""
        Me.txtPartyList.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPartyList.TextListHeight = 114
        '
        'txtItemList
        '
        Me.txtItemList.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemList.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtItemList.Location = New System.Drawing.Point(234, 51)
        Me.txtItemList.Name = "txtItemList"
        Me.txtItemList.Size = New System.Drawing.Size(182, 24)
        Me.txtItemList.TabIndex = 3
        Me.txtItemList.TextControl = ""
        Me.txtItemList.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtItemList.TextListHeight = 114
        '
        'frmConfigSalePurchQuotOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 216)
        Me.Controls.Add(Me.txtItemList)
        Me.Controls.Add(Me.txtPartyList)
        Me.Controls.Add(Me.txtSalesMan)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtParty)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigSalePurchQuotOrder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigSalePurchQuotOrder"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtParty As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtItem As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtQty As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPrice As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSalesMan As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPartyList As CybeVia.KPListDefault
    Friend WithEvents txtItemList As CybeVia.KPListDefault
End Class
