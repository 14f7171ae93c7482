<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergeItemAccount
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMergeItemAccount))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblBillByBill = New System.Windows.Forms.Label()
        Me.txtEnableDeleteAccount = New KPTextBox()
        Me.txtSource = New KPListBox()
        Me.txtTarget = New KPListBox()
        Me.KpBackScreen1 = New KPBackScreen()
        Me.KpTextBox1 = New KPTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(457, 303)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 26)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(345, 304)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 26)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 191)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(175, 20)
        Me.Label3.TabIndex = 15243
        Me.Label3.Text = "Select Target Account"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 157)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(180, 20)
        Me.Label2.TabIndex = 15242
        Me.Label2.Text = "Select Source Account"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Purple
        Me.Label1.Location = New System.Drawing.Point(6, 51)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(622, 80)
        Me.Label1.TabIndex = 15248
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBillByBill
        '
        Me.lblBillByBill.AutoSize = True
        Me.lblBillByBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillByBill.Location = New System.Drawing.Point(9, 228)
        Me.lblBillByBill.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBillByBill.Name = "lblBillByBill"
        Me.lblBillByBill.Size = New System.Drawing.Size(334, 20)
        Me.lblBillByBill.TabIndex = 150002
        Me.lblBillByBill.Text = "Delete Source Account After Merging Data "
        '
        'txtEnableDeleteAccount
        '
        Me.txtEnableDeleteAccount.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.txtEnableDeleteAccount.Location = New System.Drawing.Point(471, 225)
        Me.txtEnableDeleteAccount.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.txtEnableDeleteAccount.Name = "txtEnableDeleteAccount"
        Me.txtEnableDeleteAccount.Size = New System.Drawing.Size(29, 27)
        Me.txtEnableDeleteAccount.TabIndex = 2
        Me.txtEnableDeleteAccount.TextAlign = TextAlign.TextAlignLeft
        Me.txtEnableDeleteAccount.TextControl = "N"
        Me.txtEnableDeleteAccount.TextDecimalLen = 2
        Me.txtEnableDeleteAccount.TextListLocked = TextListLocked.LockFalse
        Me.txtEnableDeleteAccount.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.txtEnableDeleteAccount.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableDeleteAccount.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.txtEnableDeleteAccount.TextLoadType = TextLoadType.YesNo
        Me.txtEnableDeleteAccount.TextLocked = TextLocked.LockFalse
        Me.txtEnableDeleteAccount.TextMaxLength = 0
        Me.txtEnableDeleteAccount.TextPasswordChar = Nothing
        '
        'txtSource
        '
        Me.txtSource.BlockMasterType_CodeAllocate = 0
        Me.txtSource.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtSource.ListLoadType = ListLoadType.AccountSalePurchase
        Me.txtSource.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtSource.ListTextCategoryType = TextCategoryType.Category1
        Me.txtSource.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtSource.Location = New System.Drawing.Point(206, 154)
        Me.txtSource.Margin = New System.Windows.Forms.Padding(5)
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(355, 27)
        Me.txtSource.TabIndex = 0
        Me.txtSource.TextControl = ""
        Me.txtSource.TextGridListName = ""
        Me.txtSource.TextListBefore = ""
        Me.txtSource.TextListHeight = 114
        Me.txtSource.TextListLocked = TextListLocked.LockFalse
        Me.txtSource.TextListValid = TextListValid.ValidTrue
        '
        'txtTarget
        '
        Me.txtTarget.BlockMasterType_CodeAllocate = 0
        Me.txtTarget.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtTarget.ListLoadType = ListLoadType.AccountSalePurchase
        Me.txtTarget.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtTarget.ListTextCategoryType = TextCategoryType.Category1
        Me.txtTarget.ListTextSeriesType = TextSeriesType.AllSeries
        Me.txtTarget.Location = New System.Drawing.Point(206, 188)
        Me.txtTarget.Margin = New System.Windows.Forms.Padding(5)
        Me.txtTarget.Name = "txtTarget"
        Me.txtTarget.Size = New System.Drawing.Size(355, 27)
        Me.txtTarget.TabIndex = 1
        Me.txtTarget.TextControl = ""
        Me.txtTarget.TextGridListName = ""
        Me.txtTarget.TextListBefore = ""
        Me.txtTarget.TextListHeight = 114
        Me.txtTarget.TextListLocked = TextListLocked.LockFalse
        Me.txtTarget.TextListValid = TextListValid.ValidTrue
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(5)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 150000
        Me.KpBackScreen1.TabStop = False
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(471, 257)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(7, 5, 7, 5)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(29, 27)
        Me.KpTextBox1.TabIndex = 3
        Me.KpTextBox1.TextAlign = TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "N"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = TextLoadType.YesNo
        Me.KpTextBox1.TextLocked = TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 260)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(443, 20)
        Me.Label4.TabIndex = 150004
        Me.Label4.Text = "Change the Source Account Tagging From Other Masters."
        '
        'frmMergeItemAccount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1580, 892)
        Me.Controls.Add(Me.txtSource)
        Me.Controls.Add(Me.txtTarget)
        Me.Controls.Add(Me.txtEnableDeleteAccount)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblBillByBill)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmMergeItemAccount"
        Me.ShowInTaskbar = False
        Me.Text = "frmMergeItemAccount"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents txtSource As KPListBox
    Friend WithEvents txtTarget As KPListBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblBillByBill As System.Windows.Forms.Label
    Friend WithEvents txtEnableDeleteAccount As KPTextBox
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
