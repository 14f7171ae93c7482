' Commits the value typed or picked in one of two editors hosted over the stock grid (txtParaOpen
' for free text, txtParaPredifine for a predefined parameter list) and then moves the cursor
' onward. Both Enter handlers follow the same path: write the editor text into the current cell,
' auto-generate a barcode or batch when that cell is blank and visible, and seed a row whose main
' quantity is still empty. Seeding takes the difference between the form's MainQty, AltQty and
' SubQty fields and the totals shown in the labels, plus master prices, date and supplier. Each
' handler then runs GridCellEditCalculate and RecalculateGrid before choosing where focus goes
' next. The F3 dialog hands its choice back through the shared Master_F3 field, which the
' predefined-list handler reads and clears.
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        ' Escape returns before the key is suppressed, so the key is left to whatever else handles
        ' it.
        If e.KeyCode = Keys.Escape Then Exit Sub

        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key keeps Enter from also reaching the text box or the grid's own
            ' Enter handling after this handler has moved the cursor itself.
            e.SuppressKeyPress = True : e.Handled = True
            CompInfo.EnterKey_NotValid = True
            Dim tmpSrno As Integer
            Dim CurrentColumn As Integer
            ' tmpSrno starts at the current column and becomes the first visible column to its
            ' right. If none is visible, tmpSrno stays unchanged and the loop leaves CurrentColumn
            ' at ColumnCount. Example: current 3, column 4 hidden, column 5 visible gives tmpSrno
            ' = 5 and CurrentColumn = 5.
            tmpSrno = KpGridW1.Grid.CurrentCell.ColumnIndex
            For CurrentColumn = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumn).Visible = True Then
                    tmpSrno = CurrentColumn
                    Exit For
                End If
            Next
            ' The editor is hidden before its text is copied into the cell underneath it.
            txtParaOpen.Visible = False
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            ' The barcode cell is checked first. The batch cell is only considered when the
            ' barcode is already filled or hidden, so at most one AutugenrateBCN call happens
            ' here, using the form's tmpPrefix and tmpLength.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            End If

            ' An empty main quantity marks a row being filled for the first time. Example: MainQty
            ' 100 with lblMainQty showing 60 seeds 40 into this row. CDbl needs the three labels
            ' to hold numeric text.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' This repeats the barcode and batch check and only calls AutugenrateBCN again if
                ' the cell is still Nothing after the call above.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' All three sale price columns get the same master sale price at 2 decimals; MRP
                ' follows at 2 decimals too.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                ' The date is stored as dd-MM-yyyy text, not as a Date value.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
                ' Seeded rows get the fixed text "Opn." as both lot number and tracking number.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."

                ' These overwrite the master MRP, date and supplier just written, so those master
                ' values survive only on row 0. Every later row inherits them from the row above,
                ' and the order of the two blocks matters.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
            End If
            ' The recalculation runs before navigation because the branches below compare
            ' lblMainQty with Opnqty.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            RecalculateGrid()

            ' And binds tighter than Or, so this reads (column <> tmpSrno And column <> 85) Or
            ' tmpSrno > 85. Example: current 10 with tmpSrno 12 moves right. Current 85 with
            ' tmpSrno 86 also moves right through the Or.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpSrno And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpSrno > 85 Then
                ' CurrentColumn is used rather than tmpSrno; the two agree whenever the search
                ' loop found a visible column.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumn)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                If Val(lblMainQty.Text) = Opnqty Then
                    cmdSave.Focus()
                End If
            ElseIf KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
                If Val(lblMainQty.Text) = Opnqty Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch_Manual)
            ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                If Val(lblMainQty.Text) = Opnqty Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
            ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                If Val(lblMainQty.Text) = Opnqty Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
            Else
                ' Fallback: tmpSrno is reused to hold the first visible column from index 0, so
                ' the cursor wraps to the start of the next row.
                Dim tmpStartIndex As Integer = 0
                For CurrentColumn = tmpStartIndex To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumn).Visible = True Then
                        tmpSrno = CurrentColumn
                        Exit For
                    End If
                Next
                If Val(lblMainQty.Text) = Opnqty Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                ' Rows(Index + 1) exists here because the last-row case was taken by an earlier
                ' branch.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(tmpSrno)
                KpGridW1.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Losing focus hides the editor without writing its text to the cell; only Enter commits.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub
    Private Sub txtParaPredifine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load
    End Sub

    Private Sub txtParaPredifine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.LostFocus
    End Sub
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        ' F3 or Alt+C opens the predefined parameter picker; a successful pick then falls through
        ' to the same commit as Enter.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            Dim SRows() As String
            ' tmpParaSetting is indexed by the column's offset from GrdTag_Param1, e.g. column
            ' GrdTag_Param1 + 2 reads entry 2. The first "@@@@@"-separated piece becomes the
            ' picker's ParaMaxWidthChr.
            SRows = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            With frmParameterPreDefine
                .ParaMaxWidthChr = SRows(0)
                .ParaMasterGrpCode = ItemGrpCode
                ' The editor's ListLoadType selects parameter number 1 to 5 for the picker.
                If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then .ParameterSrno = 1
                If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then .ParameterSrno = 2
                If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then .ParameterSrno = 3
                If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then .ParameterSrno = 4
                If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then .ParameterSrno = 5
                ' ShowDialog blocks until the picker closes; its result is read afterwards from
                ' Master_F3.
                .ShowDialog()
                .Dispose()
            End With

            ' An empty Master_F3 means nothing was picked, so nothing is committed.
            If Master_F3 = "" Then
                Exit Sub
            Else
                ' The list is reduced to the single picked entry so that the ListBox1.Text lookup
                ' below resolves to it.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListBox1.Items.Add(Master_F3)
                txtParaPredifine.ListBox1.SelectedIndex = 0
                txtParaPredifine.TextBox1.Text = Master_F3
                ' Both shared fields are cleared so a later F3 cannot reuse a stale pick.
                Master_F3 = "" : Master_AltM = ""
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            Exit Sub
        Else
            ' Only Enter, or a pick from the F3 branch, gets past this point.
            If e.KeyCode <> Keys.Enter Then Exit Sub
        End If
        e.SuppressKeyPress = True : e.Handled = True
        ' Unlike the free-text handler, this one also sets EnterKey_GridList.
        CompInfo.EnterKey_NotValid = True : CompInfo.EnterKey_GridList = True
        Dim tmpSrno As Integer
        Dim CurrentColumn As Integer
        tmpSrno = KpGridW1.Grid.CurrentCell.ColumnIndex
        For CurrentColumn = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumn).Visible = True Then
                tmpSrno = CurrentColumn
                Exit For
            End If
        Next

        ' The list text goes to a code through MasterParaName2Code (parameter number, 0,
        ' ItemGrpCode) and back through MasterCode2ParaName. The cell therefore receives the name
        ' from that lookup rather than the raw list text.
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))
        KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text

        txtParaPredifine.Visible = False
        KpGridW1.Focus()
        ' DoEvents lets the queued hide and focus messages run before the grid is changed.
        Application.DoEvents()

        ' From here the seeding, recalculation and navigation match the txtParaOpen Enter handler
        ' step for step.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
            AutugenrateBCN(tmpPrefix, tmpLength)
        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
            AutugenrateBCN(tmpPrefix, tmpLength)
        End If

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."

            If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
            If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
            If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
        End If
        GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
        RecalculateGrid()
        ' A second DoEvents lets the recalculated values settle before the label totals are
        ' compared below.
        Application.DoEvents()

        ' The same precedence applies: (column <> tmpSrno And column <> 85) Or tmpSrno > 85 moves
        ' right within the row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpSrno And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpSrno > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumn)
            KpGridW1.Focus()
        ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
            If Val(lblMainQty.Text) = Opnqty Then
                cmdSave.Focus()
                Exit Sub
            End If
        ElseIf KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
            If Val(lblMainQty.Text) = Opnqty Then
                cmdSave.Focus()
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch_Manual)
        ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
            If Val(lblMainQty.Text) = Opnqty Then
                cmdSave.Focus()
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
        ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
            If Val(lblMainQty.Text) = Opnqty Then
                cmdSave.Focus()
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
        Else
            Dim tmpStartIndex As Integer = 0
            ' This scan starts at column 0 to wrap the cursor to the first visible column of the
            ' next row.
            For CurrentColumn = tmpStartIndex To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumn).Visible = True Then
                    tmpSrno = CurrentColumn
                    Exit For
                End If
            Next
            If Val(lblMainQty.Text) = Opnqty Then
                cmdSave.Focus()
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(tmpSrno)
            KpGridW1.Focus()

        End If
    End Sub
    Private Sub txtNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub
End Class
