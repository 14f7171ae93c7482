' Runs when the item-parameter-group entry on the sixth tab of the party-wise pricing form is
' validated, and prepares that tab for the chosen item. It first checks that the item has
' parameters enabled, then works out the parameter group code and passes it to the parameter list
' controls. It then shapes the labels, entry boxes, Apply On list and grid columns to match the
' shared parameter settings in ConfInventoryVij. If tmpCheckValidate is set, it fills the tab's
' fields from any saved PartyPriceStracture row of type 6 for the entered date, item, party group
' and voucher type. The visibility chosen for each predefined box during setup later decides
' whether a loaded value is copied into it.
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid columns 1 to 5 are hidden first; the second loop below then shows one column for each
    ''' parameter, counted from GrdTag_Param1, so an item with fewer parameters shows fewer columns.
    ''' </summary>
    Private Sub txtItemParGrpParameter_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemParGrpParameter.Text_Validate
        KpGridW6.Grid.Columns(1).Visible = False
        KpGridW6.Grid.Columns(2).Visible = False
        KpGridW6.Grid.Columns(3).Visible = False
        KpGridW6.Grid.Columns(4).Visible = False
        KpGridW6.Grid.Columns(5).Visible = False

        Dim Cn2 As ADODB.Recordset
        Dim tmpd As Integer, i As Integer
        Dim tmpItemCode As Long = C_MS.MasterName2Code(txtItemParGrpParameter.TextBox1.Text, MasterType.ItemParGrp, 0)

        Dim UdtMasterItem As GALRAZO.NewMasterService.udtMasterItem
        UdtMasterItem = C_NMS.LoadItemMaster(tmpItemCode, "", False, 0, 9, Date.MinValue, 0)
        ' If the item has no parameter detail, a message is shown and focus returns to the entry;
        ' the method exits before any control is reconfigured, so the tab keeps the settings of
        ' the previous item.
        If UdtMasterItem.ParameterDet = False Then
            With frmMsgOk
                .MsgImg.Image = My.Resources.cry
                .lblTitle.Text = "Invalid Item "
                .lblMsg.Text = "Parameters are not enabled on this Item."
                .ShowDialog(Me)
                .Dispose()
            End With
            txtItemParGrpParameter.Focus()
            txtItemParGrpParameter.StopValidListAfterEnter = True
            Exit Sub
        End If

        ' ItemGrpCode is form-level state, derived from the item's code through
        ' MasterCode2ParGrpCode, and is then handed to all six parameter list controls below.
        ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtItemParGrpParameter.TextBox1.Text, MasterType.ItemParGrp, 0))

        Dim UdtMasterItemGrp As MasterStuctures.udtMasterItemGrp
        UdtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)

        ' With configuration type 0 the lists receive -1 instead of the real group code.
        If UdtMasterItemGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If

        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara6Predine1.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara6Predine2.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara6Predine3.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara6Predine4.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara6Predine5.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        ' Only configuration type 1 writes the group's parameter count into the shared
        ' ConfInventoryVij settings; for other types the count already held there drives both
        ' loops below. This assignment changes shared state that other code reads.
        If UdtMasterItemGrp.ParameterConfigType = 1 Then
            ConfInventoryVij.udtInvParameterDet.NumberofParameter = UdtMasterItemGrp.ParameterNoOf
        End If

        ' The Apply On list is rebuilt so that index 0 is always "All Parameters" and parameter
        ' captions follow from index 1. A stored ApplyOn value k therefore selects the k-th
        ' parameter. For example, with 3 parameters the list holds 4 items, and ApplyOn 2 selects
        ' ParaCaption2.
        txtApplyOn2.ListBox1.Items.Clear()
        txtApplyOn2.ListBox1.Items.Add("All Parameters")
        txtApplyOn2.ListBox1.SelectedIndex = 0
        txtApplyOn2.ListBox1.Text = "All Parameters"
        txtApplyOn2.TextBox1.Text = "All Parameters"

        ' Every parameter box and label is hidden before the loop shows only those in use, so an
        ' earlier item with more parameters leaves no extra controls visible.
        txtPara6Predine1.Visible = False
        txtPara6Predine2.Visible = False
        txtPara6Predine3.Visible = False
        txtPara6Predine4.Visible = False
        txtPara6Predine5.Visible = False
        txtPara6Open1.Visible = False
        txtPara6Open2.Visible = False
        txtPara6Open3.Visible = False
        txtPara6Open4.Visible = False
        txtPara6Open5.Visible = False
        lblPar6App1.Visible = False
        lblPar6App2.Visible = False
        lblPar6App3.Visible = False
        lblPar6App4.Visible = False
        lblPar6App5.Visible = False

        ' Only indexes 0 to 4 have controls, so a count above 5 adds nothing more, and a count of
        ' 0 leaves only "All Parameters". For each parameter, a Predefine flag of 1 shows the
        ' predefined list box and 0 shows the open text box; any other value shows neither. The
        ' label is shown in every case.
        For tmpd = 0 To ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
            If tmpd = 0 Then txtApplyOn2.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1)
            If tmpd = 1 Then txtApplyOn2.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2)
            If tmpd = 2 Then txtApplyOn2.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3)
            If tmpd = 3 Then txtApplyOn2.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4)
            If tmpd = 4 Then txtApplyOn2.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5)

            If tmpd = 0 Then lblPar6App1.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
            If tmpd = 1 Then lblPar6App2.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
            If tmpd = 2 Then lblPar6App3.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
            If tmpd = 3 Then lblPar6App4.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4
            If tmpd = 4 Then lblPar6App5.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5

            If tmpd = 0 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then txtPara6Predine1.Visible = True
            If tmpd = 1 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then txtPara6Predine2.Visible = True
            If tmpd = 2 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then txtPara6Predine3.Visible = True
            If tmpd = 3 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then txtPara6Predine4.Visible = True
            If tmpd = 4 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then txtPara6Predine5.Visible = True

            If tmpd = 0 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 0 Then txtPara6Open1.Visible = True
            If tmpd = 1 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 0 Then txtPara6Open2.Visible = True
            If tmpd = 2 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 0 Then txtPara6Open3.Visible = True
            If tmpd = 3 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 0 Then txtPara6Open4.Visible = True
            If tmpd = 4 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 0 Then txtPara6Open5.Visible = True

            If tmpd = 4 Then lblPar6App5.Visible = True
            If tmpd = 3 Then lblPar6App4.Visible = True
            If tmpd = 2 Then lblPar6App3.Visible = True
            If tmpd = 1 Then lblPar6App2.Visible = True
            If tmpd = 0 Then lblPar6App1.Visible = True

        Next

        ' The i-th parameter column is shown and renamed to its caption. tmpParaSetting(i) stores
        ' the maximum characters and the predefine flag joined by "@@@@@", so ParaMaxChr1 = 10 and
        ' Predefine1 = 1 give "10@@@@@1". For i of 5 or more a column is still made visible, but
        ' it is neither renamed nor given a setting.
        For i = 0 To ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1

            KpGridW6.Grid.Columns(GrdTag_Param1 + i).Visible = True

            If i = 0 Then
                KpGridW6.Grid.Columns(GrdTag_Param1 + i).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
                tmpParaSetting(i) = (ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr1 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1)
            End If
            If i = 1 Then
                KpGridW6.Grid.Columns(GrdTag_Param1 + i).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
                tmpParaSetting(i) = (ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr2 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2)
            End If
            If i = 2 Then
                KpGridW6.Grid.Columns(GrdTag_Param1 + i).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
                tmpParaSetting(i) = (ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr3 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3)
            End If
            If i = 3 Then
                KpGridW6.Grid.Columns(GrdTag_Param1 + i).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4
                tmpParaSetting(i) = (ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr4 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4)
            End If
            If i = 4 Then
                KpGridW6.Grid.Columns(GrdTag_Param1 + i).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5
                tmpParaSetting(i) = (ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr5 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5)
            End If
        Next

        ' When tmpCheckValidate is False, the method stops after configuring the controls. The
        ' price and parameter fields are then not reset and keep whatever they held before.
        If tmpCheckValidate = False Then Exit Sub

        Cn2 = New ADODB.Recordset
        Cn2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Cn2 = New ADODB.Recordset
        Cn2.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The date text is converted with SetDateString_2_DateDDMM and getLongDate, and the item
        ' and party group names are turned back into codes, so the filter matches the stored
        ' numeric columns.
        Dim strSql2 As String = "SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab6Date.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(txtItemParGrpParameter.TextBox1.Text, MasterType.ItemParGrp, 0) & "  and PartyGrp = " & C_MS.MasterName2Code(txtTab6PartyGrp.TextBox1.Text, MasterType.PartyGrp, 0) & "  and VchType = " & tmpVchtype & " and Type = 6 "
        ' The loop below reads the recordset returned by RunSqlQueryReturn.
        Cn2 = C_EQ.RunSqlQueryReturn(strSql2, 0)

        ' Fields are reset before reading, so when no row matches, the tab shows zero prices and
        ' blank parameters.
        tmpd = 0
        txtTab6MRP.TextBox1.Text = "0.00"
        txtTab6SalePrice.TextBox1.Text = "0.00"
        txtTab6Discount.TextBox1.Text = "0.00"
        txtTab6Markup.TextBox1.Text = "0.00"
        txtPara6Open1.TextBox1.Text = ""
        txtPara6Open2.TextBox1.Text = ""
        txtPara6Open3.TextBox1.Text = ""
        txtPara6Open4.TextBox1.Text = ""
        txtPara6Open5.TextBox1.Text = ""

        ' Each matching row overwrites every field, so with several rows the last one read is what
        ' remains displayed. tmpd counts the rows but is not read afterwards.
        Do Until Cn2.EOF
            txtTab6MRP.TextBox1.Text = KPCurrencyFormat(Cn2.Fields("MRP").Value, 2)
            txtTab6SalePrice.TextBox1.Text = KPCurrencyFormat(Cn2.Fields("SalePrice").Value, 2)
            txtTab6Discount.TextBox1.Text = KPCurrencyFormat(Cn2.Fields("CompDiscount").Value, 2)
            txtTab6Markup.TextBox1.Text = KPCurrencyFormat(Cn2.Fields("CompMarkup").Value, 2)
            ' Stored parameter codes are turned into names. The open boxes are always filled, even
            ' when hidden, and serve as the source for the predefined boxes below.
            txtPara6Open1.TextBox1.Text = C_MS.MasterParameterCode2Name(Cn2.Fields("Parameter1").Value)
            txtPara6Open2.TextBox1.Text = C_MS.MasterParameterCode2Name(Cn2.Fields("Parameter2").Value)
            txtPara6Open3.TextBox1.Text = C_MS.MasterParameterCode2Name(Cn2.Fields("Parameter3").Value)
            txtPara6Open4.TextBox1.Text = C_MS.MasterParameterCode2Name(Cn2.Fields("Parameter4").Value)
            txtPara6Open5.TextBox1.Text = C_MS.MasterParameterCode2Name(Cn2.Fields("Parameter5").Value)

            ' A value is copied into a predefined box only if the setup loop made that box
            ' visible, which happens when its Predefine flag was 1.
            If txtPara6Predine1.Visible = True Then txtPara6Predine1.TextBox1.Text = txtPara6Open1.TextBox1.Text
            If txtPara6Predine2.Visible = True Then txtPara6Predine2.TextBox1.Text = txtPara6Open2.TextBox1.Text
            If txtPara6Predine3.Visible = True Then txtPara6Predine3.TextBox1.Text = txtPara6Open3.TextBox1.Text
            If txtPara6Predine4.Visible = True Then txtPara6Predine4.TextBox1.Text = txtPara6Open4.TextBox1.Text
            If txtPara6Predine5.Visible = True Then txtPara6Predine5.TextBox1.Text = txtPara6Open5.TextBox1.Text

            If txtPara6Predine1.Visible = True Then txtPara6Predine1.ListBox1.Text = txtPara6Open1.TextBox1.Text
            If txtPara6Predine2.Visible = True Then txtPara6Predine2.ListBox1.Text = txtPara6Open2.TextBox1.Text
            If txtPara6Predine3.Visible = True Then txtPara6Predine3.ListBox1.Text = txtPara6Open3.TextBox1.Text
            If txtPara6Predine4.Visible = True Then txtPara6Predine4.ListBox1.Text = txtPara6Open4.TextBox1.Text
            If txtPara6Predine5.Visible = True Then txtPara6Predine5.ListBox1.Text = txtPara6Open5.TextBox1.Text

            ' ApplyOn is used directly as a list index, so it must lie between 0 and the number of
            ' parameters shown; the text box then mirrors the selected caption.
            txtApplyOn2.ListBox1.SelectedIndex = Cn2.Fields("ApplyOn").Value
            txtApplyOn2.TextBox1.Text = txtApplyOn2.ListBox1.Text

            tmpd = tmpd + 1
            Cn2.MoveNext()
        Loop
        Cn2.Close()
    End Sub

    ''' <summary>
    ''' The grid's Load handler has an empty body, so loading KpGridW6 triggers no setup here.
    ''' </summary>
    Private Sub KpGridW6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW6.Load

    End Sub
End Class
