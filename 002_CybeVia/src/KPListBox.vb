' Handles key presses in the text part of KPListBox, which pairs TextBox1 with a drop-down
' ListBox1 whose items are fetched a block at a time. Arrow keys move the selection inside the
' items already loaded. At either end of them, or on PageUp and PageDown, the handler turns the
' list type in myListLoadType into a string key wch and calls LoadPrvListItem, LoadNextListItem,
' LoadPageUpListItem or LoadPageDownListItem, using ListBox1's current text as the anchor. Arrows
' on a hidden list, and Backspace in an empty box, move focus to the neighbouring control with
' SendKeys instead. The handler reads state the class keeps between calls: SpaceDown,
' EnterkeyForDllProcess, TextListLocked and mySeries. Keys not consumed along the way are handed
' to hosts through the Text_KeyDown event.
Option Explicit On

Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data.SqlClient
Imports System.DBNull
Imports System.Convert
Imports System.Drawing.Graphics
Imports System.Net.Mail
Imports System.Math

Partial Public Class KPListBox
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Runs for each key down in TextBox1, and the order of its steps matters. It first checks for
    ''' a pending Enter hand-off. It then handles the keys that act on the items already loaded.
    ''' Next it looks up the list type and checks the lock. Last come the keys that fetch new items.
    ''' Each early Exit Sub also keeps the key from reaching the Text_KeyDown event at the bottom,
    ''' so hosts only see keys that fall all the way through.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' A form opens an empty box's list by sending a space and a backspace; Mono delivers both keys down before
        ' their characters, so a backspace while the space is still to come is that step's, not a step back.
        If e.KeyCode = Keys.Space Then SpaceDown = True

        ' Any key other than Enter, F2 included, ends a pending Enter hand-off. VB's And and Or
        ' evaluate both sides here, which does no harm because the tests only read values.
        If ((e.KeyCode <> Keys.Enter) Or (e.KeyCode = Keys.F2)) And EnterkeyForDllProcess = True Then
            EnterkeyForDllProcess = False
            ' The shared CompInfo setting is cleared together with this control's own flag, so the
            ' two end up in the same state.
            CompInfo.EnterKey_GridList = False
        End If

        ' Only Enter can reach this point with the flag still set. It is swallowed: DoEvents first
        ' lets queued messages run, then SuppressKeyPress stops the character and Handled stops
        ' further handling. The key never reaches Text_KeyDown.
        If EnterkeyForDllProcess = True Then
            Application.DoEvents()
            e.SuppressKeyPress = True
            e.Handled = True
            Exit Sub
        End If

        ' Delete clears ListBox1's text and shows the list. The key itself is neither handled nor
        ' suppressed here, so TextBox1 still receives it. Exit Sub keeps Delete out of the paging
        ' code and away from Text_KeyDown.
        If e.KeyCode = Keys.Delete Then
            ListBox1.Visible = True
            ListBox1.Text = ""
            ' The same 142-pixel height test follows every place where the list is shown. A
            ' control shorter than that calls MasterListSetting, and one at least that tall is
            ' left as it is. For example, a Height of 25 triggers the call and a Height of 142
            ' does not.
            If Me.Height < 142 Then
                MasterListSetting()
            End If
            Exit Sub
        End If
        ' Up in a visible list steps the selection back one row and stops. At row 0, or with
        ' nothing selected (SelectedIndex -1), nothing moves here and the key falls through. At
        ' row 0 the code further down then loads the earlier items; at -1 neither test matches, so
        ' Up on an empty visible list loads nothing.
        If e.KeyCode = Keys.Up And ListBox1.Visible = True Then
            If Not ListBox1.SelectedIndex <= 0 Then
                ' Exit Sub after a row move keeps the arrow out of the loading code and away from
                ' Text_KeyDown.
                ListBox1.SelectedIndex = ListBox1.SelectedIndex - 1
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.Up And Not ListBox1.Visible = True Then
            SendKeys.Send("+{TAB}")
            ListBox1.Visible = False
            e.Handled = True
            Exit Sub
        ElseIf e.KeyCode = Keys.Back And TextBox1.Text = "" And Not SpaceDown Then
            ListBox1.Items.Clear()
            ' DoEvents pumps pending messages so the cleared list is processed before the
            ' Shift+Tab is queued. The second DoEvents below lets the queued keystroke run before
            ' the handler returns.
            Application.DoEvents()
            SendKeys.Send("+{TAB}")
            ListBox1.Visible = False
            e.Handled = True
            e.SuppressKeyPress = True
            e.Handled = True
            Application.DoEvents()
            Exit Sub
        End If

        ' Down in a visible list steps forward one row unless it is already on the last one.
        ' Example: with 5 items and row 4 selected, 4 >= 4 holds, so nothing moves and the key
        ' falls through to the next-items load below. An empty list has SelectedIndex -1 and Count
        ' - 1 equal to -1, so it falls through the same way.
        If e.KeyCode = Keys.Down And ListBox1.Visible = True Then
            If Not ListBox1.SelectedIndex >= ListBox1.Items.Count - 1 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex + 1
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.Down And Not ListBox1.Visible = True Then
            ListBox1.Visible = False
            SendKeys.Send("{TAB}")
            e.Handled = True
            Application.DoEvents()
            Exit Sub
        End If
        ' wch is the string key the loaders receive for the current list type. Each test compares
        ' against myListLoadType, and a later match would overwrite an earlier one. If no test
        ' matches, wch stays empty and is still passed on to the loaders below.
        Dim wch As String = ""
        If myListLoadType = ListLoadType.CountryCompany Then wch = "Country"
        If myListLoadType = ListLoadType.StateCompany Then wch = "State"
        If myListLoadType = ListLoadType.PrintFormatPurchase Then wch = "PrintFormatPurchase"
        If myListLoadType = ListLoadType.PrintFormatStockTransfer Then wch = "PrintFormatStockTransfer"
        If myListLoadType = ListLoadType.PrintFormatProduction Then wch = "PrintFormatProduction"
        If myListLoadType = ListLoadType.PrintFormatSale Then wch = "PrintFormatSale"
        If myListLoadType = ListLoadType.PrintFormatPurchaseReturn Then wch = "PrintFormatPurchaseReturn"
        If myListLoadType = ListLoadType.PrintFormatSaleReturn Then wch = "PrintFormatSaleReturn"
        If myListLoadType = ListLoadType.PrintFormatMaterialReceipt Then wch = "PrintFormatMaterialReceipt"
        If myListLoadType = ListLoadType.PrintFormatUnassemble Then wch = "PrintFormatUnassemble"
        If myListLoadType = ListLoadType.PrintFormatStaockJournal Then wch = "PrintFormatStaockJournal"
        If myListLoadType = ListLoadType.PrintFormatMaterialIssue Then wch = "PrintFormatMaterialIssue"
        If myListLoadType = ListLoadType.PrintFormatSaleOrder Then wch = "PrintFormatSaleOrder"
        If myListLoadType = ListLoadType.PrintFormatPurchaseOrder Then wch = "PrintFormatPurchaseOrder"
        If myListLoadType = ListLoadType.PrintFormatReceipt Then wch = "PrintFormatReceipt"
        If myListLoadType = ListLoadType.PrintFormatDrNote Then wch = "PrintFormatDrNote"
        If myListLoadType = ListLoadType.PrintFormatCrNote Then wch = "PrintFormatCrNote"
        If myListLoadType = ListLoadType.PrintFormatPurchaseQuotation Then wch = "PrintFormatPurchaseQuotation"
        If myListLoadType = ListLoadType.PrintFormatGatePassIN Then wch = "PrintFormatGatePassIN"
        If myListLoadType = ListLoadType.PrintFormatIndent Then wch = "PrintFormatIndent"
        If myListLoadType = ListLoadType.PrintFormatPurchaseRequisition Then wch = "PrintFormatPurchaseRequisition"
        If myListLoadType = ListLoadType.PrintFormatPackingList Then wch = "PrintFormatPackingList"
        If myListLoadType = ListLoadType.PrintFormatPStk_Verification Then wch = "PrintFormatPStk_Verification"
        If myListLoadType = ListLoadType.PrintFormatContra Then wch = "PrintFormatContra"
        If myListLoadType = ListLoadType.PrintFormatJOURNAL Then wch = "PrintFormatJOURNAL"
        If myListLoadType = ListLoadType.PrintFormatPayment Then wch = "PrintFormatPayment"
        If myListLoadType = ListLoadType.PrintFormatSaleQuotation Then wch = "PrintFormatSaleQuotation"
        If myListLoadType = ListLoadType.PrintFormatGatePassOut Then wch = "PrintFormatGatePassOut"
        If myListLoadType = ListLoadType.PrintFormatWorkOrder Then wch = "PrintFormatWorkOrder"
        If myListLoadType = ListLoadType.PrintFormatQCMaterialIn Then wch = "PrintFormatQCMaterialIn"
        If myListLoadType = ListLoadType.PrintFormatQCMaterialOut Then wch = "PrintFormatQCMaterialOut"
        If myListLoadType = ListLoadType.PrintFormatOpenSalesOrder Then wch = "PrintFormatOpenSalesOrder"
        If myListLoadType = ListLoadType.PrintFormatOpenPurchaseOrder Then wch = "PrintFormatOpenPurchaseOrder"
        If myListLoadType = ListLoadType.PrintFormatPurchaseAcc Then wch = "PrintFormatPurchaseAcc"
        If myListLoadType = ListLoadType.PrintFormatStockTransferAcc Then wch = "PrintFormatStockTransferAcc"
        If myListLoadType = ListLoadType.PrintFormatProductionAcc Then wch = "PrintFormatProductionAcc"
        If myListLoadType = ListLoadType.PrintFormatSaleAcc Then wch = "PrintFormatSaleAcc"
        If myListLoadType = ListLoadType.PrintFormatPurchaseReturnAcc Then wch = "PrintFormatPurchaseReturnAcc"
        If myListLoadType = ListLoadType.PrintFormatSaleReturnAcc Then wch = "PrintFormatSaleReturnAcc"
        If myListLoadType = ListLoadType.PrintFormatMaterialReceiptAcc Then wch = "PrintFormatMaterialReceiptAcc"
        If myListLoadType = ListLoadType.PrintFormatUnassembleAcc Then wch = "PrintFormatUnassembleAcc"
        If myListLoadType = ListLoadType.PrintFormatStaockJournalAcc Then wch = "PrintFormatStaockJournalAcc"
        If myListLoadType = ListLoadType.PrintFormatMaterialIssueAcc Then wch = "PrintFormatMaterialIssueAcc"
        If myListLoadType = ListLoadType.PrintFormatSaleOrderAcc Then wch = "PrintFormatSaleOrderAcc"
        If myListLoadType = ListLoadType.PrintFormatPurchaseOrderAcc Then wch = "PrintFormatPurchaseOrderAcc"
        If myListLoadType = ListLoadType.PrintFormatReceiptAcc Then wch = "PrintFormatReceiptAcc"
        If myListLoadType = ListLoadType.PrintFormatDrNoteAcc Then wch = "PrintFormatDrNoteAcc"
        If myListLoadType = ListLoadType.PrintFormatCrNoteAcc Then wch = "PrintFormatCrNoteAcc"
        If myListLoadType = ListLoadType.PrintFormatPurchaseQuotationAcc Then wch = "PrintFormatPurchaseQuotationAcc"
        If myListLoadType = ListLoadType.PrintFormatGatePassINAcc Then wch = "PrintFormatGatePassINAcc"
        If myListLoadType = ListLoadType.PrintFormatIndentAcc Then wch = "PrintFormatIndentAcc"
        If myListLoadType = ListLoadType.PrintFormatPurchaseRequisitionAcc Then wch = "PrintFormatPurchaseRequisitionAcc"
        If myListLoadType = ListLoadType.PrintFormatPackingListAcc Then wch = "PrintFormatPackingListAcc"
        If myListLoadType = ListLoadType.PrintFormatPStk_VerificationAcc Then wch = "PrintFormatPStk_VerificationAcc"
        If myListLoadType = ListLoadType.PrintFormatContraAcc Then wch = "PrintFormatContraAcc"
        If myListLoadType = ListLoadType.PrintFormatJOURNALAcc Then wch = "PrintFormatJOURNALAcc"
        If myListLoadType = ListLoadType.PrintFormatPaymentAcc Then wch = "PrintFormatPaymentAcc"
        If myListLoadType = ListLoadType.PrintFormatSaleQuotationAcc Then wch = "PrintFormatSaleQuotationAcc"
        If myListLoadType = ListLoadType.PrintFormatGatePassOutAcc Then wch = "PrintFormatGatePassOutAcc"
        If myListLoadType = ListLoadType.PrintFormatWorkOrderAcc Then wch = "PrintFormatWorkOrderAcc"
        If myListLoadType = ListLoadType.PrintFormatQCMaterialInAcc Then wch = "PrintFormatQCMaterialInAcc"
        If myListLoadType = ListLoadType.PrintFormatQCMaterialOutAcc Then wch = "PrintFormatQCMaterialOutAcc"
        If myListLoadType = ListLoadType.PrintFormatOpenSalesOrderAcc Then wch = "PrintFormatOpenSalesOrderAcc"
        If myListLoadType = ListLoadType.PrintFormatOpenPurchaseOrderAcc Then wch = "PrintFormatOpenPurchaseOrderAcc"
        If myListLoadType = ListLoadType.AccUdrStkGrp Then wch = "AccUdrStkGrp"
        If myListLoadType = ListLoadType.AccWOStkGrp Then wch = "AccWOStkGrp"
        If myListLoadType = ListLoadType.Currency Then wch = "Currency"
        If myListLoadType = ListLoadType.Currency_BaseHide Then wch = "Currency_BaseHide"
        If myListLoadType = ListLoadType.City Then wch = "City"
        If myListLoadType = ListLoadType.TradeType Then wch = "TradeType"
        If myListLoadType = ListLoadType.Department Then wch = "Department"
        If myListLoadType = ListLoadType.MiscBankAccount Then wch = "MiscBankAccount"
        If myListLoadType = ListLoadType.DealerType Then wch = "DealerType"
        If myListLoadType = ListLoadType.TaxCategory Then wch = "TaxCategory"
        If myListLoadType = ListLoadType.MC Then wch = "MC"
        If myListLoadType = ListLoadType.MC_WithCurrStk Then wch = "MC_WithCurrStk"
        If myListLoadType = ListLoadType.BinMC_WithCurrStk Then wch = "BinMC_WithCurrStk"
        If myListLoadType = ListLoadType.BinMC_WithCurrStkEmpty Then wch = "BinMC_WithCurrStkEmpty"
        If myListLoadType = ListLoadType.Bin Then wch = "Bin"
        If myListLoadType = ListLoadType.SerialStructureName Then wch = "SerialStructureName"
        If myListLoadType = ListLoadType.BatchStructureName Then wch = "BatchStructureName"
        If myListLoadType = ListLoadType.BinAllocateMC Then wch = "BinAllocateMC"
        If myListLoadType = ListLoadType.RefGrp Then wch = "RefGrp"
        If myListLoadType = ListLoadType.MCGrp Then wch = "MCGrp"
        If myListLoadType = ListLoadType.Contact Then wch = "Contact"
        If myListLoadType = ListLoadType.ContactGrp Then wch = "ContactGrp"
        If myListLoadType = ListLoadType.ChequeFormatName Then wch = "ChequeFormatName"
        If myListLoadType = ListLoadType.TDS_TCS Then wch = "TDS_TCS"
        If myListLoadType = ListLoadType.VchSeriesGroup Then wch = "VchSeriesGroup"
        If myListLoadType = ListLoadType.Worker Then wch = "Worker"
        If myListLoadType = ListLoadType.WorkerGroup Then wch = "WorkerGroup"
        If myListLoadType = ListLoadType.Machine Then wch = "Machine"
        If myListLoadType = ListLoadType.DiscountStruct Then wch = "DiscountStruct"
        If myListLoadType = ListLoadType.MarkupStruct Then wch = "MarkupStruct"
        If myListLoadType = ListLoadType.AccountGrp Then wch = "AccountGrp"
        If myListLoadType = ListLoadType.RepAccountGrp Then wch = "RepAccountGrp"
        If myListLoadType = ListLoadType.BatchDescription_1 Then wch = "BatchDescription_1"
        If myListLoadType = ListLoadType.BatchDescription_2 Then wch = "BatchDescription_2"
        If myListLoadType = ListLoadType.BatchDescription_3 Then wch = "BatchDescription_3"
        If myListLoadType = ListLoadType.BatchDescription_4 Then wch = "BatchDescription_4"
        If myListLoadType = ListLoadType.BatchDescription_5 Then wch = "BatchDescription_5"
        If myListLoadType = ListLoadType.BatchDescription_6 Then wch = "BatchDescription_6"
        If myListLoadType = ListLoadType.BatchDescription_7 Then wch = "BatchDescription_7"
        If myListLoadType = ListLoadType.BatchDescription_8 Then wch = "BatchDescription_8"
        If myListLoadType = ListLoadType.BatchDescription_9 Then wch = "BatchDescription_9"
        If myListLoadType = ListLoadType.BatchDescription_10 Then wch = "BatchDescription_10"
        If myListLoadType = ListLoadType.BatchDescription_11 Then wch = "BatchDescription_11"
        If myListLoadType = ListLoadType.BatchDescription_12 Then wch = "BatchDescription_12"
        If myListLoadType = ListLoadType.BatchDescription_13 Then wch = "BatchDescription_13"
        If myListLoadType = ListLoadType.BatchDescription_14 Then wch = "BatchDescription_14"
        If myListLoadType = ListLoadType.BatchDescription_15 Then wch = "BatchDescription_15"
        If myListLoadType = ListLoadType.BatchDescription_16 Then wch = "BatchDescription_16"
        If myListLoadType = ListLoadType.BatchDescription_17 Then wch = "BatchDescription_17"
        If myListLoadType = ListLoadType.BatchDescription_18 Then wch = "BatchDescription_18"
        If myListLoadType = ListLoadType.BatchDescription_19 Then wch = "BatchDescription_19"
        If myListLoadType = ListLoadType.BatchDescription_20 Then wch = "BatchDescription_20"
        If myListLoadType = ListLoadType.SerialDescription_1 Then wch = "SerialDescription_1"
        If myListLoadType = ListLoadType.SerialDescription_2 Then wch = "SerialDescription_2"
        If myListLoadType = ListLoadType.SerialDescription_3 Then wch = "SerialDescription_3"
        If myListLoadType = ListLoadType.SerialDescription_4 Then wch = "SerialDescription_4"
        If myListLoadType = ListLoadType.SerialDescription_5 Then wch = "SerialDescription_5"
        If myListLoadType = ListLoadType.SerialDescription_6 Then wch = "SerialDescription_6"
        If myListLoadType = ListLoadType.SerialDescription_7 Then wch = "SerialDescription_7"
        If myListLoadType = ListLoadType.SerialDescription_8 Then wch = "SerialDescription_8"
        If myListLoadType = ListLoadType.SerialDescription_9 Then wch = "SerialDescription_9"
        If myListLoadType = ListLoadType.SerialDescription_10 Then wch = "SerialDescription_10"
        If myListLoadType = ListLoadType.SerialDescription_11 Then wch = "SerialDescription_11"
        If myListLoadType = ListLoadType.SerialDescription_12 Then wch = "SerialDescription_12"
        If myListLoadType = ListLoadType.SerialDescription_13 Then wch = "SerialDescription_13"
        If myListLoadType = ListLoadType.SerialDescription_14 Then wch = "SerialDescription_14"
        If myListLoadType = ListLoadType.SerialDescription_15 Then wch = "SerialDescription_15"
        If myListLoadType = ListLoadType.SerialDescription_16 Then wch = "SerialDescription_16"
        If myListLoadType = ListLoadType.SerialDescription_17 Then wch = "SerialDescription_17"
        If myListLoadType = ListLoadType.SerialDescription_18 Then wch = "SerialDescription_18"
        If myListLoadType = ListLoadType.SerialDescription_19 Then wch = "SerialDescription_19"
        If myListLoadType = ListLoadType.SerialDescription_20 Then wch = "SerialDescription_20"
        If myListLoadType = ListLoadType.Parameter1 Then wch = "Parameter1"
        If myListLoadType = ListLoadType.Parameter2 Then wch = "Parameter2"
        If myListLoadType = ListLoadType.Parameter3 Then wch = "Parameter3"
        If myListLoadType = ListLoadType.Parameter4 Then wch = "Parameter4"
        If myListLoadType = ListLoadType.Parameter5 Then wch = "Parameter5"
        If myListLoadType = ListLoadType.F4Trasport_GRNo Then wch = "F4Trasport_GRNo"
        If myListLoadType = ListLoadType.F4PurchaseGSTDescription Then wch = "F4PurchaseGSTDescription"
        If myListLoadType = ListLoadType.F4Trasport_Pin Then wch = "F4Trasport_Pin"
        If myListLoadType = ListLoadType.F4Trasport_Station Then wch = "F4Trasport_Station"
        If myListLoadType = ListLoadType.F4Trasport_Vechileno Then wch = "F4Trasport_Vechileno"
        If myListLoadType = ListLoadType.F4Description_1 Then wch = "F4Description_1"
        If myListLoadType = ListLoadType.F4Description_2 Then wch = "F4Description_2"
        If myListLoadType = ListLoadType.F4Description_3 Then wch = "F4Description_3"
        If myListLoadType = ListLoadType.F4Description_4 Then wch = "F4Description_4"
        If myListLoadType = ListLoadType.F4Description_5 Then wch = "F4Description_5"
        If myListLoadType = ListLoadType.F4Description_6 Then wch = "F4Description_6"
        If myListLoadType = ListLoadType.F4Description_7 Then wch = "F4Description_7"
        If myListLoadType = ListLoadType.F4Description_8 Then wch = "F4Description_8"
        If myListLoadType = ListLoadType.F4Description_9 Then wch = "F4Description_9"
        If myListLoadType = ListLoadType.F4Description_10 Then wch = "F4Description_10"
        If myListLoadType = ListLoadType.F4Description_11 Then wch = "F4Description_11"
        If myListLoadType = ListLoadType.F4Description_12 Then wch = "F4Description_12"
        If myListLoadType = ListLoadType.F4Description_13 Then wch = "F4Description_13"
        If myListLoadType = ListLoadType.F4Description_14 Then wch = "F4Description_14"
        If myListLoadType = ListLoadType.F4Description_15 Then wch = "F4Description_15"
        If myListLoadType = ListLoadType.F4Description_16 Then wch = "F4Description_16"
        If myListLoadType = ListLoadType.F4Description_17 Then wch = "F4Description_17"
        If myListLoadType = ListLoadType.F4Description_18 Then wch = "F4Description_18"
        If myListLoadType = ListLoadType.F4Description_19 Then wch = "F4Description_19"
        If myListLoadType = ListLoadType.F4Description_20 Then wch = "F4Description_20"
        If myListLoadType = ListLoadType.F4AddFeild_1 Then wch = "F4AddFeild_1"
        If myListLoadType = ListLoadType.F4AddFeild_2 Then wch = "F4AddFeild_2"
        If myListLoadType = ListLoadType.F4AddFeild_3 Then wch = "F4AddFeild_3"
        If myListLoadType = ListLoadType.Account Then wch = "Account"
        If myListLoadType = ListLoadType.ModAccount Then wch = "ModAccount"
        If myListLoadType = ListLoadType.ModItem Then wch = "ModItem"
        If myListLoadType = ListLoadType.Item Then wch = "Item"
        If myListLoadType = ListLoadType.ItemGrp Then wch = "ItemGrp"
        If myListLoadType = ListLoadType.AccountDepr Then wch = "AccountDepr"
        If myListLoadType = ListLoadType.AccountSearchKey Then wch = "AccountSearchKey"
        If myListLoadType = ListLoadType.ContactSearchKey Then wch = "ContactSearchKey"
        If myListLoadType = ListLoadType.AccountSalePurchase Then wch = "AccountSalePurchase"
        If myListLoadType = ListLoadType.AccountSalePurGrp Then wch = "AccountSalePurGrp"
        If myListLoadType = ListLoadType.BankCashAcc Then wch = "BankCashAcc"
        If myListLoadType = ListLoadType.RevenueGrpAcc Then wch = "RevenueGrpAcc"
        If myListLoadType = ListLoadType.BankCashVchAcc Then wch = "BankCashVchAcc"
        If myListLoadType = ListLoadType.AccountSundryDrCr Then wch = "AccountSundryDrCr"
        If myListLoadType = ListLoadType.AccountingVchPartyList Then wch = "AccountingVchPartyList"
        If myListLoadType = ListLoadType.TDSDutiesTaxesAccount Then wch = "TDSDutiesTaxesAccount"
        If myListLoadType = ListLoadType.Sale_Type Then wch = "Sale_Type"
        If myListLoadType = ListLoadType.Purc_Type Then wch = "Purc_Type"
        If myListLoadType = ListLoadType.Sale_Type_All Then wch = "Sale_Type_All"
        If myListLoadType = ListLoadType.Purc_Type_All Then wch = "Purc_Type_All"
        If myListLoadType = ListLoadType.UnitGST Then wch = "UnitGST"
        If myListLoadType = ListLoadType.Unit Then wch = "Unit"
        If myListLoadType = ListLoadType.BSundry Then wch = "BSundry"
        If myListLoadType = ListLoadType.BSundry_CostOfProd Then wch = "BSundry_CostOfProd"
        If myListLoadType = ListLoadType.BOM Then wch = "BOM"
        If myListLoadType = ListLoadType.ProcessMaster Then wch = "ProcessMaster"
        If myListLoadType = ListLoadType.PortCodeMaster Then wch = "PortCodeMaster"
        If myListLoadType = ListLoadType.ProcessCategory Then wch = "ProcessCategory"
        If myListLoadType = ListLoadType.ProcessBOM Then wch = "ProcessBOM"
        If myListLoadType = ListLoadType.BlendMaster Then wch = "BlendMaster"
        If myListLoadType = ListLoadType.VchBOMProcessList Then wch = "VchBOMProcessList"
        If myListLoadType = ListLoadType.TargetAccGrp Then wch = "TargetAccGrp"
        If myListLoadType = ListLoadType.BudgetAccGrp Then wch = "BudgetAccGrp"
        If myListLoadType = ListLoadType.CostCenter Then wch = "CostCenter"
        If myListLoadType = ListLoadType.CostCenterGrp Then wch = "CostCenterGrp"
        If myListLoadType = ListLoadType.Transport Then wch = "Transport"
        If myListLoadType = ListLoadType.CostofProduction Then wch = "CostofProduction"
        If myListLoadType = ListLoadType.UnitCover Then wch = "UnitCover"
        If myListLoadType = ListLoadType.AccDealerType Then wch = "AccDealerType"
        If myListLoadType = ListLoadType.AccCategory Then wch = "AccCategory"
        If myListLoadType = ListLoadType.AccCategory1 Then wch = "AccCategory1"
        If myListLoadType = ListLoadType.AccCategory2 Then wch = "AccCategory2"
        If myListLoadType = ListLoadType.ItemCategoryBoth Then wch = "ItemCategoryBoth"
        If myListLoadType = ListLoadType.ItemCategory1 Then wch = "ItemCategory1"
        If myListLoadType = ListLoadType.ItemCategory2 Then wch = "ItemCategory2"
        If myListLoadType = ListLoadType.ItemGrpCategory Then wch = "ItemGrpCategory"
        ' This line and the next both test for Series, so the second assignment always wins. wch
        ' therefore ends as "Series", the value the series branches below compare against.
        If myListLoadType = ListLoadType.Series Then wch = "AllSeries"
        If myListLoadType = ListLoadType.Series Then wch = "Series"
        If myListLoadType = ListLoadType.SalesMan Then wch = "SalesMan"
        If myListLoadType = ListLoadType.SalesMan1 Then wch = "SalesMan1"
        If myListLoadType = ListLoadType.SalesMan2 Then wch = "SalesMan2"
        If myListLoadType = ListLoadType.SalesMan3 Then wch = "SalesMan3"
        If myListLoadType = ListLoadType.ItemDiscount Then wch = "ItemDiscount"
        If myListLoadType = ListLoadType.ItemMarkup Then wch = "ItemMarkup"
        If myListLoadType = ListLoadType.ItemBundle Then wch = "ItemBundle"
        If myListLoadType = ListLoadType.ItemPacking Then wch = "ItemPacking"
        If myListLoadType = ListLoadType.ItemWithoutPacking Then wch = "ItemWithoutPacking"
        ' UnitGST and DealerType stop here, after the arrow, Delete and Backspace handling above.
        ' For these two types no paging or loading happens, the lock check is not reached and
        ' Text_KeyDown is never raised.
        If myListLoadType = ListLoadType.UnitGST Then Exit Sub
        If myListLoadType = ListLoadType.DealerType Then Exit Sub

        ' A locked box turns TextBox1 red and consumes the key before any list loading or event.
        ' Only Handled is set here, not SuppressKeyPress. This method never sets the colour back.
        If TextListLocked = TextListLocked.LockTrue Then
            TextBox1.BackColor = Color.Red
            e.Handled = True
            Exit Sub
        End If

        ' PageUp fetches an earlier page anchored on the list's current text and then shows the
        ' list. Unlike the row-by-row loaders, it takes no fourth argument. There is no Exit Sub,
        ' so PageUp still reaches Text_KeyDown.
        If e.KeyCode = Keys.PageUp Then
            LoadPageUpListItem(ListBox1, ListBox1.Text, wch)
            Application.DoEvents()
            ListBox1.Visible = True
            If Me.Height < 142 Then
                MasterListSetting()
            End If
        End If
        ' Up reaches this test only with the list visible, because in-list moves and the
        ' hidden-list case exit earlier. On row 0 it loads the items before the current text. The
        ' fourth argument depends on wch: the three bin types pass ListBinMC_CodeAllocate, Series
        ' passes a fixed number chosen by mySeries, and every other type passes 0.
        If e.KeyCode = Keys.Up And ListBox1.SelectedIndex = 0 Then
            ' The three bin lists share ListBinMC_CodeAllocate as their extra argument, read at
            ' the moment of the call. The Down branch below reads it the same way.
            If wch = "BinAllocateMC" Then
                LoadPrvListItem(ListBox1, ListBox1.Text, wch, ListBinMC_CodeAllocate)
            ElseIf wch = "BinMC_WithCurrStk" Then
                LoadPrvListItem(ListBox1, ListBox1.Text, wch, ListBinMC_CodeAllocate)
            ElseIf wch = "BinMC_WithCurrStkEmpty" Then
                LoadPrvListItem(ListBox1, ListBox1.Text, wch, ListBinMC_CodeAllocate)
            ElseIf wch = "Series" Then
                ' Each series type maps to one fixed number, and the Down branch below uses the
                ' same pairs, so both directions read the same series. For example, SalesSeries
                ' passes 9 and PurchaseSeries passes 2. These are separate If blocks, not ElseIf;
                ' when mySeries matches none of them, nothing is loaded, but the list is still
                ' shown afterwards.
                If mySeries = TextSeriesType.ReceiptSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 14)
                End If
                If mySeries = TextSeriesType.ContraSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 15)
                End If
                If mySeries = TextSeriesType.JournalSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 16)
                End If
                If mySeries = TextSeriesType.CreditNoteSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 18)
                End If
                If mySeries = TextSeriesType.DebitNoteSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 17)
                End If
                If mySeries = TextSeriesType.PaymentSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 19)
                End If
                If mySeries = TextSeriesType.PurchaseSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 2)
                End If
                If mySeries = TextSeriesType.SalesSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 9)
                End If
                If mySeries = TextSeriesType.MaterialIssueToParty Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 11)
                End If
                If mySeries = TextSeriesType.MaterialRecvFromParty Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 4)
                End If
                If mySeries = TextSeriesType.SaleOrderSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 12)
                End If
                If mySeries = TextSeriesType.QCMaterialOutSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 34)
                End If
                If mySeries = TextSeriesType.QCMaterialInSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 33)
                End If
                If mySeries = TextSeriesType.PurchaseRequisitionSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 32)
                End If
                If mySeries = TextSeriesType.IndentSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 31)
                End If
                If mySeries = TextSeriesType.WorkOrderSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 30)
                End If
                If mySeries = TextSeriesType.GatePassOutSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 29)
                End If
                If mySeries = TextSeriesType.GatePassInSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 28)
                End If
                If mySeries = TextSeriesType.PurchaseQuotationSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 27)
                End If
                If mySeries = TextSeriesType.SaleQuotationSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 26)
                End If
                If mySeries = TextSeriesType.PackingListSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 35)
                End If
                If mySeries = TextSeriesType.SaleReturnSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 3)
                End If
                If mySeries = TextSeriesType.StockTransferSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 5)
                End If
                If mySeries = TextSeriesType.ProductionSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 6)
                End If
                If mySeries = TextSeriesType.StockJournalSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 8)
                End If
                If mySeries = TextSeriesType.PurchaseReturnSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 10)
                End If
                If mySeries = TextSeriesType.PStkVerificationSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 36)
                End If
                If mySeries = TextSeriesType.PurchaseOrderSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 13)
                End If
                If mySeries = TextSeriesType.OpenJobCardSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 42)
                End If
                If mySeries = TextSeriesType.InternalChallanIssueSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 40)
                End If
                If mySeries = TextSeriesType.InternalChallanReceiptSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 41)
                End If
                If mySeries = TextSeriesType.JobworkTransferSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 39)
                End If
                If mySeries = TextSeriesType.UnAssembleSeries Then
                    LoadPrvListItem(ListBox1, ListBox1.Text, wch, 7)
                End If
            Else
                ' Every other list type, including one whose wch stayed empty, loads with 0 as the
                ' fourth argument.
                LoadPrvListItem(ListBox1, ListBox1.Text, wch, 0)
            End If

            ' After any load, DoEvents lets the new items be processed before the list is made
            ' visible and the height test is repeated.
            Application.DoEvents()
            ListBox1.Visible = True
            If Me.Height < 142 Then
                MasterListSetting()
            End If
        End If
        ' Down on the last row loads the items after the current text. It also fires on a visible
        ' empty list, because SelectedIndex -1 equals Count - 1 = -1 there.
        If e.KeyCode = Keys.Down And ListBox1.SelectedIndex = ListBox1.Items.Count - 1 Then
            ' Comparison binds tighter than Not, so this reads (Not SelectedIndex = 0) Or Count =
            ' 1. Traced case by case: a single item on row 0 passes through Count = 1; any other
            ' last row is not 0 and passes; an empty list at -1 passes too.
            If Not ListBox1.SelectedIndex = 0 Or ListBox1.Items.Count = 1 Then
                If wch = "BinAllocateMC" Then
                    LoadNextListItem(ListBox1, ListBox1.Text, wch, ListBinMC_CodeAllocate)
                ElseIf wch = "BinMC_WithCurrStk" Then
                    LoadNextListItem(ListBox1, ListBox1.Text, wch, ListBinMC_CodeAllocate)
                ElseIf wch = "BinMC_WithCurrStkEmpty" Then
                    LoadNextListItem(ListBox1, ListBox1.Text, wch, ListBinMC_CodeAllocate)
                ElseIf wch = "Series" Then
                    If mySeries = TextSeriesType.ReceiptSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 14)
                    End If
                    If mySeries = TextSeriesType.ContraSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 15)
                    End If
                    If mySeries = TextSeriesType.JournalSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 16)
                    End If
                    If mySeries = TextSeriesType.CreditNoteSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 18)
                    End If
                    If mySeries = TextSeriesType.DebitNoteSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 17)
                    End If
                    If mySeries = TextSeriesType.PaymentSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 19)
                    End If
                    If mySeries = TextSeriesType.PurchaseSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 2)
                    End If
                    If mySeries = TextSeriesType.SalesSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 9)
                    End If
                    If mySeries = TextSeriesType.MaterialIssueToParty Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 11)
                    End If
                    If mySeries = TextSeriesType.MaterialRecvFromParty Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 4)
                    End If
                    If mySeries = TextSeriesType.SaleOrderSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 12)
                    End If
                    If mySeries = TextSeriesType.QCMaterialOutSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 34)
                    End If
                    If mySeries = TextSeriesType.QCMaterialInSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 33)
                    End If
                    If mySeries = TextSeriesType.PurchaseRequisitionSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 32)
                    End If
                    If mySeries = TextSeriesType.IndentSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 31)
                    End If
                    If mySeries = TextSeriesType.WorkOrderSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 30)
                    End If
                    If mySeries = TextSeriesType.GatePassOutSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 29)
                    End If
                    If mySeries = TextSeriesType.GatePassInSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 28)
                    End If
                    If mySeries = TextSeriesType.PurchaseQuotationSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 27)
                    End If
                    If mySeries = TextSeriesType.SaleQuotationSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 26)
                    End If
                    If mySeries = TextSeriesType.PackingListSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 35)
                    End If
                    If mySeries = TextSeriesType.SaleReturnSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 3)
                    End If
                    If mySeries = TextSeriesType.StockTransferSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 5)
                    End If
                    If mySeries = TextSeriesType.ProductionSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 6)
                    End If
                    If mySeries = TextSeriesType.StockJournalSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 8)
                    End If
                    If mySeries = TextSeriesType.PurchaseReturnSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 10)
                    End If
                    If mySeries = TextSeriesType.PStkVerificationSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 36)
                    End If
                    If mySeries = TextSeriesType.PurchaseOrderSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 13)
                    End If
                    If mySeries = TextSeriesType.OpenJobCardSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 42)
                    End If
                    If mySeries = TextSeriesType.InternalChallanIssueSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 40)
                    End If
                    If mySeries = TextSeriesType.InternalChallanReceiptSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 41)
                    End If
                    If mySeries = TextSeriesType.JobworkTransferSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 39)
                    End If
                    If mySeries = TextSeriesType.UnAssembleSeries Then
                        LoadNextListItem(ListBox1, ListBox1.Text, wch, 7)
                    End If
                Else
                    ' List types that are neither bin nor series load the following items with 0
                    ' as the fourth argument, as in the Up branch.
                    LoadNextListItem(ListBox1, ListBox1.Text, wch, 0)
                End If
                ' Same show-and-size step as after loading the earlier items: pump messages, show
                ' the list, then apply the 142-pixel height test.
                Application.DoEvents()
                ListBox1.Visible = True
                If Me.Height < 142 Then
                    MasterListSetting()
                End If
            End If
        End If
        ' PageDown fetches a later page anchored on the current text and always passes 0 as the
        ' fourth argument, bin and series lists included. It then shows the list and, like PageUp,
        ' goes on to Text_KeyDown.
        If e.KeyCode = Keys.PageDown Then
            LoadPageDownListItem(ListBox1, ListBox1.Text, wch, 0)
            Application.DoEvents()
            ListBox1.Visible = True
            If Me.Height < 142 Then
                MasterListSetting()
            End If
        End If
        ' Keys not consumed above go to the host with the original sender and event arguments, so
        ' a handler can still read or change Handled. Arrows that loaded items, PageUp, PageDown
        ' and ordinary typing arrive here. Row moves inside the list, Delete, arrows on a hidden
        ' list, Backspace in an empty box, a pending Enter, a locked box and the UnitGST and
        ' DealerType types all exit earlier.
        RaiseEvent Text_KeyDown(sender, e)
    End Sub

End Class
