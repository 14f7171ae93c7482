<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenInforSOPOSQPQ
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpenInforSOPOSQPQ))
        Me.lblMainPrice5 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.cmdSaveTab4 = New System.Windows.Forms.Button()
        Me.cmdTab4Up = New System.Windows.Forms.Button()
        Me.cmdTab4Down = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblLastRefNo = New System.Windows.Forms.Label()
        Me.lblLastVchDate = New System.Windows.Forms.Label()
        Me.lblLastDueDate = New System.Windows.Forms.Label()
        Me.lblLastParameter = New System.Windows.Forms.Label()
        Me.lblLastQty = New System.Windows.Forms.Label()
        Me.lblLastPrice = New System.Windows.Forms.Label()
        Me.lblLastAmount = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtPartyName = New CybeVia.KPListBox()
        Me.txtItemName = New CybeVia.KPListBox()
        Me.txtMC = New CybeVia.KPListBox()
        Me.KpListDefault1 = New CybeVia.KPListDefault()
        Me.txtQtyType = New CybeVia.KPListDefault()
        Me.txtQtyAppliedOn = New CybeVia.KPListDefault()
        Me.txtQtyValue = New CybeVia.KPTextBox()
        Me.txtRefNo = New CybeVia.KPTextBox()
        Me.txtVchDate = New CybeVia.KPTextBox()
        Me.txtDueDate = New CybeVia.KPTextBox()
        Me.txtEnableParameter = New CybeVia.KPTextBox()
        Me.txtQty = New CybeVia.KPTextBox()
        Me.txtPrice = New CybeVia.KPTextBox()
        Me.txtAmout = New CybeVia.KPTextBox()
        Me.KpGroup1 = New CybeVia.KPGroup()
        Me.KpBackScreen1 = New CybeVia.KPBackScreen()
        Me.SuspendLayout()
        '
        'lblMainPrice5
        '
        Me.lblMainPrice5.AutoSize = True
        Me.lblMainPrice5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainPrice5.Location = New System.Drawing.Point(6, 152)
        Me.lblMainPrice5.Name = "lblMainPrice5"
        Me.lblMainPrice5.Size = New System.Drawing.Size(31, 16)
        Me.lblMainPrice5.TabIndex = 15388
        Me.lblMainPrice5.Text = "Qty."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(15, 53)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 16)
        Me.Label16.TabIndex = 15390
        Me.Label16.Text = "Party"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(416, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 16)
        Me.Label1.TabIndex = 15392
        Me.Label1.Text = "Item"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(776, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 16)
        Me.Label2.TabIndex = 15394
        Me.Label2.Text = "MC"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(412, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 16)
        Me.Label5.TabIndex = 15400
        Me.Label5.Text = "Amount"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(201, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 16)
        Me.Label6.TabIndex = 15402
        Me.Label6.Text = "Price"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(200, 124)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 16)
        Me.Label15.TabIndex = 15409
        Me.Label15.Text = "Vch. Date"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 123)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 15411
        Me.Label7.Text = "Ref. No."
        '
        'CmdQuit
        '
        Me.CmdQuit.Location = New System.Drawing.Point(699, 149)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.Size = New System.Drawing.Size(75, 23)
        Me.CmdQuit.TabIndex = 19
        Me.CmdQuit.Text = "Quit"
        Me.CmdQuit.UseVisualStyleBackColor = True
        '
        'cmdSaveTab4
        '
        Me.cmdSaveTab4.Location = New System.Drawing.Point(618, 149)
        Me.cmdSaveTab4.Name = "cmdSaveTab4"
        Me.cmdSaveTab4.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveTab4.TabIndex = 18
        Me.cmdSaveTab4.Text = "Save"
        Me.cmdSaveTab4.UseVisualStyleBackColor = True
        '
        'cmdTab4Up
        '
        Me.cmdTab4Up.Image = CType(resources.GetObject("cmdTab4Up.Image"), System.Drawing.Image)
        Me.cmdTab4Up.Location = New System.Drawing.Point(1065, 44)
        Me.cmdTab4Up.Name = "cmdTab4Up"
        Me.cmdTab4Up.Size = New System.Drawing.Size(44, 40)
        Me.cmdTab4Up.TabIndex = 7
        Me.cmdTab4Up.UseVisualStyleBackColor = True
        Me.cmdTab4Up.Visible = False
        '
        'cmdTab4Down
        '
        Me.cmdTab4Down.Image = CType(resources.GetObject("cmdTab4Down.Image"), System.Drawing.Image)
        Me.cmdTab4Down.Location = New System.Drawing.Point(1065, 58)
        Me.cmdTab4Down.Name = "cmdTab4Down"
        Me.cmdTab4Down.Size = New System.Drawing.Size(44, 40)
        Me.cmdTab4Down.TabIndex = 7
        Me.cmdTab4Down.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(412, 123)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 16)
        Me.Label8.TabIndex = 15418
        Me.Label8.Text = "Due Date"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(615, 124)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(117, 16)
        Me.Label9.TabIndex = 15420
        Me.Label9.Text = "Enable Parameter"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 178)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 16)
        Me.Label3.TabIndex = 15422
        Me.Label3.Text = "Qty."
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Maroon
        Me.Label4.Location = New System.Drawing.Point(6, 200)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(769, 21)
        Me.Label4.TabIndex = 15423
        Me.Label4.Text = "Last Saved"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 228)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 15424
        Me.Label10.Text = "Ref. No."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label11.Location = New System.Drawing.Point(250, 228)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 16)
        Me.Label11.TabIndex = 15425
        Me.Label11.Text = "Vch. Date"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label12.Location = New System.Drawing.Point(537, 228)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 16)
        Me.Label12.TabIndex = 15426
        Me.Label12.Text = "Due Date"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label13.Location = New System.Drawing.Point(6, 252)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 16)
        Me.Label13.TabIndex = 15427
        Me.Label13.Text = "Qty."
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(250, 252)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 16)
        Me.Label14.TabIndex = 15428
        Me.Label14.Text = "Price"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label17.Location = New System.Drawing.Point(537, 252)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(59, 16)
        Me.Label17.TabIndex = 15429
        Me.Label17.Text = "Amount"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label18.Location = New System.Drawing.Point(5, 276)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 15430
        Me.Label18.Text = "Parameter"
        '
        'lblLastRefNo
        '
        Me.lblLastRefNo.AutoSize = True
        Me.lblLastRefNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastRefNo.Location = New System.Drawing.Point(93, 228)
        Me.lblLastRefNo.Name = "lblLastRefNo"
        Me.lblLastRefNo.Size = New System.Drawing.Size(16, 16)
        Me.lblLastRefNo.TabIndex = 15431
        Me.lblLastRefNo.Text = "--"
        '
        'lblLastVchDate
        '
        Me.lblLastVchDate.AutoSize = True
        Me.lblLastVchDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastVchDate.Location = New System.Drawing.Point(337, 228)
        Me.lblLastVchDate.Name = "lblLastVchDate"
        Me.lblLastVchDate.Size = New System.Drawing.Size(16, 16)
        Me.lblLastVchDate.TabIndex = 15432
        Me.lblLastVchDate.Text = "--"
        '
        'lblLastDueDate
        '
        Me.lblLastDueDate.AutoSize = True
        Me.lblLastDueDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastDueDate.Location = New System.Drawing.Point(624, 228)
        Me.lblLastDueDate.Name = "lblLastDueDate"
        Me.lblLastDueDate.Size = New System.Drawing.Size(16, 16)
        Me.lblLastDueDate.TabIndex = 15433
        Me.lblLastDueDate.Text = "--"
        '
        'lblLastParameter
        '
        Me.lblLastParameter.AutoSize = True
        Me.lblLastParameter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastParameter.Location = New System.Drawing.Point(92, 276)
        Me.lblLastParameter.Name = "lblLastParameter"
        Me.lblLastParameter.Size = New System.Drawing.Size(16, 16)
        Me.lblLastParameter.TabIndex = 15434
        Me.lblLastParameter.Text = "--"
        '
        'lblLastQty
        '
        Me.lblLastQty.AutoSize = True
        Me.lblLastQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastQty.Location = New System.Drawing.Point(93, 252)
        Me.lblLastQty.Name = "lblLastQty"
        Me.lblLastQty.Size = New System.Drawing.Size(32, 16)
        Me.lblLastQty.TabIndex = 15435
        Me.lblLastQty.Text = "0.00"
        '
        'lblLastPrice
        '
        Me.lblLastPrice.AutoSize = True
        Me.lblLastPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastPrice.Location = New System.Drawing.Point(337, 252)
        Me.lblLastPrice.Name = "lblLastPrice"
        Me.lblLastPrice.Size = New System.Drawing.Size(32, 16)
        Me.lblLastPrice.TabIndex = 15436
        Me.lblLastPrice.Text = "0.00"
        '
        'lblLastAmount
        '
        Me.lblLastAmount.AutoSize = True
        Me.lblLastAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastAmount.Location = New System.Drawing.Point(624, 252)
        Me.lblLastAmount.Name = "lblLastAmount"
        Me.lblLastAmount.Size = New System.Drawing.Size(32, 16)
        Me.lblLastAmount.TabIndex = 15437
        Me.lblLastAmount.Text = "0.00"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(763, 124)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(16, 16)
        Me.Label19.TabIndex = 15438
        Me.Label19.Text = "--"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(184, 81)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(66, 16)
        Me.Label20.TabIndex = 15442
        Me.Label20.Text = "Qty. Type"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Enabled = False
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(376, 81)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(75, 16)
        Me.Label21.TabIndex = 15443
        Me.Label21.Text = "Applied On"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Enabled = False
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(621, 81)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(116, 16)
        Me.Label22.TabIndex = 15444
        Me.Label22.Text = "Percentage Value"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(15, 81)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(40, 16)
        Me.Label23.TabIndex = 15446
        Me.Label23.Text = "Type"
        '
        'txtPartyName
        '
        Me.txtPartyName.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtPartyName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtPartyName.ListLoadType = CybeVia.ListLoadType.AccountSalePurchase
        Me.txtPartyName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtPartyName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtPartyName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtPartyName.Location = New System.Drawing.Point(58, 50)
        Me.txtPartyName.Name = "txtPartyName"
        Me.txtPartyName.Size = New System.Drawing.Size(354, 22)
        Me.txtPartyName.TabIndex = 0
        Me.txtPartyName.TextControl = ""
        Me.txtPartyName.TextGridListName = ""
        Me.txtPartyName.TextListBefore = ""
        Me.txtPartyName.TextListHeight = 114
        Me.txtPartyName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPartyName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtItemName
        '
        Me.txtItemName.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtItemName.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtItemName.ListLoadType = CybeVia.ListLoadType.Item
        Me.txtItemName.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtItemName.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtItemName.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtItemName.Location = New System.Drawing.Point(453, 50)
        Me.txtItemName.Name = "txtItemName"
        Me.txtItemName.Size = New System.Drawing.Size(318, 22)
        Me.txtItemName.TabIndex = 1
        Me.txtItemName.TextControl = ""
        Me.txtItemName.TextGridListName = ""
        Me.txtItemName.TextListBefore = ""
        Me.txtItemName.TextListHeight = 114
        Me.txtItemName.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtItemName.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'txtMC
        '
        Me.txtMC.BlockMasterType_CodeAllocate = CType(0, Long)
        Me.txtMC.ListBinMC_CodeAllocate = CType(201, Long)
        Me.txtMC.ListLoadType = CybeVia.ListLoadType.MC
        Me.txtMC.ListParameterGrpCode_CodeAllocate = CType(-1, Long)
        Me.txtMC.ListTextCategoryType = CybeVia.TextCategoryType.Category1
        Me.txtMC.ListTextSeriesType = CybeVia.TextSeriesType.AllSeries
        Me.txtMC.Location = New System.Drawing.Point(811, 50)
        Me.txtMC.Name = "txtMC"
        Me.txtMC.Size = New System.Drawing.Size(247, 22)
        Me.txtMC.TabIndex = 2
        Me.txtMC.TextControl = ""
        Me.txtMC.TextGridListName = ""
        Me.txtMC.TextListBefore = ""
        Me.txtMC.TextListHeight = 114
        Me.txtMC.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtMC.TextListValid = CybeVia.TextListValid.ValidTrue
        '
        'KpListDefault1
        '
        Me.KpListDefault1.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KpListDefault1.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.KpListDefault1.Location = New System.Drawing.Point(58, 78)
        Me.KpListDefault1.Name = "KpListDefault1"
        Me.KpListDefault1.Size = New System.Drawing.Size(112, 24)
        Me.KpListDefault1.TabIndex = 3
        Me.KpListDefault1.TextControl = ""
        Me.KpListDefault1.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.KpListDefault1.TextListHeight = 114
        '
        'txtQtyType
        '
        Me.txtQtyType.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtyType.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtQtyType.Location = New System.Drawing.Point(257, 78)
        Me.txtQtyType.Name = "txtQtyType"
        Me.txtQtyType.Size = New System.Drawing.Size(112, 24)
        Me.txtQtyType.TabIndex = 4
        Me.txtQtyType.TextControl = ""
        Me.txtQtyType.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtQtyType.TextListHeight = 114
        '
        'txtQtyAppliedOn
        '
        Me.txtQtyAppliedOn.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtyAppliedOn.ListLoadType = CybeVia.ListLoadType.AccCategory
        Me.txtQtyAppliedOn.Location = New System.Drawing.Point(454, 78)
        Me.txtQtyAppliedOn.Name = "txtQtyAppliedOn"
        Me.txtQtyAppliedOn.Size = New System.Drawing.Size(160, 24)
        Me.txtQtyAppliedOn.TabIndex = 5
        Me.txtQtyAppliedOn.TextControl = ""
        Me.txtQtyAppliedOn.TextListDefLocke = CybeVia.KPListDefault.TextListDefLock.LockFalse
        Me.txtQtyAppliedOn.TextListHeight = 114
        Me.txtQtyAppliedOn.Visible = False
        '
        'txtQtyValue
        '
        Me.txtQtyValue.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtQtyValue.Location = New System.Drawing.Point(742, 78)
        Me.txtQtyValue.Name = "txtQtyValue"
        Me.txtQtyValue.Size = New System.Drawing.Size(118, 22)
        Me.txtQtyValue.TabIndex = 6
        Me.txtQtyValue.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtQtyValue.TextControl = ""
        Me.txtQtyValue.TextDecimalLen = 2
        Me.txtQtyValue.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtQtyValue.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtQtyValue.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtQtyValue.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtQtyValue.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtQtyValue.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtQtyValue.TextMaxLength = 0
        Me.txtQtyValue.TextPasswordChar = Nothing
        Me.txtQtyValue.Visible = False
        '
        'txtRefNo
        '
        Me.txtRefNo.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtRefNo.Location = New System.Drawing.Point(68, 120)
        Me.txtRefNo.Name = "txtRefNo"
        Me.txtRefNo.Size = New System.Drawing.Size(121, 23)
        Me.txtRefNo.TabIndex = 11
        Me.txtRefNo.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtRefNo.TextControl = ""
        Me.txtRefNo.TextDecimalLen = 2
        Me.txtRefNo.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtRefNo.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtRefNo.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtRefNo.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtRefNo.TextLoadType = CybeVia.TextLoadType.ProperCase
        Me.txtRefNo.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtRefNo.TextMaxLength = 0
        Me.txtRefNo.TextPasswordChar = Nothing
        '
        'txtVchDate
        '
        Me.txtVchDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtVchDate.Location = New System.Drawing.Point(272, 120)
        Me.txtVchDate.Name = "txtVchDate"
        Me.txtVchDate.Size = New System.Drawing.Size(121, 22)
        Me.txtVchDate.TabIndex = 12
        Me.txtVchDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtVchDate.TextControl = "04-01-2018"
        Me.txtVchDate.TextDecimalLen = 2
        Me.txtVchDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtVchDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtVchDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtVchDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtVchDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtVchDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtVchDate.TextMaxLength = 0
        Me.txtVchDate.TextPasswordChar = Nothing
        '
        'txtDueDate
        '
        Me.txtDueDate.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtDueDate.Location = New System.Drawing.Point(483, 120)
        Me.txtDueDate.Name = "txtDueDate"
        Me.txtDueDate.Size = New System.Drawing.Size(119, 22)
        Me.txtDueDate.TabIndex = 13
        Me.txtDueDate.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtDueDate.TextControl = "04-01-2018"
        Me.txtDueDate.TextDecimalLen = 2
        Me.txtDueDate.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtDueDate.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateAnyYear
        Me.txtDueDate.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtDueDate.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtDueDate.TextLoadType = CybeVia.TextLoadType.DateText
        Me.txtDueDate.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtDueDate.TextMaxLength = 0
        Me.txtDueDate.TextPasswordChar = Nothing
        '
        'txtEnableParameter
        '
        Me.txtEnableParameter.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtEnableParameter.Location = New System.Drawing.Point(735, 121)
        Me.txtEnableParameter.Name = "txtEnableParameter"
        Me.txtEnableParameter.Size = New System.Drawing.Size(22, 22)
        Me.txtEnableParameter.TabIndex = 14
        Me.txtEnableParameter.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtEnableParameter.TextControl = "N"
        Me.txtEnableParameter.TextDecimalLen = 2
        Me.txtEnableParameter.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtEnableParameter.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtEnableParameter.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtEnableParameter.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtEnableParameter.TextLoadType = CybeVia.TextLoadType.YesNo
        Me.txtEnableParameter.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtEnableParameter.TextMaxLength = 0
        Me.txtEnableParameter.TextPasswordChar = Nothing
        '
        'txtQty
        '
        Me.txtQty.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtQty.Location = New System.Drawing.Point(69, 149)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(120, 22)
        Me.txtQty.TabIndex = 15
        Me.txtQty.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtQty.TextControl = "0.00"
        Me.txtQty.TextDecimalLen = 2
        Me.txtQty.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtQty.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtQty.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtQty.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericQty
        Me.txtQty.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtQty.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtQty.TextMaxLength = 0
        Me.txtQty.TextPasswordChar = Nothing
        '
        'txtPrice
        '
        Me.txtPrice.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtPrice.Location = New System.Drawing.Point(272, 149)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(120, 22)
        Me.txtPrice.TabIndex = 16
        Me.txtPrice.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtPrice.TextControl = "0.00"
        Me.txtPrice.TextDecimalLen = 2
        Me.txtPrice.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtPrice.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtPrice.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtPrice.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtPrice.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtPrice.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtPrice.TextMaxLength = 0
        Me.txtPrice.TextPasswordChar = Nothing
        '
        'txtAmout
        '
        Me.txtAmout.DateGreaterFYear = CybeVia.DateGreaterFYear.DateAllow
        Me.txtAmout.Location = New System.Drawing.Point(482, 150)
        Me.txtAmout.Name = "txtAmout"
        Me.txtAmout.Size = New System.Drawing.Size(120, 22)
        Me.txtAmout.TabIndex = 17
        Me.txtAmout.TextAlign = CybeVia.TextAlign.TextAlignLeft
        Me.txtAmout.TextControl = "0.00"
        Me.txtAmout.TextDecimalLen = 2
        Me.txtAmout.TextListLocked = CybeVia.TextListLocked.LockFalse
        Me.txtAmout.TextLoadDateFinYear = CybeVia.TextLoadDateFinYear.DateFinYear
        Me.txtAmout.TextLoadDateFormatIndian = CybeVia.TextLoadDateFormatIndian.DateFormat_DDMMYYYY
        Me.txtAmout.TextLoadNumericType = CybeVia.TextLoadNumericType.NumericCurrency
        Me.txtAmout.TextLoadType = CybeVia.TextLoadType.NumbericDeci
        Me.txtAmout.TextLocked = CybeVia.TextLocked.LockFalse
        Me.txtAmout.TextMaxLength = 0
        Me.txtAmout.TextPasswordChar = Nothing
        '
        'KpGroup1
        '
        Me.KpGroup1.Location = New System.Drawing.Point(2, 28)
        Me.KpGroup1.Name = "KpGroup1"
        Me.KpGroup1.Size = New System.Drawing.Size(1116, 86)
        Me.KpGroup1.TabIndex = 15421
        Me.KpGroup1.TextControl = "Select Party and Item"
        '
        'KpBackScreen1
        '
        Me.KpBackScreen1.BackColor = System.Drawing.Color.Silver
        Me.KpBackScreen1.Location = New System.Drawing.Point(0, 0)
        Me.KpBackScreen1.Name = "KpBackScreen1"
        Me.KpBackScreen1.Size = New System.Drawing.Size(1280, 658)
        Me.KpBackScreen1.TabIndex = 2
        Me.KpBackScreen1.TabStop = False
        '
        'frmOpenInforSOPOSQPQ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1280, 659)
        Me.Controls.Add(Me.txtPartyName)
        Me.Controls.Add(Me.txtItemName)
        Me.Controls.Add(Me.txtMC)
        Me.Controls.Add(Me.KpListDefault1)
        Me.Controls.Add(Me.txtQtyType)
        Me.Controls.Add(Me.txtQtyAppliedOn)
        Me.Controls.Add(Me.txtQtyValue)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtRefNo)
        Me.Controls.Add(Me.txtVchDate)
        Me.Controls.Add(Me.txtDueDate)
        Me.Controls.Add(Me.txtEnableParameter)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.txtAmout)
        Me.Controls.Add(Me.lblLastAmount)
        Me.Controls.Add(Me.lblLastPrice)
        Me.Controls.Add(Me.lblLastQty)
        Me.Controls.Add(Me.lblLastParameter)
        Me.Controls.Add(Me.lblLastDueDate)
        Me.Controls.Add(Me.lblLastVchDate)
        Me.Controls.Add(Me.lblLastRefNo)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdTab4Up)
        Me.Controls.Add(Me.cmdTab4Down)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.cmdSaveTab4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblMainPrice5)
        Me.Controls.Add(Me.KpGroup1)
        Me.Controls.Add(Me.KpBackScreen1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmOpenInforSOPOSQPQ"
        Me.ShowInTaskbar = False
        Me.Text = "OpenInforSOPOSQPQ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents txtQty As KPTextBox
    Friend WithEvents lblMainPrice5 As System.Windows.Forms.Label
    Friend WithEvents txtPartyName As KPListBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtItemName As KPListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMC As KPListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAmout As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPrice As KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtVchDate As KPTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtRefNo As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSaveTab4 As System.Windows.Forms.Button
    Friend WithEvents cmdTab4Up As System.Windows.Forms.Button
    Friend WithEvents cmdTab4Down As System.Windows.Forms.Button
    Friend WithEvents txtDueDate As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEnableParameter As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblLastRefNo As System.Windows.Forms.Label
    Friend WithEvents lblLastVchDate As System.Windows.Forms.Label
    Friend WithEvents lblLastDueDate As System.Windows.Forms.Label
    Friend WithEvents lblLastParameter As System.Windows.Forms.Label
    Friend WithEvents lblLastQty As System.Windows.Forms.Label
    Friend WithEvents lblLastPrice As System.Windows.Forms.Label
    Friend WithEvents lblLastAmount As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtQtyType As CybeVia.KPListDefault
    Friend WithEvents txtQtyAppliedOn As CybeVia.KPListDefault
    Friend WithEvents txtQtyValue As CybeVia.KPTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault1 As CybeVia.KPListDefault
    Friend WithEvents Label23 As System.Windows.Forms.Label
End Class
