' Turns a typed key on grid KpGridW1 into an editor placed over the current cell. The code picks a
' control by the current column and by the row's Method cell, lays it over the cell, focuses it
' and fills it with the typed character. On rows not marked "New Batch", the Name column opens a
' search box with batchList and lblMasterInfo below it, after pending batches are loaded. The
' Method column offers "New Batch", plus "Adj. Batch" when pending batches exist. Supplier and
' manufacturer lists open only on "New Batch" rows. The twenty description columns each choose a
' numeric, date, yes/no, free-text or list editor from their own setting string in tmpDesSetting.
Imports System
Imports System.Drawing.Image
Imports System.Drawing.Drawing2D

Imports System.Drawing.Imaging

Partial Public Class frmItemSalesBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each key press the grid reports for a cell. The Name/Method test below splits the
    ''' work in two: batch lookup for existing rows, and cell-by-cell editors for everything else.
    ''' Any column without a branch here gets no editor, and the key is left as it was.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9) and Enter (13) are ignored so they keep their grid meaning of moving between
        ' cells, and no editor opens on them.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        ' VB's And evaluates both sides, so the Method cell of the current row is always read,
        ' even when the column is not Name. Name keystrokes on a "New Batch" row fail this test
        ' and reach the txtName branch further down instead.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value <> "New Batch" Then
            ' BatchListLoad is called for the current row before LoadBatchPendingList2, which
            ' takes ItemCode, MCCode, BinCode and the other form fields as arguments. Keep this
            ' order. The Boolean that LoadBatchPendingList2 returns is not used in this branch.
            Call BatchListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
            Call BatchParamSrNoList.LoadBatchPendingList2(batchList, ItemCode, MCCode, BinCode, tmpVchCode, Dated, Collection_Batch, Collection_MRP, VchSalePriceOption, ItemGridSrno, FormID)
            ' The search box is cleared before it is shown. It then gets the typed key only after
            ' it has focus, so the typed key is its whole text.
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            ' The box takes the current cell's size. Its position is the cell rectangle relative
            ' to the grid plus the grid's own offset. For example, a cell at x=40 in a grid placed
            ' at Left=10 puts the box at Left=50.
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Call txtRefList.Focus()
            ' The key that opened the editor becomes its first character, so the user does not
            ' have to type it twice.
            txtRefList.Text = e.KeyChar
            ' Queues a space and then a backspace to the focused control. The pair leaves the text
            ' as it was while still sending real keystrokes to the box after its text was set in
            ' code.
            Call SendKeys.Send(" ")
            Call SendKeys.Send("{backspace}")
            ' The list opens full grid width, 5 pixels below the search box. With
            ' txtRefList.Top=100 and Height=20, batchList.Top is 125.
            batchList.Left = KpGridW1.Left
            batchList.Top = txtRefList.Top + txtRefList.Height + 5
            batchList.Visible = True
            batchList.Width = KpGridW1.Width
            ' Visible was set True on the line above, so only the item count decides. With at
            ' least one batch, the top item is selected and the list takes focus away from the
            ' search box. With no items, focus stays in the search box.
            If batchList.Items.Count > 0 And batchList.Visible Then
                batchList.TopItem.Selected = True
                Call batchList.Focus()
            End If
            ' lblMasterInfo is placed directly under batchList, using the list's current height,
            ' so it follows the list's position and size as they stand right here.
            lblMasterInfo.Visible = True
            lblMasterInfo.Left = batchList.Left
            lblMasterInfo.Width = KpGridW1.Width
            lblMasterInfo.Top = batchList.Top + batchList.Height

        Else
            ' The Method column check is a separate If, not part of the ElseIf chain below, so the
            ' chain below is still checked after it.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Method Then
                ListMethod.TextBox1.Text = ""
                ListMethod.TextBox1.SelectionStart = 1
                ' Each ListMethod bound comes from a fresh call for the current cell's display
                ' rectangle, offset by the grid's Left/Top so it lines up with the cell on the
                ' form.
                ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMethod.Visible = True
                ' Old entries are cleared first so the two choices below are not added again on
                ' every keystroke.
                ListMethod.ListBox1.Items.Clear()
                ' The same BatchListLoad-then-LoadBatchPendingList2 order as in the Name branch.
                ' Here the returned flag decides whether adjusting an existing batch is offered.
                Call BatchListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
                Dim tmpl As Boolean
                tmpl = BatchParamSrNoList.LoadBatchPendingList2(batchList, ItemCode, MCCode, BinCode, tmpVchCode, Dated, Collection_Batch, Collection_MRP, VchSalePriceOption, ItemGridSrno, FormID)
                ' "Adj. Batch" is offered only when LoadBatchPendingList2 returns True. "New
                ' Batch" is always added after it, so it is the only choice when the flag is
                ' False.
                If tmpl Then
                    ListMethod.ListBox1.Items.Add("Adj. Batch")
                End If
                ListMethod.ListBox1.Items.Add("New Batch")
                ListMethod.Focus()
                ' The typed key fills the filter box after focus moves to ListMethod, and the
                ' caret goes after it. Only a space is queued here, with no backspace after it as
                ' the other lists get.
                ListMethod.TextBox1.Text = e.KeyChar
                ListMethod.TextBox1.SelectionStart = 1
                Call SendKeys.Send(" ")
            End If
            ' A supplier can be picked only on rows whose Method is "New Batch". On other rows a
            ' key in this column matches none of the branches and opens nothing.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Batch" Then
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSupplier.Visible = True
                ListSupplier.Focus()
                ' Fills the filter box with the typed key. The space-and-backspace pair that
                ' follows then reaches the supplier list as keystrokes.
                ListSupplier.TextBox1.Text = e.KeyChar
                ListSupplier.TextBox1.SelectionStart = 1
                Call SendKeys.Send(" ")
                Call SendKeys.Send("{backspace}")
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then
                Dim tmp3() As String
                ' The setting is found by the column's offset from GrdTag_Desc1, so setting k
                ' belongs to column GrdTag_Desc1 + k. It is split on "@@@@@". Field 0 picks the
                ' editor type, field 1 is compared with True/False, and field 2 gives the decimal
                ' places for numeric input. For example, "1@@@@@False@@@@@2" gives a numeric
                ' editor with 2 decimals.
                tmp3 = Split(tmpDesSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Desc1), "@@@@@")
                ' Setting strings are compared with numbers by implicit conversion, so a field 0
                ' of "1" matches type 1.
                If tmp3(0) = 1 Then
                    txtDesc.TextLoadType = TextLoadType.NumbericDeci
                    ' The decimal count is taken from field 2 of the setting, so a numeric setting
                    ' needs at least three fields.
                    txtDesc.TextDecimalLen = tmp3(2)
                    txtDesc.TextBox1.SelectionStart = 1
                    txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtDesc.Visible = True
                    Call txtDesc.Focus()
                    ' A digit typed to open the editor becomes its first character. Any other key
                    ' is marked handled and the editor opens empty.
                    If IsNumeric(e.KeyChar) Then
                        txtDesc.TextBox1.Text = e.KeyChar
                    Else
                        ' Setting Handled stops the non-digit from being processed further as a
                        ' normal key press.
                        e.Handled = True
                        txtDesc.TextBox1.Text = ""
                    End If
                    txtDesc.TextBox1.SelectionStart = 1
                ElseIf tmp3(0) = 2 Then
                    ' Type 2 is a day-month date editor that accepts any year, not only a limited
                    ' year range.
                    txtDesc.TextLoadType = TextLoadType.DateDDMMText
                    txtDesc.TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
                    txtDesc.TextBox1.SelectionStart = 1
                    txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtDesc.TextBox1.Text = "01-04-2018"
                    txtDesc.Visible = True
                    Call txtDesc.Focus()
                    ' As in the numeric case, only a digit is kept as the first character. Any
                    ' other key opens the date editor empty and is marked handled.
                    If IsNumeric(e.KeyChar) Then
                        txtDesc.TextBox1.Text = e.KeyChar
                    Else
                        e.Handled = True
                        txtDesc.TextBox1.Text = ""
                    End If
                    txtDesc.TextBox1.SelectionStart = 1
                ElseIf tmp3(0) = 3 Then
                    ' Type 3 is a yes/no editor that accepts only Y or N.
                    txtDesc.TextLoadType = TextLoadType.YesNo
                    txtDesc.TextBox1.SelectionStart = 1
                    txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtDesc.Visible = True
                    Call txtDesc.Focus()
                    ' The key is upper-cased before the check, so y and n work too. Any other key
                    ' opens the editor on "N" and is marked handled.
                    If UCase(e.KeyChar) = "Y" Or UCase(e.KeyChar) = "N" Then
                        txtDesc.TextBox1.Text = UCase(e.KeyChar)
                    Else
                        e.Handled = True
                        txtDesc.TextBox1.Text = "N"
                    End If
                    txtDesc.TextBox1.SelectionStart = 1
                ElseIf tmp3(0) = 0 And tmp3(1) = False Then
                    txtDesc.TextBox1.Text = ""
                    txtDesc.TextLoadType = TextLoadType.ProperCase
                    txtDesc.TextBox1.SelectionStart = 1
                    txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtDesc.Visible = True
                    Call txtDesc.Focus()
                    txtDesc.TextBox1.Text = e.KeyChar
                    txtDesc.TextBox1.SelectionStart = 1
                ElseIf tmp3(0) = 0 Or tmp3(1) = True Then
                    txtDescList.TextBox1.Text = ""
                    txtDescList.TextBox1.SelectionStart = 1
                    txtDescList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtDescList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtDescList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ' Only one of these twenty checks can match the current column. It picks which
                    ' batch description list txtDescList loads.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_1
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_2
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_3
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_4
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_5
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_6
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_7
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_8
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_9
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_10
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_11
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_12
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_13
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_14
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_15
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_16
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_17
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_18
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_19
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then
                        txtDescList.ListLoadType = ListLoadType.BatchDescription_20
                    End If
                    ' The list editor is shown and focused only after its load type is set, so it
                    ' opens on the right description list.
                    txtDescList.Visible = True
                    Call txtDescList.Focus()
                    ' The typed key becomes the list's filter text. The queued space and backspace
                    ' then reach txtDescList as real keystrokes.
                    txtDescList.TextBox1.Text = e.KeyChar
                    txtDescList.TextBox1.SelectionStart = 1
                    Call SendKeys.Send(" ")
                    Call SendKeys.Send("{backspace}")

                Else

                End If
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Batch" Then
                ListManufac.TextBox1.Text = ""
                ListManufac.TextBox1.SelectionStart = 1
                ListManufac.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListManufac.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListManufac.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListManufac.Visible = True
                ListManufac.Focus()
                ListManufac.TextBox1.Text = e.KeyChar
                ListManufac.TextBox1.SelectionStart = 1
                Call SendKeys.Send(" ")
                Call SendKeys.Send("{backspace}")
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name Then
                txtName.TextBox1.SelectionStart = 1
                txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtName.Visible = True
                Call txtName.Focus()
                txtName.TextBox1.Text = e.KeyChar
                txtName.TextBox1.SelectionStart = 1
                ' EnterKey_NotValid is set only in the txtName and txtNumber branches, not in the
                ' list or description branches. It is shared form state that other handlers of
                ' this form read.
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                Call txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                Call txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                Call txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                Call txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                Call txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                Call txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                Call txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPrice Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                Call txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narr Then
                txtName.TextBox1.SelectionStart = 1
                txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtName.Visible = True
                Call txtName.Focus()
                txtName.TextBox1.Text = e.KeyChar
                txtName.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            Else
            End If
        End If

    End Sub
End Class
