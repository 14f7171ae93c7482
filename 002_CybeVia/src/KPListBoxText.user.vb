' Handles keyboard input for a text box paired with a list control LBI, with a second list LBA,
' and turns arrow, page, Delete and Backspace keys into list navigation, focus movement or list
' reloading. Each keystroke first settles a pending Enter flag, then moves the selection within
' the items already loaded. Only when the selection sits at an edge of those items does it map the
' list type to a table name and call the loader methods for the previous, next or another page of
' items. Every selection change or reload ends in ProcCalculate, which refreshes the bottom
' details and raises Text_BottomInfo, and keys not swallowed along the way are passed to the host
' through the Text_KeyDown event.
Imports System.ComponentModel
Imports CybeVia.DAL.DAL

Partial Public Class KPListBoxText
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs the key through a fixed order of checks, and any of them may end the handler: the Enter
    ''' flag, Delete, in-list Up/Down, Backspace on empty text, the list-type mapping, the lock
    ''' check, and finally the edge reloads. Only keys that reach the end are forwarded through
    ''' Text_KeyDown, so every earlier Exit Sub hides the key from the host.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

        ' Filled by the Select Case below from the list type; the loaders and the bin-name checks
        ' further down use it to decide what to fetch.
        Dim sTableName As String = ""
        ' Any key other than Enter clears a pending Enter flag and the grid-list flag in CompInfo,
        ' and processing then continues normally. Example: with the flag True and Tab pressed,
        ' both flags become False; with the flag True and Enter pressed, the flag stays set for
        ' the next line.
        If (e.KeyCode <> Keys.Enter Or e.KeyCode = Keys.F2) And EnterkeyForDllProcess = True Then EnterkeyForDllProcess = False : CompInfo.EnterKey_GridList = False
        ' While the flag is still set, which can only happen with Enter here, queued messages are
        ' processed and the key is suppressed and swallowed, so the text box never sees that Enter
        ' and no event is raised.
        If EnterkeyForDllProcess Then Application.DoEvents() : e.SuppressKeyPress = True : e.Handled = True : Exit Sub


        ' Delete empties the list's text, shows the list and refreshes the bottom details; it
        ' exits before the lock check, so it acts even when the list is locked.
        If e.KeyCode = Keys.Delete Then LBI.Visible = True : LBI.ListBox1.Text = "" : ProcCalculate() : Exit Sub

        ' With the list open, Up only moves the selection within the loaded items; at index 0, or
        ' with nothing selected, it falls through so the reload further down can fetch earlier
        ' items.
        If e.KeyCode = Keys.Up And LBI.Visible = True Then
            ' Example: index 3 becomes 2 and the handler exits before the mapping and reload
            ' logic, so nothing is fetched.
            If LBI.ListBox1.SelectedIndex > 0 Then LBI.ListBox1.SelectedIndex -= 1 : ProcCalculate() : Exit Sub
        ElseIf e.KeyCode = Keys.Up And LBI.Visible = False Then

            ' With the list closed, Up acts like Shift+Tab: both lists are hidden, focus moves to
            ' the previous control and the box colours are reset, which also clears the red shown
            ' for a locked list.
            LBI.Visible = False
            LBA.Visible = False

            ' SendKeys queues Shift+Tab to the active window, so the focus change takes place
            ' after this handler returns.
            SendKeys.Send("+{TAB}")
            TextBox1.ForeColor = Color.Black
            TextBox1.BackColor = Color.White

            e.Handled = True
            Exit Sub

        End If

        ' Backspace on an already empty box closes the list and discards its loaded items instead
        ' of editing; the key is suppressed so nothing else reacts to it.
        If e.KeyCode = Keys.Back And TextBox1.Text = "" Then
            e.Handled = True
            e.SuppressKeyPress = True
            e.Handled = True
            ' Clearing the items means the next reload starts from an empty list, where
            ' SelectedIndex is -1.
            LBI.ListBox1.Items.Clear()
            LBI.Visible = False
            LBA.Visible = False
            ' DoEvents processes pending window messages so the hidden lists and the reset colours
            ' are repainted before the handler exits.
            Application.DoEvents()
            TextBox1.ForeColor = Color.Black
            TextBox1.BackColor = Color.White
            Application.DoEvents()
            Exit Sub
        End If

        ' Mirror of the Up case: inside the loaded items Down just advances, and at the last item
        ' it falls through to the next-items reload below.
        If e.KeyCode = Keys.Down And LBI.Visible = True Then

            ' Example: 5 items at index 2 gives index 3 and an exit; at index 4 the check fails
            ' and control continues to the mapping and the reload.
            If LBI.ListBox1.SelectedIndex < LBI.ListBox1.Items.Count - 1 Then LBI.ListBox1.SelectedIndex += 1 : ProcCalculate() : Exit Sub

        ElseIf e.KeyCode = Keys.Down And LBI.Visible = False Then

            ' With the list closed, Down acts as Tab and moves focus to the next control,
            ' resetting the colours the same way as Up does.
            LBI.Visible = False
            LBA.Visible = False

            SendKeys.Send("{TAB}")
            TextBox1.ForeColor = Color.Black
            TextBox1.BackColor = Color.White

            e.Handled = True
            Exit Sub

        End If


        ' Maps the list type to the name passed to the loaders. In every case listed the string is
        ' spelled exactly like the enum member, including members such as PrintFormatStaockJournal
        ' and F4Trasport_GRNo, so a new list type needs its own case with a matching name. A type
        ' with no case here keeps the value set at the top of the handler.
        Select Case myListLoadType

            Case ListLoadType.CountryCompany
                sTableName = "Country"

            Case ListLoadType.StateCompany
                sTableName = "State"

            ' The print-format types come in pairs, a plain name and one ending in Acc, and each
            ' member passes its own distinct string to the loaders.
            Case ListLoadType.PrintFormatPurchase
                sTableName = "PrintFormatPurchase"


            Case ListLoadType.PrintFormatStockTransfer
                sTableName = "PrintFormatStockTransfer"

            Case ListLoadType.PrintFormatProduction
                sTableName = "PrintFormatProduction"

            Case ListLoadType.PrintFormatSale
                sTableName = "PrintFormatSale"

            Case ListLoadType.PrintFormatPurchaseReturn
                sTableName = "PrintFormatPurchaseReturn"

            Case ListLoadType.PrintFormatSaleReturn
                sTableName = "PrintFormatSaleReturn"

            Case ListLoadType.PrintFormatMaterialReceipt
                sTableName = "PrintFormatMaterialReceipt"

            Case ListLoadType.PrintFormatUnassemble
                sTableName = "PrintFormatUnassemble"

            Case ListLoadType.PrintFormatStaockJournal
                sTableName = "PrintFormatStaockJournal"

            Case ListLoadType.PrintFormatMaterialIssue
                sTableName = "PrintFormatMaterialIssue"


            Case ListLoadType.PrintFormatSaleOrder
                sTableName = "PrintFormatSaleOrder"

            Case ListLoadType.PrintFormatPurchaseOrder
                sTableName = "PrintFormatPurchaseOrder"


            Case ListLoadType.PrintFormatReceipt
                sTableName = "PrintFormatReceipt"

            Case ListLoadType.PrintFormatDrNote
                sTableName = "PrintFormatDrNote"

            Case ListLoadType.PrintFormatCrNote
                sTableName = "PrintFormatCrNote"

            Case ListLoadType.PrintFormatPurchaseQuotation
                sTableName = "PrintFormatPurchaseQuotation"

            Case ListLoadType.PrintFormatGatePassIN
                sTableName = "PrintFormatGatePassIN"

            Case ListLoadType.PrintFormatIndent
                sTableName = "PrintFormatIndent"

            Case ListLoadType.PrintFormatPurchaseRequisition
                sTableName = "PrintFormatPurchaseRequisition"

            Case ListLoadType.PrintFormatPackingList
                sTableName = "PrintFormatPackingList"

            Case ListLoadType.PrintFormatPStk_Verification
                sTableName = "PrintFormatPStk_Verification"

            Case ListLoadType.PrintFormatContra
                sTableName = "PrintFormatContra"

            Case ListLoadType.PrintFormatJOURNAL
                sTableName = "PrintFormatJOURNAL"


            Case ListLoadType.PrintFormatPayment
                sTableName = "PrintFormatPayment"


            Case ListLoadType.PrintFormatSaleQuotation
                sTableName = "PrintFormatSaleQuotation"

            Case ListLoadType.PrintFormatGatePassOut
                sTableName = "PrintFormatGatePassOut"

            Case ListLoadType.PrintFormatWorkOrder
                sTableName = "PrintFormatWorkOrder"

            Case ListLoadType.PrintFormatQCMaterialIn
                sTableName = "PrintFormatQCMaterialIn"


            Case ListLoadType.PrintFormatQCMaterialOut
                sTableName = "PrintFormatQCMaterialOut"


            Case ListLoadType.PrintFormatOpenSalesOrder
                sTableName = "PrintFormatOpenSalesOrder"

            Case ListLoadType.PrintFormatOpenPurchaseOrder
                sTableName = "PrintFormatOpenPurchaseOrder"

            Case ListLoadType.PrintFormatPurchaseAcc
                sTableName = "PrintFormatPurchaseAcc"

            Case ListLoadType.PrintFormatStockTransferAcc
                sTableName = "PrintFormatStockTransferAcc"

            Case ListLoadType.PrintFormatProductionAcc
                sTableName = "PrintFormatProductionAcc"

            Case ListLoadType.PrintFormatSaleAcc
                sTableName = "PrintFormatSaleAcc"

            Case ListLoadType.PrintFormatPurchaseReturnAcc
                sTableName = "PrintFormatPurchaseReturnAcc"

            Case ListLoadType.PrintFormatSaleReturnAcc
                sTableName = "PrintFormatSaleReturnAcc"

            Case ListLoadType.PrintFormatMaterialReceiptAcc
                sTableName = "PrintFormatMaterialReceiptAcc"

            Case ListLoadType.PrintFormatUnassembleAcc
                sTableName = "PrintFormatUnassembleAcc"

            Case ListLoadType.PrintFormatStaockJournalAcc
                sTableName = "PrintFormatStaockJournalAcc"

            Case ListLoadType.PrintFormatMaterialIssueAcc
                sTableName = "PrintFormatMaterialIssueAcc"

            Case ListLoadType.PrintFormatSaleOrderAcc
                sTableName = "PrintFormatSaleOrderAcc"

            Case ListLoadType.PrintFormatPurchaseOrderAcc
                sTableName = "PrintFormatPurchaseOrderAcc"

            Case ListLoadType.PrintFormatReceiptAcc
                sTableName = "PrintFormatReceiptAcc"

            Case ListLoadType.PrintFormatDrNoteAcc
                sTableName = "PrintFormatDrNoteAcc"

            Case ListLoadType.PrintFormatCrNoteAcc
                sTableName = "PrintFormatCrNoteAcc"

            Case ListLoadType.PrintFormatPurchaseQuotationAcc
                sTableName = "PrintFormatPurchaseQuotationAcc"

            Case ListLoadType.PrintFormatGatePassINAcc
                sTableName = "PrintFormatGatePassINAcc"

            Case ListLoadType.PrintFormatIndentAcc
                sTableName = "PrintFormatIndentAcc"

            Case ListLoadType.PrintFormatPurchaseRequisitionAcc
                sTableName = "PrintFormatPurchaseRequisitionAcc"

            Case ListLoadType.PrintFormatPackingListAcc
                sTableName = "PrintFormatPackingListAcc"

            Case ListLoadType.PrintFormatPStk_VerificationAcc
                sTableName = "PrintFormatPStk_VerificationAcc"

            Case ListLoadType.PrintFormatContraAcc
                sTableName = "PrintFormatContraAcc"

            Case ListLoadType.PrintFormatJOURNALAcc
                sTableName = "PrintFormatJOURNALAcc"

            Case ListLoadType.PrintFormatPaymentAcc
                sTableName = "PrintFormatPaymentAcc"


            Case ListLoadType.PrintFormatSaleQuotationAcc
                sTableName = "PrintFormatSaleQuotationAcc"


            Case ListLoadType.PrintFormatGatePassOutAcc
                sTableName = "PrintFormatGatePassOutAcc"

            Case ListLoadType.PrintFormatWorkOrderAcc
                sTableName = "PrintFormatWorkOrderAcc"

            Case ListLoadType.PrintFormatQCMaterialInAcc
                sTableName = "PrintFormatQCMaterialInAcc"


            Case ListLoadType.PrintFormatQCMaterialOutAcc
                sTableName = "PrintFormatQCMaterialOutAcc"


            Case ListLoadType.PrintFormatOpenSalesOrderAcc
                sTableName = "PrintFormatOpenSalesOrderAcc"

            Case ListLoadType.PrintFormatOpenPurchaseOrderAcc
                sTableName = "PrintFormatOpenPurchaseOrderAcc"

            ' The remaining master lists map the same way; only the bin names and
            ' UnitGST/DealerType get different handling further down.
            Case ListLoadType.AccUdrStkGrp
                sTableName = "AccUdrStkGrp"

            Case ListLoadType.AccWOStkGrp
                sTableName = "AccWOStkGrp"

            Case ListLoadType.Currency
                sTableName = "Currency"

            Case ListLoadType.Currency_BaseHide
                sTableName = "Currency_BaseHide"


            Case ListLoadType.City
                sTableName = "City"

            Case ListLoadType.TradeType
                sTableName = "TradeType"

            Case ListLoadType.Department
                sTableName = "Department"


            Case ListLoadType.MiscBankAccount
                sTableName = "MiscBankAccount"

            Case ListLoadType.DealerType
                sTableName = "DealerType"

            Case ListLoadType.Item
                sTableName = "Item"

            Case ListLoadType.ItemGrp
                sTableName = "ItemGrp"

            Case ListLoadType.TaxCategory
                sTableName = "TaxCategory"

            Case ListLoadType.MC
                sTableName = "MC"

            Case ListLoadType.MC_WithCurrStk
                sTableName = "MC_WithCurrStk"

            ' The bin-related names BinAllocateMC, BinMC_WithCurrStk and BinMC_WithCurrStkEmpty
            ' are the only ones that later pass ListBinMC_CodeAllocate to the previous and next
            ' loaders instead of 0.
            Case ListLoadType.BinMC_WithCurrStk
                sTableName = "BinMC_WithCurrStk"

            Case ListLoadType.BinMC_WithCurrStkEmpty
                sTableName = "BinMC_WithCurrStkEmpty"

            Case ListLoadType.Bin
                sTableName = "Bin"

            Case ListLoadType.SerialStructureName
                sTableName = "SerialStructureName"

            Case ListLoadType.BinAllocateMC
                sTableName = "BinAllocateMC"

            Case ListLoadType.RefGrp
                sTableName = "RefGrp"

            Case ListLoadType.MCGrp
                sTableName = "MCGrp"

            Case ListLoadType.Contact
                sTableName = "Contact"

            Case ListLoadType.ContactGrp
                sTableName = "ContactGrp"

            Case ListLoadType.ChequeFormatName
                sTableName = "ChequeFormatName"

            Case ListLoadType.TDS_TCS
                sTableName = "TDS_TCS"


            Case ListLoadType.VchSeriesGroup
                sTableName = "VchSeriesGroup"

            Case ListLoadType.Worker
                sTableName = "Worker"

            Case ListLoadType.WorkerGroup
                sTableName = "WorkerGroup"

            Case ListLoadType.Machine
                sTableName = "Machine"

            Case ListLoadType.DiscountStruct
                sTableName = "DiscountStruct"

            Case ListLoadType.MarkupStruct
                sTableName = "MarkupStruct"

            Case ListLoadType.AccountGrp
                sTableName = "AccountGrp"

            Case ListLoadType.RepAccountGrp
                sTableName = "RepAccountGrp"


            ' Numbered description types map one to one onto numbered names, so each of the 20
            ' batch members yields a different name.
            Case ListLoadType.BatchDescription_1
                sTableName = "BatchDescription_1"

            Case ListLoadType.BatchDescription_2
                sTableName = "BatchDescription_2"

            Case ListLoadType.BatchDescription_3
                sTableName = "BatchDescription_3"

            Case ListLoadType.BatchDescription_4
                sTableName = "BatchDescription_4"

            Case ListLoadType.BatchDescription_5
                sTableName = "BatchDescription_5"

            Case ListLoadType.BatchDescription_6
                sTableName = "BatchDescription_6"

            Case ListLoadType.BatchDescription_7
                sTableName = "BatchDescription_7"

            Case ListLoadType.BatchDescription_8
                sTableName = "BatchDescription_8"

            Case ListLoadType.BatchDescription_9
                sTableName = "BatchDescription_9"

            Case ListLoadType.BatchDescription_10
                sTableName = "BatchDescription_10"

            Case ListLoadType.BatchDescription_11
                sTableName = "BatchDescription_11"

            Case ListLoadType.BatchDescription_12
                sTableName = "BatchDescription_12"

            Case ListLoadType.BatchDescription_13
                sTableName = "BatchDescription_13"

            Case ListLoadType.BatchDescription_14
                sTableName = "BatchDescription_14"

            Case ListLoadType.BatchDescription_15
                sTableName = "BatchDescription_15"

            Case ListLoadType.BatchDescription_16
                sTableName = "BatchDescription_16"

            Case ListLoadType.BatchDescription_17
                sTableName = "BatchDescription_17"

            Case ListLoadType.BatchDescription_18
                sTableName = "BatchDescription_18"

            Case ListLoadType.BatchDescription_19
                sTableName = "BatchDescription_19"

            Case ListLoadType.BatchDescription_20
                sTableName = "BatchDescription_20"

                'serial description

            Case ListLoadType.SerialDescription_1
                ' Same one-to-one numbering as the batch descriptions, again with 20 members.
                sTableName = "SerialDescription_1"

            Case ListLoadType.SerialDescription_2
                sTableName = "SerialDescription_2"

            Case ListLoadType.SerialDescription_3
                sTableName = "SerialDescription_3"

            Case ListLoadType.SerialDescription_4
                sTableName = "SerialDescription_4"

            Case ListLoadType.SerialDescription_5
                sTableName = "SerialDescription_5"

            Case ListLoadType.SerialDescription_6
                sTableName = "SerialDescription_6"

            Case ListLoadType.SerialDescription_7
                sTableName = "SerialDescription_7"

            Case ListLoadType.SerialDescription_8
                sTableName = "SerialDescription_8"

            Case ListLoadType.SerialDescription_9
                sTableName = "SerialDescription_9"

            Case ListLoadType.SerialDescription_10
                sTableName = "SerialDescription_10"

            Case ListLoadType.SerialDescription_11
                sTableName = "SerialDescription_11"

            Case ListLoadType.SerialDescription_12
                sTableName = "SerialDescription_12"

            Case ListLoadType.SerialDescription_13
                sTableName = "SerialDescription_13"

            Case ListLoadType.SerialDescription_14
                sTableName = "SerialDescription_14"

            Case ListLoadType.SerialDescription_15
                sTableName = "SerialDescription_15"

            Case ListLoadType.SerialDescription_16
                sTableName = "SerialDescription_16"

            Case ListLoadType.SerialDescription_17
                sTableName = "SerialDescription_17"

            Case ListLoadType.SerialDescription_18
                sTableName = "SerialDescription_18"

            Case ListLoadType.SerialDescription_19
                sTableName = "SerialDescription_19"

            Case ListLoadType.SerialDescription_20
                sTableName = "SerialDescription_20"

            Case ListLoadType.Parameter1
                sTableName = "Parameter1"

            Case ListLoadType.Parameter2
                sTableName = "Parameter2"

            Case ListLoadType.Parameter3
                sTableName = "Parameter3"

            Case ListLoadType.Parameter4
                sTableName = "Parameter4"

            Case ListLoadType.Parameter5
                sTableName = "Parameter5"

            Case ListLoadType.F4Trasport_GRNo
                sTableName = "F4Trasport_GRNo"

            Case ListLoadType.F4PurchaseGSTDescription
                sTableName = "F4PurchaseGSTDescription"

            Case ListLoadType.F4Trasport_Pin
                sTableName = "F4Trasport_Pin"

            Case ListLoadType.F4Trasport_Station
                sTableName = "F4Trasport_Station"

            Case ListLoadType.F4Trasport_Vechileno
                sTableName = "F4Trasport_Vechileno"

            ' F4Description_1 to F4Description_20 follow the same numbered pattern, as do
            ' F4AddFeild_1 to F4AddFeild_3 below.
            Case ListLoadType.F4Description_1
                sTableName = "F4Description_1"

            Case ListLoadType.F4Description_2
                sTableName = "F4Description_2"

            Case ListLoadType.F4Description_3
                sTableName = "F4Description_3"

            Case ListLoadType.F4Description_4
                sTableName = "F4Description_4"

            Case ListLoadType.F4Description_5
                sTableName = "F4Description_5"

            Case ListLoadType.F4Description_6
                sTableName = "F4Description_6"

            Case ListLoadType.F4Description_7
                sTableName = "F4Description_7"

            Case ListLoadType.F4Description_8
                sTableName = "F4Description_8"

            Case ListLoadType.F4Description_9
                sTableName = "F4Description_9"

            Case ListLoadType.F4Description_10
                sTableName = "F4Description_10"

            Case ListLoadType.F4Description_11
                sTableName = "F4Description_11"

            Case ListLoadType.F4Description_12
                sTableName = "F4Description_12"

            Case ListLoadType.F4Description_13
                sTableName = "F4Description_13"

            Case ListLoadType.F4Description_14
                sTableName = "F4Description_14"

            Case ListLoadType.F4Description_15
                sTableName = "F4Description_15"

            Case ListLoadType.F4Description_16
                sTableName = "F4Description_16"

            Case ListLoadType.F4Description_17
                sTableName = "F4Description_17"

            Case ListLoadType.F4Description_18
                sTableName = "F4Description_18"

            Case ListLoadType.F4Description_19
                sTableName = "F4Description_19"

            Case ListLoadType.F4Description_20
                sTableName = "F4Description_20"

            Case ListLoadType.F4AddFeild_1
                sTableName = "F4AddFeild_1"

            Case ListLoadType.F4AddFeild_2
                sTableName = "F4AddFeild_2"

            Case ListLoadType.F4AddFeild_3
                sTableName = "F4AddFeild_3"


            Case ListLoadType.Account
                sTableName = "Account"

            Case ListLoadType.AccountDepr
                sTableName = "AccountDepr"


            Case ListLoadType.AccountSearchKey
                sTableName = "AccountSearchKey"

            Case ListLoadType.ContactSearchKey
                sTableName = "ContactSearchKey"

            Case ListLoadType.AccountSalePurchase
                sTableName = "AccountSalePurchase"

            Case ListLoadType.AccountSalePurGrp
                sTableName = "AccountSalePurGrp"

            Case ListLoadType.BankCashAcc
                sTableName = "BankCashAcc"


            Case ListLoadType.RevenueGrpAcc
                sTableName = "RevenueGrpAcc"

            Case ListLoadType.BankCashVchAcc
                sTableName = "BankCashVchAcc"


            Case ListLoadType.AccountSundryDrCr
                sTableName = "AccountSundryDrCr"

            Case ListLoadType.AccountingVchPartyList
                sTableName = "AccountingVchPartyList"

            Case ListLoadType.TDSDutiesTaxesAccount
                sTableName = "TDSDutiesTaxesAccount"

            Case ListLoadType.Sale_Type
                sTableName = "Sale_Type"

            Case ListLoadType.Purc_Type
                sTableName = "Purc_Type"

            Case ListLoadType.UnitGST
                sTableName = "UnitGST"

            Case ListLoadType.Unit
                sTableName = "Unit"

            Case ListLoadType.BSundry
                sTableName = "BSundry"

            Case ListLoadType.BSundry_CostOfProd
                sTableName = "BSundry_CostOfProd"

            Case ListLoadType.BOM
                sTableName = "BOM"

            Case ListLoadType.ProcessMaster
                sTableName = "ProcessMaster"

            Case ListLoadType.ProcessCategory
                sTableName = "ProcessCategory"

            Case ListLoadType.ProcessBOM
                sTableName = "ProcessBOM"

            Case ListLoadType.TargetAccGrp
                sTableName = "TargetAccGrp"

            Case ListLoadType.BudgetAccGrp
                sTableName = "BudgetAccGrp"

            Case ListLoadType.CostCenter
                sTableName = "CostCenter"

            Case ListLoadType.CostCenterGrp
                sTableName = "CostCenterGrp"

            Case ListLoadType.Transport
                sTableName = "Transport"

            Case ListLoadType.CostofProduction
                sTableName = "CostofProduction"


            Case ListLoadType.UnitCover
                sTableName = "UnitCover"


            Case ListLoadType.AccDealerType
                sTableName = "AccDealerType"


            Case ListLoadType.AccCategory
                sTableName = "AccCategory"


            Case ListLoadType.AccCategory1
                sTableName = "AccCategory1"

            Case ListLoadType.AccCategory2
                sTableName = "AccCategory2"
            Case ListLoadType.ItemCategoryBoth
                sTableName = "ItemCategoryBoth"
            Case ListLoadType.ItemCategory1
                sTableName = "ItemCategory1"
            Case ListLoadType.ItemCategory2
                sTableName = "ItemCategory2"
            Case ListLoadType.ItemGrpCategory
                sTableName = "ItemGrpCategory"

            Case ListLoadType.Series
                sTableName = "Series"

            Case ListLoadType.SalesMan
                sTableName = "SalesMan"

            Case ListLoadType.SalesMan1
                sTableName = "SalesMan1"

            Case ListLoadType.SalesMan2
                sTableName = "SalesMan2"

            Case ListLoadType.SalesMan3
                sTableName = "SalesMan3"

            Case ListLoadType.ItemDiscount
                sTableName = "ItemDiscount"


            Case ListLoadType.ItemMarkup
                sTableName = "ItemMarkup"

            Case ListLoadType.ItemBundle
                sTableName = "ItemBundle"

        End Select
        ' UnitGST and DealerType lists stop here: the Up, Down, Delete and Backspace handling
        ' above still applies to them, but this handler never reloads them and never raises
        ' Text_KeyDown for their keys.
        If myListLoadType = ListLoadType.UnitGST Then Exit Sub
        If myListLoadType = ListLoadType.DealerType Then Exit Sub



        ' A locked list turns the box red and swallows every key that got this far, blocking
        ' paging and the Text_KeyDown event; Delete, Backspace on empty text and the closed-list
        ' arrows were handled above and still work.
        If TextListLocked = TextListLocked.LockTrue Then
            TextBox1.BackColor = Color.Red
            e.Handled = True
            Exit Sub
        End If

        ' PageUp calls LoadPageUpListItem with the list's current text and the table name wherever
        ' the selection is, then shows the list and refreshes the details.
        If e.KeyCode = Keys.PageUp Then

            LoadPageUpListItem(LBI.ListBox1, LBI.ListBox1.Text, sTableName)
            Application.DoEvents()
            LBI.Visible = True
            ProcCalculate()

        End If

        ' Reached only when the list is open and the selection is on the first item, because every
        ' other Up case exited above. Example: with 5 items at index 0 the previous loader is
        ' called with the current text.
        If e.KeyCode = Keys.Up And LBI.ListBox1.SelectedIndex = 0 Then

            ' The three bin lists pass ListBinMC_CodeAllocate as the last argument, while every
            ' other list passes 0.
            If sTableName = "BinAllocateMC" Then
                LoadPrvListItem(LBI.ListBox1, LBI.ListBox1.Text, sTableName, ListBinMC_CodeAllocate)
            ElseIf sTableName = "BinMC_WithCurrStk" Then
                LoadPrvListItem(LBI.ListBox1, LBI.ListBox1.Text, sTableName, ListBinMC_CodeAllocate)
            ElseIf sTableName = "BinMC_WithCurrStkEmpty" Then
                LoadPrvListItem(LBI.ListBox1, LBI.ListBox1.Text, sTableName, ListBinMC_CodeAllocate)

            Else
                LoadPrvListItem(LBI.ListBox1, LBI.ListBox1.Text, sTableName, 0)
            End If

            ' The list is shown and the details are refreshed after the call whether or not the
            ' loader changed the items.
            Application.DoEvents()
            LBI.Visible = True
            ProcCalculate()

        End If

        ' Fires when the selection is on the last loaded item. Examples: 3 items at index 2
        ' passes, 1 item at index 0 passes, 4 items at index 0 fails the first part, and an empty
        ' open list gives -1 equal to -1 and passes too.
        If e.KeyCode = Keys.Down And LBI.ListBox1.SelectedIndex = LBI.ListBox1.Items.Count - 1 And (Not LBI.ListBox1.SelectedIndex = 0 Or LBI.ListBox1.Items.Count = 1) Then
            ' Same argument choice as the Up reload: ListBinMC_CodeAllocate for the bin lists and
            ' 0 otherwise.
            If sTableName = "BinAllocateMC" Then
                LoadNextListItem(LBI.ListBox1, LBI.ListBox1.Text, sTableName, ListBinMC_CodeAllocate)
            ElseIf sTableName = "BinMC_WithCurrStk" Then
                LoadNextListItem(LBI.ListBox1, LBI.ListBox1.Text, sTableName, ListBinMC_CodeAllocate)
            ElseIf sTableName = "BinMC_WithCurrStkEmpty" Then
                LoadNextListItem(LBI.ListBox1, LBI.ListBox1.Text, sTableName, ListBinMC_CodeAllocate)
            Else
                LoadNextListItem(LBI.ListBox1, LBI.ListBox1.Text, sTableName, 0)
            End If

            Application.DoEvents()
            LBI.Visible = True
            ProcCalculate()

        End If

        ' PageDown always passes 0 as the last argument, including for the bin lists that pass
        ' ListBinMC_CodeAllocate on Up and Down.
        If e.KeyCode = Keys.PageDown Then

            LoadPageDownListItem(LBI.ListBox1, LBI.ListBox1.Text, sTableName, 0)
            Application.DoEvents()
            LBI.Visible = True
            ProcCalculate()
        End If
        ' Keys that got this far, including those that triggered a reload, are passed to the host;
        ' its handlers run inside this same KeyDown call, so they can still set Handled or
        ' SuppressKeyPress on e.
        RaiseEvent Text_KeyDown(sender, e)
    End Sub

    ' The bottom details of the list's current selection, rebuilt after the selection moves.
    Private Sub ProcCalculate()
        ' FillMasterInfo runs before the event is raised, so Text_BottomInfo handlers run after
        ' the refresh for the new selection; every selection move and reload in the key handler
        ' calls this pair.
        FillMasterInfo()
        RaiseEvent Text_BottomInfo()
    End Sub
End Class
