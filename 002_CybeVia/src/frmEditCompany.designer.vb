Partial Class frmEditCompany
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabVATGST = New System.Windows.Forms.TabPage()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.lblAcess = New System.Windows.Forms.Label()
        Me.lblCess = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblCurChar = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblBooks = New System.Windows.Forms.Label()
        Me.lblFYear = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.lblShortName = New System.Windows.Forms.Label()
        Me.lblPrintName = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblMinimize = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.BackPic = New System.Windows.Forms.PictureBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabCurrency = New System.Windows.Forms.TabPage()
        Me.Next3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblTanNo = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabTDSTCS = New System.Windows.Forms.TabPage()
        Me.Next2 = New System.Windows.Forms.Button()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.lblPayer = New System.Windows.Forms.Label()
        Me.lblEduSheTDS = New System.Windows.Forms.Label()
        Me.lblTDSTCScircle = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtAuthentication = New CybeVia.KPTextBox()
        Me.txtFax = New CybeVia.KPTextBox()
        Me.txtAdd1 = New CybeVia.KPTextBox()
        Me.txtPrintName = New CybeVia.KPTextBox()
        Me.txtShortName = New CybeVia.KPTextBox()
        Me.txtCountry = New CybeVia.KPListBox()
        Me.txtState = New CybeVia.KPListBox()
        Me.txtFYBegin = New CybeVia.KPTextBox()
        Me.txtBooksComm = New CybeVia.KPTextBox()
        Me.txtAdd3 = New CybeVia.KPTextBox()
        Me.txtAdd4 = New CybeVia.KPTextBox()
        Me.txtAdd2 = New CybeVia.KPTextBox()
        Me.txtCIN = New CybeVia.KPTextBox()
        Me.txtPan = New CybeVia.KPTextBox()
        Me.txtTelNo = New CybeVia.KPTextBox()
        Me.txtEMail = New CybeVia.KPTextBox()
        Me.txtName = New CybeVia.KPTextBox()
        Me.txtDealer = New CybeVia.KPListDefault()
        Me.txtGSType = New CybeVia.KPListDefault()
        Me.txtTaxRate2 = New CybeVia.KPTextBox()
        Me.txtACessCaption = New CybeVia.KPTextBox()
        Me.txtCessCaption = New CybeVia.KPTextBox()
        Me.txtTaxRate1 = New CybeVia.KPTextBox()
        Me.txtGSTIN = New CybeVia.KPTextBox()
        Me.txtEAddCess = New CybeVia.KPTextBox()
        Me.txtEnableCess = New CybeVia.KPTextBox()
        Me.txtGSTVAT = New CybeVia.KPTextBox()
        Me.txtPayers = New CybeVia.KPListDefault()
        Me.txtEduSheCess = New CybeVia.KPTextBox()
        Me.txtTDSTCSCircle = New CybeVia.KPTextBox()
        Me.txtTANNo = New CybeVia.KPTextBox()
        Me.txtTCSReporting = New CybeVia.KPTextBox()
        Me.txtTDSReport = New CybeVia.KPTextBox()
        Me.txtCurrFormat = New CybeVia.KPListDefault()
        Me.txtCurChar = New CybeVia.KPTextBox()
        Me.txtFontcur = New CybeVia.KPTextBox()
        Me.txtSubCurrency = New CybeVia.KPTextBox()
        Me.txtCurrency = New CybeVia.KPTextBox()
        Me.txtSymbol = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.txtTIN = New CybeVia.KPTextBox()
        Me.txtIRDNormal = New CybeVia.KPTextBox()
        Me.TabVATGST.SuspendLayout()
        CType(Me.BackPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCurrency.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabTDSTCS.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabVATGST
        '
        Me.TabVATGST.BackColor = System.Drawing.SystemColors.Control
        Me.TabVATGST.Controls.Add(Me.txtIRDNormal)
        Me.TabVATGST.Controls.Add(Me.txtTIN)
        Me.TabVATGST.Controls.Add(Me.cmdNext)
        Me.TabVATGST.Controls.Add(Me.txtDealer)
        Me.TabVATGST.Controls.Add(Me.txtGSType)
        Me.TabVATGST.Controls.Add(Me.txtTaxRate2)
        Me.TabVATGST.Controls.Add(Me.txtACessCaption)
        Me.TabVATGST.Controls.Add(Me.txtCessCaption)
        Me.TabVATGST.Controls.Add(Me.txtTaxRate1)
        Me.TabVATGST.Controls.Add(Me.txtGSTIN)
        Me.TabVATGST.Controls.Add(Me.txtEAddCess)
        Me.TabVATGST.Controls.Add(Me.txtEnableCess)
        Me.TabVATGST.Controls.Add(Me.txtGSTVAT)
        Me.TabVATGST.Controls.Add(Me.lblAcess)
        Me.TabVATGST.Controls.Add(Me.lblCess)
        Me.TabVATGST.Controls.Add(Me.Label21)
        Me.TabVATGST.Controls.Add(Me.Label18)
        Me.TabVATGST.Controls.Add(Me.Label17)
        Me.TabVATGST.Controls.Add(Me.Label12)
        Me.TabVATGST.Controls.Add(Me.Label13)
        Me.TabVATGST.Controls.Add(Me.Label14)
        Me.TabVATGST.Controls.Add(Me.Label15)
        Me.TabVATGST.Controls.Add(Me.Label16)
        Me.TabVATGST.Location = New System.Drawing.Point(4, 22)
        Me.TabVATGST.Name = "TabVATGST"
        Me.TabVATGST.Padding = New System.Windows.Forms.Padding(3)
        Me.TabVATGST.Size = New System.Drawing.Size(877, 176)
        Me.TabVATGST.TabIndex = 0
        Me.TabVATGST.Text = "VAT/GST Info"
        '
        'cmdNext
        '
        Me.cmdNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNext.Location = New System.Drawing.Point(775, 147)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 23)
        Me.cmdNext.TabIndex = 27
        Me.cmdNext.Text = "Next - F2 =>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'lblAcess
        '
        Me.lblAcess.AutoSize = True
        Me.lblAcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcess.Location = New System.Drawing.Point(430, 60)
        Me.lblAcess.Name = "lblAcess"
        Me.lblAcess.Size = New System.Drawing.Size(54, 16)
        Me.lblAcess.TabIndex = 153
        Me.lblAcess.Text = "Caption"
        Me.lblAcess.Visible = False
        '
        'lblCess
        '
        Me.lblCess.AutoSize = True
        Me.lblCess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCess.Location = New System.Drawing.Point(430, 37)
        Me.lblCess.Name = "lblCess"
        Me.lblCess.Size = New System.Drawing.Size(54, 16)
        Me.lblCess.TabIndex = 152
        Me.lblCess.Text = "Caption"
        Me.lblCess.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(430, 12)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 16)
        Me.Label21.TabIndex = 151
        Me.Label21.Text = "Type"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(430, 110)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(74, 16)
        Me.Label18.TabIndex = 150
        Me.Label18.Text = "Tax Rate-2"
        Me.Label18.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 112)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(119, 16)
        Me.Label17.TabIndex = 149
        Me.Label17.Text = "Default Tax Rate-1"
        Me.Label17.Visible = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(430, 87)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 22)
        Me.Label12.TabIndex = 148
        Me.Label12.Text = "Type of Dealer"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 87)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 16)
        Me.Label13.TabIndex = 147
        Me.Label13.Text = "GSTIN"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(113, 16)
        Me.Label14.TabIndex = 146
        Me.Label14.Text = "Enable Add Cess"
        Me.Label14.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 37)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 16)
        Me.Label15.TabIndex = 145
        Me.Label15.Text = "Enable Cess"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 16)
        Me.Label16.TabIndex = 144
        Me.Label16.Text = "Enable GST"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Rupee Foradian", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(255, 37)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(123, 13)
        Me.Label23.TabIndex = 146
        Me.Label23.Text = "(Rupees, Dollar etc.)"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Rupee Foradian", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(255, 12)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(77, 13)
        Me.Label22.TabIndex = 145
        Me.Label22.Text = "(Rs. , $ etc.)"
        '
        'lblCurChar
        '
        Me.lblCurChar.AutoSize = True
        Me.lblCurChar.Font = New System.Drawing.Font("Rupee Foradian", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurChar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCurChar.Location = New System.Drawing.Point(256, 112)
        Me.lblCurChar.Name = "lblCurChar"
        Me.lblCurChar.Size = New System.Drawing.Size(14, 15)
        Me.lblCurChar.TabIndex = 144
        Me.lblCurChar.Text = "`"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 16)
        Me.Label5.TabIndex = 143
        Me.Label5.Text = "Currency Char"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 87)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 16)
        Me.Label8.TabIndex = 142
        Me.Label8.Text = "Currency Font"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(126, 16)
        Me.Label9.TabIndex = 141
        Me.Label9.Text = "Currency Sub-String"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 37)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 16)
        Me.Label10.TabIndex = 140
        Me.Label10.Text = "Currency String"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(709, 551)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 41
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.AllowDrop = True
        Me.cmdQuit.Location = New System.Drawing.Point(808, 549)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(94, 25)
        Me.cmdQuit.TabIndex = 42
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(700, 172)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 15063
        Me.Label4.Text = "Tel. No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(446, 147)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 15062
        Me.Label2.Text = "PAN No."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(449, 197)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 16)
        Me.Label6.TabIndex = 15061
        Me.Label6.Text = "E-Mail"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(446, 172)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 16)
        Me.Label1.TabIndex = 15060
        Me.Label1.Text = "Mobile No."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(700, 147)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 16)
        Me.Label3.TabIndex = 15059
        Me.Label3.Text = "CIN"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(446, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 16)
        Me.Label7.TabIndex = 15058
        Me.Label7.Text = "Address"
        '
        'lblBooks
        '
        Me.lblBooks.AutoSize = True
        Me.lblBooks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBooks.Location = New System.Drawing.Point(29, 197)
        Me.lblBooks.Name = "lblBooks"
        Me.lblBooks.Size = New System.Drawing.Size(158, 16)
        Me.lblBooks.TabIndex = 15057
        Me.lblBooks.Text = "Books Commencing from"
        '
        'lblFYear
        '
        Me.lblFYear.AutoSize = True
        Me.lblFYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFYear.Location = New System.Drawing.Point(29, 172)
        Me.lblFYear.Name = "lblFYear"
        Me.lblFYear.Size = New System.Drawing.Size(123, 16)
        Me.lblFYear.TabIndex = 15056
        Me.lblFYear.Text = "F.Y. Beginning from"
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.Location = New System.Drawing.Point(29, 147)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(39, 16)
        Me.lblState.TabIndex = 15055
        Me.lblState.Text = "State"
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.Location = New System.Drawing.Point(29, 122)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(53, 16)
        Me.lblCountry.TabIndex = 15054
        Me.lblCountry.Text = "Country"
        '
        'lblShortName
        '
        Me.lblShortName.AutoSize = True
        Me.lblShortName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortName.Location = New System.Drawing.Point(29, 97)
        Me.lblShortName.Name = "lblShortName"
        Me.lblShortName.Size = New System.Drawing.Size(79, 16)
        Me.lblShortName.TabIndex = 15053
        Me.lblShortName.Text = "Short Name"
        '
        'lblPrintName
        '
        Me.lblPrintName.AutoSize = True
        Me.lblPrintName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintName.Location = New System.Drawing.Point(29, 72)
        Me.lblPrintName.Name = "lblPrintName"
        Me.lblPrintName.Size = New System.Drawing.Size(74, 16)
        Me.lblPrintName.TabIndex = 15052
        Me.lblPrintName.Text = "Print Name"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(29, 47)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(45, 16)
        Me.lblName.TabIndex = 15051
        Me.lblName.Text = "Name"
        '
        'lblMinimize
        '
        Me.lblMinimize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMinimize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMinimize.Location = New System.Drawing.Point(869, -16)
        Me.lblMinimize.Name = "lblMinimize"
        Me.lblMinimize.Size = New System.Drawing.Size(18, 18)
        Me.lblMinimize.TabIndex = 15050
        Me.lblMinimize.Text = "-"
        Me.lblMinimize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(893, -8)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 18)
        Me.lblClose.TabIndex = 15049
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(430, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(109, 16)
        Me.Label19.TabIndex = 155
        Me.Label19.Text = "Format Currency "
        '
        'BackPic
        '
        Me.BackPic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BackPic.Location = New System.Drawing.Point(1, 25)
        Me.BackPic.Name = "BackPic"
        Me.BackPic.Size = New System.Drawing.Size(906, 555)
        Me.BackPic.TabIndex = 15048
        Me.BackPic.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Rupee Foradian", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(255, 62)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(105, 13)
        Me.Label24.TabIndex = 147
        Me.Label24.Text = "(Paisa, Cent etc.)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 16)
        Me.Label11.TabIndex = 139
        Me.Label11.Text = "Currency Symbol"
        '
        'TabCurrency
        '
        Me.TabCurrency.BackColor = System.Drawing.SystemColors.Control
        Me.TabCurrency.Controls.Add(Me.Next3)
        Me.TabCurrency.Controls.Add(Me.Button1)
        Me.TabCurrency.Controls.Add(Me.Label19)
        Me.TabCurrency.Controls.Add(Me.Label24)
        Me.TabCurrency.Controls.Add(Me.Label23)
        Me.TabCurrency.Controls.Add(Me.Label22)
        Me.TabCurrency.Controls.Add(Me.lblCurChar)
        Me.TabCurrency.Controls.Add(Me.Label5)
        Me.TabCurrency.Controls.Add(Me.Label8)
        Me.TabCurrency.Controls.Add(Me.Label9)
        Me.TabCurrency.Controls.Add(Me.Label10)
        Me.TabCurrency.Controls.Add(Me.Label11)
        Me.TabCurrency.Controls.Add(Me.txtCurrFormat)
        Me.TabCurrency.Controls.Add(Me.txtCurChar)
        Me.TabCurrency.Controls.Add(Me.txtFontcur)
        Me.TabCurrency.Controls.Add(Me.txtSubCurrency)
        Me.TabCurrency.Controls.Add(Me.txtCurrency)
        Me.TabCurrency.Controls.Add(Me.txtSymbol)
        Me.TabCurrency.Location = New System.Drawing.Point(4, 22)
        Me.TabCurrency.Name = "TabCurrency"
        Me.TabCurrency.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCurrency.Size = New System.Drawing.Size(877, 176)
        Me.TabCurrency.TabIndex = 2
        Me.TabCurrency.Text = "Currency Info"
        '
        'Next3
        '
        Me.Next3.Location = New System.Drawing.Point(778, 147)
        Me.Next3.Name = "Next3"
        Me.Next3.Size = New System.Drawing.Size(93, 23)
        Me.Next3.TabIndex = 39
        Me.Next3.Text = "Next - F2 =>>"
        Me.Next3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(6, 147)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 23)
        Me.Button1.TabIndex = 156
        Me.Button1.Text = "<<= F1 - Back"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(12, 37)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(143, 16)
        Me.Label25.TabIndex = 149
        Me.Label25.Text = "Enable TCS Reporting"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(12, 12)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(144, 16)
        Me.Label26.TabIndex = 148
        Me.Label26.Text = "Enable TDS Reporting"
        '
        'lblTanNo
        '
        Me.lblTanNo.AutoSize = True
        Me.lblTanNo.Enabled = False
        Me.lblTanNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTanNo.Location = New System.Drawing.Point(506, 12)
        Me.lblTanNo.Name = "lblTanNo"
        Me.lblTanNo.Size = New System.Drawing.Size(60, 16)
        Me.lblTanNo.TabIndex = 152
        Me.lblTanNo.Text = "TAN No."
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabVATGST)
        Me.TabControl1.Controls.Add(Me.TabTDSTCS)
        Me.TabControl1.Controls.Add(Me.TabCurrency)
        Me.TabControl1.Location = New System.Drawing.Point(14, 228)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(885, 202)
        Me.TabControl1.TabIndex = 15044
        Me.TabControl1.TabStop = False
        '
        'TabTDSTCS
        '
        Me.TabTDSTCS.BackColor = System.Drawing.SystemColors.Control
        Me.TabTDSTCS.Controls.Add(Me.Next2)
        Me.TabTDSTCS.Controls.Add(Me.cmdBack)
        Me.TabTDSTCS.Controls.Add(Me.lblPayer)
        Me.TabTDSTCS.Controls.Add(Me.lblEduSheTDS)
        Me.TabTDSTCS.Controls.Add(Me.lblTDSTCScircle)
        Me.TabTDSTCS.Controls.Add(Me.lblTanNo)
        Me.TabTDSTCS.Controls.Add(Me.Label25)
        Me.TabTDSTCS.Controls.Add(Me.Label26)
        Me.TabTDSTCS.Controls.Add(Me.txtPayers)
        Me.TabTDSTCS.Controls.Add(Me.txtEduSheCess)
        Me.TabTDSTCS.Controls.Add(Me.txtTDSTCSCircle)
        Me.TabTDSTCS.Controls.Add(Me.txtTANNo)
        Me.TabTDSTCS.Controls.Add(Me.txtTCSReporting)
        Me.TabTDSTCS.Controls.Add(Me.txtTDSReport)
        Me.TabTDSTCS.Location = New System.Drawing.Point(4, 22)
        Me.TabTDSTCS.Name = "TabTDSTCS"
        Me.TabTDSTCS.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTDSTCS.Size = New System.Drawing.Size(877, 176)
        Me.TabTDSTCS.TabIndex = 1
        Me.TabTDSTCS.Text = "TDS/TCS Info."
        '
        'Next2
        '
        Me.Next2.Location = New System.Drawing.Point(778, 147)
        Me.Next2.Name = "Next2"
        Me.Next2.Size = New System.Drawing.Size(93, 23)
        Me.Next2.TabIndex = 33
        Me.Next2.Text = "Next - F2 =>>"
        Me.Next2.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(6, 147)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(93, 23)
        Me.cmdBack.TabIndex = 157
        Me.cmdBack.Text = "<<= F1 - Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'lblPayer
        '
        Me.lblPayer.AutoSize = True
        Me.lblPayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayer.Location = New System.Drawing.Point(12, 62)
        Me.lblPayer.Name = "lblPayer"
        Me.lblPayer.Size = New System.Drawing.Size(112, 16)
        Me.lblPayer.TabIndex = 156
        Me.lblPayer.Text = "Payer's Category"
        '
        'lblEduSheTDS
        '
        Me.lblEduSheTDS.AutoSize = True
        Me.lblEduSheTDS.Enabled = False
        Me.lblEduSheTDS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEduSheTDS.Location = New System.Drawing.Point(506, 62)
        Me.lblEduSheTDS.Name = "lblEduSheTDS"
        Me.lblEduSheTDS.Size = New System.Drawing.Size(199, 16)
        Me.lblEduSheTDS.TabIndex = 155
        Me.lblEduSheTDS.Text = "Enable Edu./SHE Cess on TDS "
        '
        'lblTDSTCScircle
        '
        Me.lblTDSTCScircle.AutoSize = True
        Me.lblTDSTCScircle.Enabled = False
        Me.lblTDSTCScircle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTDSTCScircle.Location = New System.Drawing.Point(506, 37)
        Me.lblTDSTCScircle.Name = "lblTDSTCScircle"
        Me.lblTDSTCScircle.Size = New System.Drawing.Size(104, 16)
        Me.lblTDSTCScircle.TabIndex = 153
        Me.lblTDSTCScircle.Text = "TDS/TCS Circle"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(20, 433)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(167, 16)
        Me.Label28.TabIndex = 15066
        Me.Label28.Text = "User Wise Security Control"
        '
        'txtAuthentication
        '
        Me.txtAuthentication.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAuthentication.Location = New System.Drawing.Point(196, 430)
        Me.txtAuthentication.Name = "txtAuthentication"
        Me.txtAuthentication.Size = New System.Drawing.Size(22, 22)
        Me.txtAuthentication.TabIndex = 40
        Me.txtAuthentication.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAuthentication.TextControl = "Y"
        Me.txtAuthentication.TextDecimalLen = 2
        Me.txtAuthentication.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAuthentication.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAuthentication.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAuthentication.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAuthentication.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAuthentication.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAuthentication.TextMaxLength = 0
        Me.txtAuthentication.TextPasswordChar = Nothing
        '
        'txtFax
        '
        Me.txtFax.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFax.Location = New System.Drawing.Point(751, 170)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(142, 22)
        Me.txtFax.TabIndex = 14
        Me.txtFax.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFax.TextControl = ""
        Me.txtFax.TextDecimalLen = 2
        Me.txtFax.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFax.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFax.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFax.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFax.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFax.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFax.TextMaxLength = 15
        Me.txtFax.TextPasswordChar = Nothing
        '
        'txtAdd1
        '
        Me.txtAdd1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd1.Location = New System.Drawing.Point(525, 45)
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(368, 22)
        Me.txtAdd1.TabIndex = 7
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
        'txtPrintName
        '
        Me.txtPrintName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintName.Location = New System.Drawing.Point(190, 70)
        Me.txtPrintName.Name = "txtPrintName"
        Me.txtPrintName.Size = New System.Drawing.Size(253, 22)
        Me.txtPrintName.TabIndex = 1
        Me.txtPrintName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintName.TextControl = ""
        Me.txtPrintName.TextDecimalLen = 2
        Me.txtPrintName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtPrintName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintName.TextMaxLength = 100
        Me.txtPrintName.TextPasswordChar = Nothing
        '
        'txtShortName
        '
        Me.txtShortName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShortName.Location = New System.Drawing.Point(190, 95)
        Me.txtShortName.Name = "txtShortName"
        Me.txtShortName.Size = New System.Drawing.Size(253, 22)
        Me.txtShortName.TabIndex = 2
        Me.txtShortName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShortName.TextControl = ""
        Me.txtShortName.TextDecimalLen = 2
        Me.txtShortName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShortName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShortName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShortName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShortName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtShortName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShortName.TextMaxLength = 50
        Me.txtShortName.TextPasswordChar = Nothing
        '
        'txtCountry
        '
        Me.txtCountry.BlockMasterType_CodeAllocate = 0
        Me.txtCountry.ListBinMC_CodeAllocate = 201
        Me.txtCountry.ListLoadType = CybeVia.ListLoadType.CountryCompany
        Me.txtCountry.ListParameterGrpCode_CodeAllocate = -1
        Me.txtCountry.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtCountry.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtCountry.Location = New System.Drawing.Point(190, 120)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(209, 23)
        Me.txtCountry.TabIndex = 3
        Me.txtCountry.TextControl = "India"
        Me.txtCountry.TextGridListName = ""
        Me.txtCountry.TextListBefore = ""
        Me.txtCountry.TextListHeight = 114
        Me.txtCountry.TextListLocked = CybeVia.TextListLocked.LockTrue
        Me.txtCountry.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtState
        '
        Me.txtState.BlockMasterType_CodeAllocate = 0
        Me.txtState.ListBinMC_CodeAllocate = 201
        Me.txtState.ListLoadType = CybeVia.ListLoadType.StateCompany
        Me.txtState.ListParameterGrpCode_CodeAllocate = -1
        Me.txtState.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtState.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtState.Location = New System.Drawing.Point(190, 145)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(209, 23)
        Me.txtState.TabIndex = 4
        Me.txtState.TextControl = "Haryana"
        Me.txtState.TextGridListName = ""
        Me.txtState.TextListBefore = ""
        Me.txtState.TextListHeight = 114
        Me.txtState.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtState.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtFYBegin
        '
        Me.txtFYBegin.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFYBegin.Location = New System.Drawing.Point(190, 170)
        Me.txtFYBegin.Name = "txtFYBegin"
        Me.txtFYBegin.Size = New System.Drawing.Size(150, 22)
        Me.txtFYBegin.TabIndex = 5
        Me.txtFYBegin.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFYBegin.TextControl = "01-04-2017"
        Me.txtFYBegin.TextDecimalLen = 2
        Me.txtFYBegin.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFYBegin.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtFYBegin.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFYBegin.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFYBegin.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtFYBegin.TextLocked = CybeVia.TextLocked.LockTrue
        Me.txtFYBegin.TextMaxLength = 0
        Me.txtFYBegin.TextPasswordChar = Nothing
        '
        'txtBooksComm
        '
        Me.txtBooksComm.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtBooksComm.Location = New System.Drawing.Point(190, 195)
        Me.txtBooksComm.Name = "txtBooksComm"
        Me.txtBooksComm.Size = New System.Drawing.Size(150, 22)
        Me.txtBooksComm.TabIndex = 6
        Me.txtBooksComm.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtBooksComm.TextControl = "01-04-2017"
        Me.txtBooksComm.TextDecimalLen = 2
        Me.txtBooksComm.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtBooksComm.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtBooksComm.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtBooksComm.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtBooksComm.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtBooksComm.TextLocked = CybeVia.TextLocked.LockTrue
        Me.txtBooksComm.TextMaxLength = 0
        Me.txtBooksComm.TextPasswordChar = Nothing
        '
        'txtAdd3
        '
        Me.txtAdd3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd3.Location = New System.Drawing.Point(525, 95)
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(368, 22)
        Me.txtAdd3.TabIndex = 9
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
        Me.txtAdd4.Location = New System.Drawing.Point(525, 120)
        Me.txtAdd4.Name = "txtAdd4"
        Me.txtAdd4.Size = New System.Drawing.Size(368, 22)
        Me.txtAdd4.TabIndex = 10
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
        'txtAdd2
        '
        Me.txtAdd2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAdd2.Location = New System.Drawing.Point(525, 70)
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(368, 22)
        Me.txtAdd2.TabIndex = 8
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
        'txtCIN
        '
        Me.txtCIN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCIN.Location = New System.Drawing.Point(751, 145)
        Me.txtCIN.Name = "txtCIN"
        Me.txtCIN.Size = New System.Drawing.Size(142, 22)
        Me.txtCIN.TabIndex = 12
        Me.txtCIN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCIN.TextControl = ""
        Me.txtCIN.TextDecimalLen = 2
        Me.txtCIN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCIN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCIN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCIN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCIN.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtCIN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCIN.TextMaxLength = 25
        Me.txtCIN.TextPasswordChar = Nothing
        '
        'txtPan
        '
        Me.txtPan.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPan.Location = New System.Drawing.Point(525, 145)
        Me.txtPan.Name = "txtPan"
        Me.txtPan.Size = New System.Drawing.Size(168, 22)
        Me.txtPan.TabIndex = 11
        Me.txtPan.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPan.TextControl = ""
        Me.txtPan.TextDecimalLen = 2
        Me.txtPan.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPan.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPan.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPan.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPan.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtPan.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPan.TextMaxLength = 15
        Me.txtPan.TextPasswordChar = Nothing
        '
        'txtTelNo
        '
        Me.txtTelNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTelNo.Location = New System.Drawing.Point(525, 170)
        Me.txtTelNo.Name = "txtTelNo"
        Me.txtTelNo.Size = New System.Drawing.Size(166, 22)
        Me.txtTelNo.TabIndex = 13
        Me.txtTelNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTelNo.TextControl = ""
        Me.txtTelNo.TextDecimalLen = 2
        Me.txtTelNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTelNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTelNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTelNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTelNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtTelNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTelNo.TextMaxLength = 15
        Me.txtTelNo.TextPasswordChar = Nothing
        '
        'txtEMail
        '
        Me.txtEMail.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEMail.Location = New System.Drawing.Point(525, 195)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(368, 22)
        Me.txtEMail.TabIndex = 15
        Me.txtEMail.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEMail.TextControl = ""
        Me.txtEMail.TextDecimalLen = 2
        Me.txtEMail.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEMail.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEMail.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEMail.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEMail.TextLoadType = CybeVia.TextLoadType.Email
        Me.txtEMail.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEMail.TextMaxLength = 80
        Me.txtEMail.TextPasswordChar = Nothing
        '
        'txtName
        '
        Me.txtName.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtName.Location = New System.Drawing.Point(190, 45)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(253, 22)
        Me.txtName.TabIndex = 0
        Me.txtName.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtName.TextControl = ""
        Me.txtName.TextDecimalLen = 2
        Me.txtName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtName.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtName.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtName.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtName.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtName.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtName.TextMaxLength = 50
        Me.txtName.TextPasswordChar = Nothing
        '
        'txtDealer
        '
        Me.txtDealer.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDealer.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtDealer.Location = New System.Drawing.Point(532, 85)
        Me.txtDealer.Name = "txtDealer"
        Me.txtDealer.Size = New System.Drawing.Size(127, 24)
        Me.txtDealer.TabIndex = 24
        Me.txtDealer.TextControl = ""
        Me.txtDealer.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockTrue
        Me.txtDealer.TextListHeight = 114
        '
        'txtGSType
        '
        Me.txtGSType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGSType.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtGSType.Location = New System.Drawing.Point(532, 10)
        Me.txtGSType.Name = "txtGSType"
        Me.txtGSType.Size = New System.Drawing.Size(127, 23)
        Me.txtGSType.TabIndex = 18
        Me.txtGSType.TextControl = "GST"
        Me.txtGSType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockTrue
        Me.txtGSType.TextListHeight = 114
        '
        'txtTaxRate2
        '
        Me.txtTaxRate2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTaxRate2.Location = New System.Drawing.Point(532, 110)
        Me.txtTaxRate2.Name = "txtTaxRate2"
        Me.txtTaxRate2.Size = New System.Drawing.Size(124, 22)
        Me.txtTaxRate2.TabIndex = 26
        Me.txtTaxRate2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTaxRate2.TextControl = "0.00"
        Me.txtTaxRate2.TextDecimalLen = 2
        Me.txtTaxRate2.TextListLocked = CybeVia.TextListLocked.LockTrue
        Me.txtTaxRate2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTaxRate2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTaxRate2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTaxRate2.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTaxRate2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTaxRate2.TextMaxLength = 0
        Me.txtTaxRate2.TextPasswordChar = Nothing
        Me.txtTaxRate2.Visible = False
        '
        'txtACessCaption
        '
        Me.txtACessCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtACessCaption.Location = New System.Drawing.Point(532, 60)
        Me.txtACessCaption.Name = "txtACessCaption"
        Me.txtACessCaption.Size = New System.Drawing.Size(124, 22)
        Me.txtACessCaption.TabIndex = 22
        Me.txtACessCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtACessCaption.TextControl = "ACess"
        Me.txtACessCaption.TextDecimalLen = 2
        Me.txtACessCaption.TextListLocked = CybeVia.TextListLocked.LockTrue
        Me.txtACessCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtACessCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtACessCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtACessCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtACessCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtACessCaption.TextMaxLength = 0
        Me.txtACessCaption.TextPasswordChar = Nothing
        Me.txtACessCaption.Visible = False
        '
        'txtCessCaption
        '
        Me.txtCessCaption.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCessCaption.Location = New System.Drawing.Point(532, 35)
        Me.txtCessCaption.Name = "txtCessCaption"
        Me.txtCessCaption.Size = New System.Drawing.Size(124, 22)
        Me.txtCessCaption.TabIndex = 20
        Me.txtCessCaption.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCessCaption.TextControl = "Cess"
        Me.txtCessCaption.TextDecimalLen = 2
        Me.txtCessCaption.TextListLocked = CybeVia.TextListLocked.LockTrue
        Me.txtCessCaption.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCessCaption.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCessCaption.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCessCaption.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCessCaption.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCessCaption.TextMaxLength = 0
        Me.txtCessCaption.TextPasswordChar = Nothing
        Me.txtCessCaption.Visible = False
        '
        'txtTaxRate1
        '
        Me.txtTaxRate1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTaxRate1.Location = New System.Drawing.Point(156, 110)
        Me.txtTaxRate1.Name = "txtTaxRate1"
        Me.txtTaxRate1.Size = New System.Drawing.Size(124, 22)
        Me.txtTaxRate1.TabIndex = 25
        Me.txtTaxRate1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTaxRate1.TextControl = "0.00"
        Me.txtTaxRate1.TextDecimalLen = 2
        Me.txtTaxRate1.TextListLocked = CybeVia.TextListLocked.LockTrue
        Me.txtTaxRate1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTaxRate1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTaxRate1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTaxRate1.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtTaxRate1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTaxRate1.TextMaxLength = 0
        Me.txtTaxRate1.TextPasswordChar = Nothing
        Me.txtTaxRate1.Visible = False
        '
        'txtGSTIN
        '
        Me.txtGSTIN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGSTIN.Location = New System.Drawing.Point(156, 85)
        Me.txtGSTIN.Name = "txtGSTIN"
        Me.txtGSTIN.Size = New System.Drawing.Size(184, 22)
        Me.txtGSTIN.TabIndex = 23
        Me.txtGSTIN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGSTIN.TextControl = ""
        Me.txtGSTIN.TextDecimalLen = 2
        Me.txtGSTIN.TextListLocked = CybeVia.TextListLocked.LockTrue
        Me.txtGSTIN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGSTIN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGSTIN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGSTIN.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtGSTIN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGSTIN.TextMaxLength = 15
        Me.txtGSTIN.TextPasswordChar = Nothing
        '
        'txtEAddCess
        '
        Me.txtEAddCess.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEAddCess.Location = New System.Drawing.Point(156, 60)
        Me.txtEAddCess.Name = "txtEAddCess"
        Me.txtEAddCess.Size = New System.Drawing.Size(23, 22)
        Me.txtEAddCess.TabIndex = 21
        Me.txtEAddCess.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEAddCess.TextControl = "N"
        Me.txtEAddCess.TextDecimalLen = 2
        Me.txtEAddCess.TextListLocked = CybeVia.TextListLocked.LockTrue
        Me.txtEAddCess.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEAddCess.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEAddCess.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEAddCess.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEAddCess.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEAddCess.TextMaxLength = 0
        Me.txtEAddCess.TextPasswordChar = Nothing
        '
        'txtEnableCess
        '
        Me.txtEnableCess.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableCess.Location = New System.Drawing.Point(156, 35)
        Me.txtEnableCess.Name = "txtEnableCess"
        Me.txtEnableCess.Size = New System.Drawing.Size(23, 22)
        Me.txtEnableCess.TabIndex = 19
        Me.txtEnableCess.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableCess.TextControl = "N"
        Me.txtEnableCess.TextDecimalLen = 2
        Me.txtEnableCess.TextListLocked = CybeVia.TextListLocked.LockTrue
        Me.txtEnableCess.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableCess.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableCess.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableCess.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableCess.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableCess.TextMaxLength = 0
        Me.txtEnableCess.TextPasswordChar = Nothing
        Me.txtEnableCess.Visible = False
        '
        'txtGSTVAT
        '
        Me.txtGSTVAT.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtGSTVAT.Location = New System.Drawing.Point(156, 10)
        Me.txtGSTVAT.Name = "txtGSTVAT"
        Me.txtGSTVAT.Size = New System.Drawing.Size(23, 22)
        Me.txtGSTVAT.TabIndex = 17
        Me.txtGSTVAT.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtGSTVAT.TextControl = "Y"
        Me.txtGSTVAT.TextDecimalLen = 2
        Me.txtGSTVAT.TextListLocked = CybeVia.TextListLocked.LockTrue
        Me.txtGSTVAT.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtGSTVAT.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtGSTVAT.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtGSTVAT.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtGSTVAT.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtGSTVAT.TextMaxLength = 0
        Me.txtGSTVAT.TextPasswordChar = Nothing
        '
        'txtPayers
        '
        Me.txtPayers.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayers.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtPayers.Location = New System.Drawing.Point(211, 60)
        Me.txtPayers.Name = "txtPayers"
        Me.txtPayers.Size = New System.Drawing.Size(274, 22)
        Me.txtPayers.TabIndex = 29
        Me.txtPayers.TextControl = ""
        Me.txtPayers.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPayers.TextListHeight = 114
        '
        'txtEduSheCess
        '
        Me.txtEduSheCess.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEduSheCess.Location = New System.Drawing.Point(739, 60)
        Me.txtEduSheCess.Name = "txtEduSheCess"
        Me.txtEduSheCess.Size = New System.Drawing.Size(23, 22)
        Me.txtEduSheCess.TabIndex = 32
        Me.txtEduSheCess.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEduSheCess.TextControl = "N"
        Me.txtEduSheCess.TextDecimalLen = 2
        Me.txtEduSheCess.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEduSheCess.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEduSheCess.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEduSheCess.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEduSheCess.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEduSheCess.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEduSheCess.TextMaxLength = 0
        Me.txtEduSheCess.TextPasswordChar = Nothing
        '
        'txtTDSTCSCircle
        '
        Me.txtTDSTCSCircle.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTDSTCSCircle.Location = New System.Drawing.Point(739, 35)
        Me.txtTDSTCSCircle.Name = "txtTDSTCSCircle"
        Me.txtTDSTCSCircle.Size = New System.Drawing.Size(127, 22)
        Me.txtTDSTCSCircle.TabIndex = 31
        Me.txtTDSTCSCircle.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTDSTCSCircle.TextControl = ""
        Me.txtTDSTCSCircle.TextDecimalLen = 2
        Me.txtTDSTCSCircle.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTDSTCSCircle.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTDSTCSCircle.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTDSTCSCircle.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTDSTCSCircle.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtTDSTCSCircle.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTDSTCSCircle.TextMaxLength = 10
        Me.txtTDSTCSCircle.TextPasswordChar = Nothing
        '
        'txtTANNo
        '
        Me.txtTANNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTANNo.Location = New System.Drawing.Point(739, 10)
        Me.txtTANNo.Name = "txtTANNo"
        Me.txtTANNo.Size = New System.Drawing.Size(127, 22)
        Me.txtTANNo.TabIndex = 30
        Me.txtTANNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTANNo.TextControl = ""
        Me.txtTANNo.TextDecimalLen = 2
        Me.txtTANNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTANNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTANNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTANNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTANNo.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtTANNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTANNo.TextMaxLength = 15
        Me.txtTANNo.TextPasswordChar = Nothing
        Me.txtTANNo.Visible = False
        '
        'txtTCSReporting
        '
        Me.txtTCSReporting.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTCSReporting.Location = New System.Drawing.Point(211, 35)
        Me.txtTCSReporting.Name = "txtTCSReporting"
        Me.txtTCSReporting.Size = New System.Drawing.Size(23, 22)
        Me.txtTCSReporting.TabIndex = 28
        Me.txtTCSReporting.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTCSReporting.TextControl = "N"
        Me.txtTCSReporting.TextDecimalLen = 2
        Me.txtTCSReporting.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTCSReporting.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTCSReporting.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTCSReporting.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTCSReporting.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTCSReporting.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTCSReporting.TextMaxLength = 0
        Me.txtTCSReporting.TextPasswordChar = Nothing
        '
        'txtTDSReport
        '
        Me.txtTDSReport.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTDSReport.Location = New System.Drawing.Point(211, 10)
        Me.txtTDSReport.Name = "txtTDSReport"
        Me.txtTDSReport.Size = New System.Drawing.Size(23, 22)
        Me.txtTDSReport.TabIndex = 27
        Me.txtTDSReport.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTDSReport.TextControl = "N"
        Me.txtTDSReport.TextDecimalLen = 2
        Me.txtTDSReport.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTDSReport.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTDSReport.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTDSReport.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTDSReport.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtTDSReport.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTDSReport.TextMaxLength = 0
        Me.txtTDSReport.TextPasswordChar = Nothing
        '
        'txtCurrFormat
        '
        Me.txtCurrFormat.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrFormat.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtCurrFormat.Location = New System.Drawing.Point(550, 10)
        Me.txtCurrFormat.Name = "txtCurrFormat"
        Me.txtCurrFormat.Size = New System.Drawing.Size(211, 25)
        Me.txtCurrFormat.TabIndex = 38
        Me.txtCurrFormat.TextControl = "99,99,99,99,99,99,999.99"
        Me.txtCurrFormat.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtCurrFormat.TextListHeight = 114
        '
        'txtCurChar
        '
        Me.txtCurChar.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCurChar.Location = New System.Drawing.Point(145, 110)
        Me.txtCurChar.Name = "txtCurChar"
        Me.txtCurChar.Size = New System.Drawing.Size(76, 22)
        Me.txtCurChar.TabIndex = 37
        Me.txtCurChar.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCurChar.TextControl = "`"
        Me.txtCurChar.TextDecimalLen = 2
        Me.txtCurChar.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCurChar.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCurChar.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCurChar.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCurChar.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCurChar.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCurChar.TextMaxLength = 0
        Me.txtCurChar.TextPasswordChar = Nothing
        '
        'txtFontcur
        '
        Me.txtFontcur.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtFontcur.Location = New System.Drawing.Point(145, 85)
        Me.txtFontcur.Name = "txtFontcur"
        Me.txtFontcur.Size = New System.Drawing.Size(221, 22)
        Me.txtFontcur.TabIndex = 36
        Me.txtFontcur.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtFontcur.TextControl = "Rupee Foradian"
        Me.txtFontcur.TextDecimalLen = 2
        Me.txtFontcur.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtFontcur.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtFontcur.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtFontcur.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtFontcur.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtFontcur.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtFontcur.TextMaxLength = 0
        Me.txtFontcur.TextPasswordChar = Nothing
        '
        'txtSubCurrency
        '
        Me.txtSubCurrency.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSubCurrency.Location = New System.Drawing.Point(145, 60)
        Me.txtSubCurrency.Name = "txtSubCurrency"
        Me.txtSubCurrency.Size = New System.Drawing.Size(108, 22)
        Me.txtSubCurrency.TabIndex = 35
        Me.txtSubCurrency.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSubCurrency.TextControl = "Paisa"
        Me.txtSubCurrency.TextDecimalLen = 2
        Me.txtSubCurrency.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSubCurrency.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSubCurrency.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSubCurrency.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSubCurrency.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSubCurrency.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSubCurrency.TextMaxLength = 0
        Me.txtSubCurrency.TextPasswordChar = Nothing
        '
        'txtCurrency
        '
        Me.txtCurrency.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCurrency.Location = New System.Drawing.Point(145, 35)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Size = New System.Drawing.Size(108, 22)
        Me.txtCurrency.TabIndex = 34
        Me.txtCurrency.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCurrency.TextControl = "Rupees"
        Me.txtCurrency.TextDecimalLen = 2
        Me.txtCurrency.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCurrency.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCurrency.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCurrency.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCurrency.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtCurrency.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCurrency.TextMaxLength = 0
        Me.txtCurrency.TextPasswordChar = Nothing
        '
        'txtSymbol
        '
        Me.txtSymbol.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSymbol.Location = New System.Drawing.Point(145, 10)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(94, 22)
        Me.txtSymbol.TabIndex = 33
        Me.txtSymbol.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSymbol.TextControl = "Rs."
        Me.txtSymbol.TextDecimalLen = 2
        Me.txtSymbol.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSymbol.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSymbol.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSymbol.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSymbol.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtSymbol.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSymbol.TextMaxLength = 0
        Me.txtSymbol.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KpGroup1.Location = New System.Drawing.Point(10, 26)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(891, 202)
        Me.KpGroup1.TabIndex = 15064
        Me.KpGroup1.TextControl = "Company Information"
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'txtTIN
        '
        Me.txtTIN.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtTIN.Location = New System.Drawing.Point(156, 85)
        Me.txtTIN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTIN.Name = "txtTIN"
        Me.txtTIN.Size = New System.Drawing.Size(184, 22)
        Me.txtTIN.TabIndex = 23
        Me.txtTIN.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtTIN.TextControl = ""
        Me.txtTIN.TextDecimalLen = 2
        Me.txtTIN.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtTIN.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtTIN.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtTIN.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtTIN.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtTIN.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtTIN.TextMaxLength = 15
        Me.txtTIN.TextPasswordChar = Nothing
        '
        'txtIRDNormal
        '
        Me.txtIRDNormal.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtIRDNormal.Location = New System.Drawing.Point(666, 10)
        Me.txtIRDNormal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtIRDNormal.Name = "txtIRDNormal"
        Me.txtIRDNormal.Size = New System.Drawing.Size(126, 22)
        Me.txtIRDNormal.TabIndex = 154
        Me.txtIRDNormal.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtIRDNormal.TextControl = ""
        Me.txtIRDNormal.TextDecimalLen = 2
        Me.txtIRDNormal.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtIRDNormal.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtIRDNormal.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtIRDNormal.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtIRDNormal.TextLoadType = CybeVia.TextLoadType.UpperCase
        Me.txtIRDNormal.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtIRDNormal.TextMaxLength = 15
        Me.txtIRDNormal.TextPasswordChar = Nothing
        '
        'frmEditCompany
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1120, 581)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.txtAuthentication)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.txtAdd1)
        Me.Controls.Add(Me.txtPrintName)
        Me.Controls.Add(Me.txtShortName)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.txtFYBegin)
        Me.Controls.Add(Me.txtBooksComm)
        Me.Controls.Add(Me.txtAdd3)
        Me.Controls.Add(Me.txtAdd4)
        Me.Controls.Add(Me.txtAdd2)
        Me.Controls.Add(Me.txtCIN)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblBooks)
        Me.Controls.Add(Me.lblFYear)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.lblShortName)
        Me.Controls.Add(Me.lblPrintName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblMinimize)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.txtPan)
        Me.Controls.Add(Me.txtTelNo)
        Me.Controls.Add(Me.txtEMail)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.BackPic)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmEditCompany"
        Me.ShowInTaskbar = False
        Me.Text = "frmEditCompany"
        Me.TabVATGST.ResumeLayout(False)
        Me.TabVATGST.PerformLayout()
        CType(Me.BackPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCurrency.ResumeLayout(False)
        Me.TabCurrency.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabTDSTCS.ResumeLayout(False)
        Me.TabTDSTCS.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
