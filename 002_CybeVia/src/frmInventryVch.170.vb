' Opens a multi-line additional-field dialog for the voucher grid row that has focus and, when the
' user confirms, writes the dialog's totals back into that row's quantity, price, discount, markup
' or amount cells. The item lookup decides whether the dialog opens, which title it shows and
' whether totals are copied back. The array entry udtAddFieldMultiple_Details(tmpR1) carries the
' row's stored entries into the dialog and the totals out of it. Text labels in
' VchSer.udtMasterConfigAddFld pick the grid column each total lands in. Each block writes its
' cells first and then calls a recalculation for the same columns, and the form-level row index
' tmpR1, set at the start, addresses the row throughout.
Imports GALRAZO.NewMasterService
Imports GALRAZO.NewInventoryService
Imports GALRAZO.NewMainService

Partial Public Class frmInventryVch

    ''' <summary>
    ''' Contains no Await, so it runs synchronously on the calling thread, and the returned task is
    ''' already complete when control comes back, after the dialog has closed and every update has
    ''' been applied. The row it works on is the grid's current row at entry. The item looked up is
    ''' the one stored for that row in vchData.GridInfo. When the opening condition fails, the only
    ''' effects are the lookup, the DoEvents pass and the new value of tmpR1.
    ''' </summary>
    Private Async Function LoadItemInfo(ByVal p_ItmCode As Long, Optional ByVal CanReloadCurrGridData As Boolean = False, Optional ByVal CanCheckValidations As Boolean = False) As Task
        ' tmpR1 is form-level rather than local, so the dialog setup, the data copy and every cell
        ' write below address the row captured here. Code elsewhere in the form that reads tmpR1
        ' sees this row after the call.
        tmpR1 = KpGridW1.Grid.CurrentRow.Index
        Dim p_ItmCode_V As Long
        ' Takes the item code from the voucher's own row data at the captured index, so the lookup
        ' matches whatever item is stored for that grid row.
        p_ItmCode_V = vchData.GridInfo(tmpR1).ItemCode
        ' The lookup also receives the voucher's party, type and date. Of its result, only
        ' PickItemInfo is used below. The branches test it for 0, 1 and 2. It sets the dialog
        ' title and the required flag, and it decides whether per-field totals are copied back and
        ' whether the count-based quantity is applied.
        Dim ItmInfo = LoadItemInfo_Vch(p_ItmCode_V, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
        ' Lets pending window messages, such as repaints after the lookup, be handled before the
        ' modal dialog opens. Any event handler that runs here can change shared form state before
        ' the steps below read it.
        Application.DoEvents()
        ' VB's And binds tighter than Or, and neither short-circuits, so every operand is
        ' evaluated. The test reads as (PickItemInfo = 2 And fields > 0 And AddFld And
        ' EnableMultiline And ShowInItmMaster) Or (fields > 0 And AddFld And EnableMultiline And
        ' ShowInItmMaster = False). Example: with ShowInItmMaster False, three fields, AddFld and
        ' EnableMultiline on, the dialog opens for PickItemInfo 0, 1 or 2. With ShowInItmMaster
        ' True it opens only for 2. With no fields configured it never opens.
        If ItmInfo.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster Or VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld = True And VchSer.udtMasterConfigAddFld.EnableMultiline = True And VchSer.udtMasterConfigAddFld.ShowInItmMaster = False Then
            ' Clears this form-level flag before the modal dialog takes keyboard input.
            EnterKey_NotValid = False
            ' Per the opening condition, PickItemInfo 0 and 1 reach these titles only when
            ' ShowInItmMaster is False. Any other PickItemInfo value leaves both labels with
            ' whatever text the dialog instance already has. All three branches read the item name
            ' from the captured row's GrdTag_ItmName cell.
            If ItmInfo.PickItemInfo = 0 Then
                frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
            ElseIf ItmInfo.PickItemInfo = 1 Then
                frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
            ElseIf ItmInfo.PickItemInfo = 2 Then
                frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value
                frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
            End If
            ' The dialog gets its inputs through public fields on its default instance. These must
            ' all be set before ShowDialog, because ShowDialog blocks until the dialog closes and
            ' nothing is passed after that. Among them are the grid row index, the descriptor
            ' field count from udtMasterConfigDesFld and the character limit from ItemDesFldChar.
            frmAddFldMultiple.tmpItemGridSrno = tmpR1
            frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld
            frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar

            ' Only PickItemInfo 2 sets tmpNotReure. For 0 or 1 the field keeps the value of the
            ' current dialog instance. That instance is a fresh one whenever the previous use
            ' ended in Dispose, which happens on both exits below.
            If ItmInfo.PickItemInfo = 2 Then frmAddFldMultiple.tmpNotReure = True
            ' Clears the working copy for this row first, so entries left over from an earlier
            ' dialog session for the same row do not survive. If the voucher row has no stored
            ' entries, IsArray on Nothing is False and the working copy stays Nothing when the
            ' dialog opens.
            udtAddFieldMultiple_Details(tmpR1).Info = Nothing
            If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) Then
                ' Copies the stored entries element by element into the working copy. The loop
                ' copies AddfldNumber1, AddfldNumber2, AddfldNumber3 and CopyToResult for each
                ' entry. The voucher's own array is never written here, so cancelling the dialog
                ' leaves vchData untouched.
                For i As Integer = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                    ' ReDim Preserve grows the array by one slot on each pass and keeps the
                    ' earlier slots. With three stored entries the working array goes through
                    ' lengths 1, 2 and 3, ending the same length as the source. Each pass
                    ' reallocates and copies the array.
                    ReDim Preserve udtAddFieldMultiple_Details(tmpR1).Info(i)
                    udtAddFieldMultiple_Details(tmpR1).Info(i).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).AddfldNumber1
                    udtAddFieldMultiple_Details(tmpR1).Info(i).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).AddfldNumber2
                    udtAddFieldMultiple_Details(tmpR1).Info(i).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).AddfldNumber3
                    udtAddFieldMultiple_Details(tmpR1).Info(i).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).CopyToResult
                Next
            End If
            VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
            ' Also hands the dialog the voucher series code and this form's FormID.
            frmAddFldMultiple.tmpSeries = tmpSeriescode
            frmAddFldMultiple.FormID = FormID
            ' Modal. Execution stops here until the dialog closes, and the dialog reads the fields
            ' set above and the working copy for tmpR1 while it is open.
            frmAddFldMultiple.ShowDialog()
            ' The OK flag is read before Dispose on either path. Reading it after Dispose would go
            ' through the default instance, which then yields a new form with the flag at its
            ' default. Cancel disposes and leaves the grid row as it was.
            If Not frmAddFldMultiple.OKButtonClickYes Then
                frmAddFldMultiple.Dispose()
            Else
                frmAddFldMultiple.Dispose()
                ' Runs loadGridAddField and then InsertGridAddFeildChanges for the captured row
                ' before any total is written. Wherever these and the total-driven writes below
                ' touch the same cell, the later writes take effect.
                loadGridAddField(tmpR1, 0)
                InsertGridAddFeildChanges(tmpR1)
                ' Declared without an initializer, so i starts at 0. The one-field block sets it
                ' to 0 explicitly, and the two-field block later reads it unchanged.
                Dim i As Integer
                ' With exactly one configured field, ValueThrough is an exact text label that
                ' names the target of TotalAdd1. A label matching none of the listed values
                ' changes no cell and triggers no recalculation. Quantities are formatted with
                ' their configured decimal setting. List, alternate and sub prices, Disc. 1 and
                ' Markup 1 use a fixed 2. Net Price uses ItemPriceDecimal, and amounts use
                ' CurrencyDecimalPlace.
                If ItmInfo.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
                    i = 0
                    ' "Main Qty" writes two cells: GrdTag_Qty through KPCurrencyFormat with 2, and
                    ' GrdTag_MainQty through KPQuantityFormat with QtyDecimal. Both cells
                    ' therefore carry the same total, each in its own format.
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.SubUnitDecimal)
                    ' "Item List Price" and "Main Price" both target GrdTag_ListPriceMU with the
                    ' same formatting, so either label gives the same result.
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    ' "Net Price" fills both the main-unit net price and the all-unit net price
                    ' from one total, with ItemPriceDecimal for each.
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    ' "Amount" and "Net Amount" both land in GrdTag_NetAmt with
                    ' CurrencyDecimalPlace.
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    ' Recalculation runs only after the cell is written, so the recalculation
                    ' routine reads the new total from the grid. "Main Qty" triggers two calls,
                    ' one for GrdTag_Qty and one for GrdTag_MainQty, matching the two cells
                    ' written. "Net Price" triggers only the all-unit column.
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                End If
                ' With two fields, field position pairs with total number: AFields(0) takes
                ' TotalAdd1 and AFields(1) takes TotalAdd2. If both labels name the same column,
                ' the second write replaces the first. Example: both set to "Alt Qty" with totals
                ' 4 and 9 leaves AltQty holding 9, formatted with AltQtyDecimal.
                If ItmInfo.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    ' Field 0's recalculation runs before field 1's values are written. Any cell
                    ' that field 1 targets still holds its earlier content while field 0's
                    ' recalculation runs.
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)

                    ' Same label-to-column table as for the first field, fed with TotalAdd2.
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    ' These recalculation calls run after field 1's cell has been written.
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)

                    ' i is still 0 at this point, so these lines check AFields(0) again. The first
                    ' field's column is recalculated a second time, now after the second field's
                    ' value is in place.
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, KpGridW1.Grid.CurrentRow.Index, False)
                    If VchSer.udtMasterConfigAddFld.AFields(i).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, KpGridW1.Grid.CurrentRow.Index, False)
                End If
                ' With three fields, positions 0, 1 and 2 take TotalAdd1, TotalAdd2 and TotalAdd3
                ' in that order. Each field's writes are followed by its own recalculations before
                ' the next field is applied. With more than three fields, none of the three
                ' per-field blocks runs, and only the formula and count steps below can change the
                ' row. These blocks index AFields directly, so they need at least as many entries
                ' as NoofAddFld states.
                If ItmInfo.PickItemInfo = 2 And VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd1, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    ' The first six recalculation calls for field 0 pass tmpR1 as the row
                    ' argument. The remaining calls in this branch pass 0.
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, tmpR1, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, tmpR1, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, tmpR1, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, tmpR1, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, tmpR1, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, tmpR1, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)

                    ' Second field of three, written from TotalAdd2 with the same column table and
                    ' formatting.
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd2, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)

                    ' Third field, written from TotalAdd3. Its writes come last among the
                    ' per-field writes, so it wins any column it shares with fields 0 or 1.
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, 2)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalAdd3, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)

                End If
                ' The formula step depends only on SpcFormula, not on PickItemInfo or the field
                ' count. It runs after any per-field block, so its TotalCopy value replaces
                ' whatever those blocks wrote in the same column. FormulaStringThrough uses the
                ' same label set as ValueThrough.
                If VchSer.udtMasterConfigAddFld.SpcFormula Then
                    ' Unlike the per-field blocks, "Main Qty" here formats GrdTag_Qty with
                    ' KPQuantityFormat and QtyDecimal, the same as GrdTag_MainQty.
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.QtyDecimal)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.AltQtyDecimal)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.SubUnitDecimal)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfInventoryVij.ItemPriceDecimal)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, 2)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(udtAddFieldMultiple_Details(tmpR1).TotalCopy, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ' Picks the sub-unit price formula by comparing the conversion-type cell with
                    ' unit names joined by "/". Example with hypothetical units: SubUnit PCS, Unit
                    ' BOX and ConFTypeSU "PCS/BOX" take this first branch. With ListPriceAU 50,
                    ' AltQty 4 and SubQty 20, ListPriceSU becomes 50 × 4 / 20 = 10. These values
                    ' are Double, so a SubQty of 0 yields Infinity (or NaN when the numerator is
                    ' also 0) rather than an exception. CDbl throws InvalidCastException on
                    ' non-numeric text.
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        ' For an "AltUnit/SubUnit" conversion type, the sub-unit price is the
                        ' alternate price times the conversion factor. Example: ListPriceAU 50 and
                        ' ConFSU 0.2 give 10.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        ' A "Unit/SubUnit" conversion type uses the same alternate-price × AltQty
                        ' ÷ SubQty formula as the first branch.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat((CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value), 2)
                    Else
                        ' Any other conversion type divides the alternate price by the conversion
                        ' factor. Example: ListPriceAU 50 and ConFSU 5 give 10. A factor of 0
                        ' gives Infinity, or NaN if the price is also 0.
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value) / CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value), 2)
                    End If
                    ' NetAmt is first set to SubQty × sub-unit price and then, on the next line,
                    ' replaced by NetPriceAllUnit × Qty. The row therefore ends with the second
                    ' product. Example: NetPriceAllUnit 12 and Qty 5 leave NetAmt at 60, formatted
                    ' with CurrencyDecimalPlace.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value * KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ' Copies the main-unit list price into the after-discount column as the cell
                    ' value, after the formula writes above.
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value

                    ' Cell-level recalculation for the column that the formula total was written
                    ' to. It runs after the sub-unit price and net amount have been rederived, so
                    ' it reads those updated cells.
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then GridCellEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then GridCellEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then GridCellEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then GridCellEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then GridCellEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then GridCellEditCalculate(GrdTag_NetAmt, 0, False)

                End If
                ' Tests the same SpcFormula flag as the block above, so the two blocks always run
                ' together and in this order. Cell-level recalculation comes first, then
                ' GridEditCalculate for the same target column.
                If VchSer.udtMasterConfigAddFld.SpcFormula Then
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then GridEditCalculate(GrdTag_Qty, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Qty" Then GridEditCalculate(GrdTag_MainQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Then GridEditCalculate(GrdTag_AltQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Then GridEditCalculate(GrdTag_SubQty, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Item List Price" Then GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Price" Then GridEditCalculate(GrdTag_NetPriceAllUnit, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Amount" Then GridEditCalculate(GrdTag_NetAmt, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Disc. 1" Then GridEditCalculate(GrdTag_DisAmt1, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Markup 1" Then GridEditCalculate(GrdTag_MarkAmt1, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Main Price" Then GridEditCalculate(GrdTag_ListPriceMU, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Alt Price" Then GridEditCalculate(GrdTag_ListPriceAU, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Sub Price" Then GridEditCalculate(GrdTag_ListPriceSU, 0, False)
                    If VchSer.udtMasterConfigAddFld.FormulaStringThrough = "Net Amount" Then GridEditCalculate(GrdTag_NetAmt, 0, False)
                End If

                ' Applies last, so it overrides any quantity written by the per-field or formula
                ' steps. It applies only for PickItemInfo 0 or 2 and only when TotalCountSrno is
                ' above 0, so a count of 0 leaves the quantities as they are. Example: field 0
                ' wrote AltQty 7.5, TotalCountSrno is 4 and SetCountSrNo is "Alt Qty", so AltQty
                ' ends at 4. The parentheses around the two PickItemInfo tests keep the Or from
                ' binding looser than the And conditions.
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.QtyDecimal)
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.QtyDecimal)
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.AltQtyDecimal)
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(udtAddFieldMultiple_Details(tmpR1).TotalCountSrno, ConfInventoryVij.SubUnitDecimal)

                ' After the count has been written, cell-level recalculation runs for the same
                ' quantity column. "Main Qty" again covers both GrdTag_Qty and GrdTag_MainQty.
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then GridCellEditCalculate(GrdTag_Qty, 0, False)
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then GridCellEditCalculate(GrdTag_MainQty, 0, False)
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then GridCellEditCalculate(GrdTag_AltQty, 0, False)
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then GridCellEditCalculate(GrdTag_SubQty, 0, False)

                ' A second pass through GridEditCalculate for the count-driven columns. It follows
                ' the cell-level calls, in the same order used for the formula step.
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then GridEditCalculate(GrdTag_Qty, 0, False)
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Main Qty" Then GridEditCalculate(GrdTag_MainQty, 0, False)
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Alt Qty" Then GridEditCalculate(GrdTag_AltQty, 0, False)
                If (ItmInfo.PickItemInfo = 2 Or ItmInfo.PickItemInfo = 0) And udtAddFieldMultiple_Details(tmpR1).TotalCountSrno > 0 And VchSer.udtMasterConfigAddFld.SetCountSrNo = "Sub Qty" Then GridEditCalculate(GrdTag_SubQty, 0, False)

            End If
        End If
    End Function

End Class
