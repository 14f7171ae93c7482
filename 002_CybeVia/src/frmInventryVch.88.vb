' Handles the Enter key on two columns of the voucher's item grid, keeping each grid row in step
' with its tran2 row, which is matched by SrNo equal to the grid row index and by FormID. On the
' net amount column of qualifying sale-side vouchers, it opens a modal salesman dialog seeded from
' the row, then copies the udtVchItemSalemanDetail fields into the row's salesman cells. On the
' main-unit list price column, it opens a modal price and discount dialog seeded from the current
' row and saves the chosen structure to tran2. It then fills prices and discounts from the
' GlobalConstant.Vch_tmp values, works out the per-unit net prices and saves them to tran2. Both
' paths end with UpdateRowSetting.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp.Fonts

Imports ThoughtWorks.QRCode.Codec
Imports BarcodeLib.Barcode

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on the row at GridRowIndex, which the caller passes ByRef. It shows the salesman
    ''' dialog only when the condition below holds; otherwise it does nothing.
    ''' </summary>
    Private Sub EnterKeyGrdTag_NetAmt(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)

        ' Any error shows its description in a message box, and execution then resumes at the
        ' statement after the one that failed, so the rest of the steps still run.
        On Error GoTo Err_Handler
LbL_Err_Handler:
        ' On a sale-side voucher with salesmen on (Company Features) and a salesman slot's commission at item level, the line's
        ' salesmen: the item salesman dialog, as the consumed grid's net amount opens it, its choice into the line's salesman
        ' cells that UpdateRowSetting writes to tran2.
        Dim SM = GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet
        ' A salesman slot counts only if it is active: slot 1 always counts, slot 2 only when
        ' NumberOfSaleman is at least 2, and slot 3 only when it is 3. For example, with
        ' NumberOfSaleman = 1, CommissionApp1 = "Voucher Level" and CommissionApp2 set to
        ' something else, the test is false and no dialog opens.
        If GlobalConstant.ConfAcctVij.SalesManBroker = True And SM.SMSale = True And (InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3) And (SM.CommissionApp1 <> "Voucher Level" Or (SM.NumberOfSaleman >= 2 And SM.CommissionApp2 <> "Voucher Level") Or (SM.NumberOfSaleman = 3 And SM.CommissionApp3 <> "Voucher Level")) Then
            Dim Row As DataGridViewRow = KpGridW1.Grid.Rows(GridRowIndex)
            ' The party is passed as a code, looked up from the name typed in the party box.
            frmVchItemSalesMan.tmpPartyCode = Module_Variables.MasterName2Code(txtParty.TextBox1.Text, 2)
            ' Appending "" before Val turns an empty or Nothing cell into 0 instead of raising an
            ' error.
            frmVchItemSalesMan.tmpVchMainQty = Val(Row.Cells(GrdTag_MainQty).Value & "") : frmVchItemSalesMan.tmpVchAltQty = Val(Row.Cells(GrdTag_AltQty).Value & "") : frmVchItemSalesMan.tmpVchSubQty = Val(Row.Cells(GrdTag_SubQty).Value & "")
            frmVchItemSalesMan.tmpVchNetAmt = Val(Row.Cells(GrdTag_NetAmt).Value & "") : frmVchItemSalesMan.tmpVchTaxableAmt = Val(Row.Cells(GrdTag_AmtBeforTax).Value & "")
            frmVchItemSalesMan.lblTitle.Text = "Salesman Details (Item : " & Row.Cells(GrdTag_ItmName).Value & ")"
            ' The dialog is modal, so the cells below are written only after it closes, from the
            ' udtVchItemSalemanDetail values.
            frmVchItemSalesMan.ShowDialog(Me)
            frmVchItemSalesMan.Dispose()
            With udtVchItemSalemanDetail
                ' Each of the three slots fills five cells: name, mode, percentage, amount and the
                ' applied flag.
                Row.Cells(GrdTag_Saleman1).Value = .SalesmanName1 : Row.Cells(GrdTag_SalemanMode1).Value = .Mode1 : Row.Cells(GrdTag_SalemanPer1).Value = .Commission1 : Row.Cells(GrdTag_SalemanAmt1).Value = .CommissionAmt1 : Row.Cells(GrdTag_SalemanApplied1).Value = .SpecifySalesman1
                Row.Cells(GrdTag_Saleman2).Value = .SalesmanName2 : Row.Cells(GrdTag_SalemanMode2).Value = .Mode2 : Row.Cells(GrdTag_SalemanPer2).Value = .Commission2 : Row.Cells(GrdTag_SalemanAmt2).Value = .CommissionAmt2 : Row.Cells(GrdTag_SalemanApplied2).Value = .SpecifySalesman2
                Row.Cells(GrdTag_Saleman3).Value = .SalesmanName3 : Row.Cells(GrdTag_SalemanMode3).Value = .Mode3 : Row.Cells(GrdTag_SalemanPer3).Value = .Commission3 : Row.Cells(GrdTag_SalemanAmt3).Value = .CommissionAmt3 : Row.Cells(GrdTag_SalemanApplied3).Value = .SpecifySalesman3
            End With
            UpdateRowSetting(GridRowIndex, GridColIndex, 0)
        End If

        ' Jumps past the handler so that normal completion does not show a message.
        GoTo End_Proc

        '==========================================
Err_Handler:
        MsgBox(Err.Description)
        Resume Next
        '===========================================
