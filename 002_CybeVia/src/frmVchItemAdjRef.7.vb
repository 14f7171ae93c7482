' Handles keyboard entry for a reference-adjustment grid. Floating text boxes edit a grid cell,
' and on Enter each handler writes the typed text into the current cell, fills default quantities
' for a new row and moves the current cell forward. Default quantities are MainQty, AltQty and
' SubQty minus the totals shown in lblMainQty, lblAltQty and lblSubQty, and RecalculateGrid is
' called after each edit. Reference numbers are checked for duplicates against earlier grid rows
' and then through CheckMIRec_RefDuplicate before they are accepted. Quit asks for confirmation
' through frmMsgYesNo and the shared YesNoClick value, while the close label shuts the form at
' once.
Partial Public Class frmVchItemAdjRef
    Inherits System.Windows.Forms.Form


    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' Escape falls through with no action; only Enter is handled.
        If (e.KeyCode = Keys.Escape) Then
        ElseIf (e.KeyCode = Keys.Enter) Then
            ' Suppressing the key keeps the Enter from adding a newline or passing on to further
            ' key handling.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            ' sIndex starts at the current column, so if no visible column follows, it keeps that
            ' value and the move below falls to the next-row branch. Example: current column 3,
            ' column 4 hidden and column 5 visible gives sIndex 5.
            Dim sIndex As Integer
            Dim I As Integer
            sIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    sIndex = I
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text

            ' Only a row whose main quantity is still empty gets defaults. Each unit is the
            ' overall quantity minus the label total, which relies on implicit conversion of the
            ' label text. Example: MainQty 10 with lblMainQty showing 6 writes 4, formatted to
            ' QtyDecimal places.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)
            End If
            RecalculateGrid()

            ' The cell moves to the next visible column in this row when one was found and the
            ' current column is not 85; any sIndex above 85 also moves. Otherwise the row is
            ' finished: Save gets focus on the last row, and any other row passes to the next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> sIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or sIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(sIndex)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' Param1 is preferred as the entry column of the next row; if it is hidden,
                    ' the first visible column of that row is used.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    Else
                        For I = 0 To KpGridW1.Grid.ColumnCount - 1
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(I).Visible = True Then
                                sIndex = I
                                Exit For
                            End If
                        Next
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(sIndex)
                    End If
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hiding the editor on focus loss makes it disappear even when Enter was not pressed, and its
    ''' text is not written to the cell.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        txtName.Visible = False
    End Sub
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        If (e.KeyCode = Keys.Escape) Then
        ElseIf (e.KeyCode = Keys.Enter) Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            Dim sIndex As Integer
            Dim I As Integer
            sIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    sIndex = I
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)
                ' Unlike the name handler, a new row here also gets its date from Dated, converted
                ' by SetDate_2_RomanNepali.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = SetDate_2_RomanNepali(Dated)
            End If
            RecalculateGrid()

            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> sIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or sIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' The first visible column is looked up in the current row, and the result is
                    ' used as the column in the next row.
                    For I = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                            sIndex = I
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(sIndex)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        'Quit Form 
        YesNoClick = 0
        ' YesNoClick is cleared before the dialog is shown so a stale value cannot close the form.
        ' After the modal dialog returns and is disposed, a value of 1 or 27 closes the form and
        ' is reset to 0.
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 1 Or YesNoClick = 27 Then
            YesNoClick = 0
            Me.Close()
        End If
    End Sub
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        ' Closes the form without the confirmation that cmdQuit asks for.
        Me.Close()
    End Sub


    Private Sub txtReference_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReference.Text_KeyDown
        Dim I As Integer
        Dim rI As Integer

        'Get Col Seek Index 
        Dim sIndex As Integer
        ' The next visible column is computed for every key, before Enter is checked, but only
        ' Enter uses it.
        sIndex = KpGridW1.Grid.CurrentCell.ColumnIndex

        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                sIndex = I
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then

            ' Scans earlier rows from the bottom up, comparing the untrimmed text with column 0. A
            ' match shows the message and leaves the editor open for correction. Rows below the
            ' current one are not checked.
            For rI = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                If txtReference.TextBox1.Text = KpGridW1.Grid.Rows(rI).Cells(0).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    System.Windows.Forms.Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtReference.Focus()
                    Exit Sub
                End If
            Next
            ' The stored-record check receives the trimmed text, party, item and voucher. On a
            ' duplicate, the message shown is MsgRefInformation and the editor is hidden, so the
            ' typed text is never written to the grid.
            If CheckMIRec_RefDuplicate(MsgRefInformation, PartyCode, ItemMasterCode, Trim(txtReference.TextBox1.Text), Vchcode, 0) = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                System.Windows.Forms.Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = MsgRefInformation
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtReference.Visible = False
                KpGridW1.Focus()
                Exit Sub
            End If
            ' A new row is seeded only when the reference is typed in column 0, the main quantity
            ' is empty, and Param1 is both empty and hidden. Rows with visible parameter columns
            ' are left for those columns to fill.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Visible = False Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(MainQty - lblMainQty.Text, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(AltQty - lblAltQty.Text, ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(SubQty - lblSubQty.Text, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = ""
                    ' The first row takes the voucher date; each later row copies the previous
                    ' row's date, reformatted as dd-MM-yyyy.
                    If KpGridW1.Grid.CurrentRow.Index = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = SetDate_2_RomanNepali(Dated)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value, "dd-MM-yyyy")
                    End If
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = FormatNumber(0, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(0, 2)
                End If
            End If
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The text is written after seeding. The editor is then hidden and emptied so the next
            ' edit starts blank, and DoEvents lets pending window messages run before the cell
            ' moves.
            KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text
            txtReference.Visible = False
            KpGridW1.Focus()
            txtReference.TextBox1.Text = ""
            System.Windows.Forms.Application.DoEvents()
            ' And binds tighter than Or, so this is the same test as in the other handlers. In the
            ' else branch, the cell stays put if it is already at sIndex and not column 85;
            ' otherwise it moves to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> sIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or sIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = sIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            ' Recalculation happens after navigation here, whereas the other handlers recalculate
            ' before moving.
            RecalculateGrid()
        End If

    End Sub


End Class
