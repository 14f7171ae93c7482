' Handles the Enter key in the ListPriceOn picker that sits over the item grid KpGridW1, working
' only on the current row. It finds the next editable column, writes the picked text into the row
' and, for some InventryVchtype values, reloads the rate from the item's master prices. When the
' current column is GrdTag_Unit it derives per-unit prices and quantities, may open
' frmQtyOtherUnit as a modal dialog, and copies that dialog's results back through the form-level
' tmp* values. It then rewrites the row's VchBinItem record with SQL and moves the current cell.
' The CompInfo flags are shared with other code, and the row is read after each write, so the
' order of the steps matters.
#Region "Imports"
Imports GALRAZO
Imports GALRAZO.NewMasterService
Imports System
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Data.OleDb
#End Region



Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form
   
    ''' <summary>
    ''' Everything below runs only for Enter; other keys fall through and change nothing. Every cell
    ''' access goes through KpGridW1.Grid.CurrentRow.Index, so the handler assumes a current row and
    ''' a current cell exist until navigation at the end.
    ''' </summary>
    Private Sub ListPriceOn_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListPriceOn.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Both CompInfo flags are set before any grid work. EnterKey_NotValid is set True
            ' again and then False around the dialog further down. EnterKey_GridList is never
            ' reset in this handler.
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            ' tmpCol starts as the current column. It keeps that value when the search below finds
            ' no later column, and the navigation test at the end relies on that fallback.
            Dim tmpCol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim i As Integer
            ' Scans only the columns to the right of the current one. It stops at the first cell
            ' in this row that is visible and whose grdTypes entry is 1. VB's And does not
            ' short-circuit, so grdTypes(i) is read even for hidden cells, and grdTypes needs an
            ' entry for every column index.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True And grdTypes(i) = 1 Then
                    tmpCol = i
                    Exit For
                End If
            Next
            ' The selection is applied only when the list shows text. An empty list skips the
            ' price reload, but the unit, bin and navigation steps below still run.
            If Len(ListPriceOn.ListBox1.Text) > 0 Then
                ListPriceOn.TextBox1.Text = ListPriceOn.ListBox1.Text
                KpGridW1.Grid.CurrentCell.Value = ListPriceOn.TextBox1.Text
                ' The picked text is written to the current cell and also to
                ' GrdTag_PerUnitSelection, whatever the current column is. Later branches compare
                ' units against this cell.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = ListPriceOn.TextBox1.Text

                Dim tmpitmcode As Long = 0
                Dim tmpName As String = ""
                ' The item name cell is resolved to a numeric code, which is stored in tmpitmcode
                ' and then passed to LoadItemInfo_Vch.
                tmpitmcode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6, tmpitmcode)
                Dim tmpKpgridWCell As DataGridViewCell
                tmpKpgridWCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)
                tmpName = tmpKpgridWCell.Value
                Dim ItemInfo As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(tmpitmcode, tmpName)
                ' The name is copied out, passed with the code to LoadItemInfo_Vch, and then
                ' written back to the cell. The cell therefore ends up holding tmpName as it
                ' stands after the load call.
                tmpKpgridWCell.Value = tmpName
                With ItemInfo
                    ' The sale and purchase blocks test disjoint sets of InventryVchtype values,
                    ' so at most one of them rewrites the rate. Each block acts only when the
                    ' item's matching PriceAppON field equals 3.
                    If .SalePriceAppON = 3 And (InventryVchtype = 9 Or InventryVchtype = 12 Or InventryVchtype = 26 Or InventryVchtype = 3) Then
                        ' Picks the master price whose unit equals the row's GrdTag_Unit, testing
                        ' main, then alt, then sub, and the first match wins. For example, if
                        ' MainUnit and AltUnit both read Box and Unit is Box, MainSalePrice is
                        ' used. With no match, both price cells keep their old values.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(.MainSalePrice, ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.MainSalePrice, ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(.AltSalePrice, ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.AltSalePrice, ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(.SubSalePrice, ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.SubSalePrice, ConfInventoryVij.ItemPriceDecimal)
                        End If
                    End If

                    ' Mirrors the sale block using the purchase prices. Both
                    ' GrdTag_ListPriceAllUnit and GrdTag_RatePerUnit receive the same formatted
                    ' price.
                    If .PurPriceAppON = 3 And (InventryVchtype = 2 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10) Then
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(.MainPurPrice, ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.MainPurPrice, ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(.AltPurPrice, ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.AltPurPrice, ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(.SubPurPrice, ConfInventoryVij.ItemPriceDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(.SubPurPrice, ConfInventoryVij.ItemPriceDecimal)
                        End If
                    End If
                End With
                ' Recalculates the row from the quantity column after the new rate is in place.
                Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
            End If
            ' Runs independently of the block above. When the list had text and the current column
            ' is GrdTag_PerUnitSelection, Update_GridValues is called a second time with the same
            ' arguments.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_PerUnitSelection Then
                Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_Qty, False, True, True, False)
            End If

            ' The rest of this block applies only when the Enter was pressed in the unit column.
            ' The value just chosen for the row's unit is in CurrentCell.Value.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.CurrentCell.Value Then
                    ' The unit is the main unit but prices are per alt unit, so the amount is rate
                    ' times AltQty. For example, a rate of 50 with AltQty 4 gives NetAmt 200. A
                    ' MainQty of 2 then gives NetPriceAllUnit 100, rounded to 2 places.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        ' The Val guard skips the division when NetAmt is zero or blank. MainQty
                        ' is not checked here.
                        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) <> 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                        ' Prices are per main unit, so the main-unit list price simply takes the
                        ' current rate.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    ' Choosing the main unit always clears the sub-unit list price, whichever
                    ' price-per branch ran.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = 0
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.CurrentCell.Value Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                        ' The text of GrdTag_ConFTypeAU decides whether GrdTag_ConFAU divides or
                        ' multiplies. If it reads AltUnit/MainUnit, for example Pcs/Box, then
                        ' ListPriceMU 120 with ConFAU 12 gives an alt price of 10. Any other text
                        ' multiplies instead.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                        Else
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                        End If
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                        ' Prices are already per alt unit, so the alt list price takes the current
                        ' rate directly.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    ' For an alt-unit line, the all-unit net price follows the alt list price.
                    ' AltQty mirrors Qty, formatted with 2 decimals through KPCurrencyFormat.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.CurrentCell.Value Then
                    ' For a sub-unit line, the net price follows the sub list price. SubQty
                    ' mirrors Qty, using the sub-unit decimal setting.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.SubUnitDecimal)
                End If
                ' Copies the entered quantity and free quantity into the per-unit columns that
                ' match the row's unit. Only the first matching branch runs, so the other unit
                ' columns keep their values.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Value
                End If
                ' The cell-level pass runs before the grid-level pass, and both run after the
                ' per-unit columns above are filled, so they read the updated quantities.
                GridCellEditCalculate(GrdTag_Qty)
                GridEditCalculate(GrdTag_Qty)

                Dim showvar As Boolean = False

                ' The dialog is wanted in two cases, and both need a non-empty unit (Len of an
                ' empty or Nothing value is 0). In the first, AltQty is hidden, the main and alt
                ' units differ, and the row is in its main unit. In the second, SubQty is hidden,
                ' the alt and sub units differ, and the row is in its alt unit.
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) > 0 And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible _
                    And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value _
                    And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    showvar = True
                ElseIf Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) > 0 And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible _
                    And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value _
                    And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    showvar = True
                End If

                If showvar = True Then

                    KpGridW1.Focus()
                    ' YesNoClick is cleared before the dialog opens, so only a value set while the
                    ' dialog is open can trigger the write-back below.
                    CompInfo.YesNoClick = 0

                    ' Together these two tests cover every case. ShowAltUnit is True only when
                    ' AltQty is hidden and the row's unit is not the alt unit. A row already in
                    ' its alt unit, or one with AltQty visible, gets False.
                    If Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible Then
                        frmQtyOtherUnit.ShowAltUnit = True
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                        frmQtyOtherUnit.ShowAltUnit = False
                    End If

                    ' ShowSubUnit is True only when SubQty and SubUnit are both hidden and the
                    ' row's unit is not the sub unit. When SubQty is visible and the unit differs
                    ' from the sub unit, neither branch matches and the dialog property keeps
                    ' whatever value it already had.
                    If Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible Then
                        frmQtyOtherUnit.ShowSubUnit = True
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Or (Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                        frmQtyOtherUnit.ShowSubUnit = False
                    End If

                    ' The free-quantity field in the dialog follows the visibility of the grid's
                    ' FreeQty cell.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeQty).Visible Then
                        frmQtyOtherUnit.ShowFreeQty = True
                    Else
                        frmQtyOtherUnit.ShowFreeQty = False
                    End If
                    ' The dialog gets the stored per-unit quantities, not the Qty cell. Its
                    ' GrdTag_Unit receives the main unit and its GrdTag_Qty receives MainQty,
                    ' further down.
                    frmQtyOtherUnit.MainQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmQtyOtherUnit.AltQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    ' Conversion factors are passed already rounded to the configured alt and sub
                    ' decimal places.
                    frmQtyOtherUnit.AltConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)

                    frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmQtyOtherUnit.txtAltPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                    frmQtyOtherUnit.SubConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)

                    frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.txtSubPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value

                    frmQtyOtherUnit.GrdTag_Unit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    frmQtyOtherUnit.GrdTag_AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                    frmQtyOtherUnit.GrdTag_SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                    frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                    frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                    frmQtyOtherUnit.GrdTag_Qty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmQtyOtherUnit.GrdTag_ListPriceMU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value

                    frmQtyOtherUnit.QtyPriceFromFormulla = VchSer.udtMasterConfigAddFld.EnableMultiline
                    ' Places the dialog 50 pixels below the current cell. GetCellDisplayRectangle
                    ' is relative to the grid's client area, so KpGridW1.Top is added. For
                    ' example, a cell top of 40 with the grid at 100 gives 190.
                    frmQtyOtherUnit.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListPriceOn.Visible = False
                    CompInfo.EnterKey_NotValid = True
                    ' The free-quantity boxes use the same decimal lengths as the alt and sub
                    ' quantity settings.
                    frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
                    frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = ConfInventoryVij.SubUnitDecimal

                    ' A negative MainQty sets tmpNegativeQty. Zero or positive clears it.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                        frmQtyOtherUnit.tmpNegativeQty = True
                    Else
                        frmQtyOtherUnit.tmpNegativeQty = False
                    End If

                    ' EnterKey_NotValid was set True just above and is cleared right before the
                    ' modal dialog opens, so it reads False while the dialog runs.
                    CompInfo.EnterKey_NotValid = False
                    ' The item is reloaded by the code kept in vchData.GridInfo for this row, with
                    ' a third argument of True. Only ParameterDet is read from the result.
                    With NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, True)
                        frmQtyOtherUnit.ItemParameterEnable = .ParameterDet
                        ' ShowDialog blocks until the dialog closes. Every step after this reads
                        ' tmp* form-level values that this method never assigns, and YesNoClick.
                        frmQtyOtherUnit.ShowDialog(Me)
                        frmQtyOtherUnit.Dispose()

                        ' Runs only if Qty is zero or blank after the dialog. Of the three
                        ' ConFTypeSU cases, only AltUnit/SubUnit writes anything. It sets Qty and
                        ' MainQty to tmpSubQty / ConFAU; for example, 24 / 12 gives 2.
                        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then

                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)

                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            End If
                        End If

                        ' Commits the dialog's results only when YesNoClick is 1. Free quantities
                        ' and the alt and sub prices are rounded to 2 places, and factors and
                        ' quantities use their configured decimals.
                        If CompInfo.YesNoClick = 1 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, ConfInventoryVij.AltQtyDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, ConfInventoryVij.AltQtyDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(tmpAltFreeQty, 2)

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpAltPrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, ConfInventoryVij.SubUnitDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, ConfInventoryVij.SubUnitDecimal)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(tmpSubFreeQty, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpSubPrice, 2)
                            ' With a positive sub price, the sub total becomes NetAmt, and that
                            ' total divided by Qty becomes the net price. For example, 24 × 5 =
                            ' 120, and with Qty 2 the net price is 60. NetAmt is recomputed a few
                            ' steps below in every case, and NetPriceAllUnit is replaced when any
                            ' unit branch below matches.
                            If tmpSubPrice > 0 Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                            End If

                            ' Rebuilds the net price in the row's own unit from ListPriceMU. For a
                            ' main-unit row it is ListPriceMU unchanged.
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                                ' Uses the same direction rule as the earlier alt-unit branch.
                                ' Text AltUnit/MainUnit divides by ConFAU, and anything else
                                ' multiplies. The result is then copied to ListPriceAU, and AltQty
                                ' mirrors Qty.
                                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                Else
                                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                End If
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, 2)

                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                                ' For a sub-unit row, text SubUnit/MainUnit in ConFTypeSU divides
                                ' ListPriceMU by ConFSU. For example, 120 with ConFSU 10 gives 12.
                                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                Else
                                    ' When sub is defined against alt, the main price is first
                                    ' brought to the alt unit using ConFTypeAU, then multiplied by
                                    ' ConFSU. With the default AltUnit/MainUnit direction, 120 /
                                    ' 12 = 10 and × 2 gives 20. Each step is rounded on its own.
                                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                        Else
                                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                        End If
                                    Else
                                        ' When sub is defined as MainUnit/SubUnit, the main price
                                        ' is multiplied by ConFSU directly.
                                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                            ' For SubUnit/AltUnit, the main price is converted to
                                            ' the alt unit and then divided by ConFSU. For
                                            ' example, 120 / 12 = 10 and / 2 gives 5. When
                                            ' ConFTypeAU matches neither known form, only ConFAU
                                            ' is applied.
                                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.ItemPriceDecimal)
                                            Else
                                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.ItemPriceDecimal)
                                            End If
                                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                                        End If
                                    End If
                                End If
                                ' A sub-unit row's SubQty mirrors Qty, using the sub-unit decimal
                                ' setting.
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.SubUnitDecimal)
                            End If

                            ' NetAmt is always rebuilt here from the net price and Qty, replacing
                            ' the sub-total amount written above. For example, a net price of 60
                            ' with Qty 2 gives 120.
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                            If tmpSubPrice > 0 Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                                ' ListPriceMU ends as the sub total divided by MainQty, which
                                ' replaces the Qty-based value from the line above. For example,
                                ' 120 over MainQty 2 gives 60.
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)

                                ' When prices are per alt unit, both the alt list price and the
                                ' net price become ConFSU × tmpSubPrice. For example, 6 × 5 gives
                                ' 30. NetAmt was already set above and is not recomputed from this
                                ' value.
                                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value Then
                                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * tmpSubPrice, ConfInventoryVij.ItemPriceDecimal)
                                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value * tmpSubPrice, ConfInventoryVij.ItemPriceDecimal)
                                End If
                            End If
                            ' Final copies keep the all-unit list price equal to the net price,
                            ' and AfterDiscount equal to the main-unit list price.
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value

                            ' Recalculates from the sub quantity column after all committed values
                            ' are written.
                            GridCellEditCalculate(GrdTag_SubQty)
                        End If
                    End With

                End If

            End If

            ' Runs on every Enter, whether or not the list had text or the dialog opened.
            UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, GrdTag_MainQty, 0)
            ' The bin record is rebuilt only when EnableBin is False and InventryVchtype is
            ' neither 6 nor 8. The row is first deleted by FormID and 1-based grid serial number,
            ' then inserted again, so each grid line keeps a single record.
            If ConfInventoryVij.EnableBin = False And InventryVchtype <> 6 And InventryVchtype <> 8 Then
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & Replace(FormID, "'", "''") & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ")

                If txtMatCent2.Visible = False Then
                    ' Each quantity column is the paid quantity plus the matching free quantity.
                    ' For example, MainQty 2 with FreeMU 1 stores 3. NetAmt is written three
                    ' times, followed by two zeros. While txtMatCent2 is hidden, both bin codes
                    ' come from the line's MatCentCode.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                     "" & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                Else
                    ' While txtMatCent2 is visible, the second bin code is looked up from
                    ' vchData.Party instead of the line's MatCentCode. Everything else matches the
                    ' insert above.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                    "" & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                End If
            End If
            ' Grid changes are loaded while the current cell is still the one where Enter was
            ' pressed, before navigation moves it.
            loadGridChanges(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' And binds tighter than Or here, so this reads as (current column is neither tmpCol
            ' nor 75) or tmpCol is past 75. The first branch moves to column tmpCol, which still
            ' holds the value left by the search loop at the top, so that variable must not be
            ' reused in between.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpCol > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpCol)
                tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()
            Else
                ' Reached when tmpCol fell back to the current column and is not past 75, or when
                ' the current column is 75. For example, if no qualifying column follows column 5,
                ' tmpCol stays 5 and the cell moves to column 0 of the next row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                tmptestEnter_ProcessComplete = True
                KpGridW1.Focus()

            End If
            ' Both navigation branches end here. The picker is hidden and focus is returned to the
            ' grid once more.
            ListPriceOn.Visible = False
            tmptestEnter_ProcessComplete = True
            KpGridW1.Focus()


            ' Lets pending window messages run, so the hidden picker and the moved cell are
            ' processed before the handler returns.
            Application.DoEvents()
        End If
    End Sub

 
End Class