End_Proc:
        '===========================================

    End Sub

    ''' <summary>
    ''' Reads and writes the grid's current row and current cell; the passed indexes are not used to
    ''' choose the row.
    ''' </summary>
    Private Sub EnterKeyGrdTag_ListPriceMU(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)

        ' Opens the dialog only when the cursor is in a visible main-unit list price cell, item
        ' discount is on for the series, and all five discount percentage cells are hidden, so
        ' discounts can only be entered through the dialog.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Visible = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU And VchSer.ItmDiscount = True And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Visible = False And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Visible = False Then

            ' Cleared while the dialog is open and set back to True after it closes.
            CompInfo.EnterKey_NotValid = False

            FrmItemPriceDiscount.tmpItemDiscount = True

            FrmItemPriceDiscount.tmpQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpMainQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            FrmItemPriceDiscount.tmpAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            FrmItemPriceDiscount.tmpSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value

            ' The second assignment replaces the first, so the factor sent is AltQty / MainQty;
            ' for example MainQty 2 and AltQty 24 give 12.
            FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpAltConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            ' As with the alternate factor, SubQty / MainQty is the value that is kept.
            FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            FrmItemPriceDiscount.tmpSubConFact = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

            FrmItemPriceDiscount.tmpUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            FrmItemPriceDiscount.tmpMainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            FrmItemPriceDiscount.tmpAltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            FrmItemPriceDiscount.tmpSubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value

            FrmItemPriceDiscount.tmpMRPPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
            FrmItemPriceDiscount.tmpListPrice = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            FrmItemPriceDiscount.tmpDisPer1 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value
            FrmItemPriceDiscount.tmpDisPer2 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value
            FrmItemPriceDiscount.tmpDisPer3 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value
            FrmItemPriceDiscount.tmpDisPer4 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value
            FrmItemPriceDiscount.tmpDisPer5 = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value
            FrmItemPriceDiscount.tmpStructureName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value

            ' Places the dialog 50 pixels below the top of the current cell, measured from the top
            ' of the grid control.
            FrmItemPriceDiscount.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

            FrmItemPriceDiscount.ShowDialog(Me)

            ' The structure name is read back before Dispose, because the form object is released
            ' after that.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisStructure).Value = FrmItemPriceDiscount.tmpStructureName

            ' Doubling single quotes keeps the structure name and FormID valid inside the SQL
            ' string literals.
            tmpQry_vchdata = "UPDATE tran2 " & _
                            "SET ItemDisStrature = '" & Replace(FrmItemPriceDiscount.tmpStructureName & "", "'", "''") & "'    " & _
                            "where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & Replace(FormID, "'", "''") & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Passes the chosen structure and the row index so that the discount accounts are set
            ' up for this line.
            SettingDiscountAccounts(FrmItemPriceDiscount.tmpStructureName, KpGridW1.Grid.CurrentRow.Index)

            FrmItemPriceDiscount.Dispose()

            CompInfo.EnterKey_NotValid = True

            ' Puts the focus back on the grid before the cells are refreshed, then pauses briefly.
            KpGridW1.Focus()

            System.Threading.Thread.Sleep(10)

            ' The all-unit list price is fixed at 2 decimals, while the discount percentages use
            ' the configured discount decimals.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(GlobalConstant.Vch_tmpListPrice, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount1).Value = KPQuantityFormat(GlobalConstant.Vch_tmpDisPer1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount2).Value = KPQuantityFormat(GlobalConstant.Vch_tmpDisPer2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount3).Value = KPQuantityFormat(GlobalConstant.Vch_tmpDisPer3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount4).Value = KPQuantityFormat(GlobalConstant.Vch_tmpDisPer4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount5).Value = KPQuantityFormat(GlobalConstant.Vch_tmpDisPer5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            ' Discount amounts are stored as given, without formatting.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt1).Value = GlobalConstant.Vch_tmpDisAmt1
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt2).Value = GlobalConstant.Vch_tmpDisAmt2
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt3).Value = GlobalConstant.Vch_tmpDisAmt3
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt4).Value = GlobalConstant.Vch_tmpDisAmt4
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_DisAmt5).Value = GlobalConstant.Vch_tmpDisAmt5

            ' Only when this flag is set are the main list price, the after-discount price and the
            ' net amount replaced.
            If GlobalConstant.tmpMainListPrice = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(GlobalConstant.Vch_tmpListPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value = KPCurrencyFormat(GlobalConstant.Vch_tmpDisEffectPrice, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                ' The next line overwrites this one, so the net amount is MainQty times the
                ' effective price; for example 3 × 40.5 gives 121.5, rounded to the currency
                ' decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * GlobalConstant.Vch_tmpDisEffectPrice, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If

        End If

        ' The MainQty line that follows overwrites this result whenever MainQty is positive. Each
        ' guard skips a zero or empty quantity, which leaves that cell's earlier value in place.
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        ' Price per alternate unit: for example a NetAmt of 120 over an AltQty of 120 gives 1,
        ' while 120 over a MainQty of 10 gives 12 per main unit.
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


        ' The invariant culture writes a period as the decimal separator whatever the machine's
        ' locale, so the SQL number literals stay valid. Rows whose MainQty is 0 are not updated.
        tmpQry_vchdata = "UPDATE tran2 " & _
                          "SET  NetPriceMU = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " , " & _
                          "NetPriceAU = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & " , " & _
                          "NetPriceSU = " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value).ToString(System.Globalization.CultureInfo.InvariantCulture) & "  " & _
                          "where SrNo = " & KpGridW1.Grid.CurrentRow.Index & " and MainQty <> 0  and FormID = '" & Replace(FormID, "'", "''") & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' Runs the row refresh last, after both the grid cells and tran2 hold the new prices.
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)

    End Sub

End Class
