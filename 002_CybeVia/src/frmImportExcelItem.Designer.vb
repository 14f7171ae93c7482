<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportExcelItem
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BrowseFile = New System.Windows.Forms.Button()
        Me.CmdImport = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtParentGrp = New CybeVia.KPListBox()
        Me.TxtUnit = New CybeVia.KPListBox()
        Me.TxtPath = New CybeVia.KPTextBox()
        Me.KpTextBox3 = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.KpTextBox2 = New CybeVia.KPTextBox()
        Me.txtExcelFld = New CybeVia.KPListDefault()
        Me.txtMaster = New CybeVia.KPListDefault()
        Me.KpGridV1 = New CybeVia.KPGridV()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 343)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 15171
        Me.Label1.Text = "Parent Group : "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 370)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 16)
        Me.Label2.TabIndex = 15172
        Me.Label2.Text = "Unit"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 400)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 15173
        Me.Label3.Text = "Excel File Path"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 432)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(139, 16)
        Me.Label4.TabIndex = 15174
        Me.Label4.Text = "Excel Sheet Number : "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(404, 343)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 16)
        Me.Label5.TabIndex = 15175
        Me.Label5.Text = "Starting Row : "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(404, 370)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 16)
        Me.Label6.TabIndex = 15176
        Me.Label6.Text = "End Row : "
        '
        'BrowseFile
        '
        Me.BrowseFile.Location = New System.Drawing.Point(609, 399)
        Me.BrowseFile.Name = "BrowseFile"
        Me.BrowseFile.Size = New System.Drawing.Size(93, 23)
        Me.BrowseFile.TabIndex = 3
        Me.BrowseFile.Text = "Browse Files"
        Me.BrowseFile.UseVisualStyleBackColor = True
        '
        'CmdImport
        '
        Me.CmdImport.Location = New System.Drawing.Point(241, 487)
        Me.CmdImport.Name = "CmdImport"
        Me.CmdImport.Size = New System.Drawing.Size(136, 30)
        Me.CmdImport.TabIndex = 7
        Me.CmdImport.Text = "Import"
        Me.CmdImport.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(219, 16)
        Me.Label7.TabIndex = 15183
        Me.Label7.Text = "Map Dollar Fields With Excel Fields"
        '
        'TxtParentGrp
        '
        Me.TxtParentGrp.ListLoadType = CybeVia.ListLoadType.ItemGrp
        Me.TxtParentGrp.ListTextCategoryType = CybeVia.TextCategoryType.CategoryBoth
        Me.TxtParentGrp.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.TxtParentGrp.Location = New System.Drawing.Point(179, 343)
        Me.TxtParentGrp.Name = "TxtParentGrp"
        Me.TxtParentGrp.Size = New System.Drawing.Size(198, 22)
        Me.TxtParentGrp.TabIndex = 1
        Me.TxtParentGrp.TextControl = ""
        Me.TxtParentGrp.TextListHeight = 114
        Me.TxtParentGrp.TextListLocked = CybeVia.TextListLocked.LockFalse
        '
        'TxtUnit
        '
        Me.TxtUnit.ListLoadType = CybeVia.ListLoadType.Unit
        Me.TxtUnit.ListTextCategoryType = CybeVia.TextCategoryType.CategoryBoth
        Me.TxtUnit.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.TxtUnit.Location = New System.Drawing.Point(179, 370)
        Me.TxtUnit.Name = "TxtUnit"
        Me.TxtUnit.Size = New System.Drawing.Size(198, 22)
        Me.TxtUnit.TabIndex = 2
        Me.TxtUnit.TextControl = ""
        Me.TxtUnit.TextListHeight = 114
        Me.TxtUnit.TextListLocked = CybeVia.TextListLocked.LockFalse
        '
        'TxtPath
        '
        Me.TxtPath.Location = New System.Drawing.Point(179, 400)
        Me.TxtPath.Name = "TxtPath"
        Me.TxtPath.Size = New System.Drawing.Size(424, 22)
        Me.TxtPath.TabIndex = 15182
        Me.TxtPath.TextControl = ""
        Me.TxtPath.TextDecimalLen = 2
        Me.TxtPath.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.TxtPath.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.TxtPath.TextLocked = CybeVia.TextLocked.LockFalse
        Me.TxtPath.TextMaxLength = 0
        Me.TxtPath.TextPasswordChar = Nothing
        '
        'KpTextBox3
        '
        Me.KpTextBox3.Location = New System.Drawing.Point(179, 432)
        Me.KpTextBox3.Name = "KpTextBox3"
        Me.KpTextBox3.Size = New System.Drawing.Size(50, 22)
        Me.KpTextBox3.TabIndex = 4
        Me.KpTextBox3.TextControl = "1"
        Me.KpTextBox3.TextDecimalLen = 2
        Me.KpTextBox3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox3.TextMaxLength = 0
        Me.KpTextBox3.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.Location = New System.Drawing.Point(521, 343)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(50, 22)
        Me.KpTextBox1.TabIndex = 5
        Me.KpTextBox1.TextControl = "1"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'KpTextBox2
        '
        Me.KpTextBox2.Location = New System.Drawing.Point(521, 369)
        Me.KpTextBox2.Name = "KpTextBox2"
        Me.KpTextBox2.Size = New System.Drawing.Size(50, 22)
        Me.KpTextBox2.TabIndex = 6
        Me.KpTextBox2.TextControl = ""
        Me.KpTextBox2.TextDecimalLen = 2
        Me.KpTextBox2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.KpTextBox2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox2.TextMaxLength = 0
        Me.KpTextBox2.TextPasswordChar = Nothing
        '
        'txtExcelFld
        '
        Me.txtExcelFld.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExcelFld.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtExcelFld.Location = New System.Drawing.Point(342, 121)
        Me.txtExcelFld.Name = "txtExcelFld"
        Me.txtExcelFld.Size = New System.Drawing.Size(125, 22)
        Me.txtExcelFld.TabIndex = 3
        Me.txtExcelFld.TextControl = ""
        Me.txtExcelFld.Visible = False
        '
        'txtMaster
        '
        Me.txtMaster.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaster.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtMaster.Location = New System.Drawing.Point(179, 121)
        Me.txtMaster.Name = "txtMaster"
        Me.txtMaster.Size = New System.Drawing.Size(109, 22)
        Me.txtMaster.TabIndex = 2
        Me.txtMaster.TextControl = ""
        Me.txtMaster.Visible = False
        '
        'KpGridV1
        '
        Me.KpGridV1.BackColor = System.Drawing.Color.Transparent
        Me.KpGridV1.Location = New System.Drawing.Point(12, 73)
        Me.KpGridV1.Name = "KpGridV1"
        Me.KpGridV1.Size = New System.Drawing.Size(524, 253)
        Me.KpGridV1.TabIndex = 0
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(-6, 12)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 0
        Me.KpBackScreen1.TabStop = False
        '
        'frmImportExcelItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1135, 644)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TxtParentGrp)
        Me.Controls.Add(Me.TxtUnit)
        Me.Controls.Add(Me.TxtPath)
        Me.Controls.Add(Me.KpTextBox3)
        Me.Controls.Add(Me.CmdImport)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.KpTextBox2)
        Me.Controls.Add(Me.BrowseFile)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtExcelFld)
        Me.Controls.Add(Me.txtMaster)
        Me.Controls.Add(Me.KpGridV1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmImportExcelItem"
        Me.Text = "frmImportExcelItem"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents KpGridV1 As CybeVia.KPGridV
    Friend WithEvents txtMaster As CybeVia.KPListDefault
    Friend WithEvents txtExcelFld As CybeVia.KPListDefault
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtParentGrp As CybeVia.KPListBox
    Friend WithEvents TxtUnit As CybeVia.KPListBox
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents BrowseFile As System.Windows.Forms.Button
    Friend WithEvents TxtPath As CybeVia.KPTextBox
    Friend WithEvents CmdImport As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
