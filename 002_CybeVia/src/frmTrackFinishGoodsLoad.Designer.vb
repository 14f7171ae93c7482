<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrackFinishGoodsLoad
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
        Me.lblBottom = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.MastList = New System.Windows.Forms.ListView()
        Me.btnfltrclr = New System.Windows.Forms.Button()
        Me.lblf4fltr = New System.Windows.Forms.Label()
        Me.btnFltr = New System.Windows.Forms.Button()
        Me.lbfltr = New System.Windows.Forms.Label()
        Me.selectall = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.fltrvalue = New CybeVia.KPTextBox()
        Me.AndOrEnd3 = New CybeVia.KPListDefault()
        Me.AndOrEnd = New CybeVia.KPListDefault()
        Me.fltrvalue3 = New CybeVia.KPTextBox()
        Me.filterslst3 = New CybeVia.KPListDefault()
        Me.listcol3 = New CybeVia.KPListDefault()
        Me.fltrvalue2 = New CybeVia.KPTextBox()
        Me.filterslst2 = New CybeVia.KPListDefault()
        Me.listcol2 = New CybeVia.KPListDefault()
        Me.filterslst = New CybeVia.KPListDefault()
        Me.listcol = New CybeVia.KPListDefault()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(0, 2)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1154, 684)
        Me.PictureBox1.TabIndex = 15169
        Me.PictureBox1.TabStop = False
        '
        'lblp
        '
        Me.lblp.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblp.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblp.Location = New System.Drawing.Point(0, 0)
        Me.lblp.Margin = New System.Windows.Forms.Padding(4)
        Me.lblp.Name = "lblp"
        Me.lblp.Size = New System.Drawing.Size(1155, 25)
        Me.lblp.TabIndex = 15486
        Me.lblp.TabStop = False
        '
        'PictureBottom
        '
        Me.PictureBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PictureBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBottom.Location = New System.Drawing.Point(0, 663)
        Me.PictureBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBottom.Name = "PictureBottom"
        Me.PictureBottom.Size = New System.Drawing.Size(1155, 25)
        Me.PictureBottom.TabIndex = 15488
        Me.PictureBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.ForeColor = System.Drawing.Color.White
        Me.lblBottom.Location = New System.Drawing.Point(5, 664)
        Me.lblBottom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(1145, 23)
        Me.lblBottom.TabIndex = 15495
        Me.lblBottom.Text = "Esc==> Quit     F2==> Save"
        Me.lblBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(5, 2)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(1028, 22)
        Me.lblTitle.TabIndex = 15501
        Me.lblTitle.Text = "Finished Goods to be Issued"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClose
        '
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.Location = New System.Drawing.Point(1119, 2)
        Me.lblClose.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(23, 22)
        Me.lblClose.TabIndex = 15502
        Me.lblClose.Text = "X"
        Me.lblClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MastList
        '
        Me.MastList.BackColor = System.Drawing.Color.White
        Me.MastList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MastList.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MastList.ForeColor = System.Drawing.Color.Black
        Me.MastList.FullRowSelect = True
        Me.MastList.GridLines = True
        Me.MastList.Location = New System.Drawing.Point(13, 33)
        Me.MastList.Margin = New System.Windows.Forms.Padding(4)
        Me.MastList.Name = "MastList"
        Me.MastList.Size = New System.Drawing.Size(1119, 382)
        Me.MastList.TabIndex = 0
        Me.MastList.UseCompatibleStateImageBehavior = False
        Me.MastList.View = System.Windows.Forms.View.Details
        '
        'btnfltrclr
        '
        Me.btnfltrclr.Location = New System.Drawing.Point(965, 513)
        Me.btnfltrclr.Margin = New System.Windows.Forms.Padding(4)
        Me.btnfltrclr.Name = "btnfltrclr"
        Me.btnfltrclr.Size = New System.Drawing.Size(100, 28)
        Me.btnfltrclr.TabIndex = 13
        Me.btnfltrclr.Text = "Clear Filter"
        Me.btnfltrclr.UseVisualStyleBackColor = True
        '
        'lblf4fltr
        '
        Me.lblf4fltr.AutoSize = True
        Me.lblf4fltr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblf4fltr.ForeColor = System.Drawing.Color.Green
        Me.lblf4fltr.Location = New System.Drawing.Point(13, 419)
        Me.lblf4fltr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblf4fltr.Name = "lblf4fltr"
        Me.lblf4fltr.Size = New System.Drawing.Size(328, 20)
        Me.lblf4fltr.TabIndex = 15520
        Me.lblf4fltr.Text = "(Press F4 to apply filter on Reference List)"
        '
        'btnFltr
        '
        Me.btnFltr.Location = New System.Drawing.Point(852, 513)
        Me.btnFltr.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFltr.Name = "btnFltr"
        Me.btnFltr.Size = New System.Drawing.Size(100, 28)
        Me.btnFltr.TabIndex = 12
        Me.btnFltr.Text = "Apply Filter"
        Me.btnFltr.UseVisualStyleBackColor = True
        '
        'lbfltr
        '
        Me.lbfltr.AutoSize = True
        Me.lbfltr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbfltr.Location = New System.Drawing.Point(14, 446)
        Me.lbfltr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbfltr.Name = "lbfltr"
        Me.lbfltr.Size = New System.Drawing.Size(149, 20)
        Me.lbfltr.TabIndex = 15519
        Me.lbfltr.Text = "Apply Filter on List"
        '
        'selectall
        '
        Me.selectall.AutoSize = True
        Me.selectall.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.selectall.Location = New System.Drawing.Point(17, 588)
        Me.selectall.Margin = New System.Windows.Forms.Padding(4)
        Me.selectall.Name = "selectall"
        Me.selectall.Size = New System.Drawing.Size(170, 24)
        Me.selectall.TabIndex = 15516
        Me.selectall.Text = "Select All ( Alt+A )"
        Me.selectall.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1037, 586)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 28)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "Quit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(924, 586)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 28)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'fltrvalue
        '
        Me.fltrvalue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.fltrvalue.Location = New System.Drawing.Point(631, 444)
        Me.fltrvalue.Margin = New System.Windows.Forms.Padding(5)
        Me.fltrvalue.Name = "fltrvalue"
        Me.fltrvalue.Size = New System.Drawing.Size(211, 27)
        Me.fltrvalue.TabIndex = 3
        Me.fltrvalue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.fltrvalue.TextControl = ""
        Me.fltrvalue.TextDecimalLen = 2
        Me.fltrvalue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.fltrvalue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.fltrvalue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.fltrvalue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.fltrvalue.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.fltrvalue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.fltrvalue.TextMaxLength = 0
        Me.fltrvalue.TextPasswordChar = Nothing
        '
        'AndOrEnd3
        '
        Me.AndOrEnd3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AndOrEnd3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.AndOrEnd3.Location = New System.Drawing.Point(850, 479)
        Me.AndOrEnd3.Margin = New System.Windows.Forms.Padding(4)
        Me.AndOrEnd3.Name = "AndOrEnd3"
        Me.AndOrEnd3.Size = New System.Drawing.Size(211, 27)
        Me.AndOrEnd3.TabIndex = 8
        Me.AndOrEnd3.TextControl = ""
        Me.AndOrEnd3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.AndOrEnd3.TextListHeight = 114
        '
        'AndOrEnd
        '
        Me.AndOrEnd.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AndOrEnd.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.AndOrEnd.Location = New System.Drawing.Point(850, 444)
        Me.AndOrEnd.Margin = New System.Windows.Forms.Padding(4)
        Me.AndOrEnd.Name = "AndOrEnd"
        Me.AndOrEnd.Size = New System.Drawing.Size(211, 27)
        Me.AndOrEnd.TabIndex = 4
        Me.AndOrEnd.TextControl = ""
        Me.AndOrEnd.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.AndOrEnd.TextListHeight = 114
        '
        'fltrvalue3
        '
        Me.fltrvalue3.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.fltrvalue3.Location = New System.Drawing.Point(632, 513)
        Me.fltrvalue3.Margin = New System.Windows.Forms.Padding(5)
        Me.fltrvalue3.Name = "fltrvalue3"
        Me.fltrvalue3.Size = New System.Drawing.Size(211, 27)
        Me.fltrvalue3.TabIndex = 11
        Me.fltrvalue3.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.fltrvalue3.TextControl = ""
        Me.fltrvalue3.TextDecimalLen = 2
        Me.fltrvalue3.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.fltrvalue3.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.fltrvalue3.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.fltrvalue3.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.fltrvalue3.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.fltrvalue3.TextLocked = CybeVia.TextLocked.LockFalse
        Me.fltrvalue3.TextMaxLength = 0
        Me.fltrvalue3.TextPasswordChar = Nothing
        '
        'filterslst3
        '
        Me.filterslst3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filterslst3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.filterslst3.Location = New System.Drawing.Point(409, 513)
        Me.filterslst3.Margin = New System.Windows.Forms.Padding(4)
        Me.filterslst3.Name = "filterslst3"
        Me.filterslst3.Size = New System.Drawing.Size(211, 27)
        Me.filterslst3.TabIndex = 10
        Me.filterslst3.TextControl = ""
        Me.filterslst3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.filterslst3.TextListHeight = 114
        '
        'listcol3
        '
        Me.listcol3.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listcol3.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.listcol3.Location = New System.Drawing.Point(185, 513)
        Me.listcol3.Margin = New System.Windows.Forms.Padding(4)
        Me.listcol3.Name = "listcol3"
        Me.listcol3.Size = New System.Drawing.Size(211, 27)
        Me.listcol3.TabIndex = 9
        Me.listcol3.TextControl = ""
        Me.listcol3.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.listcol3.TextListHeight = 114
        '
        'fltrvalue2
        '
        Me.fltrvalue2.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.fltrvalue2.Location = New System.Drawing.Point(632, 479)
        Me.fltrvalue2.Margin = New System.Windows.Forms.Padding(5)
        Me.fltrvalue2.Name = "fltrvalue2"
        Me.fltrvalue2.Size = New System.Drawing.Size(211, 27)
        Me.fltrvalue2.TabIndex = 7
        Me.fltrvalue2.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.fltrvalue2.TextControl = ""
        Me.fltrvalue2.TextDecimalLen = 2
        Me.fltrvalue2.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.fltrvalue2.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.fltrvalue2.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.fltrvalue2.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.fltrvalue2.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.fltrvalue2.TextLocked = CybeVia.TextLocked.LockFalse
        Me.fltrvalue2.TextMaxLength = 0
        Me.fltrvalue2.TextPasswordChar = Nothing
        '
        'filterslst2
        '
        Me.filterslst2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filterslst2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.filterslst2.Location = New System.Drawing.Point(409, 479)
        Me.filterslst2.Margin = New System.Windows.Forms.Padding(4)
        Me.filterslst2.Name = "filterslst2"
        Me.filterslst2.Size = New System.Drawing.Size(211, 27)
        Me.filterslst2.TabIndex = 6
        Me.filterslst2.TextControl = ""
        Me.filterslst2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.filterslst2.TextListHeight = 114
        '
        'listcol2
        '
        Me.listcol2.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listcol2.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.listcol2.Location = New System.Drawing.Point(185, 479)
        Me.listcol2.Margin = New System.Windows.Forms.Padding(4)
        Me.listcol2.Name = "listcol2"
        Me.listcol2.Size = New System.Drawing.Size(211, 27)
        Me.listcol2.TabIndex = 5
        Me.listcol2.TextControl = ""
        Me.listcol2.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.listcol2.TextListHeight = 114
        '
        'filterslst
        '
        Me.filterslst.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.filterslst.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.filterslst.Location = New System.Drawing.Point(409, 444)
        Me.filterslst.Margin = New System.Windows.Forms.Padding(4)
        Me.filterslst.Name = "filterslst"
        Me.filterslst.Size = New System.Drawing.Size(211, 27)
        Me.filterslst.TabIndex = 2
        Me.filterslst.TextControl = ""
        Me.filterslst.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.filterslst.TextListHeight = 114
        '
        'listcol
        '
        Me.listcol.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listcol.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.listcol.Location = New System.Drawing.Point(185, 444)
        Me.listcol.Margin = New System.Windows.Forms.Padding(4)
        Me.listcol.Name = "listcol"
        Me.listcol.Size = New System.Drawing.Size(211, 27)
        Me.listcol.TabIndex = 1
        Me.listcol.TextControl = ""
        Me.listcol.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.listcol.TextListHeight = 114
        '
        'frmTrackFinishGoodsLoad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1155, 688)
        Me.Controls.Add(Me.fltrvalue)
        Me.Controls.Add(Me.AndOrEnd3)
        Me.Controls.Add(Me.AndOrEnd)
        Me.Controls.Add(Me.fltrvalue3)
        Me.Controls.Add(Me.filterslst3)
        Me.Controls.Add(Me.listcol3)
        Me.Controls.Add(Me.fltrvalue2)
        Me.Controls.Add(Me.filterslst2)
        Me.Controls.Add(Me.listcol2)
        Me.Controls.Add(Me.btnfltrclr)
        Me.Controls.Add(Me.lblf4fltr)
        Me.Controls.Add(Me.btnFltr)
        Me.Controls.Add(Me.filterslst)
        Me.Controls.Add(Me.lbfltr)
        Me.Controls.Add(Me.listcol)
        Me.Controls.Add(Me.selectall)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.MastList)
        Me.Controls.Add(Me.lblClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.PictureBottom)
        Me.Controls.Add(Me.lblp)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmTrackFinishGoodsLoad"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmTrackFinishGoodsLoad"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents MastList As System.Windows.Forms.ListView
    Friend WithEvents AndOrEnd3 As CybeVia.KPListDefault
    Friend WithEvents AndOrEnd As CybeVia.KPListDefault
    Friend WithEvents fltrvalue3 As CybeVia.KPTextBox
    Friend WithEvents filterslst3 As CybeVia.KPListDefault
    Friend WithEvents listcol3 As CybeVia.KPListDefault
    Friend WithEvents fltrvalue2 As CybeVia.KPTextBox
    Friend WithEvents filterslst2 As CybeVia.KPListDefault
    Friend WithEvents listcol2 As CybeVia.KPListDefault
    Friend WithEvents btnfltrclr As System.Windows.Forms.Button
    Friend WithEvents lblf4fltr As System.Windows.Forms.Label
    Friend WithEvents btnFltr As System.Windows.Forms.Button
    Friend WithEvents filterslst As CybeVia.KPListDefault
    Friend WithEvents lbfltr As System.Windows.Forms.Label
    Friend WithEvents listcol As CybeVia.KPListDefault
    Friend WithEvents selectall As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents fltrvalue As CybeVia.KPTextBox
End Class
