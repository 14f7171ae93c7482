' Runs the extra prompts and recalculations for the current row of the consumed-items grid when
' the cursor moves to a given column, then moves the cursor. Depending on the target column and on
' which cells are hidden, it may open a modal quantity dialog for the alternate and sub units, a
' discount dialog, and a markup dialog. It copies row cells into each dialog before ShowDialog and
' reads the results back afterwards from fields held outside this method. It writes chosen
' structure names and recomputed per-unit net prices to the tran2 rows for this form's FormID.
' Optional zero checks can stop the move and show a message instead.
Imports GALRAZO.NewMasterService
Imports GALRAZO.ServiceMaster
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.NewVchService
Imports GALRAZO.ServiceVch
Imports CybeVia.VchSer

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NExtCol is the grid column about to become current. Every check below compares it with the
    ''' GrdTag column constants, and the last step makes that column, or the next row's first cell,
    ''' current. All reads and writes target KpGridConsumed.Grid.CurrentRow, so a current row must
    ''' exist when this is called.
    ''' </summary>
    Private Sub CheckSkipPopForm_Consumed(ByVal NExtCol As Integer)

        Dim i As Integer

        ' The loop runs exactly once, with i equal to NExtCol, so each If below tests the target
        ' column through i.
        For i = NExtCol To NExtCol
            ' VB's And binds tighter than Or, so inside the parentheses the test is (main unit
            ' differs from alternate unit and the AltQty cell is hidden) or (alternate unit
            ' differs from sub unit and the SubQty cell is hidden). The quantity dialog therefore
            ' opens only when moving to the Unit column while a differing unit has no visible
            ' quantity cell of its own.
            If i = GrdTag_Unit And (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible Or KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible) Then
                ' Cleared before the dialog opens, so the write-back further down runs only if
                ' YesNoClick reads 1 once the dialog has closed.
                YesNoClick = 0
                ' The alternate-unit section is requested when the AltQty cell is hidden and the
                ' row's unit differs from the alternate unit. It is turned off when the AltQty
                ' cell is visible and the units differ. If the units match, this block does not
                ' set the flag.
                If (Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                    frmQtyOtherUnit.ShowAltUnit = True
                ElseIf (KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                    frmQtyOtherUnit.ShowAltUnit = False
                End If
                ' Set True when the SubQty cell is hidden and the row's unit differs from the sub
                ' unit; in any other case this block does not set ShowSubUnit.
                If (Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                    frmQtyOtherUnit.ShowSubUnit = True
                ElseIf (Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                    frmQtyOtherUnit.ShowSubUnit = False
                End If

                ' The dialog receives the row's quantities, conversion factors, unit names, list
                ' prices and conversion types. Where a property is assigned twice in a row, the
                ' value from the MainQty cell is the one the dialog ends up holding.
                frmQtyOtherUnit.MainQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmQtyOtherUnit.MainQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                ' Conversion factors are passed already run through KPCurrencyFormat, with the
                ' configured alternate-quantity and sub-unit decimal places respectively.
                frmQtyOtherUnit.AltConFact = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                ' The alternate quantity and price text boxes are prefilled with the row's current
                ' cell values, so the dialog starts from the figures already on the line.
                frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmQtyOtherUnit.txtAltPrice.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value

                frmQtyOtherUnit.SubConFact = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ' The sub quantity goes both into the text box and into SubQtyValue.
                frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmQtyOtherUnit.txtSubPrice.TextBox1.Text = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value
                frmQtyOtherUnit.SubQtyValue = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                ' Unit names and the two conversion-type strings tell the dialog which unit each
                ' figure is in. After the dialog, the sub conversion type is compared against
                ' strings built as "first unit/second unit".
                frmQtyOtherUnit.GrdTag_Unit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                frmQtyOtherUnit.GrdTag_AltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                frmQtyOtherUnit.GrdTag_SubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                frmQtyOtherUnit.GrdTag_Qty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                frmQtyOtherUnit.GrdTag_Qty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmQtyOtherUnit.GrdTag_ListPriceMU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                ' QtyPriceFromFormulla is taken from the EnableMultiline setting of
                ' udtMasterConfigAddFld.
                frmQtyOtherUnit.QtyPriceFromFormulla = udtMasterConfigAddFld.EnableMultiline

                ' The free alternate and sub quantity boxes use the same decimal lengths as the
                ' converted quantities.
                frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
                frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = ConfInventoryVij.SubUnitDecimal

                ' A MainQty below zero sets tmpNegativeQty. Zero and positive values clear it, so
                ' the dialog knows the sign of the line's main quantity.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                    frmQtyOtherUnit.tmpNegativeQty = True
                Else
                    frmQtyOtherUnit.tmpNegativeQty = False
                End If


                ' Kept False while the modal dialogs are open. It is set back to True after the
                ' discount or markup dialog and again at the end of the method.
                EnterKey_NotValid = False

                Dim udtItemData As udtMasterItem

                ' Item master data is looked up by the item code in vchData.GridInfo at the same
                ' index as the grid row, so GridInfo must stay aligned with the grid's rows. Only
                ' ParameterDet from the result is used, to tell the dialog whether item parameters
                ' apply.
                udtItemData = GALRAZO.NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(KpGridConsumed.Grid.CurrentRow.Index).ItemCode, _
                     KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, _
                     True, 0, 9, Nothing, 0, False, 0, False, False, 201, "", "", "", 1)

                frmQtyOtherUnit.ItemParameterEnable = udtItemData.ParameterDet
                ' ShowDialog(Me) blocks until the dialog closes. Disposing it afterwards means the
                ' next use of the default frmQtyOtherUnit instance gets a new form rather than one
                ' carrying this call's settings.
                frmQtyOtherUnit.ShowDialog(Me)
                frmQtyOtherUnit.Dispose()

                ' Val returns 0 for a blank or non-numeric cell, so a blank Qty counts as zero
                ' here. Qty is rebuilt only when the sub conversion type reads "alternate unit/sub
                ' unit". The other two patterns leave Qty as it is.
                If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = "0" Then
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        ' Qty and MainQty become the dialog's sub quantity divided by the
                        ' alternate factor, rounded to 2 places. For example, tmpSubQty 24 with
                        ' ConFAU 12 gives 2.00.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = KPCurrencyFormat(tmpSubQty / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpSubQty / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    End If
                End If

                ' The tmp alternate and sub values, set outside this method, are copied into the
                ' row only when YesNoClick is 1 after the dialog has closed.
                If YesNoClick = 1 Then
                    ' Factors and quantities go back with their configured decimal places; free
                    ' quantities and list prices go back with 2.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(tmpAltFreeQty, 2)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpAltPrice, 2)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(tmpSubFreeQty, 2)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpSubPrice, 2)

                    ' With a positive sub price, the line amount is sub quantity times sub price,
                    ' and the net price per main unit is that amount over MainQty. For example,
                    ' tmpSubQty 24 at tmpSubPrice 5 gives 120, and MainQty 2 gives a net price of
                    ' 60. MainQty must be nonzero on this path.
                    If tmpSubPrice > 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    ' NetAmt is then rebuilt as net price times Qty, so 60 × 2 gives 120 again.
                    ' When tmpSubPrice is 0, the net price already in the row is used as it
                    ' stands.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value * KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    ' The main-unit list price is derived the same way, and the MainQty-based
                    ' value is the one kept.
                    If tmpSubPrice > 0 Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
                    End If
                    ' The all-unit list price mirrors the net price, and AfterDiscount takes the
                    ' main-unit list price. The after-discount price therefore starts equal to the
                    ' list price on this path.
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                End If
            End If

            ' Discount dialog from the Unit column. It opens only when the list-price cell is
            ' hidden, item discounts are on in VchSer, and all five discount percentage cells are
            ' hidden. If the list-price cell is visible, the ElseIf opens the same dialog from the
            ' list-price column instead. Because i holds one value, at most one of the two
            ' branches runs. This If is separate from the quantity-dialog If above, so both
            ' dialogs can appear on one move.
            If Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Visible And i = GrdTag_Unit And VchSer.ItmDiscount = True And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible Then
                EnterKey_NotValid = False
                ' tmpItemDiscount True puts the shared FrmItemPriceDiscount form in discount mode;
                ' the markup branches set it False.
                FrmItemPriceDiscount.tmpItemDiscount = True

                FrmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

                ' Conversion factors are derived from the row's quantities rather than read from
                ' the factor cells. The MainQty-based division is the one that remains: AltQty 24
                ' over MainQty 2 gives 12. MainQty must be nonzero here.
                FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

                ' Unit names, MRP, current list price, the five discount percentages and the
                ' current discount structure name seed the dialog.
                FrmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                FrmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                FrmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                FrmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                FrmItemPriceDiscount.tmpMRPPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                FrmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                FrmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value
                FrmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value
                FrmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value
                FrmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value
                FrmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value
                FrmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value
                ' Places the dialog 50 pixels below the top of the current cell's displayed
                ' rectangle, offset by the grid control's own Top. For example, a cell top of 120
                ' in a grid at Top 200 gives 370.
                FrmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                FrmItemPriceDiscount.ShowDialog(Me)

                ' The chosen structure name is written to the row's structure cell, then to tran2,
                ' then passed to SettingDiscountAccounts, all before the dialog is disposed.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = FrmItemPriceDiscount.tmpStructureName
                ' Single quotes are doubled so the name and FormID stay inside their SQL string
                ' literals. The tran2 row is matched by the grid row index + 1000.
                tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'    where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' SettingDiscountAccounts receives the new structure name and the current grid row
                ' index.
                SettingDiscountAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)
                FrmItemPriceDiscount.Dispose()
                ' Enter handling is restored and focus returned to the grid before the results are
                ' copied in. Thread.Sleep(10) then blocks the UI thread for 10 ms.
                EnterKey_NotValid = True
                KpGridConsumed.Focus()
                Threading.Thread.Sleep(10)
                ' Results come back through the Vch_tmp fields. The list price is rounded to 2
                ' places, the percentages to ItemDiscountPriceDecimal places, and the five
                ' discount amounts are stored as they are.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpListPrice, 2)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = KPQuantityFormat(Vch_tmpDisPer1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = KPQuantityFormat(Vch_tmpDisPer2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = KPQuantityFormat(Vch_tmpDisPer3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = KPQuantityFormat(Vch_tmpDisPer4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = KPQuantityFormat(Vch_tmpDisPer5, ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = Vch_tmpDisAmt1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = Vch_tmpDisAmt2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = Vch_tmpDisAmt3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = Vch_tmpDisAmt4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = Vch_tmpDisAmt5


                ' When tmpMainListPrice is set, the main-unit list price, after-discount price and
                ' net price take the dialog's list and effective prices. NetAmt becomes MainQty
                ' times the effective price, replacing the Qty-based value written first. For
                ' example, MainQty 3 at 45.5 gives 136.50 with two currency decimals.
                If tmpMainListPrice Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Vch_tmpListPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)

                End If
                ' GridCellEditCalculate_Consumed runs only on this Unit-column discount path, with
                ' the column in i.
                GridCellEditCalculate_Consumed(i, 0, False)

            ElseIf i = GrdTag_ListPriceMU And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Visible = True And VchSer.ItmDiscount = True And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible Then
                ' List-price column variant. It runs when NExtCol is the visible ListPriceMU
                ' column, item discounts are on, and all discount cells are hidden. The steps
                ' mirror the Unit-column branch, including the tran2 update and the account
                ' setting, but no GridCellEditCalculate_Consumed call follows.
                EnterKey_NotValid = False
                FrmItemPriceDiscount.tmpItemDiscount = True
                FrmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

                FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

                FrmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                FrmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                FrmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                FrmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                FrmItemPriceDiscount.tmpMRPPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                FrmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                FrmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value
                FrmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value
                FrmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value
                FrmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value
                FrmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value
                FrmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value
                FrmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                ' Modal: nothing below runs until the user closes the dialog.
                FrmItemPriceDiscount.ShowDialog(Me)

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = FrmItemPriceDiscount.tmpStructureName
                tmpQry_vchdata = "UPDATE tran2 SET ItemDisStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'    where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                SettingDiscountAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)
                FrmItemPriceDiscount.Dispose()
                EnterKey_NotValid = True
                KpGridConsumed.Focus()
                Threading.Thread.Sleep(10)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpListPrice, 2)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = KPQuantityFormat(Vch_tmpDisPer1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = KPQuantityFormat(Vch_tmpDisPer2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = KPQuantityFormat(Vch_tmpDisPer3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = KPQuantityFormat(Vch_tmpDisPer4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = KPQuantityFormat(Vch_tmpDisPer5, ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = Vch_tmpDisAmt1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = Vch_tmpDisAmt2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = Vch_tmpDisAmt3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = Vch_tmpDisAmt4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = Vch_tmpDisAmt5


                ' Same tmpMainListPrice overwrite as the Unit-column branch, ending with NetAmt as
                ' MainQty times the effective price.
                If tmpMainListPrice Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(Vch_tmpListPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)

                End If
            End If

            ' Markup dialog from the Unit column. It opens when the after-discount cell is hidden,
            ' item markups are on in VchSer, and all five markup cells are hidden. It is a
            ' separate If from the discount one, so a single move to the Unit column can show the
            ' quantity, discount and markup dialogs in turn.
            If Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Visible And i = GrdTag_Unit And VchSer.ItmMarkup = True And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Visible Then
                EnterKey_NotValid = False
                ' The same FrmItemPriceDiscount form serves markups. Its title is changed, and
                ' LockedListText is True whenever item discounts are also switched on.
                FrmItemPriceDiscount.lblTitle.Text = "Item Price And Markup"
                If VchSer.ItmDiscount = True Then
                    FrmItemPriceDiscount.LockedListText = True
                Else
                    FrmItemPriceDiscount.LockedListText = False
                End If
                ' False selects markup mode, so the tmpDisPer properties below carry markup
                ' percentages, not discounts.
                FrmItemPriceDiscount.tmpItemDiscount = False

                FrmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

                FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

                FrmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                FrmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                FrmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                FrmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                FrmItemPriceDiscount.tmpMRPPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value

                ' Markup starts from prices after discount. tmpMarkUpListPrice carries
                ' ListPriceAllUnit, and tmpListPrice carries the AfterDiscount cell.
                FrmItemPriceDiscount.tmpMarkUpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value
                FrmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value

                FrmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value
                FrmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value
                FrmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value
                FrmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value
                FrmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value
                ' The current markup structure name seeds the dialog. The chosen one is written
                ' back to the MarkStructure cell, to ItemMarkStrature in tran2, and to
                ' SettingMarkupAccounts.
                FrmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value
                FrmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                ' Modal; control returns here only after the dialog closes.
                FrmItemPriceDiscount.ShowDialog(Me)

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value = FrmItemPriceDiscount.tmpStructureName
                tmpQry_vchdata = "UPDATE tran2 SET ItemMarkStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'    where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                SettingMarkupAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)
                FrmItemPriceDiscount.Dispose()
                EnterKey_NotValid = True
                KpGridConsumed.Focus()
                Threading.Thread.Sleep(10)
                ' Markup results are read from the same Vch_tmp fields the discount path uses and
                ' are stored without formatting, unlike the discount results.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = Vch_tmpListPrice
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value = Vch_tmpDisPer1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value = Vch_tmpDisPer2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value = Vch_tmpDisPer3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value = Vch_tmpDisPer4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value = Vch_tmpDisPer5

                ' The Vch_tmpDisAmt fields fill the MarkAmt cells here, so on this path they hold
                ' markup amounts.
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt1).Value = Vch_tmpDisAmt1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt2).Value = Vch_tmpDisAmt2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt3).Value = Vch_tmpDisAmt3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt4).Value = Vch_tmpDisAmt4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt5).Value = Vch_tmpDisAmt5

                ' When tmpMainListPrice is set, only the net price and net amount change; the
                ' list-price and after-discount cells stay as they were. The final NetAmt is
                ' MainQty times the effective price.
                If tmpMainListPrice Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)

                End If


            ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Visible = True And i = GrdTag_AfterDiscount And VchSer.ItmMarkup = True And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Visible And Not KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Visible Then
                ' After-discount column variant of the markup dialog. It runs when that cell is
                ' visible and is the target, markups are on, and all markup cells are hidden.
                ' Unlike the Unit-column branch, it does not set LockedListText.
                EnterKey_NotValid = False
                FrmItemPriceDiscount.lblTitle.Text = "Item Price And Markup"
                FrmItemPriceDiscount.tmpItemDiscount = False

                FrmItemPriceDiscount.tmpQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpMainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpAltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                FrmItemPriceDiscount.tmpSubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

                FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpAltConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
                FrmItemPriceDiscount.tmpSubConFact = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

                FrmItemPriceDiscount.tmpUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                FrmItemPriceDiscount.tmpMainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                FrmItemPriceDiscount.tmpAltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                FrmItemPriceDiscount.tmpSubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                FrmItemPriceDiscount.tmpMRPPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
                ' Only tmpListPrice is given here, from AfterDiscount; tmpMarkUpListPrice is not
                ' set on this path.
                FrmItemPriceDiscount.tmpListPrice = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
                FrmItemPriceDiscount.tmpDisPer1 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value
                FrmItemPriceDiscount.tmpDisPer2 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value
                FrmItemPriceDiscount.tmpDisPer3 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value
                FrmItemPriceDiscount.tmpDisPer4 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value
                FrmItemPriceDiscount.tmpDisPer5 = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value
                FrmItemPriceDiscount.tmpStructureName = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value
                FrmItemPriceDiscount.TopGridPosition = 50 + KpGridConsumed.Grid.GetCellDisplayRectangle(KpGridConsumed.Grid.CurrentCell.ColumnIndex, KpGridConsumed.Grid.CurrentCell.RowIndex, False).Top + KpGridConsumed.Top
                FrmItemPriceDiscount.ShowDialog(Me)

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkStructure).Value = FrmItemPriceDiscount.tmpStructureName
                tmpQry_vchdata = "UPDATE tran2 SET ItemMarkStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName, "'", "''") & "'    where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                SettingMarkupAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridConsumed.Grid.CurrentRow.Index)
                FrmItemPriceDiscount.Dispose()
                EnterKey_NotValid = True
                KpGridConsumed.Focus()
                Threading.Thread.Sleep(10)
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = Vch_tmpListPrice
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup1).Value = Vch_tmpDisPer1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup2).Value = Vch_tmpDisPer2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup3).Value = Vch_tmpDisPer3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup4).Value = Vch_tmpDisPer4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Markup5).Value = Vch_tmpDisPer5

                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt1).Value = Vch_tmpDisAmt1
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt2).Value = Vch_tmpDisAmt2
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt3).Value = Vch_tmpDisAmt3
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt4).Value = Vch_tmpDisAmt4
                KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MarkAmt5).Value = Vch_tmpDisAmt5

                ' Same tmpMainListPrice overwrite as the Unit-column markup branch.
                If tmpMainListPrice Then

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(Vch_tmpDisEffectPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)

                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * Vch_tmpDisEffectPrice, ConfDefaultInfoVij.CurrencyDecimalPlace)

                End If

            End If

            ' Zero checks apply only when VchSer.ConfigZeroValidation is on. Each failing check
            ' exits early, skipping the net price refresh, the tran2 update, the row-settings call
            ' and the cursor move below, so the cursor stays where it was.
            If VchSer.ConfigZeroValidation Then
                ' For any of the three quantity columns, the test is on the Qty cell. Val turns a
                ' blank or non-numeric cell into 0, which matches "0" in the comparison, so blanks
                ' are rejected too.
                If i = GrdTag_Qty Or i = GrdTag_AltQty Or i = GrdTag_SubQty Then
                    If (VchSer.udtConfigZeroValid.ZeroItemMainQty And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = "0") Then
                        ' Qty and MainQty are both forced to 0 before the message, keeping the two
                        ' cells in step.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 0
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Qty Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridConsumed.Focus()
                        Exit Sub
                    End If
                End If
                ' Price check on the net price column. When ZeroItemMainPrice is on, a zero or
                ' blank net price is reset to the text "0.00" and the move is refused.
                If i = GrdTag_NetPriceAllUnit Then
                    If (VchSer.udtConfigZeroValid.ZeroItemMainPrice And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) = "0") Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = "0.00"
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Price Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridConsumed.Focus()
                        Exit Sub
                    End If
                End If
                ' Amount check on the net amount column. It uses ZeroItemMainAmount and resets the
                ' cell to zero formatted with the currency decimal places.
                If i = GrdTag_NetAmt Then
                    If (VchSer.udtConfigZeroValid.ZeroItemMainAmount And Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) = "0") Then
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(0, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Amount Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridConsumed.Focus()
                        Exit Sub
                    End If
                End If
            End If

        Next

        ' Per-unit net prices are NetAmt divided by each quantity, computed only for quantities
        ' above zero, so none of these divisions is by zero. A zero or negative quantity leaves
        ' that price cell as it was. When both are positive, the MainQty result replaces the Qty
        ' one. For example, NetAmt 120 over AltQty 24 gives NetPriceAU 5.
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, ConfInventoryVij.ItemPriceDecimal)

        ' Saves the three net prices to the tran2 row whose SrNo is the grid index + 1001 (row 0
        ' gives 1001), only where MainQty is not zero. CDbl needs each of the three cells to hold
        ' a number and throws on an empty cell.
        tmpQry_vchdata = "UPDATE tran2 SET  NetPriceMU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value) & " , NetPriceAU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value) & " , NetPriceSU = " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value) & "  where SrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " and MainQty <> 0  and FormID = '" & Replace(FormID, "'", "''") & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' UpdateRowSetting_Consumed gets the current row index, the current column index and 0,
        ' while the cell that was current before the move is still current.
        UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentRow.Index, KpGridConsumed.Grid.CurrentCell.ColumnIndex, 0)

        ' With And before Or, the cursor stays on this row at NExtCol when NExtCol is neither the
        ' Qty nor the NetAmt column, or lies past NetAmt. Otherwise it jumps to the first cell of
        ' the next row. For example, NExtCol equal to GrdTag_NetAmt goes to the next row's column
        ' 0.
        If NExtCol <> GrdTag_Qty And NExtCol <> GrdTag_NetAmt Or NExtCol > GrdTag_NetAmt Then
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(NExtCol)
        Else
            ' Needs a row below the current one.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
        End If


        ' Enter handling is restored and focus returned to the grid after the cursor has moved.
        EnterKey_NotValid = True
        KpGridConsumed.Focus()
    End Sub

End Class
