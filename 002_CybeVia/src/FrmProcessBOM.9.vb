' Handles keyboard and shortcut events for the process bill-of-materials form. When Enter confirms
' a choice in the grid's mode picker, the current row is reset if its mode changed, its
' cost-calculation cell is set from the mode, and focus moves to the next visible column or to the
' next row. The item-name picker loads the chosen item's master record, fills name, alias and
' unit, and shows or hides the parameter controls. F3/Alt+C and Alt/Ctrl+M open the item master
' dialog, which hands its result back through GlobalConstant.Master_F3 or Master_AltM. Toolbar
' shortcuts are dispatched by caption text, and copy, paste and duplicate share CopiedMaster and
' ModMasterCode.
Option Strict Off
Option Explicit On
Imports GALRAZO
Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only on Enter; any other key leaves the picker open and the row untouched.
    ''' </summary>
    Private Sub KpListDefault1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGridMode.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim GrdCurColIndex As Integer
            GrdCurColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

            Dim OldColIndex As Integer
            OldColIndex = GrdCurColIndex

            Dim NewColIndex As Integer
            NewColIndex = 0

            ' Finds the first visible cell to the right of the current one in this row. If there
            ' is none, GrdCurColIndex keeps the current column index.
            For NewColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NewColIndex).Visible = True Then
                    GrdCurColIndex = NewColIndex
                    Exit For
                End If
            Next

            ' Commits the highlighted list entry into the picker's text box, and that text is what
            ' gets written to the row.
            txtGridMode.TextBox1.Text = txtGridMode.ListBox1.Text

            ' A changed mode invalidates the row: item and unit are blanked, every numeric cell is
            ' reset to zero formatted with two decimals, and both flags are set to "N". Picking
            ' the same mode again keeps the row's data.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value <> txtGridMode.TextBox1.Text Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = ""
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = "N"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LabourCharges).Value = GlobalConstant.KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BaseItem).Value = "N"
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = txtGridMode.TextBox1.Text

            ' Only "Output Goods" rows get "Input Material" as their cost basis, and every other
            ' mode gets "NA".
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ModeType).Value = "Output Goods" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CostCal).Value = "Input Material"
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CostCal).Value = "NA"
            End If

            ' Example: the current column is 3 and the next visible column is 5, so 5 ≠ 3 and
            ' focus jumps to column 5. If nothing visible lies to the right, GrdCurColIndex stays
            ' 3 and focus goes to column 0 of the next row. When the current column is 85, the
            ' first test fails, but any visible column found is above 85, so the jump still
            ' happens.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdCurColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or GrdCurColIndex > 85 Then

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NewColIndex)
                KpGridW1.Focus()

            Else
                ' Assumes a row exists below the current one.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' Letting pending messages run before and after hiding the picker means the grid
            ' processes its new focus before the picker disappears.
            Application.DoEvents()
            txtGridMode.Visible = False
            Application.DoEvents()

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Enter is handled only while the form is enabled.
    ''' </summary>
    Private Sub txtItemName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemName.Text_KeyDown
        If e.KeyCode = Keys.Enter And Me.Enabled = True Then
            txtItemName.TextBox1.Text = txtItemName.ListBox1.Text
            ' A blank or whitespace-only selection leaves all fields unchanged.
            If Len(Trim(txtItemName.TextBox1.Text)) = 0 Then Exit Sub
            Dim TmpItem As NewMasterService.udtMasterItem
            TmpItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6, 0), "", False, 0, 9, Date.MinValue, 0)
            If ModMasterCode = 0 Then 'Only If Master is not Modify Mode
                txtName.TextBox1.Text = TmpItem.Name
                txtAlias.TextBox1.Text = TmpItem.AliasName
            End If

            ' Selecting an item different from ItemtobeProduce calls DeleteRow(-1), so rows built
            ' for the previous item are not kept.
            If ItemtobeProduce <> TmpItem.MasterCode Then
                Me.DeleteRow(-1)
            End If

            txtUnit.TextBox1.Text = C_MS.MasterCode2Name(TmpItem.MainUnit)
            '======================================================================================
            If ConfInventoryVij.ParameterDetails = True And TmpItem.ParameterDet = True Then
                txtEnableParameter.Visible = True
                Label8.Enabled = True
            Else
                txtEnableParameter.Visible = False
                Label8.Enabled = False
                txtEnableParameter.TextBox1.Text = "N"
                Button1.Visible = False
            End If
            '======================================================================================
        End If
        ' Without the Item_Add right, the key is ignored. Master_F3 is cleared before the dialog
        ' opens, so an empty value afterwards means the dialog returned no item.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            '================================================================User Right
            If ConfUserControl.MasterDetails.Item_Add = False Then
                Exit Sub
            End If
            '================================================================Open Form

            frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            ' Replacing the list with the single returned name and selecting it means a following
            ' Enter picks up the new item.
            txtItemName.ListBox1.Items.Clear()
            txtItemName.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtItemName.ListBox1.SelectedIndex = 0
            txtItemName.TextBox1.Text = GlobalConstant.Master_F3

            ' Both shared results are cleared so a stale name is not reused by the next dialog.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        End If

        '======================================================================================ALT.M

        If e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            '================================================================User Right
            If ConfUserControl.MasterDetails.Item_Modify = False Then
                Exit Sub
            End If
            '================================================================OpenForm
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The dialog opens on the code of the name currently typed in the item box, and any
            ' renamed item comes back through Master_AltM.
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            txtItemName.ListBox1.Items.Clear()
            txtItemName.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtItemName.ListBox1.SelectedIndex = 0
            txtItemName.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        End If

    End Sub

    ''' <summary>
    ''' Dispatches on the sender's caption, which must match exactly. The Copy and Delete captions,
    ''' and any caption not listed, do nothing here.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId

        If sender.text = "Alt F1 - Help" Then
            With frmMsgOk
                .MsgImg.Image = My.Resources.Question
                .lblTitle.Text = "Alert !"
                .lblMsg.Text = "Help file Coming Soon."
                .ShowDialog(Me)
                .Dispose()
            End With
        ElseIf sender.text = "Alt F - Configuration" Then
            With frmShortCut
                frmShortCut.lblTitle.Text = "Configuration Type"
                .ShowDialog(Me)
                .Dispose()
            End With
        ElseIf sender.text = "Alt C - Copy" Then
        ElseIf sender.text = "Alt V - Paste" Then
            ' A CopiedMaster of 0 means nothing has been copied yet.
            If CopiedMaster = 0 Then
                With frmMsgOk
                    .MsgImg.Image = My.Resources.cry
                    .lblTitle.Text = "No Master Available !"
                    .lblMsg.Text = "No Master is available in Clip Board for copying."
                    .ShowDialog(Me)
                    .Dispose()
                End With
            ElseIf CopiedMaster > 0 Then
                YesNoClick = 0
                With frmMsgYesNo
                    .MsgImg.Image = My.Resources.Question
                    .lblTitle.Text = "Paste Master ?"
                    .lblMsg.Text = C_MS.MasterCode2Name(CopiedMaster)
                    .ShowDialog(Me)
                    .Dispose()
                End With
                ' YesNoClick is preset to 0, so the paste goes ahead only if the dialog leaves it
                ' at a value other than 0 or 27.
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Exit Sub ' User has click No Then Exit
                End If

                ' ModMasterCode is borrowed so ModifyMaster_Load fills the form from the copied
                ' master. It is then restored to 0 so the form is not left in modify mode.
                ModMasterCode = CopiedMaster
                Call ModifyMaster_Load()
                ModMasterCode = 0
            End If

        ElseIf sender.text = "F11 - Show List" Then
            '============================================================================
            With frmMasterList
                .NewMasterType = 208
                .ShowDialog(Me)
                .Dispose()
            End With
            '============================================================================
        ElseIf sender.text = "Esc - Quit" Then
            Me.Close()
        ElseIf sender.text = "F2/Alt S - Save" Then
            Call cmdSave_Click(sender, e)
        ElseIf sender.text = "F12- Copy/Duplicate" Then
            ' YesNoClick is preset to 1 and the cancel button is captioned "Duplicate", so a value
            ' of 0 afterwards means Duplicate was chosen.
            YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True

            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Then  'Duplicate
                ' Duplicate opens a second instance of this form, loaded from the current master
                ' with Master_Duplicate set. The current code is also stored in CopiedMaster.
                With New FrmProcessBOM
                    CopiedMaster = ModMasterCode
                    .KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                    .ModMasterCode = ModMasterCode
                    .Master_Duplicate = True
                    .ShowDialog(Me)
                    .Dispose()
                End With

            ElseIf YesNoClick = 1 And ModMasterCode > 0 Then  'COPY
                With frmMsgOk
                    .MsgImg.Image = My.Resources.smile
                    .lblTitle.Text = "Master Copied !"
                    .lblMsg.Text = "Master Copied to Clip Board."
                    .ShowDialog(Me)
                    .Dispose()
                End With
                CopiedMaster = ModMasterCode

            End If
        ElseIf sender.text = "F8/Alt D - Delete" And ModMasterCode > 0 Then
        ElseIf sender.text = "Alt P - Print" Then

            YesNoClick = 0
            With frmMsgYesNo
                .MsgImg.Image = My.Resources.save
                .lblTitle.Text = "Print ?"
                .lblMsg.Text = "Print this Master ?"
                .ShowDialog(Me)
                .Dispose()
            End With
            If YesNoClick = 1 Then
                ' One copy is printed with the "Bom" format, and the current master code is passed
                ' as both VchCode and MasterFormatCode.
                D_PrintID = 1
                With FrmPrintingPreview
                    .Copies = Val(1)
                    .PrintCopyTitle = Val(1)
                    .P_FormatName = "Bom"
                    .VchCode = ModMasterCode
                    .MasterFormatCode = ModMasterCode
                    .MastType = 206
                    .ShowDialog(Me)
                    .Dispose()
                End With
            End If  '=========Yes No Msg
        End If
    End Sub

    Private Sub txtEnableParameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableParameter.Load

    End Sub

    Private Sub txtEnableParameter_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableParameter.Text_Change
        ' Only an exact "Y" shows Button1, and any other text hides it.
        If txtEnableParameter.TextBox1.Text = "Y" Then
            Button1.Visible = True
        Else
            Button1.Visible = False
        End If
    End Sub
End Class
