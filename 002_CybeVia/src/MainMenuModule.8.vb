' Builds the transaction menu in a TreeView from three inputs: the edition level, the inventory
' configuration switches and the current user's transaction rights. LoadTransactionNode appends
' root nodes in six groups in a fixed order: sales, purchase, vouchers, internal movements, indent
' and manufacturing, then miscellaneous. Each parent gets Add, Modify, List and sometimes QC List
' leaves. After each of the first five groups, a dashed separator root is appended only if that
' group added at least one parent. Image index 0 marks parents, 1 marks leaves and 2 marks
' separators.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Windows.Forms

#End Region

Partial Module MainMenuModule

#Region "Transaction Tree View Loading"
    ''' <summary>
    ''' Appends to TransTV.Nodes and never clears it. If the tree already holds these keys, Find
    ''' returns the earlier node with the same Name first, and the new leaves attach to that node.
    ''' Every parent follows one pattern: a gate on edition and configuration, then a gate on the
    ''' user's right for that transaction, then one leaf each for the Add, View and List rights. A
    ''' parent is still added when all three leaf rights are off, and it is left with no children.
    ''' </summary>
    Public Sub LoadTransactionNode(ByVal TransTV As TreeView)

        Dim FoundRec As Boolean = True
        ' Each group flag starts False and becomes True once any parent of its group is added. It
        ' only decides whether that group's separator is written; no flag is read by a later
        ' group.
        Dim SaleTrans As Boolean
        Dim PurchaseTrans As Boolean
        Dim CRDRTrans As Boolean
        Dim IntTrans As Boolean
        Dim MfgTrans As Boolean

#Region "Sales"

        ' Reset here so the sales separator depends only on the sales parents added below.
        SaleTrans = False

        ' Editions are compared as ordered values, so this needs at least STANDARD_Edition plus
        ' the quotation switch before the user's Sale_Quotation right is read. And evaluates both
        ' operands, which is harmless because every operand is a plain flag.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurcQuotation = True Then
            If ConfUserControl.TransactionDetails.Sale_Quotation Then
                SaleTrans = True
                ' The three-argument Add sets the Name key, the caption and image index 0. The
                ' caption comes from a shared caption field rather than a literal.
                TransTV.Nodes.Add("SaleQuotation", CaptionFullSaleQuotation, 0)
                ' Find with searchAllChildren True matches Name at any depth, ignoring case.
                ' oNode(0) is the first match in tree order, which is the node just added as long
                ' as no earlier node carries this key.
                Dim oNode() As TreeNode = TransTV.Nodes.Find("SaleQuotation", True)
                ' Worked case: with Sale_Quotation_Add True, Sale_Quotation_View False and
                ' Sale_Quotation_List True, the parent gets two leaves, Add then List, in code
                ' order.
                If ConfUserControl.TransactionDetails.Sale_Quotation_Add Then oNode(0).Nodes.Add("SaleQuotationAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Sale_Quotation_View Then oNode(0).Nodes.Add("SaleQuotationMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Sale_Quotation_List Then oNode(0).Nodes.Add("SaleQuotationList", "List", 1, 1)
            End If
        End If

        ' Same shape as quotations, gated by EnableSalePurOrder instead of
        ' EnableSalePurcQuotation.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableSalePurOrder = True Then
            If ConfUserControl.TransactionDetails.Sale_Order Then
                SaleTrans = True
                TransTV.Nodes.Add("SaleOrder", CaptionFullSaleOrder, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("SaleOrder", True)
                If ConfUserControl.TransactionDetails.Sale_Order_Add Then oNode(0).Nodes.Add("SaleOrderAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Sale_Order_View Then oNode(0).Nodes.Add("SaleOrderMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Sale_Order_List Then oNode(0).Nodes.Add("SaleOrderList", "List", 1, 1)
            End If
        End If

        ' The delivery note parent, keyed MaterialIssue, needs only the STANDARD tier and the
        ' user's right; no configuration switch is checked.
        If STANDARD_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Material_Issue Then
                SaleTrans = True
                TransTV.Nodes.Add("MaterialIssue", CaptionFullDeliveryNote, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("MaterialIssue", True)
                If ConfUserControl.TransactionDetails.Material_Issue_Add Then oNode(0).Nodes.Add("MatIssueAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Material_Issue_View Then oNode(0).Nodes.Add("MatIssueMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Material_Issue_List Then oNode(0).Nodes.Add("MatIssueList", "List", 1, 1)
            End If
        End If

        ' This parent appears only when CurrentUser equals "Z", and its three leaves are added
        ' without checking any leaf right. It sets SaleTrans, so the sales separator is written
        ' even if the user has no other sales right.
        If Basic_Edition <= CurrentEdition And CurrentUser = "Z" Then
            SaleTrans = True
            TransTV.Nodes.Add("Sales", "Sales Old", 0)
            Dim oNode() As TreeNode = TransTV.Nodes.Find("Sales", True)
            oNode(0).Nodes.Add("SalesAdd", "Add", 1, 1)
            oNode(0).Nodes.Add("SalesMod", "Modify", 1, 1)
            oNode(0).Nodes.Add("SalesList", "List", 1, 1)
        End If

        ' The List leaf here reuses the key SalesList of the leaf under the Sales Old parent. When
        ' both parents exist, two leaves share that Name.
        If NANO_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Sales Then
            SaleTrans = True
            TransTV.Nodes.Add("SalesTest", CaptionFullSales, 0)
            Dim oNode() As TreeNode = TransTV.Nodes.Find("SalesTest", True)
            If ConfUserControl.TransactionDetails.Sales_Add Then oNode(0).Nodes.Add("SalesAddTest", "Add", 1, 1)
            If ConfUserControl.TransactionDetails.Sales_View Then oNode(0).Nodes.Add("SalesModTest", "Modify", 1, 1)
            If ConfUserControl.TransactionDetails.Sales_List Then oNode(0).Nodes.Add("SalesList", "List", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Sale_Return Then
                SaleTrans = True
                TransTV.Nodes.Add("SaleReturn", CaptionFullSaleReturn, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("SaleReturn", True)
                If ConfUserControl.TransactionDetails.Sale_Return_Add Then oNode(0).Nodes.Add("SalesRetAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Sale_Return_View Then oNode(0).Nodes.Add("SalesRetMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Sale_Return_List Then oNode(0).Nodes.Add("SalesRetList", "List", 1, 1)
                ' A QC List leaf is added only when both the sale return QC switch and
                ' EnableQtySystem are on. It does not depend on the List right.
                If ConfInventoryVij.udtInvQCModuleDet.EnableSaleReturnQC And ConfInventoryVij.EnableQtySystem Then oNode(0).Nodes.Add("QCSaleReturnList", "QC List", 1, 1)
            End If
        End If

        ' Worked case: if every sales right is off, no sales parent is added, SaleTrans stays
        ' False and no separator is written, so the purchase group follows directly. Each
        ' separator key differs from every transaction key, so Find never lands on a separator.
        If SaleTrans Then TransTV.Nodes.Add("SÆ", "------------------------------", 2, 2)

#End Region

#Region "Purchase"

        ' Reset so the purchase separator reflects only parents added in this group.
        PurchaseTrans = False

        ' Purchase quotations use their own switch, EnablePurcQuotation, separate from the sale
        ' quotation switch.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcQuotation = True Then
            If ConfUserControl.TransactionDetails.Purchase_Quotation Then
                PurchaseTrans = True
                TransTV.Nodes.Add("PurchaseQuotation", CaptionFullPurchaseQuotation, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("PurchaseQuotation", True)
                If ConfUserControl.TransactionDetails.Purchase_Quotation_Add Then oNode(0).Nodes.Add("PurchQuotationAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Purchase_Quotation_View Then oNode(0).Nodes.Add("PurchQuotationMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Purchase_Quotation_List Then oNode(0).Nodes.Add("PurchQuotationList", "List", 1, 1)
            End If
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePurcOrder = True Then
            If ConfUserControl.TransactionDetails.Purchase_Order Then
                PurchaseTrans = True
                TransTV.Nodes.Add("PurchaseOrder", CaptionFullPurchaseOrder, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("PurchaseOrder", True)
                If ConfUserControl.TransactionDetails.Purchase_Order_Add Then oNode(0).Nodes.Add("PurchOrderAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Purchase_Order_View Then oNode(0).Nodes.Add("PurchOrderMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Purchase_Order_List Then oNode(0).Nodes.Add("PurchOrderList", "List", 1, 1)
            End If
        End If

        ' Gate pass out and gate pass in share the ERP tier and EnableGatePassSystem but each
        ' checks its own right, so either can appear without the other.
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem = True Then
            If ConfUserControl.TransactionDetails.Gate_Pass_Out Then
                PurchaseTrans = True
                TransTV.Nodes.Add("GatePassOut", CaptionFullGatePassOut, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("GatePassOut", True)
                If ConfUserControl.TransactionDetails.Gate_Pass_Out_Add Then oNode(0).Nodes.Add("GatePassOutAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Gate_Pass_Out_View Then oNode(0).Nodes.Add("GatePassOutMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Gate_Pass_Out_List Then oNode(0).Nodes.Add("GatePassOutList", "List", 1, 1)
            End If
        End If

        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableGatePassSystem = True Then
            If ConfUserControl.TransactionDetails.Gate_Pass_In Then
                PurchaseTrans = True
                TransTV.Nodes.Add("GatePassIn", CaptionFullGatePassIn, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("GatePassIn", True)
                If ConfUserControl.TransactionDetails.Gate_Pass_In_Add Then oNode(0).Nodes.Add("GatePassInAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Gate_Pass_In_View Then oNode(0).Nodes.Add("GatePassInMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Gate_Pass_In_List Then oNode(0).Nodes.Add("GatePassInList", "List", 1, 1)
            End If
        End If

        ' The material receipt leaves use MatRet keys; the MRN QC switch plus EnableQtySystem adds
        ' a QC List leaf.
        If STANDARD_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Material_Receipt Then
                PurchaseTrans = True
                TransTV.Nodes.Add("MaterialReceipt", CaptionFullMaterialReceiptNote, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("MaterialReceipt", True)
                If ConfUserControl.TransactionDetails.Material_Receipt_Add Then oNode(0).Nodes.Add("MatRetAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Material_Receipt_View Then oNode(0).Nodes.Add("MatRetMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Material_Receipt_List Then oNode(0).Nodes.Add("MatRetList", "List", 1, 1)
                If ConfInventoryVij.udtInvQCModuleDet.EnableMRNQC And ConfInventoryVij.EnableQtySystem Then oNode(0).Nodes.Add("QCMatRetList", "QC List", 1, 1)
            End If
        End If

        If STANDARD_Edition <= CurrentEdition Then

            ' Job work transfer needs both the out-site switch and its direct-transfer switch, and
            ' is nested inside the STANDARD tier check.
            If ConfInventoryVij.EnableJobWorkOutSite And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer Then
                If ConfUserControl.TransactionDetails.JobWorkTransfer Then
                    PurchaseTrans = True
                    TransTV.Nodes.Add("JobWorkTransfer", CaptionFullJobWorkTransfer, 0)
                    Dim oNode() As TreeNode = TransTV.Nodes.Find("JobWorkTransfer", True)
                    If ConfUserControl.TransactionDetails.JobWorkTransfer_Add Then oNode(0).Nodes.Add("JobWrkTranAdd", "Add", 1, 1)
                    If ConfUserControl.TransactionDetails.JobWorkTransfer_View Then oNode(0).Nodes.Add("JobWrkTranMod", "Modify", 1, 1)
                    If ConfUserControl.TransactionDetails.JobWorkTransfer_List Then oNode(0).Nodes.Add("JobWrkTranList", "List", 1, 1)
                End If
            End If

        End If

        ' As with Sales Old, this parent appears only for CurrentUser "Z" and has fixed leaves.
        ' Its QC List leaf still follows the purchase QC switch and EnableQtySystem.
        If Basic_Edition <= CurrentEdition And CurrentUser = "Z" Then
            PurchaseTrans = True
            TransTV.Nodes.Add("Purchase", "Purchase Old", 0)
            Dim oNode() As TreeNode = TransTV.Nodes.Find("Purchase", True)
            oNode(0).Nodes.Add("PurcAdd", "Add", 1, 1)
            oNode(0).Nodes.Add("PurcMod", "Modify", 1, 1)
            oNode(0).Nodes.Add("PurcList", "List", 1, 1)
            If ConfInventoryVij.udtInvQCModuleDet.EnablePurchaseQC And ConfInventoryVij.EnableQtySystem Then oNode(0).Nodes.Add("QCPurcList", "QC List", 1, 1)
        End If

        If Basic_Edition <= CurrentEdition And ConfUserControl.TransactionDetails.Purchase Then
            PurchaseTrans = True
            TransTV.Nodes.Add("PurchaseTest", CaptionFullPurchase, 0)
            Dim oNode() As TreeNode = TransTV.Nodes.Find("PurchaseTest", True)
            If ConfUserControl.TransactionDetails.Purchase_Add Then oNode(0).Nodes.Add("PurchaseAddTest", "Add", 1, 1)
            If ConfUserControl.TransactionDetails.Purchase_View Then oNode(0).Nodes.Add("PurchaseModTest", "Modify", 1, 1)
            ' The PurcList key here, and QCPurcList below, repeat the leaf keys of Purchase Old,
            ' so both parents can hold leaves with the same Name.
            If ConfUserControl.TransactionDetails.Purchase_List Then oNode(0).Nodes.Add("PurcList", "List", 1, 1)
            If ConfInventoryVij.udtInvQCModuleDet.EnablePurchaseQC And ConfInventoryVij.EnableQtySystem Then oNode(0).Nodes.Add("QCPurcList", "QC List", 1, 1)
        End If

        ' Purchase return has no QC List leaf, unlike sale return.
        If Basic_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Purchase_Return Then
                PurchaseTrans = True
                TransTV.Nodes.Add("PurchaseReturn", CaptionFullPurchaseReturn, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("PurchaseReturn", True)
                If ConfUserControl.TransactionDetails.Purchase_Return_Add Then oNode(0).Nodes.Add("PurchReturnAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Purchase_Return_View Then oNode(0).Nodes.Add("PurchReturnMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Purchase_Return_List Then oNode(0).Nodes.Add("PurchReturnList", "List", 1, 1)
            End If
        End If

        ' The purchase separator is written only if at least one purchase parent was added.
        If PurchaseTrans Then TransTV.Nodes.Add("S1Æ", "------------------------------", 2, 2)

#End Region

#Region "Command/Vouchers"

        ' Voucher group: each of its six parents requires only Basic_Edition and the user's own
        ' right, with no configuration switch.
        CRDRTrans = False

        If Basic_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Receipt Then
                CRDRTrans = True
                TransTV.Nodes.Add("Receipt", CaptionFullReceipt, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("Receipt", True)
                If ConfUserControl.TransactionDetails.Receipt_Add Then oNode(0).Nodes.Add("RecAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Receipt_View Then oNode(0).Nodes.Add("RecMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Receipt_List Then oNode(0).Nodes.Add("RecList", "List", 1, 1)
            End If
        End If

        If Basic_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Payment Then
                CRDRTrans = True
                TransTV.Nodes.Add("Payment", CaptionFullPayment, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("Payment", True)
                If ConfUserControl.TransactionDetails.Payment_Add Then oNode(0).Nodes.Add("PayAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Payment_View Then oNode(0).Nodes.Add("PayMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Payment_List Then oNode(0).Nodes.Add("PayList", "List", 1, 1)
            End If
        End If

        If Basic_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Journal Then
                CRDRTrans = True
                TransTV.Nodes.Add("Journal", CaptionFullJournal, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("Journal", True)
                If ConfUserControl.TransactionDetails.Journal_Add Then oNode(0).Nodes.Add("JourAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Journal_View Then oNode(0).Nodes.Add("JourMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Journal_List Then oNode(0).Nodes.Add("JourList", "List", 1, 1)
            End If
        End If

        If Basic_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Contra Then
                CRDRTrans = True
                TransTV.Nodes.Add("Contra", CaptionFullContra, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("Contra", True)
                If ConfUserControl.TransactionDetails.Contra_Add Then oNode(0).Nodes.Add("ContraAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Contra_View Then oNode(0).Nodes.Add("ContraMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Contra_List Then oNode(0).Nodes.Add("ContraList", "List", 1, 1)
            End If
        End If

        If Basic_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Debit_Note Then
                CRDRTrans = True
                TransTV.Nodes.Add("DebitNote", CaptionFullDebitNote, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("DebitNote", True)
                If ConfUserControl.TransactionDetails.Debit_Note_Add Then oNode(0).Nodes.Add("DrNoteAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Debit_Note_View Then oNode(0).Nodes.Add("DrNoteMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Debit_Note_List Then oNode(0).Nodes.Add("DrNoteList", "List", 1, 1)
            End If
        End If

        If Basic_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Credit_Note Then
                CRDRTrans = True
                TransTV.Nodes.Add("CreditNote", CaptionFullCreditNote, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("CreditNote", True)
                If ConfUserControl.TransactionDetails.Credit_Note_Add Then oNode(0).Nodes.Add("CrNoteAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Credit_Note_View Then oNode(0).Nodes.Add("CrNoteMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Credit_Note_List Then oNode(0).Nodes.Add("CrNoteList", "List", 1, 1)
            End If
        End If

        ' The separator is written when at least one of receipt, payment, journal, contra, debit
        ' note or credit note was added.
        If CRDRTrans Then TransTV.Nodes.Add("S2Æ", "------------------------------", 2, 2)

#End Region

#Region "Internal Module"

        ' Reset for the internal movement group.
        IntTrans = False

        ' Internal challan out and in both need the ERP tier and EnableInternalChalanSystem. Only
        ' the in side can add a QC List leaf.
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableInternalChalanSystem = True Then
            If ConfUserControl.TransactionDetails.Internal_Challan_Out Then
                IntTrans = True
                TransTV.Nodes.Add("InternalChallanOut", CaptionFullInterChallanIssue, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("InternalChallanOut", True)
                If ConfUserControl.TransactionDetails.Internal_Challan_Out_Add Then oNode(0).Nodes.Add("IntChallanOutAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Internal_Challan_Out_View Then oNode(0).Nodes.Add("IntChallanOutMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Internal_Challan_Out_List Then oNode(0).Nodes.Add("IntChallanOutList", "List", 1, 1)
            End If
        End If

        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableInternalChalanSystem = True Then
            If ConfUserControl.TransactionDetails.Internal_Challan_In Then
                IntTrans = True
                TransTV.Nodes.Add("InternalChallanIn", CaptionFullInterChallanReceipt, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("InternalChallanIn", True)
                If ConfUserControl.TransactionDetails.Internal_Challan_In_Add Then oNode(0).Nodes.Add("IntChallanInAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Internal_Challan_In_View Then oNode(0).Nodes.Add("IntChallanInMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Internal_Challan_In_List Then oNode(0).Nodes.Add("IntChallanInList", "List", 1, 1)
                If ConfInventoryVij.udtInvQCModuleDet.EnableInternalChallanRecQC And ConfInventoryVij.EnableQtySystem Then oNode(0).Nodes.Add("QCICRList", "QC List", 1, 1)
            End If
        End If

        ' Stock transfer needs only the Basic tier and the user's right; its QC List leaf follows
        ' the stock transfer QC switch.
        If Basic_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Stock_Transfer Then
                IntTrans = True
                TransTV.Nodes.Add("StockTransfer", CaptionFullStockTransfer, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("StockTransfer", True)
                If ConfUserControl.TransactionDetails.Stock_Transfer_Add Then oNode(0).Nodes.Add("StkTransAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Stock_Transfer_View Then oNode(0).Nodes.Add("StkTransMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Stock_Transfer_List Then oNode(0).Nodes.Add("StkTransList", "List", 1, 1)
                If ConfInventoryVij.udtInvQCModuleDet.EnableStockTransferQC And ConfInventoryVij.EnableQtySystem Then oNode(0).Nodes.Add("QCStkTransList", "QC List", 1, 1)
            End If
        End If

        ' Stock journal is gated at the NANO_Edition tier rather than Basic or STANDARD.
        If NANO_Edition <= CurrentEdition Then
            If ConfUserControl.TransactionDetails.Stock_Journal Then
                IntTrans = True
                TransTV.Nodes.Add("StockJournal", CaptionFullStockJournal, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("StockJournal", True)
                If ConfUserControl.TransactionDetails.Stock_Journal_Add Then oNode(0).Nodes.Add("StkJournalAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Stock_Journal_View Then oNode(0).Nodes.Add("StkJournalMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Stock_Journal_List Then oNode(0).Nodes.Add("StkJournalList", "List", 1, 1)
                If ConfInventoryVij.udtInvQCModuleDet.EnableStockJournalQC And ConfInventoryVij.EnableQtySystem Then oNode(0).Nodes.Add("QCStkJournalList", "QC List", 1, 1)
            End If
        End If

        ' Production and unassemble both require EnableManufactureFeatures; only production can
        ' carry a QC List leaf.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures = True Then
            If ConfUserControl.TransactionDetails.Production Then
                IntTrans = True
                TransTV.Nodes.Add("Production", CaptionFullProduction, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("Production", True)
                If ConfUserControl.TransactionDetails.Production_Add Then oNode(0).Nodes.Add("ProductionAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Production_View Then oNode(0).Nodes.Add("ProductionMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Production_List Then oNode(0).Nodes.Add("ProductionList", "List", 1, 1)
                If ConfInventoryVij.udtInvQCModuleDet.EnableProductionQC And ConfInventoryVij.EnableQtySystem Then oNode(0).Nodes.Add("QCProductionList", "QC List", 1, 1)
            End If
        End If

        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnableManufactureFeatures = True Then
            If ConfUserControl.TransactionDetails.Unassemble Then
                IntTrans = True
                TransTV.Nodes.Add("Unassemble", CaptionFullUnassemble, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("Unassemble", True)
                If ConfUserControl.TransactionDetails.Unassemble_Add Then oNode(0).Nodes.Add("UnassembleAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Unassemble_View Then oNode(0).Nodes.Add("UnassembleMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Unassemble_List Then oNode(0).Nodes.Add("UnassembleList", "List", 1, 1)
            End If
        End If

        ' Written only when some internal movement parent was added.
        If IntTrans Then TransTV.Nodes.Add("S3Æ", "------------------------------", 2, 2)

#End Region

#Region "Mfg and Prod"

        ' Reset for the indent and manufacturing group.
        MfgTrans = False

        ' Indent needs both the ERP tier and EnableIndent.
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableIndent = True Then
            If ConfUserControl.TransactionDetails.Indent Then
                MfgTrans = True
                TransTV.Nodes.Add("Indent", CaptionFullIndent, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("Indent", True)
                If ConfUserControl.TransactionDetails.Indent_Add Then oNode(0).Nodes.Add("IndentAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Indent_View Then oNode(0).Nodes.Add("IndentMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Indent_List Then oNode(0).Nodes.Add("IndentList", "List", 1, 1)
            End If
        End If

        ' The job card parent has no edition check; it depends only on EnableJobCardNo and the
        ' user's Job_Card_Creation right.
        If ConfInventoryVij.EnableJobCardNo = True Then
            If ConfUserControl.TransactionDetails.Job_Card_Creation Then
                MfgTrans = True
                TransTV.Nodes.Add("JobCardCreation", CaptionFullJobCard, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("JobCardCreation", True)
                If ConfUserControl.TransactionDetails.Job_Card_Creation_Add Then oNode(0).Nodes.Add("JobCardCreationAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Job_Card_Creation_View Then oNode(0).Nodes.Add("JobCardCreationModify", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Job_Card_Creation_List Then oNode(0).Nodes.Add("JobCardCreationList", "List", 1, 1)
            End If
        End If

        ' Work order needs three conditions at once: the ERP tier, EnableWorkOrder and
        ' EnableManufactureFeatures.
        If ERP_Edition <= CurrentEdition And ConfInventoryVij.EnableWorkOrder = True And
        ConfInventoryVij.EnableManufactureFeatures = True Then
            If ConfUserControl.TransactionDetails.Work_Order Then
                MfgTrans = True
                TransTV.Nodes.Add("WorkOrder", CaptionFullWorkOrder, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("WorkOrder", True)
                If ConfUserControl.TransactionDetails.Work_Order_Add Then oNode(0).Nodes.Add("WorkOrderAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Work_Order_View Then oNode(0).Nodes.Add("WorkOrderMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Work_Order_List Then oNode(0).Nodes.Add("WorkOrderList", "List", 1, 1)
            End If
        End If

        ' Packing list needs the STANDARD tier and EnablePackingList.
        If STANDARD_Edition <= CurrentEdition And ConfInventoryVij.EnablePackingList = True Then
            If ConfUserControl.TransactionDetails.Packing_List Then
                MfgTrans = True
                TransTV.Nodes.Add("PackingList", CaptionFullPackingList, 0)
                Dim oNode() As TreeNode = TransTV.Nodes.Find("PackingList", True)
                If ConfUserControl.TransactionDetails.Packing_List_Add Then oNode(0).Nodes.Add("PackingListAdd", "Add", 1, 1)
                If ConfUserControl.TransactionDetails.Packing_List_View Then oNode(0).Nodes.Add("PackingListMod", "Modify", 1, 1)
                If ConfUserControl.TransactionDetails.Packing_List_List Then oNode(0).Nodes.Add("PackingListList", "List", 1, 1)
            End If
        End If

        ' This is the last separator. The miscellaneous group that follows sets no flag and gets
        ' no separator.
        If MfgTrans Then TransTV.Nodes.Add("S4Æ", "------------------------------", 2, 2)

#End Region

#Region "Prog And Misc"

        ' The miscellaneous parent is added at Basic tier or higher without checking any user
        ' right. It can therefore appear with no children, for example at the Basic tier when the
        ' user lacks the Receipt or Payment right.
        If Basic_Edition <= CurrentEdition Then
            TransTV.Nodes.Add("MiscellaneousDataEntry", "Miscellaneous Data Entry", 0)
            Dim oNode() As TreeNode = TransTV.Nodes.Find("MiscellaneousDataEntry", True)
            ' The multi payment receipt entry needs both the Receipt and Payment rights.
            If ConfUserControl.TransactionDetails.Receipt And ConfUserControl.TransactionDetails.Payment Then oNode(0).Nodes.Add("MultiPaymentReceEntry", "Multi Payment Receipt Entry", 1, 1)
            If STANDARD_Edition <= CurrentEdition Then
                If ConfUserControl.TransactionDetails.PStk_Verification Then
                    ' Nodes.Item(oNode(0).Index) resolves to the same root node as oNode(0),
                    ' because the miscellaneous node sits at root level. Stock verification
                    ' becomes a nested parent with image 0 and its own leaves.
                    TransTV.Nodes.Item(oNode(0).Index).Nodes.Add("PStkVerification", CaptionFullStockVerification, 0)
                    ' Found by key across the whole tree, since this node is one level down and
                    ' not in the root collection.
                    Dim oNode1() As TreeNode = TransTV.Nodes.Find("PStkVerification", True)
                    If ConfUserControl.TransactionDetails.PStk_Verification_Add Then oNode1(0).Nodes.Add("PStkVerificationAdd", "Add", 1, 1) 'pstk is for Physical Stock 
                    If ConfUserControl.TransactionDetails.PStk_Verification_View Then oNode1(0).Nodes.Add("PStkVerificationMod", "Modify", 1, 1)
                    If ConfUserControl.TransactionDetails.PStk_Verification_List Then oNode1(0).Nodes.Add("PStkVerificationList", "List", 1, 1)
                End If
            End If
            ' Strict greater-than: the Basic edition itself gets no opening information node,
            ' while any edition above it does. Its three leaves are added without checking any
            ' user right.
            If CurrentEdition > Basic_Edition Then
                TransTV.Nodes.Item(oNode(0).Index).Nodes.Add("OpeningInfo", "Opening Information", 0)
                Dim oNode1() As TreeNode = TransTV.Nodes.Find("OpeningInfo", True)
                oNode1(0).Nodes.Add("AddOpenInfoRef", "Add", 1, 1)
                oNode1(0).Nodes.Add("ModifyOpenInfoRef", "Modify", 1, 1)
                oNode1(0).Nodes.Add("ListOpenInfoRef", "List", 1, 1)
            End If
        End If

#End Region

    End Sub
#End Region

End Module
