' Handles keyboard and validation events for the parameter editors that sit over the current cell
' of the item grid. F3 or Alt+C opens a predefined-value dialog sized to the current parameter
' column, and puts the value it returns into the editor's list. Enter writes the chosen value into
' the cell and seeds an empty row with default prices, quantities and references. It then
' recalculates and moves to the next visible cell, the next row, or the Save button. When either
' editor is validated, the row's parameter, batch, BCN and lot values are sent to a stock-balance
' lookup, and the result is shown in lblStk. ConfigParam is reloaded on each validation and read
' by the F3 branch, and Master_F3 passes the dialog's result back to this handler.
Imports GALRAZO.ConfigurationInfo
Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything works on the grid's current cell and current row, so the editor must be over the
    ''' parameter cell being edited when a key arrives.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        Dim StartCol As Integer
        Dim EndCol As Integer
        Dim ParaMaxChr As Integer

        ' Or and And do not short-circuit here, and each comparison is a plain key test, so either
        ' F3 or Alt+C opens the dialog.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' If the current column is none of the five parameter columns, the width limit for the
            ' first parameter is used.
            ParaMaxChr = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then ParaMaxChr = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then ParaMaxChr = ConfigParam.ParaMaxChr2
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then ParaMaxChr = ConfigParam.ParaMaxChr3
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then ParaMaxChr = ConfigParam.ParaMaxChr4
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then ParaMaxChr = ConfigParam.ParaMaxChr5

            ' The width limit, item group and parameter slot are all set before ShowDialog, so
            ' they are in place before the dialog opens.
            frmParameterPreDefine.ParaMaxWidthChr = ParaMaxChr
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode


            ' The slot number comes from the editor's list type, not from the grid column. If no
            ' Parameter1 to Parameter5 type matches, ParameterSrno keeps whatever value it already
            ' had.
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                frmParameterPreDefine.ParameterSrno = 1
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                frmParameterPreDefine.ParameterSrno = 2
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                frmParameterPreDefine.ParameterSrno = 3
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                frmParameterPreDefine.ParameterSrno = 4
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                frmParameterPreDefine.ParameterSrno = 5
            End If

            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            ' Master_F3 is read once the dialog has closed. An empty value means nothing was
            ' chosen, and the editor's list and text stay as they were.
            If Master_F3 = "" Then Exit Sub

            ' The list is reduced to the single returned value, which is then selected and shown.
            ' Master_F3 is cleared so a later F3 that returns nothing cannot reuse this value.
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If


        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then

            ' Suppressing the key press stops Enter from reaching the editor or grid as a normal
            ' keystroke, because this handler does its own cell navigation.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            ' StartCol becomes the first visible column to the right of the current one in this
            ' row. If there is none, it stays on the current column.
            StartCol = KpGridW1.Grid.CurrentCell.ColumnIndex

            For EndCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(EndCol).Visible = True Then
                    StartCol = EndCol
                    Exit For
                End If
            Next

            ' The selected list text goes name to code and back to name for its own parameter slot
            ' and item group, so the cell gets the master's form of the name.
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                Me.txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 1, , ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                Me.txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 2, , ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                Me.txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 3, , ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                Me.txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 4, , ItemGrpCode))
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                Me.txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 5, , ItemGrpCode))
            End If

            ' The value is written to the grid before the editor is hidden. DoEvents lets the
            ' messages from the focus change run before the row defaults below are filled in.
            Me.KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()


            ' Defaults are filled only while the main quantity cell is empty, which in practice
            ' means the first commit on the row. A row that already has a quantity keeps its
            ' values.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then

                End If

                ' List price, grid price and the three sale prices all start from
                ' tmpMasterSalePrice with two decimals. Discount and markup start at 0.00, and the
                ' amount starts at zero.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)

                ' A non-zero MainQty is reduced by the number in lblMainQty, so the label text
                ' must be numeric. For example, MainQty 10 with a label of "4" gives 6, formatted
                ' to the configured quantity decimals. The alternate and sub quantities below
                ' follow the same rule with their own decimals.
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If

                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                ' The date cell holds text in dd-MM-yyyy form, not a date value.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)

                ' Lot number and tracking number default to VchNo only when they are empty, so
                ' values already typed are kept.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = VchNo
                End If


                ' From the second row on, MRP, date, supplier name and grid price are copied from
                ' the row above. This overwrites the master values just set, so only row 0 keeps
                ' them.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                '''''''CHANGES IN DEFAULT GRP DISCAOUNT ON PURCHASE READ 1-10-2012
                If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value


                ' The row is recalculated as if its main quantity had just been edited, so the
                ' seeded values flow into dependent cells.
                GridCellEditCalculate(GrdTag_MainQty)
            End If

            RecalculateGrid()
            ' After the whole-grid recalculation, the price list is applied using the row's five
            ' parameter values, the party, item and date, and the current column.
            ConfigSettingParameterPriceList(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, PartyCode, ItemCode, Dated, KpGridW1.Grid.CurrentCell.ColumnIndex)
            Application.DoEvents()
            ' And binds tighter than Or, so this reads as (current column is neither StartCol nor
            ' 85) or StartCol is above 85. When it holds, focus returns to StartCol in this row
            ' and the row change below is skipped.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> StartCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or StartCol > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(StartCol)
                KpGridW1.Focus()
                Exit Sub

            End If
            ' On the last row the grid has no next row to move to, so focus goes to the Save
            ' button.
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
                Exit Sub
            End If


            ' StartCol is reset to the first visible column of the row. The next row is opened at
            ' that column, which exists because the last-row case has already returned.
            For Col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Col).Visible = True Then
                    StartCol = Col
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(StartCol)

            KpGridW1.Focus()

        End If

    End Sub

    Private Sub txtParaOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaOpen.Load

    End Sub

    ''' <summary>
    ''' Shows the stock balance for the current row's parameter, batch, BCN and lot combination once
    ''' this editor's value is accepted.
    ''' </summary>
    Private Sub txtParaOpen_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Validated
        Dim Index As Integer
        Dim l_StkBalance As GALRAZO.MasterService.udtParameterStkBalance
        ' The array has six slots, 0 to 5, but only 0 to 4 are passed on. Slots at or above
        ' ConfigParam.SrNo stay Nothing; for example, SrNo 3 fills slots 0 to 2 and sends Nothing
        ' for the fourth and fifth parameters.
        Dim Paravalue(5) As String
        Dim Srno As Integer


        Dim BatchCode As String
        Dim BCN As String
        Dim LotNumber As String

        Index = KpGridW1.Grid.CurrentRow.Index


        ' The configuration is reloaded for the current item group into the shared ConfigParam,
        ' which the F3 branch later reads for width limits.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        For Srno = 0 To ConfigParam.SrNo - 1
            ' For a predefined parameter, the cell name is turned into its master code and
            ' prefixed with the fixed marker. Other parameters send the raw cell value with no
            ' marker.
            If Srno = 0 And ConfigParam.Predefine1 = 1 Then
                Paravalue(Srno) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param1).Value, 1, , ItemGrpCode)
            ElseIf Srno = 1 And ConfigParam.Predefine2 = 1 Then
                Paravalue(Srno) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param2).Value, 2, , ItemGrpCode)
            ElseIf Srno = 2 And ConfigParam.Predefine3 = 1 Then
                Paravalue(Srno) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param3).Value, 3, , ItemGrpCode)
            ElseIf Srno = 3 And ConfigParam.Predefine4 = 1 Then
                Paravalue(Srno) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param4).Value, 4, , ItemGrpCode)
            ElseIf Srno = 4 And ConfigParam.Predefine5 = 1 Then
                Paravalue(Srno) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param5).Value, 5, , ItemGrpCode)
            Else
                If Srno = 0 Then Paravalue(Srno) = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param1).Value
                If Srno = 1 Then Paravalue(Srno) = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param2).Value
                If Srno = 2 Then Paravalue(Srno) = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param3).Value
                If Srno = 3 Then Paravalue(Srno) = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param4).Value
                If Srno = 4 Then Paravalue(Srno) = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param5).Value
            End If

        Next
        ' Batch, BCN and lot are sent as empty strings when their columns are hidden, so values
        ' left in hidden cells do not affect the lookup.
        BatchCode = ""
        BCN = ""
        LotNumber = ""
        If KpGridW1.Grid.Rows(Index).Cells(GrdTag_Batch).Visible = True Then BatchCode = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Batch).Value
        If KpGridW1.Grid.Rows(Index).Cells(GrdTag_BCN).Visible = True Then BCN = KpGridW1.Grid.Rows(Index).Cells(GrdTag_BCN).Value
        If KpGridW1.Grid.Rows(Index).Cells(GrdTag_LotNumber).Visible = True Then LotNumber = KpGridW1.Grid.Rows(Index).Cells(GrdTag_LotNumber).Value
        ' The lookup also uses the form's item, MCCode, bin, date and voucher code. Only the
        ' returned StkBalanceString is shown, and the label is made visible each time.
        l_StkBalance = C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, Paravalue(0), Paravalue(1), Paravalue(2), Paravalue(3), Paravalue(4), BatchCode, BCN, Vchcode, LotNumber)
        lblStk.Text = l_StkBalance.StkBalanceString
        lblStk.Visible = True


    End Sub

    ''' <summary>
    ''' Uses the same steps as txtParaOpen_Validated, so any change to how the lookup values are
    ''' built must be made in both handlers to keep the two editors in agreement.
    ''' </summary>
    Private Sub txtParaPredifine_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Validated
        Dim Index As Integer
        Dim l_StkBalance As GALRAZO.MasterService.udtParameterStkBalance
        Dim Paravalue(5) As String
        Dim Srno As Integer

        Dim BatchCode As String
        Dim BCN As String
        Dim LotNumber As String

        Index = KpGridW1.Grid.CurrentRow.Index
        ' Reloading here keeps ConfigParam current for the item group before both the lookup and
        ' any later F3 width choice.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        For Srno = 0 To ConfigParam.SrNo - 1
            If Srno = 0 And ConfigParam.Predefine1 = 1 Then
                Paravalue(Srno) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param1).Value, 1, , ItemGrpCode)
            ElseIf Srno = 1 And ConfigParam.Predefine2 = 1 Then
                Paravalue(Srno) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param2).Value, 2, , ItemGrpCode)
            ElseIf Srno = 2 And ConfigParam.Predefine3 = 1 Then
                Paravalue(Srno) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param3).Value, 3, , ItemGrpCode)
            ElseIf Srno = 3 And ConfigParam.Predefine4 = 1 Then
                Paravalue(Srno) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param4).Value, 4, , ItemGrpCode)
            ElseIf Srno = 4 And ConfigParam.Predefine5 = 1 Then
                Paravalue(Srno) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param5).Value, 5, , ItemGrpCode)
            Else
                If Srno = 0 Then Paravalue(Srno) = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param1).Value
                If Srno = 1 Then Paravalue(Srno) = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param2).Value
                If Srno = 2 Then Paravalue(Srno) = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param3).Value
                If Srno = 3 Then Paravalue(Srno) = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param4).Value
                If Srno = 4 Then Paravalue(Srno) = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Param5).Value
            End If

        Next

        ' Hidden batch, BCN and lot columns are sent as empty strings, as in the other editor's
        ' handler.
        BatchCode = ""
        BCN = ""
        LotNumber = ""
        If KpGridW1.Grid.Rows(Index).Cells(GrdTag_Batch).Visible = True Then BatchCode = KpGridW1.Grid.Rows(Index).Cells(GrdTag_Batch).Value
        If KpGridW1.Grid.Rows(Index).Cells(GrdTag_BCN).Visible = True Then BCN = KpGridW1.Grid.Rows(Index).Cells(GrdTag_BCN).Value
        If KpGridW1.Grid.Rows(Index).Cells(GrdTag_LotNumber).Visible = True Then LotNumber = KpGridW1.Grid.Rows(Index).Cells(GrdTag_LotNumber).Value
        ' The balance text from the lookup replaces lblStk, which stays visible afterwards.
        l_StkBalance = C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, Paravalue(0), Paravalue(1), Paravalue(2), Paravalue(3), Paravalue(4), BatchCode, BCN, Vchcode, LotNumber)
        lblStk.Text = l_StkBalance.StkBalanceString
        lblStk.Visible = True


    End Sub
End Class
