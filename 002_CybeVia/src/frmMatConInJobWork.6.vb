' Handles keys pressed in two editors that sit over the material-consumption grid KpGridW1: the
' item picker ListMaster and the numeric editor txtGrid1Qty. When an item is picked, its item
' master record is loaded, the row's quantity and amount cells are set to zero, and its unit names
' and conversion labels are written. An item can also be added or changed first through frmItem,
' which hands the saved name back in GlobalConstant.Master_F3 or Master_AltM. Entering a number
' updates the edited cell and the row's dependent amount and wastage cells, then calls
' RecalculateGrid. Both handlers end by moving to the next visible column, or to the first cell of
' the next row, and hiding their editor.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.OleDb

Partial Public Class frmMatConInJobWork
    Inherits System.Windows.Forms.Form





    ''' <summary>
    ''' Only F3, Alt+M or Ctrl+M, and Enter do anything here. F3 and Alt/Ctrl+M open the item form
    ''' first and then, if it returns a name, go on to the same row-filling code that Enter uses.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown

        If e.KeyCode = Keys.F3 Then
            ' When the user lacks the item-add right, F3 returns before the form opens.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then
                Exit Sub
            End If
            frmItem.Master_F3New = True
            ' Cleared before the dialog so that an empty value afterwards means the item form
            ' handed back no name, and the handler stops.
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"

            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is cut down to the returned name alone so that ListBox1.Text, copied into
            ' TextBox1 below, is that name and the row is filled with the new item.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""

            CompInfo.EnterKey_GridList = True
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then
                Exit Sub
            End If
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The name now in the text box is turned into a master code, and frmItem opens that
            ' record for editing.
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            ' Same as the F3 path: the modified item's name becomes the only list entry so the
            ' fill code below uses it.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        ElseIf e.KeyCode = Keys.Enter Then
        Else
            ' Any other key returns without touching the grid.
            Exit Sub
        End If

        Dim J As Integer
        Dim I As Integer
        Dim p As Integer

        ' p starts at the current column and is moved only when a later visible cell exists in the
        ' row. So p equal to the current column means there is no visible column to the right.
        p = KpGridW1.Grid.CurrentCell.ColumnIndex
        I = p


        J = 0
        ' J keeps the index of the first visible column found and is the target cell at the end of
        ' the handler. For example, from column 3, with column 4 hidden and column 5 visible, J
        ' and p become 5.
        For J = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J).Visible = True Then
                p = J
                Exit For
            End If
        Next J



        ' The selected list entry overrides whatever was typed, so only a name present in the list
        ' is looked up.
        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text

        ' This runs before the row is filled. An empty name shows the message and exits
        ' before the list is hidden, so the list stays open.
        If ListMaster.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If ListMaster.TextBox1.Text = "" Then
            Exit Sub
        End If

        Dim xItemData As New GALRAZO.NewMasterService.udtMasterItem

        xItemData = GlobalConstant.C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0), "", False, 0, 9, Nothing, 0)

        txtUnit.ListBox1.Items.Clear()
        txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(xItemData.MainUnit))
        ' The alternate unit is listed only when it differs from the main unit. The sub unit is
        ' compared with both the alternate unit and the main unit.
        If xItemData.MainUnit <> xItemData.AltUnit Then txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(xItemData.AltUnit))
        If xItemData.AltUnit <> xItemData.SubUnit AndAlso xItemData.MainUnit <> xItemData.SubUnit Then txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(xItemData.SubUnit))

        ' The item name cell takes the name from the loaded master record, not the text typed in
        ' the picker.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value = xItemData.Name


        ' Quantity, amount and wastage cells are zeroed so values from an item previously on this
        ' row are not carried over.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PendingQty).Value = GlobalConstant.KPCurrencyFormat(0, 2)

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value = GlobalConstant.KPCurrencyFormat(0, 2)

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastagePer).Value = GlobalConstant.KPCurrencyFormat(0, 2)

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageQty).Value = GlobalConstant.KPCurrencyFormat(0, 2)

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Remarks).Value = ""

        ' ConsumedQty is written again as the literal "0.00", replacing the formatted zero above.
        ' The main, alt and sub quantities start at the same text.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value = "0.00"
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
        ' The working unit starts as the main unit, and the three unit-name cells are later used
        ' to build the conversion labels.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = xItemData.MainUnitName

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = xItemData.MainUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = xItemData.AltUnitName
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = xItemData.SubUnitName

        ' The alternate-unit factor is shown with the configured alternate-quantity decimals.
        ' AltConType 0 gives the label "Alt/Main"; any other value gives "Main/Alt". For example,
        ' with main unit Box and alt unit Pcs, type 0 gives "Pcs/Box".
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(xItemData.AltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        If xItemData.AltConType = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
        End If

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(xItemData.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ' subConType 0 and 1 pair the sub unit with the alternate unit, and 2 and 3 pair it with
        ' the main unit, in opposite orders. Any other value leaves the label cell as it was.
        If xItemData.subConType = 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
        ElseIf xItemData.subConType = 1 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
        ElseIf xItemData.subConType = 2 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
        ElseIf xItemData.subConType = 3 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
        End If

        ' And binds tighter than Or. When a visible column was found, the current column differs
        ' from p, so the cursor moves to column J in the same row, unless the current column is
        ' 85. When none was found, p equals the current column, so the cursor goes to the first
        ' cell of the next row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> p And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or p > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        ' Pending window messages are processed before and after the picker is hidden, so the grid
        ' focus change is handled while the picker is still visible.
        Application.DoEvents()
        ListMaster.Visible = False
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Escape leaves with no change. Only Return commits the typed value; other keys just run the
    ''' column search and return.
    ''' </summary>
    Private Sub txtGrid1Qty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGrid1Qty.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        Dim I As Integer
        Dim p As Integer

        p = KpGridW1.Grid.CurrentCell.ColumnIndex

        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                p = I
                Exit For
            End If
        Next I

        If e.KeyCode = Keys.Return Then

            ' The text is read with Val for this comparison, so empty or non-numeric text counts
            ' as zero.
            If Val(txtGrid1Qty.TextBox1.Text) = 0 Then txtGrid1Qty.TextBox1.Text = "0.00"

            ' Editing the consumed quantity is the only case that recomputes the total amount.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConsumedQty Then

                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtGrid1Qty.TextBox1.Text, 2)

                ' The same figure is copied into the main, alt and sub quantity cells; no
                ' conversion factor is applied.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value

                ' The total is the main-unit list price times the consumed quantity. For example,
                ' 50 at 4.00 gives 200.00.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) * CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value), 2)

                ' Wastage is refreshed only for a positive percentage. At zero, the earlier
                ' wastage quantity and amount stay as they were.
                If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastagePer).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageQty).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value / 100) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastagePer).Value, 2)

                    ' The wastage amount is the unit rate (total divided by consumed) times the
                    ' wastage quantity. For example, 200.00 / 50 × 5 gives 20.00, where 5 is 10%
                    ' of 50.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageQty).Value, 2)
                End If

            End If

            ' A typed total is stored as entered and ListPriceMU is left alone. The wastage amount
            ' is rescaled with the new rate only when both the total and the consumed quantity are
            ' positive.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TotalAmt Then

                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtGrid1Qty.TextBox1.Text, 2)
                If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalAmt).Value) > 0 AndAlso CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageQty).Value, 2)
                End If
            End If
            ' Changing the percentage recomputes the wastage quantity from the consumed quantity,
            ' then the wastage amount, using the same formulas as the consumed-quantity branch.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_WastagePer Then

                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtGrid1Qty.TextBox1.Text, 2)
                If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastagePer).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageQty).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value / 100) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastagePer).Value, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageQty).Value, 2)
                End If
            End If
            ' Typing a wastage quantity recomputes only the amount. WastagePer is not updated, so
            ' the stored percentage can disagree with the quantity.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_WastageQty Then

                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.KPCurrencyFormat(txtGrid1Qty.TextBox1.Text, 2)
                If CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageQty).Value) > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageAmt).Value = GlobalConstant.KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TotalAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WastageQty).Value, 2)
                End If
            End If

            ' Marking the key handled and suppressed keeps this Return from being processed again
            ' after the editor has committed the value.
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            ' Same navigation rule as the picker, but the column that forces a move to the next
            ' row is 75 here, not 85.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> p And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or p > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If

            ' RecalculateGrid runs last, after every cell write and the cursor move, so it sees
            ' the row's committed values.
            txtGrid1Qty.Visible = False
            RecalculateGrid()
            Exit Sub
        End If
    End Sub

End Class
