' Validates an inventory voucher's item rows against their parameter-detail rows, handles party
' selection, and lets controls be dragged on the form. GetMismatchWarning runs its checks in a
' fixed order: parameter rows must exist, their summed quantities must match the item row in
' tran2, and then, for some voucher types, negative parameter stock and BCN checks follow. Each
' failure shows a dialog and makes the function return True. Party validation works out the
' voucher rectype, loads the account, and stops if the account is blocked; otherwise it pushes the
' party code into job details and settlement. Every query is keyed by FormID, and InventryVchtype
' decides which branches run.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the caller should treat item row srno as failing. The tran2 row is keyed
    ''' by srno, but parameter rows use itemsrno = srno + 1, so srno 0 reads parameter rows with
    ''' itemsrno 1 and reports "Item Srno : 1". The first three checks exit on the first failure.
    ''' The BCN checks at the end do not exit, so both BCN messages can appear for one call.
    ''' </summary>
    Function GetMismatchWarning(ByVal ItemMasterCode As Long, ByVal srno As Long) As Boolean
        GetMismatchWarning = False
        Dim udtItem As GALRAZO.NewMasterService.udtMasterItem

        ' udtItem is read only for its ParameterDet flag, which decides whether the quantity
        ' totals are compared.
        udtItem = CType(GlobalConstant.C_NMS.LoadItemInfo_Vch(ItemMasterCode, , True, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201), GALRAZO.NewMasterService.udtMasterItem)

        Dim rsTmp1, rsTmp2 As New ADODB.Recordset, tq As Double, aq As Double, sq As Double, StrTmp As String, hq As Double, ha As Double, hs As Double
        Dim pudtStkBal As GALRAZO.MasterService.udtParameterStkBalance
        Dim pudtStkBal2 As GALRAZO.MasterService.udtParameterStkBalance
        Dim uDetails As MasterStuctures.udtMasterItemGrp

        ' When EnforceFullQty is set, a missing parameter row is a hard stop. Otherwise the user
        ' is asked, and anything but an accepting answer still counts as a mismatch.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnforceFullQty Then
            StrTmp = "Select * from VchItemParameterDetails as ip where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =" & ItemMasterCode & " and itemsrno=" & srno + 1 & " "
            rsTmp1 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(StrTmp)

            If rsTmp1.RecordCount <= 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Warning !"
                frmMsgOk.lblMsg.Text = "Parameter's Qty. Missing."
                frmMsgOk.ShowDialog(Me)
                GetMismatchWarning = True
                frmMsgOk.Dispose()
                Exit Function
            End If
        Else
            StrTmp = "Select * from VchItemParameterDetails as ip where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =" & ItemMasterCode & " and itemsrno=" & srno + 1 & " "
            rsTmp1 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(StrTmp)

            If rsTmp1.RecordCount <= 0 Then
                ' YesNoClick is reset before the dialog opens, so closing it without a choice
                ' leaves 0. That 0, or 27, is read as refusal and returns True.
                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Warning !"
                frmMsgYesNo.lblMsg.Text = "Parameter's Qty. Missing. in Item Srno : " & srno + 1
                frmMsgYesNo.ShowDialog(Me)
                If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                    GetMismatchWarning = True
                Else
                    GetMismatchWarning = False
                End If
                frmMsgYesNo.Dispose()
                Exit Function
            End If
        End If

        If udtItem.ParameterDet Then
            ' This sums every parameter row for this voucher form and item serial number, without
            ' an ItemCode filter, into main, alternate and sub-unit totals.
            StrTmp = "Select sum(MainQty) as mq, sum(AltQty) as aq, sum(SubQty) as sq from VchItemParameterDetails as ip where  FormID = '" & Replace(FormID, "'", "''") & "' and itemsrno=" & srno + 1 & " "
            rsTmp1 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(StrTmp)

            If rsTmp1.RecordCount > 0 Then
                hq = rsTmp1.Fields("mq").Value
                ha = rsTmp1.Fields("aq").Value
                hs = rsTmp1.Fields("sq").Value

                StrTmp = "Select MainQty, AltQty, SubQty from tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and srno=" & srno & " "
                rsTmp2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(StrTmp)

                If rsTmp2.RecordCount > 0 Then
                    ' Each total and the tran2 quantity are formatted to their own configured
                    ' decimals before comparing. Only the formatted strings have to agree, and any
                    ' one unequal unit raises the warning.
                    If GlobalConstant.KPCurrencyFormat(hq, GlobalConstant.ConfInventoryVij.QtyDecimal) <> GlobalConstant.KPCurrencyFormat(rsTmp2.Fields("MainQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal) Or _
                        GlobalConstant.KPCurrencyFormat(ha, GlobalConstant.ConfInventoryVij.AltQtyDecimal) <> GlobalConstant.KPCurrencyFormat(rsTmp2.Fields("AltQty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) Or _
                        GlobalConstant.KPCurrencyFormat(hs, GlobalConstant.ConfInventoryVij.SubUnitDecimal) <> GlobalConstant.KPCurrencyFormat(rsTmp2.Fields("SubQty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal) Then
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Warning !"
                        frmMsgOk.lblMsg.Text = "Parameter Quantity not match with Item Quantity at Item Srno : " & srno + 1
                        frmMsgOk.ShowDialog(Me)
                        GetMismatchWarning = True
                        frmMsgOk.Dispose()
                        Exit Function
                    End If
                End If
            End If
        End If
        ' Voucher types 9, 2, 3, 10, 11 and 4 get the stock and BCN checks. Every other type
        ' returns whatever the earlier checks decided, which is False if it got this far.
        If InventryVchtype = 9 Or InventryVchtype = 2 Or InventryVchtype = 3 Or InventryVchtype = 10 Or InventryVchtype = 11 Or InventryVchtype = 4 Then

            uDetails = MasterStuctures.LoadItemGrpMaster(GlobalConstant.C_MS.MasterCode2ParGrpCode(ItemMasterCode))
            ' For type 9, a ParamVchLevelNegStk of 2 blocks outright when stock would go negative.
            ' A value of 1, in the next block, asks the user instead. Only the first row with
            ' mainqty over 1, ordered by bcn, has its balance checked.
            If InventryVchtype = 9 And GlobalConstant.ConfWarningVij.ParamVchLevelNegStk = 2 Then
                StrTmp = "Select top 1 bcn,*  from VchItemParameterDetails as ip where mainqty > 1 and  FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =" & ItemMasterCode & " and itemsrno=" & srno + 1 & " order by bcn"
                rsTmp1 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(StrTmp)
                If rsTmp1.RecordCount > 0 Then
                    ' The balance is looked up from that row's item, MasterCode1, bin, parameters
                    ' 1 to 5 and bcn, as of the voucher date. ModVchCode is passed along with
                    ' them.
                    pudtStkBal = GlobalConstant.C_MS.GetParameterStk_Balance(rsTmp1.Fields("ItemCode").Value, rsTmp1.Fields("MasterCode1").Value, rsTmp1.Fields("BinCode").Value, vchData.VchDate, rsTmp1.Fields("Para1").Value, rsTmp1.Fields("Para2").Value, rsTmp1.Fields("Para3").Value, rsTmp1.Fields("Para4").Value, rsTmp1.Fields("Para5").Value, , rsTmp1.Fields("bcn").Value, ModVchCode)
                    ' A balance of exactly zero counts as negative here, as well as anything below
                    ' it.
                    If pudtStkBal.MainStkBalance <= 0# Then
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Warning !"
                        frmMsgOk.lblMsg.Text = "Parameter's  is going Negative in Item Srno : " & srno + 1
                        frmMsgOk.ShowDialog(Me)
                        GetMismatchWarning = True
                        frmMsgOk.Dispose()
                        Exit Function
                    End If
                End If
            End If
            If InventryVchtype = 9 And GlobalConstant.ConfWarningVij.ParamVchLevelNegStk = 1 Then
                StrTmp = "Select top 1 bcn,*  from VchItemParameterDetails as ip where mainqty > 1 and  FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =" & ItemMasterCode & " and itemsrno=" & srno + 1 & " order by bcn"
                rsTmp1 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(StrTmp)
                If rsTmp1.RecordCount > 0 Then
                    pudtStkBal2 = GlobalConstant.C_MS.GetParameterStk_Balance(rsTmp1.Fields("ItemCode").Value, rsTmp1.Fields("MasterCode1").Value, rsTmp1.Fields("BinCode").Value, vchData.VchDate, rsTmp1.Fields("Para1").Value, rsTmp1.Fields("Para2").Value, rsTmp1.Fields("Para3").Value, rsTmp1.Fields("Para4").Value, rsTmp1.Fields("Para5").Value, , rsTmp1.Fields("bcn").Value, ModVchCode)
                    If pudtStkBal2.MainStkBalance <= 0# Then
                        CompInfo.YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Warning !"
                        frmMsgYesNo.lblMsg.Text = "Parameter's  is going Negative in Item Srno : " & srno + 1
                        frmMsgYesNo.ShowDialog(Me)
                        ' The same YesNoClick rule as above applies: 0 or 27 means the user did
                        ' not accept going negative.
                        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                            GetMismatchWarning = True
                        Else
                            GetMismatchWarning = False
                        End If
                        frmMsgOk.Dispose()
                        Exit Function
                    End If
                End If
            End If
        End If
        If InventryVchtype = 9 Or InventryVchtype = 2 Or InventryVchtype = 3 Or InventryVchtype = 10 Or InventryVchtype = 11 Or InventryVchtype = 4 Then
            uDetails = MasterStuctures.LoadItemGrpMaster(GlobalConstant.C_MS.MasterCode2ParGrpCode(ItemMasterCode))
            ' The BCN check applies only when the item's group has EnableBCN and the inventory
            ' settings maintain barcodes. An empty bcn on the first row, by bcn order, sets True
            ' but keeps checking.
            If uDetails.EnableBCN And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode Then
                StrTmp = "Select top 1 bcn  from VchItemParameterDetails as ip where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =" & ItemMasterCode & " and itemsrno=" & srno + 1 & " order by bcn"
                rsTmp1 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(StrTmp)
                If rsTmp1.Fields("bcn").Value = "" Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = "Parameter's BCN. Missing in Item Srno : " & srno + 1
                    frmMsgOk.ShowDialog(Me)
                    GetMismatchWarning = True
                    frmMsgOk.Dispose()
                End If
            End If
            ' The BCN balance check runs for type 9 at any non-zero ParamVchLevelNegStk level. It
            ' warns only when the chosen row has a non-empty bcn and a balance of zero or less.
            If InventryVchtype = 9 And uDetails.EnableBCN And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode And GlobalConstant.ConfWarningVij.ParamVchLevelNegStk > 0 Then
                StrTmp = "Select top 1 bcn,*  from VchItemParameterDetails as ip where mainqty > 1 and  FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =" & ItemMasterCode & " and itemsrno=" & srno + 1 & " order by bcn"
                rsTmp1 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(StrTmp)
                If rsTmp1.RecordCount > 0 Then
                    pudtStkBal2 = GlobalConstant.C_MS.GetParameterStk_Balance(rsTmp1.Fields("ItemCode").Value, rsTmp1.Fields("MasterCode1").Value, rsTmp1.Fields("BinCode").Value, vchData.VchDate, rsTmp1.Fields("Para1").Value, rsTmp1.Fields("Para2").Value, rsTmp1.Fields("Para3").Value, rsTmp1.Fields("Para4").Value, rsTmp1.Fields("Para5").Value, , rsTmp1.Fields("bcn").Value, ModVchCode)
                    If Len(rsTmp1.Fields("bcn").Value) > 0 And pudtStkBal2.MainStkBalance <= 0# Then
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Warning !"
                        frmMsgOk.lblMsg.Text = "Parameter's BCN. is going Negative in Item Srno : " & srno + 1
                        frmMsgOk.ShowDialog(Me)
                        GetMismatchWarning = True
                        frmMsgOk.Dispose()
                    End If
                End If
            End If
        End If
    End Function

    Private Sub lblRemark1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRemark1.Click

    End Sub

    Private Sub lblRemark1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblRemark1.MouseMove

    End Sub
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
#If False Then ' another version's F1 help: HBPopup and KPListDefault.ListIndex exist nowhere, and TextBox2 is no KPListDefault
    Private Async Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode = Keys.F1 Then
            HBPopup(CType(sender, KPListDefault).Name, (CType(sender, KPListDefault).ListIndex))
        End If
    End Sub
#End If
    Private Sub TextBox2_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub
    Private Sub txtParty_TextLostFocus_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.TextLostFocus_Validate
        ' The rectype comes from the voucher type together with the mode and type list texts. It
        ' is stored on vchData before the party is loaded.
        Dim ModeRectype As ModeTypeRectype.udtRectypeID = ModeTypeRectype.GetVchRectypeID(InventryVchtype, CType(txtMode, KPListDefault).TextBox1.Text, CType(txtType2, KPListDefault).TextBox1.Text)
        vchData.Rectype = ModeRectype.newRectypeID
        vchData.RectypeAdjustID = ModeRectype.AdjRectypeID

        ' The party name is turned into a master code with selector 2 and loaded as the account.
        ' AccParty gets the same account.
        Acc = GlobalConstant.C_NMS.LoadAccMaster(GlobalConstant.C_MS.MasterName2Code(txtParty.TextBox1.Text, 2))
        AccParty = Acc

        ' The block check, party list refresh and job-details update run only while Opacity is 1.
        ' At any other opacity only the account load, loadChanges and settlement steps run.
        If Me.Opacity = 1 Then

            ' For a blocked master, the message includes the block remark and focus returns to
            ' txtParty. Exiting here also skips loadChanges and the settlement update.
            If MasterStuctures.BlockMasterYesNo(Acc.MasterCode, InventryVchtype) Then
                txtParty.StopValidListAfterEnter = True
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Block Master"
                frmMsgOk.lblMsg.Text = Trim((CType(txtParty, KPListBoxText)).TextBox1.Text) & " Master is blocked .( " & MasterStuctures.BlockMasterRemark(Acc.MasterCode, InventryVchtype) & " )"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtParty.StopValidListAfterEnter = True
                txtParty.Focus()
                Exit Sub
            End If

            PartyLst(Acc.MasterCode)

            ' Every VchJobDetails row of this form is repointed to the new party through
            ' MasterCode2. The FormID quote is doubled so the literal stays closed.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update VchJobDetails set MasterCode2 = " & Acc.MasterCode & " where FormID = '" & Replace(FormID, "'", "''") & "' ")

        End If
        loadChanges(HeaderParty_ChangeIndex)
        ' The settlement details get the party code even when the party validation branch above
        ' was skipped.
        MasterStuctures_DLL.udtVchSettlementDetail_DLL.AccountParty = Acc.MasterCode

    End Sub
    Private Sub txtJobDueDate2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJobDueDate2.Text_GotFocus
    End Sub
    Private Sub txtNarration1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNarration1.Load

    End Sub

    ''' <summary>
    ''' The grab point is recorded in the control's own coordinates, so later moves keep the cursor
    ''' over the same spot on the control.
    ''' </summary>
    Private Sub startDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        dragging = True
        startX = e.X
        startY = e.Y
    End Sub

    Private Sub whileDragging(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If dragging Then
            ' The control moves by how far the mouse has shifted from the grab point. For example,
            ' grabbing at (10, 5) and reading e at (14, 5) moves the control 4 pixels right.
            sender.Location = New Point(sender.Location.X + e.X - startX, sender.Location.Y + e.Y - startY)
            Me.Refresh()
        End If
    End Sub

    Private Sub endDrag(ByVal sender As Object, ByVal e As System.EventArgs)
        dragging = False
        ' The list is rebuilt from scratch, one "name!x!y" entry per direct child of the form, so
        ' a control at (120, 45) becomes "txtParty!120!45". Controls nested inside containers are
        ' not listed.
        ControlLocations.Clear()
        For Each control As Control In Me.Controls
            ControlLocations.Add(control.Name & "!" & control.Location.X & "!" & control.Location.Y)
        Next
        ' My.Settings is saved after the list is rebuilt, so whatever the settings hold at that
        ' moment is persisted.
        My.Settings.Save()
    End Sub
End Class
