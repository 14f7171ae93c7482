' Handles key presses on the bundle-sale parameter grid by opening an editor control over the
' current cell and seeding it with the typed character. For parameter lookups, BCN and batch
' columns, it first walks the grid rows and builds SQL IN-list fragments and condition strings
' from the values already entered. These are passed to MasterStuctures loaders, which fill the
' list box shown beneath the grid. Numeric columns share one number box, and parameter columns get
' either a free-text editor or a predefined-list editor, chosen by per-column settings in
' tmpParaSetting. Every cell value goes through SqlText before it is wrapped in single quotes, and
' the form-level ConfigParam is reloaded before each walk to decide which parameter positions are
' converted to master codes.
Imports GALRAZO
Partial Public Class frmBundleSaleParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key-press handler for the grid. The first branch runs a parameter lookup for an empty Param1
    ''' cell while the dropdown button reads "Disable Dropdown" and both BCN columns are hidden.
    ''' Otherwise the handler picks an editor by the current column index, and a column that matches
    ''' no branch gets no editor.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' All five tests must hold: the button caption, the current column being Param1, an empty
        ' Param1 cell (Len of its value is 0), and both BCN_Manual and BCN cells of the current
        ' row not visible.
        If cmdDropDown.Text = "Disable Dropdown" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param1).Value) = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN_Manual).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = False Then
            ' Each IN-list starts with two fixed entries. Because it is never empty, every later
            ' value can be appended with a leading comma.
            Dim tmpPara1 As String = "'-99999','-99999'"
            Dim tmpPara2 As String = "'-99999','-99999'"
            Dim tmpPara3 As String = "'-99999','-99999'"
            Dim tmpPara4 As String = "'-99999','-99999'"
            Dim tmpPara5 As String = "'-99999','-99999'"
            ' The starting condition has one "ParaN not in" clause per parameter, joined by "or".
            ' The opening parenthesis is on Para1 and the closing one on Para5, so the five
            ' clauses form one group.
            Dim tmpPara1Code As String = "(Para1 not in ('-99999','-99999')"
            Dim tmpPara2Code As String = " or Para2 not in ('-99999','-99999')"
            Dim tmpPara3Code As String = " or Para3 not in ('-99999','-99999')"
            Dim tmpPara4Code As String = " or Para4 not in ('-99999','-99999')"
            Dim tmpPara5Code As String = " or Para5 not in ('-99999','-99999'))"
            ' The joined starting clause is the base of the filter. Each walked row adds one more
            ' group to it, joined with " And ".
            Dim tmpParaStr As String = tmpPara1Code & tmpPara2Code & tmpPara3Code & tmpPara4Code & tmpPara5Code


            ' Rows are read in grid order. The walk stops at the first row whose Param1 cell
            ' compares equal to Nothing, so rows after it are ignored.
            For Each row As DataGridViewRow In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param1).Value = Nothing Then Exit For
                tmpPara1Code = "(Para1 not in (''"
                tmpPara2Code = " or Para2 not in (''"
                tmpPara3Code = " or Para3 not in (''"
                tmpPara4Code = " or Para4 not in (''"
                tmpPara5Code = " or Para5 not in (''"
                ' The configuration is reloaded on every row. It supplies SrNo and the Predefine1
                ' to Predefine5 flags for the current ItemGrpCode.
                ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
                ' SrNo bounds how many parameter positions, counted from Param1, are read from
                ' each row. A value of 0 skips the inner loop, and values above 5 add passes that
                ' match no branch.
                For i As Integer = 0 To ConfigParam.SrNo - 1
                    ' A position whose Predefine flag is 1 has its cell text converted to a code
                    ' by MasterParaName2Code, using that position number (1 to 5) and ItemGrpCode.
                    ' The code is then prefixed with '@#@#@#' in both the IN-list and the row
                    ' clause.
                    If i = 0 And ConfigParam.Predefine1 = 1 Then
                        tmpPara1 = tmpPara1 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)) & "'"
                        tmpPara1Code = "(Para1 not in ('@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)) & "'"
                    ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                        tmpPara2 = tmpPara2 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)) & "'"
                        tmpPara2Code = " or Para2 not in ('@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)) & "'"
                    ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                        tmpPara3 = tmpPara3 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)) & "'"
                        tmpPara3Code = " or Para3 not in ('@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)) & "'"
                    ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                        tmpPara4 = tmpPara4 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)) & "'"
                        tmpPara4Code = " or Para4 not in ('@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)) & "'"
                    ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                        tmpPara5 = tmpPara5 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)) & "'"
                        tmpPara5Code = " or Para5 not in ('@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)) & "'"
                    Else
                        ' A position without the Predefine flag uses the cell text itself, escaped
                        ' by SqlText.
                        If i = 0 Then
                            tmpPara1 = tmpPara1 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param1).Value) & "'"
                            ' The row clause is replaced, not appended to. So each row's group
                            ' tests only that row's own values, while the tmpParaN lists keep
                            ' growing across rows.
                            tmpPara1Code = "(Para1 not in ('" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param1).Value) & "'"
                        ElseIf i = 1 Then
                            tmpPara2 = tmpPara2 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param2).Value) & "'"
                            tmpPara2Code = " or Para2 not in ('" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param2).Value) & "'"
                        ElseIf i = 2 Then
                            tmpPara3 = tmpPara3 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param3).Value) & "'"
                            tmpPara3Code = " or Para3 not in ('" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param3).Value) & "'"
                        ElseIf i = 3 Then
                            tmpPara4 = tmpPara4 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param4).Value) & "'"
                            tmpPara4Code = " or Para4 not in ('" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param4).Value) & "'"
                        ElseIf i = 4 Then
                            tmpPara5 = tmpPara5 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param5).Value) & "'"
                            tmpPara5Code = " or Para5 not in ('" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param5).Value) & "'"
                        End If
                    End If
                Next
                ' After the inner loop, each of the five lists also gets the row's raw cell text
                ' and an empty literal, whatever SrNo is. For example, for a row with Param1 "Red"
                ' and SrNo 1 with no predefine, tmpPara1 grows from "'-99999','-99999'" to
                ' "'-99999','-99999','Red','Red',''".
                tmpPara1 = tmpPara1 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param1).Value) & "',''"
                tmpPara2 = tmpPara2 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param2).Value) & "',''"
                tmpPara3 = tmpPara3 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param3).Value) & "',''"
                tmpPara4 = tmpPara4 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param4).Value) & "',''"
                tmpPara5 = tmpPara5 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param5).Value) & "',''"

                ' This closes each clause with an empty literal and appends the row group.
                ' Continuing the "Red" example, it adds " And (Para1 not in ('Red','') or Para2
                ' not in ('','') or Para3 not in ('','') or Para4 not in ('','') or Para5 not in
                ' ('',''))".
                tmpParaStr = tmpParaStr & " And " & tmpPara1Code & ",'')" & tmpPara2Code & ",'')" & tmpPara3Code & ",'')" & tmpPara4Code & ",'')" & tmpPara5Code & ",''))"
            Next
            ' The whole chain of groups is wrapped in one outer pair of parentheses, so it can be
            ' passed on as a single condition.
            tmpParaStr = "( " & tmpParaStr & " )"
            ' The combined condition string goes in the first filter argument, and the Para2 to
            ' Para5 IN-lists follow it. The loader fills RefList for this item, voucher, unit,
            ' date, MCCode, BinCode and ItemGridSrno.
            MasterStuctures.LoadAdjustParameter(RefList, ItemCode, 3, tmpVchCode, MainUnit, tmpParaStr, tmpPara2, tmpPara3, tmpPara4, tmpPara5, Dated, False, MCCode, BinCode, ItemGridSrno)
            ' The lookup text box is cleared and then sized to match the current cell exactly.
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            ' GetCellDisplayRectangle gives coordinates relative to the grid. Adding the KpGridW1
            ' offset places the box over the cell in the coordinates of the grid wrapper's
            ' container. The same calculation positions every editor below.
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()
            ' The list opens 5 pixels under the lookup text box and spans the full width of the
            ' grid wrapper.
            RefList.Left = KpGridW1.Left
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width
            ' For a normal key, the list selects the first item that starts with the typed
            ' character. If no item matches, the key is replaced with Chr(0) before it seeds the
            ' text box.
            If e.KeyChar <> vbBack Then
                RefList.SelectedIndex = RefList.FindString(e.KeyChar)
                If RefList.SelectedIndex = -1 Then
                    e.KeyChar = Chr(0)
                End If
            Else
                RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
            End If
            ' The text box is seeded with the possibly replaced key. Setting SelectionStart to 1
            ' then puts the caret after that single character, so further typing continues from
            ' there.
            txtRefList.Text = e.KeyChar
            txtRefList.SelectionStart = 1
        Else
            ' Parameter columns open one of two editors, chosen by the settings string for that
            ' column. A setting other than 0 or 1 opens neither and falls through to the column
            ' checks below.
            If cmdDropDown.Text = "Enable Dropdown" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                Dim tmpParaVal() As String
                Dim ParaVal As Double
                ' The settings array is indexed by the offset from GrdTag_Param1, which relies on
                ' Param1 to Param5 occupying consecutive column indexes. Each entry has the form
                ' "<max length>@@@@@<mode>". For example, "20@@@@@0" gives a free-text editor
                ' limited to 20 characters.
                tmpParaVal = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                ParaVal = Val(tmpParaVal(1))
                ' Mode 0 opens the free-text editor in proper-case mode, placed over the cell at
                ' the cell's width.
                If ParaVal = 0 Then
                    txtParaOpen.TextLoadType = TextLoadType.ProperCase
                    ' The first field of the setting becomes the maximum text length. Val turns
                    ' the second field into the mode, and non-numeric text yields 0.
                    txtParaOpen.TextMaxLength = tmpParaVal(0)
                    txtParaOpen.TextBox1.SelectionStart = 1
                    txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaOpen.Visible = True
                    txtParaOpen.Focus()
                    txtParaOpen.TextBox1.Text = e.KeyChar
                    txtParaOpen.TextBox1.SelectionStart = 1
                ElseIf ParaVal = 1 Then
                    ' Mode 1 opens the predefined-value editor. Its text is cleared before the
                    ' control is positioned.
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ' The editor's list source follows the current column: Param1 to Param5 map to
                    ' Parameter1 to Parameter5.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    ' The predefined editor is focused and seeded with the typed key, with the
                    ' caret after it.
                    txtParaPredifine.TextBox1.Text = e.KeyChar
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    ' A space followed by a backspace is sent to the focused editor. Its text ends
                    ' up as the seeded key again, but it receives real keystrokes for whatever
                    ' keystroke handling it has.
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    ' Leaving here skips the numeric, BCN and batch checks for this key press.
                    Exit Sub
                End If
            End If
            ' MRP, prices, amount, markup, discount, sale prices and quantities all reuse the
            ' single txtNumber editor. Each is positioned over its cell and seeded with the key
            ' the same way.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                ' The form-level EnterKey_NotValid flag is set to True each time the number editor
                ' opens for a column.
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPrice Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then
                txtNumber.TextBox1.SelectionStart = 1
                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtNumber.Visible = True
                txtNumber.Focus()
                txtNumber.TextBox1.Text = e.KeyChar
                txtNumber.TextBox1.SelectionStart = 1
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Then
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
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual Then
                ' As in the first branch, every list starts with two fixed entries, so each
                ' appended value can start with a comma.
                Dim tmpPara1 As String = "'-99999','-99999'"
                Dim tmpPara2 As String = "'-99999','-99999'"
                Dim tmpPara3 As String = "'-99999','-99999'"
                Dim tmpPara4 As String = "'-99999','-99999'"
                Dim tmpPara5 As String = "'-99999','-99999'"
                Dim tmpBCN As String = "'-99999','-99999'"
                ' MRP values are numbers, so this list is built without quotes around its entries.
                Dim tmpMRP As String = "-99999,-99999"
                ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
                For Each row As DataGridViewRow In KpGridW1.Grid.Rows
                    ' The walk stops at the first row where both the manual and the plain BCN
                    ' cells compare equal to Nothing.
                    If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_BCN_Manual).Value = Nothing And KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_BCN).Value = Nothing Then Exit For
                    tmpBCN = tmpBCN & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_BCN_Manual).Value) & "'"
                    ' The MRP cell value is concatenated as it stands, with no quoting and no
                    ' SqlText escaping.
                    tmpMRP = tmpMRP & "," & KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_MRP).Value & ""
                    ' Unlike the first branch, each row adds one entry per position below SrNo and
                    ' nothing more. There are no raw-value or empty-literal extras.
                    For i As Integer = 0 To ConfigParam.SrNo - 1
                        If i = 0 And ConfigParam.Predefine1 = 1 Then
                            tmpPara1 = tmpPara1 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)) & "'"
                        ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                            tmpPara2 = tmpPara2 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)) & "'"
                        ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                            tmpPara3 = tmpPara3 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)) & "'"
                        ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                            tmpPara4 = tmpPara4 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)) & "'"
                        ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                            tmpPara5 = tmpPara5 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)) & "'"
                        Else
                            If i = 0 Then
                                tmpPara1 = tmpPara1 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param1).Value) & "'"
                            ElseIf i = 1 Then
                                tmpPara2 = tmpPara2 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param2).Value) & "'"
                            ElseIf i = 2 Then
                                tmpPara3 = tmpPara3 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param3).Value) & "'"
                            ElseIf i = 3 Then
                                tmpPara4 = tmpPara4 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param4).Value) & "'"
                            ElseIf i = 4 Then
                                tmpPara5 = tmpPara5 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param5).Value) & "'"
                            End If
                        End If
                    Next
                Next
                ' The loader fills RefListBCN from these lists, together with VchSalePriceOption,
                ' MCCode and BinCode. There is no combined condition string in this call.
                MasterStuctures.LoadAdjustBCN(RefListBCN, ItemCode, 3, tmpVchCode, MainUnit, tmpBCN, tmpPara1, tmpPara2, tmpPara3, tmpPara4, tmpPara5, tmpMRP, Dated, False, VchSalePriceOption, MCCode, BinCode)
                txtRefListBCN.Text = ""
                txtRefListBCN.SelectionStart = 1
                txtRefListBCN.Visible = True
                txtRefListBCN.Size = KpGridW1.Grid.CurrentCell.Size
                txtRefListBCN.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefListBCN.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefListBCN.Focus()
                txtRefListBCN.Text = e.KeyChar
                txtRefListBCN.SelectionStart = 1
                ' The BCN list opens 5 pixels under its text box at full grid width, the same
                ' layout as RefList.
                RefListBCN.Left = KpGridW1.Left
                RefListBCN.Top = txtRefListBCN.Top + txtRefListBCN.Height + 5
                RefListBCN.Visible = True
                RefListBCN.Width = KpGridW1.Width

                ' Key matching follows the same rule as the first branch. An unmatched key becomes
                ' Chr(0), and backspace searches the box's current text.
                If e.KeyChar <> vbBack Then
                    RefListBCN.SelectedIndex = RefListBCN.FindString(e.KeyChar)
                    If RefListBCN.SelectedIndex = -1 Then
                        e.KeyChar = Chr(0)
                    End If
                Else
                    RefListBCN.SelectedIndex = RefListBCN.FindString(txtRefListBCN.Text)
                End If
                txtRefListBCN.Text = e.KeyChar
                txtRefListBCN.SelectionStart = 1
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch Then
                ' The batch column follows the same pattern as the BCN branch, but collects batch
                ' values instead of BCN values.
                Dim tmpPara1 As String = "'-99999','-99999'"
                Dim tmpPara2 As String = "'-99999','-99999'"
                Dim tmpPara3 As String = "'-99999','-99999'"
                Dim tmpPara4 As String = "'-99999','-99999'"
                Dim tmpPara5 As String = "'-99999','-99999'"
                Dim tmpBatch As String = "'-99999','-99999'"
                Dim tmpMRP As String = "-99999,-99999"
                ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
                For Each row As DataGridViewRow In KpGridW1.Grid.Rows
                    ' The walk stops at the first row whose Batch cell compares equal to Nothing.
                    If KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Batch).Value = Nothing Then Exit For
                    ' Each batch value is escaped and quoted as a list entry, and the same row's
                    ' MRP is added to the numeric list.
                    tmpBatch = tmpBatch & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Batch).Value) & "'"
                    tmpMRP = tmpMRP & "," & KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_MRP).Value & ""
                    For i As Integer = 0 To ConfigParam.SrNo - 1
                        If i = 0 And ConfigParam.Predefine1 = 1 Then
                            tmpPara1 = tmpPara1 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)) & "'"
                        ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                            tmpPara2 = tmpPara2 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)) & "'"
                        ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                            tmpPara3 = tmpPara3 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)) & "'"
                        ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                            tmpPara4 = tmpPara4 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)) & "'"
                        ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                            tmpPara5 = tmpPara5 & ",'@#@#@#" & SqlText(C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)) & "'"
                        Else
                            If i = 0 Then
                                tmpPara1 = tmpPara1 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param1).Value) & "'"
                            ElseIf i = 1 Then
                                tmpPara2 = tmpPara2 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param2).Value) & "'"
                            ElseIf i = 2 Then
                                tmpPara3 = tmpPara3 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param3).Value) & "'"
                            ElseIf i = 3 Then
                                tmpPara4 = tmpPara4 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param4).Value) & "'"
                            ElseIf i = 4 Then
                                tmpPara5 = tmpPara5 & ",'" & SqlText(KpGridW1.Grid.Rows(row.Index).Cells(GrdTag_Param5).Value) & "'"
                            End If
                        End If
                    Next
                Next
                ' The loader fills RefListBatch using the batch, parameter and MRP lists, along
                ' with VchSalePriceOption, MCCode and BinCode.
                MasterStuctures.LoadAdjustParaBatch(RefListBatch, ItemCode, 3, tmpVchCode, MainUnit, tmpBatch, tmpPara1, tmpPara2, tmpPara3, tmpPara4, tmpPara5, tmpMRP, Dated, False, VchSalePriceOption, MCCode, BinCode)
                txtRefListBatch.Text = ""
                txtRefListBatch.SelectionStart = 1
                txtRefListBatch.Visible = True
                txtRefListBatch.Size = KpGridW1.Grid.CurrentCell.Size
                txtRefListBatch.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefListBatch.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefListBatch.Focus()
                txtRefListBatch.Text = e.KeyChar
                txtRefListBatch.SelectionStart = 1
                RefListBatch.Left = KpGridW1.Left
                RefListBatch.Top = txtRefListBatch.Top + txtRefListBatch.Height + 5
                RefListBatch.Visible = True
                RefListBatch.Width = KpGridW1.Width

                ' For a normal key, the batch list selects the first item starting with that
                ' character, and the key becomes Chr(0) if none matches. For backspace, it
                ' searches the box's text instead.
                If e.KeyChar <> vbBack Then
                    RefListBatch.SelectedIndex = RefListBatch.FindString(e.KeyChar)
                    If RefListBatch.SelectedIndex = -1 Then
                        e.KeyChar = Chr(0)
                    End If
                Else
                    RefListBatch.SelectedIndex = RefListBatch.FindString(txtRefListBatch.Text)
                End If
                txtRefListBatch.Text = e.KeyChar
                txtRefListBatch.SelectionStart = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts a cell value to text with Convert.ToString, which gives an empty string for
    ''' Nothing. It then doubles every apostrophe so the value can sit inside a single-quoted SQL
    ''' literal. For example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Replace(System.Convert.ToString(value), "'", "''")
    End Function

End Class
