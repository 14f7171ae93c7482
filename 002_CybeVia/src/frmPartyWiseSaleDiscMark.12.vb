' Lets the user fill the five parameter columns of grid KpGridW6 from predefined lists, driven by
' the grid's RowColEnter key event. Each parameter column has a setting string in tmpParaSetting,
' split on "@@@@@" into a width field and a type field. Only columns whose type field is 1 get
' list help. Enter on an empty such cell places the lookup control txtParaPredifine over that cell
' and gives it focus. F3 or Alt+C opens the frmParameterPreDefine dialog modally, whose pick comes
' back through the shared Master_F3 string, which is cleared before and after each use.
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The five Enter checks run first, and each one leaves the method once its overlay is shown.
    ''' The five F3/Alt+C checks follow. VB's And does not short-circuit, so every operand,
    ''' including the row and cell lookup, is evaluated even when the key is not Enter.
    ''' </summary>
    Private Sub KpGridW6_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW6.RowColEnter
        ' Len returns 0 for both an empty string and a Nothing cell value, so a never-edited cell
        ' counts as empty. A cell that already holds text gets no overlay on Enter.
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            ' The column's offset from GrdTag_Param1 picks its setting, so the first parameter
            ' column reads entry 0. Field 1 after the split is the type flag. A setting without
            ' the delimiter has no field 1, and indexing it throws.
            Dim sArr() As String = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            ' Val returns 0 for text that doesn't start with a number, so such a column counts as
            ' non-list. Enter then falls through to the F3 checks, which the same flag also gates.
            If Val(sArr(1)) = 1 Then '  list type

                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' The cell rectangle is relative to the grid, so adding the grid's Left and Top
                ' puts the overlay in form coordinates, right over the cell and at its width.
                ' Passing False asks for the whole cell rectangle rather than only its visible
                ' part.
                txtParaPredifine.Left = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Left + KpGridW6.Left
                txtParaPredifine.Top = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Top + KpGridW6.Top
                txtParaPredifine.Width = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Width

                ' The list is emptied before ListLoadType is switched, so the control starts with
                ' no items left over from another parameter column.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                ' The short sleep and DoEvents let pending window messages be processed before the
                ' overlay is shown and focused.
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Only this first column checks that the list has items before sending keys. The
                ' other four columns send them in every case.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    ' SendKeys goes to the focused control, so the overlay's textbox receives a
                    ' space and then a backspace. Its text ends empty again, but it has still
                    ' received typed input.
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                Application.DoEvents()
                ' Leaving here stops the F3 checks below from also running on the same keystroke.
                Exit Sub

            End If
        End If
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            ' The lookup is the same as for the first column, here at the second parameter
            ' column's offset from GrdTag_Param1.
            Dim sArr() As String = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(sArr(1)) = 1 Then '  list type

                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Left + KpGridW6.Left
                txtParaPredifine.Top = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Top + KpGridW6.Top
                txtParaPredifine.Width = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Width

                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Unlike the first column, the keys are sent whether or not the list has items,
                ' and no DoEvents follows.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Same steps as the second column, with ListLoadType.Parameter3.
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            Dim sArr() As String = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(sArr(1)) = 1 Then '  list type

                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Left + KpGridW6.Left
                txtParaPredifine.Top = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Top + KpGridW6.Top
                txtParaPredifine.Width = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Same steps as the second column, with ListLoadType.Parameter4.
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            Dim sArr() As String = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(sArr(1)) = 1 Then '  list type

                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Left + KpGridW6.Left
                txtParaPredifine.Top = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Top + KpGridW6.Top
                txtParaPredifine.Width = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Same steps as the second column, with ListLoadType.Parameter5.
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW6.Grid.Rows(KpGridW6.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            Dim sArr() As String = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(sArr(1)) = 1 Then '  list type

                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Left + KpGridW6.Left
                txtParaPredifine.Top = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Top + KpGridW6.Top
                txtParaPredifine.Width = KpGridW6.Grid.GetCellDisplayRectangle(KpGridW6.Grid.CurrentCell.ColumnIndex, KpGridW6.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' F3 or Alt+C opens the full selection dialog instead. Unlike Enter, this works whether or
        ' not the cell already holds a value.
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            Dim sArr() As String = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(sArr(1)) = 1 Then '  list type
                ' Master_F3 is emptied first, so a value left from an earlier pick can't be
                ' mistaken for this dialog's result.
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                ' ParameterSrno tells the dialog which parameter, 1 to 5, it serves, matching the
                ' column tested above.
                frmParameterPreDefine.ParameterSrno = 1
                sArr = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                ' Field 0 of the setting is passed as the maximum width. CInt throws if that field
                ' is not numeric.
                frmParameterPreDefine.ParaMaxWidthChr = CInt(sArr(0))
                ' ShowDialog blocks until the dialog closes, so Master_F3 is read only after the
                ' user has finished with it.
                frmParameterPreDefine.ShowDialog()
                ' The dialog is disposed as soon as it returns. Its result reaches this form only
                ' through Master_F3, read below.
                frmParameterPreDefine.Dispose()
                ' An empty Master_F3 means nothing was picked, and the cell keeps its current
                ' value.
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    ' The pick is written straight into the current cell. Master_F3 is then
                    ' cleared so it can't carry into the next lookup.
                    KpGridW6.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        End If
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            Dim sArr() As String = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(sArr(1)) = 1 Then '  list type
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                ' Same dialog flow as the first column, with ParameterSrno 2.
                frmParameterPreDefine.ParameterSrno = 2
                sArr = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = CInt(sArr(0))
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW6.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        End If
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            Dim sArr() As String = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(sArr(1)) = 1 Then '  list type
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                ' Same dialog flow as the first column, with ParameterSrno 3.
                frmParameterPreDefine.ParameterSrno = 3

                sArr = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = CInt(sArr(0))

                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW6.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        End If
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            Dim sArr() As String = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(sArr(1)) = 1 Then '  list type
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                ' Same dialog flow as the first column, with ParameterSrno 4.
                frmParameterPreDefine.ParameterSrno = 4
                sArr = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = CInt(sArr(0))
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW6.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        End If
        If KpGridW6.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            Dim sArr() As String = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(sArr(1)) = 1 Then '  list type
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                ' Same dialog flow as the first column, with ParameterSrno 5. This is the last
                ' check, so a pick written below ends the method.
                frmParameterPreDefine.ParameterSrno = 5

                sArr = Split(tmpParaSetting(KpGridW6.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = CInt(sArr(0))

                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                Else
                    KpGridW6.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        End If
    End Sub
End Class
