' Handles Enter in the text of any of the forty LD controls. When the matching LD list shows
' "SELECTED", it opens frmSelectMaster as a modal dialog, configured by the ListLoadType of the LM
' entry two positions further on, and then moves focus forward. Five load types are handled, each
' by setting tmpmastercode and salepurc before the dialog opens. Other load types and other keys
' do nothing.
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form


    Private Sub DefaultList_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles _
        LD1.Text_KeyDown, LD2.Text_KeyDown, LD3.Text_KeyDown, LD4.Text_KeyDown, LD5.Text_KeyDown, LD6.Text_KeyDown, LD7.Text_KeyDown, LD8.Text_KeyDown, LD9.Text_KeyDown, _
        LD10.Text_KeyDown, LD11.Text_KeyDown, LD12.Text_KeyDown, LD13.Text_KeyDown, LD14.Text_KeyDown, LD15.Text_KeyDown, LD16.Text_KeyDown, LD17.Text_KeyDown, LD18.Text_KeyDown, LD19.Text_KeyDown, _
        LD20.Text_KeyDown, LD21.Text_KeyDown, LD22.Text_KeyDown, LD23.Text_KeyDown, LD24.Text_KeyDown, LD25.Text_KeyDown, LD26.Text_KeyDown, LD27.Text_KeyDown, LD28.Text_KeyDown, LD29.Text_KeyDown, _
        LD30.Text_KeyDown, LD31.Text_KeyDown, LD32.Text_KeyDown, LD33.Text_KeyDown, LD34.Text_KeyDown, LD35.Text_KeyDown, LD36.Text_KeyDown, LD37.Text_KeyDown, LD38.Text_KeyDown, LD39.Text_KeyDown, _
        LD40.Text_KeyDown

        ' Holds the digit count of the index at first, and is later reused as the loop counter
        ' once that count is no longer needed.
        Dim IndexNum As Integer
        If e.KeyCode = Keys.Enter Then
            ' The index comes from the active control's name, not from sender. A five-character
            ' name yields one digit taken from position 4, and a six-character name yields two
            ' digits taken from positions 4–5.
            If Me.ActiveControl.Name.Length = 5 Then IndexNum = 1
            If Me.ActiveControl.Name.Length = 6 Then IndexNum = 2

            ' The dialog is offered only when this LD entry's list text is exactly "SELECTED".
            If LD(Mid(Me.ActiveControl.Name, 4, IndexNum)).ListBox1.Text = "SELECTED" Then

                ' Mid returns a string, so "+ 2" makes VB convert it to a number before adding.
                ' For example, "7" + 2 selects LM(9), the entry two positions past the LD entry.
                If LM(Mid(Me.ActiveControl.Name, 4, IndexNum) + 2).ListLoadType = ListLoadType.Account Then

                    ' Account uses master code 2 with salepurc 0, and AccountSalePurchase below
                    ' uses the same code with salepurc 1. Both fields are assigned before
                    ' ShowDialog so they are in place when the dialog opens.
                    frmSelectMaster.tmpmastercode = 2
                    frmSelectMaster.salepurc = 0
                    ' Passing Me makes this form the dialog's owner. ShowDialog does not dispose a
                    ' form when it closes, so Dispose is called explicitly on the next line.
                    frmSelectMaster.ShowDialog(Me)
                    frmSelectMaster.Dispose()


                    Dim H As Integer
                    ' The TabIndex of the control that is active after the dialog closes is used
                    ' as a position in the LD, LM and TB arrays, and the search starts one past
                    ' it.
                    H = Me.ActiveControl.TabIndex + 1
                    ' The search checks each index up to 39 and focuses the first visible control
                    ' there, preferring LD, then LM, then TB. If the start is above 39, focus is
                    ' left unchanged.
                    For IndexNum = H To 39
                        If LD(IndexNum).Visible = True Then
                            LD(IndexNum).Focus()
                            Exit For
                        ElseIf LM(IndexNum).Visible = True Then
                            LM(IndexNum).Focus()
                            Exit For
                        ElseIf TB(IndexNum).Visible = True Then
                            TB(IndexNum).Focus()
                            Exit For
                        End If
                    Next
                ElseIf LM(Mid(Me.ActiveControl.Name, 4, IndexNum) + 2).ListLoadType = ListLoadType.AccountSalePurchase Then

                    ' This is the same flow as Account, but with salepurc set to 1.
                    frmSelectMaster.tmpmastercode = 2
                    frmSelectMaster.salepurc = 1
                    frmSelectMaster.ShowDialog(Me)
                    frmSelectMaster.Dispose()

                    Dim H As Integer
                    H = Me.ActiveControl.TabIndex + 1
                    For IndexNum = H To 39
                        If LD(IndexNum).Visible = True Then
                            LD(IndexNum).Focus()
                            Exit For
                        ElseIf LM(IndexNum).Visible = True Then
                            LM(IndexNum).Focus()
                            Exit For
                        ElseIf TB(IndexNum).Visible = True Then
                            TB(IndexNum).Focus()
                            Exit For
                        End If
                    Next

                ElseIf LM(Mid(Me.ActiveControl.Name, 4, IndexNum) + 2).ListLoadType = ListLoadType.ProcessMaster Then

                    ' ProcessMaster opens the dialog with master code 206.
                    frmSelectMaster.tmpmastercode = 206
                    frmSelectMaster.salepurc = 0
                    frmSelectMaster.ShowDialog(Me)
                    frmSelectMaster.Dispose()

                    Dim H As Integer
                    H = Me.ActiveControl.TabIndex + 1
                    For IndexNum = H To 39
                        If LD(IndexNum).Visible = True Then
                            LD(IndexNum).Focus()
                            Exit For
                        ElseIf LM(IndexNum).Visible = True Then
                            LM(IndexNum).Focus()
                            Exit For
                        ElseIf TB(IndexNum).Visible = True Then
                            TB(IndexNum).Focus()
                            Exit For
                        End If
                    Next
                ElseIf LM(Mid(Me.ActiveControl.Name, 4, IndexNum) + 2).ListLoadType = ListLoadType.Item Then
                    ' Item opens the dialog with master code 6. After it closes, the same
                    ' forward-focus search runs.
                    frmSelectMaster.tmpmastercode = 6
                    frmSelectMaster.salepurc = 0
                    frmSelectMaster.ShowDialog(Me)
                    frmSelectMaster.Dispose()
                    Dim H As Integer
                    H = Me.ActiveControl.TabIndex + 1
                    For IndexNum = H To 39
                        If LD(IndexNum).Visible = True Then
                            LD(IndexNum).Focus()
                            Exit For
                        ElseIf LM(IndexNum).Visible = True Then
                            LM(IndexNum).Focus()
                            Exit For
                        ElseIf TB(IndexNum).Visible = True Then
                            TB(IndexNum).Focus()
                            Exit For
                        End If
                    Next
                ElseIf LM(Mid(Me.ActiveControl.Name, 4, IndexNum) + 2).ListLoadType = ListLoadType.MC Then
                    ' MC opens the dialog with master code 11. After it closes, the same
                    ' forward-focus search runs.
                    frmSelectMaster.tmpmastercode = 11
                    frmSelectMaster.salepurc = 0
                    frmSelectMaster.ShowDialog(Me)
                    frmSelectMaster.Dispose()

                    Dim H As Integer
                    H = Me.ActiveControl.TabIndex + 1
                    For IndexNum = H To 39
                        If LD(IndexNum).Visible = True Then
                            LD(IndexNum).Focus()
                            Exit For
                        ElseIf LM(IndexNum).Visible = True Then
                            LM(IndexNum).Focus()
                            Exit For
                        ElseIf TB(IndexNum).Visible = True Then
                            TB(IndexNum).Focus()
                            Exit For
                        End If
                    Next
                End If
            End If
        End If


    End Sub

End Class
