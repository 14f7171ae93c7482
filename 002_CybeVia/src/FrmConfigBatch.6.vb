' Turns a keystroke typed into a grid cell into an in-place editor. On any key other than Tab or
' Enter, the handler picks an editor control by the current column, lays it over that cell,
' focuses it and seeds it with the typed character so typing carries on there. Supplier and
' manufacturer columns get their own list controls. The twenty description columns get an editor
' chosen from that column's setting string in tmpDesSetting. The name, date, price, quantity,
' amount and narration columns share txtName, txtDateB and txtNumber, so each branch reapplies
' position, size and, where it sets one, input mode before revealing the control.
Imports CybeVia.ConfigClass
Partial Public Class FrmConfigBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every key press in a grid cell; the grid's CurrentCell must be set, since every
    ''' branch reads its column and row indexes and the cell rectangle built from them.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Holds the fields of one description column's setting after it is split on the
        ' five-at-sign delimiter.
        Dim tmpSpliter() As String
        ' Comparing the character code with Keys.Tab (9) and Keys.Enter (13) makes the Then-part
        ' empty for those two keys, so they open no editor and stay with the grid's own
        ' navigation.
        If Asc(e.KeyChar) = Keys.Tab Or Asc(e.KeyChar) = Keys.Enter Then
        Else
            ' Supplier column: the list box is cleared, laid over the cell and focused, and only
            ' then receives the typed character, so it starts from that one letter.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
                ListSupplier.TextBox1.Text = ""
                ListSupplier.TextBox1.SelectionStart = 1
                ' The cell rectangle is in the grid's coordinates; adding the grid's Left and Top
                ' moves it into the coordinates of the grid's container, so the editor must share
                ' that container. Example: a cell at X 120 in a grid whose Left is 10 puts the
                ' editor at X 130. Passing False asks for the whole cell rectangle rather than one
                ' clipped to the visible area.
                ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ' The editor's width follows the cell width; its height is left as the control
                ' already has it.
                ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListSupplier.Visible = True
                ListSupplier.Focus()
                ListSupplier.TextBox1.Text = e.KeyChar
                ' SelectionStart 1 puts the caret after the single seeded character, so the next
                ' keystroke appends to it instead of landing before it.
                ListSupplier.TextBox1.SelectionStart = 1
                ' A space followed by a backspace leaves the text as the seeded character but
                ' sends real keystrokes through the now-focused list control, so its own key
                ' handling runs once on that text. SendKeys queues the keys to the active window,
                ' so this depends on the Focus call above having moved focus to the list.
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 _
                Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 _
                Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 _
                Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 _
                 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 _
                 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 _
                 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 _
                 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 _
                 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 _
                 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then
                ' The setting index is the column's offset from GrdTag_Desc1, so the description
                ' columns must sit consecutively: a Desc3 column at GrdTag_Desc1 + 2 reads
                ' tmpDesSetting(2). Field 0 is a type code, field 1 a flag compared with Boolean,
                ' and field 2 the decimal length used by type 1. For example, a setting of
                ' 1@@@@@False@@@@@2 opens a numeric editor with two decimals. The comparisons rely
                ' on implicit conversion of these strings.
                tmpSpliter = Split(tmpDesSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Desc1), "@@@@@")
                ' Type 1 is numeric entry with decimals; its setting must carry at least three
                ' fields, since field 2 is read below.
                If tmpSpliter(0) = 1 Then
                    Me.txtDesc.TextLoadType = CybeVia.TextLoadType.NumbericDeci
                    ' The decimal length comes straight from field 2 and is converted implicitly
                    ' to the property's type.
                    Me.txtDesc.TextDecimalLen = tmpSpliter(2)
                    Me.txtDesc.TextBox1.SelectionStart = 1
                    ' The editor is placed with the same cell-rectangle offsets as the supplier
                    ' list.
                    Me.txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    Me.txtDesc.Visible = True
                    Me.txtDesc.Focus()
                    ' Only a numeric first key is kept as the seed. Any other key is marked
                    ' Handled so it goes no further, and the editor opens empty.
                    If IsNumeric(e.KeyChar) Then
                        Me.txtDesc.TextBox1.Text = e.KeyChar
                    Else
                        e.Handled = True
                        Me.txtDesc.TextBox1.Text = ""
                    End If
                    Me.txtDesc.TextBox1.SelectionStart = 1
                ElseIf tmpSpliter(0) = 2 Then
                    Me.txtDesc.TextLoadType = CybeVia.TextLoadType.DateDDMMText
                    Me.txtDesc.TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
                    Me.txtDesc.TextBox1.SelectionStart = 1
                    Me.txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    Me.txtDesc.TextBox1.Text = "01-04-2018"
                    Me.txtDesc.Visible = True
                    Me.txtDesc.Focus()

                    ' This follows the numeric branch's rule: a numeric key replaces the text set
                    ' above, and any other key is swallowed and the box emptied.
                    If IsNumeric(e.KeyChar) Then
                        Me.txtDesc.TextBox1.Text = e.KeyChar
                    Else
                        e.Handled = True
                        Me.txtDesc.TextBox1.Text = ""
                    End If
                    Me.txtDesc.TextBox1.SelectionStart = 1
                ElseIf tmpSpliter(0) = 3 Then
                    Me.txtDesc.TextLoadType = CybeVia.TextLoadType.YesNo
                    Me.txtDesc.TextBox1.SelectionStart = 1
                    Me.txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    Me.txtDesc.Visible = True
                    Me.txtDesc.Focus()
                    ' UCase lets lower-case y and n match, and the seed is stored in upper case.
                    If UCase(e.KeyChar) = "Y" Or UCase(e.KeyChar) = "N" Then
                        Me.txtDesc.TextBox1.Text = UCase(e.KeyChar)
                    Else
                        ' Any other key is suppressed and the field defaults to N, so this editor
                        ' never opens blank.
                        e.Handled = True
                        Me.txtDesc.TextBox1.Text = "N"
                    End If
                    Me.txtDesc.TextBox1.SelectionStart = 1
                ElseIf tmpSpliter(0) = 0 And tmpSpliter(1) = False Then
                    Me.txtDesc.TextBox1.Text = ""
                    Me.txtDesc.TextLoadType = CybeVia.TextLoadType.ProperCase
                    Me.txtDesc.TextBox1.SelectionStart = 1
                    Me.txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    Me.txtDesc.Visible = True
                    Me.txtDesc.Focus()
                    Me.txtDesc.TextBox1.Text = e.KeyChar
                    Me.txtDesc.TextBox1.SelectionStart = 1
                ElseIf tmpSpliter(0) = 0 Or tmpSpliter(1) = True Then
                    ' The list is cleared and positioned first; the seed is written only after its
                    ' list source is bound and it has focus.
                    Me.txtDescList.TextBox1.Text = ""
                    Me.txtDescList.TextBox1.SelectionStart = 1
                    Me.txtDescList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtDescList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtDescList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ' Exactly one of these twenty tests matches, binding the list to the
                    ' BatchDescription source for this column, so they must stay in step with the
                    ' GrdTag_Desc constants.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_1
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_2
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_3
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_4
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_5
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_6
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_7
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_8
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_9
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_10
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_11
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_12
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_13
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_14
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_15
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_16
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_17
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_18
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_19
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then Me.txtDescList.ListLoadType = ListLoadType.BatchDescription_20
                    Me.txtDescList.Visible = True
                    Me.txtDescList.Focus()
                    ' After the seed is written, the space and backspace pair below replays
                    ' keystrokes through the list, as in the supplier branch.
                    Me.txtDescList.TextBox1.Text = e.KeyChar
                    Me.txtDescList.TextBox1.SelectionStart = 1
                    System.Windows.Forms.SendKeys.Send(" ")
                    System.Windows.Forms.SendKeys.Send("{backspace}")
                Else
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufactureName Then
                ' Manufacturer column: the same clear, place, focus, seed and replay sequence as
                ' the supplier list, using ListManufac.
                ListManufac.TextBox1.Text = ""
                ListManufac.TextBox1.SelectionStart = 1
                ListManufac.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListManufac.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListManufac.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListManufac.Visible = True
                ListManufac.Focus()
                ListManufac.TextBox1.Text = e.KeyChar
                ListManufac.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name Then
                ' The Name column uses txtName without clearing it; the seed assignment below
                ' replaces whatever text it held.
                txtName.TextBox1.SelectionStart = 1
                txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtName.Visible = True
                txtName.Focus()
                txtName.TextBox1.Text = e.KeyChar
                txtName.TextBox1.SelectionStart = 1
                ' Sets the form-level EnterKey_NotValid flag. The supplier, manufacturer and
                ' description branches leave this flag as it was.
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate Then
                ' Type 1 switches txtDateB to a month-year format and type 0 to plain date text.
                ' Any other value, and whichever property the chosen branch does not set, keep
                ' what the last date column applied, because txtDateB is shared.
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                    Me.txtDateB.TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
                    Me.txtDateB.TextELoadType = TextELoadType.DateText
                End If
                Me.txtDateB.TextBox1.SelectionStart = 1
                Me.txtDateB.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtDateB.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtDateB.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtDateB.Visible = True
                Me.txtDateB.Focus()
                ' The raw key is seeded with no digit check, unlike the description date branch.
                Me.txtDateB.TextBox1.Text = e.KeyChar
                Me.txtDateB.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DateWise Then
                Me.txtDateB.TextBox1.SelectionStart = 1
                Me.txtDateB.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtDateB.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtDateB.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtDateB.Visible = True
                Me.txtDateB.Focus()
                Me.txtDateB.TextBox1.Text = e.KeyChar
                Me.txtDateB.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate Then
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                    Me.txtDateB.TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
                    Me.txtDateB.TextELoadType = TextELoadType.DateText
                End If
                Me.txtDateB.TextBox1.SelectionStart = 1
                Me.txtDateB.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtDateB.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtDateB.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtDateB.Visible = True
                Me.txtDateB.Focus()
                Me.txtDateB.TextBox1.Text = e.KeyChar
                Me.txtDateB.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                ' Any key is seeded, digit or not, and Handled is not set; filtering is left to
                ' txtNumber itself.
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narr Then
                txtName.TextBox1.SelectionStart = 1
                txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtName.Visible = True
                txtName.Focus()
                txtName.TextBox1.Text = e.KeyChar
                txtName.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            Else

            End If

        End If
    End Sub

End Class
