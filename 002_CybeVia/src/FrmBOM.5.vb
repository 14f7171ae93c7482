' Prepares the bill-of-materials entry form when it loads. It reads inventory settings, fills four
' Y/N pick lists, and sets the shortcut labels and the Save button from the user's rights. It then
' sizes the form to the screen and builds three 199-row grids: consumed items, by-products and
' bill sundries. Which columns show, and how wide the grids are, depends on the parameter and
' alternate-item settings. Only after all that does it call ModifyMaster_Load for an existing
' record (ModMasterCode > 0). For a duplicate it then resets ModMasterCode to 0, so the record is
' saved as a new master.
Imports CybeVia.NewGlobalConstant
Imports CybeVia.GlobalConstant
Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

    Private Sub FrmBOM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The results are stored in fields outside this method; only ConfigMisc3 and ConfInv are
        ' assigned here, while the rest of the method reads ConfInventoryVij and ConfUserControl.
        ConfInv = LoadConfigInventry(1)

        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' Each pick list gets "Y" first and "N" second, so item index 0 is always Y and index 1 is
        ' always N.
        ListYesNo.ListBox1.Items.Add("Y")
        ListYesNo.ListBox1.Items.Add("N")

        ListYesNo1.ListBox1.Items.Add("Y")
        ListYesNo1.ListBox1.Items.Add("N")

        Grid1Alt.ListBox1.Items.Add("Y")
        Grid1Alt.ListBox1.Items.Add("N")

        Grid2Alt.ListBox1.Items.Add("Y")
        Grid2Alt.ListBox1.Items.Add("N")

        ' The selected-parameter text and the five parameter holders are cleared before
        ' ModifyMaster_Load runs further down, so a new record starts with all of them empty.
        Bom_SelectedParameter = ""
        Bom_Param1 = "" : Bom_Param2 = "" : Bom_Param3 = "" : Bom_Param4 = "" : Bom_Param5 = ""

        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"
        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True
        ' The delete label's visibility set in this block is overwritten at the later rights
        ' check; the copy label set here is only ever made visible, and only for an existing
        ' record.
        KpBackScreen1.lbl_Short4.Visible = False
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If
        ' Saving an existing record needs modify rights. A new record or a duplicate needs add
        ' rights.
        If ConfUserControl.MasterDetails.BOM_Modify = False And ModMasterCode > 0 Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        Else
            ' Example: ModMasterCode = 5, Master_Duplicate = True, BOM_Modify = True, BOM_Add =
            ' False. The first test fails because modify is allowed, and this test disables Save
            ' because a duplicate counts as an add. With BOM_Modify = False the first branch
            ' disables Save whatever the add right is.
            If ConfUserControl.MasterDetails.BOM_Add = False And (ModMasterCode <= 0 Or Master_Duplicate = True) Then
                cmdSave.Enabled = False
                KpBackScreen1.lbl_Short3.Visible = False
            End If
        End If
        KpBackScreen1.lbl_Short4.Visible = False
        ' The delete shortcut needs both delete and modify rights and an existing record; for
        ' example, delete rights without modify rights leave it hidden.
        If ((ConfUserControl.MasterDetails.BOM_Delete = True) And (ConfUserControl.MasterDetails.BOM_Modify = True)) And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If

        ' Without list rights the F11 label is hidden; this only affects the label text shown, not
        ' any key handling.
        If ConfUserControl.MasterDetails.BOM_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        KpBackScreen1.frm = Me
        ' The form spans the full screen width and sits 22 pixels from the top; for example,
        ' ScreenHeight 768 gives a height of 656.
        Me.Height = CInt(ScreenHeight - 112)
        Me.Width = CInt(ScreenWidth)
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)

        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' Column positions come from the GrdTagConsumed_ index constants, so the names and
        ' settings below must use the same constants as the code that reads the cells.
        KpGridWConsume.Grid.ColumnCount = GrdTagConsumed_ColCount
        KpGridWConsume.Grid.Columns(GrdTagConsumed_ItmName).Name = "Item Name"
        KpGridWConsume.Grid.Columns(GrdTagConsumed_Qty).Name = "Qty."
        KpGridWConsume.Grid.Columns(GrdTagConsumed_Unit).Name = "Unit"
        KpGridWConsume.Grid.Columns(GrdTagConsumed_YN).Name = "Tag Parameter"
        KpGridWConsume.Grid.Columns(GrdTagConsumed_SelectedParameter).Name = "Selected Parameters"
        KpGridWConsume.Grid.Columns(GrdTagConsumed_AltYN).Name = "Alternate Y/N"
        KpGridWConsume.Grid.Columns(GrdTagConsumed_AltItem).Name = "Alternate Item"


        ' The Param1 to Param5 and wastage columns stay hidden in every configuration; the two
        ' alternate columns are hidden here and may be shown again by the alternate-item check
        ' below.
        KpGridWConsume.Grid.Columns(GrdTagConsumed_AltYN).Visible = False
        KpGridWConsume.Grid.Columns(GrdTagConsumed_AltItem).Visible = False
        KpGridWConsume.Grid.Columns(GrdTagConsumed_Param1).Visible = False
        KpGridWConsume.Grid.Columns(GrdTagConsumed_Param2).Visible = False
        KpGridWConsume.Grid.Columns(GrdTagConsumed_Param3).Visible = False
        KpGridWConsume.Grid.Columns(GrdTagConsumed_Param4).Visible = False
        KpGridWConsume.Grid.Columns(GrdTagConsumed_Param5).Visible = False
        KpGridWConsume.Grid.Columns(GrdTagConsumed_WastageQty).Visible = False
        KpGridWConsume.Grid.Columns(GrdTagConsumed_WastageUnit).Visible = False

        KpGridWConsume.Grid.Columns(GrdTagConsumed_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridWConsume.Grid.Columns(GrdTagConsumed_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridWConsume.Grid.Columns(GrdTagConsumed_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridWConsume.Grid.Columns(GrdTagConsumed_AltYN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridWConsume.Grid.Columns(GrdTagConsumed_AltItem).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridWConsume.Grid.Columns(GrdTagConsumed_YN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridWConsume.Grid.Columns(GrdTagConsumed_SelectedParameter).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Grid width starts at 565, gains 360 with parameter details and 340 with alternate items,
        ' and loses 180 when both are on. Both on gives 565 + 360 + 340 - 180 = 1085; parameters
        ' only gives 925; alternates only gives 905.
        KpGridWConsume.Width = 565

        txtQty.TextDecimalLen = ConfInventoryVij.QtyDecimal


        If ConfInventoryVij.ParameterDetails Then
            KpGridWConsume.Width = KpGridWConsume.Width + 360
            KpGridWConsume.Grid.Columns(GrdTagConsumed_YN).Visible = True
            KpGridWConsume.Grid.Columns(GrdTagConsumed_SelectedParameter).Visible = True
        Else
            KpGridWConsume.Grid.Columns(GrdTagConsumed_YN).Visible = False
            KpGridWConsume.Grid.Columns(GrdTagConsumed_SelectedParameter).Visible = False
        End If


        If ConfInventoryVij.udtInvManufFeatureDet.EnablePAltItemTagBom = False Then
            KpGridWConsume.Grid.Columns(GrdTagConsumed_AltYN).Visible = False
            KpGridWConsume.Grid.Columns(GrdTagConsumed_AltItem).Visible = False
        Else
            KpGridWConsume.Width = KpGridWConsume.Width + 340
            KpGridWConsume.Grid.Columns(GrdTagConsumed_AltYN).Visible = True
            KpGridWConsume.Grid.Columns(GrdTagConsumed_AltItem).Visible = True
        End If


        ' Widths are assigned to all seven named columns whether visible or not. The base columns
        ' total 300 + 90 + 90 = 480, the parameter pair 120 + 240 = 360 (the width added above),
        ' and the alternate pair 100 + 240 = 340.
        KpGridWConsume.Grid.Columns(GrdTagConsumed_ItmName).Width = 300
        KpGridWConsume.Grid.Columns(GrdTagConsumed_Qty).Width = 90
        KpGridWConsume.Grid.Columns(GrdTagConsumed_Unit).Width = 90
        KpGridWConsume.Grid.Columns(GrdTagConsumed_AltYN).Width = 100
        KpGridWConsume.Grid.Columns(GrdTagConsumed_AltItem).Width = 240
        KpGridWConsume.Grid.Columns(GrdTagConsumed_YN).Width = 120
        KpGridWConsume.Grid.Columns(GrdTagConsumed_SelectedParameter).Width = 240


        ' With both features on, the three widest columns drop from 240 or 300 to 200, freeing 40
        ' + 40 + 100 = 180 pixels. That matches the 180 taken off the grid width.
        If ConfInventoryVij.ParameterDetails = True And ConfInventoryVij.udtInvManufFeatureDet.EnablePAltItemTagBom = True Then
            KpGridWConsume.Grid.Columns(GrdTagConsumed_ItmName).Width = 200
            KpGridWConsume.Grid.Columns(GrdTagConsumed_AltItem).Width = 200
            KpGridWConsume.Grid.Columns(GrdTagConsumed_SelectedParameter).Width = 200
            KpGridWConsume.Width = KpGridWConsume.Width - 180
        End If


        ' Label9 is placed over the column at index 1 of the current row, offset by the grid's own
        ' Left. It is computed after every width change so it lines up with the final layout.
        Label9.Left = KpGridWConsume.Grid.GetCellDisplayRectangle(1, KpGridWConsume.Grid.CurrentRow.Index, False).Left + KpGridWConsume.Left
        Label9.Width = KpGridWConsume.Grid.GetCellDisplayRectangle(1, KpGridWConsume.Grid.CurrentRow.Index, False).Width

        ' The row count is fixed at 199; the loop then shows 1-based numbers in the row headers,
        ' so index 0 is labelled "1" and index 198 is labelled "199".
        KpGridWConsume.Grid.RowCount = 199

        For Each row1 As DataGridViewRow In KpGridWConsume.Grid.Rows
            row1.HeaderCell.Value = String.Format("{0}", row1.Index + 1)
        Next


        ' The by-product grid repeats the consumed-item setup with GrdTagByProduct_ constants and
        ' the same width arithmetic. Its tag-parameter column is hidden first and shown again only
        ' when parameter details are on.
        KpGridWByProduct.Grid.ColumnCount = GrdTagByProduct_ColCount
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_ItmName).Name = "Item Name"
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_Qty).Name = "Qty."
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_Unit).Name = "Unit"
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_YN).Name = "Tag Parameter"
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_SelectedParameter).Name = "Selected Parameters"
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltYN).Name = "Alternate Y/N"
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltItem).Name = "Alternate Item"


        KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltYN).Visible = False

        KpGridWByProduct.Grid.Columns(GrdTagByProduct_YN).Visible = False
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_Param1).Visible = False
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_Param2).Visible = False
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_Param3).Visible = False
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_Param4).Visible = False
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_Param5).Visible = False
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_WastageQty).Visible = False
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_WastageUnit).Visible = False
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltYN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltItem).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_YN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_SelectedParameter).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridWByProduct.Width = 565


        If ConfInventoryVij.ParameterDetails Then
            KpGridWByProduct.Width = KpGridWByProduct.Width + 360
            KpGridWByProduct.Grid.Columns(GrdTagByProduct_YN).Visible = True
            KpGridWByProduct.Grid.Columns(GrdTagByProduct_SelectedParameter).Visible = True
        Else
            KpGridWByProduct.Grid.Columns(GrdTagByProduct_YN).Visible = False
            KpGridWByProduct.Grid.Columns(GrdTagByProduct_SelectedParameter).Visible = False
        End If


        If ConfInventoryVij.udtInvManufFeatureDet.EnablePAltItemTagBom = False Then
            KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltYN).Visible = False
            KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltItem).Visible = False
        Else
            KpGridWByProduct.Width = KpGridWByProduct.Width + 340
            KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltYN).Visible = True
            KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltItem).Visible = True
        End If


        KpGridWByProduct.Grid.Columns(GrdTagByProduct_ItmName).Width = 300
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_Qty).Width = 90
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_Unit).Width = 90
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltYN).Width = 100
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltItem).Width = 240
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_YN).Width = 120
        KpGridWByProduct.Grid.Columns(GrdTagByProduct_SelectedParameter).Width = 240

        ' Here the rows are created before the both-features width reduction, whereas the consumed
        ' grid gets its rows afterwards. Label10 is positioned only after both steps.
        KpGridWByProduct.Grid.RowCount = 199

        If ConfInventoryVij.ParameterDetails = True And ConfInventoryVij.udtInvManufFeatureDet.EnablePAltItemTagBom = True Then
            KpGridWByProduct.Grid.Columns(GrdTagByProduct_ItmName).Width = 200
            KpGridWByProduct.Grid.Columns(GrdTagByProduct_AltItem).Width = 200
            KpGridWByProduct.Grid.Columns(GrdTagByProduct_SelectedParameter).Width = 200
            KpGridWByProduct.Width = KpGridWByProduct.Width - 180
        End If


        ' Label10 is aligned to the by-product grid's column at index 1, the same way Label9 is
        ' aligned to the consumed grid.
        Label10.Left = KpGridWByProduct.Grid.GetCellDisplayRectangle(1, KpGridWByProduct.Grid.CurrentRow.Index, False).Left + KpGridWByProduct.Left
        Label10.Width = KpGridWByProduct.Grid.GetCellDisplayRectangle(1, KpGridWByProduct.Grid.CurrentRow.Index, False).Width

        For Each row1 As DataGridViewRow In KpGridWByProduct.Grid.Rows
            row1.HeaderCell.Value = String.Format("{0}", row1.Index + 1)
        Next


        ' The bill-sundry grid uses literal column indexes 0 to 2 rather than constants. Its width
        ' of 560 is fixed regardless of settings, with columns totalling 300 + 90 + 90 = 480.
        KpGridW3.Grid.ColumnCount = 3
        KpGridW3.Grid.Columns(0).Name = "Bill Sundry"
        KpGridW3.Grid.Columns(1).Name = "Value"
        KpGridW3.Grid.Columns(2).Name = "Type"

        KpGridW3.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW3.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW3.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        KpGridW3.Width = 560

        KpGridW3.Grid.Columns(0).Width = 300
        KpGridW3.Grid.Columns(1).Width = 90
        KpGridW3.Grid.Columns(2).Width = 90

        KpGridW3.Grid.RowCount = 199

        For Each row1 As DataGridViewRow In KpGridW3.Grid.Rows
            row1.HeaderCell.Value = String.Format("{0}", row1.Index + 1)
        Next

        ' These two controls are hidden and disabled in every configuration.
        txtEnableParameter.Visible = False
        Label8.Enabled = False

        ' When markup is off, the labels stay on the form but are disabled, while the two input
        ' boxes are hidden.
        If ConfInventoryVij.udtInvManufFeatureDet.EnableBOMMarkup = True Then
            Label13.Enabled = True
            Label14.Enabled = True
            txtMarkupStructure.Visible = True
            txtCompoundMarkup.Visible = True
        Else
            Label13.Enabled = False
            Label14.Enabled = False
            txtMarkupStructure.Visible = False
            txtCompoundMarkup.Visible = False
        End If


        ' The process master box appears only when both manufacturing features and process
        ' management are on; either one alone hides it.
        If ConfInventoryVij.EnableManufactureFeatures = True And ConfInventoryVij.EnableProcessManagement = True Then
            Label16.Enabled = True
            txtProcessMaster.Visible = True
        Else
            Label16.Enabled = False
            txtProcessMaster.Visible = False
        End If


        ' The quantity box starts at 1, passed through KPCurrencyFormat.
        txtQty.TextBox1.Text = KPCurrencyFormat(1, 2)


        ' Selected cells keep a white background in all three grids, so selection does not change
        ' their look.
        KpGridWConsume.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        KpGridWByProduct.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        KpGridW3.Grid.DefaultCellStyle.SelectionBackColor = Color.White

        ' These defaults are written before ModifyMaster_Load, so anything that call puts into the
        ' same boxes replaces them.
        txtDefaultGenMC.TextBox1.Text = C_MS.MasterCode2Name(201)
        txtDefaultConsumeMC.TextBox1.Text = C_MS.MasterCode2Name(201)
        txtProcessMaster.TextBox1.Text = C_MS.MasterCode2Name(1443)

        ' Only an existing master (positive code) is loaded; a new record keeps the defaults set
        ' above.
        If ModMasterCode > 0 Then
            ModifyMaster_Load()
        End If

        ' The title uses the name that ModifyMaster_Load filled in. ModMasterCode is reset only
        ' after the load and after the rights and shortcut checks above, which all saw the
        ' original positive code.
        If Master_Duplicate = True Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0

            ' The OK dialog is shown modally over this form and disposed once it returns, before
            ' loading finishes.
            YesNoClick = frmMsgOk.MsgClick.OKButton
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

    End Sub


End Class
