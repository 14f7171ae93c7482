' Checks the second MC entry of a voucher form when its text is accepted, then applies that choice
' to the voucher. The handler first compares the two MC boxes. Depending on InventryVchtype,
' txtMode and txtType2, it either rejects a matching pair through frmMsgOk or asks about it
' through frmMsgYesNo, and it reads the dialog result back from the shared YesNoClick field. When
' the pair passes, it stores record-type IDs and party and MC codes in vchData, and it may rewrite
' temporary tables and grid cells for the chosen MC. It then refreshes the bill-sundry grid from
' master settings. For type 41 it opens a picker to load pending references before running
' AgainstInfoSetting.
Imports GALRAZO
Imports System.Threading

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    Private Sub txtMatCent2_Text_Validate(ByVal sender As Object, ByVal e As EventArgs) Handles txtMatCent2.Text_Validate

        ' Both MC names are turned into codes and their master records are loaded first. Only the
        ' first branch reads them, and only for their EnableBin flags.
        Dim master As MasterStuctures.udtMasterMC = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0))
        Dim master2 As MasterStuctures.udtMasterMC = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0))

        Dim i, q As Integer
        Dim Str1 As String
        ' Type 5 with the bin configuration on rejects identical non-empty boxes when either MC
        ' has bins disabled. With bins off this branch is skipped, and the identical pair is
        ' judged by the later checks instead.
        If InventryVchtype = 5 And Not txtMatCent2.TextBox1.Text = "" And txtMatCent.TextBox1.Text = txtMatCent2.TextBox1.Text And ConfInventoryVij.EnableBin = True And (master2.EnableBin = False Or master.EnableBin = False) Then
            ' EnterKey_NotValid together with TextListValid.ValidFalse marks the entry as refused.
            ' Each outright rejection below sets the same pair.
            EnterKey_NotValid = True
            YesNoClick = 0
            txtMatCent2.TextListValid = TextListValid.ValidFalse
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Bin is not enabled in this MC"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' YesNoClick is cleared to 0 before each dialog, so a value of 27 or 0 afterwards is
            ' the case that moves focus back. The Else arms do nothing.
            If YesNoClick = 27 Or YesNoClick = 0 Then
                txtMatCent.Focus()
            Else
            End If
        ElseIf txtType2.TextBox1.Text = "Stock Transfer" And Not InventryVchtype = 6 And Not InventryVchtype = 8 And Not txtMatCent2.TextBox1.Text = "" And txtMatCent.TextBox1.Text = txtMatCent2.TextBox1.Text And Not ConfInventoryVij.EnableBin And InventryVchtype <> 8 Then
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
            Else
            End If
        Else
            ' Job Issue for types 5 and 31 only warns. Any answer other than 27 or 0 falls out of
            ' this If and continues into the processing below with the same MC on both sides.
            If txtMode.TextBox1.Text = "Job Issue" And Not (txtMatCent2.TextBox1.Text = "") And txtMatCent.TextBox1.Text = txtMatCent2.TextBox1.Text And (InventryVchtype = 5 Or InventryVchtype = 31) Then
                EnterKey_NotValid = True
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Source and Target Locations are same. Do you want to continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    txtMatCent2.TextListValid = TextListValid.ValidFalse
                    txtMatCent2.StopValidListAfterEnter = True
                    txtMatCent2.Focus()
                    Application.DoEvents()
                    Return
                Else
                End If

            ElseIf Not txtMatCent2.TextBox1.Text = "" And txtMatCent.TextBox1.Text = txtMatCent2.TextBox1.Text And Not ConfInventoryVij.EnableBin And (InventryVchtype = 5 Or InventryVchtype = 31) Then
                ' This is reached for types 5 and 31 in other modes with bins off. Unlike the Job
                ' Issue case, the identical pair is refused and both dialog outcomes return.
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
                    Return
                Else
                    Return
                End If
            End If

            ' Types 40 and 41 under Stock Transfer refuse an identical pair whatever the bin
            ' setting. With bins off the second top-level branch has already caught this case, so
            ' this check decides only when bins are on.
            If txtType2.TextBox1.Text = "Stock Transfer" And (InventryVchtype = 41 Or InventryVchtype = 40) And Not txtMatCent2.TextBox1.Text = "" And txtMatCent.TextBox1.Text = txtMatCent2.TextBox1.Text Then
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
                Else
                End If
            Else
                ' Record-type IDs come from the voucher type plus the current mode and type texts,
                ' so they are recomputed each time this box is validated.
                Dim udtrectype = ModeTypeRectype.GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
                vchData.Rectype = udtrectype.newRectypeID
                vchData.RectypeAdjustID = udtrectype.AdjRectypeID
                If InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 31 Then
                    vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                End If
                ' For these types Party holds the second MC's code and MatCent holds the first's.
                ' Type 41 repeats the assignment later and passes both values on to the pickers.
                If InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 31 Or InventryVchtype = 41 Or InventryVchtype = 40 Then
                    vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                    vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                End If
                If InventryVchtype = 6 Then
                    MC_Setting()
                End If

                ' Against Work Order on type 8 moves the form's pending lines to the second MC.
                ' Four temporary tables keyed by FormID are updated, then the item grid.
                ' MCValidation is a form-level field, so the code stays set after this call.
                If InventryVchtype = 8 And txtType2.TextBox1.Text = "Against Work Order" Then
                    MCValidation = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                    If InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 31 Then
                        vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                        vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                    End If
                    ' Only rows with ItemSrno below 999 for this FormID change. The MC's default
                    ' bin code from MasterMC2BinDefCode is written beside the MC code.
                    Str1 = "UPDATE VchItemParameterDetails set   MasterCode1 = " & MCValidation & " , MasterCode2 = " & MCValidation & ", BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where ItemSrno < 999  and FormID = '" & FormID & "'"
                    C_EQ.RunTmpSqlQueryExecute(Str1, 1)


                    ' On VchBinItem the default bin code goes into MasterCode2 rather than a
                    ' BinCode column.
                    Str1 = "UPDATE VchBinItem set   MasterCode1 = " & MCValidation & " , MasterCode2 = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where GridSrNo < 999  and FormID = '" & FormID & "'"
                    C_EQ.RunTmpSqlQueryExecute(Str1, 1)

                    Str1 = "UPDATE VchItemRef set   MCCode = " & MCValidation & " ,  BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where ItemSrNo < 999  and FormID = '" & FormID & "'"
                    C_EQ.RunTmpSqlQueryExecute(Str1, 1)

                    ' MCName is a quoted text value, so single quotes in the name are doubled to
                    ' keep the SQL literal intact. The other values are numeric codes joined into
                    ' the string as they are.
                    Str1 = "UPDATE tran2 set  MCName = '" & Replace(txtMatCent2.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation & "  where SrNo < 1000  and FormID = '" & FormID & "'"
                    C_EQ.RunTmpSqlQueryExecute(Str1, 1)

                    ' The grid is treated as filled from the top: the first row with an empty item
                    ' name ends the scan, and rows after it are not touched.
                    For i = 0 To KpGridW1.Grid.RowCount - 1
                        If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = txtMatCent2.TextBox1.Text
                    Next i
                End If


                ' Bill-sundry rows are refreshed the same top-down way for types 5, 6, 8 and 41.
                ' Each row uses its own sundry master together with the second MC's master.
                For q = 0 To KpGridW2.Grid.RowCount - 1
                    If Len(KpGridW2.Grid.Rows(q).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                    If InventryVchtype = 5 Or InventryVchtype = 8 Or InventryVchtype = 41 Or InventryVchtype = 6 Then
                        Dim sundrymaster As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(q).Cells(GrdTag_ItmName).Value, 9, 0))
                        Dim mcMaster As MasterStuctures.udtMasterMC = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0))
                        ' When the MC's AccStkTransfer is 0 and the sundry adjusts the party, the
                        ' row keeps all its current values.
                        If mcMaster.AccStkTransfer = 0 And sundrymaster.AdjPartyStk Then
                        Else
                            ' Accounting cells are copied only when AccAffectStk is set and
                            ' OtherSideStk is 0. Otherwise those three cells keep their values.
                            If sundrymaster.AccAffectStk And sundrymaster.OtherSideStk = 0 Then
                                KpGridW2.Grid.Rows(q).Cells(RecIssStk_AffectAcc).Value = sundrymaster.AccAffectStk
                                KpGridW2.Grid.Rows(q).Cells(RecIssStk_OtherSideHere).Value = sundrymaster.OtherSideStk
                                KpGridW2.Grid.Rows(q).Cells(RecIssStk_AffectHeadPost).Value = sundrymaster.AccPostOtherStk
                            End If

                            ' Adjustment cells take the sundry's own head when it neither adjusts
                            ' the party nor has SpcHereStk. When it adjusts the party, the head
                            ' comes from the MC's AccStkTransfer instead. AdjPartyStk False with a
                            ' nonzero SpcHereStk leaves the cells unchanged. AdjPartyStk True with
                            ' AccStkTransfer 0 never gets here, because the outer test skipped it.
                            If sundrymaster.AdjPartyStk = False And sundrymaster.SpcHereStk = 0 Then
                                KpGridW2.Grid.Rows(q).Cells(RecIssStk_AdjustParty).Value = sundrymaster.AdjPartyStk
                                KpGridW2.Grid.Rows(q).Cells(RecIssStk_AdjustHere).Value = sundrymaster.SpcHereStk
                                KpGridW2.Grid.Rows(q).Cells(RecIssStk_AdjustHeadPost).Value = sundrymaster.SpcAccHeadStk

                            ElseIf sundrymaster.AdjPartyStk = True Then
                                KpGridW2.Grid.Rows(q).Cells(RecIssStk_AdjustParty).Value = sundrymaster.AdjPartyStk
                                KpGridW2.Grid.Rows(q).Cells(RecIssStk_AdjustHere).Value = sundrymaster.SpcHereStk
                                KpGridW2.Grid.Rows(q).Cells(RecIssStk_AdjustHeadPost).Value = mcMaster.AccStkTransfer
                            End If
                        End If
                    End If
                Next q

                If InventryVchtype = 41 Then
                    vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                    vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                End If

                ' Process-transfer loading runs only while the first item row is empty, so
                ' validating again after lines are loaded does not reopen the picker.
                If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And InventryVchtype = 41 And txtType2.TextBox1.Text = "Against Process Transfer" Then
                    EnterKey_GridList = True
                    EnterKey_NotValid = True

                    ' frmProcessList receives MatCent as its party code and Party as its MC code,
                    ' so the first box's code travels as the party.
                    With frmProcessList
                        .tempdate = vchData.VchDate
                        .tmpvchtype = InventryVchtype
                        .tmppartycode = vchData.MatCent
                        .tmpmccode = vchData.Party
                        .tmprectype = vchData.RectypeAdjustID
                        .tempinvprocess = txtJobProcess.TextBox1.Text
                        .ShowDialog(Me)
                    End With

                    ' The selection is read back from the dialog's fields after ShowDialog
                    ' returns. An empty voucher code means nothing was picked, and the handler
                    ' ends before any loading.
                    Dim tmppVchcode = frmProcessList.tmppVchcode
                    Dim tmppRefcode = frmProcessList.tmppRefcode
                    Dim tmppItemSrno = frmProcessList.tmppItemSrno
                    Dim tmpparaSrno = frmProcessList.tmpparaSrno


                    If tmppVchcode = "" Then Exit Sub

                    ' The picked entry can overwrite the process box and the second MC box itself,
                    ' using codes returned by the dialog.
                    txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.tmpProcess)
                    txtMatCent2.TextBox1.Text = C_MS.MasterCode2Name(frmProcessList.consumemc)

                    frmProcessList.Dispose()
                    Dim tasks As Task
                    ' The form is disabled and the progress bar shown while loading. Because the
                    ' task is waited on at once, AgainstInfoSetting finishes before the form is
                    ' re-enabled and focus moves on.
                    Me.Enabled = False
                    KpBackScreen1.ProgBar.Visible = True
                    KpBackScreen1.ProgBar.Value = 1
                    TrackFinishGood_IntChallan(tmppVchcode, 0)
                    ' Column captions are built from the name for tmpCurrencyCode as it stands
                    ' after TrackFinishGood_IntChallan has run.
                    KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(tmpCurrencyCode) & ")"
                    KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(tmpCurrencyCode) & ")"
                    tasks = New Task(AddressOf AgainstInfoSetting)
                    tasks.Start()
                    tasks.Wait()
                    KpBackScreen1.ProgBar.Value = 100
                    KpBackScreen1.ProgBar.Visible = False
                    Me.Enabled = True

                    If txtNarration1.Visible Then
                        txtNarration1.Focus()
                    ElseIf KpGridConsumed.Visible Then
                        KpGridConsumed.Focus()
                    ElseIf KpGridW1.Visible Then
                        KpGridW1.Focus()
                    End If
                    Application.DoEvents()

                Else
                    ' Against Stock Transfer on type 41 with an empty grid takes one of two flows,
                    ' chosen by ShowItemWisePendRef: the item-wise fetch dialog here, or
                    ' frmPendingVch below. CheckPendingIndent is asked first with MatCent as the
                    ' source, so an MC with nothing pending gets a message instead of an empty
                    ' dialog.
                    If InventryVchtype = 41 And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Stock Transfer" And ConfInventoryVij.udtInvICSystemDet.ShowItemWisePendRef Then
                        If MasterStuctures.CheckPendingIndent(vchData.MatCent, 41, ModVchCode, vchData.RectypeAdjustID, vchData.Party) Then
                            With frmFetchPendingOrderVch
                                .tmpDate = vchData.VchDate
                                .tempvchtype = InventryVchtype
                                .tempMCcode = vchData.MatCent
                                .temppartycode = vchData.Party
                                .temprectype = vchData.RectypeAdjustID
                                .FormID = FormID
                                .ShowDialog()
                            End With
                            Dim tmpVchCode = frmFetchPendingOrderVch.txtVchcode.Text
                            Dim tmpRefCode = frmFetchPendingOrderVch.txtRefCode.Text
                            Dim tmpItemSrno = frmFetchPendingOrderVch.txtItemSrno.Text
                            Dim tmpParaSrno = frmFetchPendingOrderVch.txtParaSrno.Text
                            ' The picked MC is copied into the second box from the dialog before
                            ' the dialog is disposed.
                            If tmpVchCode = "" Then Exit Sub

                            txtMatCent2.TextBox1.Text = frmFetchPendingOrderVch.txtMatCentre.TextBox1.Text
                            frmFetchPendingOrderVch.Dispose()

                            ' InternalChalanConsolidated selects the loader. Values 0 and 1 pass
                            ' only the reference code, and 2 passes the voucher, reference, item
                            ' and parameter serials. Any other value loads nothing.
                            If ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = 0 Then
                                LoadPendingVchData_2febItemwise(tmpRefCode)
                            ElseIf ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = 1 Then
                                LoadPendingVchData_2feb_Consolidate(tmpRefCode)

                            ElseIf ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = 2 Then
                                LoadPendingVchData(tmpVchCode, tmpRefCode, tmpItemSrno, tmpParaSrno)
                            End If

                            KpBackScreen1.ProgBar.Visible = False
                            Application.DoEvents()
                        Else
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "This Source material centre don't have any pending references."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            ' With no pending references the mode is reset to Fixed Mode and focus
                            ' returns to txtMode, so the voucher leaves the against-reference
                            ' path.
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                txtParty.StopValidListAfterEnter = True
                                txtMode.TextBox1.Text = "Fixed Mode"
                                txtMode.Focus()
                                Exit Sub
                            Else
                            End If
                        End If
                    End If

                    ' This repeats the check above for the other ShowItemWisePendRef setting.
                    ' Since the two conditions differ only in that flag, at most one of the two
                    ' blocks runs.
                    If InventryVchtype = 41 And Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtType2.TextBox1.Text = "Against Stock Transfer" And ConfInventoryVij.udtInvICSystemDet.ShowItemWisePendRef = False Then
                        If MasterStuctures.CheckPendingIndent(vchData.MatCent, 41, ModVchCode, vchData.RectypeAdjustID, vchData.Party) Then
                            ' frmPendingVch lists stock-transfer challans for the code in
                            ' vchData.Party and returns the chosen voucher code in its TextBox1.
                            ' Either a null or an empty code ends the handler.
                            With frmPendingVch
                                .tmpPartyGrp = Acc.UnderGrp
                                .openVchType = 1
                                .RectypeID = vchData.RectypeAdjustID
                                .Vchtype = InventryVchtype
                                .PartyCode = vchData.Party
                                .PickOrdQuatChallan = MasterStuctures.PendingforId.StockTransferChallan
                                .tmpDate = vchData.VchDate
                                .ShowDialog(Me)
                            End With
                            Dim tmpVchcode = frmPendingVch.TextBox1.Text
                            If tmpVchcode = vbNullString Or tmpVchcode = "" Then
                                frmPendingVch.Dispose()
                                Exit Sub
                            End If
                            frmPendingVch.tmpDate = vchData.VchDate
                            frmPendingVch.Dispose()
                            Dim tasks As Task
                            Me.Enabled = False
                            KpBackScreen1.ProgBar.Visible = True
                            KpBackScreen1.ProgBar.Value = 1

                            ' Each loader here receives only the voucher code, with the other
                            ' three arguments empty.
                            If ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = 0 Then
                                LoadPendingVchData_19Dec(tmpVchcode, "", "", "")
                            ElseIf ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = 1 Then
                                LoadPendingVchData_3Jan_Consolidate(tmpVchcode, "", "", "")

                            ElseIf ConfInventoryVij.udtInvICSystemDet.InternalChalanConsolidated = 2 Then
                                LoadPendingVchData_2feb(tmpVchcode, "", "", "")
                            End If

                            KpGridW1.Grid.Columns(GrdTag_NetAmt).Name = "Net Amt (" & MasterCode2Name(tmpCurrencyCode) & ")"
                            KpGridW2.Grid.Columns(GrdTag_BSAmount).Name = "Amount (" & MasterCode2Name(tmpCurrencyCode) & ")"

                            ' AgainstInfoSetting runs after the loader and the column renames, and
                            ' the form stays disabled until it completes.
                            tasks = New Task(AddressOf AgainstInfoSetting)
                            tasks.Start()
                            tasks.Wait()


                            Me.Enabled = True

                            KpBackScreen1.ProgBar.Value = 100
                            KpBackScreen1.ProgBar.Visible = False

                            ' Focus goes to txtSaleType when it is shown, otherwise to narration.
                            ' The Exit Sub then skips the trailing DoEvents.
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
                            Else
                            End If

                        End If

                    End If
                    ' Paths that loaded nothing still pump pending messages here before the
                    ' handler returns.
                    Application.DoEvents()
                End If
            End If
        End If

    End Sub


End Class
