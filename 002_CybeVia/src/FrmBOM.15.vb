' Handles the BOM form's validation and key events that pass work to modal dialogs through shared
' variables. When the Y/N list on the by-product grid is validated, the row's parameter cells are
' copied into the shared Bom_Param values. A parameter dialog then runs, and the values are copied
' back into the row before focus moves on. F3 or Alt+C on the five predefined-parameter boxes and
' on the process box opens a dialog and takes its result from Master_F3, while Alt or Ctrl+M on
' the process box reads Master_AltM. F7 on an empty name box recalls the most recent BOM name.
Imports GALRAZO
Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the Y/N drop-down in the by-product grid loses validation focus. It works out the
    ''' next cell first, because the parameter dialog below may run before the grid cursor is moved.
    ''' </summary>
    Private Sub ListYesNo1_Validated(sender As Object, e As System.EventArgs) Handles ListYesNo1.Validated

        Dim ColCurr, Tmp1, ColNew As Int32
        Dim msit As NewMasterService.udtMasterItem

        ColCurr = KpGridWByProduct.Grid.CurrentCell.ColumnIndex
        Tmp1 = ColCurr
        ColNew = 0
        ' Scans right from the current column for the first visible cell in the current row. For
        ' example, if the cursor is in column 3, column 4 is hidden and column 5 is visible,
        ' ColCurr becomes 5. If nothing visible lies to the right, ColCurr keeps the current
        ' column.
        For ColNew = KpGridWByProduct.Grid.CurrentCell.ColumnIndex + 1 To KpGridWByProduct.Grid.ColumnCount - 1
            If KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(ColNew).Visible = True Then
                ColCurr = ColNew
                Exit For
            End If
        Next

        ' Resolves the row's item name to a code with master type 6 and loads that item, so its
        ' ParameterDet flag can be checked.
        msit = C_NMS.LoadItemMaster(C_MS.MasterName2Code( _
        KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_ItmName).Value, 6))

        ' Parameter capture happens only when the inventory configuration enables parameter
        ' details and this item is flagged for them. Otherwise the Y/N value is not copied into
        ' the grid here, and only navigation runs.
        If ConfInventoryVij.ParameterDetails And msit.ParameterDet = True Then

            EnterKey_GridList = True
            EnterKey_NotValid = True
            ' Copies the list choice into the control's text box and the row's Y/N cell, so the
            ' test below sees the value just picked.
            Me.ListYesNo1.TextBox1.Text = Me.ListYesNo1.ListBox1.Text
            KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_YN).Value = Me.ListYesNo1.TextBox1.Text
            ' Resets the shared parameter variables so that a row answered "N" leaves nothing from
            ' an earlier row behind.
            Bom_SelectedParameter = ""
            Bom_Param1 = ""
            Bom_Param2 = ""
            Bom_Param3 = ""
            Bom_Param4 = ""
            Bom_Param5 = ""
            If KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_YN).Value = "Y" Then
                ' Seeds the shared variables with the row's current parameters, so the dialog
                ' starts from what the row already holds.
                Bom_Param1 = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param1).Value
                Bom_Param2 = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param2).Value
                Bom_Param3 = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param3).Value
                Bom_Param4 = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param4).Value
                Bom_Param5 = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param5).Value

                EnterKey_GridList = True
                EnterKey_NotValid = True
                EnterKey_NotValid = True
                frmBOMParameter.ItemName = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_ItmName).Value
                ' The dialog is modal, so the lines below run only after it closes. Whatever it
                ' leaves in Bom_SelectedParameter and Bom_Param1 to Bom_Param5 is then written
                ' back into this row.
                frmBOMParameter.ShowDialog()
                frmBOMParameter.Dispose()

                ' Copies the shared values back into the row, overwriting the row's previous
                ' parameter cells.
                KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_SelectedParameter).Value = Bom_SelectedParameter
                KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param1).Value = Bom_Param1
                KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param2).Value = Bom_Param2
                KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param3).Value = Bom_Param3
                KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param4).Value = Bom_Param4
                KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_Param5).Value = Bom_Param5
            Else
                ' A row answered other than "Y" gets its selected-parameter cell blanked.
                Bom_SelectedParameter = ""
                KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(GrdTagByProduct_SelectedParameter).Value = Bom_SelectedParameter
            End If
        End If

        ' Moves on to ColCurr, the next visible column, unless the current cell is already there or
        ' is column 85. Beyond column 85 it always takes ColCurr; otherwise it drops to column 0 of
        ' the next row.
        If (KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> ColCurr And KpGridWByProduct.Grid.CurrentCell.ColumnIndex <> 85) Or ColCurr > 85 Then
            KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index).Cells(ColCurr)
            KpGridWByProduct.Focus()
        Else
            ' For example, with the cursor in column 3 and no visible column to its right, ColCurr
            ' stays 3, so the first test fails and the cursor drops to column 0 of the next row.
            KpGridWByProduct.Grid.CurrentCell = KpGridWByProduct.Grid.Rows(KpGridWByProduct.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridWByProduct.Focus()
        End If
        ' Lets pending grid and focus messages be processed before the Y/N list is hidden, and
        ' again after it is hidden.
        Application.DoEvents()
        Me.ListYesNo1.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the predefined-value picker for parameter 1. The other four handlers below
    ''' are the same except for the max-width field, the serial number and the box they fill.
    ''' </summary>
    Private Sub txtPara5Predine1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine1.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Goes from the item name to its code (type 6), then to its parent group code, and
            ' loads that group's settings.
            ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6))
            ItmGrp = LoadItemGrpMaster(ItemGrpCode)
            ' A group whose ParameterConfigType is 0 has no setup of its own, so -1 is passed to
            ' LoadConfigParameter in place of its code.
            If ItmGrp.ParameterConfigType = 0 Then ItemGrpCode = -1
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            ' Limits the picker to the width configured for parameter 1 and tells it which group
            ' and which parameter number it serves.
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 1
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 after the dialog is treated as no selection, and the box is left
            ' unchanged.
            If Master_F3 = "" Then Exit Sub
            ' Makes the picked value the list's only item and selects it, so the list and the text
            ' box agree.
            Me.txtPara5Predine1.ListBox1.Items.Clear()
            Me.txtPara5Predine1.ListBox1.Items.Add(Master_F3)
            Me.txtPara5Predine1.ListBox1.SelectedIndex = 0
            Me.txtPara5Predine1.TextBox1.Text = Master_F3
            ' Clears both shared result variables so a later dialog does not pick up this value.
            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same as the parameter 1 handler, using ParaMaxChr2 and serial number 2.
    ''' </summary>
    Private Sub txtPara5Predine2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine2.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6))
            ItmGrp = LoadItemGrpMaster(ItemGrpCode)
            If ItmGrp.ParameterConfigType = 0 Then ItemGrpCode = -1
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 2
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtPara5Predine2.ListBox1.Items.Clear()
            Me.txtPara5Predine2.ListBox1.Items.Add(Master_F3)
            Me.txtPara5Predine2.ListBox1.SelectedIndex = 0
            Me.txtPara5Predine2.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Same as the parameter 1 handler, using ParaMaxChr3 and serial number 3, for
    ''' txtPara5Predine3.
    ''' </summary>
    Private Sub txtPara5Predine31_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine3.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6))
            ItmGrp = LoadItemGrpMaster(ItemGrpCode)
            If ItmGrp.ParameterConfigType = 0 Then ItemGrpCode = -1
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 3
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtPara5Predine3.ListBox1.Items.Clear()
            Me.txtPara5Predine3.ListBox1.Items.Add(Master_F3)
            Me.txtPara5Predine3.ListBox1.SelectedIndex = 0
            Me.txtPara5Predine3.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Same as the parameter 1 handler, using ParaMaxChr4 and serial number 4.
    ''' </summary>
    Private Sub txtPara5Predine4_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine4.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6))
            ItmGrp = LoadItemGrpMaster(ItemGrpCode)
            If ItmGrp.ParameterConfigType = 0 Then ItemGrpCode = -1
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 4
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtPara5Predine4.ListBox1.Items.Clear()
            Me.txtPara5Predine4.ListBox1.Items.Add(Master_F3)
            Me.txtPara5Predine4.ListBox1.SelectedIndex = 0
            Me.txtPara5Predine4.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Same as the parameter 1 handler, using ParaMaxChr5 and serial number 5.
    ''' </summary>
    Private Sub txtPara5Predine5_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine5.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6))
            ItmGrp = LoadItemGrpMaster(ItemGrpCode)
            If ItmGrp.ParameterConfigType = 0 Then ItemGrpCode = -1
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtPara5Predine5.ListBox1.Items.Clear()
            Me.txtPara5Predine5.ListBox1.Items.Add(Master_F3)
            Me.txtPara5Predine5.ListBox1.SelectedIndex = 0
            Me.txtPara5Predine5.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a new process master, and Alt or Ctrl+M edits the one named in the box.
    ''' Each action first checks the user's permission for it.
    ''' </summary>
    Private Sub txtProcessMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcessMaster.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            If ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True

            ' Master_F3 is cleared before the dialog opens, so an empty value afterwards can only
            ' mean nothing was added.
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtProcessMaster.ListBox1.Items.Clear()
            Me.txtProcessMaster.ListBox1.Items.Add(Master_F3)
            Me.txtProcessMaster.ListBox1.SelectedIndex = 0
            Me.txtProcessMaster.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            ' Sets the shared EnterKey_GridList flag after a new process has been placed in the
            ' box.
            EnterKey_GridList = True
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then

            If ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            ' Resolves the typed process name to its code with master type 206, so the dialog
            ' opens on that record.
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(txtProcessMaster.TextBox1.Text, 206)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            ' The modify dialog reports its result through Master_AltM, not Master_F3. An empty
            ' Master_AltM leaves the box as it was.
            If Master_AltM = "" Then Exit Sub
            Me.txtProcessMaster.ListBox1.Items.Clear()
            Me.txtProcessMaster.ListBox1.Items.Add(Master_AltM)
            Me.txtProcessMaster.ListBox1.SelectedIndex = 0
            Me.txtProcessMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        Dim LASTIMEINo As ADODB.Recordset
        ' F7 acts only while the name box is blank or whitespace, so it never overwrites a typed
        ' name.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then

            LASTIMEINo = New ADODB.Recordset With {.CursorLocation = ADODB.CursorLocationEnum.adUseClient}
            ' The query's returned recordset replaces the one created on the line above. It holds
            ' at most one row: the name of the BOM master with the highest code.
            LASTIMEINo = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & MasterType.Bom & " order by code desc ", 1)

            ' With no BOM masters on file, the box stays empty.
            If LASTIMEINo.RecordCount > 0 Then
                txtName.TextBox1.Text = LASTIMEINo.Fields("Name").Value
            End If
            LASTIMEINo.Close()
        End If
    End Sub
End Class
