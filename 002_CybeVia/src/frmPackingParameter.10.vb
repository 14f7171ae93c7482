' Handles the in-grid text editors and the exit controls of the packing-parameter form. Pressing
' Enter in the parameter editor writes its text into the current grid cell. If the row has no main
' quantity yet, it fills the row with default prices, the remaining quantities and lot details,
' copying some values from the row above, and then recalculates the grid and applies parameter
' price lists. The lot-narration editor writes its text, passes it to SetBCNInfo and uses the same
' Enter navigation. Quitting asks for confirmation through the shared frmMsgYesNo dialog and the
' YesNoClick value it leaves behind.
Partial Public Class frmPackingParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape is caught but does nothing; only Enter commits the text and moves the cursor.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Swallowing the key keeps the grid from also acting on Enter. EnterKey_NotValid is
            ' raised for other handlers on the form to read.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim tmpColIndex As Integer
            ' Starts as the current column, so if no later column is visible it stays equal and
            ' the check before the move fails.
            tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim v As Integer
            ' Finds the first visible column to the right in the current row. After Exit For, v
            ' equals tmpColIndex, which the move below relies on.
            For v = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v).Visible = True Then
                    tmpColIndex = v
                    Exit For
                End If
            Next
            ' The text is stored before the empty-cell checks, so those checks see the row as it
            ' is after this edit.
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text
            ' A visible, empty BCN cell gets a generated value from tmpPrefix and tmpLength.
            If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True) Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            End If
            ' An empty main quantity marks a row being filled for the first time, so only such
            ' rows get defaults; a row that already has a quantity keeps its values.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True) Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                End If
                ' Vchtype 3 prices the row from the master sale price; every other voucher type
                ' uses the master purchase price. Discount, markup and amount start at zero in
                ' both cases.
                If Vchtype = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterPurPrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                End If
                ' Each quantity is the voucher total less the amount already shown in its label.
                ' For example, MainQty 100 with lblMainQty showing 60 gives 40. A label that does
                ' not parse as a number makes CDbl throw.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - CDbl(lblAltQty.Text), ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - CDbl(lblSubQty.Text), ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                ' These master-based values are defaults only. For every row after the first, the
                ' blocks below overwrite MRP, date, supplier and grid price with the row above's
                ' values.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo
                If (KpGridW1.Grid.CurrentRow.Index > 0) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                End If

                If (KpGridW1.Grid.CurrentRow.Index > 0) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                End If

                If (KpGridW1.Grid.CurrentRow.Index > 0) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                End If

                If (KpGridW1.Grid.CurrentRow.Index > 0) Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value
                End If

                ' Runs the main-quantity edit calculation on the freshly filled row, as if the
                ' quantity had been typed.
                GridCellEditCalculate(GrdTag_MainQty)
            End If
            ' Runs whether or not defaults were filled, so any edited parameter is reflected in
            ' the totals.
            RecalculateGrid()
            ' Passes the row's five parameter cells, the party, item and date, and the current
            ' column, to apply price-list settings for this combination.
            ConfigSettingParameterPriceList(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, PartyCode, ItemCode, Dated, KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' This reads column changed And (column <> 85 Or next column > 85); when it is false
            ' the cursor leaves this row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85) Then
                ' Given that tmpColIndex is never left of the current column, the move happens
                ' exactly when a later visible column was found. For example, at column 85 with
                ' column 86 visible, 85 <> 86 and 86 > 85, so the cursor goes to 86.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v) : KpGridW1.Focus()
            Else
                ' On the last row there is no row to move to, so focus goes to the Save button.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' Uses the first visible column of the current row as the start of the next
                    ' row.
                    Dim u As Integer
                    For u = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(u).Visible = True Then
                            tmpColIndex = u
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(tmpColIndex) : KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        ' Hides the floating editor whenever it loses focus, so it only appears while a cell is
        ' being edited.
        txtParaOpen.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Reset before showing the dialog so that a value left over from an earlier prompt cannot
        ' close the form. The dialog's answer is read from YesNoClick afterward, with 1 meaning
        ' Yes.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' Disposing the shared dialog instance after each use gives the next prompt a fresh one.
        frmMsgYesNo.Dispose()
        If YesNoClick = 1 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes immediately, with no confirmation, unlike the Quit button.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub txtLotNarration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotNarration.Load

    End Sub

    Private Sub txtParaOpen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Load

    End Sub

    ''' <summary>
    ''' Same Enter navigation as the parameter editor, but it commits narration text instead of
    ''' refilling or recalculating the row.
    ''' </summary>
    Private Sub txtLotNarration_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLotNarration.Text_KeyDown
        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim tmpColIndex As Integer
            tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim v As Integer
            For v = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v).Visible = True Then
                    tmpColIndex = v
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell.Value = txtLotNarration.TextBox1.Text
            ' Forwards the row index and the new narration to SetBCNInfo, which is the only
            ' follow-up after a narration edit.
            SetBCNInfo(KpGridW1.Grid.CurrentRow.Index, txtLotNarration.TextBox1.Text)
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(v) : KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    Dim u As Integer
                    For u = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(u).Visible = True Then
                            tmpColIndex = u
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(tmpColIndex) : KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the narration editor when focus leaves it.
    ''' </summary>
    Private Sub txtLotNarration_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotNarration.Text_LostFocus
        txtLotNarration.Visible = False
    End Sub

    Private Sub txtParaPredifine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load

    End Sub

    Private Sub frmItemPurchaseParameter_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Centres the form in the primary screen's working area; the Double result is converted to
        ' Integer for Point. For example, a width of 1920 with a form 800 wide gives 960 − 400 =
        ' 560.
        Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2), (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2))
    End Sub

    Private Sub txtParaOpen_Text_Validate(ByVal sender As Object) Handles txtParaOpen.Text_Validate

    End Sub

End Class
