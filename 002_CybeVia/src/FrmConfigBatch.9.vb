' Recomputes and navigates the rows of a batch-entry grid. Edits to quantity cells are
' recalculated from conversion factors and totals held on the form (tmpConFAU, tmpConFSU,
' MainAmount, MainQty). The supplier list, manufacturer list and date editor write a chosen value
' into the current cell, then move focus to the next visible column, the next row or the save
' button. The two lists also open the account dialog to add (F3 or Alt+C) or modify (Alt+M or
' Ctrl+M) an account. The dialog's result comes back through the shared fields
' GlobalConstant.Master_F3 and Master_AltM, which these handlers clear after use.
Imports GALRAZO.MasterService
Partial Public Class FrmConfigBatch
    Inherits System.Windows.Forms.Form

    '--- Tag ---'
    ''' <summary>
    ''' Recomputes the current row after a cell edit. Main quantity drives the alt quantity, sub
    ''' quantity and amount. Alt quantity drives only the sub quantity. The name column only fills
    ''' in an empty amount.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Int32)
        ' Alt quantity depends on how tmpAltContype is written: "AltUnit/MainUnit" multiplies the
        ' main quantity by tmpConFAU, and any other text divides by it. For example, a factor of
        ' 12 and a main quantity of 3 give 36 in the first case and 0.25 in the second.
        If (ColNumber = GrdTag_MainQty) Then
            If tmpAltContype = AltUnit + "/" + MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat((tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU), 2)
            End If
            ' Prorates the batch amount: MainAmount / MainQty is the rate per main unit, times
            ' this row's main quantity. With MainAmount 1000 and MainQty 50 the rate is 20, so a
            ' row quantity of 5 gets 100.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat((MainAmount / MainQty) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            ' Sub quantity has four cases. "SubUnit/MainUnit" multiplies the main quantity,
            ' "AltUnit/SubUnit" divides the alt quantity, and "MainUnit/SubUnit" divides the main
            ' quantity. Any other text multiplies the alt quantity by tmpConFSU.
            If tmpSubContype = SubUnit + "/" + MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
            ElseIf tmpSubContype = AltUnit + "/" + SubUnit Then
                ' Reads the alt quantity cell written just above in this same call, so the alt
                ' step must stay before the sub step.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), 2)
            ElseIf tmpSubContype = MainUnit + "/" + SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
            End If
        End If
        If (ColNumber = GrdTag_Name) Then
            ' Fills the amount only when the cell is empty, giving the row whatever is left of the
            ' batch. For example, MainAmount 1000 with tmpItemAmount 700 gives 300. An amount
            ' already present is never overwritten.
            If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = Nothing) Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat((MainAmount - tmpItemAmount), 2)
            End If
        End If
        ' An alt quantity edit changes only the sub quantity, using the same four rules. In the
        ' two cases that read the main quantity, the result does not depend on the new alt value
        ' at all.
        If (ColNumber = GrdTag_AltQty) Then
            If tmpSubContype = SubUnit + "/" + MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), 2)
            ElseIf tmpSubContype = AltUnit + "/" + SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), 2)
            ElseIf tmpSubContype = MainUnit + "/" + SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat((tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), 2)
            End If
        End If
    End Sub

    '--- Tag ---'
    '-----------'

    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        ' The number editor shows only while it has focus; leaving it hides it.
        txtNumber.Visible = False
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        ' Sets the selection colour to white once the grid loses focus, so the selected cell no
        ' longer stands out.
        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub


    Private Sub ListSupplier_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListSupplier.Load
    End Sub

    Private Sub ListSupplier_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListSupplier.Text_KeyDown
        ' VB's And binds tighter than Or, so the modify branch below reads as (Alt with M) or
        ' (Ctrl with M).
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If (NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False) Then Exit Sub
            ' Master_F3 is cleared before the dialog opens, so a non-empty value afterwards means
            ' the dialog produced a new account; otherwise the handler stops.
            frmAccount.Master_F3New = True : GlobalConstant.Master_F3 = "" : frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add" : frmAccount.ShowDialog(Me) : frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The new account becomes the only list item and is selected. The commit step below
            ' then copies it from the list into the textbox.
            ListSupplier.ListBox1.Items.Clear() : ListSupplier.ListBox1.Items.Add(GlobalConstant.Master_F3) : ListSupplier.ListBox1.SelectedIndex = 0 : ListSupplier.TextBox1.Text = GlobalConstant.Master_F3 : GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = "" : CompInfo.EnterKey_GridList = True
        ElseIf (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            ' Passes the code of the account currently named in the textbox, so the dialog edits
            ' that account. Master_AltM carries the saved name back.
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master" : frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, 0) : frmAccount.ShowDialog(Me) : frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListSupplier.ListBox1.Items.Clear() : ListSupplier.ListBox1.Items.Add(GlobalConstant.Master_AltM) : ListSupplier.ListBox1.SelectedIndex = 0 : ListSupplier.TextBox1.Text = GlobalConstant.Master_AltM : GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            ' Any key other than add, modify or Enter does nothing. Enter falls through with no
            ' branch work and goes straight to commit and navigation.
            Exit Sub
        End If

        Dim TagGrid2 As Int32
        ' TagGrid1 ends as the first visible column to the right of the current one, or stays the
        ' current column if there is none. In that case the loop runs out and NextCol equals
        ' ColumnCount.
        Dim TagGrid1 As Int32 : TagGrid1 = KpGridW1.Grid.CurrentCell.ColumnIndex : TagGrid2 = TagGrid1
        Dim NextCol As Int32
        For NextCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCol).Visible = True) Then
                TagGrid1 = NextCol : Exit For
            End If
        Next

        Me.ListSupplier.TextBox1.Text = Me.ListSupplier.ListBox1.Text
        ' Converts name to code and back to name, so the supplier cell gets the name as the master
        ' records hold it.
        Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterName2Code(Me.ListSupplier.TextBox1.Text, 2, 0))
        ' An empty selection shows the message and then stops before any navigation, leaving the
        ' list open.
        If (Me.ListSupplier.TextBox1.Text = "") Then
            CompInfo.YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "No Item Found." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
        End If
        If (Me.ListSupplier.TextBox1.Text = "") Then Exit Sub

        ' Reads as (current column is neither TagGrid1 nor 85) Or TagGrid1 > 85. If column 3 is
        ' current, 4 is hidden and 5 is visible, then TagGrid1 is 5 and focus moves to column 5.
        ' With no visible column to the right, row navigation takes over.
        If Not (KpGridW1.Grid.CurrentCell.ColumnIndex = TagGrid1) And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or TagGrid1 > 85 Then
            KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCol) : KpGridW1.Focus()
        ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
            ' On the last row there is no next row to move to, so the user goes to save.
            cmdSave.Focus()
        Else
            KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows((Me.KpGridW1.Grid.CurrentRow.Index + 1)).Cells(0)
            If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And CDbl(lblMainQty.Text) = MainQty And CDbl(lblAltQty.Text) = AltQty And CDbl(lblSubQty.Text) = SubQty) Then
                cmdSave.Focus()
            Else
                If structureName_Code > 0 Then AutoGeneratenumber(structureName_Code, StartingNumber)
                KpGridW1.Focus()
            End If
        End If
        ' Lets pending UI messages run, so focus and cell changes take effect before the list is
        ' hidden.
        Application.DoEvents()
        If (e.KeyCode = Keys.Enter) Then

        End If
        Application.DoEvents()
        ' The list is hidden only after commit and navigation, because both read its textbox and
        ' list box.
        ListSupplier.Visible = False : Application.DoEvents()
    End Sub

    Private Sub ListManufac_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListManufac.Load
    End Sub

    Private Sub ListManufac_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListManufac.Text_KeyDown
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            If (NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False) Then Exit Sub
            frmAccount.Master_F3New = True : GlobalConstant.Master_F3 = "" : frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add" : frmAccount.ShowDialog(Me) : frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ListManufac.ListBox1.Items.Clear() : ListManufac.ListBox1.Items.Add(GlobalConstant.Master_F3) : ListManufac.ListBox1.SelectedIndex = 0 : ListManufac.TextBox1.Text = GlobalConstant.Master_F3 : GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = "" : CompInfo.EnterKey_GridList = True
        ElseIf (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master" : frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListManufac.TextBox1.Text, 2, 0) : frmAccount.ShowDialog(Me) : frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListManufac.ListBox1.Items.Clear() : ListManufac.ListBox1.Items.Add(GlobalConstant.Master_AltM) : ListManufac.ListBox1.SelectedIndex = 0 : ListManufac.TextBox1.Text = GlobalConstant.Master_AltM : GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If

        Dim TagGrid2 As Int32
        Dim TagGrid1 As Int32 : TagGrid1 = KpGridW1.Grid.CurrentCell.ColumnIndex : TagGrid2 = TagGrid1
        Dim NextCol As Int32
        For NextCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCol).Visible = True) Then
                TagGrid1 = NextCol : Exit For
            End If
        Next

        Me.ListManufac.TextBox1.Text = Me.ListManufac.ListBox1.Text
        ' Same commit as for suppliers, but the result goes to the manufacturer name column.
        Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterName2Code(Me.ListManufac.TextBox1.Text, 2, 0))
        If (Me.ListManufac.TextBox1.Text = "") Then
            CompInfo.YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "No Item Found." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
        End If
        If (Me.ListManufac.TextBox1.Text = "") Then Exit Sub

        ' Same column-then-row navigation as the supplier list.
        If Not (KpGridW1.Grid.CurrentCell.ColumnIndex = TagGrid1) And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or TagGrid1 > 85 Then
            KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCol) : KpGridW1.Focus()
        ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
            cmdSave.Focus()
        Else
            ' Unlike the supplier list, this focuses the grid before the blank-row check as well
            ' as after it.
            KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows((Me.KpGridW1.Grid.CurrentRow.Index + 1)).Cells(0) : KpGridW1.Focus()
            If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And CDbl(lblMainQty.Text) = MainQty And CDbl(lblAltQty.Text) = AltQty And CDbl(lblSubQty.Text) = SubQty) Then
                cmdSave.Focus()
            Else
                If structureName_Code > 0 Then AutoGeneratenumber(structureName_Code, StartingNumber)
                KpGridW1.Focus()
            End If
        End If
        Application.DoEvents()
        If (e.KeyCode = Keys.Enter) Then

        End If
        Application.DoEvents()
        ListManufac.Visible = False : Application.DoEvents()
    End Sub

    Private Sub txtNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.Load
    End Sub

    Private Sub txtDateB_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateB.Text_KeyDown
        ' Finds the next visible column the same way as the list handlers; TagGrid1 stays the
        ' current column when none exists.
        Dim TagGrid1 As Int32 : TagGrid1 = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim NextCol As Int32
        For NextCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCol).Visible = True) Then
                TagGrid1 = NextCol : Exit For
            End If
        Next
        ' Only Enter commits a date; other keys leave the editor open and untouched.
        If (e.KeyCode = Keys.Enter) Then
            ' The flag is reset here and checked again after the value is written and the editor
            ' hidden. If code run in between sets it, navigation stops and focus stays on this
            ' cell.
            GlobalVariables.DateInValidate_Control = False
            ' Reselects the same cell and gives the grid focus before writing, so the value lands
            ' in the cell being edited.
            KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Focus()
            Application.DoEvents()
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate Then
                ' Type 1 stores month-year text, built with CDate and passed through
                ' ChkDateMMMYYYY. Any other type stores the typed text as entered. The expiry
                ' column follows the same rule.
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = CompInfo.ChkDateMMMYYYY(Format(CDate(txtDateB.TextBox1.Text), "MMM-yyyy"))
                Else
                    KpGridW1.Grid.CurrentCell.Value = txtDateB.TextBox1.Text
                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate Then
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = CompInfo.ChkDateMMMYYYY(Format(CDate(txtDateB.TextBox1.Text), "MMM-yyyy"))
                Else
                    KpGridW1.Grid.CurrentCell.Value = txtDateB.TextBox1.Text
                End If
            Else
                KpGridW1.Grid.CurrentCell.Value = txtDateB.TextBox1.Text
            End If
            ' A new manufacture date rewrites the expiry date as manufacture date plus
            ' ManufacDays, so 30 days turns the 5th into the 4th or 5th of the next month. Expiry
            ' type 0 gives dd-MM-yyyy, type 1 gives month-year text, and any other type, or a
            ' manufacture date that is not a date (cleared or incomplete), leaves expiry untouched.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate AndAlso IsDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value) Then
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(DateAdd("d", Val(ManufacDays), CDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value)), "dd-MM-yyyy")
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = CompInfo.ChkDateMMMYYYY(Format(DateAdd("d", Val(ManufacDays), CDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value)), "MMM-yyyy"))
                End If
            End If
            txtDateB.Visible = False : Application.DoEvents()
            If GlobalVariables.DateInValidate_Control = True Then Exit Sub
            ' Same forward move as the list handlers when a visible column exists to the right.
            If Not (KpGridW1.Grid.CurrentCell.ColumnIndex = TagGrid1) And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or TagGrid1 > 85 Then
                KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCol) : KpGridW1.Focus()
            Else
                ' Reached when the current column equals TagGrid1 or is 85. It stops when there is
                ' no visible column to the right, so only column 85 continues on to the next row.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex = TagGrid1 And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Then Exit Sub
                KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows((Me.KpGridW1.Grid.CurrentRow.Index + 1)).Cells(0)
                If structureName_Code > 0 Then AutoGeneratenumber(structureName_Code, StartingNumber)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub txtDesc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.Load

    End Sub

    Private Sub txtDesc_Text_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Private Sub txtDescList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescList.Load
    End Sub

End Class
