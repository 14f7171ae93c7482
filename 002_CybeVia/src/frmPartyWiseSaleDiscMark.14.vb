' Two event handlers set up item-parameter price entry on this form and keep the parameter
' controls in step with an Apply On choice. When the item on the fifth tab is validated, the
' item's parameter settings are checked, and the shared parameter configuration may be updated
' from the item's group. The Apply On list, caption labels, free-text or predefined inputs and
' grid columns are then laid out to match the parameter count. Unless tmpCheckValidate is False,
' any saved PartyPriceStracture row of type 5 for the chosen date, item, party and voucher type
' then fills the MRP, sale price, discount and markup fields. The Apply On list holds "All
' Parameters" at index 0 and one caption per parameter after it, so index k means parameter k. The
' sixth tab's Apply On handler uses the same index scheme and reads the same shared Predefine
' flags.
Imports GALRAZO.AccInfo
Imports GALRAZO.InvInfo

Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    Private Sub txtTab5Item_Text_Validate(sender As System.Object, e As System.EventArgs) Handles txtTab5Item.Text_Validate

        Dim i As Integer = 0
        ' Grid columns 1 to 5 are hidden before anything else, so an item with fewer parameters
        ' does not leave columns visible from the previous item. The loop near the end shows again
        ' only the columns from GrdTag_Param1 up to this item's parameter count.
        KpGridW5.Grid.Columns(1).Visible = False
        KpGridW5.Grid.Columns(2).Visible = False
        KpGridW5.Grid.Columns(3).Visible = False
        KpGridW5.Grid.Columns(4).Visible = False
        KpGridW5.Grid.Columns(5).Visible = False

        Dim tmpItemDet As New NewMasterService.udtMasterItem

        ' The typed item name is turned into a master code and the full item record is loaded, so
        ' that its ParameterDet flag can be checked.
        tmpItemDet = C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(txtTab5Item.TextBox1.Text, ConstMasters.Item))

        ' Items without parameters are rejected before any control is reconfigured. The Apply On
        ' list, labels and grid stay as the previous item left them.
        If tmpItemDet.ParameterDet = False Then


            ' YesNoClick is cleared before the dialog opens, so that a value left over from an
            ' earlier dialog cannot steer the branch below.
            YesNoClick = 0

            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Item "
            frmMsgOk.lblMsg.Text = "Parameters are not enabled on this Item."

            frmMsgOk.ShowDialog(Me)
            ' The dialog's default instance is disposed after it closes. Its labels and image are
            ' therefore set again each time before it is shown.
            frmMsgOk.Dispose()

            ' When the dialog leaves YesNoClick at 27 or at the untouched 0, focus returns to the
            ' item box and its list is stopped from reopening after Enter. Any other value sets
            ' EnterKey_NotValid instead.
            If YesNoClick = 27 Or YesNoClick = 0 Then
                txtTab5Item.Focus()
                txtTab5Item.StopValidListAfterEnter = True
            Else
                EnterKey_NotValid = True
            End If
            Exit Sub
        End If

        ' ItemGrpCode is a form-level field, not a local, so the group code resolved here is still
        ' held after this handler returns.
        ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtTab5Item.TextBox1.Text, ConstMasters.Item))
        Dim tmpMasterGrp As MasterStuctures.udtMasterItemGrp
        Dim j As Integer
        tmpMasterGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)

        ' A group whose ParameterConfigType is 0 passes -1 to the predefined-parameter lists below
        ' instead of its own code.
        If tmpMasterGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else

        End If
        ' Each predefined-value picker on this tab gets the same group code, and so does
        ' txtParaPredifine.
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine1.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine2.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine3.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine4.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine5.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        ' Only config type 1 overwrites the shared NumberofParameter with the group's own count.
        ' Other types keep whatever count is already in ConfInventoryVij. Everything below, and
        ' any later reader of that structure, sees the overwritten value.
        If tmpMasterGrp.ParameterConfigType = 1 Then
            ConfInventoryVij.udtInvParameterDet.NumberofParameter = tmpMasterGrp.ParameterNoOf
        End If
        ' The Apply On list is rebuilt from scratch with "All Parameters" at index 0. The loop
        ' then appends the captions, so parameter 1 is at index 1, parameter 2 at index 2, and so
        ' on. The saved ApplyOn value read further down relies on this order.
        txtApplyOn1.ListBox1.Items.Clear()
        txtApplyOn1.ListBox1.Items.Add("All Parameters")
        txtApplyOn1.ListBox1.SelectedIndex = 0
        txtApplyOn1.ListBox1.Text = "All Parameters"
        txtApplyOn1.TextBox1.Text = "All Parameters"
        ' All parameter inputs and labels are hidden first, so the loop only has to switch on the
        ' ones this item uses.
        txtPara5Predine1.Visible = False
        txtPara5Predine2.Visible = False
        txtPara5Predine3.Visible = False
        txtPara5Predine4.Visible = False
        txtPara5Predine5.Visible = False
        txtPara5Open1.Visible = False
        txtPara5Open2.Visible = False
        txtPara5Open3.Visible = False
        txtPara5Open4.Visible = False
        txtPara5Open5.Visible = False
        lblPar5App1.Visible = False
        lblPar5App2.Visible = False
        lblPar5App3.Visible = False
        lblPar5App4.Visible = False
        lblPar5App5.Visible = False
        ' The loop walks the parameter slots from 0 to NumberofParameter - 1. Only slots 0 to 4
        ' match a branch, and a count of 0 leaves only "All Parameters" in the list. For each
        ' slot, the caption is added to the list and put on its label. The predefined picker is
        ' shown when the Predefine flag is 1, and the free-text box when it is 0. For example,
        ' with 2 parameters where Predefine1 = 1 and Predefine2 = 0, the list becomes "All
        ' Parameters", caption 1, caption 2. Picker 1 and open box 2 are shown, together with
        ' labels 1 and 2.
        For i = 0 To ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
            If i = 0 Then txtApplyOn1.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1)
            If i = 1 Then txtApplyOn1.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2)
            If i = 2 Then txtApplyOn1.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3)
            If i = 3 Then txtApplyOn1.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4)
            If i = 4 Then txtApplyOn1.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5)

            If i = 0 Then lblPar5App1.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
            If i = 1 Then lblPar5App2.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
            If i = 2 Then lblPar5App3.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
            If i = 3 Then lblPar5App4.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4
            If i = 4 Then lblPar5App5.Text = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5


            If i = 0 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then txtPara5Predine1.Visible = True
            If i = 1 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then txtPara5Predine2.Visible = True
            If i = 2 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then txtPara5Predine3.Visible = True
            If i = 3 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then txtPara5Predine4.Visible = True
            If i = 4 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then txtPara5Predine5.Visible = True

            If i = 0 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 0 Then txtPara5Open1.Visible = True
            If i = 1 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 0 Then txtPara5Open2.Visible = True
            If i = 2 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 0 Then txtPara5Open3.Visible = True
            If i = 3 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 0 Then txtPara5Open4.Visible = True
            If i = 4 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 0 Then txtPara5Open5.Visible = True

            If i = 4 Then lblPar5App5.Visible = True
            If i = 3 Then lblPar5App4.Visible = True
            If i = 2 Then lblPar5App3.Visible = True
            If i = 1 Then lblPar5App2.Visible = True
            If i = 0 Then lblPar5App1.Visible = True
        Next

        ' These checks are outside the loop and do not look at the parameter count. Any slot with
        ' Predefine set to 1 has its picker made visible here.
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then txtPara5Predine1.Visible = True
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then txtPara5Predine2.Visible = True
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then txtPara5Predine3.Visible = True
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then txtPara5Predine4.Visible = True
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then txtPara5Predine5.Visible = True

        ' Grid columns are addressed as an offset from GrdTag_Param1. Each visible parameter
        ' column gets the caption as its Name. The matching tmpParaSetting slot stores the maximum
        ' character count and the Predefine flag, separated by "@@@@@". For example, ParaMaxChr1 =
        ' 10 with Predefine1 = 1 gives "10@@@@@1".
        For j = 0 To ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
            KpGridW5.Grid.Columns(GrdTag_Param1 + j).Visible = True
            If j = 0 Then
                KpGridW5.Grid.Columns(GrdTag_Param1 + j).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
                tmpParaSetting(j) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr1 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1
            End If

            If j = 1 Then
                KpGridW5.Grid.Columns(GrdTag_Param1 + j).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
                tmpParaSetting(j) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr2 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2
            End If
            If j = 2 Then
                KpGridW5.Grid.Columns(GrdTag_Param1 + j).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
                tmpParaSetting(j) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr3 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3
            End If
            If j = 3 Then
                KpGridW5.Grid.Columns(GrdTag_Param1 + j).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4
                tmpParaSetting(j) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr4 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4
            End If
            If j = 4 Then
                KpGridW5.Grid.Columns(GrdTag_Param1 + j).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5
                tmpParaSetting(j) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr5 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5
            End If
        Next

        ' When tmpCheckValidate is False, the layout is already done and the handler stops here.
        ' The price and parameter fields keep their current contents, because the reset to zeros
        ' happens only below.
        If tmpCheckValidate = False Then Exit Sub

        Dim tmpRecSet2 As New ADODB.Recordset
        tmpRecSet2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim tmpRecSet As New ADODB.Recordset
        tmpRecSet.CursorLocation = ADODB.CursorLocationEnum.adUseClient


        Dim sSql As String

        ' The row is matched on five things: the date from txtTab5Date (converted to the long-date
        ' form used by the table), the item code, the party code, the form's tmpVchtype and Type =
        ' 5. Type 5 ties these rows to this tab.
        sSql = "SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtTab5Date.TextBox1.Text)) & " and ItemCode = " & C_MS.MasterName2Code(txtTab5Item.TextBox1.Text, ConstMasters.Item) & "  and PartyCode = " & C_MS.MasterName2Code(txtTab5Party.TextBox1.Text, ConstMasters.Account) & "  and VchType = " & tmpVchtype & " and Type = 5 "
        tmpRecSet2 = C_EQ.RunSqlQueryReturn(sSql)

        Dim tmpI As Integer = 0

        ' Zeros and blanks are set before the rows are read. A combination with no saved row
        ' therefore shows empty values instead of those from the previous item or party.
        txtTab5MRP.TextBox1.Text = "0.00"
        txtTab5SalePrice.TextBox1.Text = "0.00"
        txtTab5Discount.TextBox1.Text = "0.00"
        txtTab5Markup.TextBox1.Text = "0.00"
        txtPara5Open1.TextBox1.Text = ""
        txtPara5Open2.TextBox1.Text = ""
        txtPara5Open3.TextBox1.Text = ""
        txtPara5Open4.TextBox1.Text = ""
        txtPara5Open5.TextBox1.Text = ""

        ' Each matching row overwrites the same fields. With several matches, the last row read is
        ' the one shown, and with none the defaults above remain.
        While tmpRecSet2.EOF = False
            txtTab5MRP.TextBox1.Text = KPCurrencyFormat(tmpRecSet2.Fields("MRP").Value)
            txtTab5SalePrice.TextBox1.Text = KPCurrencyFormat(tmpRecSet2.Fields("SalePrice").Value)
            txtTab5Discount.TextBox1.Text = KPCurrencyFormat(tmpRecSet2.Fields("CompDiscount").Value)
            txtTab5Markup.TextBox1.Text = KPCurrencyFormat(tmpRecSet2.Fields("CompMarkup").Value)
            ' Stored parameter codes are turned back into names. All five free-text boxes are
            ' filled, including hidden ones, so the predefined pickers below can copy from them.
            txtPara5Open1.TextBox1.Text = C_MS.MasterParameterCode2Name(tmpRecSet2.Fields("Parameter1").Value)
            txtPara5Open2.TextBox1.Text = C_MS.MasterParameterCode2Name(tmpRecSet2.Fields("Parameter2").Value)
            txtPara5Open3.TextBox1.Text = C_MS.MasterParameterCode2Name(tmpRecSet2.Fields("Parameter3").Value)
            txtPara5Open4.TextBox1.Text = C_MS.MasterParameterCode2Name(tmpRecSet2.Fields("Parameter4").Value)
            txtPara5Open5.TextBox1.Text = C_MS.MasterParameterCode2Name(tmpRecSet2.Fields("Parameter5").Value)

            ' Each visible predefined picker copies the stored value into both its TextBox and its
            ' ListBox text. This makes the picker agree with the free-text box of the same slot.
            If txtPara5Predine1.Visible = True Then
                txtPara5Predine1.TextBox1.Text = txtPara5Open1.TextBox1.Text
            End If
            If txtPara5Predine2.Visible = True Then
                txtPara5Predine2.TextBox1.Text = txtPara5Open2.TextBox1.Text
            End If
            If txtPara5Predine3.Visible = True Then
                txtPara5Predine3.TextBox1.Text = txtPara5Open3.TextBox1.Text
            End If
            If txtPara5Predine4.Visible = True Then
                txtPara5Predine4.TextBox1.Text = txtPara5Open4.TextBox1.Text
            End If
            If txtPara5Predine5.Visible = True Then
                txtPara5Predine5.TextBox1.Text = txtPara5Open5.TextBox1.Text
            End If

            If txtPara5Predine1.Visible = True Then
                txtPara5Predine1.ListBox1.Text = txtPara5Open1.TextBox1.Text
            End If
            If txtPara5Predine2.Visible = True Then
                txtPara5Predine2.ListBox1.Text = txtPara5Open2.TextBox1.Text
            End If
            If txtPara5Predine3.Visible = True Then
                txtPara5Predine3.ListBox1.Text = txtPara5Open3.TextBox1.Text
            End If
            If txtPara5Predine4.Visible = True Then
                txtPara5Predine4.ListBox1.Text = txtPara5Open4.TextBox1.Text
            End If
            If txtPara5Predine5.Visible = True Then
                txtPara5Predine5.ListBox1.Text = txtPara5Open5.TextBox1.Text
            End If
            ' ApplyOn is stored as a list index. 0 selects "All Parameters" and k selects
            ' parameter k, following the order in which the list was built above. The text box
            ' then takes the text of the selected entry.
            txtApplyOn1.ListBox1.SelectedIndex = CInt(tmpRecSet2.Fields("ApplyOn").Value)
            txtApplyOn1.TextBox1.Text = txtApplyOn1.ListBox1.Text

            tmpI = tmpI + 1
            tmpRecSet2.MoveNext()
        End While
        tmpRecSet2.Close()

    End Sub

    Private Sub txtApplyOn2_Load(sender As System.Object, e As System.EventArgs) Handles txtApplyOn2.Load

    End Sub

    Private Sub txtApplyOn2_Text_Change(sender As Object, e As System.EventArgs) Handles txtApplyOn2.Text_Change
        Dim i As Integer

        ' Index 0 shows the label, free-text box and predefined picker for all five slots. The
        ' loop at the end then hides the slots past the list's length.
        If txtApplyOn2.ListBox1.SelectedIndex = 0 Then

            lblPar6App1.Visible = True
            lblPar6App2.Visible = True
            lblPar6App3.Visible = True
            lblPar6App4.Visible = True
            lblPar6App5.Visible = True

            txtPara6Open1.Visible = True
            txtPara6Open2.Visible = True
            txtPara6Open3.Visible = True
            txtPara6Open4.Visible = True
            txtPara6Open5.Visible = True

            txtPara6Predine1.Visible = True
            txtPara6Predine2.Visible = True
            txtPara6Predine3.Visible = True
            txtPara6Predine4.Visible = True
            txtPara6Predine5.Visible = True

        ElseIf txtApplyOn2.ListBox1.SelectedIndex = 1 Then

            lblPar6App1.Visible = True
            lblPar6App2.Visible = False
            lblPar6App3.Visible = False
            lblPar6App4.Visible = False
            lblPar6App5.Visible = False

            txtPara6Open1.Visible = True
            txtPara6Open2.Visible = False
            txtPara6Open3.Visible = False
            txtPara6Open4.Visible = False
            txtPara6Open5.Visible = False

            txtPara6Predine1.Visible = (ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1)
            txtPara6Predine2.Visible = False
            txtPara6Predine3.Visible = False
            txtPara6Predine4.Visible = False
            txtPara6Predine5.Visible = False

        ElseIf txtApplyOn2.ListBox1.SelectedIndex = 2 Then

            lblPar6App1.Visible = False
            lblPar6App2.Visible = True
            lblPar6App3.Visible = False
            lblPar6App4.Visible = False
            lblPar6App5.Visible = False

            txtPara6Open1.Visible = False
            txtPara6Open2.Visible = True
            txtPara6Open3.Visible = False
            txtPara6Open4.Visible = False
            txtPara6Open5.Visible = False

            txtPara6Predine1.Visible = False
            txtPara6Predine2.Visible = (ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1)
            txtPara6Predine3.Visible = False
            txtPara6Predine4.Visible = False
            txtPara6Predine5.Visible = False

        ElseIf txtApplyOn2.ListBox1.SelectedIndex = 3 Then

            lblPar6App1.Visible = False
            lblPar6App2.Visible = False
            lblPar6App3.Visible = True
            lblPar6App4.Visible = False
            lblPar6App5.Visible = False

            txtPara6Open1.Visible = False
            txtPara6Open2.Visible = False
            txtPara6Open3.Visible = True
            txtPara6Open4.Visible = False
            txtPara6Open5.Visible = False

            txtPara6Predine1.Visible = False
            txtPara6Predine2.Visible = False
            txtPara6Predine3.Visible = (ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1)
            txtPara6Predine4.Visible = False
            txtPara6Predine5.Visible = False

        ElseIf txtApplyOn2.ListBox1.SelectedIndex = 4 Then

            lblPar6App1.Visible = False
            lblPar6App2.Visible = False
            lblPar6App3.Visible = False
            lblPar6App4.Visible = True
            lblPar6App5.Visible = False

            txtPara6Open1.Visible = False
            txtPara6Open2.Visible = False
            txtPara6Open3.Visible = False
            txtPara6Open4.Visible = True
            txtPara6Open5.Visible = False

            txtPara6Predine1.Visible = False
            txtPara6Predine2.Visible = False
            txtPara6Predine3.Visible = False
            txtPara6Predine4.Visible = (ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1)
            txtPara6Predine5.Visible = False

        ElseIf txtApplyOn2.ListBox1.SelectedIndex = 5 Then

            lblPar6App1.Visible = False
            lblPar6App2.Visible = False
            lblPar6App3.Visible = False
            lblPar6App4.Visible = False
            lblPar6App5.Visible = True

            txtPara6Open1.Visible = False
            txtPara6Open2.Visible = False
            txtPara6Open3.Visible = False
            txtPara6Open4.Visible = False
            txtPara6Open5.Visible = True

            txtPara6Predine1.Visible = False
            txtPara6Predine2.Visible = False
            txtPara6Predine3.Visible = False
            txtPara6Predine4.Visible = False
            txtPara6Predine5.Visible = (ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1)

        Else

            lblPar6App1.Visible = False
            lblPar6App2.Visible = False
            lblPar6App3.Visible = False
            lblPar6App4.Visible = False
            lblPar6App5.Visible = False

            txtPara6Open1.Visible = False
            txtPara6Open2.Visible = False
            txtPara6Open3.Visible = False
            txtPara6Open4.Visible = False
            txtPara6Open5.Visible = False

            txtPara6Predine1.Visible = False
            txtPara6Predine2.Visible = False
            txtPara6Predine3.Visible = False
            txtPara6Predine4.Visible = False
            txtPara6Predine5.Visible = False

        End If

        ' The loop runs downward from slot 5 to the list's item count and hides every slot it
        ' passes. For example, with 4 items ("All Parameters" plus three captions), i takes 5 and
        ' then 4, which hides slots 5 and 4. With 6 or more items the loop does not run. With a
        ' single item it hides slots 5 to 1.
        For i = 5 To txtApplyOn2.ListBox1.Items.Count Step -1
            If i = 5 Then txtPara6Open5.Visible = False
            If i = 4 Then txtPara6Open4.Visible = False
            If i = 3 Then txtPara6Open3.Visible = False
            If i = 2 Then txtPara6Open2.Visible = False
            If i = 1 Then txtPara6Open1.Visible = False
            If i = 5 Then txtPara6Predine5.Visible = False
            If i = 4 Then txtPara6Predine4.Visible = False
            If i = 3 Then txtPara6Predine3.Visible = False
            If i = 2 Then txtPara6Predine2.Visible = False
            If i = 1 Then txtPara6Predine1.Visible = False
            If i = 5 Then lblPar6App5.Visible = False
            If i = 4 Then lblPar6App4.Visible = False
            If i = 3 Then lblPar6App3.Visible = False
            If i = 2 Then lblPar6App2.Visible = False
            If i = 1 Then lblPar6App1.Visible = False
        Next
    End Sub

End Class
