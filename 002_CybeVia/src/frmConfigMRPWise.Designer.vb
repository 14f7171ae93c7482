<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigMRPWise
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
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtSP3Name = New CybeVia.KPTextBox()
        Me.txtSP2Name = New CybeVia.KPTextBox()
        Me.txtSP1Name = New CybeVia.KPTextBox()
        Me.txtPriceFld = New CybeVia.KPTextBox()
        Me.txtGroupMRPSale = New CybeVia.KPTextBox()
        Me.txtShowMRPZeroQty = New CybeVia.KPTextBox()
        Me.txtMainSaleMRP = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.txtPromptSalePrice = New CybeVia.KPTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(412, 16)
        Me.Label6.TabIndex = 15189
        Me.Label6.Text = "Show Same MRP, Separate Sales Price as Consolidated in Reports"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 188)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(421, 16)
        Me.Label5.TabIndex = 15188
        Me.Label5.Text = "Show Same MRP, Separate Sales Price as Consolidated in Vouchers"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(442, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15185
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(191, 16)
        Me.Label3.TabIndex = 15184
        Me.Label3.Text = "MRP - Wise Detail Options"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(188, 236)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(226, 16)
        Me.Label1.TabIndex = 15181
        Me.Label1.Text = "Maintain Sales Price Along with MRP"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(470, 22)
        Me.Label2.TabIndex = 15183
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(383, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 16)
        Me.Label8.TabIndex = 15397
        Me.Label8.Text = "(Max. 3)"
        Me.Label8.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(216, 16)
        Me.Label7.TabIndex = 15398
        Me.Label7.Text = "No. Of Sales Price Fields Required"
        Me.Label7.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Enabled = False
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(10, 135)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(120, 16)
        Me.Label31.TabIndex = 15456
        Me.Label31.Text = "Sale Price 3 Name"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Enabled = False
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(10, 109)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(120, 16)
        Me.Label30.TabIndex = 15455
        Me.Label30.Text = "Sale Price 2 Name"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Enabled = False
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(10, 84)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(120, 16)
        Me.Label29.TabIndex = 15454
        Me.Label29.Text = "Sale Price 1 Name"
        '
        'txtSP3Name
        '
        Me.txtSP3Name.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSP3Name.Location = New System.Drawing.Point(198, 135)
        Me.txtSP3Name.Name = "txtSP3Name"
        Me.txtSP3Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP3Name.TabIndex = 4
        Me.txtSP3Name.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSP3Name.TextControl = "Sale Price 3"
        Me.txtSP3Name.TextDecimalLen = 2
        Me.txtSP3Name.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSP3Name.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSP3Name.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP3Name.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSP3Name.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSP3Name.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSP3Name.TextMaxLength = 20
        Me.txtSP3Name.TextPasswordChar = Nothing
        Me.txtSP3Name.Visible = False
        '
        'txtSP2Name
        '
        Me.txtSP2Name.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSP2Name.Location = New System.Drawing.Point(198, 109)
        Me.txtSP2Name.Name = "txtSP2Name"
        Me.txtSP2Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP2Name.TabIndex = 3
        Me.txtSP2Name.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSP2Name.TextControl = "Sale Price 2"
        Me.txtSP2Name.TextDecimalLen = 2
        Me.txtSP2Name.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSP2Name.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSP2Name.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP2Name.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSP2Name.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSP2Name.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSP2Name.TextMaxLength = 20
        Me.txtSP2Name.TextPasswordChar = Nothing
        Me.txtSP2Name.Visible = False
        '
        'txtSP1Name
        '
        Me.txtSP1Name.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSP1Name.Location = New System.Drawing.Point(198, 84)
        Me.txtSP1Name.Name = "txtSP1Name"
        Me.txtSP1Name.Size = New System.Drawing.Size(264, 22)
        Me.txtSP1Name.TabIndex = 2
        Me.txtSP1Name.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSP1Name.TextControl = "Sale Price 1"
        Me.txtSP1Name.TextDecimalLen = 2
        Me.txtSP1Name.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSP1Name.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSP1Name.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSP1Name.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSP1Name.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSP1Name.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSP1Name.TextMaxLength = 20
        Me.txtSP1Name.TextPasswordChar = Nothing
        Me.txtSP1Name.Visible = False
        '
        'txtPriceFld
        '
        Me.txtPriceFld.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPriceFld.Location = New System.Drawing.Point(440, 56)
        Me.txtPriceFld.Name = "txtPriceFld"
        Me.txtPriceFld.Size = New System.Drawing.Size(22, 22)
        Me.txtPriceFld.TabIndex = 1
        Me.txtPriceFld.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPriceFld.TextControl = "1"
        Me.txtPriceFld.TextDecimalLen = 2
        Me.txtPriceFld.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPriceFld.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPriceFld.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPriceFld.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPriceFld.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtPriceFld.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPriceFld.TextMaxLength = 1
        Me.txtPriceFld.TextPasswordChar = Nothing
        Me.txtPriceFld.Visible = False
        '
        'txtGroupMRPSale
        '
        Me.txtGroupMRPSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGroupMRPSale.Location = New System.Drawing.Point(440, 212)
        Me.txtGroupMRPSale.Name = "txtGroupMRPSale"
        Me.txtGroupMRPSale.Size = New System.Drawing.Size(22, 22)
        Me.txtGroupMRPSale.TabIndex = 7
        Me.txtGroupMRPSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGroupMRPSale.TextControl = "N"
        Me.txtGroupMRPSale.TextDecimalLen = 2
        Me.txtGroupMRPSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtGroupMRPSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGroupMRPSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGroupMRPSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGroupMRPSale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtGroupMRPSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGroupMRPSale.TextMaxLength = 0
        Me.txtGroupMRPSale.TextPasswordChar = Nothing
        '
        'txtShowMRPZeroQty
        '
        Me.txtShowMRPZeroQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowMRPZeroQty.Location = New System.Drawing.Point(440, 185)
        Me.txtShowMRPZeroQty.Name = "txtShowMRPZeroQty"
        Me.txtShowMRPZeroQty.Size = New System.Drawing.Size(22, 22)
        Me.txtShowMRPZeroQty.TabIndex = 6
        Me.txtShowMRPZeroQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowMRPZeroQty.TextControl = "N"
        Me.txtShowMRPZeroQty.TextDecimalLen = 2
        Me.txtShowMRPZeroQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowMRPZeroQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowMRPZeroQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowMRPZeroQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowMRPZeroQty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowMRPZeroQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowMRPZeroQty.TextMaxLength = 0
        Me.txtShowMRPZeroQty.TextPasswordChar = Nothing
        '
        'txtMainSaleMRP
        '
        Me.txtMainSaleMRP.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMainSaleMRP.Location = New System.Drawing.Point(440, 30)
        Me.txtMainSaleMRP.Name = "txtMainSaleMRP"
        Me.txtMainSaleMRP.Size = New System.Drawing.Size(22, 22)
        Me.txtMainSaleMRP.TabIndex = 0
        Me.txtMainSaleMRP.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMainSaleMRP.TextControl = "N"
        Me.txtMainSaleMRP.TextDecimalLen = 2
        Me.txtMainSaleMRP.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMainSaleMRP.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMainSaleMRP.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMainSaleMRP.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMainSaleMRP.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtMainSaleMRP.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMainSaleMRP.TextMaxLength = 0
        Me.txtMainSaleMRP.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.KpGroup1.Location = New System.Drawing.Point(2, 2)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(472, 302)
        Me.KpGroup1.TabIndex = 15182
        Me.KpGroup1.TextControl = ""
        '
        'txtPromptSalePrice
        '
        Me.txtPromptSalePrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPromptSalePrice.Location = New System.Drawing.Point(439, 160)
        Me.txtPromptSalePrice.Name = "txtPromptSalePrice"
        Me.txtPromptSalePrice.Size = New System.Drawing.Size(22, 22)
        Me.txtPromptSalePrice.TabIndex = 5
        Me.txtPromptSalePrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPromptSalePrice.TextControl = "N"
        Me.txtPromptSalePrice.TextDecimalLen = 2
        Me.txtPromptSalePrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPromptSalePrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPromptSalePrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPromptSalePrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPromptSalePrice.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPromptSalePrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPromptSalePrice.TextMaxLength = 0
        Me.txtPromptSalePrice.TextPasswordChar = Nothing
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(12, 163)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(236, 16)
        Me.Label21.TabIndex = 15458
        Me.Label21.Text = "Prompt to Select Price List in Vouchers"
        '
        'frmConfigMRPWise
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(476, 305)
        Me.Controls.Add(Me.txtPromptSalePrice)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtSP3Name)
        Me.Controls.Add(Me.txtSP2Name)
        Me.Controls.Add(Me.txtSP1Name)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPriceFld)
        Me.Controls.Add(Me.txtGroupMRPSale)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtShowMRPZeroQty)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtMainSaleMRP)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigMRPWise"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigMRPWise"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtGroupMRPSale As KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtShowMRPZeroQty As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtMainSaleMRP As KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPriceFld As KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSP3Name As KPTextBox
    Friend WithEvents txtSP2Name As KPTextBox
    Friend WithEvents txtSP1Name As KPTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtPromptSalePrice As KPTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
