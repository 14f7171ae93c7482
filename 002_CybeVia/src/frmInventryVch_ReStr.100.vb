' Turns each key press in the item grid of an inventory voucher form into navigation, a popup
' list, a master-data dialog or a validation message. In QC mode it only steps the current cell
' across the quantity columns. Otherwise it runs early exits and hotkeys first, then the Enter
' handling for each column, then moves to the next visible quantity column or the next row.
' Dialogs return results through shared fields such as YesNoClick, Master_F3 and Master_AltM,
' while the WaitAsyncEnterResponse and tmptestEnter_ProcessComplete flags coordinate with the
' async Enter helpers.
Imports BarcodeLib
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Imports GALRAZO.DEN21Utility
Imports WBCXCLib
Imports GALRAZO
Imports System.Math

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every decision is driven by the current cell's column compared against the GrdTag_* column
    ''' indexes and by e.KeyCode, e.Alt and e.Control. Most branches end with Exit Sub after moving
    ''' focus or opening a popup, so at most one popup or dialog opens per key press. The final
    ''' navigation block runs only when no earlier branch has exited. sender is handed unchanged to
    ''' the async repeat and delete helpers.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim i As Integer
        Dim k As Integer
        ' The handler reads CurrentRow and CurrentCell throughout, so turning off multi-selection
        ' keeps exactly one row and one cell as the target of every edit below.
        KpGridW1.Grid.MultiSelect = False

        ' QC mode bypasses all key handling. It ignores e entirely and only repositions the
        ' current cell among the QC quantity columns.
        If QCINOUT_Type = True Then
            ' The QC main-quantity column index is reset to 9 on every call, so the comparisons
            ' below always use that column position in QC mode.
            GrdTag_QC_MainQty = 9

            Dim m As Integer
            ' m starts at the current column and becomes the first visible column to its right. If
            ' no column to the right is visible, m stays equal to the current column and the loop
            ' leaves k at ColumnCount.
            m = KpGridW1.Grid.CurrentCell.ColumnIndex

            For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True Then
                    m = k
                    Exit For
                End If
            Next
            ' Example: current column 9 and column 10 visible gives m = k = 10, so the first
            ' branch moves to column 10. If the current column is the SubQty column and nothing to
            ' its right is visible, m equals the current column and m is not greater than SubQty,
            ' so this test and the next two fail and control falls to the last branch, which opens
            ' the next row at column 0.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> m And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_QC_SubQty) Or (m > GrdTag_QC_SubQty) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> m And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_QC_SubQty Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_QC_MainQty)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_MainQty And KpGridW1.Grid.Columns(GrdTag_QC_AltQty).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_QC_AltQty)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_QC_AltQty And KpGridW1.Grid.Columns(GrdTag_QC_SubQty).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_QC_SubQty)
                KpGridW1.Focus()
            Else
                ' Column 0 of the following row is the start position for the next line's entry.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        Else
            ' Until the item-name cell of the row has text, any key in another column sends the
            ' user back to the item-name column. This stops quantities or prices being entered for
            ' a row with no item.
            If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value) = 0 And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_ItmName Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)
                KpGridW1.Focus()
                Exit Sub
            End If
            ' While an async Enter handler is still running (the flag is set around those calls
            ' below), further key events are dropped so the row is not processed twice.
            If WaitAsyncEnterResponse = True Then
                Exit Sub
            End If
            ' Escape, Up, Shift and Tab are left to the grid's own handling and cause no
            ' processing here.
            If e.KeyCode = Keys.Escape Then Exit Sub
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.ShiftKey Then Exit Sub
            If e.KeyCode = Keys.Tab Then Exit Sub
            ' F7 repeats the current row through the async helper and reloads data from the insert
            ' grid. It then resolves the row's item code again from the item-name text, using the
            ' same type argument 6 as every item-name lookup here, and refreshes the item list for
            ' that code before clearing the async flag.
            If e.KeyCode = Keys.F7 Then
                GlobalVariables.tmptestEnter_ProcessComplete = True
                f7GridSetting()
                RepeatGridRowAsync(sender)
                CvsetLoadDataFromInsertGrid(1000)
                vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6)
                ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)
                WaitAsyncEnterResponse = False
            End If

            ' Stock checks run only on the Qty column, only for the five listed voucher types, and
            ' only when the negative-stock setting is above 0.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                If (InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or
                    InventryVchtype = Enum_Voucher.Purchase_Challan Or InventryVchtype = Enum_Voucher.DeliveryOrder Or
                    InventryVchtype = Enum_Voucher.Sales_Order) And ConfWarningVij.NegativeStk > 0 Then


                    Dim objStockDetails As New GALRAZO.MasterService.udtStkBalance
                    Dim DenTQty As Double
                    Dim DenStkBalance As Double


                    ' When the material-centre box is shown, the stock balance is read for the
                    ' centre typed there. Otherwise the row's own material centre is used. Both
                    ' read the balance at the voucher date converted from the Nepali date text,
                    ' and pass ModVchCode along.
                    If txtMatCent.Visible = True Then
                        objStockDetails = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text), ModVchCode)
                    Else
                        objStockDetails = C_MS.GetStk_Balance(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text), ModVchCode)

                    End If
                    ' The stock label shows the balance text, followed by the row's MRP when
                    ' MRP-wise details are on. GetGridMRP takes the one-based row number, hence
                    ' the + 1.
                    lblStk.Visible = True
                    If ConfInventoryVij.MRPWiseDetails = True Then
                        lblStk.Text = objStockDetails.StkBalanceString & "  " & GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                    Else
                        lblStk.Text = objStockDetails.StkBalanceString & "  "
                    End If

                    ' The quantity compared with stock follows the unit chosen in the row: main,
                    ' alternate or sub unit, each plus its free quantity, against the balance in
                    ' that same unit. Example: Unit equals MainUnit, MainQty 10 and FreeMU 2 give
                    ' DenTQty 12. Against a MainStkBalance of 8 this exceeds stock and triggers
                    ' the warnings below. If the unit matches none of the three, both values stay
                    ' 0 and only a negative StkBalance can trigger them.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        DenTQty = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)
                        DenStkBalance = objStockDetails.MainStkBalance
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        DenTQty = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)
                        DenStkBalance = objStockDetails.AltStkBalance
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        DenTQty = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)
                        DenStkBalance = objStockDetails.SubStkBalance
                    End If

                    ' Setting 1 asks for confirmation. It applies only when the item keeps a stock
                    ' balance both in the row data and in the item master, and when the voucher is
                    ' neither against a challan nor against an order. It fires when the overall
                    ' balance is already negative or the row quantity exceeds the balance in its
                    ' unit.
                    If (InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or
                        InventryVchtype = Enum_Voucher.Purchase_Challan Or InventryVchtype = Enum_Voucher.DeliveryOrder Or
                        InventryVchtype = Enum_Voucher.Sales_Order) And vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemMaintainStkBalance And
                        ConfWarningVij.NegativeStk = 1 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty AndAlso (objStockDetails.StkBalance < 0 Or DenTQty > DenStkBalance) _
                        AndAlso txtType2.TextBox1.Text <> "Against Challan" AndAlso txtMode.TextBox1.Text <> "Against Order" AndAlso
                        C_MS.ItemMasterMaintainStk(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) = True Then
                        ' YesNoClick is cleared before each dialog so that a value left over from
                        ' an earlier dialog cannot count as consent. If it is still 0 after the
                        ' dialog closes, the entry is rejected and focus returns to the grid.
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                        frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going negative. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                    ' Setting 2 applies the same conditions but shows a message with only an OK
                    ' button. The handler still stops unless the dialog changes YesNoClick away
                    ' from 0.
                    If (InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or
                        InventryVchtype = Enum_Voucher.Purchase_Challan Or InventryVchtype = Enum_Voucher.DeliveryOrder Or
                        InventryVchtype = Enum_Voucher.Sales_Order) And vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemMaintainStkBalance And
                        ConfWarningVij.NegativeStk = 2 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty AndAlso (objStockDetails.StkBalance < 0 Or DenTQty > DenStkBalance) _
                        AndAlso txtType2.TextBox1.Text <> "Against Challan" AndAlso txtMode.TextBox1.Text <> "Against Order" AndAlso
                        C_MS.ItemMasterMaintainStk(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) = True Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going negative. "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                    ' This check is independent of the voucher type. It catches a negative
                    ' quantity that exactly cancels the current balance. Example: StkBalance 5
                    ' with Qty -5 sums to 0 and Qty is below 0, so the confirmation is shown.
                    If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemMaintainStkBalance And
                        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty AndAlso CDbl(objStockDetails.StkBalance) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 And CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) < 0 _
                    AndAlso C_MS.ItemMasterMaintainStk(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode) = True Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                        frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "  is going negative. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Alt+K swaps the item name and its alias in the row. It applies only when both cells
            ' have text and the two differ.
            If e.KeyCode = Keys.K And e.Alt = True And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value) > 0 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Alias).Value) > 0 AndAlso KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Alias).Value Then
                Dim LngAliasName As String
                LngAliasName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value
                Dim tmpLngItemCode As Long

                ' The item code is resolved from the name as it stands before the swap, so the
                ' code stored below belongs to the original item name.
                tmpLngItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Alias).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Alias).Value = LngAliasName

                ' Temporary tables keyed by FormID are updated to match the swap. Tran2 and
                ' GSTSummary are addressed by the zero-based row index, while VchBinItem and
                ' VchItemParameterDetails use the one-based row number. Single quotes in names are
                ' doubled so that the text stays inside its SQL literal.
                C_EQ.RunTmpSqlQueryExecute("UPDATE Tran2 set ItemName = '" & Replace(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & "", "'", "''") & "' , ItemAlias = '" & Replace(LngAliasName & "", "'", "''") & "' , ItemCode = " & tmpLngItemCode & " where SrNo =  " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & FormID & "'")
                C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary set ItemCode = " & tmpLngItemCode & " where SrNo =  " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & FormID & "'")
                C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set ItemCode = " & tmpLngItemCode & " where SrNo =  " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and FormID = '" & FormID & "'")
                C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set ItemCode = " & tmpLngItemCode & " where ItemSrno =  " & KpGridW1.Grid.CurrentRow.Index + 1 & "  and FormID = '" & FormID & "'")

                ' The row's dependent settings are recalculated after the name change.
                UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, Nothing, 0)
            End If



            ' Alt+B on the item-name column opens the list dialog in mode 30, with the main
            ' quantity preset to 1, to pick a bill of materials and a process.
            If e.KeyCode = Keys.B And e.Alt = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
                Dim tmpDt As Integer
                Dim tmpitemRecentRecord As Double
                Dim tmpProcessCode As Long
                tmpDt = KpGridW1.Grid.CurrentRow.Index
                frmF4List.F4Id = 30
                frmF4List.MainQty = 1
                frmF4List.ShowDialog(Me)
                ' The BOM quantity and the process code are read from the dialog's controls before
                ' Dispose releases it.
                tmpitemRecentRecord = CDbl(frmF4List.txtBomQty.TextBox1.Text)
                tmpProcessCode = C_MS.MasterName2Code(frmF4List.txtProcess.TextBox1.Text, 206)
                frmF4List.Dispose()
                ' Master_AltM carries the chosen name back from the dialog; an empty value means
                ' nothing was picked, so the handler stops.
                If Master_AltM = "" Then Exit Sub
                Dim tmpCode As Long
                C_MS.MasterBOMName2Code(Master_AltM, tmpCode)
                ' The code that MasterBOMName2Code returns selects between the plain BOM expansion
                ' (15) and the process-wise BOM expansion (208). Any other value expands nothing,
                ' but the cell is still restored below.
                If tmpCode = 15 Then
                    F4BomSetting(Master_AltM, KpGridW1.Grid.CurrentRow.Index, tmpitemRecentRecord)
                ElseIf tmpCode = 208 Then 'For multi process combine

                    F4ProcessBomSetting(Master_AltM, KpGridW1.Grid.CurrentRow.Index, tmpitemRecentRecord, tmpProcessCode)
                End If
                ' The row index saved before the dialog puts the cursor back on that row's item
                ' name, since the expansion may have changed the current cell.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(tmpDt).Cells(GrdTag_ItmName)
                KpGridW1.Focus()
            Else

                Dim tmptestItmGrp As Long
                ' The parent group of the item on the row last recorded in tmpR1 is looked up
                ' here. Later steps, including the parameter dialogs, use it as the group code for
                ' parameter lookups.
                tmptestItmGrp = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(tmpR1).ItemCode)

                ' A row may not follow a row whose item code is 0. Example: on the fourth row
                ' (index 3) with an unresolved third row, the message reports S.No. - 3, because
                ' the zero-based current index equals the one-based number of the previous row.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    If vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index - 1).ItemCode = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid  Item Name (S.No. - " & KpGridW1.Grid.CurrentRow.Index & ")"
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        tmptestEnter_ProcessComplete = True
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
                ' F3 or Alt+C on the item-name column creates a new item master. This is skipped
                ' while the grid list is handling Enter, and it stops when the user lacks the
                ' right to add items.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName) And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And CompInfo.EnterKey_GridList = False Then
                    If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
                    frmItem.Master_F3New = True
                    Master_F3 = ""

                    frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
                    frmItem.ShowDialog(Me)

                    frmItem.Dispose()
                    ' Master_F3 holds the name of the newly saved item. When it is empty the
                    ' dialog was cancelled and the row is left unchanged.
                    If Master_F3 = "" Then Exit Sub

                    ' The list control is seeded with just the new name, and it is put into the
                    ' cell, so that NewItemEntry treats it as if it had been picked from the list.
                    ListMasters.LBI.ListBox1.Items.Clear()
                    ListMasters.LBI.ListBox1.Items.Add(Master_F3)
                    ListMasters.LBI.ListBox1.SelectedIndex = 0
                    ListMasters.TextBox1.Text = Master_F3
                    tmpListItmName = Master_F3
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""

                    ' tmpEnterFromListMasters, tmpR1 and tmpC1 tell NewItemEntry which row and
                    ' column the entry came from. The flag is reset after the main branch further
                    ' down.
                    tmpEnterFromListMasters = True
                    tmpR1 = KpGridW1.Grid.CurrentRow.Index
                    tmpC1 = GrdTag_ItmName
                    NewItemEntry()
                    CompInfo.EnterKey_GridList = False
                    ' In POS mode, quantity and amount calculations run in this order: main qty,
                    ' qty, row totals, then sub qty, with DoEvents between them so that each
                    ' update is processed before the next.
                    If VchSer.EnablePOS Then
                        GridCellEditCalculate(GrdTag_MainQty, 0)
                        GridCellEditCalculate(GrdTag_Qty, 0)
                        GridEditCalculate(GrdTag_Qty, 0)
                        Application.DoEvents()
                        GridCellEditCalculate(GrdTag_SubQty, 0)
                        Application.DoEvents()
                    End If
                    ' loadGridChanges runs for the row saved in tmpR1, before the cursor returns
                    ' to its item name.
                    loadGridChanges(tmpR1, 0)

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)
                    KpGridW1.Focus()


                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName And vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode > 0 And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
                    If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
                    frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
                    frmItem.ModMasterCode = vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode
                    frmItem.ShowDialog(Me)
                    ' A ModMasterCode2 of 0 after the dialog leads to clearing every cell of the
                    ' row and reopening an empty item list over the item-name cell, so that an
                    ' item can be chosen again.
                    If frmItem.ModMasterCode2 = 0 Then
                        KpGridW1.Focus()
                        Application.DoEvents()
                        ' Each column of the current row is set to Nothing, which removes the old
                        ' item's values before a new pick.
                        For colIdx As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(colIdx).Value = Nothing
                        Next

                        ListMasters.TextBox1.Text = ""
                        ListMasters.TextBox1.SelectionStart = 1
                        ' The list is placed over the current cell by adding the grid control's
                        ' own offset to the cell rectangle, which is relative to the grid.
                        ListMasters.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        ListMasters.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        ListMasters.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        ListMasters.Visible = True
                        ListMasters.Focus()
                        ListMasters.TextBox1.Text = ""
                        ListMasters.TextBox1.SelectionStart = 1

                        ' The modify code is reset before Dispose so that the next use of the item
                        ' form does not reopen the same item.
                        frmItem.ModMasterCode = 0
                        frmItem.Dispose()
                        CompInfo.EnterKey_GridList = False
                        loadGridChanges(KpGridW1.Grid.CurrentRow.Index, 0)
                        Exit Sub
                    Else
                        frmItem.Dispose()
                        ' After a successful edit, Master_AltM holds the item's possibly renamed
                        ' name. That name is written back to the list and to the cell, and the
                        ' shared field is then cleared.
                        If Master_AltM = "" Then Exit Sub
                        ListMasters.LBI.ListBox1.Items.Clear()
                        ListMasters.LBI.ListBox1.Items.Add(Master_AltM)
                        ListMasters.LBI.ListBox1.SelectedIndex = 0
                        ListMasters.TextBox1.Text = Master_AltM
                        KpGridW1.Grid.CurrentCell.Value = Master_AltM
                        tmpListItmName = Master_AltM

                        Master_AltM = ""
                        tmpEnterFromListMasters = True

                        Dim tmpCell As DataGridViewCell
                        tmpCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName)

                        ' The item is loaded again by its code only to read its group (UnderGrp).
                        ' The voucher type is fixed as SalseChallan for this lookup.
                        Dim ds As GALRAZO.NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6), tmpCell.Value, True, Nothing, Enum_Voucher.SalseChallan, Nothing, Nothing, Nothing, Nothing, Nothing)

                        ' A voucher restricted to an item group (SelectVchItemGrp not 0) rejects
                        ' items from other groups and blanks the cell. A value of 0 accepts any
                        ' group.
                        If SelectVchItemGrp = ds.UnderGrp Or SelectVchItemGrp = 0 Then


                        Else
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Invalid Item Group "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Grid.CurrentCell.Value = ""
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If

                ElseIf (e.KeyCode = Keys.Enter) And Len((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value)) > 0 And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5) Then


                    'Load parameter after select by enter


                    Itm_Srno = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6), Nothing, Nothing, Nothing, 9, Nothing, Nothing, Nothing, Nothing, Nothing)

                    ' Enter on the BCN or a parameter column opens the parameter-adjust list when
                    ' drop-down lists are enabled, the item has parameter details, and the voucher
                    ' type is one of the six listed. Itm_Srno is loaded just before this test; it
                    ' also serves the serial-number check further down.
                    If ConfInventoryVij.udtInvParameterDet.DisableDropDownList = False AndAlso Itm_Srno.ParameterDet AndAlso
                       (InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.DeliveryOrder Or InventryVchtype = Enum_Voucher.Sales_Order Or
                    InventryVchtype = Enum_Voucher.Purchase_Challan Or InventryVchtype = Enum_Voucher.Purchase_Order) AndAlso (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5) Then
                        Dim Para1 As String
                        Dim Para2 As String
                        Dim Para3 As String
                        Dim Para4 As String
                        Dim Para5 As String

                        ' Rows are scanned from the top and the scan stops at the first row with
                        ' an empty Para1. For each non-empty row an exclusion fragment is built
                        ' for each parameter column from that row's values.
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then
                            For Each row1 As DataGridViewRow In KpGridW1.Grid.Rows
                                If KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value = vbNullString Then
                                    Exit For
                                Else
                                    ' Para1 restarts from the current row on each pass, while
                                    ' Para2 to Para5 keep appending. Doubling single quotes keeps
                                    ' each value inside its SQL literal.
                                    Para1 = "(Para1 not in ('" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value & "", "'", "''") & "'"
                                End If
                                tmptestItmGrp = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)

                                Dim pIintCounter As Integer

                                ' For each parameter slot up to ConfigParam.SrNo, the value's
                                ' master code is added with the fixed @#@#@# prefix. Lookups use
                                ' the group of the current row's item.
                                For pIintCounter = 0 To ConfigParam.SrNo - 1
                                    If pIintCounter = 0 Then
                                        Para1 = Para1 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value, 1, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 1 Then
                                        Para2 = Para2 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para2).Value, 2, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 2 Then
                                        Para3 = Para3 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para3).Value, 3, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 3 Then
                                        Para4 = Para4 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para4).Value, 4, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 4 Then
                                        Para5 = Para5 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para5).Value, 5, , tmptestItmGrp) & "'"
                                    End If
                                Next


                                ' The raw cell text and an empty string are appended to each
                                ' fragment. Example for a row with Para1 "Red" and one slot whose
                                ' code is C: Para1 becomes (Para1 not in ('Red','@#@#@#C','Red',''
                                ' while an empty Para2 adds ,'',''.
                                Para1 = Para1 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value & "", "'", "''") & "',''"
                                Para2 = Para2 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para2).Value & "", "'", "''") & "',''"
                                Para3 = Para3 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para3).Value & "", "'", "''") & "',''"
                                Para4 = Para4 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para4).Value & "", "'", "''") & "',''"
                                Para5 = Para5 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para5).Value & "", "'", "''") & "',''"

                                ' If Para1 is still Nothing after these appends, every fragment
                                ' starts again from an empty-string entry with its column prefix.
                                If Para1 = Nothing Then
                                    Para1 = "(Para1 not in (''"
                                    Para2 = " or Para2 not in (''"
                                    Para3 = " or Para3 not in (''"
                                    Para4 = " or Para4 not in (''"
                                    Para5 = " or Para5 not in (''"

                                End If
                            Next

                            Dim ParaAll As String
                            ' The fragments are joined, closed and wrapped in parentheses to form
                            ' one filter expression for the adjust list. Para2 to Para5 are also
                            ' passed on separately.
                            ParaAll = Para1 & Para2 & Para3 & Para4 & Para5 & " )"
                            ParaAll = "( " & ParaAll & " )"

                            ' The adjust list is filled for the current row's item, unit, material
                            ' centre and first bin. It is limited to the number of parameters set
                            ' in the configuration and uses the voucher date and ModVchCode. The
                            ' row number passed is one-based.
                            LoadAdjustParameter(RefListParaAdjust, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, ConfInventoryVij.udtInvParameterDet.NumberofParameter, ModVchCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MainUnitName, ParaAll, Para2, Para3, Para4, Para5, vchData.VchDate, , vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin, KpGridW1.Grid.CurrentCell.RowIndex + 1)

                            ' The search box is placed over the current cell, and the list opens
                            ' full-width just below it, 5 pixels down.
                            txtParaAdjust.Text = ""
                            txtParaAdjust.SelectionStart = 1
                            txtParaAdjust.Visible = True
                            txtParaAdjust.Size = KpGridW1.Grid.CurrentCell.Size
                            txtParaAdjust.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                            txtParaAdjust.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                            txtParaAdjust.Focus()

                            RefListParaAdjust.Left = KpGridW1.Left
                            RefListParaAdjust.Top = txtParaAdjust.Top + txtParaAdjust.Height + 5
                            RefListParaAdjust.Visible = True
                            RefListParaAdjust.Width = KpGridW1.Width

                            txtParaAdjust.Visible = True
                            txtParaAdjust.Focus()
                            txtParaAdjust.SelectionStart = 1
                            ' A space followed by a backspace leaves the box empty but passes
                            ' through its text-change handling, so the list can fill before the
                            ' user types.
                            SendKeys.Send(" ")
                            SendKeys.Send("{backspace}")

                            Exit Sub
                        End If
                    ElseIf (Itm_Srno.ParameterDet And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible) AndAlso
                       (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Value = Nothing) Then
                        ' The BCN variant runs when the item has parameters, the row's BCN cell is
                        ' visible and the cell is still empty.
                        Dim Para1 As String
                        Dim Para2 As String
                        Dim Para3 As String
                        Dim Para4 As String
                        Dim Para5 As String
                        Dim BCN As String


                        ' Only Enter on the BCN column itself starts the build. Each non-empty row
                        ' restarts the fragments from an empty-string entry.
                        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN Then
                            For Each row1 As DataGridViewRow In KpGridW1.Grid.Rows
                                If KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value = vbNullString Then
                                    Exit For
                                Else
                                    Para1 = "(Para1 not in (''"
                                    Para2 = " or Para2 not in (''"
                                    Para3 = " or Para3 not in (''"
                                    Para4 = " or Para4 not in (''"
                                    Para5 = " or Para5 not in (''"
                                    BCN = " or BCN not in (''"
                                End If
                                tmptestItmGrp = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)

                                Dim pIintCounter As Integer

                                ' The row's BCN value is added both to the existing BCN list and
                                ' as a new BCN not in clause. The parameter-code loop below
                                ' mirrors the one above.
                                BCN = BCN & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_BCN).Value & "", "'", "''") & "'"
                                BCN = BCN & " or BCN not in ('" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_BCN).Value & "", "'", "''") & "'"


                                For pIintCounter = 0 To ConfigParam.SrNo - 1
                                    If pIintCounter = 0 Then
                                        Para1 = Para1 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value, 1, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 1 Then
                                        Para2 = Para2 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para2).Value, 2, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 2 Then
                                        Para3 = Para3 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para3).Value, 3, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 3 Then
                                        Para4 = Para4 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para4).Value, 4, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 4 Then
                                        Para5 = Para5 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para5).Value, 5, , tmptestItmGrp) & "'"
                                    End If
                                Next

                            Next

                            Dim ParaAll As String
                            ' The BCN fragment is joined after the five parameter fragments, and
                            ' the whole filter is wrapped in parentheses.
                            ParaAll = Para1 & Para2 & Para3 & Para4 & Para5 & BCN & " )"
                            ParaAll = "( " & ParaAll & " )"
                            ' The BCN loader also receives the grid-column tags of the adjust list
                            ' (search, BCN, five parameters, MRP), so it knows where to put each
                            ' value.
                            LoadAdjustParameter_BCN(RefListParaAdjust, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, ConfInventoryVij.udtInvParameterDet.NumberofParameter, ModVchCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MainUnitName, ParaAll, Para2, Para3, Para4, Para5, vchData.VchDate, False, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin, KpGridW1.Grid.CurrentCell.RowIndex + 1, 9, 0, ParaTag_Search, ParaTag_BCN, ParaTag_Par1, ParaTag_Par2, ParaTag_Par3, ParaTag_Par4, ParaTag_Par5, ParaTag_MRP)

                            txtParaAdjust.Text = ""
                            txtParaAdjust.SelectionStart = 1
                            txtParaAdjust.Visible = True
                            txtParaAdjust.Size = KpGridW1.Grid.CurrentCell.Size
                            txtParaAdjust.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                            txtParaAdjust.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                            txtParaAdjust.Focus()

                            RefListParaAdjust.Left = KpGridW1.Left
                            RefListParaAdjust.Top = txtParaAdjust.Top + txtParaAdjust.Height + 5
                            RefListParaAdjust.Visible = True
                            RefListParaAdjust.Width = KpGridW1.Width

                            txtParaAdjust.Visible = True
                            txtParaAdjust.Focus()
                            txtParaAdjust.SelectionStart = 1
                            SendKeys.Send(" ")
                            SendKeys.Send("{backspace}")

                            Exit Sub
                        End If
                    End If
                End If

                ' Enter on these columns hands the current row and column to a dedicated helper
                ' for the column. The checks are not exclusive, so the steps that follow still run
                ' afterwards.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC AndAlso e.KeyCode = Keys.Enter Then
                    EnterKeyGrdTag_MC(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex)
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU AndAlso e.KeyCode = Keys.Enter Then
                    EnterKeyGrdTag_ListPriceMU(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex)
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit AndAlso e.KeyCode = Keys.Enter Then
                    EnterKeyGrdTag_NetPriceAllUnit(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex)
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty AndAlso e.KeyCode = Keys.Enter Then
                    EnterKeyGrdTag_AltQty(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex)
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty AndAlso e.KeyCode = Keys.Enter Then
                    EnterKeyGrdTag_SubQty(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex)
                End If

                ' While the second material-centre box is hidden, it mirrors the first one
                ' whenever the cursor is on Qty. The bin rows below read it.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty AndAlso txtMatCent2.Visible = False Then
                    txtMatCent2.TextBox1.Text = txtMatCent.TextBox1.Text
                End If

                ' When bins are disabled, each grid row still needs one VchBinItem record in the
                ' temporary table. GridSrNo is the one-based row number.
                If ConfInventoryVij.EnableBin = False AndAlso KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                    Dim rstVchBinItemDetails As ADODB.Recordset
                    rstVchBinItemDetails = New ADODB.Recordset
                    rstVchBinItemDetails = C_EQ.RunTmpSqlQueryReturn("Select * from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ")
                    ' A record is written only when none exists for this row, so entering Qty
                    ' again does not add duplicates.
                    If rstVchBinItemDetails.RecordCount = 0 Then
                        C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ")
                        ' The inserted record holds the row's item and material centre, two bin
                        ' codes, three quantities that each include their free quantity, and the
                        ' net amount three times, followed by two zeros.
                        If InventryVchtype = Enum_Voucher.Stock_Transfer Then
                            If txtMatCent2.Visible = False Then
                                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & "  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                            Else
                                ' For a stock transfer with the second centre shown, the row's
                                ' material centre is first replaced by the one typed in that box.
                                ' The second bin code is taken from vchData.Party.
                                vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11)
                                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & "  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                            End If
                        Else
                            ' For the other voucher types, the second bin code comes from the
                            ' default bin of the second material centre when it is shown, and from
                            ' the row's own centre otherwise.
                            If txtMatCent2.Visible = False Then
                                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & "  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                            Else
                                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & "  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11)) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")

                            End If
                        End If

                    End If
                End If

                ' Enter on the Unit column is handled as a blocking step: the async flag is held
                ' while EnterKeyGrdTag_Unit runs, then the handler exits.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit AndAlso e.KeyCode = Keys.Enter Then
                    WaitAsyncEnterResponse = True
                    EnterKeyGrdTag_Unit()
                    KpGridW1.Focus()
                    WaitAsyncEnterResponse = False
                    Exit Sub
                End If

                ' This second parameter-list path builds its filter from predefined codes or plain
                ' text, depending on each slot's predefine flag in ConfigParam.
                If ConfInventoryVij.udtInvParameterDet.DisableDropDownList = False AndAlso
                   (InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.DeliveryOrder Or InventryVchtype = Enum_Voucher.Sales_Order Or
                    InventryVchtype = Enum_Voucher.Purchase_Challan Or InventryVchtype = Enum_Voucher.Purchase_Order) AndAlso (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5) AndAlso e.KeyCode = Keys.Enter Then


                    ' The plain parameter list is used when Para1 is empty and the BCN cell is
                    ' hidden. The BCN list follows in the ElseIf below.
                    If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1) AndAlso Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para1).Value) = 0 AndAlso
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = False AndAlso KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = False Then

                        Dim Para1 As String
                        Dim Para2 As String
                        Dim Para3 As String
                        Dim Para4 As String
                        Dim Para5 As String
                        Dim ParaAll As String

                        ' The fragments start from fixed -99999 entries. If the first row already
                        ' has an empty Para1, the loop exits at once and these seeds are all that
                        ' goes into the filter.
                        Para1 = "'-99999','-99999'"
                        Para2 = "'-99999','-99999'"
                        Para3 = "'-99999','-99999'"
                        Para4 = "'-99999','-99999'"
                        Para5 = "'-99999','-99999'"

                        Para1 = "(Para1 not in ('-99999','-99999')"
                        Para2 = " or Para2 not in ('-99999','-99999')"
                        Para3 = " or Para3 not in ('-99999','-99999')"
                        Para4 = " or Para4 not in ('-99999','-99999')"
                        Para5 = " or Para5 not in ('-99999','-99999'))"



                        ' ParaAll built here is replaced after the loop, so only the seeded
                        ' fragments, rebuilt at the end, reach the loader.
                        ParaAll = Para1 & Para2 & Para3 & Para4 & Para5

                        ParaAll = "( " & ParaAll & " )"


                        ' The scan stops at the first row with an empty Para1. Each fragment is
                        ' restarted for every non-empty row.
                        For Each row1 As DataGridViewRow In KpGridW1.Grid.Rows
                            If KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value = vbNullString Then
                                Exit For
                            Else
                                Para1 = "(Para1 not in ('"
                                Para2 = " or Para2 not in ('"
                                Para3 = " or Para3 not in ('"
                                Para4 = " or Para4 not in ('"
                                Para5 = " or Para5 not in ('"


                                ' The parameter configuration is reloaded for the group held in
                                ' tmptestItmGrp. Its Predefine flags decide per slot whether the
                                ' code or the raw text is excluded.
                                ConfigParam = C_Config.LoadConfigParameter(tmptestItmGrp)

                                Dim pIintCounter As Integer

                                For pIintCounter = 0 To ConfigParam.SrNo - 1
                                    ' In each slot the second assignment replaces the first, so
                                    ' the fragment holds only this row's value. It is the prefixed
                                    ' master code when the slot is predefined, and the quoted text
                                    ' when it is not.
                                    If pIintCounter = 0 AndAlso ConfigParam.Predefine1 = 1 Then
                                        Para1 = Para1 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value, 1, , tmptestItmGrp) & "'"
                                        Para1 = "(Para1 not in ('@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value, 1, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 1 AndAlso ConfigParam.Predefine2 = 1 Then
                                        Para2 = Para2 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para2).Value, 2, , tmptestItmGrp) & "'"
                                        Para2 = " or Para2 not in ('@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para2).Value, 2, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 2 AndAlso ConfigParam.Predefine3 = 1 Then
                                        Para3 = Para3 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para3).Value, 3, , tmptestItmGrp) & "'"
                                        Para3 = " or Para3 not in ('@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para3).Value, 3, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 3 AndAlso ConfigParam.Predefine4 = 1 Then
                                        Para4 = Para4 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para4).Value, 4, , tmptestItmGrp) & "'"
                                        Para4 = " or Para4 not in ('@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para4).Value, 4, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 4 AndAlso ConfigParam.Predefine5 = 1 Then
                                        Para5 = Para5 & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para5).Value, 5, , tmptestItmGrp) & "'"
                                        Para5 = " or Para5 not in ('@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para5).Value, 5, , tmptestItmGrp) & "'"

                                    ElseIf pIintCounter = 0 Then
                                        Para1 = Para1 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value & "", "'", "''") & "'"
                                        Para1 = "(Para1 not in ('" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value & "", "'", "''") & "'"
                                    ElseIf pIintCounter = 1 Then
                                        Para2 = Para2 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para2).Value & "", "'", "''") & "'"
                                        Para2 = " or Para2 not in ('" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para2).Value & "", "'", "''") & "'"
                                    ElseIf pIintCounter = 2 Then
                                        Para3 = Para3 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para3).Value & "", "'", "''") & "'"
                                        Para3 = " or Para3 not in ('" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para3).Value & "", "'", "''") & "'"
                                    ElseIf pIintCounter = 3 Then
                                        Para4 = Para4 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para4).Value & "", "'", "''") & "'"
                                        Para4 = " or Para4 not in ('" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para4).Value & "", "'", "''") & "'"
                                    ElseIf pIintCounter = 4 Then
                                        Para5 = Para5 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para5).Value & "", "'", "''") & "'"
                                        Para5 = " or Para5 not in ('" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para5).Value & "", "'", "''") & "'"
                                    End If
                                Next

                                ' The raw text and an empty-string entry are appended to every
                                ' fragment, whether or not the slot is predefined.
                                Para1 = Para1 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para1).Value & "", "'", "''") & "',''"
                                Para2 = Para2 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para2).Value & "", "'", "''") & "',''"
                                Para3 = Para3 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para3).Value & "", "'", "''") & "',''"
                                Para4 = Para4 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para4).Value & "", "'", "''") & "',''"
                                Para5 = Para5 & ",'" & Replace(KpGridW1.Grid.Rows(row1.Index).Cells(GrdTag_Para5).Value & "", "'", "''") & "',''"
                                If Para1 = Nothing Then
                                    Para1 = "(Para1 not in (''"
                                    Para2 = " or Para2 not in (''"
                                    Para3 = " or Para3 not in (''"
                                    Para4 = " or Para4 not in (''"
                                    Para5 = " or Para5 not in (''"

                                End If
                            End If
                        Next
                        ' The final filter reflects the last non-empty row scanned, because each
                        ' pass restarts the fragments.
                        ParaAll = Para1 & Para2 & Para3 & Para4 & Para5 & " )"
                        ParaAll = "( " & ParaAll & " )"

                        ' The same loader as the first path is used, with the rebuilt filter and
                        ' the separate fragments.
                        LoadAdjustParameter(RefListParaAdjust, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, ConfInventoryVij.udtInvParameterDet.NumberofParameter, ModVchCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MainUnitName, ParaAll, Para2, Para3, Para4, Para5, vchData.VchDate, , vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin, KpGridW1.Grid.CurrentCell.RowIndex + 1)

                        txtParaAdjust.Text = ""
                        txtParaAdjust.SelectionStart = 1
                        txtParaAdjust.Visible = True
                        txtParaAdjust.Size = KpGridW1.Grid.CurrentCell.Size
                        txtParaAdjust.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaAdjust.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaAdjust.Focus()

                        RefListParaAdjust.Left = KpGridW1.Left
                        RefListParaAdjust.Top = txtParaAdjust.Top + txtParaAdjust.Height + 5
                        RefListParaAdjust.Visible = True
                        RefListParaAdjust.Width = KpGridW1.Width

                        txtParaAdjust.Visible = True
                        txtParaAdjust.Focus()
                        txtParaAdjust.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")

                    ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN) AndAlso
                        Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Value) = 0 AndAlso
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = True AndAlso
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible = True Then

                        ' The BCN path is taken when the current column is BCN, the cell is empty
                        ' and the BCN column is visible. Fragments are named per parameter plus
                        ' BCN.
                        Dim para_Grp_Code As String
                        Dim para2_Grp_Code As String
                        Dim para3_Grp_Code As String
                        Dim para4_Grp_Code As String
                        Dim para5_Grp_Code As String
                        Dim BCN_Grp_Code As String
                        Dim para_All_Grp_Code As String

                        para2_Grp_Code = "'-99999','-99999'"
                        para3_Grp_Code = "'-99999','-99999'"
                        para4_Grp_Code = "'-99999','-99999'"
                        para5_Grp_Code = "'-99999','-99999'"

                        ' The fixed seeds apply only if the first row's Para1 is empty. The final
                        ' string is rebuilt after the loop from whatever the fragments hold.
                        para_Grp_Code = "(Para1 not in ('-99999','-99999')"
                        para2_Grp_Code = " or Para2 not in ('-99999','-99999')"
                        para3_Grp_Code = " or Para3 not in ('-99999','-99999')"
                        para4_Grp_Code = " or Para4 not in ('-99999','-99999')"
                        para5_Grp_Code = " or Para5 not in ('-99999','-99999')"
                        BCN_Grp_Code = " or BCN not in ('-99999','-99999'))"

                        para_All_Grp_Code = para_Grp_Code & para2_Grp_Code & para3_Grp_Code & para4_Grp_Code & para5_Grp_Code & BCN_Grp_Code

                        para_All_Grp_Code = "( " & para_All_Grp_Code & " )"


                        ' For each non-empty row every fragment, BCN included, is restarted, and
                        ' the item group is resolved again from the current row's item.
                        For Each RowGrp_Code As DataGridViewRow In KpGridW1.Grid.Rows
                            If KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para1).Value = vbNullString Then
                                Exit For
                            Else

                                para_Grp_Code = "(Para1 not in ('"
                                para2_Grp_Code = " or Para2 not in ('"
                                para3_Grp_Code = " or Para3 not in ('"
                                para4_Grp_Code = " or Para4 not in ('"
                                para5_Grp_Code = " or Para5 not in ('"
                                BCN_Grp_Code = " or BCN not in ('"

                                tmptestItmGrp = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)

                                ' The second BCN assignment overwrites the first, leaving a clause
                                ' with only this row's BCN.
                                BCN_Grp_Code = BCN_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_BCN).Value & "", "'", "''") & "'"
                                BCN_Grp_Code = " or BCN not in ('" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_BCN).Value & "", "'", "''") & "'"

                                Dim pIintCounter As Integer

                                For pIintCounter = 0 To ConfigParam.SrNo - 1
                                    If pIintCounter = 0 AndAlso ConfigParam.Predefine1 = 1 Then
                                        para_Grp_Code = para_Grp_Code & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para1).Value, 1, , tmptestItmGrp) & "'"
                                        para_Grp_Code = "(Para1 not in ('@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para1).Value, 1, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 1 AndAlso ConfigParam.Predefine2 = 1 Then
                                        para2_Grp_Code = para2_Grp_Code & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para2).Value, 2, , tmptestItmGrp) & "'"
                                        para2_Grp_Code = " or Para2 not in ('@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para2).Value, 2, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 2 AndAlso ConfigParam.Predefine3 = 1 Then
                                        para3_Grp_Code = para3_Grp_Code & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para3).Value, 3, , tmptestItmGrp) & "'"
                                        para3_Grp_Code = " or Para3 not in ('@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para3).Value, 3, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 3 AndAlso ConfigParam.Predefine4 = 1 Then
                                        para4_Grp_Code = para4_Grp_Code & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para4).Value, 4, , tmptestItmGrp) & "'"
                                        para4_Grp_Code = " or Para4 not in ('@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para4).Value, 4, , tmptestItmGrp) & "'"
                                    ElseIf pIintCounter = 4 AndAlso ConfigParam.Predefine5 = 1 Then
                                        para5_Grp_Code = para5_Grp_Code & ",'@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para5).Value, 5, , tmptestItmGrp) & "'"
                                        para5_Grp_Code = " or Para5 not in ('@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para5).Value, 5, , tmptestItmGrp) & "'"

                                    ElseIf pIintCounter = 0 Then
                                        para_Grp_Code = para_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para1).Value & "", "'", "''") & "'"
                                        para_Grp_Code = "(Para1 not in ('" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para1).Value & "", "'", "''") & "'"
                                    ElseIf pIintCounter = 1 Then
                                        para2_Grp_Code = para2_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para2).Value & "", "'", "''") & "'"
                                        para2_Grp_Code = " or Para2 not in ('" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para2).Value & "", "'", "''") & "'"
                                    ElseIf pIintCounter = 2 Then
                                        para3_Grp_Code = para3_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para3).Value & "", "'", "''") & "'"
                                        para3_Grp_Code = " or Para3 not in ('" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para3).Value & "", "'", "''") & "'"
                                    ElseIf pIintCounter = 3 Then
                                        para4_Grp_Code = para4_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para4).Value & "", "'", "''") & "'"
                                        para4_Grp_Code = " or Para4 not in ('" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para4).Value & "", "'", "''") & "'"
                                    ElseIf pIintCounter = 4 Then
                                        para5_Grp_Code = para5_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para5).Value & "", "'", "''") & "'"
                                        para5_Grp_Code = " or Para5 not in ('" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para5).Value & "", "'", "''") & "'"
                                    End If
                                Next
                                para_Grp_Code = para_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para1).Value & "", "'", "''") & "',''"
                                para2_Grp_Code = para2_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para2).Value & "", "'", "''") & "',''"
                                para3_Grp_Code = para3_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para3).Value & "", "'", "''") & "',''"
                                para4_Grp_Code = para4_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para4).Value & "", "'", "''") & "',''"
                                para5_Grp_Code = para5_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_Para5).Value & "", "'", "''") & "',''"
                                BCN_Grp_Code = BCN_Grp_Code & ",'" & Replace(KpGridW1.Grid.Rows(RowGrp_Code.Index).Cells(GrdTag_BCN).Value & "", "'", "''") & "',''"

                                ' para1 is joined to the rest with And. Each later fragment gets
                                ' an extra empty entry and a closing parenthesis.
                                para_All_Grp_Code = para_Grp_Code & " And " & para2_Grp_Code & ",'')" & para3_Grp_Code & ",'')" & para4_Grp_Code & ",'')" & para5_Grp_Code & ",'')" & BCN_Grp_Code & ",'')" & ",'')"


                            End If
                        Next
                        ' The filter is built again after the loop, from the last row's fragments
                        ' or, when no row qualified, from the seeds.
                        para_All_Grp_Code = para_Grp_Code & " And " & para2_Grp_Code & ",'')" & para3_Grp_Code & ",'')" & para4_Grp_Code & ",'')" & para5_Grp_Code & ",'')" & BCN_Grp_Code & ",'')" & ",'')"

                        para_All_Grp_Code = "( " & para_All_Grp_Code & " )"

                        ' para2 to para5 are passed separately to the loader along with the
                        ' combined filter.
                        LoadAdjustParameter(RefListParaAdjust, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, ConfInventoryVij.udtInvParameterDet.NumberofParameter, ModVchCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MainUnitName, para_All_Grp_Code, para2_Grp_Code, para3_Grp_Code, para4_Grp_Code, para5_Grp_Code, vchData.VchDate, , vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, vchData.GridInfo(Me.KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin, KpGridW1.Grid.CurrentCell.RowIndex + 1)

                        txtParaAdjust.Text = ""
                        txtParaAdjust.SelectionStart = 1
                        txtParaAdjust.Visible = True
                        txtParaAdjust.Size = KpGridW1.Grid.CurrentCell.Size
                        txtParaAdjust.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaAdjust.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaAdjust.Focus()

                        RefListParaAdjust.Left = KpGridW1.Left
                        RefListParaAdjust.Top = txtParaAdjust.Top + txtParaAdjust.Height + 5
                        RefListParaAdjust.Visible = True
                        RefListParaAdjust.Width = KpGridW1.Width

                        txtParaAdjust.Visible = True
                        txtParaAdjust.Focus()
                        txtParaAdjust.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")

                        Exit Sub
                    End If
                End If

                ' On the Unit column the parameter settings for the row's item group are prepared.
                ' The parameter steps below read them on later key presses.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit AndAlso KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit Then
                    If vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode > 0 Then tmptestItmGrp = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode)

                    ' When no group has been resolved (still 0), the settings are not touched and
                    ' control jumps past them.
                    If tmptestItmGrp = Nothing Then GoTo Testlp

                    Dim objGroupDet As New udtMasterItemGrp


                    ' A group whose ParameterConfigType is 0 falls back to group code -1 for the
                    ' list and the configuration.
                    objGroupDet.ParameterConfigType = MasterConfig.LoadItemGrpMaster(tmptestItmGrp).ParameterConfigType
                    If objGroupDet.ParameterConfigType = 0 Then
                        tmptestItmGrp = -1
                    End If

                    ' The predefined-parameter list gets the group code from which it loads its
                    ' entries.
                    txtParaPredifine.ListParameterGrpCode_CodeAllocate = tmptestItmGrp

                    ConfigParam = C_Config.LoadConfigParameter(tmptestItmGrp)

                    ' For config type 1, each slot's setting is stored as its maximum width, the
                    ' separator @@@@@, and its predefine flag. Example: width 10 with flag 1 gives
                    ' 10@@@@@1; splitting on @@@@@ later yields 10 and 1.
                    If objGroupDet.ParameterConfigType = 1 Then
                        ''************** Parameter Setting one grp one paramter.................
                        ''************** Parameter Grp Base Setting
                        Dim para As Integer
                        For para = 0 To ConfigParam.SrNo - 1
                            If para = 0 Then
                                tmpParaSetting(para) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
                            End If
                            If para = 1 Then
                                tmpParaSetting(para) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                            End If
                            If para = 2 Then
                                tmpParaSetting(para) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                            End If
                            If para = 3 Then
                                tmpParaSetting(para) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                            End If
                            If para = 4 Then
                                tmpParaSetting(para) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
                            End If
                        Next
                        ''************** Parameter Setting one grp one paramter.
                    End If
                End If


