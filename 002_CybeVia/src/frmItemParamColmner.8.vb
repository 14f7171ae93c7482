' Turns a key press in a cell of KpGridW1's grid into an edit in a floating editor control placed
' over that cell. The RowColKeyPress handler reads the current column index and picks an editor by
' comparing it with the GrdTag_ column constants. Where a column needs it, the handler configures
' that editor from the global inventory settings or from ConfigParam. It then moves the editor
' onto the cell's rectangle, shows and focuses it, and seeds it with the typed character. Several
' columns share one editor instance (txtDate, txtNumber, txtLotNarration), so a property set for
' one column stays on that control until another branch assigns it again. EnterKey_NotValid and
' EnterKey_GridList are form-level fields that this handler sets for some columns and not for
' others.
Partial Class frmItemParamColmner
    Inherits System.Windows.Forms.Form

#Region "Code for Validation of Grid"
    ''' <summary>
    ''' Runs for each key press that KpGridW1 reports for a cell, and expects Grid.CurrentCell to be
    ''' set, since every test reads its ColumnIndex. The ElseIf chain stops at the first matching
    ''' column. A column that matches no branch opens no editor and leaves e untouched, so the grid
    ''' keeps the key.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' These two locals are filled only for the five top-level parameter columns, where they
        ' choose between the free-text editor and the predefined list and give the free-text
        ' length.
        Dim lMaxChrs, lTypeParam As Integer
        ' Manufacture-date column: the shared txtDate editor gets its date bounds from Dated and
        ' its display format from the global BatchManufactureFormat setting before it is shown.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate Then
            ' The start bound takes its month and day from Dated.
            txtDate.TextDateBefore = New Date(CInt(Now.ToString(Year(Dated).ToString)), CInt(Month(Dated).ToString), Dated.Day)
            ' The end bound is month 4, day 1 of the year built by the same expression as the line
            ' above; CInt("04") gives 4 and CInt("01") gives 1.
            txtDate.TextDateEnd = New Date(CInt(Now.ToString(Year(Dated).ToString)), CInt("04"), CInt("01"))

            ' A format of 1 selects DateMMMYYYY and 0 selects DateDDMMYYYY. Any other value
            ' assigns nothing, so txtDate keeps whatever format it last had, which may come from
            ' the expiry-date branch that shares the control.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 1 Then
                txtDate.TextLoadDateFormat = TextELoadDateFormat.DateMMMYYYY
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BatchManufactureFormat = 0 Then
                txtDate.TextLoadDateFormat = TextELoadDateFormat.DateDDMMYYYY
            End If
            txtDate.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle with cutOverflow False returns the whole cell rectangle in
            ' the grid's coordinates, and adding KpGridW1.Left and Top shifts it by KpGridW1's own
            ' position. For example, a cell at (120, 40) in a KpGridW1 placed at (10, 60) puts the
            ' editor at (130, 100). This lands on the cell when the editor shares KpGridW1's
            ' container and Grid sits at KpGridW1's origin.
            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ' Visible must come before Focus, because a hidden control cannot take focus. Focusing
            ' the editor makes the keys after this one go to it rather than to the grid.
            txtDate.Visible = True
            txtDate.Focus()
            ' Seeds the editor with the key that opened it, so the first keystroke becomes the
            ' start of the value. Assigning Text moves the caret back to 0, which is why
            ' SelectionStart is set to 1 again on the next line: the caret sits after that
            ' character and the next key appends to it.
            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1
            ' Of all the branches, only this one sets e.Handled, which stops the grid's own
            ' processing of the character, and only this one sets EnterKey_GridList. The other
            ' branches leave e as it came in.
            EnterKey_NotValid = True
            e.Handled = True
            EnterKey_GridList = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch Then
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
            ' TextLoadDateType is assigned only in this branch. Because the manufacture-date
            ' branch never assigns it, DateAnyYear stays on txtDate for any manufacture-date edit
            ' opened after an expiry-date edit.
            txtDate.TextLoadDateType = TextELoadDateType.DateAnyYear
            txtDate.TextDateBefore = New Date(CInt(Now.ToString(Year(Dated).ToString)), CInt(Month(Dated).ToString), Dated.Day)
            ' Now.ToString("2099") is a custom format string with no date specifiers, so it yields
            ' the literal text 2099, and the end bound becomes year 2099, month 4, day 1.
            txtDate.TextDateEnd = New Date(CInt(Now.ToString("2099")), CInt("04"), CInt("01"))

            ' Uses the same 1/0 mapping as the manufacture format, but reads
            ' BatchExpiryDateFormat; any other value keeps txtDate's previous format.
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
            ListSupplier.TextBox1.Text = ""
            ListSupplier.TextBox1.SelectionStart = 1
            ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListSupplier.Visible = True
            ListSupplier.Focus()
            ListSupplier.TextBox1.Text = e.KeyChar
            ListSupplier.TextBox1.SelectionStart = 1
            ' Sends a space and then a backspace to the focused ListSupplier. The space lands
            ' after the seeded character at caret 1 and the backspace removes it, so the text ends
            ' unchanged, but the list receives real keyboard input after its text was assigned in
            ' code.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or _
                                                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or _
                                                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5) Then
            ' The five top-level parameter columns map one to one onto ConfigParam's Predefine1..5
            ' and ParaMaxChr1..5. Example: a key in GrdTag_Param2 with Predefine2 = 1 reads
            ' ParaMaxChr2 into lMaxChrs and then opens txtParaPredifine with
            ' ListLoadType.Parameter2.
            lTypeParam = 0
            lMaxChrs = 0
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                lTypeParam = ConfigParam.Predefine1
                lMaxChrs = ConfigParam.ParaMaxChr1
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                lTypeParam = ConfigParam.Predefine2
                lMaxChrs = ConfigParam.ParaMaxChr2
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                lTypeParam = ConfigParam.Predefine3
                lMaxChrs = ConfigParam.ParaMaxChr3
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                lTypeParam = ConfigParam.Predefine4
                lMaxChrs = ConfigParam.ParaMaxChr4
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                lTypeParam = ConfigParam.Predefine5
                lMaxChrs = ConfigParam.ParaMaxChr5
            End If
            ' A type of 0 opens the free-text editor and a type of 1 opens the predefined list.
            ' Any other type opens nothing, and the key stays with the grid because e is not
            ' marked handled.
            If lTypeParam = 0 Then
                ' The text mode and the length are assigned on every open, because txtParaOpen is
                ' shared by all five parameter columns and each column's length comes from its own
                ' ConfigParam field.
                txtParaOpen.TextLoadType = TextLoadType.ProperCase
                txtParaOpen.TextMaxLength = lMaxChrs
                txtParaOpen.TextBox1.SelectionStart = 1
                txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaOpen.Visible = True
                txtParaOpen.Focus()
                txtParaOpen.TextBox1.Text = e.KeyChar
                txtParaOpen.TextBox1.SelectionStart = 1
            ElseIf lTypeParam = 1 Then
                ' The predefined list is cleared, and it receives both the parameter list to load
                ' and the form's current ItemGrpCode before it becomes visible and focused.
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ' The column picks the ListLoadType Parameter1..5 that matches the ConfigParam
                ' slot read above.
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
                txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.Text = e.KeyChar
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Applies the same space-then-backspace input as the supplier list, which leaves
                ' the seeded character as the only text.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            ' EnterKey_NotValid is set by the date, batch, number and text branches, but not by
            ' the supplier or top-level parameter branches, so its value after a key press depends
            ' on which column received the key.
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
            ' Sale prices 1 to 3 each repeat the MRP setup unchanged. A change to how these cells
            ' are edited has to be made in each of these branches and in the parameter and Amount
            ' branches below.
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
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_5 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_8 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_10 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1_15 Then
            ' The fifteen GrdTag_Param1_1..Param1_15 columns, and the matching groups for
            ' parameters 2 to 5 below, all open txtNumber exactly as the price columns do. VB's Or
            ' evaluates every comparison in these conditions, with no early stop.
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_5 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_8 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_10 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2_15 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_5 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_8 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_10 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3_15 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_5 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_8 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_10 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4_15 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_5 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_8 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_10 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5_15 Then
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
            ' The Amount column opens txtNumber like the price columns.
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNumber Or _
                KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_HSNNO Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingNo Then
            ' Manual barcode, narration, lot number, HSN number and tracking number all open the
            ' shared txtLotNarration editor. No per-column setting is applied first, so all five
            ' get the editor in whatever state it is already in.
            txtLotNarration.TextBox1.SelectionStart = 1
            txtLotNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtLotNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtLotNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtLotNarration.Visible = True
            txtLotNarration.Focus()
            txtLotNarration.TextBox1.Text = e.KeyChar
            txtLotNarration.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN And tmpModeBarcodeSemi = True) Or (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration) Then
            ' Because the branch above takes GrdTag_BCN_Manual and GrdTag_Narration first, a key
            ' reaches this branch only for GrdTag_BCN, and only while tmpModeBarcodeSemi is True.
            ' While it is False, a key in the BCN column opens no editor here.
            txtLotNarration.TextBox1.SelectionStart = 1
            txtLotNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtLotNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtLotNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtLotNarration.Visible = True
            txtLotNarration.Focus()
            txtLotNarration.TextBox1.Text = e.KeyChar
            txtLotNarration.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
    End Sub
#End Region


End Class
