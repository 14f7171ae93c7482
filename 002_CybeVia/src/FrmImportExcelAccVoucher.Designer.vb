<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImportExcelAccVoucher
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
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.txtMaster = New CybeVia.KPListDefault()
        Me.txtExcelFld = New CybeVia.KPListDefault()
        Me.ListMaster = New CybeVia.KPListDefault()
        Me.KpListFFF = New CybeVia.KPListDefault()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.KpGridW1 = New CybeVia.KPGridW()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TxtParentGrpDR = New CybeVia.KPListBox()
        Me.TxtParentGrpCR = New CybeVia.KPListBox()
        Me.txtVchSeries = New CybeVia.KPListBox()
        Me.txtDate = New CybeVia.KPTextBox()
        Me.TxtPath = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.CmdImport = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BrowseFile = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtVchType = New CybeVia.KPListDefault()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 2
        Me.KpBackScreen1.TabStop = False
        '
        'txtMaster
        '
        Me.txtMaster.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaster.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMaster.Location = New System.Drawing.Point(1042, 239)
        Me.txtMaster.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaster.Name = "txtMaster"
        Me.txtMaster.Size = New System.Drawing.Size(145, 33)
        Me.txtMaster.TabIndex = 3
        Me.txtMaster.TextControl = ""
        Me.txtMaster.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtMaster.TextListHeight = 228
        Me.txtMaster.Visible = False
        '
        'txtExcelFld
        '
        Me.txtExcelFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExcelFld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtExcelFld.Location = New System.Drawing.Point(1021, 273)
        Me.txtExcelFld.Margin = New System.Windows.Forms.Padding(4)
        Me.txtExcelFld.Name = "txtExcelFld"
        Me.txtExcelFld.Size = New System.Drawing.Size(167, 27)
        Me.txtExcelFld.TabIndex = 3
        Me.txtExcelFld.TextControl = ""
        Me.txtExcelFld.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtExcelFld.TextListHeight = 228
        Me.txtExcelFld.Visible = False
        '
        'ListMaster
        '
        Me.ListMaster.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMaster.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.ListMaster.Location = New System.Drawing.Point(266, 81)
        Me.ListMaster.Margin = New System.Windows.Forms.Padding(4)
        Me.ListMaster.Name = "ListMaster"
        Me.ListMaster.Size = New System.Drawing.Size(249, 27)
        Me.ListMaster.TabIndex = 1
        Me.ListMaster.TextControl = ""
        Me.ListMaster.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.ListMaster.TextListHeight = 114
        '
        'KpListFFF
        '
        Me.KpListFFF.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListFFF.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListFFF.Location = New System.Drawing.Point(266, 116)
        Me.KpListFFF.Margin = New System.Windows.Forms.Padding(4)
        Me.KpListFFF.Name = "KpListFFF"
        Me.KpListFFF.Size = New System.Drawing.Size(389, 27)
        Me.KpListFFF.TabIndex = 3
        Me.KpListFFF.TextControl = ""
        Me.KpListFFF.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListFFF.TextListHeight = 114
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(17, 161)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(929, 522)
        Me.TabControl1.TabIndex = 15219
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.KpGridW1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(921, 493)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Configuration"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(759, 420)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(152, 28)
        Me.Button3.TabIndex = 15206
        Me.Button3.Text = "Save && Next (F2)"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'KpGridW1
        '
        Me.KpGridW1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridW1.Location = New System.Drawing.Point(8, 7)
        Me.KpGridW1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpGridW1.Name = "KpGridW1"
        Me.KpGridW1.Size = New System.Drawing.Size(892, 406)
        Me.KpGridW1.TabIndex = 2
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(759, 456)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(151, 28)
        Me.Button2.TabIndex = 15205
        Me.Button2.Text = "Save && Exit (Alt. S)"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TabPage2.Controls.Add(Me.TxtParentGrpDR)
        Me.TabPage2.Controls.Add(Me.TxtParentGrpCR)
        Me.TabPage2.Controls.Add(Me.txtVchSeries)
        Me.TabPage2.Controls.Add(Me.txtDate)
        Me.TabPage2.Controls.Add(Me.TxtPath)
        Me.TabPage2.Controls.Add(Me.KpTextBox1)
        Me.TabPage2.Controls.Add(Me.KpTextBox2)
        Me.TabPage2.Controls.Add(Me.KpTextBox3)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.CmdQuit)
        Me.TabPage2.Controls.Add(Me.CmdImport)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.BrowseFile)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(921, 493)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Data Import Process"
        '
        'TxtParentGrpDR
        '
        Me.TxtParentGrpDR.BlockMasterType_CodeAllocate = 0L
        Me.TxtParentGrpDR.ListBinMC_CodeAllocate = 201L
        Me.TxtParentGrpDR.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.TxtParentGrpDR.ListParameterGrpCode_CodeAllocate = -1L
        Me.TxtParentGrpDR.ListTextCategoryType = CybeVia.TextCategoryType.CategoryBoth
        Me.TxtParentGrpDR.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.TxtParentGrpDR.Location = New System.Drawing.Point(170, 12)
        Me.TxtParentGrpDR.Margin = New System.Windows.Forms.Padding(5)
        Me.TxtParentGrpDR.Name = "TxtParentGrpDR"
        Me.TxtParentGrpDR.Size = New System.Drawing.Size(419, 22)
        Me.TxtParentGrpDR.TabIndex = 4
        Me.TxtParentGrpDR.TextControl = ""
        Me.TxtParentGrpDR.TextGridListName = ""
        Me.TxtParentGrpDR.TextListBefore = ""
        Me.TxtParentGrpDR.TextListHeight = 114
        Me.TxtParentGrpDR.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtParentGrpDR.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'TxtParentGrpCR
        '
        Me.TxtParentGrpCR.BlockMasterType_CodeAllocate = 0L
        Me.TxtParentGrpCR.ListBinMC_CodeAllocate = 201L
        Me.TxtParentGrpCR.ListLoadType = CybeVia.ListLoadType.AccountGrp
        Me.TxtParentGrpCR.ListParameterGrpCode_CodeAllocate = -1L
        Me.TxtParentGrpCR.ListTextCategoryType = CybeVia.TextCategoryType.CategoryBoth
        Me.TxtParentGrpCR.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.TxtParentGrpCR.Location = New System.Drawing.Point(170, 41)
        Me.TxtParentGrpCR.Margin = New System.Windows.Forms.Padding(5)
        Me.TxtParentGrpCR.Name = "TxtParentGrpCR"
        Me.TxtParentGrpCR.Size = New System.Drawing.Size(419, 27)
        Me.TxtParentGrpCR.TabIndex = 5
        Me.TxtParentGrpCR.TextControl = ""
        Me.TxtParentGrpCR.TextGridListName = ""
        Me.TxtParentGrpCR.TextListBefore = ""
        Me.TxtParentGrpCR.TextListHeight = 114
        Me.TxtParentGrpCR.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtParentGrpCR.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtVchSeries
        '
        Me.txtVchSeries.BlockMasterType_CodeAllocate = 0L
        Me.txtVchSeries.ListBinMC_CodeAllocate = 201L
        Me.txtVchSeries.ListLoadType = CybeVia.ListLoadType.Unit
        Me.txtVchSeries.ListParameterGrpCode_CodeAllocate = -1L
        Me.txtVchSeries.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtVchSeries.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtVchSeries.Location = New System.Drawing.Point(170, 72)
        Me.txtVchSeries.Margin = New System.Windows.Forms.Padding(5)
        Me.txtVchSeries.Name = "txtVchSeries"
        Me.txtVchSeries.Size = New System.Drawing.Size(240, 27)
        Me.txtVchSeries.TabIndex = 6
        Me.txtVchSeries.TextControl = ""
        Me.txtVchSeries.TextGridListName = ""
        Me.txtVchSeries.TextListBefore = ""
        Me.txtVchSeries.TextListHeight = 114
        Me.txtVchSeries.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchSeries.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtDate
        '
        Me.txtDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate.Location = New System.Drawing.Point(170, 103)
        Me.txtDate.Margin = New System.Windows.Forms.Padding(5)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(135, 27)
        Me.txtDate.TabIndex = 7
        Me.txtDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate.TextControl = "04-01-2018"
        Me.txtDate.TextDecimalLen = 2
        Me.txtDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate.TextLoadType = CybeVia.TextLoadType.DateDDMMText
        Me.txtDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate.TextMaxLength = 0
        Me.txtDate.TextPasswordChar = Nothing
        '
        'TxtPath
        '
        Me.TxtPath.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.TxtPath.Location = New System.Drawing.Point(170, 144)
        Me.TxtPath.Margin = New System.Windows.Forms.Padding(5)
        Me.TxtPath.Name = "TxtPath"
        Me.TxtPath.Size = New System.Drawing.Size(565, 27)
        Me.TxtPath.TabIndex = 8
        Me.TxtPath.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.TxtPath.TextControl = ""
        Me.TxtPath.TextDecimalLen = 2
        Me.TxtPath.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.TxtPath.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.TxtPath.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtPath.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.TxtPath.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.TxtPath.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtPath.TextMaxLength = 0
        Me.TxtPath.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(170, 177)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(107, 27)
        Me.KpTextBox1.TabIndex = 10
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "1"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'KpTextBox2
        '
        Me.KpTextBox2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox2.Location = New System.Drawing.Point(170, 209)
        Me.KpTextBox2.Margin = New System.Windows.Forms.Padding(5)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(107, 27)
        Me.KpTextBox2.TabIndex = 11
        Me.KpTextBox2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox2.TextControl = "0"
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'KpTextBox3
        '
        Me.KpTextBox3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox3.Location = New System.Drawing.Point(170, 238)
        Me.KpTextBox3.Margin = New System.Windows.Forms.Padding(5)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(212, 27)
        Me.KpTextBox3.TabIndex = 12
        Me.KpTextBox3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox3.TextControl = "Sheet1"
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 107)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 20)
        Me.Label12.TabIndex = 15401
        Me.Label12.Text = "Voucher Date"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 44)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(150, 20)
        Me.Label11.TabIndex = 15308
        Me.Label11.Text = "Account Group CR"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(785, 453)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(124, 28)
        Me.Button4.TabIndex = 15306
        Me.Button4.Text = "Next =>>"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(8, 454)
        Me.Button12.Margin = New System.Windows.Forms.Padding(4)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(124, 28)
        Me.Button12.TabIndex = 15305
        Me.Button12.Text = "<<= Back"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 20)
        Me.Label1.TabIndex = 15195
        Me.Label1.Text = "Account Group DR"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 245)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(162, 20)
        Me.Label4.TabIndex = 15197
        Me.Label4.Text = "Excel Sheet Name : "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 213)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 20)
        Me.Label6.TabIndex = 15199
        Me.Label6.Text = "End Row : "
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(416, 287)
        Me.CmdQuit.Margin = New System.Windows.Forms.Padding(4)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(181, 37)
        Me.CmdQuit.TabIndex = 14
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'CmdImport
        '
        Me.CmdImport.Location = New System.Drawing.Point(213, 288)
        Me.CmdImport.Margin = New System.Windows.Forms.Padding(4)
        Me.CmdImport.Name = "CmdImport"
        Me.CmdImport.Size = New System.Drawing.Size(181, 37)
        Me.CmdImport.TabIndex = 13
        Me.CmdImport.Text = "Import"
        Me.CmdImport.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 181)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 20)
        Me.Label5.TabIndex = 15198
        Me.Label5.Text = "Starting Row : "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 148)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(121, 20)
        Me.Label3.TabIndex = 15196
        Me.Label3.Text = "Excel File Path"
        '
        'BrowseFile
        '
        Me.BrowseFile.Location = New System.Drawing.Point(743, 143)
        Me.BrowseFile.Margin = New System.Windows.Forms.Padding(4)
        Me.BrowseFile.Name = "BrowseFile"
        Me.BrowseFile.Size = New System.Drawing.Size(124, 28)
        Me.BrowseFile.TabIndex = 9
        Me.BrowseFile.Text = "Browse Files"
        Me.BrowseFile.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 77)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(124, 20)
        Me.Label8.TabIndex = 15209
        Me.Label8.Text = "Voucher Series"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(285, 213)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(325, 20)
        Me.Label10.TabIndex = 15216
        Me.Label10.Text = "(Mention 0 to import till the end of the file.)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 118)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(228, 20)
        Me.Label9.TabIndex = 15222
        Me.Label9.Text = "Select Action To Be Perform "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 84)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(190, 20)
        Me.Label2.TabIndex = 15221
        Me.Label2.Text = "Select Format To Import"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(528, 80)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(125, 28)
        Me.Button1.TabIndex = 15220
        Me.Button1.Text = "F3 - Add New"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtVchType
        '
        Me.txtVchType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVchType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtVchType.Location = New System.Drawing.Point(266, 44)
        Me.txtVchType.Margin = New System.Windows.Forms.Padding(4)
        Me.txtVchType.Name = "txtVchType"
        Me.txtVchType.Size = New System.Drawing.Size(249, 27)
        Me.txtVchType.TabIndex = 0
        Me.txtVchType.TextControl = ""
        Me.txtVchType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtVchType.TextListHeight = 114
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 46)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(164, 20)
        Me.Label7.TabIndex = 15224
        Me.Label7.Text = "Select Voucher Type"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(524, 794)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(739, 20)
        Me.Label13.TabIndex = 15225
        Me.Label13.Text = "Imported Voucher 30000"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmImportExcelAccVoucher
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1837, 960)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtMaster)
        Me.Controls.Add(Me.txtExcelFld)
        Me.Controls.Add(Me.txtVchType)
        Me.Controls.Add(Me.ListMaster)
        Me.Controls.Add(Me.KpListFFF)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FrmImportExcelAccVoucher"
        Me.ShowInTaskbar = False
        Me.Text = "FrmImportExcelAccVoucher"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtMaster As CybeVia.KPListDefault
    Friend WithEvents txtExcelFld As CybeVia.KPListDefault
    Friend WithEvents ListMaster As CybeVia.KPListDefault
    Friend WithEvents KpListFFF As CybeVia.KPListDefault
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents CmdImport As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BrowseFile As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtParentGrpDR As CybeVia.KPListBox
    Friend WithEvents txtVchSeries As CybeVia.KPListBox
    Friend WithEvents TxtPath As CybeVia.KPTextBox
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtVchType As CybeVia.KPListDefault
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtParentGrpCR As CybeVia.KPListBox
    Friend WithEvents txtDate As CybeVia.KPTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
