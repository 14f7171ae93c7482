<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigSalePurChallan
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
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPickChallanPrice = New CybeVia.KPListDefault()
        Me.txtDNBeforeSale = New CybeVia.KPTextBox()
        Me.txtDNAfterSale = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.txtSalesWOChallan = New CybeVia.KPTextBox()
        Me.txtSaleRetWOChallan = New CybeVia.KPTextBox()
        Me.txtSkipPriceSaleChallan = New CybeVia.KPTextBox()
        Me.txtAutoCreateReference = New CybeVia.KPTextBox()
        Me.txtShowPendingChallan = New CybeVia.KPTextBox()
        Me.txtPurRetWOChallan = New CybeVia.KPTextBox()
        Me.txtSkipDefPricePurChallan = New CybeVia.KPTextBox()
        Me.txtPurchaseWOChallan = New CybeVia.KPTextBox()
        Me.txtRistrictChalaAfterSalePurchase = New CybeVia.KPTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(311, 103)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(286, 20)
        Me.Label13.TabIndex = 15212
        Me.Label13.Text = "Restrict Purc. Return without Challan"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 38)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(309, 20)
        Me.Label12.TabIndex = 15211
        Me.Label12.Text = "Picking Criteria For Pending References"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 233)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(314, 20)
        Me.Label11.TabIndex = 15210
        Me.Label11.Text = "While Picking Challan, Price to be picked"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 198)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(311, 20)
        Me.Label10.TabIndex = 15209
        Me.Label10.Text = "Show Pending Challan Till Voucher Date"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 167)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(312, 20)
        Me.Label9.TabIndex = 15208
        Me.Label9.Text = "Auto Create / Adjust Challan References"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(311, 137)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(293, 20)
        Me.Label8.TabIndex = 15207
        Me.Label8.Text = "Skip default price in Purchase Challan"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 137)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(255, 20)
        Me.Label7.TabIndex = 15206
        Me.Label7.Text = "Skip default price in Sale Challan"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 103)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(280, 20)
        Me.Label6.TabIndex = 15205
        Me.Label6.Text = "Restrict Sale Return without Challan"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(301, 71)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(263, 20)
        Me.Label5.TabIndex = 15204
        Me.Label5.Text = "Restrict Purchase without Challan"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(689, 2)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 15201
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(315, 423)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 71)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(234, 20)
        Me.Label1.TabIndex = 15197
        Me.Label1.Text = "Restrict Sales without Challan"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(13, 332)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(221, 20)
        Me.Label14.TabIndex = 15214
        Me.Label14.Text = "Delivery Notes Before Sales"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(13, 364)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(207, 20)
        Me.Label15.TabIndex = 15216
        Me.Label15.Text = "Delivery Notes After Sales"
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 455)
        Me.PictureBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(717, 25)
        Me.PictureBottom.TabIndex = 15398
        Me.PictureBottom.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Margin = New System.Windows.Forms.Padding(4)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(717, 25)
        Me.lblp.TabIndex = 15397
        Me.lblp.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(717, 480)
        Me.PictureBox1.TabIndex = 15399
        Me.PictureBox1.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(16, 455)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(693, 23)
        Me.lblBottom.TabIndex = 15401
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(8, 2)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(673, 21)
        Me.lblTitle.TabIndex = 15400
        Me.lblTitle.Text = "Options for Challan"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 268)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(319, 20)
        Me.Label2.TabIndex = 15405
        Me.Label2.Text = "Show Item Wise Pending References List"
        '
        'txtPickChallanPrice
        '
        Me.txtPickChallanPrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPickChallanPrice.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtPickChallanPrice.Location = New System.Drawing.Point(365, 229)
        Me.txtPickChallanPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPickChallanPrice.Name = "txtPickChallanPrice"
        Me.txtPickChallanPrice.Size = New System.Drawing.Size(311, 27)
        Me.txtPickChallanPrice.TabIndex = 6
        Me.txtPickChallanPrice.TextControl = ""
        Me.txtPickChallanPrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPickChallanPrice.TextListHeight = 114
        '
        'txtDNBeforeSale
        '
        Me.txtDNBeforeSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDNBeforeSale.Location = New System.Drawing.Point(517, 328)
        Me.txtDNBeforeSale.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDNBeforeSale.Name = "txtDNBeforeSale"
        Me.txtDNBeforeSale.Size = New System.Drawing.Size(29, 27)
        Me.txtDNBeforeSale.TabIndex = 9
        Me.txtDNBeforeSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDNBeforeSale.TextControl = "N"
        Me.txtDNBeforeSale.TextDecimalLen = 2
        Me.txtDNBeforeSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDNBeforeSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDNBeforeSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDNBeforeSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDNBeforeSale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDNBeforeSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDNBeforeSale.TextMaxLength = 0
        Me.txtDNBeforeSale.TextPasswordChar = Nothing
        '
        'txtDNAfterSale
        '
        Me.txtDNAfterSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDNAfterSale.Location = New System.Drawing.Point(517, 360)
        Me.txtDNAfterSale.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDNAfterSale.Name = "txtDNAfterSale"
        Me.txtDNAfterSale.Size = New System.Drawing.Size(29, 27)
        Me.txtDNAfterSale.TabIndex = 10
        Me.txtDNAfterSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDNAfterSale.TextControl = "N"
        Me.txtDNAfterSale.TextDecimalLen = 2
        Me.txtDNAfterSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDNAfterSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDNAfterSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDNAfterSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDNAfterSale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtDNAfterSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDNAfterSale.TextMaxLength = 0
        Me.txtDNAfterSale.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(517, 265)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(31, 32)
        Me.KpTextBox1.TabIndex = 7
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
        'txtSalesWOChallan
        '
        Me.txtSalesWOChallan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSalesWOChallan.Location = New System.Drawing.Point(517, 68)
        Me.txtSalesWOChallan.Margin = New System.Windows.Forms.Padding(5)
        Me.txtSalesWOChallan.Name = "txtSalesWOChallan"
        Me.txtSalesWOChallan.Size = New System.Drawing.Size(29, 27)
        Me.txtSalesWOChallan.TabIndex = 1
        Me.txtSalesWOChallan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSalesWOChallan.TextControl = "N"
        Me.txtSalesWOChallan.TextDecimalLen = 2
        Me.txtSalesWOChallan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSalesWOChallan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSalesWOChallan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSalesWOChallan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSalesWOChallan.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSalesWOChallan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSalesWOChallan.TextMaxLength = 0
        Me.txtSalesWOChallan.TextPasswordChar = Nothing
        '
        'txtSaleRetWOChallan
        '
        Me.txtSaleRetWOChallan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSaleRetWOChallan.Location = New System.Drawing.Point(517, 100)
        Me.txtSaleRetWOChallan.Margin = New System.Windows.Forms.Padding(5)
        Me.txtSaleRetWOChallan.Name = "txtSaleRetWOChallan"
        Me.txtSaleRetWOChallan.Size = New System.Drawing.Size(29, 27)
        Me.txtSaleRetWOChallan.TabIndex = 2
        Me.txtSaleRetWOChallan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSaleRetWOChallan.TextControl = "N"
        Me.txtSaleRetWOChallan.TextDecimalLen = 2
        Me.txtSaleRetWOChallan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSaleRetWOChallan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSaleRetWOChallan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSaleRetWOChallan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSaleRetWOChallan.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSaleRetWOChallan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSaleRetWOChallan.TextMaxLength = 0
        Me.txtSaleRetWOChallan.TextPasswordChar = Nothing
        '
        'txtSkipPriceSaleChallan
        '
        Me.txtSkipPriceSaleChallan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSkipPriceSaleChallan.Location = New System.Drawing.Point(517, 133)
        Me.txtSkipPriceSaleChallan.Margin = New System.Windows.Forms.Padding(5)
        Me.txtSkipPriceSaleChallan.Name = "txtSkipPriceSaleChallan"
        Me.txtSkipPriceSaleChallan.Size = New System.Drawing.Size(29, 27)
        Me.txtSkipPriceSaleChallan.TabIndex = 3
        Me.txtSkipPriceSaleChallan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSkipPriceSaleChallan.TextControl = "N"
        Me.txtSkipPriceSaleChallan.TextDecimalLen = 2
        Me.txtSkipPriceSaleChallan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSkipPriceSaleChallan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSkipPriceSaleChallan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSkipPriceSaleChallan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSkipPriceSaleChallan.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSkipPriceSaleChallan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSkipPriceSaleChallan.TextMaxLength = 0
        Me.txtSkipPriceSaleChallan.TextPasswordChar = Nothing
        '
        'txtAutoCreateReference
        '
        Me.txtAutoCreateReference.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAutoCreateReference.Location = New System.Drawing.Point(517, 164)
        Me.txtAutoCreateReference.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAutoCreateReference.Name = "txtAutoCreateReference"
        Me.txtAutoCreateReference.Size = New System.Drawing.Size(29, 27)
        Me.txtAutoCreateReference.TabIndex = 4
        Me.txtAutoCreateReference.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAutoCreateReference.TextControl = "N"
        Me.txtAutoCreateReference.TextDecimalLen = 2
        Me.txtAutoCreateReference.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAutoCreateReference.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAutoCreateReference.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAutoCreateReference.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAutoCreateReference.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAutoCreateReference.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAutoCreateReference.TextMaxLength = 0
        Me.txtAutoCreateReference.TextPasswordChar = Nothing
        '
        'txtShowPendingChallan
        '
        Me.txtShowPendingChallan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowPendingChallan.Location = New System.Drawing.Point(517, 194)
        Me.txtShowPendingChallan.Margin = New System.Windows.Forms.Padding(5)
        Me.txtShowPendingChallan.Name = "txtShowPendingChallan"
        Me.txtShowPendingChallan.Size = New System.Drawing.Size(29, 27)
        Me.txtShowPendingChallan.TabIndex = 5
        Me.txtShowPendingChallan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowPendingChallan.TextControl = "N"
        Me.txtShowPendingChallan.TextDecimalLen = 2
        Me.txtShowPendingChallan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowPendingChallan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowPendingChallan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowPendingChallan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowPendingChallan.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowPendingChallan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowPendingChallan.TextMaxLength = 0
        Me.txtShowPendingChallan.TextPasswordChar = Nothing
        '
        'txtPurRetWOChallan
        '
        Me.txtPurRetWOChallan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurRetWOChallan.Location = New System.Drawing.Point(605, 100)
        Me.txtPurRetWOChallan.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPurRetWOChallan.Name = "txtPurRetWOChallan"
        Me.txtPurRetWOChallan.Size = New System.Drawing.Size(29, 27)
        Me.txtPurRetWOChallan.TabIndex = 2
        Me.txtPurRetWOChallan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurRetWOChallan.TextControl = "N"
        Me.txtPurRetWOChallan.TextDecimalLen = 2
        Me.txtPurRetWOChallan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurRetWOChallan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPurRetWOChallan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurRetWOChallan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPurRetWOChallan.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPurRetWOChallan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurRetWOChallan.TextMaxLength = 0
        Me.txtPurRetWOChallan.TextPasswordChar = Nothing
        '
        'txtSkipDefPricePurChallan
        '
        Me.txtSkipDefPricePurChallan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSkipDefPricePurChallan.Location = New System.Drawing.Point(621, 133)
        Me.txtSkipDefPricePurChallan.Margin = New System.Windows.Forms.Padding(5)
        Me.txtSkipDefPricePurChallan.Name = "txtSkipDefPricePurChallan"
        Me.txtSkipDefPricePurChallan.Size = New System.Drawing.Size(29, 27)
        Me.txtSkipDefPricePurChallan.TabIndex = 3
        Me.txtSkipDefPricePurChallan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSkipDefPricePurChallan.TextControl = "N"
        Me.txtSkipDefPricePurChallan.TextDecimalLen = 2
        Me.txtSkipDefPricePurChallan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSkipDefPricePurChallan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSkipDefPricePurChallan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSkipDefPricePurChallan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSkipDefPricePurChallan.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSkipDefPricePurChallan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSkipDefPricePurChallan.TextMaxLength = 0
        Me.txtSkipDefPricePurChallan.TextPasswordChar = Nothing
        '
        'txtPurchaseWOChallan
        '
        Me.txtPurchaseWOChallan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPurchaseWOChallan.Location = New System.Drawing.Point(579, 71)
        Me.txtPurchaseWOChallan.Margin = New System.Windows.Forms.Padding(5)
        Me.txtPurchaseWOChallan.Name = "txtPurchaseWOChallan"
        Me.txtPurchaseWOChallan.Size = New System.Drawing.Size(29, 27)
        Me.txtPurchaseWOChallan.TabIndex = 1
        Me.txtPurchaseWOChallan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPurchaseWOChallan.TextControl = "N"
        Me.txtPurchaseWOChallan.TextDecimalLen = 2
        Me.txtPurchaseWOChallan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPurchaseWOChallan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPurchaseWOChallan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPurchaseWOChallan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPurchaseWOChallan.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtPurchaseWOChallan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPurchaseWOChallan.TextMaxLength = 0
        Me.txtPurchaseWOChallan.TextPasswordChar = Nothing
        '
        'txtRistrictChalaAfterSalePurchase
        '
        Me.txtRistrictChalaAfterSalePurchase.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRistrictChalaAfterSalePurchase.Location = New System.Drawing.Point(517, 296)
        Me.txtRistrictChalaAfterSalePurchase.Margin = New System.Windows.Forms.Padding(5)
        Me.txtRistrictChalaAfterSalePurchase.Name = "txtRistrictChalaAfterSalePurchase"
        Me.txtRistrictChalaAfterSalePurchase.Size = New System.Drawing.Size(29, 27)
        Me.txtRistrictChalaAfterSalePurchase.TabIndex = 8
        Me.txtRistrictChalaAfterSalePurchase.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRistrictChalaAfterSalePurchase.TextControl = "N"
        Me.txtRistrictChalaAfterSalePurchase.TextDecimalLen = 2
        Me.txtRistrictChalaAfterSalePurchase.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRistrictChalaAfterSalePurchase.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRistrictChalaAfterSalePurchase.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRistrictChalaAfterSalePurchase.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRistrictChalaAfterSalePurchase.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRistrictChalaAfterSalePurchase.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRistrictChalaAfterSalePurchase.TextMaxLength = 0
        Me.txtRistrictChalaAfterSalePurchase.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 300)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(312, 20)
        Me.Label3.TabIndex = 15407
        Me.Label3.Text = "Restirct Challan Modification After Sales"
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault1.Location = New System.Drawing.Point(373, 32)
        Me.KpListDefault1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(296, 28)
        Me.KpListDefault1.TabIndex = 0
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'frmConfigSalePurChallan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(717, 480)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.txtPurchaseWOChallan)
        Me.Controls.Add(Me.txtPurRetWOChallan)
        Me.Controls.Add(Me.txtSkipDefPricePurChallan)
        Me.Controls.Add(Me.txtSalesWOChallan)
        Me.Controls.Add(Me.txtSaleRetWOChallan)
        Me.Controls.Add(Me.txtSkipPriceSaleChallan)
        Me.Controls.Add(Me.txtAutoCreateReference)
        Me.Controls.Add(Me.txtShowPendingChallan)
        Me.Controls.Add(Me.txtPickChallanPrice)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.txtRistrictChalaAfterSalePurchase)
        Me.Controls.Add(Me.txtDNBeforeSale)
        Me.Controls.Add(Me.txtDNAfterSale)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmConfigSalePurChallan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigSalePurChallan"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPurRetWOChallan As CybeVia.KPTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSaleRetWOChallan As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtShowPendingChallan As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAutoCreateReference As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSkipDefPricePurChallan As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSkipPriceSaleChallan As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPickChallanPrice As CybeVia.KPListDefault
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPurchaseWOChallan As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtSalesWOChallan As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDNBeforeSale As CybeVia.KPTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDNAfterSale As CybeVia.KPTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRistrictChalaAfterSalePurchase As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault1 As KPListDefault
End Class
