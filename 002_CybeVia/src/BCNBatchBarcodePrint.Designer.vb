<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BCNBatchBarcodePrint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BCNBatchBarcodePrint))
        Me.cmdTab4Down = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblBcnBatch = New System.Windows.Forms.Label()
        Me.lblP1 = New System.Windows.Forms.Label()
        Me.lblMRP = New System.Windows.Forms.Label()
        Me.lblAvalQty = New System.Windows.Forms.Label()
        Me.lblItemName = New System.Windows.Forms.Label()
        Me.lblP2 = New System.Windows.Forms.Label()
        Me.lblP4 = New System.Windows.Forms.Label()
        Me.lblSP1 = New System.Windows.Forms.Label()
        Me.lblSp3 = New System.Windows.Forms.Label()
        Me.lblP5 = New System.Windows.Forms.Label()
        Me.lblP3 = New System.Windows.Forms.Label()
        Me.lblSp2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtDate4 = New CybeVia.KPTextBox()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
        Me.txtPrintableQty = New CybeVia.KPTextBox()
        Me.KpTextBox1 = New CybeVia.KPTextBox()
        Me.GridParameter = New CybeVia.KPGridW()
        Me.txtUBCBatchNo = New CybeVia.KPTextBox()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'cmdTab4Down
        '
        Me.cmdTab4Down.Enabled = False
        Me.cmdTab4Down.Image = CType(resources.GetObject("cmdTab4Down.Image"), System.Drawing.Image)
        Me.cmdTab4Down.Location = New System.Drawing.Point(528, 166)
        Me.cmdTab4Down.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdTab4Down.Name = "cmdTab4Down"
        Me.cmdTab4Down.Size = New System.Drawing.Size(74, 50)
        Me.cmdTab4Down.TabIndex = 5
        Me.cmdTab4Down.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(623, 43)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(139, 20)
        Me.Label16.TabIndex = 15279
        Me.Label16.Text = "Enter BCN/Batch"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(1068, 751)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(124, 28)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "Print"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(1333, 751)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(124, 28)
        Me.Button3.TabIndex = 8
        Me.Button3.Text = "Quit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(1200, 751)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(124, 28)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Preview"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 716)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 26)
        Me.Label1.TabIndex = 153061
        Me.Label1.Text = "No. of Copies"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(1333, 38)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(65, 28)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "OK"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 751)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(369, 26)
        Me.Label5.TabIndex = 153063
        Me.Label5.Text = "Format Type :   "
        Me.Label5.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(11, 43)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 18)
        Me.Label12.TabIndex = 153065
        Me.Label12.Text = "Format Name"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(1077, 43)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 20)
        Me.Label3.TabIndex = 153066
        Me.Label3.Text = "As on Date "
        '
        'lblBcnBatch
        '
        Me.lblBcnBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBcnBatch.ForeColor = System.Drawing.Color.Blue
        Me.lblBcnBatch.Location = New System.Drawing.Point(102, 107)
        Me.lblBcnBatch.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBcnBatch.Name = "lblBcnBatch"
        Me.lblBcnBatch.Size = New System.Drawing.Size(180, 20)
        Me.lblBcnBatch.TabIndex = 153068
        Me.lblBcnBatch.Text = "BCN/Batch"
        Me.lblBcnBatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblP1
        '
        Me.lblP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP1.ForeColor = System.Drawing.Color.Blue
        Me.lblP1.Location = New System.Drawing.Point(102, 135)
        Me.lblP1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblP1.Name = "lblP1"
        Me.lblP1.Size = New System.Drawing.Size(180, 20)
        Me.lblP1.TabIndex = 153080
        Me.lblP1.Text = "Param1"
        Me.lblP1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMRP
        '
        Me.lblMRP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRP.ForeColor = System.Drawing.Color.Blue
        Me.lblMRP.Location = New System.Drawing.Point(366, 107)
        Me.lblMRP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMRP.Name = "lblMRP"
        Me.lblMRP.Size = New System.Drawing.Size(180, 20)
        Me.lblMRP.TabIndex = 153081
        Me.lblMRP.Text = "MRP"
        Me.lblMRP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAvalQty
        '
        Me.lblAvalQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvalQty.ForeColor = System.Drawing.Color.Blue
        Me.lblAvalQty.Location = New System.Drawing.Point(102, 164)
        Me.lblAvalQty.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAvalQty.Name = "lblAvalQty"
        Me.lblAvalQty.Size = New System.Drawing.Size(180, 20)
        Me.lblAvalQty.TabIndex = 153082
        Me.lblAvalQty.Text = "Aval. Qty."
        Me.lblAvalQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemName
        '
        Me.lblItemName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemName.ForeColor = System.Drawing.Color.Blue
        Me.lblItemName.Location = New System.Drawing.Point(102, 80)
        Me.lblItemName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblItemName.Name = "lblItemName"
        Me.lblItemName.Size = New System.Drawing.Size(396, 20)
        Me.lblItemName.TabIndex = 153083
        Me.lblItemName.Text = "Item Name"
        Me.lblItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblP2
        '
        Me.lblP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP2.ForeColor = System.Drawing.Color.Blue
        Me.lblP2.Location = New System.Drawing.Point(366, 135)
        Me.lblP2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblP2.Name = "lblP2"
        Me.lblP2.Size = New System.Drawing.Size(180, 20)
        Me.lblP2.TabIndex = 153084
        Me.lblP2.Text = "Param2"
        Me.lblP2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblP4
        '
        Me.lblP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP4.ForeColor = System.Drawing.Color.Blue
        Me.lblP4.Location = New System.Drawing.Point(980, 135)
        Me.lblP4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblP4.Name = "lblP4"
        Me.lblP4.Size = New System.Drawing.Size(180, 20)
        Me.lblP4.TabIndex = 153085
        Me.lblP4.Text = "Param4"
        Me.lblP4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSP1
        '
        Me.lblSP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSP1.ForeColor = System.Drawing.Color.Blue
        Me.lblSP1.Location = New System.Drawing.Point(680, 107)
        Me.lblSP1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSP1.Name = "lblSP1"
        Me.lblSP1.Size = New System.Drawing.Size(180, 20)
        Me.lblSP1.TabIndex = 153086
        Me.lblSP1.Text = "Sale Price 1"
        Me.lblSP1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSp3
        '
        Me.lblSp3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSp3.ForeColor = System.Drawing.Color.Blue
        Me.lblSp3.Location = New System.Drawing.Point(1285, 107)
        Me.lblSp3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSp3.Name = "lblSp3"
        Me.lblSp3.Size = New System.Drawing.Size(180, 20)
        Me.lblSp3.TabIndex = 153087
        Me.lblSp3.Text = "Sale Price 3"
        Me.lblSp3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblP5
        '
        Me.lblP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP5.ForeColor = System.Drawing.Color.Blue
        Me.lblP5.Location = New System.Drawing.Point(1285, 135)
        Me.lblP5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblP5.Name = "lblP5"
        Me.lblP5.Size = New System.Drawing.Size(180, 20)
        Me.lblP5.TabIndex = 153088
        Me.lblP5.Text = "Param5"
        Me.lblP5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblP3
        '
        Me.lblP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblP3.ForeColor = System.Drawing.Color.Blue
        Me.lblP3.Location = New System.Drawing.Point(680, 135)
        Me.lblP3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblP3.Name = "lblP3"
        Me.lblP3.Size = New System.Drawing.Size(180, 20)
        Me.lblP3.TabIndex = 153089
        Me.lblP3.Text = "Param3"
        Me.lblP3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSp2
        '
        Me.lblSp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSp2.ForeColor = System.Drawing.Color.Blue
        Me.lblSp2.Location = New System.Drawing.Point(980, 107)
        Me.lblSp2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSp2.Name = "lblSp2"
        Me.lblSp2.Size = New System.Drawing.Size(180, 20)
        Me.lblSp2.TabIndex = 153090
        Me.lblSp2.Text = "Sale Price 2"
        Me.lblSp2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 166)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 17)
        Me.Label4.TabIndex = 153094
        Me.Label4.Text = "Aval. Qty."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(296, 107)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 17)
        Me.Label6.TabIndex = 153093
        Me.Label6.Text = "MRP"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 135)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 17)
        Me.Label7.TabIndex = 153092
        Me.Label7.Text = "Param1"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 107)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 17)
        Me.Label8.TabIndex = 153091
        Me.Label8.Text = "BCN/Batch"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(570, 107)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 17)
        Me.Label9.TabIndex = 153098
        Me.Label9.Text = "Sale Price 1"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(296, 135)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(63, 17)
        Me.Label10.TabIndex = 153097
        Me.Label10.Text = "Param2"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 80)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 17)
        Me.Label11.TabIndex = 153096
        Me.Label11.Text = "Item Name"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(296, 166)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 17)
        Me.Label13.TabIndex = 153095
        Me.Label13.Text = "Printable Qty."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(870, 107)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 17)
        Me.Label14.TabIndex = 153100
        Me.Label14.Text = "Sale Price 2"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(570, 135)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(63, 17)
        Me.Label15.TabIndex = 153099
        Me.Label15.Text = "Param3"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(1175, 107)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 17)
        Me.Label17.TabIndex = 153102
        Me.Label17.Text = "Sale Price 3"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(870, 135)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 17)
        Me.Label18.TabIndex = 153101
        Me.Label18.Text = "Param4"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(1175, 135)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 17)
        Me.Label19.TabIndex = 153103
        Me.Label19.Text = "Param5"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDate4
        '
        Me.txtDate4.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDate4.Location = New System.Drawing.Point(1189, 39)
        Me.txtDate4.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtDate4.Name = "txtDate4"
        Me.txtDate4.Size = New System.Drawing.Size(135, 27)
        Me.txtDate4.TabIndex = 2
        Me.txtDate4.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDate4.TextControl = "04-01-2018"
        Me.txtDate4.TextDecimalLen = 2
        Me.txtDate4.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDate4.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtDate4.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDate4.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDate4.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDate4.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDate4.TextMaxLength = 0
        Me.txtDate4.TextPasswordChar = Nothing
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(119, 39)
        Me.KpListDefault1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(468, 27)
        Me.KpListDefault1.TabIndex = 0
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'txtPrintableQty
        '
        Me.txtPrintableQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrintableQty.Location = New System.Drawing.Point(414, 161)
        Me.txtPrintableQty.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtPrintableQty.Name = "txtPrintableQty"
        Me.txtPrintableQty.Size = New System.Drawing.Size(96, 28)
        Me.txtPrintableQty.TabIndex = 4
        Me.txtPrintableQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrintableQty.TextControl = "0"
        Me.txtPrintableQty.TextDecimalLen = 2
        Me.txtPrintableQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrintableQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrintableQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrintableQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtPrintableQty.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.txtPrintableQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrintableQty.TextMaxLength = 0
        Me.txtPrintableQty.TextPasswordChar = Nothing
        '
        'KpTextBox1
        '
        Me.KpTextBox1.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.KpTextBox1.Location = New System.Drawing.Point(160, 713)
        Me.KpTextBox1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpTextBox1.Name = "KpTextBox1"
        Me.KpTextBox1.Size = New System.Drawing.Size(96, 28)
        Me.KpTextBox1.TabIndex = 153057
        Me.KpTextBox1.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.KpTextBox1.TextControl = "1"
        Me.KpTextBox1.TextDecimalLen = 2
        Me.KpTextBox1.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.KpTextBox1.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.KpTextBox1.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.KpTextBox1.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.KpTextBox1.TextLoadType = CybeVia.TextLoadType.NumbericOnly
        Me.KpTextBox1.TextLocked = CybeVia.TextLocked.LockFalse
        Me.KpTextBox1.TextMaxLength = 0
        Me.KpTextBox1.TextPasswordChar = Nothing
        '
        'GridParameter
        '
        Me.GridParameter.BackColor = System.Drawing.Color.Transparent
        Me.GridParameter.Location = New System.Drawing.Point(29, 225)
        Me.GridParameter.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.GridParameter.Name = "GridParameter"
        Me.GridParameter.Size = New System.Drawing.Size(1451, 474)
        Me.GridParameter.TabIndex = 3
        '
        'txtUBCBatchNo
        '
        Me.txtUBCBatchNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtUBCBatchNo.Location = New System.Drawing.Point(772, 39)
        Me.txtUBCBatchNo.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtUBCBatchNo.Name = "txtUBCBatchNo"
        Me.txtUBCBatchNo.Size = New System.Drawing.Size(279, 27)
        Me.txtUBCBatchNo.TabIndex = 1
        Me.txtUBCBatchNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtUBCBatchNo.TextControl = ""
        Me.txtUBCBatchNo.TextDecimalLen = 2
        Me.txtUBCBatchNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtUBCBatchNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtUBCBatchNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtUBCBatchNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtUBCBatchNo.TextLoadType = CybeVia.TextLoadType.NormalCase
        Me.txtUBCBatchNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtUBCBatchNo.TextMaxLength = 0
        Me.txtUBCBatchNo.TextPasswordChar = Nothing
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1707, 810)
        Me.KpBackScreen1.TabIndex = 2
        Me.KpBackScreen1.TabStop = False
        '
        'BCNBatchBarcodePrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1731, 956)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.txtUBCBatchNo)
        Me.Controls.Add(Me.txtDate4)
        Me.Controls.Add(Me.txtPrintableQty)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblSp2)
        Me.Controls.Add(Me.lblP3)
        Me.Controls.Add(Me.lblP5)
        Me.Controls.Add(Me.lblSp3)
        Me.Controls.Add(Me.lblSP1)
        Me.Controls.Add(Me.lblP4)
        Me.Controls.Add(Me.lblP2)
        Me.Controls.Add(Me.lblItemName)
        Me.Controls.Add(Me.lblAvalQty)
        Me.Controls.Add(Me.lblMRP)
        Me.Controls.Add(Me.lblP1)
        Me.Controls.Add(Me.lblBcnBatch)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.KpTextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.GridParameter)
        Me.Controls.Add(Me.cmdTab4Down)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "BCNBatchBarcodePrint"
        Me.ShowInTaskbar = False
        Me.Text = "BCNBatchBarcodePrint"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents txtUBCBatchNo As KPTextBox
    Friend WithEvents cmdTab4Down As System.Windows.Forms.Button
    Friend WithEvents GridParameter As KPGridW
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtPrintableQty As KPTextBox
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault1 As KPListDefault
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDate4 As KPTextBox
    Friend WithEvents lblBcnBatch As System.Windows.Forms.Label
    Friend WithEvents lblP1 As System.Windows.Forms.Label
    Friend WithEvents lblMRP As System.Windows.Forms.Label
    Friend WithEvents lblAvalQty As System.Windows.Forms.Label
    Friend WithEvents lblItemName As System.Windows.Forms.Label
    Friend WithEvents lblP2 As System.Windows.Forms.Label
    Friend WithEvents lblP4 As System.Windows.Forms.Label
    Friend WithEvents lblSP1 As System.Windows.Forms.Label
    Friend WithEvents lblSp3 As System.Windows.Forms.Label
    Friend WithEvents lblP5 As System.Windows.Forms.Label
    Friend WithEvents lblP3 As System.Windows.Forms.Label
    Friend WithEvents lblSp2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
End Class
