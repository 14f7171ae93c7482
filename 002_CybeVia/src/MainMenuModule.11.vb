' Fills a bulk-printing TreeView with category roots and, under each, one selectable leaf for
' every printable document, voucher, register, statement or report that the running edition and
' the configuration allow. A single public routine does all the work. For each category it adds a
' root node with a fixed key, looks that root up again with Nodes.Find, and hangs leaves under it.
' Each leaf is guarded by an edition tier test, usually combined with feature switches from
' ConfInventoryVij and flags from ConfUserControl. The routine reads CurrentEdition, the edition
' tier values, those configuration structures and the CaptionFull* strings at call time, so they
' must hold their final values before it runs.
Imports System.Data.OleDb
Imports System.Management
Imports System.Security.Cryptography
Partial Module MainMenuModule
    ''' <summary>
    ''' Appends eight roots in a fixed order, plus a ninth Barcode Printing root when the edition
    ''' allows it. The order of the blocks below is the order of the categories in the tree. Nothing
    ''' here clears BulkTV. If the tree already holds a root with one of these keys, Find(...)(0)
    ''' returns that earlier root, because the root level is searched before any children. A second
    ''' call on the same tree would therefore add empty duplicate roots and attach its leaves to the
    ''' first set.
    ''' </summary>
    Public Sub LoadBulkPrintingNode(ByVal BulkTV As TreeView)

        ' Roots are added with image and selected-image index 0 and leaves with 1, so group and
        ' leaf nodes take different icons from the tree's ImageList. The key passed here has to be
        ' the same string that Find uses on the next line.
        BulkTV.Nodes.Add("DocPrint", "Document Printing", 0, 0)
        ' With searchAllChildren set to True, Find returns every node anywhere in the tree whose
        ' key matches, as an array. The root was just added, so element 0 exists on a first call;
        ' an empty result would make the (0) index throw.
        Dim DocumentPrintArray() As TreeNode = BulkTV.Nodes.Find("DocPrint", True)

        ' Each leaf needs every part of its condition to be True. The tier test passes when
        ' CurrentEdition is at or above the named tier, and it is combined with a ConfInventoryVij
        ' switch and a ConfUserControl.TransactionDetails flag. Example: with CurrentEdition equal
        ' to STANDARD_Edition and EnableSalePurcQuotation True but Sale_Quotation False, no
        ' quotation leaf is added. Because And is used rather than AndAlso, every operand is read
        ' even after one is False, but the result is the same.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurcQuotation And ConfUserControl.TransactionDetails.Sale_Quotation Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPSaleQuotation", CaptionFullSaleQuotation + " Invoice", 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurOrder And ConfUserControl.TransactionDetails.Sale_Order Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPSaleOrder", CaptionFullSaleOrder, 1, 1)
        End If

        ' Material issue has no ConfInventoryVij switch, only the tier and the permission flag.
        ' Its key ends in MaterialIssue here but in DeliveryNote under the inventory voucher and
        ' register roots, so anything looking these leaves up by key has to use the exact string
        ' of each root.
        If STANDARD_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Material_Issue Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPMaterialIssue", CaptionFullDeliveryNote + " Invoice", 1, 1)
        End If

        ' Sales and Stock Journal are the only document rows tested against NANO_Edition. The text
        ' is CaptionFullSales followed by " Invoice".
        If NANO_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sales Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPSales", CaptionFullSales + " Invoice", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sale_Return Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPSaleReturn", CaptionFullSaleReturn + " Invoice", 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcQuotation And ConfUserControl.TransactionDetails.Purchase_Quotation Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPPurchaseQuotation", CaptionFullPurchaseQuotation + " Invoice", 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcOrder And ConfUserControl.TransactionDetails.Purchase_Order Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPPurchaseOrder", CaptionFullPurchaseOrder, 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Material_Receipt Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPMaterialReceipt", CaptionFullMaterialReceiptNote + " Invoice", 1, 1)
        End If

        ' Job work transfer is the only document row with no TransactionDetails flag. The tier and
        ' EnableJobWorkOutSite alone decide whether it appears.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableJobWorkOutSite Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPJobWorkTransfer", CaptionFullJobWorkTransfer + " Invoice", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPPurchase", CaptionFullPurchase + " Invoice", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase_Return Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPPurchaseReturn", CaptionFullPurchaseReturn + " Invoice", 1, 1)
        End If

        ' Receipt and Payment texts end in " Advice", the journal, contra and note rows below use
        ' the bare caption, and the stock rows end in " Memo". The suffix is the only difference
        ' from the same caption under the other roots.
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Receipt Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPReceipt", CaptionFullReceipt + " Advice", 1, 1)
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Payment Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPPayment", CaptionFullPayment + " Advice", 1, 1)
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Journal Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPJournal", CaptionFullJournal, 1, 1)
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Contra Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPContra", CaptionFullContra, 1, 1)
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Debit_Note Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPDebitNote", CaptionFullDebitNote, 1, 1)
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Credit_Note Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPCreditNote", CaptionFullCreditNote, 1, 1)
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Stock_Transfer Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPStockTransfer", CaptionFullStockTransfer + " Memo", 1, 1)
        End If

        If NANO_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Stock_Journal Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPStockJournal", CaptionFullStockJournal + " Memo", 1, 1)
        End If

        ' Production and Unassemble both need EnableManufactureFeatures plus their own permission
        ' flag, so turning the manufacture switch off removes both leaves.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.TransactionDetails.Production Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPProduction", CaptionFullProduction + " Memo", 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.TransactionDetails.Unassemble Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPUnassemble", CaptionFullUnassemble + " Memo", 1, 1)
        End If

        ' Stock verification has no ConfInventoryVij switch; only the STANDARD tier and the
        ' PStk_Verification flag decide it.
        If STANDARD_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.PStk_Verification Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPPStkVerification", CaptionFullStockVerification, 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePackingList And ConfUserControl.TransactionDetails.Packing_List Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPPackingList", CaptionFullPackingList, 1, 1)
        End If

        ' Gate pass in and out share EnableGatePassSystem, and QC in and out share
        ' EnableQtySystem, so turning one switch off removes both rows of its pair. Each row still
        ' keeps its own permission flag.
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem And ConfUserControl.TransactionDetails.Gate_Pass_In Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPGatePassIn", CaptionFullGatePassIn, 1, 1)
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem And ConfUserControl.TransactionDetails.Gate_Pass_Out Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPGatePassOut", CaptionFullGatePassOut, 1, 1)
        End If

        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableQtySystem And ConfUserControl.TransactionDetails.QC_Material_In Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPQCMaterialIn", CaptionFullQCMaterialIn, 1, 1)
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableQtySystem And ConfUserControl.TransactionDetails.QC_Material_Out Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPQCMaterialOut", CaptionFullQCMaterialOut, 1, 1)
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableIndent And ConfUserControl.TransactionDetails.Indent Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPIndent", CaptionFullIndent, 1, 1)
        End If

        ' Work order is the only document row with four tests: the ERP tier, EnableWorkOrder,
        ' EnableManufactureFeatures and the Work_Order flag. The same four tests are repeated
        ' under the inventory voucher and register roots.
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableWorkOrder And ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.TransactionDetails.Work_Order Then
            DocumentPrintArray(0).Nodes.Add("DocPrintBPWorkOrder", CaptionFullWorkOrder, 1, 1)
        End If

        ' Accounts voucher printing lists ten rows: sales, purchase, their returns, receipt,
        ' payment, journal, contra and the two notes. Each uses the same tests as its
        ' document-printing counterpart, with the bare caption and a key prefixed AccVchPrint.
        BulkTV.Nodes.Add("AccVchPrint", "Accounts Voucher Printing", 0, 0)
        Dim AccountVoucherPrintArray() As TreeNode = BulkTV.Nodes.Find("AccVchPrint", True)

        ' Sales again uses NANO_Edition, while the other nine rows here use Basic_Edition.
        If NANO_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sales Then
            AccountVoucherPrintArray(0).Nodes.Add("AccVchPrintBPSales", CaptionFullSales, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sale_Return Then
            AccountVoucherPrintArray(0).Nodes.Add("AccVchPrintBPSaleReturn", CaptionFullSaleReturn, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase Then
            AccountVoucherPrintArray(0).Nodes.Add("AccVchPrintBPPurchase", CaptionFullPurchase, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase_Return Then
            AccountVoucherPrintArray(0).Nodes.Add("AccVchPrintBPPurchaseReturn", CaptionFullPurchaseReturn, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Receipt Then
            AccountVoucherPrintArray(0).Nodes.Add("AccVchPrintBPReceipt", CaptionFullReceipt, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Payment Then
            AccountVoucherPrintArray(0).Nodes.Add("AccVchPrintBPPayment", CaptionFullPayment, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Journal Then
            AccountVoucherPrintArray(0).Nodes.Add("AccVchPrintBPJournal", CaptionFullJournal, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Contra Then
            AccountVoucherPrintArray(0).Nodes.Add("AccVchPrintBPContra", CaptionFullContra, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Debit_Note Then
            AccountVoucherPrintArray(0).Nodes.Add("AccVchPrintBPDebitNote", CaptionFullDebitNote, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Credit_Note Then
            AccountVoucherPrintArray(0).Nodes.Add("AccVchPrintBPCreditNote", CaptionFullCreditNote, 1, 1)
        End If


        ' Inventory voucher printing repeats the document-printing rows except receipt, payment,
        ' journal, contra and the two notes. It uses bare captions and InvVchPrint-prefixed keys.
        BulkTV.Nodes.Add("InvVchPrint", "Inventory Voucher Printing", 0, 0)
        Dim InventoryVoucherPrintArray() As TreeNode = BulkTV.Nodes.Find("InvVchPrint", True)

        ' The quotation and order rows carry the same three-part tests as under document printing,
        ' so both roots gain or lose these leaves together.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurcQuotation And ConfUserControl.TransactionDetails.Sale_Quotation Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPSaleQuotation", CaptionFullSaleQuotation, 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurOrder And ConfUserControl.TransactionDetails.Sale_Order Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPSaleOrder", CaptionFullSaleOrder, 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Material_Issue Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPDeliveryNote", CaptionFullDeliveryNote, 1, 1)
        End If

        If NANO_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sales Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPSales", CaptionFullSales, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sale_Return Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPSaleReturn", CaptionFullSaleReturn, 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcQuotation And ConfUserControl.TransactionDetails.Purchase_Quotation Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPPurchaseQuotation", CaptionFullPurchaseQuotation, 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcOrder And ConfUserControl.TransactionDetails.Purchase_Order Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPPurchaseOrder", CaptionFullPurchaseOrder, 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Material_Receipt Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPMaterialReceiptNote", CaptionFullMaterialReceiptNote, 1, 1)
        End If

        ' Unlike the document and register roots, this job work row also needs
        ' udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer. With job work on but direct transfer
        ' off, the row appears under those roots but not here.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableJobWorkOutSite _
        And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPJobWorkTransfer", CaptionFullJobWorkTransfer, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPPurchase", CaptionFullPurchase, 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase_Return Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPPurchaseReturn", CaptionFullPurchaseReturn, 1, 1)
        End If

        ' Stock transfer and stock journal need only a tier and a permission flag here, as they do
        ' under document printing.
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Stock_Transfer Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPStockTransfer", CaptionFullStockTransfer, 1, 1)
        End If

        If NANO_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Stock_Journal Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPStockJournal", CaptionFullStockJournal, 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.TransactionDetails.Production Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPProduction", CaptionFullProduction, 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.TransactionDetails.Unassemble Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPUnassemble", CaptionFullUnassemble, 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.PStk_Verification Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPPStkVerification", CaptionFullStockVerification, 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePackingList And ConfUserControl.TransactionDetails.Packing_List Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPPackingList", CaptionFullPackingList, 1, 1)
        End If

        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem And ConfUserControl.TransactionDetails.Gate_Pass_In Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPGatePassIn", CaptionFullGatePassIn, 1, 1)
        End If

        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem And ConfUserControl.TransactionDetails.Gate_Pass_Out Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPGatePassOut", CaptionFullGatePassOut, 1, 1)
        End If

        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableQtySystem And ConfUserControl.TransactionDetails.QC_Material_In Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPQCMaterialIn", CaptionFullQCMaterialIn, 1, 1)
        End If

        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableQtySystem And ConfUserControl.TransactionDetails.QC_Material_Out Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPQCMaterialOut", CaptionFullQCMaterialOut, 1, 1)
        End If
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableIndent And ConfUserControl.TransactionDetails.Indent Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPIndent", CaptionFullIndent, 1, 1)
        End If

        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableWorkOrder And ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.TransactionDetails.Work_Order Then
            InventoryVoucherPrintArray(0).Nodes.Add("InvVchPrintBPWorkOrder", CaptionFullWorkOrder, 1, 1)
        End If

        ' The Reminder Printing root is added even when its only leaf is gated out, which leaves
        ' an empty category. The payment reminder follows the Payment flag and the Basic_Edition
        ' tier.
        BulkTV.Nodes.Add("ReminderPrint", "Reminder Printing", 0, 0)
        Dim ReminderPrintArray() As TreeNode = BulkTV.Nodes.Find("ReminderPrint", True)

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Payment Then
            ReminderPrintArray(0).Nodes.Add("ReminderPrintBPPaymentReminder", "Payment Reminder", 1, 1)
        End If

        ' The statement leaves carry no tests, so all six appear in every edition and for every
        ' configuration.
        BulkTV.Nodes.Add("StatementPrint", "Statement Printing", 0, 0)
        Dim StatementPrintArray() As TreeNode = BulkTV.Nodes.Find("StatementPrint", True)
        StatementPrintArray(0).Nodes.Add("StatementPrintBPAccStatement", "Accounts Statement", 1, 1)
        StatementPrintArray(0).Nodes.Add("StatementPrintBPAccConfirm", "Accounts Confirmation", 1, 1)
        StatementPrintArray(0).Nodes.Add("StatementPrintBPInterestStatement", "Interest Statement", 1, 1)
        StatementPrintArray(0).Nodes.Add("StatementPrintBPBankStatement", "Bank Statement", 1, 1)
        StatementPrintArray(0).Nodes.Add("StatementPrintBPDayBook", "Day Book", 1, 1)
        StatementPrintArray(0).Nodes.Add("StatementPrintBPCashBook", "Cash Book", 1, 1)


        ' Accounting registers mirror the ten accounts voucher rows and their tests, with "
        ' Register" appended to each caption. The sales key here is AccRegPrintBPSale, in the
        ' singular, while the inventory register uses InvRegPrintBPSales.
        BulkTV.Nodes.Add("AccRegPrint", "Accounting Register Printing", 0, 0)
        Dim AccountRegisterPrintArray() As TreeNode = BulkTV.Nodes.Find("AccRegPrint", True)

        If NANO_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sales Then
            AccountRegisterPrintArray(0).Nodes.Add("AccRegPrintBPSale", CaptionFullSales + " Register", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sale_Return Then
            AccountRegisterPrintArray(0).Nodes.Add("AccRegPrintBPSaleReturn", CaptionFullSaleReturn + " Register", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase Then
            AccountRegisterPrintArray(0).Nodes.Add("AccRegPrintBPPurchase", CaptionFullPurchase + " Register", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase_Return Then
            AccountRegisterPrintArray(0).Nodes.Add("AccRegPrintBPPurchaseReturn", CaptionFullPurchaseReturn + " Register", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Receipt Then
            AccountRegisterPrintArray(0).Nodes.Add("AccRegPrintBPReceipt", CaptionFullReceipt + " Register", 1, 1)
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Payment Then
            AccountRegisterPrintArray(0).Nodes.Add("AccRegPrintBPPayment", CaptionFullPayment + " Register", 1, 1)
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Journal Then
            AccountRegisterPrintArray(0).Nodes.Add("AccRegPrintBPJournal", CaptionFullJournal + " Register", 1, 1)
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Contra Then
            AccountRegisterPrintArray(0).Nodes.Add("AccRegPrintBPContra", CaptionFullContra + " Register", 1, 1)
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Debit_Note Then
            AccountRegisterPrintArray(0).Nodes.Add("AccRegPrintBPDebitNote", CaptionFullDebitNote + " Register", 1, 1)
        End If
        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Credit_Note Then
            AccountRegisterPrintArray(0).Nodes.Add("AccRegPrintBPCreditNote", CaptionFullCreditNote + " Register", 1, 1)
        End If

        ' Inventory registers cover fewer rows than the inventory voucher root: no stock
        ' verification, packing list, gate pass or QC rows are added here.
        BulkTV.Nodes.Add("InvRegPrint", "Inventory Register Printing", 0, 0)
        Dim InventoryRegisterPrintArray() As TreeNode = BulkTV.Nodes.Find("InvRegPrint", True)

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurcQuotation _
        And ConfUserControl.TransactionDetails.Sale_Quotation Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPSaleQuotation", CaptionFullSaleQuotation + " Register", 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurOrder _
        And ConfUserControl.TransactionDetails.Sale_Order Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPSaleOrder", CaptionFullSaleOrder + " Register", 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Material_Issue Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPDeliveryNote", CaptionFullDeliveryNote + " Register", 1, 1)
        End If

        If NANO_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sales Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPSales", CaptionFullSales + " Register", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sale_Return Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPSaleReturn", CaptionFullSaleReturn + " Register", 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcQuotation _
        And ConfUserControl.TransactionDetails.Purchase_Quotation Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPPurchaseQuotation", CaptionFullPurchaseQuotation + " Register", 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcOrder And ConfUserControl.TransactionDetails.Purchase_Order Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPPurchaseOrder", CaptionFullPurchaseOrder + " Register", 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Material_Receipt Then
            ' The material receipt key here ends in ReceiptNote. The inventory voucher root uses
            ' MaterialReceiptNote and the document root MaterialReceipt for the same caption.
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPReceiptNote", CaptionFullMaterialReceiptNote + " Register", 1, 1)
        End If


        ' As under document printing, job work needs only the tier and EnableJobWorkOutSite here,
        ' without the direct-transfer switch.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableJobWorkOutSite Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPJobWorkTransfer", CaptionFullJobWorkTransfer + " Register", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPPurchase", CaptionFullPurchase + " Register", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase_Return Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPPurchaseReturn", CaptionFullPurchaseReturn + " Register", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Stock_Transfer Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPStockTransfer", CaptionFullStockTransfer + " Register", 1, 1)
        End If

        If NANO_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Stock_Journal Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPStockJournal", CaptionFullStockJournal + " Register", 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.TransactionDetails.Production Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPProduction", CaptionFullProduction + " Register", 1, 1)
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.TransactionDetails.Unassemble Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPUnassemble", CaptionFullUnassemble + " Register", 1, 1)
        End If


        ' Indent and work order are the only ERP-tier rows under this root.
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableIndent And ConfUserControl.TransactionDetails.Indent Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPIndent", CaptionFullIndent + " Register", 1, 1)
        End If

        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableWorkOrder And ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.TransactionDetails.Work_Order Then
            InventoryRegisterPrintArray(0).Nodes.Add("InvRegPrintBPWorkOrder", CaptionFullWorkOrder + " Register", 1, 1)
        End If

        ' Final accounts rows are tested against ConfUserControl.ReportDetails rather than
        ' TransactionDetails. The operands are written flag first with CurrentEdition >= tier,
        ' which means the same as the tier <= CurrentEdition form used above.
        BulkTV.Nodes.Add("FinalAccPrint", "Final Accounts Printing", 0, 0)
        Dim FinalAccountsPrintArray() As TreeNode = BulkTV.Nodes.Find("FinalAccPrint", True)


        ' Trial balance is the only final-accounts row tested against NANO_Edition; the others use
        ' Basic_Edition.
        If ConfUserControl.ReportDetails.TrailBalance And CurrentEdition >= NANO_Edition Then
            FinalAccountsPrintArray(0).Nodes.Add("FinalAccPrintBPTrialBal", "Trial Balance", 1, 1)
        End If

        If ConfUserControl.ReportDetails.TradingAccount And CurrentEdition >= Basic_Edition Then
            FinalAccountsPrintArray(0).Nodes.Add("FinalAccPrintBPTradingAcc", "Trading Account", 1, 1)
        End If

        If ConfUserControl.ReportDetails.ProfitAndLoss And CurrentEdition >= Basic_Edition Then
            FinalAccountsPrintArray(0).Nodes.Add("FinalAccPrintBPPLAcc", "Profit & Loss Account", 1, 1)
        End If

        ' The combined statement needs both TradingAccount and ProfitAndLoss. A user holding only
        ' one of these flags sees that single account above but not the combined row.
        If ConfUserControl.ReportDetails.TradingAccount And ConfUserControl.ReportDetails.ProfitAndLoss And CurrentEdition >= Basic_Edition Then
            FinalAccountsPrintArray(0).Nodes.Add("FinalAccPrintBPTrandingPLAcc", "Trading and Profit & Loss Account", 1, 1)
        End If

        If ConfUserControl.ReportDetails.BalanceSheet And CurrentEdition >= Basic_Edition Then

            FinalAccountsPrintArray(0).Nodes.Add("FinalAccPrintBPBalSheet", "Balance Sheet", 1, 1)
        End If

        If ConfUserControl.ReportDetails.DepreciationReport And CurrentEdition >= Basic_Edition Then

            FinalAccountsPrintArray(0).Nodes.Add("FinalAccPrintBPDepChart", "Depreciation Chart", 1, 1)
        End If

        ' This row and the next two have no ReportDetails flag and depend on the edition tier
        ' alone.
        If CurrentEdition >= Basic_Edition Then

            FinalAccountsPrintArray(0).Nodes.Add("FinalAccPrintBPPaymentReceipt", "Payment & Recipt Account", 1, 1)
        End If

        If CurrentEdition >= Basic_Edition Then
            FinalAccountsPrintArray(0).Nodes.Add("FinalAccPrintBPIncomeExpenditure", "Income & Expenditure Account", 1, 1)
        End If

        If CurrentEdition >= Basic_Edition Then
            FinalAccountsPrintArray(0).Nodes.Add("FinalAccPrintBPBalSheetSchedule", "Balance Sheet Schedule", 1, 1)
        End If

        ' Barcode Printing is the only root created conditionally. Below STANDARD_Edition neither
        ' it nor its two sub-groups exist, and a Find for any of their keys returns an empty
        ' array.
        If CurrentEdition >= STANDARD_Edition Then
            BulkTV.Nodes.Add("BarcodePrint", "Barcode Printing", 0, 0)
            Dim BarcodePrint() As TreeNode = BulkTV.Nodes.Find("BarcodePrint", True)

            ' BarcodePrint(0) is a root, so its Index is its position in BulkTV.Nodes, and
            ' BulkTV.Nodes(Index) is that same node. This holds only while the barcode group stays
            ' at root level. The label groups are intermediate categories, so they take image
            ' index 0 like the roots.
            BulkTV.Nodes(BarcodePrint(0).Index).Nodes.Add("ItemLblPrint", "Item Label Printing", 0, 0)
            ' The recursive Find reaches ItemLblPrint even though it sits one level below the
            ' root.
            Dim itemLblPrint() As TreeNode = BulkTV.Nodes.Find("ItemLblPrint", True)
            ' Item labels offer four sources, all unconditional once the barcode root exists.
            itemLblPrint(0).Nodes.Add("BarcodeBPPrintItmFromVch", "Print from Vouchers", 1, 1)
            itemLblPrint(0).Nodes.Add("BarcodeBPPrintItmList", "Print from Item Master List", 1, 1)
            itemLblPrint(0).Nodes.Add("BarcodeBPPrintFromStk", "Print from Stock", 1, 1)
            itemLblPrint(0).Nodes.Add("BarcodeBPPrintFromBCNBatch", "Print from BCN/Batch", 1, 1)


            ' The account label group is built the same way as the item group, as a second child
            ' of the barcode root.
            BulkTV.Nodes(BarcodePrint(0).Index).Nodes.Add("AccLblPrint", "Account Label Printing", 0, 0)
            Dim accLblPrint() As TreeNode = BulkTV.Nodes.Find("AccLblPrint", True)
            ' Both label groups have a leaf with the text "Print from Vouchers", so only their
            ' keys, BarcodeBPPrintItmFromVch and BarcodeBPPrintAccFromVch, tell them apart.
            accLblPrint(0).Nodes.Add("BarcodeBPPrintAccFromVch", "Print from Vouchers", 1, 1)
            accLblPrint(0).Nodes.Add("BarcodeBPPrintAccList", "Print from Account Master List", 1, 1)
        End If

    End Sub
End Module
