' Keyboard-driven editing of a grid of reference rows for one item (reference number, main,
' alternate and sub quantities, wastage, tracking number and date), with each row mirrored in two
' temporary tables. A key pressed on a grid cell opens a floating editor over that cell, seeded
' with the typed character. Enter in that editor writes the value back, validates it, fills
' defaults on new rows and moves to the next visible cell or row. Each editor sets
' CompInfo.EnterKey_NotValid when it takes over the Enter key. Deleting a grid row removes its
' records from both tables and renumbers the rest.
#Region "Imports"
Imports GALRAZO
#End Region
Partial Public Class frmWorkOrderRef
    Inherits System.Windows.Forms.Form

#Region "Declaration..."

#End Region

#Region " Grid Settings "
    ''' <summary>
    ''' Commits the para-open editor on Enter and advances the cursor. Escape is accepted but does
    ''' nothing.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            Dim Col As Integer
            ' The Enter key is suppressed and the shared flag is set so that this key press is not
            ' also processed as a normal grid Enter.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            Dim i, j As Integer
            Col = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim MaxClm As Integer
            ' Finds the first visible column to the right of the current one. For example, if the
            ' current column is 3, column 4 is hidden and column 5 is visible, then j and Col both
            ' end as 5. If no column to the right is visible, j ends at ColumnCount and Col stays
            ' on the current column.
            j = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            MaxClm = KpGridW1.Grid.ColumnCount - 1
            While j <= MaxClm
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                    Col = j
                    Exit While
                End If
                j = j + 1
            End While

            ' The value is written before the next visible column is used, so RecalculateGrid sees
            ' the new text.
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text
            ' An empty main quantity marks a row that has not been filled yet. It is given the
            ' part of each total not yet covered by the other rows, that is, the total minus the
            ' running sum shown in the label.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' For example, with MainQty 10 and lblMainQty showing 4, the cell gets 6 formatted
                ' to the configured quantity decimals. The alternate and sub quantities follow the
                ' same pattern, each with its own decimal setting.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(MainQty - CDbl(lblMainQty.Text)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(CStr(AltQty - CDbl(lblAltQty.Text)), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(CStr(SubQty - CDbl(lblSubQty.Text)), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

            ' Refreshes the dependent values and totals after the edit and before focus moves.
            Call RecalculateGrid()


            ' Stays on the row and jumps to column j when a further visible column exists. Column
            ' index 85 is handled separately: from column 85, the cursor stays on the row only
            ' when a visible column beyond 85 was found.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> Col And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or (Col > 85) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j)
                KpGridW1.Focus()
            Else
                ' On the last row there is no row to move to, so focus passes to the save button
                ' instead.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then

                    cmdSave.Focus()
                Else
                    ' Finds the first visible column, so the next row is entered at its leftmost
                    ' editable cell.
                    For j = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                            Col = j
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(Col)
                    KpGridW1.Focus()

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses a floating editor by the current column. The first matching branch wins, and other
    ''' columns ignore the key. Each branch places its editor exactly over the cell: the cell
    ''' rectangle is relative to the grid, so the grid's Left and Top are added to it.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then

            txtReference.TextBox1.SelectionStart = 1
            txtReference.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtReference.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtReference.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtReference.Visible = True
            txtReference.Focus()
            ' The typed character becomes the editor's text, and the caret is placed after it so
            ' further typing continues the entry.
            txtReference.TextBox1.Text = e.KeyChar
            txtReference.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            ' For column 1, the pick list is rebuilt on each key press from the items in
            ' txtItemRow's list, so it shows that list's current contents.
            RefList.Items.Clear()
            Dim i As Integer
            For i = 0 To txtItemRow.ListBox1.Items.Count - 1
                RefList.Items.Add(txtItemRow.ListBox1.Items(i))
            Next


            txtRefList.Text = e.KeyChar
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()

            ' FindString selects the first entry that starts with the typed character. Example:
            ' typing "B" over the entries "Apple" and "Box" selects index 1.
            RefList.SelectedIndex = RefList.FindString(e.KeyChar)

            ' When nothing matches, the typed character is cleared and the first entry is
            ' selected. This relies on the list holding at least one item.
            If RefList.SelectedIndex = -1 Then
                e.KeyChar = ""
                RefList.SetSelected(0, True)
            End If


            RefList.Left = KpGridW1.Left
            ' The list drops down 5 pixels below the text box and takes the text box's left edge
            ' and width.
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = txtRefList.Width
            RefList.Left = txtRefList.Left
            RefList.Top = txtRefList.Top + txtRefList.Height + 5

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Wastage Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingNo Then
            txtTrackingNo.TextBox1.SelectionStart = 1
            txtTrackingNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtTrackingNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtTrackingNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtTrackingNo.Visible = True
            txtTrackingNo.Focus()
            txtTrackingNo.TextBox1.Text = e.KeyChar
            txtTrackingNo.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Date Then
            ' The cell's current value is loaded first, but the typed character set a few lines
            ' later replaces it.
            txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
            txtDate.TextBox1.SelectionStart = 1
            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True

        Else
        End If
    End Sub
#End Region

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles keys in the reference-number editor. The next visible column is computed on every
    ''' key, but it is only used when Enter is pressed.
    ''' </summary>
    Private Sub txtReference_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReference.Text_KeyDown
        Dim Col As Integer
        Dim i, j As Integer
        Col = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim MaxClm As Integer
        j = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        MaxClm = KpGridW1.Grid.ColumnCount - 1
        While j <= MaxClm
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                Col = j
                Exit While
            End If
            j = j + 1
        End While
        If e.KeyCode = Keys.Enter Then

            ' Compares the entry with column 0 of every row above the current one, scanning
            ' upward. On a match, the editor keeps focus and nothing is written.
            For i = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                If txtReference.TextBox1.Text = KpGridW1.Grid.Rows(i).Cells(0).Value Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtReference.Focus()
                    Exit Sub
                End If
            Next


            ' Also checks the reference against stored records for this party, item and voucher
            ' code. When that check returns True, MsgRefInformation is shown as the message, the
            ' editor is closed and the cell is left unchanged.
            If CheckMIRec_RefDuplicate(MsgRefInformation, PartyCode, ItemMasterCode, Trim(txtReference.TextBox1.Text), Vchcode, 0) = True Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = MsgRefInformation
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtReference.Visible = False
                KpGridW1.Focus()
                Exit Sub
            End If

            ' Re-selects the current cell before writing, so the value goes to the reference
            ' column of the current row.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text

            ' An empty date marks a new row. It gets the remaining main quantity and zero wastage,
            ' and its row-level fields are copied from row 0.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(MainQty - CDbl(lblMainQty.Text)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Wastage).Value = "0.00"
                ' Derives the other quantity columns from the main quantity just set, the same way
                ' as an edit of that cell would.
                Call GridCellEditCalculate(GrdTag_MainQty)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = VchDate
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSrno).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemSrno).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Worker).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_Worker).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Machine).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_Machine).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_StkMC).Value
            End If

            ' The editor is hidden and cleared after the write, so the next key press on the grid
            ' starts from an empty editor.
            txtReference.Visible = False
            KpGridW1.Focus()
            txtReference.TextBox1.Text = ""
            Application.DoEvents()


            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> Col And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or (Col > 85) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j)
                KpGridW1.Focus()
            Else
                ' When no later visible column exists and the column is not 85, the cursor stays
                ' put. In the remaining case it moves to column 0 of the next row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = Col And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            ' Recalculation runs after the cursor has moved, so the totals include the new
            ' reference row.
            RecalculateGrid()
        End If
    End Sub

    Private Sub FrmDelevryNoteRef_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Centres the form in the primary screen's working area. For example, a working width of
        ' 1366 and a form width of 600 give x = 683 - 300 = 383.
        Me.Location = New System.Drawing.Point(CInt(Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2), CInt(Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2))
    End Sub

    ''' <summary>
    ''' Hides the pick list, its text box and the date editor whenever a grid cell takes focus.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        txtRefList.Visible = False
        RefList.Visible = False
        txtDate.Visible = False
    End Sub

    ''' <summary>
    ''' Commits the date editor on Enter and checks that the date is not earlier than the voucher
    ''' date.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim Col As Integer
        Dim i, j As Integer
        Col = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim MaxClm As Integer
        j = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        MaxClm = KpGridW1.Grid.ColumnCount - 1
        While j <= MaxClm
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j).Visible = True Then
                Col = j
                Exit While
            End If
            j = j + 1
        End While


        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True
            txtDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text

            txtDate.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
            ' The cell text is parsed with SetDateString_2_DateDDMM and compared with Dated.
            If SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value, False) < Dated Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Due date can't be old than Voucher date. "
                ' A date earlier than Dated is replaced with Dated in dd-MM-yyyy form before the
                ' message is shown. The sub then exits, so the cursor does not move.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(CDate(Dated), "dd-MM-yyyy")
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtDate.Visible = False
                KpGridW1.Focus()
                Application.DoEvents()
                Exit Sub
            End If


            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> Col And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or (Col > 85) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(j)
                KpGridW1.Focus()
            Else
                ' Unlike the reference editor, this handler moves to the next row only when the
                ' current row is not the last one.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = Col And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 And KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps the two temporary tables in step with the grid: SrNo is treated as the grid row index,
    ''' and records are scoped by item code and, in VchItemRef, also by form and party.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        Dim IsRST As New ADODB.Recordset
        ' The delete must run before the renumbering. Otherwise a row shifted down into the
        ' deleted SrNo would be removed too.
        IsRST = C_EQ.RunTmpSqlQueryExecute("Delete from  MatIssRecRef  where SrNo = " & KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode & "")
        ' Closes the gap. For example, deleting SrNo 2 out of 0 to 4 turns SrNo 3 and 4 into 2 and
        ' 3.
        IsRST = C_EQ.RunTmpSqlQueryExecute("UPDATE MatIssRecRef SET  SrNo = SrNo -1 where SrNo > " & KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode & "")

        ' Single quotes in FormID are doubled so that the value stays inside its SQL string
        ' literal.
        IsRST = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef  where  FormID='" & Replace(FormID, "'", "''") & "' and   PartyCode = " & PartyCode & " and  SrNo = " & KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode & "")
        IsRST = C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef SET  SrNo = SrNo -1 where  FormID='" & Replace(FormID, "'", "''") & "' and  PartyCode = " & PartyCode & " and  SrNo > " & KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode & "")
    End Sub

    ''' <summary>
    ''' Joins the given parts with "-". P_Str1 is always kept, even if blank, and each later part is
    ''' appended only if it is non-blank after trimming. For example, ("A", "", "B") gives "A-B".
    ''' </summary>
    Private Function MergerString(ByVal P_Str1 As String, Optional ByVal P_Str2 As String = "", Optional ByVal P_Str3 As String = "", Optional ByVal P_Str4 As String = "", Optional ByVal P_Str5 As String = "")
        ' The trimmed length only decides whether a part is included; the untrimmed value is what
        ' gets appended.
        If P_Str2.Trim.Length > 0 Then P_Str1 = P_Str1 & "-" & P_Str2
        If P_Str3.Trim.Length > 0 Then P_Str1 = P_Str1 & "-" & P_Str3
        If P_Str4.Trim.Length > 0 Then P_Str1 = P_Str1 & "-" & P_Str4
        If P_Str5.Trim.Length > 0 Then P_Str1 = P_Str1 & "-" & P_Str5
        Return P_Str1
    End Function

End Class
