' Turns a printable key typed on a cell of the batch grid KpGridW1 into an edit in an overlay
' control. The handler tests the current column, places the matching editor (a text box, number
' box, date box or pick list) over that cell, gives it focus and seeds it with the typed
' character. Which editor opens can depend on the row's Method cell. Supplier, manufacturer and
' expiry editors open only on "New Batch" rows, and the name column shows the reference list only
' while the name is empty on other rows. The twenty description columns choose their editor from
' per-column settings in tmpDesSetting. Several columns share one editor instance (txtNumber,
' txtName, txtDateB), so properties one column sets on it stay in place for the next column that
' uses it.
Imports BL, DL
Imports System.Data.SqlClient

Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The column tests run in order, and each matching branch except the method branch exits after
    ''' opening its editor, so the order decides which editor wins. The name column is tested twice:
    ''' first for the reference list, later for plain text. CurrentCell must be set, because every
    ''' test reads it.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        Dim dc As DataGridViewRow
        Dim StrAns As String
        Dim TmpStr() As String
        ' Tab and Enter return before any column test, so those keys never open an editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then Exit Sub

        ' Only an empty name cell on a row whose Method is anything other than "New Batch" gets
        ' the reference list. A filled name, or any name on a "New Batch" row, falls through to
        ' the txtName branch further down. Len of a Nothing cell value is 0, so a cell that was
        ' never filled counts as empty.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Name).Value) = 0 And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value <> "New Batch") Then
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            ' The overlay copies the current cell's size so it covers the cell exactly.
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            ' The cell rectangle is relative to the grid, so KpGridW1's own Left and Top are added
            ' to place the editor over the cell in KpGridW1's container. If the cell is not
            ' displayed, GetCellDisplayRectangle returns an empty rectangle and the editor lands
            ' at KpGridW1's corner.
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

            txtRefList.Focus()
            ' The key that raised the event becomes the first character of the search text.
            txtRefList.Text = e.KeyChar
            ' The queued space and backspace reach the focused editor as real keystrokes after
            ' this handler returns. They cancel out in the text, but the editor's own key handling
            ' still runs on the seeded character.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            ' RefList opens 5 pixels below the editor, aligned with KpGridW1's left edge and as
            ' wide as KpGridW1, so it spans all columns rather than just the cell.
            RefList.Left = KpGridW1.Left
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width
            Exit Sub
        End If
        ' The method column opens a pick list whose choices are rebuilt on every key press in this
        ' column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Method Then
            ListMethod.TextBox1.Text = ""
            ListMethod.TextBox1.SelectionStart = 1
            ListMethod.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMethod.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMethod.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMethod.Visible = True

            StrAns = "-99999,-99999"
            For Each dc In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(dc.Index).Cells(GrdTag_Amount).Value = Nothing Then Exit For
            Next

            ' "New Batch" is always offered. "Append Batch" is added only when LoadAppendBatch
            ' returns True for ItemCode, tmpVchCode and "Pcs.", so the choice reflects that call
            ' at the moment of the key press.
            ListMethod.ListBox1.Items.Clear()
            ListMethod.ListBox1.Items.Add("New Batch")
            If LoadAppendBatch(RefList, ItemCode, tmpVchCode, "Pcs.") Then ListMethod.ListBox1.Items.Add("Append Batch")


            ListMethod.Focus()
            ListMethod.TextBox1.Text = e.KeyChar
            ListMethod.TextBox1.SelectionStart = 1
            ' This branch has no Exit Sub, so control continues through the remaining column
            ' tests. None of them matches the method column as long as the column tags are
            ' distinct.
            SendKeys.Send(" ")
        End If
        ' The supplier list opens only on "New Batch" rows. On other rows no later test matches
        ' this column, so no editor opens for it.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Batch") Then
            ListSupplier.TextBox1.Text = ""
            ListSupplier.TextBox1.SelectionStart = 1
            ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListSupplier.Visible = True

            ListSupplier.Focus()
            ListSupplier.TextBox1.Text = e.KeyChar
            ListSupplier.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            Exit Sub
        End If
        ' Any of the twenty description columns takes this branch, and it always ends in Exit Sub
        ' whether or not an editor opens.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Or _
             KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Or _
             KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then

            ' Each tmpDesSetting entry is split on "@@@@@". Field 0 is a type code, field 1 is a
            ' flag read with CBool, and field 2 is a decimal count used only by the numeric type.
            ' The entry index is the offset from GrdTag_Desc1, so the description columns must be
            ' consecutive and in order. For example, if GrdTag_Desc1 were 30, column 33 would read
            ' tmpDesSetting(3).
            TmpStr = Split(tmpDesSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Desc1), "@@@@@")
            ' Field 0 is compared with a number, so VB converts the text to a number first. A
            ' non-numeric field 0 raises a conversion error.
            If TmpStr(0) = 1 Then
                txtDesc.TextLoadType = TextLoadType.NumbericDeci
                ' Type 1 is a decimal number whose decimal count comes from field 2, so these
                ' entries need at least three fields.
                txtDesc.TextDecimalLen = TmpStr(2)
                txtDesc.TextBox1.SelectionStart = 1
                txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDesc.Visible = True
                txtDesc.Focus()
                ' Only a key that IsNumeric accepts seeds the box. Any other key is marked Handled
                ' so the grid does not process it, and the box opens empty.
                If IsNumeric(e.KeyChar) = True Then
                    txtDesc.TextBox1.Text = e.KeyChar
                Else
                    e.Handled = True
                    txtDesc.TextBox1.Text = ""
                End If
                txtDesc.TextBox1.SelectionStart = 1

            ElseIf TmpStr(0) = 2 Then 'Date
                ' Type 2 is a day-month date entry with no restriction on the year.
                txtDesc.TextLoadType = TextLoadType.DateDDMMText
                txtDesc.TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
                txtDesc.TextBox1.SelectionStart = 1
                txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtDesc.TextBox1.Text = "01-04-2018"

                txtDesc.Visible = True
                txtDesc.Focus()
                ' The same rule as the numeric type applies: a non-numeric key is swallowed and
                ' the date box opens empty.
                If IsNumeric(e.KeyChar) = True Then
                    txtDesc.TextBox1.Text = e.KeyChar
                Else
                    e.Handled = True
                    txtDesc.TextBox1.Text = ""
                End If
                txtDesc.TextBox1.SelectionStart = 1


            ElseIf TmpStr(0) = 3 Then 'YesNo
                txtDesc.TextLoadType = TextLoadType.YesNo
                txtDesc.TextBox1.SelectionStart = 1
                txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDesc.Visible = True
                txtDesc.Focus()
                ' Type 3 accepts Y or N in either case and stores it upper-case. Any other key is
                ' swallowed and the box opens showing "N".
                If UCase(e.KeyChar) = "Y" Or UCase(e.KeyChar) = "N" Then
                    txtDesc.TextBox1.Text = UCase(e.KeyChar)
                Else
                    e.Handled = True
                    txtDesc.TextBox1.Text = "N"
                End If
                txtDesc.TextBox1.SelectionStart = 1

            ElseIf TmpStr(0) = 0 And Not CBool(TmpStr(1)) Then
                txtDesc.TextBox1.Text = ""
                txtDesc.TextLoadType = TextLoadType.ProperCase
                txtDesc.TextBox1.SelectionStart = 1
                txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtDesc.Visible = True
                txtDesc.Focus()
                txtDesc.TextBox1.Text = e.KeyChar
                txtDesc.TextBox1.SelectionStart = 1
            ElseIf TmpStr(0) = 0 Or CBool(TmpStr(1)) Then
                txtDescList.TextBox1.Text = ""

                txtDescList.TextBox1.SelectionStart = 1
                txtDescList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDescList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDescList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                ' Each description column selects its own BatchDescription list type, numbered
                ' like the column. The outer test guarantees exactly one of these twenty
                ' assignments runs.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_1
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_2
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_3
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_4
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_5
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_6
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_7
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_8
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_9
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_10
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_11
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_12
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_13
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_14
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_15
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_16
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_17
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_18
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_19
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then txtDescList.ListLoadType = ListLoadType.BatchDescription_20

                txtDescList.Visible = True
                txtDescList.Focus()

                txtDescList.TextBox1.Text = e.KeyChar
                txtDescList.TextBox1.SelectionStart = 1
                ' The same space-then-backspace pair as the reference list is sent, so txtDescList
                ' handles the seeded character as typed input.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            Else

            End If


            Exit Sub
        End If

        ' Like the supplier list, the manufacturer list opens only on "New Batch" rows. On other
        ' rows nothing opens for this column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Batch") Then
            ListManufac.TextBox1.Text = ""
            ListManufac.TextBox1.SelectionStart = 1
            ListManufac.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListManufac.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListManufac.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListManufac.Visible = True

            ListManufac.Focus()
            ListManufac.TextBox1.Text = e.KeyChar
            ListManufac.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            Exit Sub
        End If
        ' This branch is reached for a name cell that already holds text, or for any name cell on
        ' a "New Batch" row. Assigning the key to Text replaces whatever the shared txtName held
        ' before.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name Then
            txtName.TextBox1.SelectionStart = 1
            txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtName.Visible = True
            txtName.Focus()
            txtName.TextBox1.Text = e.KeyChar
            txtName.TextBox1.SelectionStart = 1
            ' Every plain-editor branch from here to the end sets EnterKey_NotValid to True. The
            ' list branches and the description branch above leave it unchanged.
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If

        ' Manufacture date uses the shared txtDateB, with its format chosen by ManufatureDateType.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate Then


            ' Type 1 cells hold month-year text, so "01-" is prefixed to make a full date for
            ' CDate. The result is reformatted dd-MM-yyyy and converted before being passed as
            ' TextDateBefore. The cell must then hold text that CDate accepts once prefixed.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                txtDateB.TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY
                txtDateB.TextDateBefore = SetDateString_2_DateDDMM(Format(CDate("01-" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ManufDate).Value), "dd-MM-yyyy"))
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                txtDateB.TextELoadType = TextELoadType.DateText
                txtDateB.TextDateBefore = SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ManufDate).Value)
            End If
            ' The upper limit for a manufacture date is Dated.
            txtDateB.TextDateEnd = Dated
            txtDateB.TextBox1.SelectionStart = 1
            txtDateB.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDateB.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDateB.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDateB.Visible = True
            txtDateB.Focus()
            txtDateB.TextBox1.Text = e.KeyChar
            txtDateB.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If
        ' The date-wise column sets no format or limits, so txtDateB opens with whatever the last
        ' manufacture or expiry edit configured.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DateWise Then
            txtDateB.TextBox1.SelectionStart = 1
            txtDateB.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDateB.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDateB.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDateB.Visible = True
            txtDateB.Focus()
            txtDateB.TextBox1.Text = e.KeyChar
            txtDateB.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True

            Exit Sub
        End If
        ' Expiry dates are editable only on "New Batch" rows. On other rows no editor opens for
        ' this column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Method).Value = "New Batch") Then


            ' Expiry cells follow the same month-year or full-date handling as manufacture cells,
            ' but under ExpiryDateType.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                txtDateB.TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY
                txtDateB.TextDateBefore = SetDateString_2_DateDDMM(Format(CDate("01-" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ExpDate).Value), "dd-MM-yyyy"))
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                txtDateB.TextELoadType = TextELoadType.DateText
                txtDateB.TextDateBefore = SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ExpDate).Value)
            End If
            ' The start limit is read from the manufacture cell, so it follows ManufatureDateType,
            ' not ExpiryDateType. Any value other than 1 is treated as full-date text here, unlike
            ' the manufacture block, which changes nothing for unknown types. An empty manufacture
            ' cell also takes the full-date branch, which gives no lower limit.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ManufDate).Value & "" <> "" Then
                txtDateB.TextDateStart = SetDateString_2_DateDDMM(Format(CDate("01-" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ManufDate).Value), "dd-MM-yyyy"))
            Else
                txtDateB.TextDateStart = SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ManufDate).Value)
            End If

            ' A fixed far-future upper limit means expiry is bounded in practice only by the
            ' manufacture-date lower limit set above.
            txtDateB.TextDateEnd = "01-Apr-2199"
            txtDateB.TextBox1.SelectionStart = 1
            txtDateB.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDateB.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDateB.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDateB.Visible = True
            txtDateB.Focus()
            txtDateB.TextBox1.Text = e.KeyChar
            txtDateB.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If
        ' MRP opens the shared txtNumber over the cell. This handler sets no numeric format on it,
        ' so the format comes from the control's existing settings.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If
        ' Sale prices 1 to 3 and the main, alternate and sub quantity columns below each repeat
        ' the MRP steps with the same txtNumber. Only the column test differs.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True

            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If
        ' The narration column reuses txtName, the same free-text editor as a filled name cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narr Then
            txtName.TextBox1.SelectionStart = 1
            txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtName.Visible = True
            txtName.Focus()
            txtName.TextBox1.Text = e.KeyChar
            txtName.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If
        ' List price, grid price, discount, markup and grid amount share one test and open the
        ' same txtNumber editor, with the same steps as the price and quantity columns.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPrice Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Or _
                 KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True


            Exit Sub
        End If

    End Sub
End Class
