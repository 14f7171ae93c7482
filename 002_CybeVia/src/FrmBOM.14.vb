' Runs the BOM master form's keyboard shortcut commands (help, configuration, paste, list, save,
' copy or duplicate, delete) and the per-item parameter handling for the form and its
' consumed-items grid. Dialogs such as frmMsgOk and frmMsgYesNo report the user's choice back
' through the shared YesNoClick value, and each dialog is disposed right after ShowDialog.
' ModMasterCode holds the master being edited; CopiedMaster holds the clipboard master that copy
' sets and paste reads. Item parameters move between the grid and frmBOMParameter through the
' shared Bom_ variables, which must be loaded before that dialog opens and read back after it
' closes.
Imports GALRAZO

Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form


    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' Commands are chosen by the sender's caption text, which is read late-bound, so each
        ' caption must match the shortcut item's text exactly or nothing runs.
        If sender.text = "Alt F1 - Help" Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            ' Disposing a default form instance after ShowDialog means the next reference builds a
            ' fresh form, so the image and text set here do not carry over to the next message.
            frmMsgOk.Dispose()
        ElseIf sender.text = "Alt F - Configuration" Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()
        ElseIf sender.text = "Alt C - Copy" Then

        ElseIf sender.text = "Alt V - Paste" Then
            ' CopiedMaster is 0 when nothing has been copied; negative values match neither branch
            ' and do nothing.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                ' YesNoClick is preset to 0, so closing the dialog without an answer counts the
                ' same as No or Escape (27) below.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                Else
                    ' ModMasterCode is pointed at the copied master only while ModifyMaster_Load
                    ' runs, then reset to 0 so the delete and copy branches, which need
                    ' ModMasterCode > 0, do not act on the pasted master.
                    ModMasterCode = CopiedMaster
                    ModifyMaster_Load()
                    ModMasterCode = 0
                End If
            End If
        ElseIf sender.text = "F11 - Show List" Then
            frmMasterList.NewMasterType = MasterType.ItemBOM
            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()
        ElseIf sender.text = "Esc - Quit" Then
            Close()
        ElseIf sender.text = "F2/Alt S - Save" Then
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' Presetting 1 makes Copy the default if the dialog returns without changing it; the
            ' Ok and Cancel buttons are relabelled so Cancel (0) means Duplicate.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()

            If YesNoClick = 0 Then
                '' Duplicate Master
                Dim obj As New FrmBOM

                ' Duplicate opens a second FrmBOM on the same master with Master_Duplicate set,
                ' and also places the current master on the clipboard.
                CopiedMaster = ModMasterCode
                obj.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                obj.ModMasterCode = ModMasterCode
                obj.Master_Duplicate = True
                obj.ShowDialog(Me)
                obj.Dispose()
            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then
                '' Copy Master

                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                ' Copy needs ModMasterCode > 0, so on a form with no loaded master the choice is
                ' ignored with no message.
                CopiedMaster = ModMasterCode
            End If
        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then
            ' Any master code below 1390 is refused with the predefined-master message before the
            ' usage check runs.
            If ModMasterCode < 1390 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If
            ' A non-empty result blocks deletion, and that same text is shown as the reason;
            ' deletion is offered only when the trimmed result is empty.
            If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Master ?"
                frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            Else
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.delete
                frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub
                End If
                ' The form closes after deleting because ModMasterCode still points at the removed
                ' master.
                DeleteMaster(ModMasterCode)
                Close()
            End If
        End If
    End Sub

    Private Sub txtEnableParameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableParameter.Load

    End Sub

    ''' <summary>
    ''' Typing "Y" rebuilds the five parameter slots from the item group's configuration; any other
    ''' value hides every slot.
    ''' </summary>
    Private Sub txtEnableParameter_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableParameter.Text_Change
        Dim rsItem As NewMasterService.udtMasterItem
        If txtEnableParameter.TextBox1.Text = "Y" Then
            '' Allocate Caption
            lblPar5App1.Visible = False
            lblPar5App2.Visible = False
            lblPar5App3.Visible = False
            lblPar5App4.Visible = False
            lblPar5App5.Visible = False


            ' Every slot is hidden first so that only the slots the configuration asks for are
            ' shown again below.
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

            rsItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(txtItemName.TextBox1.Text, MasterType.ItemMaster))

            ' The item's group code comes from the name typed in txtItemName; when that group's
            ' ParameterConfigType is 0, -1 is passed to LoadConfigParameter instead of the group
            ' code.
            Me.ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtItemName.TextBox1.Text, MasterType.ItemMaster))
            ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
            If ItmGrp.ParameterConfigType = 0 Then
                ItemGrpCode = -1
            Else
            End If
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)


            '' Allocate Param 5
            txtPara5Predine1.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            txtPara5Predine2.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            txtPara5Predine3.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            txtPara5Predine4.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            txtPara5Predine5.ListParameterGrpCode_CodeAllocate = ItemGrpCode


            ' SrNo sets how many slots are used: SrNo = 3 configures slots 1 to 3 and leaves 4 and
            ' 5 hidden, SrNo = 0 shows none, and loop passes past I = 4 match no branch.
            For I As Integer = 0 To ConfigParam.SrNo - 1
                If I = 0 Then
                    lblPar5App1.Text = ConfigParam.ParaCaption1

                    ' Predefine 1 shows the list control and 0 shows the free-text box; any other
                    ' value shows only the caption.
                    If ConfigParam.Predefine1 = 1 Then
                        txtPara5Predine1.Visible = True
                    End If
                    If ConfigParam.Predefine1 = 0 Then
                        txtPara5Open1.Visible = True
                    End If
                    txtPara5Open1.TextMaxLength = ConfigParam.ParaMaxChr1
                    lblPar5App1.Visible = True
                    ' The setting is saved as max length and predefine flag joined by "@@@@@", so
                    ' a max of 20 with predefine 1 gives "20@@@@@1".
                    tmpParaSetting(I) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
                End If
                If I = 1 Then
                    lblPar5App2.Text = ConfigParam.ParaCaption2
                    If ConfigParam.Predefine2 = 1 Then
                        txtPara5Predine2.Visible = True
                    End If
                    If ConfigParam.Predefine2 = 0 Then
                        txtPara5Open2.Visible = True
                    End If
                    txtPara5Open2.TextMaxLength = ConfigParam.ParaMaxChr2
                    lblPar5App2.Visible = True
                    tmpParaSetting(I) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                End If
                If I = 2 Then
                    lblPar5App3.Text = ConfigParam.ParaCaption3
                    If ConfigParam.Predefine3 = 1 Then
                        txtPara5Predine3.Visible = True
                    End If
                    If ConfigParam.Predefine3 = 0 Then
                        txtPara5Open3.Visible = True
                    End If
                    txtPara5Open3.TextMaxLength = ConfigParam.ParaMaxChr3
                    lblPar5App3.Visible = True
                    tmpParaSetting(I) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                End If
                If I = 3 Then
                    lblPar5App4.Text = ConfigParam.ParaCaption4
                    If ConfigParam.Predefine4 = 1 Then
                        txtPara5Predine4.Visible = True
                    End If
                    If ConfigParam.Predefine4 = 0 Then
                        txtPara5Open4.Visible = True
                    End If
                    txtPara5Open4.TextMaxLength = ConfigParam.ParaMaxChr4
                    lblPar5App4.Visible = True
                    tmpParaSetting(I) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                End If
                If I = 4 Then
                    lblPar5App5.Text = ConfigParam.ParaCaption5
                    If ConfigParam.Predefine5 = 1 Then
                        txtPara5Predine5.Visible = True
                    End If
                    If ConfigParam.Predefine5 = 0 Then
                        txtPara5Open5.Visible = True
                    End If
                    txtPara5Open5.TextMaxLength = ConfigParam.ParaMaxChr5
                    lblPar5App5.Visible = True
                    tmpParaSetting(I) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
                End If
            Next

        Else
            '' hide caption
            lblPar5App1.Visible = False
            lblPar5App2.Visible = False
            lblPar5App3.Visible = False
            lblPar5App4.Visible = False
            lblPar5App5.Visible = False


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
        End If
    End Sub

    ''' <summary>
    ''' When the Yes/No list is left, the choice is written to the grid row and, for "Y",
    ''' frmBOMParameter is opened to pick parameters; then the cursor moves on in the grid.
    ''' </summary>
    Private Sub ListYesNo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListYesNo.Validated
        Dim tmpcolnum As Integer = KpGridWConsume.Grid.CurrentCell.ColumnIndex
        Dim I As Integer = 0
        Dim rsItem As NewMasterService.udtMasterItem
        ' Finds the first visible column to the right of the current cell; if none is found,
        ' tmpcolnum stays at the current column.
        For I = KpGridWConsume.Grid.CurrentCell.ColumnIndex + 1 To KpGridWConsume.Grid.ColumnCount - 1
            If KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(I).Visible Then
                tmpcolnum = I
                Exit For
            End If
        Next
        rsItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_ItmName).Value, MasterType.ItemMaster))

        ' Parameters are handled only when the inventory setting and the item's ParameterDet flag,
        ' combined with And, are both set.
        If (GlobalConstant.ConfInventoryVij.ParameterDetails And rsItem.ParameterDet) Then
            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True
            ListYesNo.TextBox1.Text = ListYesNo.ListBox1.Text
            KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_YN).Value = ListYesNo.TextBox1.Text

            ' The shared Bom_ values are cleared so nothing from an earlier row leaks into this
            ' one.
            Bom_SelectedParameter = ""
            Bom_Param1 = ""
            Bom_Param2 = ""
            Bom_Param3 = ""
            Bom_Param4 = ""
            Bom_Param5 = ""
            If KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_YN).Value = "Y" Then
                ' The row's current parameter values are loaded into the shared variables before
                ' the dialog opens, so frmBOMParameter starts from them; whatever it leaves there
                ' is written back to the row afterward.
                Bom_Param1 = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param1).Value
                Bom_Param2 = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param2).Value
                Bom_Param3 = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param3).Value
                Bom_Param4 = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param4).Value
                Bom_Param5 = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param5).Value

                CompInfo.EnterKey_GridList = True
                CompInfo.EnterKey_NotValid = True
                CompInfo.EnterKey_NotValid = True

                frmBOMParameter.ItemName = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_ItmName).Value
                frmBOMParameter.ShowDialog()
                frmBOMParameter.Dispose()
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_SelectedParameter).Value = Bom_SelectedParameter
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param1).Value = Bom_Param1
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param2).Value = Bom_Param2
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param3).Value = Bom_Param3
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param4).Value = Bom_Param4
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_Param5).Value = Bom_Param5
            Else
                ' Choosing anything other than "Y" clears only the selected-parameter cell; the
                ' five parameter cells keep their values.
                Bom_SelectedParameter = ""
                KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(GrdTagConsumed_SelectedParameter).Value = Bom_SelectedParameter
            End If
        End If
        If (KpGridWConsume.Grid.CurrentCell.ColumnIndex <> tmpcolnum And KpGridWConsume.Grid.CurrentCell.ColumnIndex <> 85) Or tmpcolnum > 85 Then
            KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index).Cells(I)
            KpGridWConsume.Focus()
        Else
            KpGridWConsume.Grid.CurrentCell = KpGridWConsume.Grid.Rows(KpGridWConsume.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridWConsume.Focus()
        End If
        ' Pending window messages are processed before and after the list is hidden, so the focus
        ' change to the grid completes around the hide.
        System.Windows.Forms.Application.DoEvents()
        ListYesNo.Visible = False
        System.Windows.Forms.Application.DoEvents()

    End Sub


End Class
