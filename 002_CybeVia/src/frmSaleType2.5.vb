' Runs one form that edits either a sale type or a purchase type master. The shared
' tmpSTPTType_Load flag picks which one: "SaleType" means sale and any other value means purchase.
' ModMasterCode is 0 for a new master, or else the code being modified. The load handler fills the
' pick lists, sets titles and shortcut hints from the user's rights, loads an existing master or
' applies default enabling, and under VAT moves controls into new rows. Save validates the name,
' turns the displayed texts back into codes and indexes, and passes the record to
' C_MConfig.SetSaleTypeMaster under type 13 or 14, after which the form closes.
Partial Public Class frmSaleType2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs all setup before the form shows. The defaults chosen here are set before
    ''' ModifyMaster_Load fills the fields, and the duplicate handling comes after it so that it can
    ''' read the loaded name.
    ''' </summary>
    Private Sub frmSaleType_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' ListTaxType and ListTaxable are cleared before filling, so a repeated load does not
        ' duplicate their entries.
        ListTaxType.ListBox1.Items.Clear()
        ListTaxType.ListBox1.Items.Add("Goods")
        ListTaxType.ListBox1.Items.Add("Services")

        ListTaxable.ListBox1.Items.Clear()
        ListTaxable.ListBox1.Items.Add("Exempt")
        ListTaxable.ListBox1.Items.Add("Zero Rated")
        ListTaxable.ListBox1.Items.Add("Nil Rated")

        KpBackScreen1.frm = Me
        ' The form spans the screen width and sits 22 pixels from the top, leaving out 112 pixels
        ' of height. For example, a 768-pixel screen gives a 656-pixel-high form.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"

        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True

        KpBackScreen1.lbl_Short4.Visible = False

        ' The Delete and Copy hints appear only when an existing master is open (ModMasterCode >
        ' 0).
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If



        ' Saving a sale type needs the Modify right for an existing master or the Add right for a
        ' new one. Without it, both the Save button and its F2 hint are turned off, and the
        ' purchase checks below only ever disable, so they cannot turn them back on.
        If ConfUserControl.MasterDetails.SaleType_Modify = False And ModMasterCode > 0 And tmpSTPTType_Load = "SaleType" Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.SaleType_Add = False And tmpSTPTType_Load = "SaleType" And ModMasterCode = 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        KpBackScreen1.lbl_Short4.Visible = True
        If ConfUserControl.MasterDetails.SaleType_Delete = True And ConfUserControl.MasterDetails.SaleType_Modify = True And tmpSTPTType_Load = "SaleType" And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If

        ' Without list rights the Show List hint is hidden.
        If ConfUserControl.MasterDetails.SaleType_List = False And tmpSTPTType_Load = "SaleType" Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If


        ' The same rights check for purchase types, which are any value of tmpSTPTType_Load other
        ' than "SaleType".
        If ConfUserControl.MasterDetails.PurchaseType_Modify = False And ModMasterCode > 0 And tmpSTPTType_Load <> "SaleType" Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.PurchaseType_Add = False And tmpSTPTType_Load <> "SaleType" And ModMasterCode = 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        KpBackScreen1.lbl_Short4.Visible = False
        ' For purchase types the Delete hint shows only when the user holds both the Delete and
        ' Modify rights on an existing master.
        If ConfUserControl.MasterDetails.PurchaseType_Delete = True And ConfUserControl.MasterDetails.PurchaseType_Modify = True And tmpSTPTType_Load <> "SaleType" And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If

        If ConfUserControl.MasterDetails.PurchaseType_List = False And tmpSTPTType_Load <> "SaleType" Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        If tmpSTPTType_Load = "SaleType" Then
            KpBackScreen1.lblTitle.Text = "Add Sale Type Master"
            Label1.Text = "Sale Type"
            lblGoods.Text = "Defualt Account Sales"
            Label17.Text = "Adjust Tax/Cess in Sales Account"
        Else
            KpBackScreen1.lblTitle.Text = "Add Purchase Type Master"
            Label1.Text = "Purchase Type"
            lblGoods.Text = "Defualt Account Purchase"
            Label17.Text = "Adjust Tax/Cess in Purchase Account"

            ' Purchase types have no e-commerce settings, so that label pair and both boxes are
            ' hidden.
            Label20.Visible = False
            Label27.Visible = False
            txtSaleEComm.Visible = False
            txtEComm.Visible = False


        End If

        If ModMasterCode > 0 Then
            If tmpSTPTType_Load = "SaleType" Then
                KpBackScreen1.lblTitle.Text = "Modify Sale Type Master"
            End If
            If tmpSTPTType_Load <> "SaleType" Then
                KpBackScreen1.lblTitle.Text = "Modify Purchase Type Master"
            End If
        End If

        KpBackScreen1.TopGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        KpBackScreen1.LeftGrpBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        KpBackScreen1.BottomGrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))


        KpBackScreen1.BackGroundScreen.BackColor = System.Drawing.Color.FromArgb(255, 235, 235)
        Me.BackColor = System.Drawing.Color.FromArgb(255, 235, 235)

        ' Taxation choices differ by regime: VAT adds Tax Free, Tax Paid and Lump-sum Dealer,
        ' while GST adds Non-GST, a reverse-charge entry and Zero Rated. Save maps the chosen
        ' text, not its list position. So "Nil Rated" stores 7 under either regime, though it sits
        ' at list index 5 under VAT and 7 under GST.
        If tmpSTPTType_Load = "SaleType" Then
            txtTaxation.ListBox1.Items.Add("Single Tax Voucher Wise")
            txtTaxation.ListBox1.Items.Add("Multi Tax Voucher Wise")
            txtTaxation.ListBox1.Items.Add("Multi Tax Item Wise")
            txtTaxation.ListBox1.Items.Add("Exempt")
            If CompanyInfoIxdatix.GSTType = "VAT" Then
                txtTaxation.ListBox1.Items.Add("Tax Free")
            Else
                txtTaxation.ListBox1.Items.Add("Non-GST")
                txtTaxation.ListBox1.Items.Add("Reverse Charge")
                txtTaxation.ListBox1.Items.Add("Zero Rated")
            End If

            txtTaxation.ListBox1.Items.Add("Nil Rated")
            If CompanyInfoIxdatix.GSTType = "VAT" Then
                txtTaxation.ListBox1.Items.Add("Tax Paid")
                txtTaxation.ListBox1.Items.Add("Lump-sum Dealer")
            End If

            ' The box starts on Single Tax Voucher Wise with the list scrolled to the top; save
            ' also falls back to this value for text it does not recognise.
            txtTaxation.TextBox1.Text = "Single Tax Voucher Wise"
            txtTaxation.ListBox1.SelectedIndex = 0
            txtTaxation.ListBox1.TopIndex = 0
        Else
            ' The purchase list matches the sale list except that the reverse-charge entry is
            ' worded "UnReg / RCM".
            txtTaxation.ListBox1.Items.Add("Single Tax Voucher Wise")
            txtTaxation.ListBox1.Items.Add("Multi Tax Voucher Wise")
            txtTaxation.ListBox1.Items.Add("Multi Tax Item Wise")
            txtTaxation.ListBox1.Items.Add("Exempt")
            If CompanyInfoIxdatix.GSTType = "VAT" Then
                txtTaxation.ListBox1.Items.Add("Tax Free")
            Else
                txtTaxation.ListBox1.Items.Add("Non-GST")
                txtTaxation.ListBox1.Items.Add("UnReg / RCM")
                txtTaxation.ListBox1.Items.Add("Zero Rated")
            End If

            txtTaxation.ListBox1.Items.Add("Nil Rated")
            If CompanyInfoIxdatix.GSTType = "VAT" Then
                txtTaxation.ListBox1.Items.Add("Tax Paid")
                txtTaxation.ListBox1.Items.Add("Lump-sum Dealer")
            End If

            txtTaxation.TextBox1.Text = "Single Tax Voucher Wise"
            txtTaxation.ListBox1.SelectedIndex = 0
            txtTaxation.ListBox1.TopIndex = 0
        End If


        txtAccInfo.ListBox1.Items.Clear()
        txtAccInfo.ListBox1.Items.Add("Fixed Account")
        txtAccInfo.ListBox1.Items.Add("Specify in Voucher")
        txtAccInfo.TextBox1.Text = "Fixed Account"
        txtAccInfo.ListBox1.SelectedIndex = 0

        ' Region offers Local plus one other choice: Export or Import under VAT, depending on the
        ' form kind, or Inter-State under GST. Save keeps only Local (0) versus anything else (1).
        txtRegion.ListBox1.Items.Add("Local")
        If CompanyInfoIxdatix.GSTType = "VAT" Then
            If tmpSTPTType_Load = "SaleType" Then
                txtRegion.ListBox1.Items.Add("Export")
            End If
            If tmpSTPTType_Load <> "SaleType" Then
                txtRegion.ListBox1.Items.Add("Import")
            End If
        Else
            txtRegion.ListBox1.Items.Add("Inter-State")
        End If
        txtRegion.TextBox1.Text = "Local"
        txtRegion.ListBox1.SelectedIndex = 0

        txtMRPMode.ListBox1.Items.Add("Inclusive")
        txtMRPMode.ListBox1.Items.Add("Over And Above")
        txtMRPMode.TextBox1.Text = "Inclusive"
        txtMRPMode.ListBox1.SelectedIndex = 0

        If tmpSTPTType_Load = "SaleType" Then
            ' The default goods account starts as the name of master code 4 for sales or 5 for
            ' purchases.
            txtSalesAcc.TextBox1.Text = C_MS.MasterCode2Name(4)
        End If
        If tmpSTPTType_Load <> "SaleType" Then
            txtSalesAcc.TextBox1.Text = C_MS.MasterCode2Name(5)
        End If

        ' An existing master has its stored values loaded. A new one gets the default enabled and
        ' disabled fields for its tax regime.
        If ModMasterCode > 0 Then
            ModifyMaster_Load()
        Else
            If CompanyInfoIxdatix.GSTType = "VAT" Then
                AllEnableDisableSetting_VAT()
            Else
                AllEnableDisableSetting()
            End If

        End If


        ' A duplicate keeps the fields just loaded from the source master but resets ModMasterCode
        ' to 0, so it is saved as another master. Because the name still matches the source, save
        ' rejects it as already existing until the name is changed.
        If Master_Duplicate = True Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" + txtSaleTypeName.TextBox1.Text + "'"
            ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        ' Under VAT the IGST, Cess and Additional Cess rows move up to start at the CGST row, 25
        ' pixels apart. For example, with lblCGST at 100 the labels land at 100, 125 and 150. The
        ' label column and the box column are shifted separately, each from its own starting row.
        If CompanyInfoIxdatix.GSTType = "VAT" Then
            Dim t_int As Integer = lblCGST.Top
            Dim t2_int As Integer = txtCGST.Top

            lblIGST.Top = t_int
            t_int = t_int + 25

            lblCess.Top = t_int
            t_int = t_int + 25
            lblAddCess.Top = t_int

            txtIGST.Top = t2_int
            t2_int = t2_int + 25

            txtCess.Top = t2_int
            t2_int = t2_int + 25
            txtADDCess.Top = t2_int


            ' Label18 and txtCalMRP take the e-commerce row (Label20, txtSaleEComm), and each
            ' following row is 25 pixels lower. lblTaxInclusive, lblCalTaxOn and Label28 share one
            ' row, as do txtTaxIncusive and txtCalTaxOn.
            Dim t_Label As Integer = Label20.Top
            Dim t2_Label As Integer = txtSaleEComm.Top

            Label18.Top = t_Label
            t_Label = t_Label + 25
            lblTaxMRPMode.Top = t_Label
            t_Label = t_Label + 25
            lblTaxInclusive.Top = t_Label
            lblCalTaxOn.Top = t_Label

            Label28.Top = t_Label
            t_Label = t_Label + 25
            lblHideItmRate.Top = t_Label
            t_Label = t_Label + 25
            Label26.Top = t_Label
            t_Label = t_Label + 25
            Label8.Top = t_Label
            t_Label = t_Label + 25
            Label9.Top = t_Label

            t_Label = t_Label + 25

            txtCalMRP.Top = t2_Label
            t2_Label = t2_Label + 25
            txtMRPMode.Top = t2_Label
            t2_Label = t2_Label + 25
            txtTaxIncusive.Top = t2_Label
            txtCalTaxOn.Top = t2_Label

            t2_Label = t2_Label + 25
            txtHideItmRate.Top = t2_Label
            t2_Label = t2_Label + 25
            txtSkipGst.Top = t2_Label
            t2_Label = t2_Label + 25

            txtTaxInvoice.Top = t2_Label

            t2_Label = t2_Label + 25

            txtCapitalPurchase.Top = t2_Label

            t2_Label = t2_Label + 25

            ' Tax account boxes move the same way: the IGST account takes the CGST account's row,
            ' and cess and additional cess follow 25 pixels apart.
            Dim t_Lable2 As Integer = lblTaxCGST.Top
            Dim t2_Label2 As Integer = txtTaxCGST.Top

            lblTaxIGST.Top = t_Lable2
            t_Lable2 = t_Lable2 + 25

            Label4.Top = t_Lable2
            t_Lable2 = t_Lable2 + 25
            Label5.Top = t_Lable2


            txtTaxIGST.Top = t2_Label2
            t2_Label2 = t2_Label2 + 25

            txtTaxcess.Top = t2_Label2
            t2_Label2 = t2_Label2 + 25
            txtTaxAcess.Top = t2_Label2
        Else
            ' Under GST the tax-invoice and capital-purchase options are hidden and set to "N", so
            ' save converts that fixed "N" for them rather than whatever was loaded.
            Label8.Visible = False
            txtTaxInvoice.Visible = False
            txtTaxInvoice.TextBox1.Text = "N"
            Label9.Visible = False
            txtCapitalPurchase.Visible = False
            txtCapitalPurchase.TextBox1.Text = "N"
        End If

    End Sub
    ''' <summary>
    ''' Clears Master_F3 and Master_AltM before asking. YesNoClick is zeroed before the dialog so
    ''' that only an answer given in this dialog can let the form close.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Master_F3 = ""  '' Reset F3
        Master_AltM = ""
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' A 0 after the dialog means the quit was not confirmed, so the form stays open.
        If YesNoClick = 0 Then Exit Sub
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the sale (13) or purchase (14) type the form shows: the fields ModifyMaster_Load
    ''' fills, read back the other way, with the multi-tax grid rows up to the first empty one.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim tmpMasterData As MasterConfig.udtMasterSalePurchaseType
        ' The form's master type; every name lookup for this record and the final write use it.
        Dim MType As Integer = IIf(tmpSTPTType_Load = "SaleType", 13, 14)
        ' Turns an account name into its code under master type 2. Appending "" makes a Nothing
        ' grid cell an empty string, and single quotes are doubled before the lookup, as every
        ' name lookup in this method does.
        Dim Code = Function(Nm As Object) C_MS.MasterName2Code(Replace(Nm & "", "'", "''"), 2, 0)
        ' An entry's position in this array is the stored TaxType, so the order must not change.
        ' Text that is not found gives -1, which Math.Max turns into 0 (Single Tax Voucher Wise).
        Dim Taxes() As String = {"Single Tax Voucher Wise", "Multi Tax Voucher Wise", "Multi Tax Item Wise", "Exempt", "Non-GST", "Reverse Charge", "Zero Rated", "Nil Rated", "Tax Paid", "Lump-sum Dealer"}
        Dim Msg As String = ""
        ' A name that is blank after trimming fails. A name already found under this type fails
        ' unless it belongs to the master being modified. For example, modifying master 57 under
        ' its own name finds 57 and passes, while a new master (code 0) reusing that name finds 57
        ' and is rejected.
        If Len(Trim(txtSaleTypeName.TextBox1.Text)) = 0 Then
            Msg = "Master Name is Blank. "
        ElseIf C_MS.MasterName2Code(txtSaleTypeName.TextBox1.Text.Replace("'", "''"), MType, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtSaleTypeName.TextBox1.Text.Replace("'", "''"), MType, 0) Then
            Msg = "Master Name Already Exists."
        End If
        If Msg <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSaleTypeName.Focus()
            Exit Sub
        End If
        ' The button stays disabled while the record is built and written, so a second click
        ' cannot start another save.
        cmdSave.Enabled = False

        tmpMasterData.MasterCode = ModMasterCode
        tmpMasterData.Name = txtSaleTypeName.TextBox1.Text
        tmpMasterData.GoodsAcc = Code(txtSalesAcc.TextBox1.Text)
        tmpMasterData.ServiceAcc = Code(txtServiceAcc.TextBox1.Text)
        ' "UnReg / RCM" is the purchase name of Reverse Charge (5) and "Tax Free" the VAT name of
        ' Zero Rated (6).
        tmpMasterData.TaxType = Math.Max(Array.IndexOf(Taxes, Replace(Replace(txtTaxation.TextBox1.Text, "UnReg / RCM", "Reverse Charge"), "Tax Free", "Zero Rated")), 0)
        tmpMasterData.Region = IIf(txtRegion.TextBox1.Text = "Local", 0, 1)
        ' Val reads the leading number of each rate box, so blank or non-numeric text saves 0 and
        ' "12%" saves 12.
        tmpMasterData.CGST = Val(txtCGST.TextBox1.Text) : tmpMasterData.SGST = Val(txtSGST.TextBox1.Text) : tmpMasterData.IGST = Val(txtIGST.TextBox1.Text)
        tmpMasterData.Cess = Val(txtCess.TextBox1.Text) : tmpMasterData.AdCess = Val(txtADDCess.TextBox1.Text)
        ' The form has no box of its own for the type's TaxRate: it is saved as 0, as the seeded types hold it (the
        ' voucher's GST summary writes it into its SQL as a number).
        tmpMasterData.TaxRate = 0
        tmpMasterData.TaxAccCGST = Code(txtTaxCGST.TextBox1.Text) : tmpMasterData.TaxAccSGST = Code(txtTaxSGST.TextBox1.Text) : tmpMasterData.TaxAccIGST = Code(txtTaxIGST.TextBox1.Text)
        tmpMasterData.TaxAccCess = Code(txtTaxcess.TextBox1.Text) : tmpMasterData.TaxAccAddcess = Code(txtTaxAcess.TextBox1.Text)
        ' Under VAT a local type shows its single rate and account in the IGST boxes; they are
        ' stored in the CGST slots, as the load reads them.
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" And txtRegion.TextBox1.Text = "Local" Then
            tmpMasterData.CGST = Val(txtIGST.TextBox1.Text) : tmpMasterData.IGST = 0 : tmpMasterData.SGST = 0
            tmpMasterData.TaxAccCGST = Code(txtTaxIGST.TextBox1.Text) : tmpMasterData.TaxAccIGST = 0 : tmpMasterData.TaxAccSGST = 0
        End If
        tmpMasterData.SaleECom = MasterYesNo2TrueFalse(txtSaleEComm.TextBox1.Text)
        ' Stores the portal as its code, looked up by name under master type 0.
        tmpMasterData.PortalName = C_MS.MasterName2Code(txtEComm.TextBox1.Text.Replace("'", "''"), 0, 0)
        tmpMasterData.CalMRP = MasterYesNo2TrueFalse(txtCalMRP.TextBox1.Text)
        tmpMasterData.CalTaxOn = Val(txtCalTaxOn.TextBox1.Text)
        ' Stores the list position (0 for Inclusive, 1 for Over And Above); no selection (-1)
        ' becomes 0.
        tmpMasterData.TaxMRPMode = Math.Max(txtMRPMode.ListBox1.SelectedIndex, 0)
        tmpMasterData.TaxInclu = MasterYesNo2TrueFalse(txtTaxIncusive.TextBox1.Text)
        tmpMasterData.HideTaxRate = MasterYesNo2TrueFalse(txtHideItmRate.TextBox1.Text)
        tmpMasterData.AdjTaxInSale = MasterYesNo2TrueFalse(txtAdjTax.TextBox1.Text)
        tmpMasterData.SkipGST = MasterYesNo2TrueFalse(txtSkipGst.TextBox1.Text)
        tmpMasterData.EnableTaxInvoice = MasterYesNo2TrueFalse(txtTaxInvoice.TextBox1.Text)
        tmpMasterData.EnableCapitalPurchase = MasterYesNo2TrueFalse(txtCapitalPurchase.TextBox1.Text)
        tmpMasterData.InvHeading = txtInvHeading.TextBox1.Text
        tmpMasterData.InvDescription = txtInvDescr.TextBox1.Text
        ' AccInfo is the text's position among three names, one more than the load list offers.
        ' Text that is not found falls back to 0 (Fixed Account).
        tmpMasterData.AccInfo = Math.Max(Array.IndexOf(New String() {"Fixed Account", "Specify in Voucher", "Tax % Wise"}, txtAccInfo.TextBox1.Text), 0)
        tmpMasterData.TypeTrans = MasterString2ConstantSTPTTypeTrans(txtTypeTrans.TextBox1.Text)
        ' One multi-tax entry per grid row up to the first row without a tax type; the extra
        ' last slot stays 0, which ends the list when it is read back.
        Dim n As Integer = 0
        ' AndAlso stops the count before it reads a row past RowCount. For example, rows 0 to 2
        ' filled and row 3 blank give n = 3, so ReDim makes slots 0 to 3, with slot 3 as the zero
        ' entry.
        Do While n < KpGridW1.Grid.RowCount AndAlso Len(Trim(KpGridW1.Grid.Rows(n).Cells(GrdTag_Taxtype).Value & "")) > 0
            n = n + 1
        Loop
        ReDim tmpMasterData.stptMultitax(n)
        For i As Integer = 0 To n - 1
            With KpGridW1.Grid.Rows(i)
                tmpMasterData.stptMultitax(i).Taxtype = MasterString2Constant(.Cells(GrdTag_Taxtype).Value)
                tmpMasterData.stptMultitax(i).CGSTPer = Val(.Cells(GrdTag_CGST).Value & "") : tmpMasterData.stptMultitax(i).SGSTPer = Val(.Cells(GrdTag_SGST).Value & "") : tmpMasterData.stptMultitax(i).IGSTPer = Val(.Cells(GrdTag_IGST).Value & "")
                tmpMasterData.stptMultitax(i).CessPer = Val(.Cells(GrdTag_Cess).Value & "") : tmpMasterData.stptMultitax(i).AcessPer = Val(.Cells(GrdTag_ACess).Value & "")
                tmpMasterData.stptMultitax(i).Type = MasterString2Constant(.Cells(GrdTag_Type).Value & "")
                tmpMasterData.stptMultitax(i).SaleAcc = Code(.Cells(GrdTag_SaleAccount).Value)
                tmpMasterData.stptMultitax(i).CGSTAcc = Code(.Cells(GrdTag_CGSTAccount).Value) : tmpMasterData.stptMultitax(i).SGSTAcc = Code(.Cells(GrdTag_SGSTAccount).Value) : tmpMasterData.stptMultitax(i).IGSTAcc = Code(.Cells(GrdTag_IGSTAccount).Value)
                tmpMasterData.stptMultitax(i).CessAcc = Code(.Cells(GrdTag_CessAccount).Value) : tmpMasterData.stptMultitax(i).AcessAcc = Code(.Cells(GrdTag_AcessAccount).Value)
            End With
        Next
        ' Writes the record as master type MType on behalf of CurrentUser.
        C_MConfig.SetSaleTypeMaster(tmpMasterData, MType, CurrentUser)

        cmdSave.Enabled = True
        ' Records the saved name in Master_AltM when an existing master was modified. It goes into
        ' Master_F3 only when Master_F3New asked for it, and that flag is then cleared so it
        ' applies once.
        If ModMasterCode > 0 Then Master_AltM = tmpMasterData.Name
        If Master_F3New = True Then
            Master_F3 = tmpMasterData.Name
            Master_F3New = False
        End If
        ' The saved master is now this form's own, so its name is no duplicate when the name box
        ' validates as the form closes.
        ModMasterCode = C_MS.MasterName2Code(tmpMasterData.Name.Replace("'", "''"), MType, 0)
        Me.Close()
    End Sub


End Class
