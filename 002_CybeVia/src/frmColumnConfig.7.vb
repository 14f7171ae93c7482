' Keeps three display grids in step with three editor grids whose rows each describe one display
' column, holding its name in the first cell and its width in the second: KpGridV2 drives KpGridV1
' and lblGrd, KpGridV4 drives KpGridV3 and lblGrd1, and KpGridV6 drives KpGridV5 and lblGrd2. On
' each cell entry in an editor grid, its handler first moves the cursor. It goes from name to
' width, then to the next visible row's name, or to the paired width text box once no visible row
' remains below. The handler then copies the editor rows onto the display columns and calls the
' matching grdCal method to show the summed width of the visible columns. GrdType picks which
' count field (P_, B_ or S_ prefixed, each with Opn, In and Out variants) bounds both the copy and
' the sum; any other GrdType copies nothing and leaves the label at 0.
Partial Public Class frmColumnConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes into lblGrd1 the total width of the visible columns among the first P_In_tmpGrdIndex,
    ''' B_In_tmpGrdIndex or S_In_tmpGrdIndex columns of KpGridV3, picked by GrdType. Hidden columns
    ''' add nothing, and a zero count leaves the label at 0.
    ''' </summary>
    Private Sub grdCal1()
        lblGrd1.Text = 0
        If GrdType = "Parameter" Then
            For i = 0 To P_In_tmpGrdIndex - 1
                If KpGridV3.Grid.Columns(i).Visible = True Then
                    If KpGridV3.Grid.Columns(i).Visible = True Then
                        ' With a numeric operand, + adds numerically and the label text is read as
                        ' a number, so the text holds a running sum rather than joined digits:
                        ' visible widths 100 and 80 with a hidden 50 between them give 0, 100,
                        ' 180.
                        lblGrd1.Text = lblGrd1.Text + (KpGridV3.Grid.Columns(i).Width)
                    End If
                End If
            Next
        ElseIf GrdType = "Batch" Then
            For i = 0 To B_In_tmpGrdIndex - 1
                If KpGridV3.Grid.Columns(i).Visible = True Then
                    If KpGridV3.Grid.Columns(i).Visible = True Then
                        lblGrd1.Text = lblGrd1.Text + (KpGridV3.Grid.Columns(i).Width)
                    End If
                End If
            Next
        ElseIf GrdType = "SerialNo" Then
            For i = 0 To S_In_tmpGrdIndex - 1
                If KpGridV3.Grid.Columns(i).Visible = True Then
                    If KpGridV3.Grid.Columns(i).Visible = True Then
                        lblGrd1.Text = lblGrd1.Text + (KpGridV3.Grid.Columns(i).Width)
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same totalling as grdCal1, for KpGridV5 into lblGrd2, bounded by the Out count field that
    ''' matches GrdType.
    ''' </summary>
    Private Sub grdCal2()
        lblGrd2.Text = 0
        If GrdType = "Parameter" Then
            For i = 0 To P_Out_tmpGrdIndex - 1
                If KpGridV5.Grid.Columns(i).Visible = True Then
                    If KpGridV5.Grid.Columns(i).Visible = True Then
                        lblGrd2.Text = lblGrd2.Text + (KpGridV5.Grid.Columns(i).Width)
                    End If
                End If
            Next
        ElseIf GrdType = "Batch" Then
            For i = 0 To B_Out_tmpGrdIndex - 1
                If KpGridV5.Grid.Columns(i).Visible = True Then
                    If KpGridV5.Grid.Columns(i).Visible = True Then
                        lblGrd2.Text = lblGrd2.Text + (KpGridV5.Grid.Columns(i).Width)
                    End If
                End If
            Next
        ElseIf GrdType = "SerialNo" Then
            For i = 0 To S_Out_tmpGrdIndex - 1
                If KpGridV5.Grid.Columns(i).Visible = True Then
                    If KpGridV5.Grid.Columns(i).Visible = True Then
                        lblGrd2.Text = lblGrd2.Text + (KpGridV5.Grid.Columns(i).Width)
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same totalling for KpGridV1 into lblGrd, bounded by the Opn count field that matches
    ''' GrdType.
    ''' </summary>
    Private Sub grdCal()
        lblGrd.Text = 0
        If GrdType = "Parameter" Then
            For i = 0 To P_Opn_tmpGrdIndex - 1
                If KpGridV1.Grid.Columns(i).Visible = True Then
                    If KpGridV1.Grid.Columns(i).Visible = True Then
                        lblGrd.Text = lblGrd.Text + (KpGridV1.Grid.Columns(i).Width)
                    End If
                End If
            Next
        ElseIf GrdType = "Batch" Then
            For i = 0 To B_Opn_tmpGrdIndex - 1
                If KpGridV1.Grid.Columns(i).Visible = True Then
                    If KpGridV1.Grid.Columns(i).Visible = True Then
                        lblGrd.Text = lblGrd.Text + (KpGridV1.Grid.Columns(i).Width)
                    End If
                End If
            Next
        ElseIf GrdType = "SerialNo" Then
            For i = 0 To S_Opn_tmpGrdIndex - 1
                If KpGridV1.Grid.Columns(i).Visible = True Then
                    If KpGridV1.Grid.Columns(i).Visible = True Then
                        lblGrd.Text = lblGrd.Text + (KpGridV1.Grid.Columns(i).Width)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs on each cell entry in KpGridV2: steps the cursor onward, then pushes each editor row's
    ''' name and width onto the matching KpGridV1 column and refreshes the total. Editor row i
    ''' always maps to display column i, so row order must match column order.
    ''' </summary>
    Private Sub KpGridV2_RowColEnter2(ByVal sender As Object) Handles KpGridV2.RowColEnter2
        Dim iIncr As Integer
        Dim vFromCol, vToColIdx As Integer
        vFromCol = KpGridV2.Grid.CurrentCell.ColumnIndex ' remember from col
        iIncr = KpGridV2.Grid.CurrentCell.RowIndex + 1 ' start looking in row after current
        ' If no visible row lies below, iIncr ends at RowCount, also when the current row is the
        ' last, since the loop body then never runs; the branch below tests for exactly that
        ' value. Example: current row 2, row 3 hidden and row 4 visible give iIncr 4.
        For iIncr = iIncr To KpGridV2.Grid.RowCount - 1
            If KpGridV2.Grid.Rows(iIncr).Cells(0).Visible Then
                Exit For ' exit as soon as we find a visible row
            End If
        Next
        ' Column 0 holds the name and column 1 the width; from the width of the last visible row,
        ' focus leaves the grid for txtOpnGridWith instead of wrapping to the top.
        If KpGridV2.Grid.CurrentCell.ColumnIndex = 0 Then
            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(1) 'select col 1
        ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 1 And iIncr = KpGridV2.Grid.RowCount Then
            txtOpnGridWith.Focus()
        ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 1 Then

            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(iIncr).Cells(0) 'select first col on next visible row
        End If

        If GrdType = "Parameter" Then
            For i = 0 To P_Opn_tmpGrdIndex - 1
                ' Cell values are converted by late binding, so each width cell must hold
                ' something convertible to an integer when this runs.
                KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
                KpGridV1.Grid.Columns(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
            Next
        ElseIf GrdType = "Batch" Then
            For i = 0 To B_Opn_tmpGrdIndex - 1
                KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
                KpGridV1.Grid.Columns(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
            Next
        ElseIf GrdType = "SerialNo" Then
            For i = 0 To S_Opn_tmpGrdIndex - 1
                KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
                KpGridV1.Grid.Columns(i).Width = KpGridV2.Grid.Rows(i).Cells(1).Value
            Next
        End If
        ' Recomputed after the copy so lblGrd reflects the widths just applied.
        grdCal()

    End Sub
    ''' <summary>
    ''' Same navigation and copy as the KpGridV2 handler, for KpGridV4 onto KpGridV3 with the In
    ''' counts; leaving the last visible width moves focus to txtInGridWith, and grdCal1 refreshes
    ''' lblGrd1.
    ''' </summary>
    Private Sub KpGridV4_RowColEnter2(ByVal sender As Object) Handles KpGridV4.RowColEnter2
        Dim iIncr As Integer

        Dim vFromCol, vToColIdx As Integer
        vFromCol = KpGridV4.Grid.CurrentCell.ColumnIndex ' remember from col
        iIncr = KpGridV4.Grid.CurrentCell.RowIndex + 1 ' start looking in row after current
        For iIncr = iIncr To KpGridV4.Grid.RowCount - 1
            If KpGridV4.Grid.Rows(iIncr).Cells(0).Visible Then
                Exit For ' exit as soon as we find a visible row
            End If
        Next
        If KpGridV4.Grid.CurrentCell.ColumnIndex = 0 Then
            KpGridV4.Grid.CurrentCell = KpGridV4.Grid.Rows(KpGridV4.Grid.CurrentRow.Index).Cells(1) 'select col 1
        ElseIf KpGridV4.Grid.CurrentCell.ColumnIndex = 1 And iIncr = KpGridV4.Grid.RowCount Then
            txtInGridWith.Focus()
        ElseIf KpGridV4.Grid.CurrentCell.ColumnIndex = 1 Then
            KpGridV4.Grid.CurrentCell = KpGridV4.Grid.Rows(iIncr).Cells(0) 'select first col on next visible row
        End If
        If GrdType = "Parameter" Then
            For i = 0 To P_In_tmpGrdIndex - 1
                KpGridV3.Grid.Columns(i).Name = KpGridV4.Grid.Rows(i).Cells(0).Value
                KpGridV3.Grid.Columns(i).Width = KpGridV4.Grid.Rows(i).Cells(1).Value
            Next
        ElseIf GrdType = "Batch" Then
            For i = 0 To B_In_tmpGrdIndex - 1
                KpGridV3.Grid.Columns(i).Name = KpGridV4.Grid.Rows(i).Cells(0).Value
                KpGridV3.Grid.Columns(i).Width = KpGridV4.Grid.Rows(i).Cells(1).Value
            Next
        ElseIf GrdType = "SerialNo" Then
            For i = 0 To S_In_tmpGrdIndex - 1
                KpGridV3.Grid.Columns(i).Name = KpGridV4.Grid.Rows(i).Cells(0).Value
                KpGridV3.Grid.Columns(i).Width = KpGridV4.Grid.Rows(i).Cells(1).Value
            Next
        End If
        grdCal1()
    End Sub
    ''' <summary>
    ''' Same navigation and copy for KpGridV6 onto KpGridV5 with the Out counts; leaving the last
    ''' visible width moves focus to txtOutGridWith, and grdCal2 refreshes lblGrd2.
    ''' </summary>
    Private Sub KpGridV6_RowColEnter2(ByVal sender As Object) Handles KpGridV6.RowColEnter2
        Dim iIncr As Integer

        Dim vFromCol, vToColIdx As Integer
        vFromCol = KpGridV6.Grid.CurrentCell.ColumnIndex ' remember from col
        iIncr = KpGridV6.Grid.CurrentCell.RowIndex + 1 ' start looking in row after current
        For iIncr = iIncr To KpGridV6.Grid.RowCount - 1
            If KpGridV6.Grid.Rows(iIncr).Cells(0).Visible Then
                Exit For ' exit as soon as we find a visible row
            End If
        Next
        If KpGridV6.Grid.CurrentCell.ColumnIndex = 0 Then
            KpGridV6.Grid.CurrentCell = KpGridV6.Grid.Rows(KpGridV6.Grid.CurrentRow.Index).Cells(1) 'select col 1
        ElseIf KpGridV6.Grid.CurrentCell.ColumnIndex = 1 And iIncr = KpGridV6.Grid.RowCount Then
            txtOutGridWith.Focus()
        ElseIf KpGridV6.Grid.CurrentCell.ColumnIndex = 1 Then

            KpGridV6.Grid.CurrentCell = KpGridV6.Grid.Rows(iIncr).Cells(0) 'select first col on next visible row
        End If
        If GrdType = "Parameter" Then
            For i = 0 To P_Out_tmpGrdIndex - 1
                KpGridV5.Grid.Columns(i).Name = KpGridV6.Grid.Rows(i).Cells(0).Value
                KpGridV5.Grid.Columns(i).Width = KpGridV6.Grid.Rows(i).Cells(1).Value
            Next
        ElseIf GrdType = "Batch" Then
            For i = 0 To B_Out_tmpGrdIndex - 1
                KpGridV5.Grid.Columns(i).Name = KpGridV6.Grid.Rows(i).Cells(0).Value
                KpGridV5.Grid.Columns(i).Width = KpGridV6.Grid.Rows(i).Cells(1).Value
            Next
        ElseIf GrdType = "SerialNo" Then
            For i = 0 To S_Out_tmpGrdIndex - 1
                KpGridV5.Grid.Columns(i).Name = KpGridV6.Grid.Rows(i).Cells(0).Value
                KpGridV5.Grid.Columns(i).Width = KpGridV6.Grid.Rows(i).Cells(1).Value
            Next
        End If
        grdCal2()
    End Sub

    Private Sub KpGridV2_RowColF9(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV2.RowColF9

    End Sub

    Private Sub KpGridV2_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV2.RowColKeyDown

    End Sub

    Private Sub KpGridV2_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV2.RowColKeyPress
        If Asc(e.KeyChar) = 9 Then


        ElseIf Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then


        End If
    End Sub

    Private Sub KpGridV4_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV4.RowColKeyPress
        If Asc(e.KeyChar) = 9 Then

        ElseIf Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then

        End If
    End Sub
    Private Sub KpGridV6_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV6.RowColKeyPress
        If Asc(e.KeyChar) = 9 Then

        ElseIf Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then

        End If
    End Sub

    ''' <summary>
    ''' All three editor grids set this same form-level flag on validation, so it does not record
    ''' which grid was validated.
    ''' </summary>
    Private Sub KpGridV2_RowColValid(ByVal sender As Object) Handles KpGridV2.RowColValid
        GridValueValid = True
    End Sub

    Private Sub KpGridV4_RowColValid(ByVal sender As Object) Handles KpGridV4.RowColValid
        GridValueValid = True
    End Sub

    Private Sub KpGridV6_RowColValid(ByVal sender As Object) Handles KpGridV6.RowColValid
        GridValueValid = True

    End Sub

End Class
