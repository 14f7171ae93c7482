' Turns a keypress on a grid cell into editing that cell through a floating input control laid
' over it. The handler checks the current column index against the form's GrdTag_ column
' constants. It picks one of the shared editors (txtDate, txtName, ListSupplier, txtParaOpen,
' txtParaPredifine, txtNumber or txtLotNarration), sets it up from GlobalConstant.ConfInventoryVij
' or ConfigParam settings, and moves it onto the cell's display rectangle. It then shows and
' focuses the editor and puts the pressed key in as its first character, so typing carries on in
' the editor rather than in the grid. Most branches also set the form-level flag
' EnterKey_NotValid. Numeric columns can drop a minus key, depending on the voucher type and the
' return-voucher settings.
Imports BarcodeLib.Barcode
Imports BarcodeLib
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Math
Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form
#Region "Grid Events"
    ''' <summary>
    ''' Branches are tested in order, and only the first matching column branch runs. The editors
    ''' are form fields shared between columns, so any property a branch does not set keeps the
    ''' value it was last given by another branch or by other code on the form.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        ' Manufacture date column. BatchManufactureFormat picks the display format: 1 gives
        ' MMMYYYY and 0 gives DDMMYYYY. Any other value leaves txtDate with whatever format it
        ' already had.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate Then
            Me.txtDate.TextLoadDateType = TextELoadDateType.DateAnyYear
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 1 Then
                Me.txtDate.TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                Me.txtDate.TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY
            End If
            ' The caret is placed once before positioning and again after the text is replaced.
            ' Assigning Text resets the selection, so only the second assignment reliably leaves
            ' the caret after the seeded character.
            Me.txtDate.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle returns coordinates relative to the grid control, so
            ' KpGridW1.Left and Top are added to express them in the grid's parent. For example, a
            ' cell at Left 120 inside a grid whose Left is 10 puts the editor at 130. With
            ' cutOverflow False, the full cell size is used even when the cell is partly scrolled
            ' out of view.
            Me.txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtDate.Visible = True
            Me.txtDate.Focus()
            ' The editor is focused first and then given the pressed character as its whole text,
            ' so the key that started the edit becomes the first character of the new value.
            ' Pressing "5" on this column leaves "5" in the box with the caret after it.
            Me.txtDate.TextBox1.Text = e.KeyChar
            Me.txtDate.TextBox1.SelectionStart = 1
            ' Set in every branch that opens txtDate, txtName, txtNumber or txtLotNarration. The
            ' supplier list and predefined-parameter branches leave it untouched.
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch_Manual Then
            ' Manual batch column. It uses txtName with no format, length or list settings applied
            ' here.
            Me.txtName.TextBox1.SelectionStart = 1
            Me.txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtName.Visible = True
            Me.txtName.Focus()
            Me.txtName.TextBox1.Text = e.KeyChar
            Me.txtName.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate Then
            ' Expiry date column. The string arguments are converted implicitly to integers, which
            ' limits the accepted expiry dates to the range from the date held in Dated up to 1
            ' April 2099.
            Me.txtDate.TextDateBefore = New Date(Now.ToString(Year(Dated).ToString), Month(Dated).ToString, Dated.Day)
            Me.txtDate.TextDateEnd = New Date(Now.ToString("2099"), "04", "01")
            Me.txtDate.TextLoadDateType = TextELoadDateType.DateAnyYear
            ' Same format mapping as the manufacture date, driven by BatchExpiryDateFormat
            ' instead. Values other than 0 or 1 leave the previous format in place.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat = 1 Then
                Me.txtDate.TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchExpiryDateFormat = 0 Then
                Me.txtDate.TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY
            End If

            ' Positioning and seeding here follow the same steps as the manufacture date branch,
            ' reusing the same txtDate control.
            Me.txtDate.TextBox1.SelectionStart = 1
            Me.txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtDate.Visible = True
            Me.txtDate.Focus()
            Me.txtDate.TextBox1.Text = e.KeyChar
            Me.txtDate.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
            ' Supplier column. The list's text is cleared before the control is moved, and then
            ' reseeded with the pressed key after it is focused.
            Me.ListSupplier.TextBox1.Text = ""
            Me.ListSupplier.TextBox1.SelectionStart = 1
            Me.ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.ListSupplier.Visible = True
            Me.ListSupplier.Focus()
            Me.ListSupplier.TextBox1.Text = e.KeyChar
            Me.ListSupplier.TextBox1.SelectionStart = 1
            ' SendKeys queues a space followed by a backspace to the focused control. The visible
            ' text ends as the typed character, but the list control receives real keystrokes of
            ' its own. The keys only go to ListSupplier if it still has focus when they are
            ' processed, which is why Focus() is called before this point. This branch does not
            ' set EnterKey_NotValid.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then

                ' ParamType starts as Predefine1, and each of the five checks overwrites it only
                ' for its own column. Parameter column 3, for example, ends with
                ' ConfigParam.Predefine3. A value other than 0 or 1 opens neither editor.
                Dim ParamType As Integer = ConfigParam.Predefine1
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                    ParamType = ConfigParam.Predefine1
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                    ParamType = ConfigParam.Predefine2
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                    ParamType = ConfigParam.Predefine3
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                    ParamType = ConfigParam.Predefine4
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                    ParamType = ConfigParam.Predefine5
                End If
                ' The open-text editor is not followed by Exit Sub, so execution continues into
                ' the column checks below after it has been shown.
                If ParamType = 0 Then  'Open Text
                    Me.txtParaOpen.TextLoadType = TextLoadType.ProperCase

                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                        ' The maximum length comes from the ParaMaxChr setting that matches the
                        ' parameter column, so each of the five columns can have its own limit in
                        ' the same txtParaOpen control.
                        Me.txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr1
                    End If

                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                        Me.txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr2
                    End If

                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                        Me.txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr3
                    End If

                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                        Me.txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr4
                    End If

                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                        Me.txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr5
                    End If
                    ' Open-text parameters do not set EnterKey_NotValid, unlike the fixed text and
                    ' numeric columns.
                    Me.txtParaOpen.TextBox1.SelectionStart = 1
                    Me.txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    Me.txtParaOpen.Visible = True
                    Me.txtParaOpen.Focus()
                    Me.txtParaOpen.TextBox1.Text = e.KeyChar
                    Me.txtParaOpen.TextBox1.SelectionStart = 1

                ElseIf ParamType = 1 Then  'Predefine
                    ' Predefined parameter. The list is cleared, positioned and then told which
                    ' parameter list to load, all before it is made visible.
                    Me.txtParaPredifine.TextBox1.Text = ""
                    Me.txtParaPredifine.TextBox1.SelectionStart = 1
                    Me.txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                        ' Exactly one of these five checks matches a given parameter column, so
                        ' ListLoadType ends as the list for that column, from Parameter1 to
                        ' Parameter5.
                        Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                        Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                        Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                        Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                        Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                    End If
                    Me.txtParaPredifine.Visible = True
                    Me.txtParaPredifine.Focus()
                    Me.txtParaPredifine.TextBox1.Text = e.KeyChar
                    Me.txtParaPredifine.TextBox1.SelectionStart = 1
                    ' Same space-then-backspace keystroke pair as the supplier list, sent to the
                    ' now-focused predefined list.
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    ' Leaves the handler so none of the later column checks can reopen a different
                    ' editor over this cell.
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then

                ' Numeric price-type columns accept no negative entry. A key whose code equals
                ' Keys.Subtract or "-" returns before any editor opens, so the cell is left
                ' unedited.
                If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then
                    Exit Sub
                End If
                ' All numeric columns share txtNumber, so its placement is recomputed from the
                ' current cell every time.
                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                ' The pressed digit or decimal point becomes the first character of the number
                ' being entered.
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then
                ' Same negative-entry guard as the MRP column, applied to the price column.
                If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub

                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then
                ' Same negative-entry guard and txtNumber setup, applied to the amount column.
                If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub

                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPrice Then
                ' List price follows the same rule: no leading minus, same shared numeric editor.
                If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub

                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then
                ' Markup follows the same rule: a minus key returns without opening the editor.
                If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub

                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Then
                ' Discount follows the same rule. A minus key is dropped, so a discount cannot be
                ' typed as negative from this handler.
                If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                ' Sale price 1 follows the same rule as the other price columns.
                If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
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
                ' Sale price 2 follows the same rule as the other price columns.
                If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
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
                ' Sale price 3 follows the same rule as the other price columns.
                If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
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
                ' A minus sign is accepted in the main quantity only in two cases: Vchtype 9 with
                ' AllowSaleRetInSalesVch True, or Vchtype 2 with AllowPurcRetInPurVch True. For
                ' Vchtype 9 with the flag True, none of the three guards fires, and the editor
                ' opens showing "-". For Vchtype 9 with the flag False, the first guard returns.
                If Vchtype = 9 And GlobalConstant.ConfInventoryVij.AllowSaleRetInSalesVch = False Then
                    If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
                End If
                ' Purchase-type counterpart of the check above, using the purchase-return setting
                ' instead of the sales one.
                If Vchtype = 2 And GlobalConstant.ConfInventoryVij.AllowPurcRetInPurVch = False Then
                    If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
                End If
                ' Not binds looser than =, so this reads as Not (Vchtype = 2) And Not (Vchtype =
                ' 9). Every other voucher type rejects a minus here, for example Vchtype 5.
                If Not Vchtype = 2 And Not Vchtype = 9 Then
                    If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
                End If
                ' Once past the guards, the quantity editor is set up exactly like the price
                ' columns.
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
                ' Alternate quantity applies the same three voucher-type guards as the main
                ' quantity, so a negative value is allowed under exactly the same settings.
                If Vchtype = 9 And GlobalConstant.ConfInventoryVij.AllowSaleRetInSalesVch = False Then
                    If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
                End If
                If Vchtype = 2 And GlobalConstant.ConfInventoryVij.AllowPurcRetInPurVch = False Then
                    If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
                End If
                If Not Vchtype = 2 And Not Vchtype = 9 Then
                    If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
                End If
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
                ' Sub-quantity uses the same three guards again, so all three quantity columns
                ' accept or refuse negatives together.
                If Vchtype = 9 And GlobalConstant.ConfInventoryVij.AllowSaleRetInSalesVch = False Then
                    If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
                End If
                If Vchtype = 2 And GlobalConstant.ConfInventoryVij.AllowPurcRetInPurVch = False Then
                    If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
                End If
                If Not Vchtype = 2 And Not Vchtype = 9 Then
                    If Asc(e.KeyChar) = Keys.Subtract Or Asc(e.KeyChar) = Asc("-") Then Exit Sub
                End If
                Me.txtNumber.TextBox1.SelectionStart = 1
                Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNumber.Visible = True
                Me.txtNumber.Focus()
                Me.txtNumber.TextBox1.Text = e.KeyChar
                Me.txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Or _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNumber Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingNo Or _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSNNo Then
                ' Free-text columns (manual barcode, narration, lot number, tracking number and
                ' HSN) all share txtLotNarration. No length or case settings are applied here.
                Me.txtLotNarration.TextBox1.SelectionStart = 1
                Me.txtLotNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtLotNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtLotNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtLotNarration.Visible = True
                Me.txtLotNarration.Focus()
                Me.txtLotNarration.TextBox1.Text = e.KeyChar
                Me.txtLotNarration.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN And tmpModeBarcodeSemi = True Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Or _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then
                ' semiautomatic Barcode
                Me.txtLotNarration.TextBox1.SelectionStart = 1
                ' And binds tighter than Or, so the test reads (BCN And tmpModeBarcodeSemi) Or
                ' BCN_Manual Or Narration. Because the branch above already takes BCN_Manual and
                ' Narration, only the BCN column in semiautomatic mode reaches this editor.
                Me.txtLotNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtLotNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtLotNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtLotNarration.Visible = True
                Me.txtLotNarration.Focus()
                Me.txtLotNarration.TextBox1.Text = e.KeyChar
                Me.txtLotNarration.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Date Then
                ' Date column. No format or range is set here, so txtDate keeps the settings from
                ' the last date branch that configured it.
                Me.txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
                Me.txtDate.TextBox1.SelectionStart = 1
                Me.txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtDate.Visible = True
                Me.txtDate.Focus()
                ' The typed key replaces the text loaded from the cell, so entry starts afresh
                ' from that character.
                Me.txtDate.TextBox1.Text = e.KeyChar
                Me.txtDate.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            End If
        End If
    End Sub
#End Region

End Class
