<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigSOPO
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
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtResPurChallanWOOrd = New KPTextBox
        Me.txtShowPending = New KPTextBox
        Me.txtAutoCreateRef = New KPTextBox
        Me.txtResPurOrdModifcation = New KPTextBox
        Me.txtResSOAfterSale = New KPTextBox
        Me.txtPickOrderPrice = New KPListDefault
        Me.txtRestrictSalesWOOrd = New KPTextBox
        Me.PictureBottom = New System.Windows.Forms.PictureBox
        Me.lblp = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblBottom = New System.Windows.Forms.Label
        Me.KpTextBox1 = New KPTextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtEnableOpenOrder = New KPTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.KpListDefault1 = New KPListDefault
        Me.txtEnablePaymentTerm = New KPTextBox
        Me.Label12 = New System.Windows.Forms.Label
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 166)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(308, 20)
        Me.Label11.TabIndex = 15181
        Me.Label11.Text = "While Picking Order, Price to be Picked "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 130)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(298, 20)
        Me.Label10.TabIndex = 15180
        Me.Label10.Text = "Show Pending Order Till Voucher Date"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 98)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(304, 20)
        Me.Label9.TabIndex = 15179
        Me.Label9.Text = "Auto Create / Adjust Order References "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 375)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(370, 20)
        Me.Label8.TabIndex = 15178
        Me.Label8.Text = "Restrict Purc. Order Modification after Purchase"
        Me.Label8.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 324)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(337, 20)
        Me.Label7.TabIndex = 15177
        Me.Label7.Text = "Restrict Sale Order Modification After Sales"
        Me.Label7.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 344)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(250, 20)
        Me.Label6.TabIndex = 15176
        Me.Label6.Text = "Restrict Purchase without Order"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 65)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(221, 20)
        Me.Label5.TabIndex = 15175
        Me.Label5.Text = "Restrict Sales without Order"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(693, 1)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 22)
        Me.Label4.TabIndex = 15172
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(304, 420)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(124, 28)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 34)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(309, 20)
        Me.Label1.TabIndex = 15168
        Me.Label1.Text = "Picking Criteria For Pending References"
        '
        'txtResPurChallanWOOrd
        '
        Me.txtResPurChallanWOOrd.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPurChallanWOOrd.Location = New System.Drawing.Point(393, 340)
        Me.txtResPurChallanWOOrd.Margin = New System.Windows.Forms.Padding(5)
        Me.txtResPurChallanWOOrd.Name = "txtResPurChallanWOOrd"
        Me.txtResPurChallanWOOrd.Size = New System.Drawing.Size(29, 27)
        Me.txtResPurChallanWOOrd.TabIndex = 1
        Me.txtResPurChallanWOOrd.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPurChallanWOOrd.TextControl = "N"
        Me.txtResPurChallanWOOrd.TextDecimalLen = 2
        Me.txtResPurChallanWOOrd.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPurChallanWOOrd.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPurChallanWOOrd.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPurChallanWOOrd.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPurChallanWOOrd.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtResPurChallanWOOrd.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPurChallanWOOrd.TextMaxLength = 0
        Me.txtResPurChallanWOOrd.TextPasswordChar = Nothing
        '
        'txtShowPending
        '
        Me.txtShowPending.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtShowPending.Location = New System.Drawing.Point(393, 127)
        Me.txtShowPending.Margin = New System.Windows.Forms.Padding(5)
        Me.txtShowPending.Name = "txtShowPending"
        Me.txtShowPending.Size = New System.Drawing.Size(29, 27)
        Me.txtShowPending.TabIndex = 4
        Me.txtShowPending.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtShowPending.TextControl = "N"
        Me.txtShowPending.TextDecimalLen = 2
        Me.txtShowPending.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtShowPending.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtShowPending.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtShowPending.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtShowPending.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtShowPending.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtShowPending.TextMaxLength = 0
        Me.txtShowPending.TextPasswordChar = Nothing
        '
        'txtAutoCreateRef
        '
        Me.txtAutoCreateRef.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAutoCreateRef.Location = New System.Drawing.Point(393, 95)
        Me.txtAutoCreateRef.Margin = New System.Windows.Forms.Padding(5)
        Me.txtAutoCreateRef.Name = "txtAutoCreateRef"
        Me.txtAutoCreateRef.Size = New System.Drawing.Size(29, 27)
        Me.txtAutoCreateRef.TabIndex = 3
        Me.txtAutoCreateRef.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAutoCreateRef.TextControl = "N"
        Me.txtAutoCreateRef.TextDecimalLen = 2
        Me.txtAutoCreateRef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAutoCreateRef.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAutoCreateRef.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAutoCreateRef.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtAutoCreateRef.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtAutoCreateRef.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAutoCreateRef.TextMaxLength = 0
        Me.txtAutoCreateRef.TextPasswordChar = Nothing
        '
        'txtResPurOrdModifcation
        '
        Me.txtResPurOrdModifcation.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResPurOrdModifcation.Location = New System.Drawing.Point(393, 371)
        Me.txtResPurOrdModifcation.Margin = New System.Windows.Forms.Padding(5)
        Me.txtResPurOrdModifcation.Name = "txtResPurOrdModifcation"
        Me.txtResPurOrdModifcation.Size = New System.Drawing.Size(29, 27)
        Me.txtResPurOrdModifcation.TabIndex = 2
        Me.txtResPurOrdModifcation.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResPurOrdModifcation.TextControl = "N"
        Me.txtResPurOrdModifcation.TextDecimalLen = 2
        Me.txtResPurOrdModifcation.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResPurOrdModifcation.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResPurOrdModifcation.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResPurOrdModifcation.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResPurOrdModifcation.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtResPurOrdModifcation.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResPurOrdModifcation.TextMaxLength = 0
        Me.txtResPurOrdModifcation.TextPasswordChar = Nothing
        Me.txtResPurOrdModifcation.Visible = False
        '
        'txtResSOAfterSale
        '
        Me.txtResSOAfterSale.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtResSOAfterSale.Location = New System.Drawing.Point(396, 320)
        Me.txtResSOAfterSale.Margin = New System.Windows.Forms.Padding(5)
        Me.txtResSOAfterSale.Name = "txtResSOAfterSale"
        Me.txtResSOAfterSale.Size = New System.Drawing.Size(29, 27)
        Me.txtResSOAfterSale.TabIndex = 2
        Me.txtResSOAfterSale.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtResSOAfterSale.TextControl = "N"
        Me.txtResSOAfterSale.TextDecimalLen = 2
        Me.txtResSOAfterSale.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtResSOAfterSale.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtResSOAfterSale.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtResSOAfterSale.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtResSOAfterSale.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtResSOAfterSale.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtResSOAfterSale.TextMaxLength = 0
        Me.txtResSOAfterSale.TextPasswordChar = Nothing
        Me.txtResSOAfterSale.Visible = False
        '
        'txtPickOrderPrice
        '
        Me.txtPickOrderPrice.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPickOrderPrice.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.txtPickOrderPrice.Location = New System.Drawing.Point(393, 162)
        Me.txtPickOrderPrice.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPickOrderPrice.Name = "txtPickOrderPrice"
        Me.txtPickOrderPrice.Size = New System.Drawing.Size(311, 27)
        Me.txtPickOrderPrice.TabIndex = 5
        Me.txtPickOrderPrice.TextControl = ""
        Me.txtPickOrderPrice.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtPickOrderPrice.TextListHeight = 114
        '
        'txtRestrictSalesWOOrd
        '
        Me.txtRestrictSalesWOOrd.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRestrictSalesWOOrd.Location = New System.Drawing.Point(393, 62)
        Me.txtRestrictSalesWOOrd.Margin = New System.Windows.Forms.Padding(5)
        Me.txtRestrictSalesWOOrd.Name = "txtRestrictSalesWOOrd"
        Me.txtRestrictSalesWOOrd.Size = New System.Drawing.Size(29, 27)
        Me.txtRestrictSalesWOOrd.TabIndex = 1
        Me.txtRestrictSalesWOOrd.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRestrictSalesWOOrd.TextControl = "N"
        Me.txtRestrictSalesWOOrd.TextDecimalLen = 2
        Me.txtRestrictSalesWOOrd.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRestrictSalesWOOrd.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRestrictSalesWOOrd.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRestrictSalesWOOrd.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRestrictSalesWOOrd.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtRestrictSalesWOOrd.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRestrictSalesWOOrd.TextMaxLength = 0
        Me.txtRestrictSalesWOOrd.TextPasswordChar = Nothing
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 455)
        Me.PictureBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(724, 25)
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
        Me.lblp.Size = New System.Drawing.Size(724, 25)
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
        Me.PictureBox1.Size = New System.Drawing.Size(724, 480)
        Me.PictureBox1.TabIndex = 15399
        Me.PictureBox1.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(4, 4)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(679, 21)
        Me.lblTitle.TabIndex = 15400
        Me.lblTitle.Text = "Options for Order Processing"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(15, 456)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(693, 23)
        Me.lblBottom.TabIndex = 15401
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(393, 196)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(31, 32)
        Me.KpTextBox1.TabIndex = 6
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 199)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(319, 20)
        Me.Label2.TabIndex = 15403
        Me.Label2.Text = "Show Item Wise Pending References List"
        '
        'txtEnableOpenOrder
        '
        Me.txtEnableOpenOrder.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableOpenOrder.Location = New System.Drawing.Point(393, 228)
        Me.txtEnableOpenOrder.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnableOpenOrder.Name = "txtEnableOpenOrder"
        Me.txtEnableOpenOrder.Size = New System.Drawing.Size(31, 32)
        Me.txtEnableOpenOrder.TabIndex = 7
        Me.txtEnableOpenOrder.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableOpenOrder.TextControl = "N"
        Me.txtEnableOpenOrder.TextDecimalLen = 2
        Me.txtEnableOpenOrder.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableOpenOrder.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableOpenOrder.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableOpenOrder.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableOpenOrder.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableOpenOrder.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableOpenOrder.TextMaxLength = 0
        Me.txtEnableOpenOrder.TextPasswordChar = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 230)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 20)
        Me.Label3.TabIndex = 15406
        Me.Label3.Text = "Enable Open Order"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(432, 226)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 28)
        Me.Button1.TabIndex = 15407
        Me.Button1.Text = "Config"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault1.Location = New System.Drawing.Point(393, 29)
        Me.KpListDefault1.Margin = New System.Windows.Forms.Padding(4)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(296, 28)
        Me.KpListDefault1.TabIndex = 0
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'txtEnablePaymentTerm
        '
        Me.txtEnablePaymentTerm.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnablePaymentTerm.Location = New System.Drawing.Point(393, 259)
        Me.txtEnablePaymentTerm.Margin = New System.Windows.Forms.Padding(5)
        Me.txtEnablePaymentTerm.Name = "txtEnablePaymentTerm"
        Me.txtEnablePaymentTerm.Size = New System.Drawing.Size(31, 32)
        Me.txtEnablePaymentTerm.TabIndex = 8
        Me.txtEnablePaymentTerm.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnablePaymentTerm.TextControl = "N"
        Me.txtEnablePaymentTerm.TextDecimalLen = 2
        Me.txtEnablePaymentTerm.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnablePaymentTerm.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnablePaymentTerm.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnablePaymentTerm.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnablePaymentTerm.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnablePaymentTerm.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnablePaymentTerm.TextMaxLength = 0
        Me.txtEnablePaymentTerm.TextPasswordChar = Nothing
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 261)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(183, 20)
        Me.Label12.TabIndex = 15409
        Me.Label12.Text = "Enable Payment Terms"
        '
        'frmConfigSOPO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 480)
        Me.Controls.Add(Me.txtEnablePaymentTerm)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.txtRestrictSalesWOOrd)
        Me.Controls.Add(Me.txtAutoCreateRef)
        Me.Controls.Add(Me.txtShowPending)
        Me.Controls.Add(Me.txtPickOrderPrice)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.txtEnableOpenOrder)
        Me.Controls.Add(Me.txtResSOAfterSale)
        Me.Controls.Add(Me.txtResPurChallanWOOrd)
        Me.Controls.Add(Me.txtResPurOrdModifcation)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmConfigSOPO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigSOPO"
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtResPurChallanWOOrd As KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtShowPending As KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAutoCreateRef As KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtResPurOrdModifcation As KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtResSOAfterSale As KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPickOrderPrice As KPListDefault
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRestrictSalesWOOrd As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEnableOpenOrder As KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents KpListDefault1 As KPListDefault
    Friend WithEvents txtEnablePaymentTerm As KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
