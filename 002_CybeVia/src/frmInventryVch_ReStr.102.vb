' Validates the second material-centre field of the inventory voucher form when its text is
' confirmed, then fills the voucher record from it. Depending on voucher type, mode, type text and
' the global bin setting, the handler first rejects or questions a source centre that equals the
' target. Each rejection shows a message form, sets EnterKey_NotValid and moves focus back. When
' the value is accepted, it derives the record type, copies centre codes into vchData and, for
' some types, rewrites this form's temporary rows and grid cells to the new centre. For type 41
' with an empty item grid, it opens a picker form to fetch a pending process or stock-transfer
' reference and loads its lines.
Imports GALRAZO
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.TransactionMgt
Imports GALRAZO.MasterConfig.udtItemChildPara
Imports System.Drawing.Drawing2D
Partial Public Class frmInventryVch_ReStr
    Inherits Form

    Private Sub txtMatCent2_Text_Validate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMatCent2.Text_Validate

        ' Both centre masters are loaded before any test because the first rule reads EnableBin
        ' from each. A blank field is still looked up, since VB's And does not short-circuit.
        Dim udtMasterMC, udtMasterMC2 As MasterStuctures.udtMasterMC
        udtMasterMC = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent.TextBox1.Text, EnumMasterType.M_MatCent))
        udtMasterMC2 = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, EnumMasterType.M_MatCent))

        ' First rule, for type 5 only: with bins enabled globally, identical source and target
        ' centres are refused when either centre has bins switched off. For example, both fields
        ' holding the same centre whose EnableBin is False gives the "Bin is not enabled" message.
        If InventryVchtype = 5 And txtMatCent2.TextBox1.Text <> "" And txtMatCent.TextBox1.Text = txtMatCent2.TextBox1.Text And ConfInventoryVij.EnableBin And (udtMasterMC2.EnableBin = False Or udtMasterMC.EnableBin = False) Then
            ' YesNoClick is reset to 0 before the dialog, so the value tested afterwards comes
            ' only from this message. A value left from an earlier dialog cannot count.
            EnterKey_NotValid = True
            YesNoClick = 0
            txtMatCent2.TextListValid = TextListValid.ValidFalse
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Bin is not enabled in this MC"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' A result of 0 or 27 sends focus back to the first centre field; other results leave
            ' focus where it is.
            If YesNoClick = 27 Or YesNoClick = 0 Then
                txtMatCent.Focus()
            End If
        ElseIf txtType2.TextBox1.Text = "Stock Transfer" And InventryVchtype <> 6 And InventryVchtype <> 8 And txtMatCent2.TextBox1.Text <> "" And txtMatCent.TextBox1.Text = txtMatCent2.TextBox1.Text And ConfInventoryVij.EnableBin = False And InventryVchtype <> 8 Then

            ' Second rule: a "Stock Transfer" type on any voucher type other than 6 or 8, with
            ' bins disabled globally, may not use the same centre on both sides.
            EnterKey_NotValid = True
            YesNoClick = 0
            txtMatCent2.TextListValid = TextListValid.ValidFalse
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Source and Target MC can't be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then
                txtMatCent.Focus()
            End If
        Else
            ' In "Job Issue" mode for types 5 and 31, equal centres only raise a Yes/No question.
            ' If the answer is kept, execution falls through to the checks at the stock-transfer
            ' rule below.
            If txtMode.TextBox1.Text = "Job Issue" And txtMatCent2.TextBox1.Text <> "" And txtMatCent.TextBox1.Text = txtMatCent2.TextBox1.Text And (InventryVchtype = 5 Or InventryVchtype = 31) Then

                EnterKey_NotValid = True
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Source and Target Locations are same. Do you want to continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                ' Declining leaves the field marked invalid with StopValidListAfterEnter set and
                ' returns focus to it. DoEvents lets the focus change run before the handler
                ' leaves.
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    txtMatCent2.TextListValid = TextListValid.ValidFalse
                    txtMatCent2.StopValidListAfterEnter = True
                    txtMatCent2.Focus()
                    Application.DoEvents()
                    Exit Sub
                Else

                End If

            ElseIf txtMatCent2.TextBox1.Text <> "" And txtMatCent.TextBox1.Text = txtMatCent2.TextBox1.Text And ConfInventoryVij.EnableBin = False And (InventryVchtype = 5 Or InventryVchtype = 31) Then

                ' Outside Job Issue mode, equal centres with bins off are a hard error for types 5
                ' and 31. The handler exits after the message whatever the answer, so none of the
                ' voucher filling below runs.
                EnterKey_NotValid = True

                YesNoClick = 0
                txtMatCent2.TextListValid = TextListValid.ValidFalse
                txtMatCent2.StopValidListAfterEnter = True
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Source and Target MC can't be same."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    txtMatCent2.Focus()
                    Application.DoEvents()
                    Exit Sub
                Else

                End If
                'THIS CHECKING IS FOR JOB ISSUE AND JOB RECEIVE
                Exit Sub
            End If

            ' Types 40 and 41 with a "Stock Transfer" type never allow equal centres, regardless
            ' of the bin setting. Only the Else branch below is the accepted path.
            If txtType2.TextBox1.Text = "Stock Transfer" And (InventryVchtype = 41 Or InventryVchtype = 40) And txtMatCent2.TextBox1.Text <> "" And txtMatCent.TextBox1.Text = txtMatCent2.TextBox1.Text Then

                EnterKey_NotValid = True
                YesNoClick = 0
                txtMatCent2.TextListValid = TextListValid.ValidFalse
                frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Source and Target MC can't be same."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    txtMatCent.Focus()
                End If
            Else

                ' The record type pair is looked up from voucher type, mode text and type text.
                ' AdjRectypeID is later passed to the pending-reference pickers and
                ' CheckPendingIndent.
                Dim tmpvalue As ModeTypeRectype.udtRectypeID = ModeTypeRectype.GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
                vchData.Rectype = tmpvalue.newRectypeID
                vchData.RectypeAdjustID = tmpvalue.AdjRectypeID

                ' For these types, Party holds the code of the second centre field and MatCent
                ' holds the code of the first. The second block repeats the Party assignment and
                ' extends it to types 40 and 41.
                If InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 31 Then
                    vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, EnumMasterType.M_MatCent)
                End If

                If InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 31 Or InventryVchtype = 41 Or InventryVchtype = 40 Then
                    vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, EnumMasterType.M_MatCent)
                    vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, EnumMasterType.M_MatCent)
                End If

                ' MC_Setting runs only for type 6, after Party and MatCent have been set above.
                If InventryVchtype = 6 Then
                    MC_Setting()
                End If

                ' For type 8 "Against Work Order", the chosen target centre is pushed into every
                ' working row that belongs to this form, both in the temporary tables and in the
                ' item grid.
                If InventryVchtype = 8 And txtType2.TextBox1.Text = "Against Work Order" Then

                    MCValidation = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, EnumMasterType.M_MatCent)
                    If InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 31 Then
                        vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, EnumMasterType.M_MatCent)
                        vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, EnumMasterType.M_MatCent)

                    End If
                    ' The temporary tables are filtered by FormID, so other open forms' rows are
                    ' untouched. Only serial numbers below 999 (below 1000 in tran2) change, and
                    ' the bin comes from MasterMC2BinDefCode for that centre. In VchBinItem the
                    ' bin code goes into MasterCode2. The name written to tran2 has single quotes
                    ' doubled so it stays a valid SQL string literal.
                    C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set   MasterCode1 = " & MCValidation & " , MasterCode2 = " & MCValidation & ", BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where ItemSrno < 999  and FormID = '" & FormID & "'", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set   MasterCode1 = " & MCValidation & " , MasterCode2 = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where GridSrNo < 999  and FormID = '" & FormID & "'", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set   MCCode = " & MCValidation & " ,  BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where ItemSrNo < 999  and FormID = '" & FormID & "'", 1)
                    C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent2.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation & "  where SrNo < 1000  and FormID = '" & FormID & "'", 1)

                    ' Stops at the first row whose item name is empty (Len of Nothing is 0), so
                    ' only the contiguous filled rows at the top receive the centre name.
                    For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                        If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = txtMatCent2.TextBox1.Text
                    Next
                End If


                ' Bill-sundry rows up to the first blank name are refreshed for types 5, 8, 41 and
                ' 6. Each sundry master and the target centre are reloaded per row, and their
                ' stock-posting flags are copied into the row's hidden cells.
                For i As Integer = 0 To KpGridW2.Grid.RowCount - 1
                    If Len(KpGridW2.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                    If InventryVchtype = 5 Or InventryVchtype = 8 Or InventryVchtype = 41 Or InventryVchtype = 6 Then
                        Dim udtBSMaster As MasterConfig.udtMasterBillSundry = MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(i).Cells(GrdTag_ItmName).Value, EnumMasterType.M_BillSundry))
                        Dim udtTargetMC As MasterStuctures.udtMasterMC = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, EnumMasterType.M_MatCent))
                        ' A sundry that adjusts party stock is skipped when the target centre has
                        ' no stock-transfer account (0), leaving that row's cells unchanged.
                        If udtTargetMC.AccStkTransfer = 0 And udtBSMaster.AdjPartyStk Then Continue For

                        ' The accounting-affect cells are overwritten only when the sundry affects
                        ' accounts and OtherSideStk is 0.
                        If udtBSMaster.AccAffectStk And udtBSMaster.OtherSideStk = 0 Then
                            KpGridW2.Grid.Rows(i).Cells(RecIssStk_AffectAcc).Value = udtBSMaster.AccAffectStk
                            KpGridW2.Grid.Rows(i).Cells(RecIssStk_OtherSideHere).Value = udtBSMaster.OtherSideStk
                            KpGridW2.Grid.Rows(i).Cells(RecIssStk_AffectHeadPost).Value = udtBSMaster.AccPostOtherStk

                        End If
                        ' A sundry that does not adjust party stock takes its own head only when
                        ' SpcHereStk is 0. One that does adjust party stock gets the target
                        ' centre's AccStkTransfer as its head. For example, a target with
                        ' AccStkTransfer 12 puts 12 in AdjustHeadPost, while 0 never reaches here
                        ' because of the skip above.
                        If udtBSMaster.AdjPartyStk = False And udtBSMaster.SpcHereStk = 0 Then
                            KpGridW2.Grid.Rows(i).Cells(RecIssStk_AdjustParty).Value = udtBSMaster.AdjPartyStk
                            KpGridW2.Grid.Rows(i).Cells(RecIssStk_AdjustHere).Value = udtBSMaster.SpcHereStk
                            KpGridW2.Grid.Rows(i).Cells(RecIssStk_AdjustHeadPost).Value = udtBSMaster.SpcAccHeadStk
                        ElseIf udtBSMaster.AdjPartyStk Then
                            KpGridW2.Grid.Rows(i).Cells(RecIssStk_AdjustParty).Value = udtBSMaster.AdjPartyStk
                            KpGridW2.Grid.Rows(i).Cells(RecIssStk_AdjustHere).Value = udtBSMaster.SpcHereStk
                            KpGridW2.Grid.Rows(i).Cells(RecIssStk_AdjustHeadPost).Value = udtTargetMC.AccStkTransfer
                        End If
                    End If

                Next

                ' For type 41, MatCent and Party are assigned again from the two fields, matching
                ' the assignment made earlier.
                If InventryVchtype = 41 Then
                    vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, EnumMasterType.M_MatCent)
                    vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, EnumMasterType.M_MatCent)

                End If

                ' Against Process Transfer only opens the process list while the first item row is
                ' still empty, so re-validating a filled voucher does not reload it. The picker
                ' receives MatCent as its party code and Party as its centre code.
                If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 41 And txtType2.TextBox1.Text = "Against Process Transfer" Then
                    EnterKey_GridList = True
                    EnterKey_NotValid = True
                    frmProcessList.tempdate = vchData.VchDate
                    frmProcessList.tmpvchtype = InventryVchtype
                    frmProcessList.tmppartycode = vchData.MatCent
                    frmProcessList.tmpmccode = vchData.Party
                    frmProcessList.tmprectype = vchData.RectypeAdjustID
                    frmProcessList.tempinvprocess = txtJobProcess.TextBox1.Text
                    frmProcessList.ShowDialog(Me)

                    ' The picker's results are copied before Dispose. An empty voucher code means
                    ' nothing was chosen, and the handler leaves without loading.
                    Dim tmpppVchcode As String = (frmProcessList.tmppVchcode)
                    Dim tmpppRefcode As String = (frmProcessList.tmppRefcode)
                    Dim tmpppItemSrno As String = (frmProcessList.tmppItemSrno)
                    Dim tmpparaSrno As String = (frmProcessList.tmpparaSrno)
                    If tmpppVchcode = "" Then
                        frmProcessList.Dispose()
                        Exit Sub
                    End If


                    ' The chosen process and its consuming centre replace the field texts, so the
                    ' second centre field can change here.
                    txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
                    txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.consumemc)
                    frmProcessList.Dispose()

                    ' The form is disabled and the progress bar shown while
                    ' TrackFinishGood_IntChallan loads. Both are restored after
                    ' AgainstInfoSetting.
                    Me.Enabled = False
                    KpBackScreen1.ProgBar.Visible = True
                    KpBackScreen1.ProgBar.Value = 1
                    TrackFinishGood_IntChallan(tmpppVchcode, 0)


                    ' Column headers are renamed with the name of tmpCurrencyCode, for example
                    ' "Net Amt (" plus that name plus ")".
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(tmpCurrencyCode) & ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(tmpCurrencyCode) & ")"

                    AgainstInfoSetting()
                    KpBackScreen1.ProgBar.Value = 100
                    KpBackScreen1.ProgBar.Visible = False
                    Me.Enabled = True
                    ' Focus goes to the first visible of narration, consumed grid or item grid.
                    If txtNarration1.Visible = True Then
                        txtNarration1.Focus()
                    ElseIf KpGridConsumed.Visible = True Then
                        KpGridConsumed.Focus()
                    ElseIf KpGridW1.Visible = True Then
                        KpGridW1.Focus()
                    End If
                    Application.DoEvents()
                Else
                    ' Item-wise path for "Against Stock Transfer": the fetch form opens only when
                    ' CheckPendingIndent reports pending references for this centre pair and
                    ' record type.
                    If InventryVchtype = 41 And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Stock Transfer" And ConfInventoryVij.udtInvICSystemDet.ShowItemWisePendRef = True Then
                        If MasterStuctures.CheckPendingIndent(vchData.MatCent, 41, ModVchCode, vchData.RectypeAdjustID, vchData.Party) Then
                            frmFetchPendingOrderVch.tmpDate = vchData.VchDate
                            frmFetchPendingOrderVch.tempvchtype = InventryVchtype
                            frmFetchPendingOrderVch.tempMCcode = vchData.MatCent
                            frmFetchPendingOrderVch.temppartycode = vchData.Party
                            frmFetchPendingOrderVch.temprectype = vchData.RectypeAdjustID
                            frmFetchPendingOrderVch.FormID = FormID
                            frmFetchPendingOrderVch.ShowDialog()
                            ' Four codes are read from the fetch form's text boxes; an empty
                            ' voucher code is taken as a cancel.
                            Dim tmpVchSrno As String = (frmFetchPendingOrderVch.txtVchcode.Text)
                            Dim tmpRefSrno As String = (frmFetchPendingOrderVch.txtRefCode.Text)
                            Dim tmpItemSrno As String = (frmFetchPendingOrderVch.txtItemSrno.Text)
                            Dim tmpParaSrno As String = (frmFetchPendingOrderVch.txtParaSrno.Text)
                            If tmpVchSrno = "" Then
                                Exit Sub

                            End If

                            ' The target centre is replaced by the centre of the picked reference
                            ' before the form is disposed.
                            txtMatCent2.TextBox1.Text = frmFetchPendingOrderVch.txtMatCentre.TextBox1.Text


                            frmFetchPendingOrderVch.Dispose()

                            ' InternalChalanConsolidated selects the loader: False gives item-wise
                            ' by reference, 1 gives consolidated, and 2 loads by voucher,
                            ' reference, item and parameter serial.
                            If GlobalConstant.ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = False Then
                                LoadPendingVchData_2febItemwise(tmpRefSrno)
                            ElseIf GlobalConstant.ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = 1 Then
                                LoadPendingVchData_2feb_Consolidate(tmpRefSrno)

                            ElseIf GlobalConstant.ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = 2 Then
                                LoadPendingVchData(tmpVchSrno, tmpRefSrno, tmpItemSrno, tmpParaSrno)
                            End If

                            KpBackScreen1.ProgBar.Visible = False
                            Application.DoEvents()

                        Else
                            ' With no pending references, the mode is reset to "Fixed Mode" and
                            ' focus moves to the mode field when the message returns 0 or 27.
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "This Source material centre don't have any pending references."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                txtParty.StopValidListAfterEnter = True
                                txtMode.TextBox1.Text = "Fixed Mode"
                                txtMode.Focus()
                                Exit Sub
                            End If
                        End If
                    End If

                    ' Non-item-wise path: the pending voucher form is opened with openVchType 1
                    ' and PickOrdQuatChallan 5 and returns a single challan code.
                    If InventryVchtype = 41 And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Stock Transfer" And ConfInventoryVij.udtInvICSystemDet.ShowItemWisePendRef = False Then

                        If MasterStuctures.CheckPendingIndent(vchData.MatCent, 41, ModVchCode, vchData.RectypeAdjustID, vchData.Party) Then
                            frmPendingVch.tmpPartyGrp = Acc.UnderGrp
                            frmPendingVch.openVchType = 1
                            frmPendingVch.RectypeID = vchData.RectypeAdjustID
                            frmPendingVch.Vchtype = InventryVchtype
                            frmPendingVch.PartyCode = vchData.Party
                            frmPendingVch.PickOrdQuatChallan = 5
                            frmPendingVch.tmpDate = vchData.VchDate
                            frmPendingVch.ShowDialog(Me)
                            Dim tmpChallanCode As String = (frmPendingVch.TextBox1.Text)


                            ' Both Nothing and an empty string count as no selection.
                            If tmpChallanCode = Nothing Or tmpChallanCode = "" Then
                                frmPendingVch.Dispose()
                                Exit Sub
                            End If
                            frmPendingVch.tmpDate = vchData.VchDate
                            frmPendingVch.Dispose()
                            Me.Enabled = False
                            KpBackScreen1.ProgBar.Visible = True
                            KpBackScreen1.ProgBar.Value = 1
                            ' The same three-way setting chooses between challan loaders, with the
                            ' form disabled during the load.
                            If GlobalConstant.ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = False Then

                                LoadPendingVchData_19Dec(tmpChallanCode)

                            ElseIf GlobalConstant.ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = 1 Then
                                LoadPendingVchData_3Jan_Consolidate(tmpChallanCode)
                            ElseIf GlobalConstant.ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = 2 Then
                                LoadPendingVchData_2feb(tmpChallanCode)
                            End If



                            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(tmpCurrencyCode) & ")"
                            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(tmpCurrencyCode) & ")"

                            AgainstInfoSetting()

                            Me.Enabled = True
                            KpBackScreen1.ProgBar.Value = 100
                            KpBackScreen1.ProgBar.Visible = False
                            ' After loading, focus goes to the sale type when it is visible,
                            ' otherwise to the narration.
                            If txtSaleType.Visible = True Then
                                txtSaleType.Focus()
                            Else
                                txtNarration1.Focus()
                            End If

                            Application.DoEvents()
                            Exit Sub
                        Else
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "This Source material centre don't have any pending references."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                txtParty.StopValidListAfterEnter = True
                                txtMode.TextBox1.Text = "Fixed Mode"
                                txtMode.Focus()
                                Exit Sub
                            End If
                        End If
                    End If


                    ' Processes pending messages before the handler ends on the accepted path
                    ' without a picker.
                    Application.DoEvents()
                End If

            End If

        End If

    End Sub

End Class
