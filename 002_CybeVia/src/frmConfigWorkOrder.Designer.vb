<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigWorkOrder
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
        Me.lblp = New System.Windows.Forms.PictureBox()
        Me.PictureBottom = New System.Windows.Forms.PictureBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtItemWorkOrderList = New CybeVia.KPTextBox()
        Me.txtEnableAdjustWORefProdVch = New CybeVia.KPTextBox()
        Me.txtAdjustWORefProdVchGrp = New CybeVia.KPListBox()
        Me.txtCreateStkTranferRef = New CybeVia.KPTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSkipStkTransferRef = New CybeVia.KPTextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.txtEnableParty = New CybeVia.KPTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.KpListDefault2 = New CybeVia.KPListDefault()
        Me.Label7 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(833, 329)
        Me.PictureBox1.TabIndex = 15389
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(833, 21)
        Me.lblp.TabIndex = 15399
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 308)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(833, 21)
        Me.PictureBottom.TabIndex = 15400
        Me.PictureBottom.TabStop = False
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(373, 279)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 23)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "Ok"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(14, 310)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(809, 19)
        Me.lblBottom.TabIndex = 15402
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(794, 17)
        Me.lblTitle.TabIndex = 15403
        Me.lblTitle.Text = "Work Order Configuration"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(803, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 18)
        Me.Label4.TabIndex = 15404
        Me.Label4.Text = "X"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(431, 16)
        Me.Label2.TabIndex = 15414
        Me.Label2.Text = "Allow usage of items without reference adjustment in production voucher"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(184, 16)
        Me.Label3.TabIndex = 15416
        Me.Label3.Text = "Show Item Wise Job Card List"
        '
        'txtItemWorkOrderList
        '
        Me.txtItemWorkOrderList.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtItemWorkOrderList.Location = New System.Drawing.Point(446, 26)
        Me.txtItemWorkOrderList.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtItemWorkOrderList.Name = "txtItemWorkOrderList"
        Me.txtItemWorkOrderList.Size = New System.Drawing.Size(23, 23)
        Me.txtItemWorkOrderList.TabIndex = 2
        Me.txtItemWorkOrderList.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtItemWorkOrderList.TextControl = "N"
        Me.txtItemWorkOrderList.TextDecimalLen = 2
        Me.txtItemWorkOrderList.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemWorkOrderList.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtItemWorkOrderList.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtItemWorkOrderList.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtItemWorkOrderList.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtItemWorkOrderList.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtItemWorkOrderList.TextMaxLength = 0
        Me.txtItemWorkOrderList.TextPasswordChar = Nothing
        '
        'txtEnableAdjustWORefProdVch
        '
        Me.txtEnableAdjustWORefProdVch.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableAdjustWORefProdVch.Location = New System.Drawing.Point(446, 50)
        Me.txtEnableAdjustWORefProdVch.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtEnableAdjustWORefProdVch.Name = "txtEnableAdjustWORefProdVch"
        Me.txtEnableAdjustWORefProdVch.Size = New System.Drawing.Size(23, 23)
        Me.txtEnableAdjustWORefProdVch.TabIndex = 3
        Me.txtEnableAdjustWORefProdVch.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableAdjustWORefProdVch.TextControl = "N"
        Me.txtEnableAdjustWORefProdVch.TextDecimalLen = 2
        Me.txtEnableAdjustWORefProdVch.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableAdjustWORefProdVch.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableAdjustWORefProdVch.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableAdjustWORefProdVch.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableAdjustWORefProdVch.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableAdjustWORefProdVch.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableAdjustWORefProdVch.TextMaxLength = 0
        Me.txtEnableAdjustWORefProdVch.TextPasswordChar = Nothing
        '
        'txtAdjustWORefProdVchGrp
        '
        Me.txtAdjustWORefProdVchGrp.BlockMasterType_CodeAllocate = 0
        Me.txtAdjustWORefProdVchGrp.ListBinMC_CodeAllocate = 201
        Me.txtAdjustWORefProdVchGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.txtAdjustWORefProdVchGrp.ListParameterGrpCode_CodeAllocate = -1
        Me.txtAdjustWORefProdVchGrp.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtAdjustWORefProdVchGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtAdjustWORefProdVchGrp.Location = New System.Drawing.Point(474, 50)
        Me.txtAdjustWORefProdVchGrp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAdjustWORefProdVchGrp.Name = "txtAdjustWORefProdVchGrp"
        Me.txtAdjustWORefProdVchGrp.Size = New System.Drawing.Size(341, 25)
        Me.txtAdjustWORefProdVchGrp.TabIndex = 4
        Me.txtAdjustWORefProdVchGrp.TextControl = ""
        Me.txtAdjustWORefProdVchGrp.TextGridListName = ""
        Me.txtAdjustWORefProdVchGrp.TextListBefore = ""
        Me.txtAdjustWORefProdVchGrp.TextListHeight = 114
        Me.txtAdjustWORefProdVchGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAdjustWORefProdVchGrp.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtCreateStkTranferRef
        '
        Me.txtCreateStkTranferRef.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtCreateStkTranferRef.Location = New System.Drawing.Point(446, 79)
        Me.txtCreateStkTranferRef.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtCreateStkTranferRef.Name = "txtCreateStkTranferRef"
        Me.txtCreateStkTranferRef.Size = New System.Drawing.Size(23, 23)
        Me.txtCreateStkTranferRef.TabIndex = 5
        Me.txtCreateStkTranferRef.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtCreateStkTranferRef.TextControl = "N"
        Me.txtCreateStkTranferRef.TextDecimalLen = 2
        Me.txtCreateStkTranferRef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtCreateStkTranferRef.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtCreateStkTranferRef.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtCreateStkTranferRef.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtCreateStkTranferRef.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtCreateStkTranferRef.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtCreateStkTranferRef.TextMaxLength = 0
        Me.txtCreateStkTranferRef.TextPasswordChar = Nothing
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(386, 16)
        Me.Label5.TabIndex = 15418
        Me.Label5.Text = "Create Stock Transfer References for Work Order's Input Goods"
        '
        'txtSkipStkTransferRef
        '
        Me.txtSkipStkTransferRef.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtSkipStkTransferRef.Location = New System.Drawing.Point(446, 104)
        Me.txtSkipStkTransferRef.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSkipStkTransferRef.Name = "txtSkipStkTransferRef"
        Me.txtSkipStkTransferRef.Size = New System.Drawing.Size(23, 23)
        Me.txtSkipStkTransferRef.TabIndex = 6
        Me.txtSkipStkTransferRef.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtSkipStkTransferRef.TextControl = "N"
        Me.txtSkipStkTransferRef.TextDecimalLen = 2
        Me.txtSkipStkTransferRef.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtSkipStkTransferRef.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtSkipStkTransferRef.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtSkipStkTransferRef.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtSkipStkTransferRef.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtSkipStkTransferRef.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtSkipStkTransferRef.TextMaxLength = 0
        Me.txtSkipStkTransferRef.TextPasswordChar = Nothing
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(11, 106)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(408, 16)
        Me.lbl1.TabIndex = 15420
        Me.lbl1.Text = "Skip Stock Transfer References if Stock and Process MC are Same"
        '
        'txtEnableParty
        '
        Me.txtEnableParty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableParty.Location = New System.Drawing.Point(446, 131)
        Me.txtEnableParty.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtEnableParty.Name = "txtEnableParty"
        Me.txtEnableParty.Size = New System.Drawing.Size(23, 23)
        Me.txtEnableParty.TabIndex = 7
        Me.txtEnableParty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableParty.TextControl = "N"
        Me.txtEnableParty.TextDecimalLen = 2
        Me.txtEnableParty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableParty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableParty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableParty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableParty.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableParty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableParty.TextMaxLength = 0
        Me.txtEnableParty.TextPasswordChar = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(11, 133)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(170, 16)
        Me.Label6.TabIndex = 15422
        Me.Label6.Text = "Enable Party In Work Order"
        '
        'KpListDefault2
        '
        Me.KpListDefault2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault2.ListLoadType = CybeVia.ListLoadType.AccDealerType
        Me.KpListDefault2.Location = New System.Drawing.Point(447, 158)
        Me.KpListDefault2.Name = "KpListDefault2"
        Me.KpListDefault2.Size = New System.Drawing.Size(222, 23)
        Me.KpListDefault2.TabIndex = 8
        Me.KpListDefault2.TextControl = ""
        Me.KpListDefault2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault2.TextListHeight = 114
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(246, 16)
        Me.Label7.TabIndex = 15444
        Me.Label7.Text = "Picking Criteria For Pending References"
        '
        'frmConfigWorkOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(833, 329)
        Me.Controls.Add(Me.KpListDefault2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtEnableParty)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSkipStkTransferRef)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txtCreateStkTranferRef)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtAdjustWORefProdVchGrp)
        Me.Controls.Add(Me.txtItemWorkOrderList)
        Me.Controls.Add(Me.txtEnableAdjustWORefProdVch)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmConfigWorkOrder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmConfigWorkOrder"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEnableAdjustWORefProdVch As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtItemWorkOrderList As CybeVia.KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAdjustWORefProdVchGrp As CybeVia.KPListBox
    Friend WithEvents txtCreateStkTranferRef As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSkipStkTransferRef As CybeVia.KPTextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txtEnableParty As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault2 As CybeVia.KPListDefault
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
