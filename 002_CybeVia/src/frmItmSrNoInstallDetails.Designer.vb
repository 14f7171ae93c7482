<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItmSrNoInstallDetails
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtItemName = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblSaleDate = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtUnit = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.txtSerialNo = New CybeVia.KPListDefault()
        Me.txtInstallDate = New CybeVia.KPTextBox()
        Me.txtWarrantyDate = New CybeVia.KPTextBox()
        Me.txtDealerName = New CybeVia.KPListBox()
        Me.txtCustomerName = New CybeVia.KPTextBox()
        Me.txtAdd1 = New CybeVia.KPTextBox()
        Me.txtAdd2 = New CybeVia.KPTextBox()
        Me.txtAdd3 = New CybeVia.KPTextBox()
        Me.txtAdd4 = New CybeVia.KPTextBox()
        Me.txtCity = New CybeVia.KPListBox()
        Me.txtState = New CybeVia.KPListBox()
        Me.txtCountry = New CybeVia.KPListBox()
        Me.txtPincode = New CybeVia.KPTextBox()
        Me.txtMobileNo = New CybeVia.KPTextBox()
        Me.txtWhatsappNo = New CybeVia.KPTextBox()
        Me.txtEmailId = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 278)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 16)
        Me.Label3.TabIndex = 15037
        Me.Label3.Text = "Address Line 2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 305)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 16)
        Me.Label1.TabIndex = 15039
        Me.Label1.Text = "Address Line 3"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 332)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 16)
        Me.Label2.TabIndex = 15041
        Me.Label2.Text = "Address Line 4"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 470)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 15043
        Me.Label4.Text = "Mobile Number"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(365, 470)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(165, 16)
        Me.Label5.TabIndex = 15045
        Me.Label5.Text = "Whatsapp Mobile Number"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 442)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 16)
        Me.Label6.TabIndex = 15047
        Me.Label6.Text = "Pincode"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(20, 498)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 16)
        Me.Label7.TabIndex = 15049
        Me.Label7.Text = "Email ID"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(20, 96)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 16)
        Me.Label10.TabIndex = 15055
        Me.Label10.Text = "Installation Date"
        '
        'txtItemName
        '
        Me.txtItemName.AutoSize = True
        Me.txtItemName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemName.Location = New System.Drawing.Point(150, 177)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(71, 16)
        Me.txtItemName.TabIndex = 15056
        Me.txtItemName.Text = "Item Detail"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(20, 416)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 16)
        Me.Label12.TabIndex = 15057
        Me.Label12.Text = "Country"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(20, 46)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 16)
        Me.Label13.TabIndex = 15058
        Me.Label13.Text = "Serial Number"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(20, 177)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(73, 16)
        Me.Label14.TabIndex = 15059
        Me.Label14.Text = "Item Name"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(20, 389)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(39, 16)
        Me.Label15.TabIndex = 15060
        Me.Label15.Text = "State"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(20, 361)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(30, 16)
        Me.Label16.TabIndex = 15061
        Me.Label16.Text = "City"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(20, 122)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(115, 16)
        Me.Label17.TabIndex = 15063
        Me.Label17.Text = "Warranty Till Date"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(20, 226)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(105, 16)
        Me.Label18.TabIndex = 15065
        Me.Label18.Text = "Customer Name"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(20, 253)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(97, 16)
        Me.Label19.TabIndex = 15067
        Me.Label19.Text = "Address Line 1"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(20, 72)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(68, 16)
        Me.Label20.TabIndex = 15072
        Me.Label20.Text = "Sale Date"
        '
        'lblSaleDate
        '
        Me.lblSaleDate.AutoSize = True
        Me.lblSaleDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaleDate.Location = New System.Drawing.Point(150, 72)
        Me.lblSaleDate.Name = "lblSaleDate"
        Me.lblSaleDate.Size = New System.Drawing.Size(72, 16)
        Me.lblSaleDate.TabIndex = 15073
        Me.lblSaleDate.Text = "06-04-2021"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(20, 151)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(89, 16)
        Me.Label22.TabIndex = 15074
        Me.Label22.Text = "Dealer Name"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(20, 201)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(31, 16)
        Me.Label23.TabIndex = 15076
        Me.Label23.Text = "Unit"
        '
        'txtUnit
        '
        Me.txtUnit.AutoSize = True
        Me.txtUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnit.Location = New System.Drawing.Point(150, 201)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(34, 16)
        Me.txtUnit.TabIndex = 15077
        Me.txtUnit.Text = "Unit "
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(270, 530)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 16
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(369, 530)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(93, 23)
        Me.cmdQuit.TabIndex = 17
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'txtSerialNo
        '
        Me.txtSerialNo.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialNo.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtSerialNo.Location = New System.Drawing.Point(150, 43)
        Me.txtSerialNo.Name = "txtSerialNo"
        Me.txtSerialNo.Size = New System.Drawing.Size(209, 22)
        Me.txtSerialNo.TabIndex = 0
        Me.txtSerialNo.TextControl = ""
        Me.txtSerialNo.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtSerialNo.TextListHeight = 114
        '
        'txtInstallDate
        '
        Me.txtInstallDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtInstallDate.Location = New System.Drawing.Point(150, 93)
        Me.txtInstallDate.Name = "txtInstallDate"
        Me.txtInstallDate.Size = New System.Drawing.Size(106, 22)
        Me.txtInstallDate.TabIndex = 1
        Me.txtInstallDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtInstallDate.TextControl = "06-04-2021"
        Me.txtInstallDate.TextDecimalLen = 2
        Me.txtInstallDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtInstallDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtInstallDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtInstallDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtInstallDate.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtInstallDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtInstallDate.TextMaxLength = 100
        Me.txtInstallDate.TextPasswordChar = Nothing
        '
        'txtWarrantyDate
        '
        Me.txtWarrantyDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWarrantyDate.Location = New System.Drawing.Point(150, 120)
        Me.txtWarrantyDate.Name = "txtWarrantyDate"
        Me.txtWarrantyDate.Size = New System.Drawing.Size(106, 22)
        Me.txtWarrantyDate.TabIndex = 2
        Me.txtWarrantyDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWarrantyDate.TextControl = "06-04-2021"
        Me.txtWarrantyDate.TextDecimalLen = 2
        Me.txtWarrantyDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWarrantyDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtWarrantyDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWarrantyDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWarrantyDate.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtWarrantyDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWarrantyDate.TextMaxLength = 100
        Me.txtWarrantyDate.TextPasswordChar = Nothing
        '
        'txtDealerName
        '
        Me.txtDealerName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtDealerName.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtDealerName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtDealerName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtDealerName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtDealerName.Location = New System.Drawing.Point(150, 148)
        Me.txtDealerName.Name = "txtDealerName"
        Me.txtDealerName.Size = New System.Drawing.Size(400, 22)
        Me.txtDealerName.TabIndex = 3
        Me.txtDealerName.TextControl = ""
        Me.txtDealerName.TextListHeight = 114
        Me.txtDealerName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDealerName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtCustomerName
        '
        Me.txtCustomerName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCustomerName.Location = New System.Drawing.Point(150, 224)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(400, 22)
        Me.txtCustomerName.TabIndex = 4
        Me.txtCustomerName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCustomerName.TextControl = ""
        Me.txtCustomerName.TextDecimalLen = 2
        Me.txtCustomerName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCustomerName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCustomerName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCustomerName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCustomerName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCustomerName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCustomerName.TextMaxLength = 50
        Me.txtCustomerName.TextPasswordChar = Nothing
        '
        'txtAdd1
        '
        Me.txtAdd1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd1.Location = New System.Drawing.Point(150, 250)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(400, 22)
        Me.txtAdd1.TabIndex = 5
        Me.txtAdd1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd1.TextControl = ""
        Me.txtAdd1.TextDecimalLen = 2
        Me.txtAdd1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd1.TextMaxLength = 50
        Me.txtAdd1.TextPasswordChar = Nothing
        '
        'txtAdd2
        '
        Me.txtAdd2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd2.Location = New System.Drawing.Point(150, 276)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(400, 22)
        Me.txtAdd2.TabIndex = 6
        Me.txtAdd2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd2.TextControl = ""
        Me.txtAdd2.TextDecimalLen = 2
        Me.txtAdd2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd2.TextMaxLength = 50
        Me.txtAdd2.TextPasswordChar = Nothing
        '
        'txtAdd3
        '
        Me.txtAdd3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd3.Location = New System.Drawing.Point(150, 303)
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(400, 22)
        Me.txtAdd3.TabIndex = 7
        Me.txtAdd3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd3.TextControl = ""
        Me.txtAdd3.TextDecimalLen = 2
        Me.txtAdd3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd3.TextMaxLength = 50
        Me.txtAdd3.TextPasswordChar = Nothing
        '
        'txtAdd4
        '
        Me.txtAdd4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd4.Location = New System.Drawing.Point(150, 330)
        Me.txtAdd4.Name = "txtAdd4"
        Me.txtAdd4.Size = New System.Drawing.Size(400, 22)
        Me.txtAdd4.TabIndex = 8
        Me.txtAdd4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAdd4.TextControl = ""
        Me.txtAdd4.TextDecimalLen = 2
        Me.txtAdd4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdd4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAdd4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAdd4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAdd4.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtAdd4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAdd4.TextMaxLength = 50
        Me.txtAdd4.TextPasswordChar = Nothing
        '
        'txtCity
        '
        Me.txtCity.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCity.ListLoadType = CybeVia.ListLoadType.City
        Me.txtCity.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCity.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCity.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCity.Location = New System.Drawing.Point(150, 358)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(209, 22)
        Me.txtCity.TabIndex = 9
        Me.txtCity.TextControl = ""
        Me.txtCity.TextListHeight = 114
        Me.txtCity.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCity.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtState
        '
        Me.txtState.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtState.ListLoadType = CybeVia.ListLoadType.State
        Me.txtState.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtState.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtState.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtState.Location = New System.Drawing.Point(150, 386)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(209, 22)
        Me.txtState.TabIndex = 10
        Me.txtState.TextControl = ""
        Me.txtState.TextListHeight = 114
        Me.txtState.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtState.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtCountry
        '
        Me.txtCountry.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtCountry.ListLoadType = CybeVia.ListLoadType.Country
        Me.txtCountry.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtCountry.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCountry.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCountry.Location = New System.Drawing.Point(150, 413)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(209, 22)
        Me.txtCountry.TabIndex = 11
        Me.txtCountry.TextControl = ""
        Me.txtCountry.TextListHeight = 114
        Me.txtCountry.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCountry.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtPincode
        '
        Me.txtPincode.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPincode.Location = New System.Drawing.Point(150, 440)
        Me.txtPincode.Name = "txtPincode"
        Me.txtPincode.Size = New System.Drawing.Size(209, 22)
        Me.txtPincode.TabIndex = 12
        Me.txtPincode.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPincode.TextControl = ""
        Me.txtPincode.TextDecimalLen = 2
        Me.txtPincode.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPincode.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPincode.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPincode.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPincode.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPincode.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPincode.TextMaxLength = 50
        Me.txtPincode.TextPasswordChar = Nothing
        '
        'txtMobileNo
        '
        Me.txtMobileNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtMobileNo.Location = New System.Drawing.Point(150, 468)
        Me.txtMobileNo.Name = "txtMobileNo"
        Me.txtMobileNo.Size = New System.Drawing.Size(209, 22)
        Me.txtMobileNo.TabIndex = 13
        Me.txtMobileNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtMobileNo.TextControl = ""
        Me.txtMobileNo.TextDecimalLen = 2
        Me.txtMobileNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMobileNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtMobileNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtMobileNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtMobileNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtMobileNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtMobileNo.TextMaxLength = 50
        Me.txtMobileNo.TextPasswordChar = Nothing
        '
        'txtWhatsappNo
        '
        Me.txtWhatsappNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtWhatsappNo.Location = New System.Drawing.Point(532, 467)
        Me.txtWhatsappNo.Name = "txtWhatsappNo"
        Me.txtWhatsappNo.Size = New System.Drawing.Size(209, 22)
        Me.txtWhatsappNo.TabIndex = 14
        Me.txtWhatsappNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtWhatsappNo.TextControl = ""
        Me.txtWhatsappNo.TextDecimalLen = 2
        Me.txtWhatsappNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtWhatsappNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtWhatsappNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtWhatsappNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtWhatsappNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtWhatsappNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtWhatsappNo.TextMaxLength = 50
        Me.txtWhatsappNo.TextPasswordChar = Nothing
        '
        'txtEmailId
        '
        Me.txtEmailId.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEmailId.Location = New System.Drawing.Point(150, 496)
        Me.txtEmailId.Name = "txtEmailId"
        Me.txtEmailId.Size = New System.Drawing.Size(400, 22)
        Me.txtEmailId.TabIndex = 15
        Me.txtEmailId.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEmailId.TextControl = ""
        Me.txtEmailId.TextDecimalLen = 2
        Me.txtEmailId.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEmailId.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEmailId.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEmailId.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEmailId.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtEmailId.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEmailId.TextMaxLength = 80
        Me.txtEmailId.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(4, 27)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(756, 550)
        Me.KpGroup1.TabIndex = 15035
        Me.KpGroup1.TabStop = False
        Me.KpGroup1.TextControl = ""
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(1, 1)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 15034
        Me.KpBackScreen1.TabStop = False
        '
        'frmItmSrNoInstallDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1282, 684)
        Me.Controls.Add(Me.txtSerialNo)
        Me.Controls.Add(Me.txtInstallDate)
        Me.Controls.Add(Me.txtWarrantyDate)
        Me.Controls.Add(Me.txtDealerName)
        Me.Controls.Add(Me.txtCustomerName)
        Me.Controls.Add(Me.txtAdd1)
        Me.Controls.Add(Me.txtAdd2)
        Me.Controls.Add(Me.txtAdd3)
        Me.Controls.Add(Me.txtAdd4)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.txtPincode)
        Me.Controls.Add(Me.txtMobileNo)
        Me.Controls.Add(Me.txtWhatsappNo)
        Me.Controls.Add(Me.txtEmailId)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.lblSaleDate)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtItemName)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmItmSrNoInstallDetails"
        Me.ShowInTaskbar = False
        Me.Text = "frmItmSrNoInstallDetails"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents txtAdd2 As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAdd3 As CybeVia.KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAdd4 As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMobileNo As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtWhatsappNo As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPincode As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEmailId As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtInstallDate As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtItemName As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtWarrantyDate As CybeVia.KPTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerName As CybeVia.KPTextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtAdd1 As CybeVia.KPTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtSerialNo As CybeVia.KPListDefault
    Friend WithEvents txtCity As CybeVia.KPListBox
    Friend WithEvents txtState As CybeVia.KPListBox
    Friend WithEvents txtCountry As CybeVia.KPListBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblSaleDate As System.Windows.Forms.Label
    Friend WithEvents txtDealerName As CybeVia.KPListBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtUnit As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
End Class
