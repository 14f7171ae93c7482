' Handles in-grid editing for a serial-number grid. Floating editors (a serial box, a description
' box and a supplier list) take the Enter key, write their text into the grid's current cell and
' then move the current cell onward. Each Enter handler first scans right for the next visible
' column in the row. After writing, it jumps to that column; when there is none, it focuses the
' Save button on the last row and otherwise goes to column 0 of the next row. Accepting a serial
' on a row with no main quantity fills defaults from form-level master values, derives alternate
' and sub quantities through GridCellEditCalculate and, from the second row on, copies MRP, date,
' supplier and twenty description cells from the row above. The editors hide on losing focus, and
' the supplier list can also open the account form to add or modify an account before accepting.
Partial Public Class frmConfigSerialNoDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter, rejects a serial that InsertCheckGridChanges reports as already present; otherwise
    ''' stores it, fills defaults the first time the row gets a serial, recalculates and moves on.
    ''' Escape is caught but does nothing.
    ''' </summary>
    Private Sub txtSrNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSrNo.Text_KeyDown
        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then
            ' Marking the key handled and suppressed stops the control from processing the Enter
            ' further, so only this handler's navigation applies.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            Dim I As Integer

            ' tmpCurrCol starts at the current column so that, when no visible column lies to the
            ' right, it stays equal to it and the navigation below falls through to the save or
            ' next-row branches. Example: at column 4 with column 5 hidden and 6 visible, it
            ' becomes 6.
            Dim tmpCurrCol As Integer = 0
            tmpCurrCol = KpGridW1.Grid.CurrentCell.ColumnIndex

            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    tmpCurrCol = I
                    Exit For
                End If
            Next

            ' A True result means the serial already exists; the value is never written to the
            ' cell and the method exits after the message.
            If InsertCheckGridChanges(KpGridW1.Grid.CurrentRow.Index, txtSrNo.TextBox1.Text) = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Item - Serial Number '(" & txtSrNo.TextBox1.Text & ")'  already exists. "
                frmMsgOk.ShowDialog(Me)
                ' Disposing the default form instance after ShowDialog means the next use of
                ' frmMsgOk gets a fresh instance.
                frmMsgOk.Dispose()

                ' Clears the temp-table rows keyed on this grid row index, and the cell is then
                ' reset to column 0 of the same row so the serial can be entered again.
                Dim A_rs As New ADODB.Recordset
                A_rs = C_EQ.RunSqlQueryExecute("delete from  TmpCheckItemSerialNumer  where GridSN = " & KpGridW1.Grid.CurrentRow.Index)

                KpGridW1.Focus()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
                Exit Sub
            End If

            ' Only a serial that passed the duplicate check reaches this write.
            KpGridW1.Grid.CurrentCell.Value = txtSrNo.TextBox1.Text
            ' An empty main quantity marks a row receiving its first serial; rows that already
            ' have a quantity keep their values and go straight to RecalculateGrid.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' Quantity defaults to 1 and must be set before GridCellEditCalculate, which
                ' derives the alternate and sub quantities from it.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = ItemOpnAmount
                GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index)

                ' Prices, MRP, serial date and supplier come from form-level master values here;
                ' on rows after the first, MRP, date and supplier are overwritten just below by
                ' the row above.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp)

                ' The date is stored as dd-MM-yyyy text, not as a Date value.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SerialDate).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = C_MS.MasterCode2Name(SupplierCode)


                ' Row 0 has no row above to copy from, so its description settings come from
                ' getNewEntryDescSetting instead.
                If KpGridW1.Grid.CurrentRow.Index = 0 Then getNewEntryDescSetting()

                ' Each following line copies one cell from the previous row, so serials entered
                ' row by row carry the same MRP, date, supplier and Desc1 to Desc20 values.
                ' Example: on row 3 these cells take row 2's values.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SerialDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SerialDate).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Supplier).Value

                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Supplier).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc1).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc2).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc3).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc4).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc4).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc5).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc5).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc6).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc6).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc7).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc7).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc8).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc8).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc9).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc9).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc10).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc10).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc11).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc11).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc12).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc12).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc13).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc13).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc14).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc14).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc15).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc15).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc16).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc16).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc17).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc17).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc18).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc18).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc19).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc19).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc20).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc20).Value
            End If
            ' Runs for every accepted serial, whether or not defaults were filled above.
            RecalculateGrid()

            ' And binds tighter than Or, so this reads (current column differs from tmpCurrCol and
            ' is not 85) or tmpCurrCol is above 85. If the scan found a visible column to the
            ' right, the cell moves there; if not, the last row sends focus to Save and any other
            ' row goes to column 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCurrCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpCurrCol > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCurrCol)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Derives the AltQty and SubQty cells of one row from the conversion types and factors;
    ''' ColNumber says which cell changed and is only read, though passed ByRef. Example: with
    ''' tmpAltContype equal to AltUnit/MainUnit, factor 12 and main quantity 2, AltQty is 24; with
    ''' any other type it is 2/12.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer, ByVal rowIndex As Integer)
        If ColNumber = GrdTag_MainQty Then
            ' The type is compared as the unit names joined by a slash; any other string,
            ' including an empty one, falls to the divide branch, which needs a non-zero
            ' tmpConFAU.
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(tmpConFAU * KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value)
            Else
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value / tmpConFAU)
            End If

            ' AltQty is set above first because two of the sub-quantity branches read it back from
            ' the cell, already passed through KPCurrencyFormat.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value / tmpConFSU)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value / tmpConFSU)
            Else
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value)
            End If
        End If

        ' When only the alternate quantity changed, the sub quantity is recomputed by the same
        ' four rules while MainQty and AltQty are left as they are.
        If ColNumber = GrdTag_AltQty Then

            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value / tmpConFSU)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value / tmpConFSU)
            Else
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_AltQty).Value)
            End If
        End If
    End Sub

    Private Sub txtDesc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.Load

    End Sub

    ''' <summary>
    ''' Enter stores the description text into the current cell, hides the editor and moves on by
    ''' the same column rule as the serial editor; Escape does nothing.
    ''' </summary>
    Private Sub txtDesc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.Text_KeyDown
        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            Dim I As Integer
            Dim tmpCurrCol As Integer

            ' Same scan as the serial handler: tmpCurrCol ends on the first visible column right
            ' of the current one, or stays put when none exists.
            tmpCurrCol = KpGridW1.Grid.CurrentCell.ColumnIndex

            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    tmpCurrCol = I
                    Exit For
                End If
            Next

            txtDesc.Visible = False     ' Hide the TextBox
            KpGridW1.Grid.CurrentCell.Value = txtDesc.TextBox1.Text

            txtDesc.Visible = False     ' Hide the TextBox
            ' Focus returns to the grid and DoEvents lets the hide and focus change be processed
            ' before the cell value and current cell change again.
            KpGridW1.Focus()
            Application.DoEvents()

            ' In DateDDMMText mode the text is written to the cell again after the grid regains
            ' focus; in other modes txtDate's text is cleared instead.
            If txtDesc.TextLoadType = TextLoadType.DateDDMMText Then
                KpGridW1.Grid.CurrentCell.Value = txtDesc.TextBox1.Text

            Else
                txtDate.TextBox1.Text = ""
            End If


            Application.DoEvents()

            ' Same navigation rule as in the serial handler.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCurrCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpCurrCol > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCurrCol)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hiding on lost focus is what removes the editor once the Enter handler refocuses the grid or
    ''' the user clicks away.
    ''' </summary>
    Private Sub txtDesc_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.Text_LostFocus
        txtDesc.Visible = False         ' Hide the TextBox 
    End Sub

    ''' <summary>
    ''' The serial handler never hides txtSrNo itself; this handler does it when KpGridW1.Focus()
    ''' takes focus away.
    ''' </summary>
    Private Sub txtSrNo_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSrNo.Text_LostFocus
        txtSrNo.Visible = False        ' Hide the TextBox    
    End Sub

    Private Sub ListSupplier_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListSupplier.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds an account, Alt+M or Ctrl+M modifies the one named in the box, and Enter
    ''' accepts; after an add or modify the code continues into the same accept path as Enter, while
    ''' any other key exits at once.
    ''' </summary>
    Private Sub ListSupplier_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListSupplier.Text_KeyDown
        ' With And above Or, this is F3 alone or C with Alt.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            ' Without add permission the key is ignored entirely, including the accept step below.
            If Not ConfUserControl.MasterDetails.Account_Add Then Exit Sub
            frmAccount.Master_F3New = True
            ' Master_F3 is emptied before the dialog so that only a value set during it counts as
            ' a new account.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            If Master_F3 = "" Then Exit Sub

            ' The list is reduced to the single new account and selected, so the ListBox1.Text
            ' read below returns it.
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True

        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.Account_Modify Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The dialog is given the account code looked up from the supplier name currently in
            ' the text box.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()

            ' An empty Master_AltM after the dialog leaves the list and text unchanged.
            If Master_AltM = "" Then Exit Sub

            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        Dim I As Integer
        Dim tmpCurrCol As Integer
        Dim tmpCurrCol1 As Integer

        ' tmpCurrCol1 is a copy of the starting column; the scan below updates only tmpCurrCol.
        tmpCurrCol = KpGridW1.Grid.CurrentCell.ColumnIndex
        tmpCurrCol1 = tmpCurrCol
        I = 0

        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                tmpCurrCol = I
                Exit For
            End If
        Next

        ' The selected list text replaces whatever was typed, and the supplier cell is written
        ' even when it is empty.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = ListSupplier.TextBox1.Text

        ' An empty selection shows the message and then exits below, leaving the current cell and
        ' the list where they are.
        If ListSupplier.TextBox1.Text <> "" Then
        Else
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If ListSupplier.TextBox1.Text = "" Then Exit Sub
        ' Same navigation as the other editors, applied only after a non-empty supplier.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCurrCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpCurrCol > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCurrCol)
            KpGridW1.Focus()
        ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
            cmdSave.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If

        Application.DoEvents()

        If e.KeyCode = Keys.Enter Then
        End If

        Application.DoEvents()
        ' The list is hidden only at the end, after the current cell has already moved.
        ListSupplier.Visible = False
        Application.DoEvents()
    End Sub

End Class
