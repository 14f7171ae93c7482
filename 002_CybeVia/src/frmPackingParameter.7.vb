' Key handlers for three pop-up editors laid over the KpGridW1 grid: a parameter list, a supplier
' list and a date box. On Enter, each one writes its value into the current row and then moves the
' grid's current cell onward. The parameter and supplier lists can also open a master form and
' read back the chosen name through GlobalConstant.Master_F3 or Master_AltM, which they reset to
' empty after use. If the committed row still has no main quantity, each handler fills it with
' defaults from form-level values such as MainQty, tmpMasterSalePrice, tmpMasterMrp and Dated,
' then runs RecalculateGrid. Navigation moves right to the next visible column; when none follows,
' it goes to the next row, or to cmdSave on the last row.
Partial Public Class frmPackingParameter
    Inherits System.Windows.Forms.Form

#Region "Variable Defined"
    

#End Region

    ''' <summary>
    ''' Parameter editor keys: F3 or Alt+C opens frmParameterPreDefine for the parameter slot that
    ''' ListLoadType selects, Escape does nothing, and Enter normalises the text and commits it into
    ''' the current cell.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            ' tmpParaSetting is indexed by the current column's offset from GrdTag_Param1, so the
            ' first parameter column reads entry 0. Only the first "@@@@@"-separated field goes to
            ' the dialog, as its maximum width.
            Dim ParaSetting() As String = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

            frmParameterPreDefine.ParaMaxWidthChr = ParaSetting(0)
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode

            ' Parameter1 to Parameter5 map to ParameterSrno 1 to 5; no other load type sets
            ' ParameterSrno here.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                frmParameterPreDefine.ParameterSrno = 2
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5

            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 means the dialog returned no pick. Otherwise the list is reduced
            ' to that one entry, and the shared value is cleared so that a later check does not
            ' see it again.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If

        ' After the F3 branch the key is still F3 or C, so neither test below matches and the
        ' handler ends without committing.
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Return Then
            ' Enter is consumed here so the editor's text box does not process it as well.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            ' C_Col starts at the current column and moves to the first visible cell on its right;
            ' if none exists it stays equal to the current column. For example, with current
            ' column 10, column 11 hidden and column 12 visible, C_Col and tmpCol both become 12.
            Dim tmpCol As Integer, C_Col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            For tmpCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCol).Visible Then
                    C_Col = tmpCol : Exit For
                End If
            Next


            ' The text is turned into its code and back into a name for this parameter slot and
            ' ItemGrpCode, so the cell receives whatever name MasterCode2ParaName returns for that
            ' code.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = GlobalConstant.C_MS.MasterCode2ParaName(GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))

            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW1.Focus() : Application.DoEvents()

            ' A visible, empty BCN cell triggers AutugenrateBCN with tmpPrefix and tmpLength,
            ' whether or not the row is new.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then AutugenrateBCN(tmpPrefix, tmpLength)
            ' An empty main quantity marks a row not yet filled, so it gets defaults: list and
            ' grid price from tmpMasterPurPrice, zero discount, markup and amount, and quantities
            ' set to MainQty, AltQty and SubQty less the label figures. For example, MainQty 100
            ' with lblMainQty "60" gives 40. The labels must hold numeric text because CDbl is
            ' applied to them.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then AutugenrateBCN(tmpPrefix, tmpLength)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat(tmpMasterPurPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat(0, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(SupplierCode)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo
                ' From the second row on, MRP, date, supplier and grid price are copied from the
                ' row above and override the master defaults just written; the first row keeps the
                ' defaults.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value
                ' The main-quantity edit calculation runs first, and the full RecalculateGrid
                ' follows after the block.
                GridCellEditCalculate(GrdTag_MainQty)
            End If

            RecalculateGrid() : Application.DoEvents()

            ' And binds tighter than Or, so the cell moves right when a later visible column
            ' exists: either the current column differs from C_Col and is not 85, or C_Col is
            ' beyond 85. For example, from column 85 with column 86 visible, C_Col = 86 and the
            ' cell moves there. From any column up to 85 with nothing visible after it, control
            ' leaves the row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> C_Col And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or C_Col > 85 Then
                ' tmpCol is where the scan stopped, which equals C_Col whenever a later visible
                ' column was found.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCol)
                KpGridW1.Focus()
            Else
                ' On the last row Enter sends focus to cmdSave instead of to another row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    Dim Counter As Integer
                    ' The first visible column is found on the current row, then used as the
                    ' target column in the next row.
                    For Counter = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Counter).Visible = True Then
                            C_Col = Counter : Exit For
                        End If
                    Next

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(C_Col)
                    KpGridW1.Focus()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Supplier list keys: F3 or Alt+C adds an account, and Alt+M or Ctrl+M modifies the account
    ''' named in the text box, each only with the matching right. After either succeeds, or on
    ''' Enter, the name is committed into the row's supplier cell.
    ''' </summary>
    Private Sub ListSupplier_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListSupplier.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without the Account_Add right the key is ignored. Master_F3 is cleared before the
            ' dialog so a leftover value cannot be taken for a new account.
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add Then Exit Sub
            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' When a name is returned, the list holds just that entry and the code falls through
            ' to the commit below, as if Enter had been pressed.
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""

            CompInfo.EnterKey_GridList = True
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' The modified name comes back through Master_AltM rather than Master_F3, and it is
            ' cleared after use as in the add case.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Return Then
            Exit Sub
        End If

        Dim Pixel As Integer, CCol As Integer, Ccolindex As Integer
        ' Ccolindex starts at the current column and becomes the first visible column on its
        ' right. When one is found, Counter stops on it, and Counter is the move target below.
        Ccolindex = KpGridW1.Grid.CurrentCell.ColumnIndex : Pixel = Ccolindex
        CCol = 0
        Dim Counter As Integer
        For Counter = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Counter).Visible = True Then
                Ccolindex = Counter : Exit For
            End If
        Next

        ' The selection goes into the supplier column of the current row, which need not be the
        ' current cell, and it is written even when empty.
        ListSupplier.TextBox1.Text = ListSupplier.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = ListSupplier.TextBox1.Text
        ' An empty selection shows a message box and then stops, so defaults, recalculation and
        ' navigation are skipped.
        If ListSupplier.TextBox1.Text = "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        If ListSupplier.TextBox1.Text = "" Then Exit Sub

        ' These are the same new-row defaults as the parameter editor's, except that list price,
        ' discount, markup, supplier, lot number, copying from the row above and
        ' GridCellEditCalculate are left out.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then AutugenrateBCN(tmpPrefix, tmpLength)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
        End If
        RecalculateGrid()

        ' This is the parameter editor's navigation rule: move right to Counter when a later
        ' visible column exists; otherwise go to cmdSave on the last row, or to the next row's
        ' first visible column.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> Ccolindex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or Ccolindex > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Counter)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                Dim C_Col As Integer
                For C_Col = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(C_Col).Visible = True Then
                        CCol = C_Col : Exit For
                    End If
                Next

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(CCol)
                KpGridW1.Focus()
            End If
        End If


        Application.DoEvents()
        Application.DoEvents()
        ' The list is hidden only after the grid has moved and pending messages have been
        ' processed.
        ListSupplier.Visible = False : Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The next visible column is looked up on every key press, but only Enter commits the typed
    ''' text into the current cell and moves on.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim Ccolindex As Integer
        Ccolindex = KpGridW1.Grid.CurrentCell.ColumnIndex

        Dim Counter As Integer
        For Counter = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Counter).Visible = True Then
                Ccolindex = Counter : Exit For
            End If
        Next

        If e.KeyCode = Keys.Return Then
            CompInfo.EnterKey_NotValid = True

            txtDate.Visible = False
            ' The current cell is reassigned to itself, same row and column, before its value is
            ' stored.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)

            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False

            KpGridW1.Focus() : Application.DoEvents()

            ' On a row with no main quantity, the defaults include the Date cell set from Dated in
            ' dd-MM-yyyy form.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then AutugenrateBCN(tmpPrefix, tmpLength)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
            End If
            vvalidDate = False
            RecalculateGrid()

            ' Unlike the other editors, the date editor wraps to the next row only from column 85.
            ' When the current column equals Ccolindex (no later visible column) and is not 85,
            ' the handler exits and the cell stays where it is.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> Ccolindex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or Ccolindex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Counter)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = Ccolindex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                    Exit Sub
                ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' The next row starts at column 0 when the manual BCN column is visible and at
                    ' column 1 otherwise, without scanning for the first visible column.
                    If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                    End If
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub
End Class
