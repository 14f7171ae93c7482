' Handles the keys and focus changes of the pop-up editors that sit over the batch grid KpGridW1.
' These editors are the supplier and manufacturer account lists, a date box, the description lists
' and a method list. On Enter, each handler copies the chosen text into the current grid cell and
' hides the editor. It then moves the current cell to the next visible column, to the first cell
' of the next row, or to the Save button on the last row. F3 and Alt or Ctrl+M open master
' dialogs, which pass their result back through the shared fields Master_F3 and Master_AltM; the
' handlers clear these after use. Application.DoEvents calls let pending focus and cell-change
' messages run before the next step is decided.
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D


Partial Public Class frmItemSalesBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The number overlay is hidden as soon as its text part loses focus, so it is never left drawn
    ''' over the grid.
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        txtNumber.Visible = False
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This colour applies to the whole grid, so once the cell loses focus the selected cell no
    ''' longer stands out from the others.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub ListSupplier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListSupplier.Load
    End Sub

    Private Sub ListSupplier_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListSupplier.Text_KeyDown
        ' F3 adds an account and Alt or Ctrl+M edits the named one; either then falls through to
        ' the Enter path below when the dialog returned a name. Enter commits directly, and any
        ' other key leaves the grid untouched.
        If e.KeyCode = Keys.F3 Then
            ' Adding needs the Account_Add right; without it, F3 does nothing.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            ' Master_F3New opens the dialog in add mode, and Master_F3 is emptied first so that an
            ' empty value afterwards means nothing was saved.
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            Call frmAccount.ShowDialog(Me)
            Call frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is cut down to the new account alone and selected, so the copy from
            ' ListBox1.Text further down picks that account.
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The dialog is told which record to edit by converting the name now in the text box
            ' to its master code.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, 0)
            Call frmAccount.ShowDialog(Me)
            Call frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If

        ' CCI ends as the first visible column to the right of the current one, and NCI_B ends as
        ' the same column when one exists. For example, with the current column at 10, column 11
        ' hidden and column 12 visible, both become 12. If no column to the right is visible, CCI
        ' keeps the current index.
        Dim CCI, NCI_F, NCI_B As Integer
        CCI = KpGridW1.Grid.CurrentCell.ColumnIndex
        NCI_F = CCI
        NCI_B = 0
        For NCI_B = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NCI_B).Visible = True Then CCI = NCI_B : Exit For
        Next
        ' An empty selection gives an empty string here, and that string is still written to the
        ' supplier cell before the warning below.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = ListSupplier.TextBox1.Text

        ' An empty name shows the Invalid Data message and then stops at the next check, so focus
        ' stays on the list.
        If ListSupplier.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            Call frmMsgOk.ShowDialog(Me)
            Call frmMsgOk.Dispose()
        End If

        If ListSupplier.TextBox1.Text = "" Then
            Exit Sub
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex <> CCI And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or CCI > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NCI_B)
            KpGridW1.Focus()
            ListSupplier.Visible = False
        ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
            cmdSave.Focus()
            ListSupplier.Visible = False
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
            ListSupplier.Visible = False

            ' If the row just entered has an empty first cell and all three quantity labels
            ' already equal MainQty, AltQty and SubQty, focus goes to Save instead of staying on
            ' the empty row.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And CDbl(lblMainQty.Text) = MainQty And CDbl(lblAltQty.Text) = AltQty And CDbl(lblSubQty.Text) = SubQty Then
                cmdSave.Focus()
                ListSupplier.Visible = False
                Exit Sub
            End If
        End If


        ' Pending messages are pumped before the list is hidden, so the grid has finished taking
        ' focus and changing cells first.
        System.Windows.Forms.Application.DoEvents()
        If e.KeyCode = Keys.Enter Then
        End If
        System.Windows.Forms.Application.DoEvents()
        ListSupplier.Visible = False
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub ListManufac_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListManufac.Load
    End Sub

    ''' <summary>
    ''' Works the same way as the supplier handler, but writes the manufacturer cell and hides the
    ''' list before moving focus on the last-row and next-row paths.
    ''' </summary>
    Private Sub ListManufac_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListManufac.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            Call frmAccount.ShowDialog(Me)
            Call frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListManufac.ListBox1.Items.Clear()
            ListManufac.ListBox1.Items.Add(Master_F3)
            ListManufac.ListBox1.SelectedIndex = 0
            ListManufac.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListManufac.TextBox1.Text, 2, 0)
            Call frmAccount.ShowDialog(Me)
            Call frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListManufac.ListBox1.Items.Clear()
            ListManufac.ListBox1.Items.Add(Master_AltM)
            ListManufac.ListBox1.SelectedIndex = 0
            ListManufac.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Enter Then
        Else
            Exit Sub
        End If

        ' As in the supplier handler, CCI and NCI_B end on the first visible column to the right,
        ' and CCI stays on the current column when there is none.
        Dim CCI, NCI_F, NCI_B As Integer
        CCI = KpGridW1.Grid.CurrentCell.ColumnIndex
        NCI_F = CCI
        NCI_B = 0
        For NCI_B = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NCI_B).Visible = True Then CCI = NCI_B : Exit For
        Next
        ListManufac.TextBox1.Text = ListManufac.ListBox1.Text

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufactureName).Value = ListManufac.TextBox1.Text

        If ListManufac.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            Call frmMsgOk.ShowDialog(Me)
            Call frmMsgOk.Dispose()
        End If

        If ListManufac.TextBox1.Text = "" Then
            Exit Sub
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex <> CCI And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or CCI > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NCI_B)
            KpGridW1.Focus()
            ListManufac.Visible = False
        ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
            ListManufac.Visible = False
            cmdSave.Focus()
        Else
            ListManufac.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
            ' Same completion test as for the supplier: an empty next row whose quantity labels
            ' match all three totals sends focus to Save.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And CDbl(lblMainQty.Text) = MainQty And CDbl(lblAltQty.Text) = AltQty And CDbl(lblSubQty.Text) = SubQty Then
                cmdSave.Focus()
                Exit Sub
            End If
        End If


        System.Windows.Forms.Application.DoEvents()
        If e.KeyCode = Keys.Enter Then
        End If
        System.Windows.Forms.Application.DoEvents()
        ListManufac.Visible = False
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load
    End Sub

    Private Sub txtDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.Load
    End Sub

    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        ' NCI_F is used as the loop counter here, and the move to the next column below uses it.
        Dim CCI, NCI_F, NCI_B As Integer
        CCI = KpGridW1.Grid.CurrentCell.ColumnIndex
        For NCI_F = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NCI_F).Visible = True Then CCI = NCI_F : Exit For
        Next

        If e.KeyCode = Keys.Enter Then
            ' The flag is cleared before the cell is written and is read again after the write and
            ' the DoEvents. Any code that sets it during those steps stops the move to the next
            ' cell.
            DateInValidate_Control = False
            ' Re-selecting the same cell and focusing the grid puts focus back on the grid before
            ' the typed date is stored in it.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            ' Sets the expiry cell only when a manufacture date is entered, to that date plus
            ' ManufacDays, formatted dd-MM-yyyy. With ManufacDays = 30, expiry is 30 days after
            ' manufacture. A cleared or incomplete date that is not a date leaves expiry as it is.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate AndAlso IsDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value) Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Format(DateAdd("d", Val(ManufacDays), CDate(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value)), "dd-MM-yyyy")
            txtDate.Visible = False
            System.Windows.Forms.Application.DoEvents()
            If DateInValidate_Control = True Then Exit Sub
            ' A visible column to the right is taken when there is one. At column 85 with nothing
            ' visible to its right, the first cell of the next row is taken. At a lower column
            ' with no visible right neighbour, the current cell stays where it is.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> CCI And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or CCI > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NCI_F)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = CCI And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub txtDesc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.Load
    End Sub

    Private Sub txtDesc_Text_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Private Sub txtDescList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescList.Load
    End Sub

    Private Sub txtDescList_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescList.Text_KeyDown
        ' The F3 dialog is opened without checking any user right, unlike the account lists.
        If e.KeyCode = Keys.F3 Then
            frmF3DefaultMaster.Master_F3New = True
            frmF3DefaultMaster.lblTitle.Text = "Batch Description Master - Add"
            ' Each of the twenty list types maps to master code 131 plus its number, so
            ' BatchDescription_7 gives 138. Any other ListLoadType leaves CreateF3MasterCode at
            ' its earlier value.
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_1 Then frmF3DefaultMaster.CreateF3MasterCode = 132
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_2 Then frmF3DefaultMaster.CreateF3MasterCode = 133
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_3 Then frmF3DefaultMaster.CreateF3MasterCode = 134
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_4 Then frmF3DefaultMaster.CreateF3MasterCode = 135
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_5 Then frmF3DefaultMaster.CreateF3MasterCode = 136
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_6 Then frmF3DefaultMaster.CreateF3MasterCode = 137
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_7 Then frmF3DefaultMaster.CreateF3MasterCode = 138
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_8 Then frmF3DefaultMaster.CreateF3MasterCode = 139
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_9 Then frmF3DefaultMaster.CreateF3MasterCode = 140
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_10 Then frmF3DefaultMaster.CreateF3MasterCode = 141
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_11 Then frmF3DefaultMaster.CreateF3MasterCode = 142
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_12 Then frmF3DefaultMaster.CreateF3MasterCode = 143
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_13 Then frmF3DefaultMaster.CreateF3MasterCode = 144
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_14 Then frmF3DefaultMaster.CreateF3MasterCode = 145
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_15 Then frmF3DefaultMaster.CreateF3MasterCode = 146
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_16 Then frmF3DefaultMaster.CreateF3MasterCode = 147
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_17 Then frmF3DefaultMaster.CreateF3MasterCode = 148
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_18 Then frmF3DefaultMaster.CreateF3MasterCode = 149
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_19 Then frmF3DefaultMaster.CreateF3MasterCode = 150
            If txtDescList.ListLoadType = ListLoadType.BatchDescription_20 Then frmF3DefaultMaster.CreateF3MasterCode = 151
            Call frmF3DefaultMaster.ShowDialog(Me)
            Call frmF3DefaultMaster.Dispose()
        End If
        ' Escape is caught here so that it does nothing, and only Enter commits.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Marking the key as handled and suppressed keeps Enter from reaching the text box.
            ' The two flags are set before the grid regains focus, so any grid handler that runs
            ' during the DoEvents below sees them already set.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            Dim CCI, NCI_F, NCI_B As Integer
            CCI = KpGridW1.Grid.CurrentCell.ColumnIndex
            For NCI_F = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NCI_F).Visible = True Then CCI = NCI_F : Exit For
            Next
            ' Unlike the account lists, there is no empty check here, so an empty selection writes
            ' an empty description into the cell.
            txtDescList.TextBox1.Text = txtDescList.ListBox1.Text

            KpGridW1.Grid.CurrentCell.Value = txtDescList.TextBox1.Text
            txtDescList.Visible = False
            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
            ' Same move as in the account lists: to the next visible column, to Save on the last
            ' row, or otherwise to the first cell of the next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> CCI And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or CCI > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NCI_F)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub ListMethod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMethod.Load
    End Sub

    Private Sub ListMethod_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListMethod.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ListMethod.TextBox1.Text = ListMethod.ListBox1.Text
            ' The method column is selected explicitly before writing, so the value goes there
            ' whichever cell was current. The name cell is then made current.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Method)
            KpGridW1.Grid.CurrentCell.Value = ListMethod.TextBox1.Text
            ListMethod.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name)
            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
            Dim CIO As String = "-99999,-99999"
            ' The scan stops at the first row whose amount cell holds nothing.
            For Each GridRow As DataGridViewRow In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(GridRow.Index).Cells(GrdTag_Amount).Value = Nothing Then
                    Exit For
                End If
            Next
        End If
    End Sub

End Class
