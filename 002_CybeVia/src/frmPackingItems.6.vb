' Turns keystrokes in the packing items grid into item lookups, item master edits and filling of
' the current row. The one RowColEnter handler tests the key and column in a fixed order and stops
' at the first branch that matches. Alt+B on the name column opens frmF4List and passes the choice
' to F4BomSetting. F3 and Alt/Ctrl+M open frmItem to add or modify an item, and Enter on an empty
' name cell floats ListMaster over that cell. Any other Enter loads the named item, sets units,
' prices and stock balance on a new row, and on the main unit column can open frmPackingParameter
' or frmQtyOtherUnit. After those dialogs close, the handler reads shared fields such as
' Master_F3, Master_AltM, YesNoClick, tmpParameterAmount and the tmp quantity and price fields,
' then moves the current cell to the next visible column or to the next row.
Imports GALRAZO

Partial Public Class frmPackingItems
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each branch below ends with Exit Sub, so at most one of them acts on a key press. Every test
    ''' reads CurrentCell or CurrentRow, so the grid needs a current cell when the event fires. All
    ''' row writes go through KpGridW1.Grid.CurrentRow.Index, so they land on the row that is
    ''' current at that moment.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        ' Cleared at the start of every keystroke; the F3 branch tests it together with the column
        ' and the key.
        EnterKey_GridList = False

        ' Alt+B on the name column: frmF4List gets F4Id 30 and MainQty 1 before it is shown, and
        ' its BOM quantity box is read after the dialog closes but before the form is disposed, so
        ' the value comes from the live form.
        If e.KeyCode = Keys.B And e.Alt = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name Then

            frmF4List.F4Id = 30
            frmF4List.MainQty = 1
            frmF4List.ShowDialog(Me)
            ' The assignment converts the text box text to Double implicitly, so the box must hold
            ' text that parses as a number when the dialog closes, or the conversion raises an
            ' error.
            Dim BomQty As Double = frmF4List.txtBomQty.TextBox1.Text

            frmF4List.Dispose()

            ' An empty Master_AltM after the dialog means nothing is applied and the row keeps its
            ' values.
            If Master_AltM = "" Then Exit Sub

            ' F4BomSetting receives the chosen master, the zero-based index of the current row and
            ' the BOM quantity; focus then goes back to the grid.
            F4BomSetting(Master_AltM, KpGridW1.Grid.CurrentRow.Index, BomQty)
            KpGridW1.Focus()

            Exit Sub
        End If


        ' F3 on the name column adds a new item through frmItem.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And e.KeyCode = Keys.F3 And EnterKey_GridList = False Then

            ' Item_Add under NewGlobalConstant.ConfUserControl.MasterDetails gates the add form;
            ' when it is off, F3 ends the handler without any change.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub

            frmItem.Master_F3New = True

            ' Master_F3 is emptied before the dialog so that only a value set while frmItem is
            ' open can pass the test after it; otherwise a name left over from an earlier add
            ' would be put into the row.
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            If Master_F3 = "" Then Exit Sub

            ' Every cell of the current row is blanked before the new name goes in, so quantities,
            ' units and prices of the item that was there do not stay beside the new one. Blank
            ' cells also pass the Nothing test on the next Enter, so that Enter fills the units
            ' and prices again.
            For i As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Value = ""
            Next

            ' ListMaster is loaded with the new name as its only, selected entry, which keeps the
            ' list, its text box and the cell in step.
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3


            ' CurrentCell is the name cell here, because this branch runs only on that column.
            KpGridW1.Grid.CurrentCell.Value = Master_F3

            ' Cleared after use, so a later keystroke does not find the same name waiting.
            Master_F3 = ""

            Exit Sub

        End If

        ' Alt+M or Ctrl+M on the name column opens frmItem to modify the item named in the cell;
        ' Item_Modify must allow it, or the key ends the handler.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then


            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"

            ' The cell's item name becomes a master code through MasterName2Code with 6 and 0, the
            ' same call used for every item lookup in this handler.
            frmItem.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.CurrentCell.Value, 6, 0)

            frmItem.ShowDialog(Me)
            frmItem.Dispose()


            ' An empty Master_AltM after the dialog leaves the row untouched. Otherwise the
            ' returned name replaces the cell text and ListMaster's single entry, and the field is
            ' cleared so the next keystroke does not reuse it.
            If Master_AltM = "" Then Exit Sub


            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM

            KpGridW1.Grid.CurrentCell.Value = Master_AltM

            Master_AltM = ""

            Exit Sub

        End If

        ' Enter on the name column while the name cell is empty opens the ListMaster overlay
        ' instead of moving on. Len returns 0 for Nothing as well as for an empty string, so a
        ' cell that was never filled takes this branch too.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value) = 0 Then

            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1

            ' The cell rectangle comes from the inner Grid, and KpGridW1's Left and Top are added
            ' to place ListMaster over the cell; its width matches the cell. Passing False for
            ' cutOverflow gives the full cell size even when the cell is partly scrolled out of
            ' view.
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()

            ListMaster.TextBox1.Text = ""
            ListMaster.TextBox1.SelectionStart = 1

            ' When the list has entries, a space and a backspace are queued through SendKeys to
            ' the control that Focus() just made active. ListMaster therefore goes through its own
            ' keystroke handling while its text ends up empty again.
            If ListMaster.ListBox1.Items.Count > 0 Then

                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")

            End If
            ' DoEvents lets the message loop process the queued keystrokes before the handler
            ' returns.
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If

        ' Every other Enter reaches here. On the name column the name cell is known to be
        ' non-empty, but Enter on any other column also lands here and looks up the item named in
        ' the row.
        If e.KeyCode = Keys.Enter Then

            Dim mItemU As NewMasterService.udtMasterItem


            ' The row's item is loaded by code from its name; its MasterCode, units, stock flag
            ' and prices feed the steps below. The literal #12:00:00 AM# is the default Date
            ' value, passed through to LoadItemMaster.
            mItemU = C_NMS.LoadItemMaster((C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, 6, 0)), "", False, 0, 9, #12:00:00 AM#, 0)

            lblStk.Text = ""

            ' The balance is fetched for this item, material centre MCCode, Dated and tmpVchCode;
            ' the whole result stays in getBal, and only its StkBalanceString goes into the label.
            getBal = C_MS.GetStk_BalanceBudle(mItemU.MasterCode, MCCode, Dated, tmpVchCode, 0, 0)

            lblStk.Text = getBal.StkBalanceString

            ' The label becomes visible only when the item maintains stock and
            ' ShowItemsCurrentBalanceVchEntry is on. This handler never hides it, so in other
            ' cases it keeps its previous visibility.
            If mItemU.MaintainStk = True Then
                If GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then
                    lblStk.Visible = True
                End If
            End If

            ' A MainQty cell holding Nothing marks a row not yet set up for this item; VB compares
            ' Nothing equal to an empty string, so rows blanked by the clearing loop count too.
            ' Only such rows get default quantities, units and prices, so pressing Enter again on
            ' a filled row keeps what the user typed.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

                ' Quantities start as the text "0.00", and unit names come from the item's unit
                ' codes through MasterCode2Name. Units are set even when VchType matches neither
                ' price block below.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(mItemU.MainUnit)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(mItemU.AltUnit)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(mItemU.SubUnit)

                ' For VchType 9, SalePriceAppON picks the sale price: 0 takes MainSalePrice, 1
                ' AltSalePrice and 2 SubSalePrice. The same figure goes into all three price
                ' columns, and any other value leaves them as they were. Example: SalePriceAppON 1
                ' with AltSalePrice 45 puts 45.00 into MainPrice, AltPrice and SubPrice.
                If VchType = 9 Then

                    If mItemU.SalePriceAppON = 0 Then

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.MainSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(mItemU.MainSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(mItemU.MainSalePrice, 2)

                    ElseIf mItemU.SalePriceAppON = 1 Then

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.AltSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(mItemU.AltSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(mItemU.AltSalePrice, 2)

                    ElseIf mItemU.SalePriceAppON = 2 Then

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.SubSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(mItemU.SubSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(mItemU.SubSalePrice, 2)

                    End If

                End If

                ' For VchType 2 only MainPrice is set, from the purchase price that PurPriceAppON
                ' names. With 1, AltPurPrice is multiplied by AltConFact when AltConType is 0 and
                ' divided by it otherwise. Example: AltPurPrice 5 and AltConFact 12 give 60.00 for
                ' type 0, and 5 / 12 = 0.4166…, formatted with 2, for any other type.
                If VchType = 2 Then

                    If mItemU.PurPriceAppON = 0 Then

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.MainPurPrice, 2)

                    ElseIf mItemU.PurPriceAppON = 1 Then

                        If mItemU.AltConType = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.AltPurPrice * mItemU.AltConFact, 2)
                        Else
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.AltPurPrice / mItemU.AltConFact, 2)
                        End If

                    ElseIf mItemU.PurPriceAppON = 2 Then

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.SubPurPrice, 2)

                    End If

                End If

                ' Amount is reset only after every unit and price cell is filled. The two
                ' calculation calls come last so they work on the complete row: first
                ' GridCellEditCalculate with the main price column, then RecalculateGrid.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0, 2)
                GridCellEditCalculate(GrdTag_MainPrice)

                RecalculateGrid()

            End If

            Dim mItem As NewMasterService.udtMasterItem


            ' A second lookup through LoadItemInfo_Vch supplies what the parameter dialog needs:
            ' ParameterDet, the price application flags, MRP prices, UnderGrp and ExpiryDays. It
            ' runs on every Enter that reaches here, whatever the column.
            mItem = C_NMS.LoadItemInfo_Vch((C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, 6, 0)), "", False, 0, 9, #12:00:00 AM#, 0, False, 0, False, False, 201, "", "", "", 1)

            ' The parameter dialog opens only when all four conditions hold: Enter on the main
            ' unit column, VchType 35, the ParameterDetails setting on and the item's ParameterDet
            ' flag set.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainUnit Then

                If VchType = 35 Then

                    If GlobalConstant.ConfInventoryVij.ParameterDetails = True And mItem.ParameterDet = True Then

                        Dim mRs As New ADODB.Recordset

                        ' The header label names the item, the material centre and the bin, with
                        ' the two codes turned into names.
                        frmPackingParameter.lblItem.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value & " ; Material Centre : " & C_MS.MasterCode2Name(MCCode) & " ; Bin : " & C_MS.MasterCode2Name(BINCode)

                        ' The quantity label lists only distinct units. If main, alt and sub unit
                        ' names are all equal, only the main quantity shows. If main differs from
                        ' alt but alt equals sub, the alt quantity is added in brackets. If alt
                        ' differs from sub, both the alt and the sub quantities are added.
                        ' Example: units Box, Pack, Pack give "Main Qty : 2 Box (24 Pack)".
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            frmPackingParameter.lblOpnStk.Text = "Main Qty : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            frmPackingParameter.lblOpnStk.Text = "Main Qty : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")"
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            frmPackingParameter.lblOpnStk.Text = "Main Qty : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")" & " (" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & ") "
                        End If

                        ' Row numbers given to the dialog here are one-based (LotGridSrno is index
                        ' + 1), while MCSrno further down gets the zero-based index.
                        frmPackingParameter.ItemGridSrno = ItemGridSrno
                        frmPackingParameter.LotGridSrno = KpGridW1.Grid.CurrentRow.Index + 1

                        ' Stored rows in TmpCheckItemSerialNumer for this grid row are deleted
                        ' before the dialog opens, so the table holds none for the row at that
                        ' point. In the SQL text, + binds tighter than &, so the row number is
                        ' added before concatenation: zero-based row 2 gives "… where ItemGrdSrno
                        ' = 3".
                        C_EQ.RunSqlQueryExecute("Delete from  TmpCheckItemSerialNumer where ItemGrdSrno = " & KpGridW1.Grid.CurrentRow.Index + 1, 1, 0, "")

                        frmPackingParameter.ItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, 6, 0)

                        If VchType = 2 Or VchType = 32 Or VchType = 8 Or VchType = 5 Or VchType = 31 Or VchType = 4 Or VchType = 13 Or VchType = 27 Or VchType = 3 Then

                            If mItem.PurPriceAppON = 0 Then

                                frmPackingParameter.tmpMasterPurPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                                frmPackingParameter.tmpMasterMrp = mItem.MainMRPPrice

                            ElseIf mItem.PurPriceAppON = 1 Then

                                frmPackingParameter.tmpMasterPurPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                                frmPackingParameter.tmpMasterMrp = mItem.AltMRPPrice

                            ElseIf mItem.PurPriceAppON = 2 Then

                                frmPackingParameter.tmpMasterPurPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value
                                frmPackingParameter.tmpMasterMrp = mItem.SubMRPPrice

                            End If

                            If mItem.SalePriceAppON = 0 Then

                                frmPackingParameter.tmpMasterSalePrice = mItem.MainSalePrice

                            ElseIf mItem.SalePriceAppON = 1 Then

                                frmPackingParameter.tmpMasterSalePrice = mItem.AltSalePrice

                            ElseIf mItem.SalePriceAppON = 2 Then

                                frmPackingParameter.tmpMasterSalePrice = mItem.SubSalePrice

                            End If

                        ElseIf VchType = 9 Or VchType = 11 Or VchType = 12 Or VchType = 5 Or VchType = 31 Or VchType = 26 Or VchType = 10 Then

                            If mItem.SalePriceAppON = 0 Then

                                frmPackingParameter.tmpMasterSalePrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value

                            ElseIf mItem.SalePriceAppON = 1 Then

                                frmPackingParameter.tmpMasterSalePrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value

                            ElseIf mItem.SalePriceAppON = 2 Then

                                frmPackingParameter.tmpMasterSalePrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value

                            End If

                        End If

                        ' Conversion factors and quantities are copied straight from the row's
                        ' cells; the factor cells are passed again below as
                        ' AltConfactorValue/SubConFactorValue and tmpConFAU/tmpConFSU.
                        frmPackingParameter.tmpMasterAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                        frmPackingParameter.tmpMasterSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value

                        frmPackingParameter.MainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                        frmPackingParameter.AltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                        frmPackingParameter.SubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

                        YesNoClick = 0
                        frmPackingParameter.ItemOpnValue = 1
                        frmPackingParameter.MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                        frmPackingParameter.AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                        frmPackingParameter.SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                        frmPackingParameter.ItemGrpCode = mItem.UnderGrp

                        frmPackingParameter.Dated = DateValidation_Date
                        frmPackingParameter.ManufDated = DateValidation_Date

                        If mItem.ExpiryDays > 0 Then
                            frmPackingParameter.ManufacDays = mItem.ExpiryDays - 1
                        End If

                        ' Expiry counts the start day itself. For ExpiryDays above 0, ManufacDays
                        ' is ExpiryDays − 1 and ExpDated is DateValidation_Date plus that many
                        ' days, so 30 days from day 1 ends on day 30. For 0 both stay on the same
                        ' date, and a negative value leaves ExpDated unset by this code.
                        If Val(mItem.ExpiryDays) > 0 Then
                            frmPackingParameter.ManufacDays = Val(mItem.ExpiryDays) - 1
                            frmPackingParameter.ExpDated = DateAdd("d", Val(mItem.ExpiryDays) - 1, DateValidation_Date)
                        ElseIf Val(mItem.ExpiryDays) = 0 Then
                            frmPackingParameter.ManufacDays = Val(mItem.ExpiryDays)
                            frmPackingParameter.ExpDated = DateAdd("d", Val(mItem.ExpiryDays), DateValidation_Date)
                        End If

                        frmPackingParameter.AltConfactorValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                        frmPackingParameter.SubConFactorValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value
                        frmPackingParameter.MCCode = MCCode
                        frmPackingParameter.BinCode = BINCode

                        ' ConFTypeAU and ConFTypeSU hold text of the form "unit/unit", which the
                        ' checks after the dialog compare with the row's unit names.
                        frmPackingParameter.tmpAltContype = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                        frmPackingParameter.tmpSubContype = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                        frmPackingParameter.tmpConFAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                        frmPackingParameter.tmpConFSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value

                        frmPackingParameter.VchMasterType = True
                        frmPackingParameter.Vchtype = VchType
                        frmPackingParameter.tmpVchCode = tmpVchCode
                        frmPackingParameter.SupplierCode = 0
                        frmPackingParameter.PartyCode = 0
                        frmPackingParameter.VchNo = VchNo
                        frmPackingParameter.MCSrno = KpGridW1.Grid.CurrentRow.Index
                        frmPackingParameter.VchSalePriceOption = 1

                        ' tmpItemListPrice is the row's current MainPrice, and ListPriceAppliedOn
                        ' passes the item's SalePriceAppON.
                        frmPackingParameter.tmpItemListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value
                        frmPackingParameter.ListPriceAppliedOn = mItem.SalePriceAppON

                        frmPackingParameter.tmpLotNumber = LotUID

                        frmPackingParameter.FormID = FormID

                        ' Shown without an owner. Everything after it reads the dialog's labels
                        ' and tmpParameterAmount once the dialog has closed, and the form is
                        ' disposed only at the end of the branch, so its labels can still be read.
                        frmPackingParameter.ShowDialog()

                        ' Alt and sub quantities are taken from the dialog's labels rather than
                        ' worked out here, and are formatted with 2.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(frmPackingParameter.lblAltQty.Text, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(frmPackingParameter.lblSubQty.Text, 2)

                        ' tmpParameterAmount is divided by the quantity in the unit that
                        ' PurPriceAppON names: 0 main, 1 alt, 2 sub. The result goes to that
                        ' unit's list price with 2 and to MainPrice with ItemPriceDecimal.
                        ' Example: amount 500 over MainQty 20 gives ListPriceMU 25.00. Any other
                        ' value leaves both cells unchanged.
                        If mItem.PurPriceAppON = 0 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(tmpParameterAmount / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                            ' The row is calculated from the list price cell before MainPrice is
                            ' set on the next line.
                            Call GridCellEditCalculate(GrdTag_ListPriceMU)

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpParameterAmount / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                        ElseIf mItem.PurPriceAppON = 1 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpParameterAmount / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
                            Call GridCellEditCalculate(GrdTag_ListPriceAU)

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpParameterAmount / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                        ElseIf mItem.PurPriceAppON = 2 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpParameterAmount / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, 2)
                            Call GridCellEditCalculate(GrdTag_ListPriceSU)

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpParameterAmount / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                        End If

                        ' When ConFTypeAU reads AltUnit/MainUnit or MainUnit/AltUnit with the
                        ' row's actual unit names and ListPriceAU is positive, MainPrice becomes
                        ' ListPriceAU × AltQty ÷ MainQty either way round. Val treats a blank list
                        ' price as 0, which skips this step. Example: ListPriceAU 120, AltQty 2
                        ' and MainQty 24 give 10.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                        End If

                        ' Amount is MainPrice × MainQty with 2, taken after every price change
                        ' above; MainPrice 10 and MainQty 24 give 240.00.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

                        ' The row is calculated from the sub quantity column before the dialog
                        ' form is disposed.
                        GridCellEditCalculate(GrdTag_SubQty)
                        frmPackingParameter.Dispose()


                    End If

                End If

            End If



            ' Still on Enter in the main unit column. When the main unit differs from the alt or
            ' sub unit while the alt or sub quantity cell is hidden, frmQtyOtherUnit collects the
            ' quantities in the other units. The inner test narrows this to rows whose main and
            ' sub units differ.
            If e.KeyCode = Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainUnit And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False) Then

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then

                    ' Set to 0 before the dialog, so the write-back at NextFor runs only if
                    ' YesNoClick is 1 once the dialog closes.
                    YesNoClick = 0

                    ' ShowAltUnit is True when the alt quantity cell is hidden and the alt unit
                    ' differs from the main unit. ShowSubUnit is True when the sub quantity and
                    ' sub unit cells are both hidden and the sub unit differs from the main unit.
                    ' The ElseIf lines set each flag False in the listed cases.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = False Then
                        frmQtyOtherUnit.ShowAltUnit = True
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        frmQtyOtherUnit.ShowAltUnit = False
                    End If

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible = False Then
                        frmQtyOtherUnit.ShowSubUnit = True
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmQtyOtherUnit.ShowSubUnit = False
                    End If

                    ' The row's current quantities, its conversion factors as text formatted with
                    ' 2, its list prices, unit names and conversion-type texts are handed to the
                    ' dialog.
                    frmQtyOtherUnit.MainQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmQtyOtherUnit.txtAltConFact.TextBox1.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                    frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmQtyOtherUnit.txtAltPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value
                    frmQtyOtherUnit.AltQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                    frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

                    frmQtyOtherUnit.txtSubConvFact.TextBox1.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, 2)
                    frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.txtSubPrice.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value

                    frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                    frmQtyOtherUnit.GrdTag_Unit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    frmQtyOtherUnit.GrdTag_AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                    frmQtyOtherUnit.GrdTag_SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                    frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                    frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                    frmQtyOtherUnit.GrdTag_Qty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                    frmQtyOtherUnit.GrdTag_ListPriceMU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value

                    ' The dialog's vertical position follows the current cell: 50 plus the cell's
                    ' top plus KpGridW1's top.
                    frmQtyOtherUnit.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

                    ' The decimals of the free alt and sub quantity boxes come from AltQtyDecimal
                    ' and SubUnitDecimal, the same settings used when the quantities are written
                    ' back below.
                    frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.AltQtyDecimal

                    frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.SubUnitDecimal


                    ' A negative MainQty is passed on as tmpNegativeQty. The cell is compared with
                    ' 0 through VB's late-bound conversion, so cell text that is not numeric
                    ' raises an error here.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                        frmQtyOtherUnit.tmpNegativeQty = True
                    Else
                        frmQtyOtherUnit.tmpNegativeQty = False
                    End If

                    ' The form is disposed right after it closes; the results are read not from
                    ' its controls but from the shared fields tmpAltConFact, tmpAltQty,
                    ' tmpAltPrice, tmpSubConvFact, tmpSubQty and tmpSubPrice.
                    frmQtyOtherUnit.ShowDialog(Me)

                    frmQtyOtherUnit.Dispose()

                    ' With MainQty still 0 and ConFTypeSU reading AltUnit/SubUnit, the main
                    ' quantity is tmpSubQty ÷ ConFAU; tmpSubQty 24 with ConFAU 12 gives 2.00. The
                    ' other patterns leave MainQty at 0.
                    If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then

                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then

                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)

                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                            GoTo NextFor
                        End If

                    End If

NextFor:
                    ' The dialog's values are written back only when YesNoClick is 1; otherwise
                    ' the row keeps its previous quantities and prices.
                    If YesNoClick = 1 Then

                        ' Factors and prices are stored with 2, quantities with AltQtyDecimal and
                        ' SubUnitDecimal.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(tmpAltPrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(tmpSubPrice, 2)

                        ' MainPrice is rebuilt from ListPriceAU × AltQty ÷ MainQty as in the
                        ' parameter branch, but rounded with 2 instead of ItemPriceDecimal.
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) > 0 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

                        End If

                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then

                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                            GoTo NextFor2

                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        End If
NextFor2:
                        ' With a positive tmpSubPrice and a non-zero MainQty, the sub-unit total
                        ' tmpSubQty × tmpSubPrice sets the price per main unit. The Val test keeps
                        ' the division from running on a zero or blank MainQty. Example: 48 × 2.5
                        ' = 120, and over MainQty 4 that gives MainPrice 30.00.
                        If tmpSubPrice > 0 And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(tmpSubQty * tmpSubPrice, 2)

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                        End If

                        ' The stored Amount is MainPrice × MainQty, so it carries the 2-decimal
                        ' rounding of MainPrice rather than the exact sub-unit total.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

                        ' ListPriceMU gets the same per-main-unit figure. The row is then
                        ' calculated from that list price and from the sub quantity, and
                        ' RecalculateGrid runs last.
                        If tmpSubPrice > 0 And Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat((tmpSubQty * tmpSubPrice) / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
                        End If

                        Call GridCellEditCalculate(GrdTag_ListPriceMU)

                        GridCellEditCalculate(GrdTag_SubQty)

                        RecalculateGrid()

                    End If

                End If

            End If
            ' Searches for the next visible cell to the right in the current row; if there is
            ' none, TmpMainUnit stays on the current column.
            Dim TmpMainUnit As Integer

            TmpMainUnit = KpGridW1.Grid.CurrentCell.ColumnIndex

            For i As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    TmpMainUnit = i
                    Exit For
                End If

            Next

            ' VB binds And tighter than Or, so the test reads (current ≠ next and current ≠ 75) or
            ' next > 75. When it holds, the cursor moves to the column found; otherwise it drops
            ' to column 0 of the row below, which must exist. Example: current column 3 with
            ' column 5 next visible moves to 5. On the last visible column the cursor goes to the
            ' next row, unless that column lies beyond 75.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> TmpMainUnit And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or TmpMainUnit > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TmpMainUnit)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If

            Exit Sub

        End If

        Select Case e.KeyCode

            Case Keys.Enter

                For i As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Value = ""
                Next

                Dim TmpMainUnit As Integer

                TmpMainUnit = KpGridW1.Grid.CurrentCell.ColumnIndex

                For i As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        TmpMainUnit = i
                        Exit For
                    End If

                Next

                ListMaster.TextBox1.Text = ListMaster.ListBox1.Text

                KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text

                KpGridW1.Focus()

                Dim mItemU As NewMasterService.udtMasterItem

                mItemU = C_NMS.LoadItemMaster((C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, 6, 0)), "", False, 0, 9, #12:00:00 AM#, 0)

                ListMaster.Visible = False


                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(mItemU.MainUnit)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(mItemU.AltUnit)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(mItemU.SubUnit)

                    If VchType = 9 Then

                        If mItemU.SalePriceAppON = 0 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.MainSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(mItemU.MainSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(mItemU.MainSalePrice, 2)

                        ElseIf mItemU.SalePriceAppON = 1 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.AltSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(mItemU.AltSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(mItemU.AltSalePrice, 2)

                        ElseIf mItemU.SalePriceAppON = 2 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.SubSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(mItemU.SubSalePrice, 2)
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(mItemU.SubSalePrice, 2)

                        End If

                    End If

                    If VchType = 2 Then

                        If mItemU.PurPriceAppON = 0 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.MainPurPrice, 2)

                        ElseIf mItemU.PurPriceAppON = 1 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.AltPurPrice, 2)

                            If mItemU.AltConType = 0 Then
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.AltPurPrice * mItemU.AltConFact, 2)
                            Else
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.AltPurPrice / mItemU.AltConFact, 2)
                            End If

                        ElseIf mItemU.PurPriceAppON = 2 Then

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(mItemU.SubPurPrice, 2)

                        End If

                    End If

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0, 2)

                    GridCellEditCalculate(GrdTag_MainPrice)

                    RecalculateGrid()

                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex <> TmpMainUnit And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or TmpMainUnit > 85 Then

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(TmpMainUnit)
                    KpGridW1.Focus()

                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()

                End If
        End Select

        ' Any key that no branch above took ends here, and focus returns to the grid.
        KpGridW1.Focus()


    End Sub

End Class
