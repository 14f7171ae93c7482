' Turns a key pressed on a grid cell into in-place editing. The current column picks one of
' several overlay controls: a date box, a name box, the supplier list, a parameter text box or
' predefined list, a number box, or a lot/narration box. That control is moved over the cell,
' shown, focused and seeded with the typed character. The overlay controls are single form-level
' instances shared by several columns, so settings made for one column (date bounds, date format,
' load type, max length) stay in place until another branch sets them again. Flags such as
' EnterKey_NotValid and EnterKey_GridList are only set here, for other handlers of the form to act
' on. For the five parameter columns, per-column settings held in tmpParaSetting decide between
' free text and a predefined list.
Imports System.Data.SqlClient
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

#Region "Form Events"
    ''' <summary>
    ''' Raised for a key press on a grid cell. Branches on the current cell's column index, so each
    ''' GrdTag_ column constant must be distinct, or only the first matching branch runs. Every
    ''' branch that opens an editor follows the same order: position it over the cell, make it
    ''' visible, focus it, then put the typed character in its text box. Focus must come before the
    ''' text is set so that the caret placement lands in the control the user will type into.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate Then
            ' Both date bounds are built from the form's Dated value. The manufacture branch does
            ' not reset TextLoadDateType, so a DateAnyYear setting left by the expiry branch
            ' carries over to this column.
            txtDate.TextDateBefore = New Date(Now.ToString(Year(Dated).ToString), Month(Dated).ToString, Dated.Day)
            txtDate.TextDateEnd = New Date(Now.ToString(Year(Dated).ToString), "04", "01")
            ' A BatchManufactureFormat of 1 selects month-name style and 0 selects day-month-year.
            ' Any other value leaves whatever format txtDate last had, because the control is
            ' shared with the expiry and date columns.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 1 Then
                txtDate.TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                txtDate.TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY
            End If
            ' Selection is set again after the text is replaced below. The later assignment is the
            ' one that leaves the caret after the single seeded character.
            txtDate.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle is relative to the grid's client area, so the grid's own
            ' Left and Top are added to place the editor in the grid's parent. For example, a cell
            ' at Left 120 in a grid at Left 15 puts the editor at Left 135. Only the width is
            ' matched to the cell; the height is left as the control's own.
            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            ' Seeds the editor with the key that started the edit, so the first character typed on
            ' the grid is not lost when focus moves.
            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
            ' Only this branch marks the key as handled, which stops the grid from processing the
            ' same character itself. It is also the only branch that sets EnterKey_GridList.
            e.Handled = True
            EnterKey_GridList = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch_Manual Then
            txtName.TextBox1.SelectionStart = 1
            txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtName.Visible = True
            txtName.Focus()
            txtName.TextBox1.Text = e.KeyChar
            txtName.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate Then
            ' DateAnyYear is set only here, and it stays on the shared txtDate afterwards,
            ' including for later manufacture-date edits.
            txtDate.TextLoadDateType = TextELoadDateType.DateAnyYear
            txtDate.TextDateBefore = New Date(Now.ToString(Year(Dated).ToString), Month(Dated).ToString, Dated.Day)
            ' The expiry end bound uses a fixed far-future year, so expiry dates may lie well
            ' beyond the current year while the start bound still comes from Dated.
            txtDate.TextDateEnd = New Date(Now.ToString("2099"), "04", "01")
            ' Uses BatchExpiryDateFormat, with the same 1 and 0 meanings as the manufacture
            ' format. Other values keep the previous format.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat = 1 Then
                txtDate.TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat = 0 Then
                txtDate.TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY
            End If
            txtDate.TextBox1.SelectionStart = 1
            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
            ' The supplier list is cleared first, so no text from an earlier row remains before
            ' the typed key is inserted.
            ListSupplier.TextBox1.Text = ""
            ListSupplier.TextBox1.SelectionStart = 1
            ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListSupplier.Visible = True
            ListSupplier.Focus()
            ListSupplier.TextBox1.Text = e.KeyChar
            ListSupplier.TextBox1.SelectionStart = 1
            ' Sending a space and then a backspace leaves the text unchanged but delivers real key
            ' events to the focused list. This lets its typing-driven behaviour run on the seeded
            ' character. This branch sets no EnterKey flag.
            System.Windows.Forms.SendKeys.Send(" ")
            System.Windows.Forms.SendKeys.Send("{backspace}")
        Else
            ' Covers all five parameter columns. The setting used is found by each column's offset
            ' from GrdTag_Param1, so tmpParaSetting must have an entry at every such offset.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                Dim tmpval() As String
                ' Each setting has the form length, separator, type. For example, "25@@@@@0"
                ' splits into "25" and "0", which gives a free-text editor limited to 25
                ' characters. An entry without the separator yields a single element, and reading
                ' tmpval(1) then raises an index error.
                tmpval = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                ' Val returns 0 for non-numeric text, so an unreadable type falls into the
                ' free-text case. A type other than 0 or 1 opens no editor, because the numeric
                ' and text column checks below do not match parameter columns.
                Select Case Val(tmpval(1))
                    Case 0
                        ' ProperCase and the max length are reapplied on every use, since
                        ' txtParaOpen is shared by all five parameter columns.
                        txtParaOpen.TextLoadType = TextLoadType.ProperCase
                        txtParaOpen.TextMaxLength = tmpval(0)
                        txtParaOpen.TextBox1.SelectionStart = 1
                        txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaOpen.Visible = True
                        txtParaOpen.Focus()
                        txtParaOpen.TextBox1.Text = e.KeyChar
                        txtParaOpen.TextBox1.SelectionStart = 1
                    ' Type 1 opens the predefined-value list. Its text is cleared before the key
                    ' is seeded, as with the supplier list.
                    Case 1
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        ' Exactly one of these checks matches, telling the shared list which
                        ' parameter's values to load. The ListLoadType from the previous parameter
                        ' column is otherwise kept.
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                            txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                            txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                            txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                            txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                        End If
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                            txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                        End If
                        ' The item group code is passed to the list so its values can be scoped to
                        ' the current item group.
                        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.Text = e.KeyChar
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        ' The same space-then-backspace pair as the supplier list, giving the list
                        ' key events for the seeded character.
                        System.Windows.Forms.SendKeys.Send(" ")
                        System.Windows.Forms.SendKeys.Send("{backspace}")
                        ' Leaves at once so nothing below runs for a list parameter. The free-text
                        ' case has no exit, but none of the later column checks match a parameter
                        ' column, so it reaches the end with no further effect.
                        Exit Sub
                End Select
            End If
            ' MRP, the three sale prices, the main, alternate and sub quantities, and the amount
            ' all share the single txtNumber editor. Each branch differs only in which column it
            ' is positioned over.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNumber Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingNo Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSNNo Then
                txtLotNarration.TextBox1.SelectionStart = 1
                txtLotNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtLotNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtLotNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtLotNarration.Visible = True
                txtLotNarration.Focus()
                txtLotNarration.TextBox1.Text = e.KeyChar
                txtLotNarration.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN And tmpModeBarcodeSemi = True) Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then
                txtLotNarration.TextBox1.SelectionStart = 1
                txtLotNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtLotNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtLotNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtLotNarration.Visible = True
                txtLotNarration.Focus()
                txtLotNarration.TextBox1.Text = e.KeyChar
                txtLotNarration.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Date) Then
                txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
                txtDate.TextBox1.SelectionStart = 1
                txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDate.Visible = True
                txtDate.Focus()
                txtDate.TextBox1.Text = e.KeyChar
                txtDate.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True

            Else

            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Handles the grid's Load event with an empty body, so loading the grid triggers nothing in
    ''' this file.
    ''' </summary>
    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

End Class
