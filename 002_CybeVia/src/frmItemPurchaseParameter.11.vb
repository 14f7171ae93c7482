' Handles keys in the parameter picker that sits over the item grid. F3 or Alt+C opens
' frmParameterPreDefine so a parameter value can be defined, and Enter writes the chosen value
' into the current grid cell. The dialog is set up through its properties before ShowDialog. It
' returns its result through the shared GlobalConstant.Master_F3, which is cleared once read. On
' Enter, a row whose main quantity cell is still empty is first filled with defaults from
' form-level item and voucher fields; then RecalculateGrid and ConfigSettingParameterPriceList
' run, and focus moves to the next visible cell, the next row or the Save button.
Imports KP_PrintOut
Imports KP_Reports
Imports GALRAZO.AccountingService
Imports GALRAZO.MasterService
Imports GALRAZO.TrnMastService
Imports GALRAZO.TrnMastWork
Imports GALRAZO.InventoryService
Imports GALRAZO.InventoryBOMService

Imports GALRAZO.TaxationService

Imports GALRAZO.UtilityService
Imports GALRAZO.ConfigurationService
Imports vb = Microsoft.VisualBasic
Imports System
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports KP_Payroll
Imports System.Data.OleDb
Imports System.IO.Ports
Imports GALRAZO.GlobalConstant
Imports KP_Master

Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


    ''' <summary>
    ''' The F3 block and the Enter block are checked one after the other in the same call. The F3
    ''' block exits early only when the dialog returns nothing. F3 and Alt+C are not Enter, so the
    ''' Enter block never runs for them.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        'KeyCode
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            Dim ParaMaxLength As Integer

            ' The limit defaults to ParaMaxChr1, so a current column that is none of the five
            ' parameter columns still gets the first parameter's limit.
            ParaMaxLength = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then ParaMaxLength = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then ParaMaxLength = ConfigParam.ParaMaxChr2
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then ParaMaxLength = ConfigParam.ParaMaxChr3
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then ParaMaxLength = ConfigParam.ParaMaxChr4
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then ParaMaxLength = ConfigParam.ParaMaxChr5

            frmParameterPreDefine.ParaMaxWidthChr = ParaMaxLength
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            ' The parameter number 1 to 5 comes from the picker's ListLoadType, not from the grid
            ' column, so the two have to agree. For any other ListLoadType, ParameterSrno is not
            ' set here.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5

            ' ShowDialog is modal, so the code below runs only after the dialog closes. A form
            ' shown with ShowDialog is not disposed on closing, hence the explicit Dispose.
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            ' An empty Master_F3 means the dialog returned no value, and the picker is left
            ' unchanged.
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            ' The returned value becomes the only item in the list and is selected. The Enter
            ' branch reads ListBox1.Text, so this is the text that gets committed.
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = GlobalConstant.Master_F3
            ' Clearing the shared value stops a later dialog close from reusing this one.
            GlobalConstant.Master_F3 = ""
        End If

        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Suppressing the key keeps the Enter from reaching the grid as well. Cell movement is
            ' done explicitly at the end of this branch.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True

            ' The list text is turned into a code with MasterParaName2Code (parameter number, 0,
            ' ItemGrpCode) and back into a name with MasterCode2ParaName. The committed text is
            ' therefore the name looked up from that code, not the raw list text.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))

            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            ' DoEvents lets the pending hide and focus messages be processed before the row
            ' defaults are written.
            Application.DoEvents()

            ' Autogeneration with tmpPrefix and tmpLength is tried for the BCN cell first. It is
            ' tried for the Batch cell only when BCN is filled or hidden, so this block makes at
            ' most one call.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                AutugenrateBCN(tmpPrefix, tmpLength)
            End If

            ' An empty main quantity cell marks a row that has not been set up yet, so the
            ' defaults below are written once per row. A row that already has a quantity is only
            ' recalculated. The BCN/Batch check repeats the one above with the same conditions.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                    AutugenrateBCN(tmpPrefix, tmpLength)
                End If

                ' List price and grid price both start at the master purchase price, with zero
                ' discount, zero markup and zero amount.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPrice).Value = GlobalConstant.KPCurrencyFormat((tmpMasterPurPrice), 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = GlobalConstant.KPCurrencyFormat((tmpMasterPurPrice), 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = GlobalConstant.KPCurrencyFormat((0), 2)

                ' The default quantity is what remains of the form's total: MainQty minus the
                ' number shown in lblMainQty. For example, MainQty 10 and lblMainQty "4" give 6. A
                ' zero total gives 0 without reading the label, so the label is converted with
                ' CDbl only when the total is non-zero. Alt and sub quantities follow the same
                ' rule with their own decimal settings.
                If MainQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.QtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                If AltQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If

                If SubQty = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(0, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If

                ' All three sale prices start from the same master sale price.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat((tmpMasterSalePrice), 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat((tmpMasterSalePrice), 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat((tmpMasterSalePrice), 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat((tmpMasterMrp), 2)

                ' The date uses the dd-MM-yyyy pattern. For rows after the first, date and
                ' supplier are overwritten below with the values from the row above.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(SupplierCode)

                ' The lot number comes from the manual batch column if it is visible, otherwise
                ' from the Batch column. Failing both, it is built by LotNoConfig: 0 gives
                ' voucher-serial, 1 gives voucher-item alias-serial and 2 gives voucher-item
                ' alias-party alias-serial. For example, VchNo "P12", ItemGridSrno 3 and config 0
                ' give "P12-3". Any other config value leaves the cell unset.
                If KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value
                ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoConfig = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo & "-" & ItemGridSrno
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoConfig = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo & "-" & ItemAlias & "-" & ItemGridSrno
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoConfig = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = VchNo & "-" & ItemAlias & "-" & PartyAlias & "-" & ItemGridSrno
                End If

                ' The tracking number defaults to the lot number only when it is still empty.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value
                End If

                ' From the second row on, MRP, date, supplier name and grid price are copied from
                ' the row above, replacing the master defaults; the first row keeps the master
                ' values. List price is not copied, so on later rows it can differ from grid
                ' price.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                End If

                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                End If

                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value
                End If

                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_GrdPrice).Value
                End If

                ' Runs only for newly set-up rows, with the main quantity column as the trigger.
                FirstLoadCalculate(GrdTag_MainQty)

            End If

            ' Recalculation and the price-list setting run on every Enter, for new and existing
            ' rows alike. The price-list call gets the row index, the row's five parameter values,
            ' party, item, date and the current column.
            Call RecalculateGrid()
            Call ConfigSettingParameterPriceList(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, PartyCode, ItemCode, Dated, KpGridW1.Grid.CurrentCell.ColumnIndex)
            Application.DoEvents()

            Dim i1, i As Integer

            'Most important seek which cell to focus after row increment
            i = KpGridW1.Grid.CurrentCell.ColumnIndex

            ' Finds the first visible cell to the right of the current one in this row. If there
            ' is none, i keeps the current column.
            For i1 = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To (KpGridW1.Grid.ColumnCount - 1)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i1).Visible = True Then
                    i = i1
                    Exit For
                End If
            Next

            ' And binds tighter than Or. The cell moves within the row when a later visible column
            ' exists and the current column is not 85, or when that column is past 85. For
            ' example, column 40 with 42 visible moves to 42, and column 85 with 90 visible moves
            ' to 90. Column 40 with nothing visible after it falls through to the next row or
            ' Save.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or i > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                Dim ColIndx1 As Integer

                ' Otherwise focus wraps to the first visible column of the next row. Visibility is
                ' checked on the current row's cells, and the last-row test above ensures the next
                ' row exists.
                For ColIndx1 = 0 To (KpGridW1.Grid.ColumnCount - 1)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIndx1).Visible = True Then
                        i = ColIndx1
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(i)
                KpGridW1.Focus()
            End If

        End If
    End Sub


End Class
