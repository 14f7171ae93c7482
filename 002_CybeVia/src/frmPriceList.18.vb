' When an item name is confirmed in the fourth tab's item list, the form checks that the item has
' parameters enabled, and either warns and returns focus or rebuilds the parameter controls for
' that item. All parameter grid columns, caption labels, predefined lists and open text boxes are
' hidden first. Then as many as the configured parameter count are shown again, the grid columns
' are renamed, and tmpParaSetting is filled with each parameter's max characters and predefine
' flag. Confirming the tab's date reloads the parameter grid through Grid_ParaLoad_Tab4.
Imports System.Data.SqlClient
Imports System.Math
Imports GALRAZO
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    Private Sub LstItemName4_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstItemName4.Text_Validate

        ' Grid columns 1 to 5 are hidden first so that a previous item's layout does not carry
        ' over; the final loop shows again only the columns for the current parameter count,
        ' counted from GrdTag_P_Param1.
        GridParameter.Grid.Columns(1).Visible = False
        GridParameter.Grid.Columns(2).Visible = False
        GridParameter.Grid.Columns(3).Visible = False
        GridParameter.Grid.Columns(4).Visible = False
        GridParameter.Grid.Columns(5).Visible = False
        ' The five caption labels and both kinds of input box are hidden here as a reset; the loop
        ' below makes visible only those that match the current settings.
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

        Dim pgCheck As NewMasterService.udtMasterItem
        ' The typed item name is turned into a master code through MasterName2Code with kind 6,
        ' and the full item record is loaded so its ParameterDet flag can be checked.
        pgCheck = C_NMS.LoadItemMaster(C_MS.MasterName2Code(LstItemName4.TextBox1.Text, 6))

        Dim pgCheckItemGrp As MasterStuctures.udtMasterItemGrp

        Dim i As Integer
        Dim j As Integer


        If pgCheck.ParameterDet = False Then
            '.ParameterDet = False  ............... Parameter is not enabled on the item
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Item "
            frmMsgOk.lblMsg.Text = "Parameters are not enabled on this Item."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            If YesNoClick = 27 Or YesNoClick = 0 Then
                ' Focus returns to the item list when it is visible, otherwise to the batch number
                ' box.
                If LstItemName4.Visible = True Then LstItemName4.Focus() Else txtUBCBatchNo.Focus()

                LstItemName4.StopValidListAfterEnter = True
            Else
                ' Any other dialog result marks the Enter key as not valid instead of stopping the
                ' list.
                EnterKey_NotValid = True
            End If

            ' Leaving here keeps every parameter control hidden, so no parameter entry is possible
            ' for this item.
            Exit Sub

        Else
            ' The item's parameter group code is looked up from the same master code that was used
            ' to load the item.
            ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(LstItemName4.TextBox1.Text, 6))

            pgCheckItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
            ' A config type of 0 replaces the group code with -1 before it is handed to the
            ' predefined lists below.
            If pgCheckItemGrp.ParameterConfigType = 0 Then
                'Same parameters for all items under a item group
                ItemGrpCode = -1
            Else
                'Different parametes can be defined while creating item ...
            End If

            txtPara5Predine1.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            txtPara5Predine2.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            txtPara5Predine3.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            txtPara5Predine4.ListParameterGrpCode_CodeAllocate = ItemGrpCode
            txtPara5Predine5.ListParameterGrpCode_CodeAllocate = ItemGrpCode

            ' Only config type 1 replaces the shared parameter count with the group's own
            ' ParameterNoOf; any other type keeps the count already held in ConfInventoryVij.
            If pgCheckItemGrp.ParameterConfigType = 1 Then
                ConfInventoryVij.udtInvParameterDet.NumberofParameter = pgCheckItemGrp.ParameterNoOf
            End If


            ' The apply-on list is rebuilt with "All Parameters" at index 0, followed by one
            ' caption per parameter; with 3 parameters it holds All Parameters, Caption1,
            ' Caption2, Caption3.
            txtApplyOn1.ListBox1.Items.Clear()
            txtApplyOn1.ListBox1.Items.Add("All Parameters")
            txtApplyOn1.ListBox1.SelectedIndex = 0
            txtApplyOn1.ListBox1.Text = "All Parameters"
            txtApplyOn1.TextBox1.Text = "All Parameters"
            ' Only indices 0 to 4 have effects, so a count above 5 adds nothing more, and a count
            ' of 0 or less skips the loop and leaves every label and input hidden.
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

                'Options in case of Predefined In Tab4
                'start
                If i = 0 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then txtPara5Predine1.Visible = True
                If i = 1 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then txtPara5Predine2.Visible = True
                If i = 2 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then txtPara5Predine3.Visible = True
                If i = 3 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then txtPara5Predine4.Visible = True
                If i = 4 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then txtPara5Predine5.Visible = True

                'Options in case of Open In Tab4
                'start
                If i = 0 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 0 Then txtPara5Open1.Visible = True
                If i = 1 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 0 Then txtPara5Open2.Visible = True
                If i = 2 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 0 Then txtPara5Open3.Visible = True
                If i = 3 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 0 Then txtPara5Open4.Visible = True
                If i = 4 And ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 0 Then txtPara5Open5.Visible = True
                'end


                If i = 4 Then lblPar5App5.Visible = True
                If i = 3 Then lblPar5App4.Visible = True
                If i = 2 Then lblPar5App3.Visible = True
                If i = 1 Then lblPar5App2.Visible = True
                If i = 0 Then lblPar5App1.Visible = True

            Next
            ' After the loop, each predefined list whose flag is 1 is shown whatever the parameter
            ' count is, for the case where All Parameters is chosen; with a count of 2 and
            ' Predefine4 = 1, txtPara5Predine4 appears while label 4 stays hidden.
            If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then txtPara5Predine1.Visible = True 'Options in case of Predefined (Case-When All Parameters are selected) In Tab4
            If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then txtPara5Predine2.Visible = True 'Options in case of Predefined (Case-When All Parameters are selected) In Tab4
            If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then txtPara5Predine3.Visible = True 'Options in case of Predefined (Case-When All Parameters are selected) In Tab4
            If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then txtPara5Predine4.Visible = True 'Options in case of Predefined (Case-When All Parameters are selected) In Tab4

            If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then txtPara5Predine5.Visible = True 'Options in case of Predefined (Case-When All Parameters are selected) In Tab4


            ' Each shown grid column is renamed to its caption, and tmpParaSetting(j) stores the
            ' max characters and the predefine flag joined by "@@@@@"; for j = 2 with ParaMaxChr3
            ' = 10 and Predefine3 = 1 the entry becomes "10@@@@@1".
            For j = 0 To ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
                GridParameter.Grid.Columns(GrdTag_P_Param1 + j).Visible = True

                If j = 0 Then
                    GridParameter.Grid.Columns(GrdTag_P_Param1 + j).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
                    tmpParaSetting(j) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr1 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1
                End If

                If j = 1 Then
                    GridParameter.Grid.Columns(GrdTag_P_Param1 + j).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
                    tmpParaSetting(j) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr2 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2
                End If

                If j = 2 Then
                    GridParameter.Grid.Columns(GrdTag_P_Param1 + j).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
                    tmpParaSetting(j) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr3 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3
                End If

                If j = 3 Then
                    GridParameter.Grid.Columns(GrdTag_P_Param1 + j).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4
                    tmpParaSetting(j) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr4 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4
                End If

                If j = 4 Then
                    GridParameter.Grid.Columns(GrdTag_P_Param1 + j).Name = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5
                    tmpParaSetting(j) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr5 & "@@@@@" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Confirming the date reloads the fourth tab's parameter grid, so the grid reflects the newly
    ''' entered date.
    ''' </summary>
    Private Sub txtDate4_Text_Validate(ByVal sender As Object) Handles txtDate4.Text_Validate
        Grid_ParaLoad_Tab4()
    End Sub

    ''' <summary>
    ''' The load handlers below are empty; they are attached to the controls' Load events but do
    ''' nothing.
    ''' </summary>
    Private Sub txtMRPNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMRPNumber.Load

    End Sub

    Private Sub txtUBCBatchNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUBCBatchNo.Load

    End Sub

    Private Sub txtDate4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate4.Load

    End Sub
End Class
