' Handles the Enter key in four pop-up pick lists that fill cells of the approval grid KpGridW1,
' plus the Quit button that closes the form. Each list handler copies the list's selection into
' its TextBox1, writes it into the current row and hides the list. It then moves the grid's
' current cell to the next visible column of the same row, or to the Grd_Tag_MasterVchType cell of
' the next row when the search finds nothing. Picking a type in column 0 fills any empty cells of
' that row with defaults, and Y/N or condition choices can open frmSelectUser or frmSelectGroup
' modally. Those dialogs exchange data with the grid only through GlobalConstant temporary fields,
' which are loaded before the dialog, read back afterwards and then reset to empty.
Partial Public Class MasterVchApproval
    Inherits System.Windows.Forms.Form

#Region "declaration"
#End Region

    Private Sub ListType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListType.Text_KeyDown
        Dim MaximumVal, MinimumVal As Integer
        Dim TabCount As Integer

        If e.KeyCode = Keys.Enter Then

            ListType.TextBox1.Text = ListType.ListBox1.Text

            ' The type is written only when the cursor is in column 0; from any other column the
            ' choice reaches the list's text box but not the grid.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = ListType.TextBox1.Text

                ' Each default below applies only where the cell is empty, and Len of a Nothing
                ' cell value is 0. A new row therefore gets every default, while values already
                ' entered are kept. For example, a row whose approval flag is already N keeps N,
                ' and only its blank cells change.
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VoucherSeries).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VoucherSeries).Value = "--All Series--"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config).Value = "All"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config1).Value) = 0 Then
                    ' ListCondition writes this same value whenever the condition is All, so a new
                    ' row starts out matching its All default in the Config column.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config1).Value = "-1,-10"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerReq).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerReq).Value = "N"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprReq).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprReq).Value = "Y"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowTran).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowTran).Value = "Y"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowPrinting).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowPrinting).Value = "N"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_PostUnAppVch).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_PostUnAppVch).Value = "N"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowCondition).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowCondition).Value = "N"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition1).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition1).Value = "0"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition1Having1).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition1Having1).Value = "0"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition1Having2).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition1Having2).Value = "0"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_JoinYN).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_JoinYN).Value = "0"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ORAnd).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ORAnd).Value = "0"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition2).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition2).Value = "0"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition2Having1).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition2Having1).Value = "0"
                End If

                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition2Having2).Value) = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Condition2Having2).Value = "0"
                End If

            End If

            ListType.Visible = False
            ' Searches to the right for the first visible column after the current one. If none is
            ' found, MaximumVal stays equal to the current index and TabCount ends at ColumnCount.
            ' For example, with the cursor in column 3, column 4 hidden and column 5 visible,
            ' TabCount and MaximumVal both become 5.
            MaximumVal = KpGridW1.Grid.CurrentCell.ColumnIndex
            MinimumVal = MaximumVal
            For TabCount = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TabCount).Visible = True Then
                    MaximumVal = TabCount
                    Exit For
                End If
            Next

            ' And binds tighter than Or, so this reads as: a visible column was found and the
            ' cursor is not in column 150, or the found column is past 150. When it holds, the
            ' cursor moves to TabCount in the same row. Otherwise it wraps to the type cell of the
            ' next row, as when Enter is pressed in the last visible column.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> MaximumVal And KpGridW1.Grid.CurrentCell.ColumnIndex <> 150 Or MaximumVal > 150 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TabCount)
                KpGridW1.Focus()

            Else
                ' Needs a row below the current one, because the index is the current row plus
                ' one.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(Grd_Tag_MasterVchType)
                KpGridW1.Focus()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the Y/N selection in whichever of the six flag columns holds the cursor; on any other
    ''' column nothing is written to the grid.
    ''' </summary>
    Private Sub lstYN_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstYN.Text_KeyDown
        Dim MaximumVal, MinimumVal, TabCount As Integer

        If e.KeyCode = Keys.Enter Then

            lstYN.TextBox1.Text = lstYN.ListBox1.Text

            If KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_VerReq Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerReq).Value = lstYN.TextBox1.Text

                ' Turning verification off clears the verifier name and code, so the row keeps no
                ' user for a step it does not require.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerReq).Value = "N" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerUser).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerUserCode).Value = ""
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_ApprReq Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprReq).Value = lstYN.TextBox1.Text

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprReq).Value = "N" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprUser).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprUserCode).Value = ""
                End If

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_AllowTran Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowTran).Value = lstYN.TextBox1.Text

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_AllowPrinting Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowPrinting).Value = lstYN.TextBox1.Text

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_PostUnAppVch Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_PostUnAppVch).Value = lstYN.TextBox1.Text

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_AllowCondition Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_AllowCondition).Value = lstYN.TextBox1.Text

            End If

            lstYN.Visible = False

            ' A Y in VerReq opens the user picker. The row's current verifier code and name are
            ' loaded into the GlobalConstant temporaries first, and whatever the dialog leaves
            ' there is copied back into the row. This runs every time Enter confirms a Y, not only
            ' when the flag changes.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_VerReq And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerReq).Value = "Y" Then
                GlobalConstant.TempSelectedUserCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerUserCode).Value
                GlobalConstant.TempSelectedUser = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerUser).Value
                frmSelectUser.ShowDialog()
                frmSelectUser.Dispose()
                ' The selection is read from GlobalConstant after the form is disposed, so it does
                ' not depend on the dialog object staying alive.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerUserCode).Value = GlobalConstant.TempSelectedUserCode
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerUser).Value = GlobalConstant.TempSelectedUser
                ' Resetting the temporaries stops a later picker from starting with this row's
                ' user.
                GlobalConstant.TempSelectedUser = ""
                GlobalConstant.TempSelectedUserCode = ""

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_ApprReq And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprReq).Value = "Y" Then
                GlobalConstant.TempSelectedUser = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprUser).Value
                GlobalConstant.TempSelectedUserCode = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprUserCode).Value
                frmSelectUser.ShowDialog()
                frmSelectUser.Dispose()
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprUser).Value = GlobalConstant.TempSelectedUser
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprUserCode).Value = GlobalConstant.TempSelectedUserCode
                GlobalConstant.TempSelectedUser = ""
                GlobalConstant.TempSelectedUserCode = ""
            End If

            MaximumVal = KpGridW1.Grid.CurrentCell.ColumnIndex
            MinimumVal = MaximumVal
            For TabCount = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TabCount).Visible = True Then
                    MaximumVal = TabCount
                    Exit For
                End If
            Next

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> MaximumVal And KpGridW1.Grid.CurrentCell.ColumnIndex <> 150 Or MaximumVal > 150 Then
                ' When VerReq or ApprReq is N and is the column being left, the target moves two
                ' more columns right. For example, VerReq in column 5 with column 6 visible gives
                ' TabCount 6, then 8. The two extra columns are not checked for visibility.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VerReq).Value = "N" And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_VerReq Then
                    TabCount = TabCount + 2
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_ApprReq).Value = "N" And KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_ApprReq Then
                    TabCount = TabCount + 2
                End If
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TabCount)
                KpGridW1.Focus()

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(Grd_Tag_MasterVchType)
                KpGridW1.Focus()

            End If
        End If
    End Sub
    ''' <summary>
    ''' The choice always goes to the Config cell of the current row, whichever column holds the
    ''' cursor.
    ''' </summary>
    Private Sub ListCondition_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListCondition.Text_KeyDown
        Dim MaximumVal, MinimumVal As Integer
        Dim TabCount As Integer

        If e.KeyCode = Keys.Enter Then
            ListCondition.TextBox1.Text = ListCondition.ListBox1.Text
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config).Value = ListCondition.TextBox1.Text

            ' Choosing All resets Config1 to the same default the type list fills in, replacing
            ' any group list chosen earlier.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config).Value = "All" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config1).Value = "-1,-10"
            End If
            ListCondition.Visible = False

            ' Selected in the Config column opens the group picker. The current Config1 value goes
            ' in through GlobalConstant.TempSelectedGroup, and the result comes back into Config1.
            ' CompInfo.EnterKey_NotValid is set to True before the dialog opens.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = Grd_Tag_Config And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config).Value = "Selected" Then
                GlobalConstant.TempSelectedGroup = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config1).Value
                CompInfo.EnterKey_NotValid = True
                ' mastertype is set to 1 for Accounts and 5 for Items; for any other type this
                ' code leaves it as the form already has it.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Accounts" Then
                    frmSelectGroup.mastertype = 1
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_MasterVchType).Value = "Items" Then
                    frmSelectGroup.mastertype = 5
                End If
                frmSelectGroup.ShowDialog()
                frmSelectGroup.Dispose()
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_Config1).Value = GlobalConstant.TempSelectedGroup
                GlobalConstant.TempSelectedGroup = ""
            End If

            MaximumVal = KpGridW1.Grid.CurrentCell.ColumnIndex
            MinimumVal = MaximumVal
            For TabCount = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TabCount).Visible = True Then
                    MaximumVal = TabCount
                    Exit For
                End If
            Next

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> MaximumVal And KpGridW1.Grid.CurrentCell.ColumnIndex <> 150 Or MaximumVal > 150 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TabCount)
                KpGridW1.Focus()

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(Grd_Tag_MasterVchType)
                KpGridW1.Focus()

            End If
        End If
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes the chosen series into the VoucherSeries cell of the current row, replacing the --All
    ''' Series-- default the type list may have filled in. It then hides the list and advances the
    ''' cursor the same way as the other lists.
    ''' </summary>
    Private Sub listVchSeries_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles listVchSeries.Text_KeyDown

        Dim MaximumVal, MinimumVal As Integer
        Dim TabCount As Integer

        If e.KeyCode = Keys.Enter Then

            listVchSeries.TextBox1.Text = listVchSeries.ListBox1.Text

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Grd_Tag_VoucherSeries).Value = listVchSeries.TextBox1.Text

            listVchSeries.Visible = False

            MaximumVal = KpGridW1.Grid.CurrentCell.ColumnIndex
            MinimumVal = MaximumVal
            For TabCount = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TabCount).Visible = True Then
                    MaximumVal = TabCount
                    Exit For
                End If
            Next

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> MaximumVal And KpGridW1.Grid.CurrentCell.ColumnIndex <> 150 Or MaximumVal > 150 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TabCount)
                KpGridW1.Focus()

            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(Grd_Tag_MasterVchType)
                KpGridW1.Focus()

            End If
        End If
    End Sub
End Class
