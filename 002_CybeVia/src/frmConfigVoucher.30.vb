Partial Public Class frmConfigVoucher
    ' The voucher types OriginalPosition1 lays out, with their voucher type numbers (the series' V1) and series tags (its Alias).
    Private Shared ReadOnly SeriesVchTypes() As Object = {"Sales Quotations", 26, "SLQT", "Sales Orders", 12, "SLOD", "Delivery Note", 11, "DLNT", "Sales", 9, "SALE", "Sales Return", 3, "SLRT", "Purchase Quotations", 27, "PRQT", "Purchase Orders", 13, "PUOD", "Material Receipt Note", 4, "MRNT", "Job Work Transfer", 39, "JWTR", "Purchase Return", 10, "PRRT", "Purchase", 2, "PURC", "Receipt", 14, "RCPT", "Payment", 19, "PYMT", "Journal", 16, "JRNL", "Contra", 15, "CNTR", "Debit Note (W/o Qty.)", 17, "DRNT", "Credit Note (W/o Qty.)", 18, "CRNT", "Stock Transfer", 5, "STTF", "Stock Journal", 8, "SJRL", "Production Voucher", 6, "PROD", "Un-Assemble Voucher", 7, "UNAS", "Physical Stock Taking", 36, "PHST", "Packing List", 35, "PKLT", "Gate Pass IN", 28, "GTIN", "Gate Pass Out", 29, "GTOT", "Indent", 31, "INDT", "Work Order", 30, "WKOD", "Job Card", 42, "JBCD", "Internal Challan Issue", 40, "ICIS", "Internal Challan Receipt", 41, "ICRT"}

    ' The series tree: one node per voucher type (Tag its series tag, which a new series keeps as its alias)
    ' holding its series (master type 21 of that type, Tag "alias-name" as MasterSeriesIDName2Code reads it).
    Private Sub LoadAllSeries()
        SeriesTV.Nodes.Clear()
        For I As Integer = 0 To UBound(SeriesVchTypes) Step 3
            Dim Root As TreeNode = SeriesTV.Nodes.Add(CStr(SeriesVchTypes(I)))
            Root.Tag = CStr(SeriesVchTypes(I + 2))
            Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Name, Alias From Master1 Where MasterType = 21 And (V1 = ? Or Alias = ?) Order By Code", 1, SeriesVchTypes(I + 1), Root.Tag)
            While Not Rs.EOF
                Root.Nodes.Add(Rs.Fields("Name").Value & "").Tag = Rs.Fields("Alias").Value & "-" & Rs.Fields("Name").Value
                Rs.MoveNext()
            End While
        Next
    End Sub

    ' Save: the series' numbering (its Master1 row, the columns renumbering writes and LoadVchSeries' series row
    ' carries), its job card numbering (SeriesConfig B89, as the series settings read it) and its Input Transport Details and
    ' Create E-Invoice / E-Way Bill After Saving (B82, V33, V34), its Item-wise Description (B83) with the description setup
    ' (frmConfigVchDesc2), its settlement, its plain switches with their small setups, the setups of its other dialogs and its
    ' optional and additional fields (SaveAddOptFld); then back to the tree.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Not KpGroup2.Visible Or SeriesTV.SelectedNode Is Nothing Then Exit Sub
        ModMasterCode = GlobalConstant.C_MS.MasterSeriesIDName2Code(CStr(SeriesTV.SelectedNode.Tag), 21)
        If ModMasterCode = 0 Then Exit Sub
        GlobalConstant.KP_Query("Update Master1 Set V3 = ?, V4 = ?, V5 = ?, V6 = ?, V7 = ?, T1 = ?, T2 = ?, T3 = ?, T4 = ?, T40 = ?, V9 = ?, V10 = ?, V11 = ?, V12 = ?, V13 = ? Where Code = ?", 1,
            txtNumberType.ListBox1.SelectedIndex, txtDuplicateVch.ListBox1.SelectedIndex, txtBlankVchNum.ListBox1.SelectedIndex, txtRenumFreq.ListBox1.SelectedIndex, txtEmbYear.ListBox1.SelectedIndex,
            txtYearSeparator.TextBox1.Text, txtPrefix.TextBox1.Text, txtSuffix.TextBox1.Text, txtWarningMsg.TextBox1.Text, txtPaddChr.TextBox1.Text,
            CLng(Val(txtStartingNo.TextBox1.Text)), IIf(txtSpcEnding.TextBox1.Text = "N", 0, CLng(Val(txtEndNo.TextBox1.Text))), CLng(Val(txtWarningLeft.TextBox1.Text)), IIf(txtMaintainBook.TextBox1.Text = "Y", CLng(Val(txtBookSize.TextBox1.Text)), 0), IIf(txtFixLength.TextBox1.Text = "Y", CLng(Val(txtTotalLen.TextBox1.Text)), 0), ModMasterCode)
        If GlobalConstant.KP_Query("Select Code From SeriesConfig Where Code = ?", 1, ModMasterCode).EOF Then GlobalConstant.KP_Query("Insert Into SeriesConfig (Code) Values (?)", 1, ModMasterCode)
        GlobalConstant.KP_Query("Update SeriesConfig Set B89 = ? Where Code = ?", 1, IIf(txtEnableJobcard.TextBox1.Text = "Y", -1, 0), ModMasterCode)
        GlobalConstant.KP_Query("Update SeriesConfig Set B82 = ?, V33 = ?, V34 = ? Where Code = ?", 1, IIf(txtInputTransport.TextBox1.Text = "Y", -1, 0), IIf(txtEnableEInvoice.TextBox1.Text = "Y", 1, 0), IIf(txtEnableEWayBill.TextBox1.Text = "Y", 1, 0), ModMasterCode)
        GlobalConstant.KP_Query("Update SeriesConfig Set B83 = ? Where Code = ?", 1, IIf(txtItmDesc.TextBox1.Text = "Y", -1, 0), ModMasterCode)
        GlobalConstant.C_Config.SaveSeriesItemDesc(ModMasterCode, NewGlobalConstant.ConfVoucherSeries)
        SaveSettlement()
        SavePlain()
        SaveSetups()
        SaveAddOptFld()
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Saved !"
        frmMsgOk.lblMsg.Text = "Voucher Series Configuration Saved."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        KpGroup2.Visible = False : TabControl1.Visible = False
        lblVchSeries.Text = "Select the Voucher Series to Configure"
        SeriesTV.Focus()
    End Sub
End Class
