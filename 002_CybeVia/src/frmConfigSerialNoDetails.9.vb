' Lets the user edit the serial-number grid in place. A key typed on a grid cell opens a floating
' editor control laid over that cell, seeded with the typed character. Which editor opens, and how
' it behaves, depends on the column and, for the twenty description columns, on a per-column
' setting string in tmpDesSetting. The editors' KeyDown handlers write the value back into the
' cell on Enter. They then move the current cell to the next visible column, to the first cell of
' the next row, or to the save button. The handlers share state with the rest of the form through
' the EnterKey_NotValid and DateInValidate_Control flags.
Partial Public Class frmConfigSerialNoDetails
    Inherits System.Windows.Forms.Form

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' A Tab keystroke (ASCII 9) matches this branch, which does nothing, so the handler falls
        ' through to its end without opening any editor.
        If Asc(e.KeyChar) = 9 Then

        ElseIf Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter Or Asc(e.KeyChar) = System.Windows.Forms.Keys.Escape Then
            ' Enter and Escape reach here and leave the handler, so navigation and cancel keys
            ' never open an editor.
            Exit Sub


        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Supplier Then
            ' The text is cleared first so the supplier list does not show a value left over from
            ' a previous cell before the typed key is written in below.
            ListSupplier.TextBox1.Text = ""
            ListSupplier.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle gives the cell's position inside the grid, so the grid's own
            ' Left and Top are added to place the editor over the cell on the form. The same
            ' three-step placement is repeated for every editor below.
            ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListSupplier.Visible = True
            ' Focus must move to the list before its text is set, so that the typed character
            ' lands in the control the user continues typing into.
            ListSupplier.Focus()
            ListSupplier.TextBox1.Text = e.KeyChar
            ListSupplier.TextBox1.SelectionStart = 1
            ' A space followed by a backspace is queued to the now-focused list, so the list
            ' receives real keystroke events while its text ends up as just the seeded character.
            System.Windows.Forms.SendKeys.Send(" ")
            System.Windows.Forms.SendKeys.Send("{backspace}")

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SerialNum And (GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.PickSerialNoMC Or AutomaticSerial = False) Then
            txtSrNo.TextBox1.Text = ""
            txtSrNo.TextBox1.SelectionStart = 1

            txtSrNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtSrNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtSrNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtSrNo.Visible = True
            txtSrNo.Focus()
            txtSrNo.TextBox1.Text = e.KeyChar
            txtSrNo.TextBox1.SelectionStart = 1


        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 _
            Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then
            Dim tmpTempDesSetting() As String
            ' The lookup assumes the description columns are consecutive, so Desc1 reads entry 0
            ' and Desc3 reads entry 2. The entry is split on "@@@@@" into a type code (field 0), a
            ' list flag (field 1) and a decimal length (field 2). For example, "1@@@@@False@@@@@3"
            ' opens a numeric editor with 3 decimals.
            tmpTempDesSetting = Split(tmpDesSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Desc1), "@@@@@")

            ' The string fields are compared with numbers and Booleans directly, relying on Visual
            ' Basic's implicit conversion of the split text.
            If tmpTempDesSetting(0) = 1 Then
                txtDesc.TextLoadType = TextLoadType.NumbericDeci
                txtDesc.TextDecimalLen = tmpTempDesSetting(2)
                txtDesc.TextBox1.SelectionStart = 1

                txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtDesc.Visible = True
                txtDesc.Focus()
                ' Only a digit is carried into the numeric editor. Any other first key is marked
                ' handled and the editor opens empty.
                If IsNumeric(e.KeyChar) Then
                    txtDesc.TextBox1.Text = e.KeyChar
                Else
                    e.Handled = True
                    txtDesc.TextBox1.Text = ""
                End If
                txtDesc.TextBox1.SelectionStart = 1

            ElseIf tmpTempDesSetting(0) = 2 Then
                ' Type 2 opens the editor as a dd-mm date that accepts any year.
                txtDesc.TextLoadType = TextLoadType.DateDDMMText
                txtDesc.TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
                txtDesc.TextBox1.SelectionStart = 1

                txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtDesc.TextBox1.Text = "01-04-2018"
                txtDesc.Visible = True
                txtDesc.Focus()
                ' As in the numeric case, only a digit starts the date text, and any other key
                ' leaves the date editor empty.
                If IsNumeric(e.KeyChar) Then
                    txtDesc.TextBox1.Text = e.KeyChar
                Else
                    e.Handled = True
                    txtDesc.TextBox1.Text = ""
                End If
                txtDesc.TextBox1.SelectionStart = 1

            ElseIf tmpTempDesSetting(0) = 3 Then
                ' Type 3 is a yes/no field.
                txtDesc.TextLoadType = TextLoadType.YesNo
                txtDesc.TextBox1.SelectionStart = 1

                txtDesc.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDesc.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDesc.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtDesc.Visible = True
                txtDesc.Focus()
                ' Typing y or n gives "Y" or "N". Any other key is swallowed and the field
                ' defaults to "N", so the editor never opens blank.
                If UCase(e.KeyChar) = "Y" Or UCase(e.KeyChar) = "N" Then
                    txtDesc.TextBox1.Text = UCase(e.KeyChar)
                Else
                    e.Handled = True
                    txtDesc.TextBox1.Text = "N"
                End If
                txtDesc.TextBox1.SelectionStart = 1

            ElseIf tmpTempDesSetting(0) = 0 And tmpTempDesSetting(1) = False Then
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

            ElseIf tmpTempDesSetting(0) = 0 Or tmpTempDesSetting(1) = True Then
                txtDescList.TextBox1.Text = ""
                txtDescList.TextBox1.SelectionStart = 1

                txtDescList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtDescList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtDescList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                ' Each description column has its own list source, chosen by column. Exactly one
                ' of these twenty tests matches, because the outer condition already limited the
                ' column to Desc1 through Desc20.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc1 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_1
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc2 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_2
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc3 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_3
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc4 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_4
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc5 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_5
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc6 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_6
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc7 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_7
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc8 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_8
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc9 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_9
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc10 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_10
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc11 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_11
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc12 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_12
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc13 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_13
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc14 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_14
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc15 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_15
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc16 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_16
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc17 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_17
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc18 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_18
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc19 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_19
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Desc20 Then
                    txtDescList.ListLoadType = ListLoadType.SerialDescription_20
                End If


                txtDescList.Visible = True
                txtDescList.Focus()
                txtDescList.TextBox1.Text = e.KeyChar
                txtDescList.TextBox1.SelectionStart = 1
                ' The same space-then-backspace pair used for the supplier list is sent here, so
                ' the description list sees keystrokes after being seeded.
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
            Else
                ' Setting strings whose type code and list flag match none of the branches above
                ' leave the cell without an editor.
                Exit Sub
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SerialDate Then
            txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
            txtDate.TextBox1.SelectionStart = 1

            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()

            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1

            ' EnterKey_NotValid is raised when the date editor opens. The numeric editor's Enter
            ' handler raises it too.
            EnterKey_NotValid = True
        Else

            Exit Sub
        End If


    End Sub


    ''' <summary>
    ''' Commits the date editor on Enter and moves the grid's current cell on.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim prevColumn As Integer
        Dim m As Integer
        prevColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
        ' Scans right for the first visible cell in the current row. If one is found, prevColumn
        ' becomes its index. If none is found, prevColumn stays equal to the current column and m
        ' ends one past the last index.
        For m = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(m).Visible = True Then
                prevColumn = m
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            ' The flag is cleared before the value is written, so the check after DoEvents stops
            ' navigation only if it was set again during the write or the events it triggers.
            DateInValidate_Control = False
            txtDate.Visible = False

            ' The current cell is reassigned to itself and the grid refocused before the value is
            ' stored, so the write goes to the cell the editor was covering.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Focus()
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            ' DoEvents lets pending messages for the cell write run now, so their effect on
            ' DateInValidate_Control is visible to the check below.
            Application.DoEvents()

            If DateInValidate_Control = True Then
                Exit Sub
            End If
            ' Column 85 is handled apart from the others. From column 10 with column 12 the next
            ' visible one, prevColumn is 12 and the cell moves to column 12. From column 85 with
            ' 87 visible, the second clause moves to 87. From column 85 with nothing visible to
            ' its right, both clauses fail and the Else branch wraps to the next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> prevColumn And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = 85)) Or (prevColumn > 85 And KpGridW1.Grid.CurrentCell.ColumnIndex <> prevColumn) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(m)
                KpGridW1.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = prevColumn And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Then
                Exit Sub
            Else
                ' Only column 85 with no visible column after it reaches here, and moves to column
                ' 0 of the following row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Commits the shared numeric editor on Enter, filling companion price cells and moving the
    ''' current cell on. Escape returns without writing anything back to the grid.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim prevColumn As Integer
        Dim m As Integer
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Exit Sub
        End If



        If e.KeyCode = Keys.Enter Then
            ' The Enter key is suppressed so it is not passed on to the text box after the value
            ' has been committed here.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            prevColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' This is the same scan for the next visible column as in the date handler, run only
            ' once Enter is confirmed.
            For m = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(m).Visible = True Then
                    prevColumn = m
                    Exit For
                End If
            Next
            ' Empty or non-numeric text such as "abc" gives Val of 0, so it is stored as "0.00"
            ' rather than being left blank.
            If Val(txtNumber.TextBox1.Text) = 0 Then

                txtNumber.TextBox1.Text = "0.00"
            End If
            ' The text is passed to KPQuantityFormat with an argument of 2 before being written
            ' into the cell.
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, 2)
            ' Entering the first sale price copies it into the second and third sale price cells,
            ' overwriting whatever they held.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
            End If
            ' This is the same column-85 navigation rule as in the date handler, but the fallbacks
            ' differ. When no visible column follows, the editor goes to the save button on the
            ' last row and to the next row's first cell otherwise, instead of staying put.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> prevColumn And Not (KpGridW1.Grid.CurrentCell.ColumnIndex = 85)) Or (prevColumn > 85 And KpGridW1.Grid.CurrentCell.ColumnIndex <> prevColumn) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(m)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                ' On the last row of the grid there is no next row to move to, so focus goes to
                ' the save button.
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If


    End Sub
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        ' The numeric editor is hidden whenever it loses focus, whether or not Enter committed its
        ' text. A value abandoned with Escape or a mouse click is never written to the grid.
        txtNumber.Visible = False
    End Sub


    Private Sub txtSrNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSrNo.Load

    End Sub

End Class
