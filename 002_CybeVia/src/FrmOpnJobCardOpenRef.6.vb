' Handles the keyboard for two lookup controls, txtItem and txtProcess, which edit the current row
' of the job card grid KpGridW1. F3 or Alt+C opens the matching master form in add mode, and Alt+M
' or Ctrl+M opens it in modify mode. The new or changed name comes back through
' GlobalConstant.Master_F3 or Master_AltM, which are cleared after use. Enter, or a successful add
' or modify, writes the chosen list entry into the row. The item path also copies unit and
' conversion data and may open a parameter dialog that trades values through the
' GlobalConstant.OpnJobCardRef_* fields. Both paths then seed zero quantities and move the cursor
' to the next visible cell, the next row or the save button.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class FrmOpnJobCardOpenRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Commits an item choice to the current grid row, or first adds or modifies the item master
    ''' when the shortcut allows it and the user has that permission.
    ''' </summary>
    Private Sub txtItem_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItem.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            ' Master_F3 is emptied before the dialog so an old value from an earlier add is not
            ' taken as a new record; if it is still empty afterwards, nothing was added.
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtItem.ListBox1.Items.Clear()
            ' The added item becomes the only list entry and is selected, because the commit below
            ' reads ListBox1.Text.
            txtItem.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtItem.ListBox1.SelectedIndex = 0
            txtItem.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            CompInfo.EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The current name is turned into a master code, with 6 as the master type argument,
            ' so the form opens on that record.
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtItem.TextBox1.Text, 6)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' An empty Master_AltM after the dialog means no changed name came back, so nothing is
            ' committed.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtItem.ListBox1.Items.Clear()
            txtItem.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtItem.ListBox1.SelectedIndex = 0
            txtItem.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            ' Keys other than the three shortcuts and Enter are ignored; a successful add or
            ' modify falls through like Enter and commits the new name at once.
            Exit Sub
        End If
        Dim SelColIndex As Integer
        Dim ColAd As Integer
        ColAd = KpGridW1.Grid.CurrentCell.ColumnIndex
        SelColIndex = ColAd
        Dim i As Integer
        ' Finds the first visible column to the right of the current one. Exit For leaves i on
        ' that column, which the navigation below reuses; for example, from column 3 with 4 hidden
        ' and 5 visible, ColAd and i both become 5.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1 Step 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                ColAd = i
                Exit For
            End If
        Next
        ' The selected list entry wins over typed text; an empty result means no match was picked,
        ' so the user is told and the lookup is hidden without changing the row.
        txtItem.TextBox1.Text = txtItem.ListBox1.Text
        If txtItem.TextBox1.Text = "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtItem.Visible = False
            Exit Sub
        End If
        Dim udtmasteritem As GALRAZO.NewMasterService.udtMasterItem
        udtmasteritem = GlobalConstant.C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(txtItem.TextBox1.Text, 6))
        ' Parameters, barcode, lot and track id belong to the item group, so they are wiped only
        ' when the new item's group differs from the row's current group.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemGrp).Value <> udtmasteritem.UnderGrp Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackId).Value = ""
        End If
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value = udtmasteritem.Name
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemGrp).Value = udtmasteritem.UnderGrp
        ' The conversion text pairs the unit names in the order set by the type: with main unit
        ' Box and alt unit Pcs, AltConType 0 gives "Pcs/Box" and 1 gives "Box/Pcs". Any other type
        ' leaves the cell as it was.
        If udtmasteritem.AltConType = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeAU).Value = udtmasteritem.AltUnitName + "/" + udtmasteritem.MainUnitName
        If udtmasteritem.AltConType = 1 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeAU).Value = udtmasteritem.MainUnitName + "/" + udtmasteritem.AltUnitName
        ' subConType 0 and 1 pair the sub unit with the alt unit, and 2 and 3 pair it with the
        ' main unit; other values leave the cell unchanged.
        If udtmasteritem.subConType = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeSU).Value = udtmasteritem.SubUnitName + "/" + udtmasteritem.AltUnitName
        If udtmasteritem.subConType = 1 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeSU).Value = udtmasteritem.AltUnitName + "/" + udtmasteritem.SubUnitName
        If udtmasteritem.subConType = 2 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeSU).Value = udtmasteritem.SubUnitName + "/" + udtmasteritem.MainUnitName
        If udtmasteritem.subConType = 3 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFTypeSU).Value = udtmasteritem.MainUnitName + "/" + udtmasteritem.SubUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFAU).Value = udtmasteritem.AltConFact
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Item_ConFSU).Value = udtmasteritem.SubConFact
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MU).Value = udtmasteritem.MainUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AU).Value = udtmasteritem.AltUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SU).Value = udtmasteritem.SubUnitName
        ' Parameter entry is turned on only when both the inventory setting and the item's own
        ' flag are set; the "Y"/"N" cell then controls the dialog below.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True And udtmasteritem.ParameterDet = True Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_EnbleParam).Value = "Y"
        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_EnbleParam).Value = "N"
        End If
        txtItem.Visible = False
        If txtItem.TextBox1.Text = "" Then Exit Sub
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_EnbleParam).Value = "Y" Then
            ' The OpnJobCardRef_* globals are the channel to FrmOpnJobCardOpenRefParm: they are
            ' loaded from the row before the dialog and copied back into the row after it closes.
            GlobalConstant.OpnJobCardRef_Param1 = ""
            GlobalConstant.OpnJobCardRef_Param2 = ""
            GlobalConstant.OpnJobCardRef_Param3 = ""
            GlobalConstant.OpnJobCardRef_Param4 = ""
            GlobalConstant.OpnJobCardRef_Param5 = ""
            GlobalConstant.OpnJobCardRef_UBC = ""
            GlobalConstant.OpnJobCardRef_LotNo = ""
            GlobalConstant.OpnJobCardRef_TrackID = ""
            GlobalConstant.OpnJobCardRef_Param1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value
            GlobalConstant.OpnJobCardRef_Param2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value
            GlobalConstant.OpnJobCardRef_Param3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value
            GlobalConstant.OpnJobCardRef_Param4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value
            GlobalConstant.OpnJobCardRef_Param5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value
            GlobalConstant.OpnJobCardRef_UBC = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value
            GlobalConstant.OpnJobCardRef_LotNo = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value
            GlobalConstant.OpnJobCardRef_TrackID = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackId).Value
            ' The dialog also gets the item name and group code so it can work for this item.
            FrmOpnJobCardOpenRefParm.ItemName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemName).Value
            FrmOpnJobCardOpenRefParm.ItemGrpCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemGrp).Value
            FrmOpnJobCardOpenRefParm.ShowDialog()
            FrmOpnJobCardOpenRefParm.Dispose()
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = GlobalConstant.OpnJobCardRef_Param1
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = GlobalConstant.OpnJobCardRef_Param2
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = GlobalConstant.OpnJobCardRef_Param3
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = GlobalConstant.OpnJobCardRef_Param4
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = GlobalConstant.OpnJobCardRef_Param5
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = GlobalConstant.OpnJobCardRef_UBC
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = GlobalConstant.OpnJobCardRef_LotNo
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackId).Value = GlobalConstant.OpnJobCardRef_TrackID
        End If
        ' Zero quantities, price and amount are filled in only when the main quantity cell is
        ' empty, so choosing another item on a row that has figures keeps them. Quantities use the
        ' configured decimals and money uses 2.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
        End If
        ' Reads as (not on ColAd and not on 85) or ColAd > 85. When a visible column lies to the
        ' right, the cursor moves to it. When none does, ColAd equals the current column, and at
        ' or below 85 the cursor goes to the next row's first cell, or to cmdSave on the last row.
        If Not KpGridW1.Grid.CurrentCell.ColumnIndex = ColAd And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85 Or ColAd > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        ' Pending window messages are processed around the second hide so the lookup vanishes
        ' before focus settles on its new target.
        Application.DoEvents()
        txtItem.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Commits a process choice to the current grid row, with the same add and modify shortcuts as
    ''' the item lookup but against the process master form.
    ''' </summary>
    Private Sub txtProcess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcess.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            ' Cleared first so a stale name from an earlier add is not committed; empty after the
            ' dialog means nothing was added.
            GlobalConstant.Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtProcess.ListBox1.SelectedIndex = 0
            txtProcess.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            CompInfo.EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            ' Master type 206 is passed to find the code of the process named in the text box.
            FrmProcessMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtProcess.TextBox1.Text, 206)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            ' An empty Master_AltM after the dialog means no changed name came back.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtProcess.ListBox1.SelectedIndex = 0
            txtProcess.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            ' Other keys are ignored; a successful add or modify falls through like Enter and
            ' commits at once.
            Exit Sub
        End If
        Dim SelColIndex As Integer
        Dim ColAd As Integer
        ColAd = KpGridW1.Grid.CurrentCell.ColumnIndex
        SelColIndex = ColAd
        Dim i As Integer
        ' Same scan as in the item handler: ColAd and i end on the first visible column to the
        ' right, if there is one.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1 Step 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                ColAd = i
                Exit For
            End If
        Next
        txtProcess.TextBox1.Text = txtProcess.ListBox1.Text
        ' The process cell is written before the empty check, so an empty choice clears any
        ' process already in the row.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Process).Value = txtProcess.TextBox1.Text
        ' Unlike the item path this does not exit here: the message is shown, then the lookup is
        ' hidden and the empty check below ends the handler.
        If txtProcess.TextBox1.Text = "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        txtProcess.Visible = False
        If txtProcess.TextBox1.Text = "" Then Exit Sub
        ' Default zero figures are seeded only on a row whose main quantity is still empty, as in
        ' the item handler.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SQ).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
        End If
        ' Same navigation rule as the item handler: go to visible column i when one exists,
        ' otherwise to the next row's first cell, or to the save button on the last row.
        If Not KpGridW1.Grid.CurrentCell.ColumnIndex = ColAd And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85 Or ColAd > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
        txtProcess.Visible = False
        ' Lets the hide take effect on screen before the handler returns.
        Application.DoEvents()
    End Sub
End Class
