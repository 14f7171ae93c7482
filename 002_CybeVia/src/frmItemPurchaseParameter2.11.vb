' Turns a keystroke on a cell of the KpGridW1 grid into in-place editing: the handler picks an
' editor control by the current column index, lays it over that cell, focuses it and seeds it with
' the typed character. Date columns share txtDate, the batch column uses txtName, the supplier
' column ListSupplier, the five parameter columns txtParaOpen or txtParaPredifine according to
' ConfigParam, and text-like columns txtLotNarration, while price-like and unlisted columns get
' txtNumber. Each editor is one shared control, so settings written for one column stay on it
' until another branch overwrites them. Most branches also set CompInfo.EnterKey_NotValid to True
' once the editor is showing.
Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on a key press in a grid cell. The If/ElseIf chain compares the current column index
    ''' with the GrdTag_ column constants in order, and the first match wins, so putting a new
    ''' column test above an existing one changes which editor that column gets. The quantity
    ''' columns GrdTag_MainQty, GrdTag_AltQty and GrdTag_SubQty match no branch and get no editor
    ''' here. This method never sets e.Handled.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Receives the ConfigParam.PredefineN value for the parameter column being edited: 0 leads
        ' to the free-text editor, 1 to the list editor, and any other value to no editor.
        Dim CtrlPara As Integer
        Dim ListPara() As String
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate Then
            ' txtDate is shared by the manufacture, expiry and plain date columns, so its type,
            ' bounds and format are written here on every key press. Otherwise the values left by
            ' the last date column would still apply.
            txtDate.TextLoadDateType = TextELoadDateType.DateAnyYear

            ' Digits in a .NET custom date format string are copied as literal text. Now.ToString
            ' with Dated's year as the format therefore returns that year unchanged, and the lower
            ' bound becomes Dated's own year, month and day. For example, if Dated is 15 Aug 2023,
            ' the bound is 15 Aug 2023.
            txtDate.TextDateBefore = New Date(CInt(DateAndTime.Now.ToString(DateAndTime.Year(Dated).ToString)), CInt(DateAndTime.Month(Dated).ToString), Dated.Day)
            ' The upper bound is 1 April of the year taken from Dated by the same ToString step.
            ' With Dated in 2023 it is 1 Apr 2023.
            txtDate.TextDateEnd = New Date(CInt(DateAndTime.Now.ToString(DateAndTime.Year(Dated).ToString)), CInt("04"), CInt("01"))
            ' A setting of 1 selects DateMMMYYYY and 0 selects DateDDMMYYYY. Any other value
            ' leaves whatever format txtDate last had, possibly one set by the expiry branch.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 1 Then
                txtDate.TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                txtDate.TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY
            End If


            txtDate.TextBox1.SelectionStart = 1

            ' GetCellDisplayRectangle returns the cell's area relative to Grid, and False asks for
            ' the whole cell rather than only its visible part. Adding KpGridW1's Left and Top
            ' moves that area into the coordinates of KpGridW1's container, where the editor is
            ' placed. If the cell is scrolled fully out of view, the rectangle is empty, so the
            ' editor lands at KpGridW1's corner with zero width.
            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            ' The editor is shown and focused before it receives the pressed character, so that
            ' the next keys go to the editor instead of the grid cell.
            txtDate.Focus()
            ' KeyChar becomes a one-character string. Setting SelectionStart to 1 afterwards puts
            ' the caret after it, so pressing 1 and then 5 leaves 15 rather than 51.
            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch Then
            ' The batch column uses txtName with no per-column setup, so txtName keeps whatever
            ' configuration it already has.
            txtName.TextBox1.SelectionStart = 1

            txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtName.Visible = True
            txtName.Focus()
            txtName.TextBox1.Text = e.KeyChar
            txtName.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate Then
            ' The lower bound is Dated's own day, the same as for manufacture. The upper bound is
            ' fixed, because the literal 2099 passes through ToString unchanged. For example,
            ' Dated 15 Aug 2023 gives a range from 15 Aug 2023 to 1 Apr 2099.
            txtDate.TextDateBefore = New Date(CInt(DateAndTime.Now.ToString(DateAndTime.Year(Dated).ToString)), CInt(DateAndTime.Month(Dated).ToString), Dated.Day)
            txtDate.TextDateEnd = New Date(CInt(DateAndTime.Now.ToString("2099")), CInt("04"), CInt("01"))

            txtDate.TextLoadDateType = TextELoadDateType.DateAnyYear
            ' Expiry reads its own setting, BatchExpiryDateFormat, with the same mapping: 1
            ' selects DateMMMYYYY and 0 selects DateDDMMYYYY. Other values keep the previous
            ' format of the shared txtDate.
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
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
            ' The supplier list is emptied before it is moved and focused. The typed key then
            ' becomes its only text further down.
            ListSupplier.TextBox1.Text = ""
            ListSupplier.TextBox1.SelectionStart = 1

            ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListSupplier.Visible = True
            ListSupplier.Focus()
            ListSupplier.TextBox1.Text = e.KeyChar
            ListSupplier.TextBox1.SelectionStart = 1

            ' SendKeys queues a space and then a backspace to the focused ListSupplier. Its text
            ' ends as the typed character alone, while the control still processes real keystrokes
            ' that its own key handling can react to. Unlike most branches, this one leaves
            ' CompInfo.EnterKey_NotValid unchanged.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
            ' CtrlPara starts from Predefine1, and each following If overwrites it for its own
            ' column. For example, GrdTag_Param3 ends with ConfigParam.Predefine3.
            CtrlPara = ConfigParam.Predefine1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                CtrlPara = ConfigParam.Predefine1
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                CtrlPara = ConfigParam.Predefine2
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                CtrlPara = ConfigParam.Predefine3
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                CtrlPara = ConfigParam.Predefine4
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                CtrlPara = ConfigParam.Predefine5
            End If
            ' The value in CtrlPara decides which editor, if any, opens. Neither parameter editor
            ' sets CompInfo.EnterKey_NotValid.
            If CtrlPara = 0 Then

                ' Free text is loaded in proper case and capped at the column's own ParaMaxChrN
                ' length. For example, GrdTag_Param2 takes ConfigParam.ParaMaxChr2. The cap is
                ' rewritten each time because txtParaOpen serves all five parameter columns.
                txtParaOpen.TextLoadType = TextLoadType.ProperCase

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr1
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr2
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr3
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr4
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr5
                End If
                txtParaOpen.TextBox1.SelectionStart = 1

                txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaOpen.Visible = True
                txtParaOpen.Focus()
                txtParaOpen.TextBox1.Text = e.KeyChar
                txtParaOpen.TextBox1.SelectionStart = 1
            ElseIf CtrlPara = 1 Then

                ' The list editor's text is cleared before the control is placed. The typed key
                ' replaces it further down.
                txtParaPredifine.TextBox1.Text = ""

                txtParaPredifine.TextBox1.SelectionStart = 1

                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ' ListLoadType picks which parameter's values the list offers, Parameter1 to
                ' Parameter5 matching the column. It is set before the control is made visible and
                ' focused.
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
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.Text = e.KeyChar
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' As with the supplier list, a space and a backspace are queued to the focused
                ' control. It processes keystrokes while its text ends as the typed character.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
            ' MRP, GrdPrice, GrdAmount, ListPrice, Markup, Discount and the three sale-price
            ' columns all reuse txtNumber with identical placement. No per-column setting is
            ' written to txtNumber in any of these branches.
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            ' Here the flag is set only after txtNumber is visible, focused and holding the typed
            ' key, the same order every number branch follows.
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPrice Then
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Then
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
            ' The sale-price branches differ from the other number branches only in the column
            ' constant they match.
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingNo Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNumber Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSNNo Then
            txtLotNarration.TextBox1.SelectionStart = 1

            txtLotNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtLotNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtLotNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtLotNarration.Visible = True
            txtLotNarration.Focus()
            txtLotNarration.TextBox1.Text = e.KeyChar
            txtLotNarration.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN And tmpModeBarcodeSemi) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration) Then
            txtLotNarration.TextBox1.SelectionStart = 1

            txtLotNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtLotNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtLotNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtLotNarration.Visible = True
            txtLotNarration.Focus()
            txtLotNarration.TextBox1.Text = e.KeyChar
            txtLotNarration.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN Then
            txtLotNarration.TextBox1.SelectionStart = 1

            txtLotNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtLotNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtLotNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtLotNarration.Visible = True
            txtLotNarration.Focus()
            txtLotNarration.TextBox1.Text = e.KeyChar
            txtLotNarration.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Date Then
            ' The plain date column reuses txtDate without setting its type, bounds or format. It
            ' runs with whatever the last manufacture or expiry key press left on txtDate.
            txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
            txtDate.TextBox1.SelectionStart = 1

            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            ' The text taken from the cell just above is replaced here by the typed key, so the
            ' editor starts from that key alone.
            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_MainQty And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_AltQty And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_SubQty Then
            ' For example, pressing 7 on such a cell shows txtNumber over the cell holding 7, with
            ' the caret at position 1.
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        End If
    End Sub

End Class