' Both paths meet here, whether or not the unit settings were refreshed.
Testlp:

                ' For the six listed voucher types, Enter on an empty Para1 cell opens the
                ' predefined-value list, but only when slot 0's predefine flag (the second part of
                ' its setting) is 1.
                If (InventryVchtype = Enum_Voucher.Orderpunch Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.Purchase_Order Or
                    InventryVchtype = Enum_Voucher.SaleReturn_Challan Or InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.Sales_Order) AndAlso
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 AndAlso e.KeyCode = Keys.Enter AndAlso
                    Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para1).Value) = 0 Then

                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(0), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then

                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        ' ListLoadType tells the list which parameter slot to load. The short
                        ' sleep and DoEvents let it refresh before it is shown.
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        ' The space and backspace are sent only when the list already has entries.
                        ' The later slots send them unconditionally.
                        If txtParaPredifine.ListBox1.Items.Count > 0 Then
                            SendKeys.Send(" ")
                            SendKeys.Send("{backspace}")
                        End If
                        Application.DoEvents()

                        Exit Sub
                    End If
                End If
                ' The same steps are repeated for Para2 to Para5, each reading its own slot (1 to
                ' 4) of tmpParaSetting and its own list type.
                If (InventryVchtype = Enum_Voucher.Orderpunch Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.Purchase_Order Or
                    InventryVchtype = Enum_Voucher.SaleReturn_Challan Or InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.Sales_Order) AndAlso
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 AndAlso e.KeyCode = Keys.Enter AndAlso
                    Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para2).Value) = 0 Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(1), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then

                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")

                        Exit Sub
                    End If
                End If

                If (InventryVchtype = Enum_Voucher.Orderpunch Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.Purchase_Order Or
                    InventryVchtype = Enum_Voucher.SaleReturn_Challan Or InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.Sales_Order) AndAlso
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 AndAlso e.KeyCode = Keys.Enter AndAlso
                    Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para3).Value) = 0 Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(2), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then

                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")

                        Exit Sub
                    End If
                End If
                If (InventryVchtype = Enum_Voucher.Orderpunch Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.Purchase_Order Or
                    InventryVchtype = Enum_Voucher.SaleReturn_Challan Or InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.Sales_Order) AndAlso
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 AndAlso e.KeyCode = Keys.Enter AndAlso
                    Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para4).Value) = 0 Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(3), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then

                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()

                        txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()

                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")

                        Exit Sub
                    End If
                End If

                If (InventryVchtype = Enum_Voucher.Orderpunch Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.Purchase_Order Or
                    InventryVchtype = Enum_Voucher.SaleReturn_Challan Or InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.Sales_Order) AndAlso
                    KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 AndAlso e.KeyCode = Keys.Enter AndAlso
                    Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para5).Value) = 0 Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(4), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then

                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()

                        txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()

                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")

                        Exit Sub
                    End If
                End If

                ' Enter on Qty runs the quantity helper with the async flag set. With
                ' zero-quantity validation on, a zero Qty resets Qty and MainQty to 0, shows a
                ' message, and keeps the cursor in place.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty AndAlso e.KeyCode = Keys.Enter Then
                    WaitAsyncEnterResponse = True
                    EnterKeyGrdTag_Qty(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex)
                    If VchSer.ConfigZeroValidation Then
                        If VchSer.udtConfigZeroValid.ZeroItemMainQty AndAlso Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 0
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Qty Should Not Be Zero "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                'sale and sale challan minimum sale price
                If ((InventryVchtype = Enum_Voucher.Sales Or InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.SalseChallan Or
                     InventryVchtype = Enum_Voucher.Sales_Order Or InventryVchtype = Enum_Voucher.DeliveryOrder Or InventryVchtype = Enum_Voucher.Cash_Sales) _
                        AndAlso KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit) And ConfWarningVij.MinimumSalePrice = 1 Then
                    ' Minimum-price check for sales-type vouchers on the net price column. Setting
                    ' 1 asks for confirmation and setting 2 only informs.
                    Dim tmpSaleRateMinimum As Double
                    ' Depending on the setting, the floor is the item's minimum sale price or its
                    ' minimum purchase price, both taken at the voucher date.
                    If ConfWarningVij.TreatPurPriceMSP = False Then
                        tmpSaleRateMinimum = C_MS.GetItemMinimumSalePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                    Else
                        tmpSaleRateMinimum = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                    End If

                    ' Example: a net price of 90 against a floor of 100 shows the warning, with
                    ' the floor formatted to two decimals per main unit.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value < tmpSaleRateMinimum Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Minimum Sale Price !"
                        frmMsgYesNo.lblMsg.Text = "Item  - " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & KPCurrencyFormat(tmpSaleRateMinimum, 2) & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). Would you like to continue ?"
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' The entry is rejected when the dialog leaves YesNoClick at 0 or sets it
                        ' to 27.
                        If YesNoClick = 27 Or YesNoClick = 0 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                ' Setting 2 repeats the check with an OK-only message, and still exits unless
                ' YesNoClick is changed to something other than 0 or 27.
                If ((InventryVchtype = Enum_Voucher.Sales Or InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.SalseChallan Or
                     InventryVchtype = Enum_Voucher.Sales_Order Or InventryVchtype = Enum_Voucher.DeliveryOrder Or InventryVchtype = Enum_Voucher.Cash_Sales) _
                        AndAlso KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit) And ConfWarningVij.MinimumSalePrice = 2 Then
                    Dim tmpSaleRateMinimum As Double
                    If ConfWarningVij.TreatPurPriceMSP = False Then
                        tmpSaleRateMinimum = C_MS.GetItemMinimumSalePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                    Else
                        tmpSaleRateMinimum = C_MS.GetItemMinimumPurchasePrice(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode, vchData.VchDate)
                    End If

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value < tmpSaleRateMinimum Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Minimum Sale Price !"
                        frmMsgOk.lblMsg.Text = "Item  - " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " is being sold less then the minimum sale price (" & KPCurrencyFormat(tmpSaleRateMinimum, 2) & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " ). "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        If YesNoClick = 27 Or YesNoClick = 0 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                End If
                ' These predefined-list checks repeat the earlier ones without any voucher-type
                ' condition, so other voucher types reach them too.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 AndAlso e.KeyCode = Keys.Enter AndAlso Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para1).Value) = 0 Then
                    Dim tmptestParaPre As String()
                    ' Because the column here is Para1, the offset ColumnIndex minus GrdTag_Para1
                    ' is 0, and slot 0 of tmpParaSetting is read.
                    tmptestParaPre = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Para1), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then

                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        If txtParaPredifine.ListBox1.Items.Count > 0 Then
                            SendKeys.Send(" ")
                            SendKeys.Send("{backspace}")
                        End If
                        Application.DoEvents()

                        Exit Sub
                    End If
                End If

                ' Para2 to Para5 follow with fixed slots 1 to 4.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 AndAlso e.KeyCode = Keys.Enter AndAlso Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para2).Value) = 0 Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(1), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")

                        Exit Sub
                    End If
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 AndAlso e.KeyCode = Keys.Enter AndAlso Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para3).Value) = 0 Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(2), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")

                        Exit Sub
                    End If
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 AndAlso e.KeyCode = Keys.Enter AndAlso Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para4).Value) = 0 Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(3), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")

                        Exit Sub
                    End If
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 AndAlso e.KeyCode = Keys.Enter AndAlso Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Para5).Value) = 0 Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(4), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")

                        Exit Sub
                    End If
                End If

                ' F3 or Alt+C on a parameter column whose slot is predefined opens the dialog for
                ' adding a new predefined value.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 AndAlso (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(0), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then
                        Master_F3 = ""
                        ' The dialog receives the item group, the parameter number (1 to 5), the
                        ' slot's maximum width (the first part of its setting) and the form ID.
                        frmParameterPreDefine.ParaMasterGrpCode = tmptestItmGrp

                        frmParameterPreDefine.ParameterSrno = 1
                        tmptestParaPre = Split(tmpParaSetting(0), "@@@@@")
                        frmParameterPreDefine.ParaMaxWidthChr = tmptestParaPre(0)
                        frmParameterPreDefine.FormID = FormID
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        ' The value saved in the dialog is returned through Master_F3 and written
                        ' to the cell, and the shared field is then cleared. A cancelled dialog
                        ' leaves Master_F3 empty, which blanks the cell.
                        KpGridW1.Grid.CurrentCell.Value = Master_F3
                        Master_F3 = ""
                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 AndAlso (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(1), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then
                        Master_F3 = ""

                        frmParameterPreDefine.ParaMasterGrpCode = tmptestItmGrp
                        frmParameterPreDefine.ParameterSrno = 2
                        tmptestParaPre = Split(tmpParaSetting(1), "@@@@@")
                        frmParameterPreDefine.ParaMaxWidthChr = tmptestParaPre(0)
                        frmParameterPreDefine.FormID = FormID
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        KpGridW1.Grid.CurrentCell.Value = Master_F3
                        Master_F3 = ""
                    End If
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 AndAlso (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(2), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then
                        Master_F3 = ""

                        frmParameterPreDefine.ParaMasterGrpCode = tmptestItmGrp
                        frmParameterPreDefine.ParameterSrno = 3
                        tmptestParaPre = Split(tmpParaSetting(2), "@@@@@")
                        frmParameterPreDefine.ParaMaxWidthChr = tmptestParaPre(0)
                        frmParameterPreDefine.FormID = FormID
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        KpGridW1.Grid.CurrentCell.Value = Master_F3
                        Master_F3 = ""
                    End If
                End If

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 AndAlso (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(3), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then

                        Master_F3 = ""

                        frmParameterPreDefine.ParaMasterGrpCode = tmptestItmGrp
                        frmParameterPreDefine.ParameterSrno = 4
                        tmptestParaPre = Split(tmpParaSetting(3), "@@@@@")
                        frmParameterPreDefine.ParaMaxWidthChr = tmptestParaPre(0)
                        frmParameterPreDefine.FormID = FormID
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        KpGridW1.Grid.CurrentCell.Value = Master_F3
                        Master_F3 = ""
                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 AndAlso (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
                    Dim tmptestParaPre As String()
                    tmptestParaPre = Split(tmpParaSetting(4), "@@@@@")
                    If Val(tmptestParaPre(1)) = 1 Then

                        Master_F3 = ""

                        frmParameterPreDefine.ParaMasterGrpCode = tmptestItmGrp
                        frmParameterPreDefine.ParameterSrno = 5
                        tmptestParaPre = Split(tmpParaSetting(4), "@@@@@")
                        frmParameterPreDefine.ParaMaxWidthChr = tmptestParaPre(0)
                        frmParameterPreDefine.FormID = FormID
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        KpGridW1.Grid.CurrentCell.Value = Master_F3
                        Master_F3 = ""
                    End If
                End If

                ' Enter on the after-discount column hands the row to its helper.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AfterDiscount AndAlso e.KeyCode = Keys.Enter Then
                    EnterKeyGrdTag_AfterDiscount(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex)
                End If


                ' Enter on the net amount column recalculates the row through the async amount
                ' update. The completion flags are cleared first and set again once it returns.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt And e.KeyCode = Keys.Enter Then
                    tmptestEnter_ProcessComplete = False
                    CompInfo.EnterKey_NotValid = False
                    ' The key is marked handled so that the code raising the event does not
                    ' process this Enter again.
                    e.Handled = True
                    WaitAsyncEnterResponse = True
                    Update_TagNetAmtAsync()

                    tmptestEnter_ProcessComplete = True
                    ' With zero-amount validation on, a zero net amount is shown as 0 in currency
                    ' format together with a message.
                    If VchSer.udtConfigZeroValid.ZeroItemMainAmount AndAlso Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(0, ConfDefaultInfoVij.CurrencyDecimalPlace)
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Amount Should Not Be Zero "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub

                    End If
                    ' The net-amount step ends the handler, so the navigation block at the end is
                    ' never reached from this column.
                    Exit Sub
                End If

                ' Enter on an empty item-name cell opens the item list, unless POS barcode picking
                ' is active; in that case the barcode box opens instead.
                If VchSer.EnablePOS = False OrElse VchSer.udtPOSSetting.PickBarcode = False Then
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName And e.KeyCode = Keys.Enter Then
                        If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value) = 0 Then
                            ListMasters.TextBox1.Text = ""
                            ListMasters.TextBox1.SelectionStart = 1
                            ListMasters.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                            ListMasters.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                            ListMasters.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                            ' The previous row's item name is given to the list as
                            ' TextGridListName.
                            If KpGridW1.Grid.CurrentCell.RowIndex > 0 Then
                                ListMasters.TextGridListName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ItmName).Value
                            End If
                            ListMasters.Visible = True
                            ListMasters.Focus()
                            ListMasters.TextBox1.Text = ""
                            ListMasters.TextBox1.SelectionStart = 1
                            ' A space and a backspace refresh the list on the first row when it
                            ' already has entries. On later rows the previous name is assigned
                            ' again instead.
                            If ListMasters.LBI.ListBox1.Items.Count > 0 And KpGridW1.Grid.CurrentCell.RowIndex = 0 Then
                                SendKeys.Send(" ")
                                SendKeys.Send("{backspace}")
                            ElseIf KpGridW1.Grid.CurrentCell.RowIndex > 0 Then
                                ListMasters.TextGridListName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ItmName).Value
                            End If
                            Application.DoEvents()
                            tmptestEnter_ProcessComplete = True
                            Application.DoEvents()


                            Exit Sub
                        End If
                    End If
                Else

                    ' With barcode picking on, the barcode box is placed over the empty item-name
                    ' cell and focused. The completion flag stays false only while it is being
                    ' shown.
                    If VchSer.EnablePOS AndAlso VchSer.udtPOSSetting.PickBarcode AndAlso KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName AndAlso e.KeyCode = Keys.Enter AndAlso Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value) = 0 Then


                        tmptestEnter_ProcessComplete = False
                        txtItemBarcode.TextBox1.Text = ""
                        txtItemBarcode.TextBox1.SelectionStart = 1
                        txtItemBarcode.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtItemBarcode.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtItemBarcode.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtItemBarcode.Visible = True
                        txtItemBarcode.Focus()
                        txtItemBarcode.TextBox1.Text = ""
                        txtItemBarcode.TextBox1.SelectionStart = 1
                        tmptestEnter_ProcessComplete = True


                        Exit Sub
                    End If
                End If
                ' F4 on the item-name column with barcode picking on opens the list dialog in mode
                ' 5. The chosen name comes back through Master_AltM.
                If e.KeyCode = Keys.F4 AndAlso KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName AndAlso VchSer.udtPOSSetting.PickBarcode Then
                    frmF4List.F4Id = 5
                    frmF4List.ShowDialog(Me)
                    frmF4List.Dispose()
                    If Master_AltM = "" Then Exit Sub


                    ' The current cell is set to itself again before the name is written, so that
                    ' the value lands in the item-name cell.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
                    ListMasters.TextBox1.Text = Master_AltM
                    KpGridW1.Grid.CurrentCell.Value = Master_AltM

                    KpGridW1.Focus()
                    tmpR1 = KpGridW1.Grid.CurrentRow.Index
                    ' tmpR1 records the row, which F4Setting then completes for the chosen item.
                    F4Setting()
                    Exit Sub
                End If

                ' F10 writes the value held in tmpCalulaterValue into the current numeric cell. It
                ' acts only when that value is above 0 and the column is one of the listed
                ' quantity, price, discount or amount columns, and F10 always ends the handler.
                If e.KeyCode = Keys.F10 Then
                    If Val(tmpCalulaterValue) > 0 And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemMRP Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeMU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Or
                            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeAU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceAU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FreeSU Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceSU Or
                            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DisAmt1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DisAmt2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DisAmt3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DisAmt4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount5 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_DisAmt5 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt) Then
                            ' On Qty, the formatted value goes into txtNumber and the async
                            ' quantity update applies it, rather than writing the cell directly.
                            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                                txtNumber.TextBox1.Text = KPQuantityFormat(tmpCalulaterValue, ConfInventoryVij.QtyDecimal)
                                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                                    WaitAsyncEnterResponse = True
                                    Update_TagQtyAsync()
                                    Application.DoEvents()
                                Else
                                    KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(tmpCalulaterValue, ConfInventoryVij.QtyDecimal)
                                End If
                            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then
                                ' On the net amount column, the cell is set, quantities are worked
                                ' back from the amount by GrdAutuCalculateQty, and the async
                                ' amount update follows.
                                txtNumber.TextBox1.Text = KPQuantityFormat(tmpCalulaterValue, ConfInventoryVij.ItemPriceDecimal)
                                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(tmpCalulaterValue, ConfInventoryVij.ItemPriceDecimal)
                                GrdAutuCalculateQty(KpGridW1.Grid.CurrentRow.Index)
                                WaitAsyncEnterResponse = True
                                Update_TagNetAmtAsync()
                                Application.DoEvents()
                            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                                ' Alternate and sub quantities use their own decimal settings, and
                                ' every other listed column is formatted as currency.
                                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(tmpCalulaterValue, ConfInventoryVij.AltQtyDecimal)
                            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(tmpCalulaterValue, ConfInventoryVij.SubUnitDecimal)
                            Else
                                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(tmpCalulaterValue)
                            End If
                            ' tmpColumn becomes the next visible quantity-type column to the
                            ' right. It stays at the current column when there is none.
                            Dim tmpColumn As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex

                            For si As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(si).Visible = True AndAlso grdTypes(si) = Enum_GridColumnType.QtyField Then
                                    tmpColumn = si
                                    Exit For
                                End If
                            Next

                            ' The edited column is recalculated before the cursor moves.
                            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex, 0)

                            ' When quantity skipping is on, or the column is a free-quantity
                            ' column, the skip popup may open before moving. It is not opened when
                            ' the target column index is 78.
                            If VchSer.SkipItmQty = True OrElse grdTypes(KpGridW1.Grid.CurrentCell.ColumnIndex) = Enum_GridColumnType.FreeField Then
                                e.Handled = True
                                If tmpColumn <> 78 Then
                                    CheckSkipPopForm(tmpColumn)
                                End If
                                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt) Or tmpColumn > GrdTag_NetAmt Then
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColumn)
                                    KpGridW1.Focus()
                                Else
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                                    KpGridW1.Focus()
                                End If
                            End If
                            ' Example: in column 12 with the next quantity column at 15 and the
                            ' net amount at column 20, the cursor moves to column 15. With no
                            ' later quantity column (tmpColumn is 12) it moves to column 0 of the
                            ' next row.
                            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt) Or tmpColumn > GrdTag_NetAmt Then
                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColumn)
                                KpGridW1.Focus()
                            Else
                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                                KpGridW1.Focus()
                            End If
                        End If
                    Exit Sub
                End If
                ' F9 deletes the row through the async helper, reloads data at the current row
                ' index and clears the async flag.
                If e.KeyCode = Keys.F9 Then
                    DeleteGridRowAsync(sender)
                    CvsetLoadDataFromInsertGrid(KpGridW1.Grid.CurrentRow.Index)
                    WaitAsyncEnterResponse = False
                    Exit Sub
                End If


                ' For serial-number items on the listed voucher types, Enter on an empty
                ' serial-number cell opens the list of pending serial numbers.
                If Itm_Srno.SerialNoWise AndAlso KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemSrno AndAlso e.KeyCode = Keys.Enter AndAlso
                  (InventryVchtype = Enum_Voucher.SaleReturn_Challan Or InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.DeliveryOrder Or InventryVchtype = Enum_Voucher.Sales_Order Or
                    InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.Purchase_Challan Or InventryVchtype = Enum_Voucher.GST_ChallanIN Or InventryVchtype = Enum_Voucher.GST_CHALLAN_OUT Or
                    InventryVchtype = Enum_Voucher.Purchase_Order Or InventryVchtype = Enum_Voucher.Orderpunch) AndAlso Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemSrno).Value) = 0 Then

                    ' A serial-numbered row must have a quantity of exactly 1. Any other value
                    ' shows a mismatch message, and the list does not open unless the dialog
                    ' changes YesNoClick away from 0 and 27.
                    If (e.KeyCode = Keys.Enter And (InventryVchtype = Enum_Voucher.SaleReturn_Challan Or InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.DeliveryOrder Or InventryVchtype = Enum_Voucher.Sales_Order Or
                    InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.Purchase_Challan Or InventryVchtype = Enum_Voucher.GST_ChallanIN Or InventryVchtype = Enum_Voucher.GST_CHALLAN_OUT Or
                    InventryVchtype = Enum_Voucher.Purchase_Order Or InventryVchtype = Enum_Voucher.Orderpunch)) AndAlso (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value <> 1) Then

                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Qty of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmName).Value & "  is Mismatched."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        If YesNoClick = 27 Or YesNoClick = 0 Then
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If
                    tmptestEnter_ProcessComplete = True
                    Dim tmpNotInItemSNo As String
                    ' The exclusion list starts with two fixed entries, so the IN list is never
                    ' empty even when nothing has been used yet.
                    tmpNotInItemSNo = "'-99999','-22222'"
                    Dim rstItemSrnoLoad As ADODB.Recordset
                    rstItemSrnoLoad = New ADODB.Recordset

                    Dim Itm_SrnoQueryString As String

                    ''Pending Item Sr No List

                    Itm_SrnoQueryString = "SELECT *  FROM VchItemSerialNumer  where  FormID = '" & FormID & "' and   vchtype = " & vchData.VchType & " and  vchcode = " & vchData.VchCode & " and  bincode = " & C_MS.MasterMC2BinDefCode(vchData.MatCent) & " order by GridSN "
                    ' Serial numbers already saved in the temporary table for this form, voucher
                    ' and default bin are added, with single quotes doubled.
                    rstItemSrnoLoad = C_EQ.RunTmpSqlQueryExecute(Itm_SrnoQueryString)
                    Do While Not rstItemSrnoLoad.EOF
                        tmpNotInItemSNo = tmpNotInItemSNo & ",'" & Replace(rstItemSrnoLoad.Fields("SerialNo").Value & "", "'", "''") & "'"
                        rstItemSrnoLoad.MoveNext()
                    Loop
                    ' Serial numbers already typed in the grid are added as well, up to the first
                    ' row whose serial cell is empty.
                    For Each Itm_SrnoRow As DataGridViewRow In KpGridW1.Grid.Rows
                        If KpGridW1.Grid.Rows(Itm_SrnoRow.Index).Cells(GrdTag_ItemSrno).Value = vbNullString Then
                            Exit For
                        Else
                            tmpNotInItemSNo = tmpNotInItemSNo & ",'" & Replace(KpGridW1.Grid.Rows(Itm_SrnoRow.Index).Cells(GrdTag_ItemSrno).Value & "", "'", "''") & "'"
                        End If
                    Next
                    ' The pending list excludes every number collected above for the row's item,
                    ' material centre and default bin.
                    LoadPendingItemSrNo(RefList, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode, vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode, C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).MatCentCode), tmpNotInItemSNo, False)

                    txtRefList.Text = ""
                    txtRefList.SelectionStart = 1
                    txtRefList.Visible = True
                    txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
                    txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtRefList.Focus()
                    txtRefList.SelectionStart = 1

                    ' The list opens just under the search box, 300 pixels wider than the cell.
                    RefList.Top = txtRefList.Top + txtRefList.Height + 5
                    RefList.Visible = True
                    RefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    RefList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width + 300
                    Exit Sub
                End If

                ' When the cursor is on the item-name column for any key other than F3, the row's
                ' item is loaded again, with prices chosen by voucher type and mode.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName AndAlso Not (e.KeyCode = Keys.F3) Then

                    tmpListItmName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value
                    tmpListItmCode = C_MS.MasterName2Code(tmpListItmName, 6)

                    ' The first matching branch decides. Sales-type challans and orders use the
                    ' sale price mode and pass the material centre. Purchase and return modes use
                    ' the purchase price mode, and job-work modes use the input or output tax
                    ' price lists. If no branch matches, Itm keeps its previous value.
                    If txtMode.TextBox1.Text <> "Purchase Return Challan" AndAlso (InventryVchtype = Enum_Voucher.SaleReturn_Challan Or InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.Delivery_Challan Or InventryVchtype = Enum_Voucher.DeliveryOrder Or InventryVchtype = Enum_Voucher.Sales_Order Or
                    InventryVchtype = Enum_Voucher.Purchase_Challan Or InventryVchtype = Enum_Voucher.Purchase_Order Or InventryVchtype = Enum_Voucher.GST_ChallanIN Or InventryVchtype = Enum_Voucher.GST_CHALLAN_OUT Or InventryVchtype = Enum_Voucher.Orderpunch) Then
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, vchData.VchType, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, , vchData.MatCent)
                    ElseIf txtMode.TextBox1.Text = "Purchase Return Challan" OrElse InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.Purchase_Invoice _
                        OrElse InventryVchtype = Enum_Voucher.SaleReturn_Challan Or InventryVchtype = Enum_Voucher.SaleReturn_Invoice Or InventryVchtype = Enum_Voucher.Orderpunch Or InventryVchtype = Enum_Voucher.Purchase_Order _
                        OrElse InventryVchtype = Enum_Voucher.PURCHASE_ESTIMATE OrElse InventryVchtype = Enum_Voucher.PURCHASE_QUOTATION OrElse InventryVchtype = Enum_Voucher.SALE_ESTIMATE OrElse InventryVchtype = Enum_Voucher.Sales_Quotation Then
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, vchData.VchType, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice)
                    ElseIf InventryVchtype = Enum_Voucher.Sales_Challan And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Sales Return Challan") Then
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, Enum_Voucher.SalseChallan, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice)
                    ElseIf InventryVchtype = Enum_Voucher.Sales_Challan And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, Enum_Voucher.Sales, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice)
                    ElseIf (InventryVchtype = Enum_Voucher.OpeningStock Or InventryVchtype = Enum_Voucher.Delivery_Challan Or InventryVchtype = Enum_Voucher.DeliveryOrder Or InventryVchtype = Enum_Voucher.Sales_Order) And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, Enum_Voucher.Purchase, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice)
                    ElseIf InventryVchtype = Enum_Voucher.Stock_Transfer And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, Enum_Voucher.Purchase, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, , vchData.MatCent)
                    ElseIf (InventryVchtype = Enum_Voucher.Purchase_Challan Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.Stock_Transfer) And (txtMode.TextBox1.Text = "RGP - Returnable Goods" Or txtMode.TextBox1.Text = "NRGP - Non Returnable Goods" Or txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received after Job Work" Or txtMode.TextBox1.Text = "Received for Job Work" And txtType2.TextBox1.Text = "Direct") Then
                        ' Within the returnable and job-work modes, an item is loaded only for
                        ' these two voucher-type checks.
                        If InventryVchtype = Enum_Voucher.StockTransfer_Challan Then
                            Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, Enum_Voucher.Sales, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, , vchData.MatCent)
                        ElseIf InventryVchtype = Enum_Voucher.JOB_RECEIPT_CHALLAN Or InventryVchtype = Enum_Voucher.JOB_SEND_CHALLAN Then
                            Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, Enum_Voucher.Purchase_Challan, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, , vchData.MatCent)
                        End If
                    ElseIf InventryVchtype = Enum_Voucher.Sales_Challan And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Sales Return Challan") Then
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, Enum_Voucher.SalseChallan, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice)
                    ElseIf InventryVchtype = Enum_Voucher.Sales_Challan And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, Enum_Voucher.Purchase, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice)
                    ElseIf (InventryVchtype = Enum_Voucher.OpeningStock Or InventryVchtype = Enum_Voucher.Delivery_Challan Or InventryVchtype = Enum_Voucher.DeliveryOrder Or InventryVchtype = Enum_Voucher.Sales_Order Or InventryVchtype = Enum_Voucher.Sales_Challan) And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, Enum_Voucher.Purchase, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice)
                    ElseIf (InventryVchtype = Enum_Voucher.Stock_Transfer) And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, Enum_Voucher.Purchase, vchData.VchDate, CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, , vchData.MatCent)
                    ElseIf (InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.Sales_Order Or InventryVchtype = Enum_Voucher.DeliveryOrder Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.Purchase_Challan Or InventryVchtype = Enum_Voucher.Purchase_Order Or InventryVchtype = Enum_Voucher.GST_ChallanIN Or InventryVchtype = Enum_Voucher.GST_CHALLAN_OUT) AndAlso (txtMode.TextBox1.Text = "Purchase Return Challan" AndAlso txtType2.TextBox1.Text = "Job Work") Then
                        ' Named arguments are used here because the voucher type and date are left
                        ' out.
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, tmpMultiPriceItemList:=CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), _MPMInput:=ConfInventoryVij.udtInvPriceModeConfigDet.InputTax_MultiPriceList, _WhichPurVchCode:=udtPurchaseVch_Det.PurVchCode, _PickLastPurchase:=udtPurchaseVch_Det.PickLastPurPrice)
                    ElseIf (InventryVchtype = Enum_Voucher.Sales_Challan Or InventryVchtype = Enum_Voucher.Sales_Order Or InventryVchtype = Enum_Voucher.DeliveryOrder Or InventryVchtype = Enum_Voucher.PurchaseReturn_Challan Or InventryVchtype = Enum_Voucher.Purchase_Challan Or InventryVchtype = Enum_Voucher.Purchase_Order Or InventryVchtype = Enum_Voucher.GST_ChallanIN Or InventryVchtype = Enum_Voucher.GST_CHALLAN_OUT) AndAlso (txtMode.TextBox1.Text = "Sales Challan" AndAlso txtType2.TextBox1.Text = "Job Work") Then
                        Itm = NewMasterService.LoadItemInfo_Vch(tmpListItmCode, tmpListItmName, True, vchData.Party, tmpMultiPriceItemList:=CInt(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value), _MPMInput:=ConfInventoryVij.udtInvPriceModeConfigDet.OutputTax_MultiPriceList, _WhichPurVchCode:=udtPurchaseVch_Det.PurVchCode, _PickLastPurchase:=udtPurchaseVch_Det.PickLastPurPrice)

                    End If

                    ' The loaded item information is applied to the grid row, and the stock label
                    ' is made visible.
                    GridColEnter_Item()
                    lblStk.Visible = True
                    Application.DoEvents()
                End If

            End If

            ' The flag that marks an entry as coming from the item list lasts for one key press
            ' only.
            tmpEnterFromListMasters = False

            ' After F3, Alt+C, Enter, Alt+M or Ctrl+M, the zero checks, the skip logic and the
            ' move to the next cell run in that order.
            If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Or
                e.KeyCode = Keys.Enter Or (e.Alt = True And e.KeyCode = Keys.M) Or
                (e.Control = True And e.KeyCode = Keys.M) Then
                ' The zero checks depend on the column: quantity columns check Qty, the net price
                ' column checks price, and the net amount column checks amount. A failing check
                ' shows a message and leaves the cursor in place.
                If VchSer.ConfigZeroValidation Then
                    If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty) Then
                        If VchSer.udtConfigZeroValid.ZeroItemMainQty AndAlso Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Qty Should Not Be Zero "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If

                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetPriceAllUnit Then
                        If VchSer.udtConfigZeroValid.ZeroItemMainPrice AndAlso Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) = 0 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Price Should Not Be Zero "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            tmptestEnter_ProcessComplete = True
                            e.Handled = True
                            KpGridW1.Focus()
                            Exit Sub

                        End If
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NetAmt Then
                        If VchSer.udtConfigZeroValid.ZeroItemMainAmount AndAlso Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(0, ConfDefaultInfoVij.CurrencyDecimalPlace)
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Amount Should Not Be Zero "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Focus()
                            Exit Sub

                        End If
                    End If
                End If
                ' With quantity skipping on, the key is marked handled, and the skip popup and row
                ' settings are updated before the cursor is repositioned. These steps compare
                ' against i and k as they stand at this point.
                If VchSer.SkipItmQty = True Then
                    e.Handled = True
                    If i <> 78 Then
                        CheckSkipPopForm(i)
                    End If
                    If KpGridW1.Grid.CurrentCell.ColumnIndex <> i Then UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex)
                    Application.DoEvents()
                    If KpGridW1.Grid.CurrentCell.ColumnIndex <> i AndAlso (KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt Or i > GrdTag_NetAmt) Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                End If
                ' i starts at the current column and becomes the next visible quantity-type column
                ' to its right. When there is none, the loop leaves k at ColumnCount.
                i = KpGridW1.Grid.CurrentCell.ColumnIndex


                For k = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k).Visible = True AndAlso grdTypes(k) = Enum_GridColumnType.QtyField Then
                        i = k
                        Exit For
                    End If
                Next k
                ' A row whose unit is N.A. goes straight to the net amount column, because no
                ' quantity columns apply to it.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "N.A." And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt)
                    k = GrdTag_NetAmt

                ElseIf k < KpGridW1.Grid.ColumnCount And (KpGridW1.Grid.CurrentCell.ColumnIndex <> i And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_NetAmt Or i > GrdTag_NetAmt) Then
                    ' Example: from column 6 with a visible quantity column at 9, both i and k are
                    ' 9 and the cursor moves there. When i stays at the current column and the
                    ' column is not beyond the net amount, the next row's column 0 is opened.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(k)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If

                Dim tmptestItmSerialTab As Integer
                tmptestItmSerialTab = 0
                ' The tab titled Item Details is located by its text, and the side panel is
                ' refreshed for the grid.
                For tmpH As Integer = 0 To TabControl1.TabCount - 1
                    If TabControl1.TabPages.Item(tmpH).Text = "Item Details" Then
                        tmptestItmSerialTab = tmpH
                        SideWaysSetting(tmptestItmSerialTab, KpGridW1)
                        Exit For
                    End If
                Next


                ' The side panel and the item list are refreshed only when the row holds a
                ' resolved item other than the one the panel last showed.
                If vchData.SideWay_Itemcode <> vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode AndAlso vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode > 0 Then

                    SideWaysSetting(tmptestItmSerialTab, KpGridW1)
                    ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)

                End If
                ' The completion flag is set to mark that the key has been processed, and focus
                ' returns to the grid.
                tmptestEnter_ProcessComplete = True

                KpGridW1.Focus()

            End If
            ' The list's Enter-handling flag is cleared at the end of every non-QC call that
            ' reaches this point, so a later call does not see it still set.
            CompInfo.EnterKey_GridList = False
        End If

    End Sub


End Class
