' Runs after an item row is added to the voucher grid: it looks up the row's item and, when the
' series' additional-field settings call for it, opens the multi-line additional-field dialog for
' that row. Before the dialog opens, the row's saved multi-line entries are copied from
' vchData.GridInfo into udtAddFieldMultiple_Details, and that buffer is also where the totals are
' read from once the dialog closes. On confirm, the totals (TotalAdd1 to TotalAdd3, TotalCopy,
' TotalCountSrno) are formatted and written into the grid columns named by each field's
' ValueThrough, by FormulaStringThrough or by SetCountSrNo. Each write is followed by
' GridCellEditCalculate for the written column, and on the formula and count paths also by
' GridEditCalculate, so the row's dependent values are recomputed. The field tmpR1 carries the row
' index through every step.
Imports GALRAZO.GlobalConstant
Imports GALRAZO.NewGlobalVariables
Imports GALRAZO.GlobalVariables
Imports GALRAZO.GlobalSubRoutines
Imports GALRAZO.MasterStuctures
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits Form
    '02.01.2017
    Private Async Sub MainItm_RowAdd_AfterRowAdd()
        ' tmpR1 is a member field, not a local, so the value set here is also visible to other
        ' members of the class after this method runs. It comes from the grid's current row, so
        ' the grid must have a current row when this is called; otherwise CurrentRow is Nothing
        ' and reading Index fails. Every cell write below targets this row through tmpR1, but the
        ' recalculation calls either read CurrentRow.Index again or pass a literal 0 as their row
        ' argument.
        tmpR1 = KpGridW1.Grid.CurrentRow.Index
        Dim ItemCode As Long
        ' vchData.GridInfo is indexed by the same grid row index, so it must already hold an entry
        ' for the newly added row. The item code used for the lookup comes from that entry, not
        ' from any grid cell.
        ItemCode = vchData.GridInfo(tmpR1).ItemCode
        ' ItemName starts empty and LoadRate starts True; both are handed to the lookup below as
        ' they are.
        Dim ItemName As String = ""
        Dim LoadRate As Boolean = True
        ' The lookup result's PickItemInfo steers everything after this point: it picks the dialog
        ' subtitle, allows the per-field totals to be copied back only when it is 2, and allows
        ' the serial-count totals only when it is 0 or 2. The remaining literal arguments are
        ' passed as they stand.
        Dim PickItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(ItemCode, ItemName, LoadRate, vchData.Party, vchData.VchType, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
        ' DoEvents processes pending window messages before the dialog decision, so the grid can
        ' repaint the new row; any queued UI event handlers also run at this point, before the
        ' rest of this method continues.
        System.Windows.Forms.Application.DoEvents()
        ' VB's And binds tighter than Or, so this reads as: NoofAddFld > 0, AddFld and
        ' EnableMultiline all hold, and either ShowInItmMaster is False, or it is True and
        ' PickItemInfo is 2. And and Or do not short-circuit, so every operand is evaluated.
        ' Example: NoofAddFld 2, AddFld and EnableMultiline True, ShowInItmMaster False,
        ' PickItemInfo 1 enters through the second clause and the dialog opens; but the per-field
        ' write-back needs PickItemInfo 2 and the count step needs 0 or 2, so only the
        ' special-formula step can change the grid afterwards.
        If PickItem.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld And VchSer.udtMasterConfigAddFld.EnableMultiline And VchSer.udtMasterConfigAddFld.ShowInItmMaster = True Or VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld And VchSer.udtMasterConfigAddFld.EnableMultiline And VchSer.udtMasterConfigAddFld.ShowInItmMaster = False Then
            ' This flag is cleared before the dialog is shown and is not set again anywhere in
            ' this method.
            CompInfo.EnterKey_NotValid = False
            ' The three subtitle branches set the same first label from the row's GrdTag_ItmName
            ' cell and differ only in the second label. A PickItemInfo outside 0 to 2 matches no
            ' branch, so both labels keep whatever text they already had.
            If PickItem.PickItemInfo = 0 Then
                frmAddFldMultiple.lblTitle.Text = ("Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value)
                frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
            Else
                If PickItem.PickItemInfo = 1 Then
                    frmAddFldMultiple.lblTitle.Text = ("Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value)
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                Else
                    If PickItem.PickItemInfo = 2 Then
                        frmAddFldMultiple.lblTitle.Text = ("Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value)
                        frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                    End If
                End If
            End If
            ' The dialog is handed the row index, the number of description fields from the
            ' description-field configuration, and the maximum description length from VchSer.
            frmAddFldMultiple.tmpItemGridSrno = tmpR1
            frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
            frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar
            ' tmpNotReure is assigned only for PickItemInfo 2; for 0 or 1 it is not touched here,
            ' so the dialog sees whatever value that member already holds.
            If PickItem.PickItemInfo = 2 Then
                frmAddFldMultiple.tmpNotReure = True
            End If
            ' The buffer entry for this row is cleared first, so entries left over from an earlier
            ' dialog session on the same row index do not carry over. If the voucher row has no
            ' saved entries, Info stays Nothing.
            udtAddFieldMultiple_Details(tmpR1).Info = Nothing
            ' IsArray is False when the saved Info is Nothing, which skips the copy. Otherwise the
            ' loop grows the buffer by one element per pass, so after N passes it holds exactly N
            ' entries at indices 0 to N-1, matching the saved array. Only AddfldNumber1 to
            ' AddfldNumber3 and CopyToResult are copied; any other members of each entry stay at
            ' their defaults.
            If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) = True Then
                For J As Integer = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                    ' ReDim Preserve keeps the entries copied in earlier passes while extending
                    ' the array to index J.
                    ReDim Preserve udtAddFieldMultiple_Details(tmpR1).Info(J)
                    udtAddFieldMultiple_Details(tmpR1).Info(J).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(J).AddfldNumber1
                    udtAddFieldMultiple_Details(tmpR1).Info(J).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(J).AddfldNumber2
                    udtAddFieldMultiple_Details(tmpR1).Info(J).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(J).AddfldNumber3
                    udtAddFieldMultiple_Details(tmpR1).Info(J).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(J).CopyToResult
                Next
            End If
            VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
            ' The series code and FormID are passed last, just before the modal call.
            frmAddFldMultiple.tmpSeries = tmpSeriescode
            frmAddFldMultiple.FormID = FormID
            ' ShowDialog is modal: this method waits here until the dialog closes, and
            ' OKButtonClickYes is read afterwards to tell confirm from cancel.
            Call frmAddFldMultiple.ShowDialog()
            ' On cancel the dialog is disposed and no grid cell is changed. On confirm it is
            ' disposed before any total is used; the values written back below are read from
            ' udtAddFieldMultiple_Details(tmpR1), not from the dialog's controls.
            If frmAddFldMultiple.OKButtonClickYes = False Then
                Call frmAddFldMultiple.Dispose()
            Else
                Call frmAddFldMultiple.Dispose()
                ' loadGridAddField and InsertGridAddFeildChanges run first on the confirm path, so
                ' every cell write and recalculation below happens after both calls.
                Call loadGridAddField(tmpR1, 0)
                Call InsertGridAddFeildChanges(tmpR1)
                ' Ctr_FleN is assigned only inside the single-field block; in the two-field block
                ' it keeps the Integer default of 0.
                Dim Ctr_FleN As Integer
                ' The one-, two- and three-field blocks exclude each other because NoofAddFld
                ' holds a single value; any other count skips the per-field write-back and goes on
                ' to the special-formula and serial-count steps. Each block writes a total into
                ' the cell mapped by ValueThrough first and triggers recalculation for that column
                ' afterwards.
                If PickItem.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
                    Ctr_FleN = 0
                    ' Single-field write-back: TotalAdd1 goes to the column named by the first
                    ' field's ValueThrough. 'Main Qty' fills both GrdTag_Qty, formatted as
                    ' currency with 2 decimals, and GrdTag_MainQty, formatted with QtyDecimal.
                    ' Example: ValueThrough 'Alt Qty' with TotalAdd1 12.5 puts 12.5 formatted with
                    ' AltQtyDecimal into GrdTag_AltQty and later recalculates only that column. A
                    ' ValueThrough that matches none of the labels writes nothing and triggers no
                    ' recalculation.
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    ' The 'Main Qty' label is tested once per target cell, so both tests must stay
                    ' in step if that mapping changes.
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.QtyDecimal)
                    End If
                    ' Quantity columns use KPQuantityFormat with their own decimal settings:
                    ' AltQtyDecimal for the alternate quantity and SubUnitDecimal for the sub
                    ' quantity.
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.AltQtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.SubUnitDecimal)
                    End If
                    ' 'Item List Price' and 'Main Price' both target GrdTag_ListPriceMU with 2
                    ' decimals, so either label produces the same write.
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    ' 'Net Price' fills two cells, the main-unit net price and the all-unit net
                    ' price, both formatted with ItemPriceDecimal.
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    ' 'Amount' and 'Net Amount' both write GrdTag_NetAmt, formatted with the
                    ' currency decimal setting from ConfDefaultInfoVij.
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    ' Discount, markup and the alternate and sub prices use a fixed 2 decimals
                    ' rather than a configured setting.
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    ' 'Alt Price' and 'Sub Price' write the list prices for the alternate unit and
                    ' the sub unit.
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    ' All cell values are written before any recalculation starts, so each
                    ' GridCellEditCalculate call finds the new total already in place. 'Main Qty'
                    ' triggers two calls, first for GrdTag_Qty and then for GrdTag_MainQty. In
                    ' this block the row argument is KpGridW1.Grid.CurrentRow.Index, read again at
                    ' the time of each call.
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Alt Qty" Then
                        Call GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Sub Qty" Then
                        Call GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Item List Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    ' For 'Net Price' only GrdTag_NetPriceAllUnit is recalculated, although both
                    ' net-price cells were written above.
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Net Price" Then
                        Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Disc. 1" Then
                        Call GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Markup 1" Then
                        Call GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Main Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Alt Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Sub Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Net Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                End If
                ' Two-field write-back handles field 0 completely, writes and then recalculations
                ' with TotalAdd1, before field 1 with TotalAdd2. If both fields map to the same
                ' column, field 1's value is the one left in the cell. AFields must hold at least
                ' two entries here, or the AFields(1) access fails.
                If PickItem.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then

                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                        ' Field 0 of two takes TotalAdd1, the same source the single-field block
                        ' uses.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.QtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.AltQtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.SubUnitDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    ' Field 0's recalculation runs right after its own cell writes and before
                    ' field 1's values are placed, so it works from the row as it stands at that
                    ' moment.
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                        Call GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                        Call GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                        Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                        Call GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                        Call GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    End If

                    ' Field 1 uses the same label-to-column mapping as field 0, with TotalAdd2 as
                    ' its source. Example: field 0 'Main Qty' with TotalAdd1 4 and field 1 'Main
                    ' Price' with TotalAdd2 250 set both quantity cells to 4 and recalculate them,
                    ' then set GrdTag_ListPriceMU to 250 and recalculate that column.
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.QtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.AltQtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.SubUnitDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    ' Field 1's recalculation also reads CurrentRow.Index as its row argument.
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                        Call GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                        Call GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                        Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                        Call GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                        Call GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    End If

                    ' Ctr_FleN is 0 in this block, so this runs field 0's recalculation again, now
                    ' after field 1's value has been written and recalculated. Example: with field
                    ' 0 'Alt Qty' and field 1 'Main Price', GrdTag_AltQty is recalculated a second
                    ' time once the new main price is in place.
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Alt Qty" Then
                        Call GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Sub Qty" Then
                        Call GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Item List Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Net Price" Then
                        Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Disc. 1" Then
                        Call GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Markup 1" Then
                        Call GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Main Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Alt Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Sub Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(Ctr_FleN).ValueThrough = "Net Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    End If

                End If

                ' Three-field write-back follows the same pattern with TotalAdd1, TotalAdd2 and
                ' TotalAdd3 for AFields(0) to AFields(2), so AFields needs at least three entries.
                ' Where two fields map to the same column, the later field's value stays in the
                ' cell.
                If PickItem.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then

                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.QtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.AltQtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.SubUnitDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    ' The row argument varies in this block: field 0's recalculations for the
                    ' quantity, list-price and net-price labels pass tmpR1, while the calls from
                    ' 'Amount' onward, and every call for fields 1 and 2, pass the literal 0.
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_Qty, tmpR1, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_MainQty, tmpR1, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then
                        Call GridCellEditCalculate(GrdTag_AltQty, tmpR1, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then
                        Call GridCellEditCalculate(GrdTag_SubQty, tmpR1, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, tmpR1, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then
                        Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, tmpR1, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then
                        Call GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then
                        Call GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    ' Field 1 is applied only after field 0 has been written and recalculated, and
                    ' takes TotalAdd2 as its source.
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.QtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.AltQtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.SubUnitDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    ' Every recalculation for field 1 passes 0 as the row argument.
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                        Call GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                        Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then
                        Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then
                        Call GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then
                        Call GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If

                    ' Field 2, the last one, takes TotalAdd3; with the same mapping, its value is
                    ' the one left in any column it shares with field 0 or field 1.
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.QtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.AltQtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.SubUnitDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    End If
                    ' 'Net Price' again fills both net-price cells, here from TotalAdd3.
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    ' Field 2's recalculation closes the three-field block; unlike the two-field
                    ' block, no second pass over field 0 follows.
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then
                        Call GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then
                        Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then
                        Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then
                        Call GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then
                        Call GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If
                End If

                ' The special-formula step depends only on SpcFormula, not on PickItemInfo or the
                ' field count, and it runs after any per-field write-back, so it can overwrite
                ' those cells. It copies TotalCopy into the column named by FormulaStringThrough.
                ' Here 'Main Qty' formats GrdTag_Qty with QtyDecimal, while the per-field blocks
                ' format that cell as currency with 2 decimals.
                If VchSer.udtMasterConfigAddFld.SpcFormula = True Then
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                        ' TotalCopy is the only source in this step, whatever the number of
                        ' configured fields.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.QtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.QtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.AltQtyDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.SubUnitDecimal)
                    End If
                    ' As in the per-field blocks, 'Item List Price' and 'Main Price' share
                    ' GrdTag_ListPriceMU, and 'Amount' and 'Net Amount' share GrdTag_NetAmt.
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    End If
                    '// Sub Price Calculate If item Data Change
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                        ' This branch applies when ConFTypeSU equals the row's sub unit and main
                        ' unit joined with '/', as text. The sub price becomes ListPriceAU ×
                        ' AltQty ÷ SubQty, for example 100 × 2 ÷ 8 = 25, formatted with 2
                        ' decimals. The division is on Doubles, so a SubQty of 0 gives Infinity or
                        ' NaN rather than an exception, while a cell value that CDbl cannot
                        ' convert, such as a non-numeric string, raises InvalidCastException.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                    Else
                        ' The second pattern tested is alternate unit over sub unit.
                        If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                            ' Here the sub price is the alternate price multiplied by the
                            ' conversion factor ConFSU: 100 × 12 gives 1200.
                            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                        Else
                            ' Main unit over sub unit uses the same formula as the first branch,
                            ' ListPriceAU × AltQty ÷ SubQty.
                            If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                            Else
                                ' Any other ConFTypeSU text falls through to dividing the
                                ' alternate price by ConFSU: 100 ÷ 4 gives 25. A ConFSU of 0
                                ' yields Infinity or NaN through Double division.
                                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                            End If
                        End If
                    End If
                    '// end sub price
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    ' NetAmt was set from SubQty × ListPriceSU on the statement just before and is
                    ' set again here from NetPriceAllUnit × Qty, so this second product is what
                    ' the cell holds afterwards. Example: NetPriceAllUnit 25 and Qty 4 give 100,
                    ' formatted with CurrencyDecimalPlace. The operands are the cells' Object
                    ' values, multiplied through late binding.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ' AfterDiscount receives ListPriceMU's cell value as is, without reformatting.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                    ' Recalculation for the formula target runs after the direct sub-price and
                    ' amount writes, so it starts from those values. Every call in this step
                    ' passes 0 as the row argument.
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                        Call GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    ' Each FormulaStringThrough label recalculates only the column it wrote; 'Main
                    ' Qty' covers both quantity cells, and 'Net Price' recalculates only the
                    ' all-unit net price.
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then
                        Call GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then
                        Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                        Call GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then
                        Call GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then
                        Call GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then
                        Call GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then
                        Call GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    End If
                End If
                ' A second pass over the same target calls GridEditCalculate, a different routine
                ' from GridCellEditCalculate, and starts only after every GridCellEditCalculate
                ' call of the previous step has finished. Both steps test the same SpcFormula
                ' flag.
                If VchSer.udtMasterConfigAddFld.SpcFormula = True Then
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                        Call GridEditCalculate(GrdTag_Qty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then
                        Call GridEditCalculate(GrdTag_MainQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then
                        Call GridEditCalculate(GrdTag_AltQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then
                        Call GridEditCalculate(GrdTag_SubQty, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then
                        Call GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then
                        Call GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then
                        Call GridEditCalculate(GrdTag_NetAmt, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then
                        Call GridEditCalculate(GrdTag_DisAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then
                        Call GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then
                        Call GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then
                        Call GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then
                        Call GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                    End If
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then
                        Call GridEditCalculate(GrdTag_NetAmt, 0, False)
                    End If
                End If

                '//update  6.53 op qty when quantity count on main qty
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.QtyDecimal)
                End If
                '// update main qty
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.QtyDecimal)
                End If
                '// update alt qty
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                    ' The alternate quantity is formatted with AltQtyDecimal.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.AltQtyDecimal)
                End If
                '// update sub qty
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                    ' The sub quantity is formatted with SubUnitDecimal.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.SubUnitDecimal)
                End If
                ' Recalculation for the count keeps the same two-stage order as the formula step:
                ' GridCellEditCalculate for each affected column first, with row argument 0, then
                ' GridEditCalculate for the same columns. 'Main Qty' again triggers calls for both
                ' GrdTag_Qty and GrdTag_MainQty.
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                    Call GridCellEditCalculate(GrdTag_Qty, 0, False)
                End If
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                    Call GridCellEditCalculate(GrdTag_MainQty, 0, False)
                End If
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                    Call GridCellEditCalculate(GrdTag_AltQty, 0, False)
                End If
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                    Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
                End If
                ' The GridEditCalculate pass starts only after every GridCellEditCalculate call
                ' for the count has run.
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                    Call GridEditCalculate(GrdTag_Qty, 0, False)
                End If
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then
                    Call GridEditCalculate(GrdTag_MainQty, 0, False)
                End If
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then
                    Call GridEditCalculate(GrdTag_AltQty, 0, False)
                End If
                ' The sub-quantity pass comes last, so it is the final recalculation this method
                ' triggers when SetCountSrNo is 'Sub Qty'.
                If (PickItem.PickItemInfo = 2 Or PickItem.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then
                    Call GridEditCalculate(GrdTag_SubQty, 0, False)
                End If
            End If
        End If
    End Sub
End Class
