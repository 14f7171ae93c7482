' Builds a report-selection menu in a TreeView by appending a fixed hierarchy of section headings,
' sub-groups and report entries, each added only when its conditions hold. The conditions come
' from three sources: comparisons of CurrentEdition against edition constants, configuration
' switches under GlobalConstant, and per-report flags under
' NewGlobalConstant.ConfUserControl.ReportDetails. When a node is to receive children, the code
' looks it up with a full-tree Nodes.Find on the key it has just added, then attaches the children
' beneath the match. Entries added with image 1 also get 1 as their selected image, while image-0
' nodes set only ImageIndex; every node that receives children uses image 0. The sections run in a
' fixed order, so root headings appear in that order whenever their conditions allow.
Partial Module MainMenuModule

    ''' <summary>
    ''' Only appends nodes to DispTV and never clears or removes any. Each Nodes.Find(key, True)
    ''' searches the whole tree and returns matches in tree order, and the code then takes element
    ''' (0). That element is the node just added only if no node with the same key already exists in
    ''' DispTV. Taking (0) on an empty result would throw, so every Find must follow a successful
    ''' Add of that same key.
    ''' </summary>
    Public Sub LoadDisplayNode1(ByVal DispTV As TreeView)
        ' These arrays hold Nodes.Find results and are reused across sections, so a later section
        ' overwrites an earlier value. A lookup must be read before the next assignment to the
        ' same variable; for example, StkAcctRNodeKey is reassigned to the Sales Analysis heading
        ' further down.
        Dim StkAcctRNodeKey() As TreeNode
        Dim StkQtyRNodeKey() As TreeNode
        Dim StkItemwiseRNodeKey() As TreeNode
        Dim AcctRNodeKey() As TreeNode
        Dim AcctQtyRNodeKey() As TreeNode

        Dim ProdRNodeKey() As TreeNode
        Dim ConsumpRNodeKey() As TreeNode
        Dim JobWorkRNodeKey() As TreeNode
        Dim ParamRNodeKey() As TreeNode
        Dim ParamOpnRNodeKey() As TreeNode
        Dim ParamQtyRNodeKey() As TreeNode
        Dim InvRNodeKey() As TreeNode
        Dim InvSummRNodeKey() As TreeNode
        Dim MISRNodeKey() As TreeNode
        Dim OrderRNodeKey() As TreeNode
        Dim QuotationRNodeKey() As TreeNode
        Dim RptVchNumbering() As TreeNode
        Dim PhysicalStockTakingRNodeKey() As TreeNode
        Dim PurchaseRNodeKey() As TreeNode
        Dim RegRNodeKey() As TreeNode
        Dim AuditreportRNodeKey() As TreeNode

        Dim IndendRNodeKey() As TreeNode
        Dim IndentRNodeKey() As TreeNode

        'Stock Status Reports
        If NewGlobalConstant.ConfUserControl.ReportDetails.StockStatus = True Then
            ' The Stock Status root and every node beneath it need the StockStatus flag. With the
            ' flag off, none of the closing, opening, other or bin stock entries appear, whatever
            ' their own flags say.
            DispTV.Nodes.Add(Key:="StockStatus", Text:="Stock Status", ImageIndex:=0)
            ' Because StockStatus is added as a root, StkAcctRNodeKey(0).Index is its position in
            ' DispTV.Nodes. For example, it is 0 when the tree starts empty, so DispTV.Nodes(0) is
            ' the same node that Find returned.
            StkAcctRNodeKey = DispTV.Nodes.Find("StockStatus", True)
            ' The Closing Stock group is gated by its two report flags, not a group flag. So it
            ' appears when either the alphabetical or the tree-format entry below is permitted.
            If NewGlobalConstant.ConfUserControl.ReportDetails.ClosingStockAlphabetical = True Or NewGlobalConstant.ConfUserControl.ReportDetails.ClosingStockHierarchical = True Then
                ' Indexing DispTV.Nodes by the found node's Index reaches the same root node by
                ' its position. Children are therefore added to the Stock Status heading itself.
                DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes.Add(Key:="ClosingStock", Text:="Closing Stock Reports", ImageIndex:=0)
                StkQtyRNodeKey = DispTV.Nodes.Find("ClosingStock", True)

                If NewGlobalConstant.ConfUserControl.ReportDetails.ClosingStockAlphabetical = True Then
                    ' The path is built from two positions, the root's index and the child's index
                    ' within that root. Closing Stock is the first child added under Stock Status,
                    ' so its index is 0 and the path resolves to DispTV.Nodes(0).Nodes(0) when
                    ' Stock Status is the first root.
                    DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes(StkQtyRNodeKey(0).Index).Nodes.Add(Key:="ClosingStockAlphabetical", Text:="Closing Stock - Normal format", ImageIndex:=0)
                    StkItemwiseRNodeKey = DispTV.Nodes.Find("ClosingStockAlphabetical", True)
                End If

                If NewGlobalConstant.ConfUserControl.ReportDetails.ClosingStockHierarchical = True Then
                    DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes(StkQtyRNodeKey(0).Index).Nodes.Add(Key:="ClosingStockHierarchical", Text:="Closing Stock - Tree Format", ImageIndex:=0)
                    StkItemwiseRNodeKey = DispTV.Nodes.Find("ClosingStockHierarchical", True)

                    If CurrentEdition >= PREMIMUM_Edition Then

                    End If

                End If

            End If

            ' Opening Stock is a separate sub-group with its own flag, and it does not depend on
            ' either Closing Stock flag.
            If NewGlobalConstant.ConfUserControl.ReportDetails.OpeningStock = True Then
                DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes.Add(Key:="OpeningStock", Text:="Opening Stock Reports", ImageIndex:=0)
                StkQtyRNodeKey = DispTV.Nodes.Find("OpeningStock", True)

                If NewGlobalConstant.ConfUserControl.ReportDetails.OpeningStockGrouped = True Then
                    ' The Grouped and Hierarchical entries are added directly to the found node
                    ' rather than through the index path, so they sit under Opening Stock ahead of
                    ' the Alphabetical branch added below.
                    StkQtyRNodeKey(0).Nodes.Add(Key:="OpeningStockGrouped", Text:="Opening Stock - Grouped", ImageIndex:=1, SelectedImageIndex:=1)

                End If

                If NewGlobalConstant.ConfUserControl.ReportDetails.OpeningStockHierarchical = True Then
                    StkQtyRNodeKey(0).Nodes.Add(Key:="OpeningStockHierarchical", Text:="Opening Stock - Hierarchical", ImageIndex:=1, SelectedImageIndex:=1)
                End If

                ' Alphabetical is a branch (image 0) rather than an entry, because it can hold its
                ' own Balances Only and Columnar children. It is added even when both of those
                ' flags are off, in which case it appears with no children.
                If NewGlobalConstant.ConfUserControl.ReportDetails.OpeningStockAlphabetical = True Then

                    DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes(StkQtyRNodeKey(0).Index).Nodes.Add(Key:="OpeningStockAlphabetical", Text:="Opening Stock - Alphabetical", ImageIndex:=0)
                    StkItemwiseRNodeKey = DispTV.Nodes.Find("OpeningStockAlphabetical", True)

                    ' Both children are attached through the Find result for
                    ' OpeningStockAlphabetical, which sits three levels deep: Stock Status,
                    ' Opening Stock, Alphabetical.
                    If NewGlobalConstant.ConfUserControl.ReportDetails.OpeningStockAlphabeticalBalancesOnly = True Then
                        StkItemwiseRNodeKey(0).Nodes.Add(Key:="OpeningStockAlphabeticalBalancesOnly", Text:="Balances Only", ImageIndex:=1, SelectedImageIndex:=1)

                    End If

                    If NewGlobalConstant.ConfUserControl.ReportDetails.OpeningStockAlphabeticalColumnar = True Then
                        StkItemwiseRNodeKey(0).Nodes.Add(Key:="OpeningStockAlphabeticalColumnar", Text:="Columnar", ImageIndex:=1, SelectedImageIndex:=1)

                    End If

                End If

            End If

            ' Other Stock Reports is added as a heading with no children in this method.
            If NewGlobalConstant.ConfUserControl.ReportDetails.OtherStock = True Then
                DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes.Add(Key:="OtherStock", Text:="Other Stock Reports", ImageIndex:=0)
                StkQtyRNodeKey = DispTV.Nodes.Find("OtherStock", True)

            End If

            ' Bin Stock needs both the inventory configuration switch EnableBin and the BinStock
            ' report flag. If either is off, the node is omitted.
            If GlobalConstant.ConfInventoryVij.EnableBin = True Then

                If NewGlobalConstant.ConfUserControl.ReportDetails.BinStock = True Then
                    DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes.Add(Key:="BinStock", Text:="Bin Stock", ImageIndex:=0)
                    StkQtyRNodeKey = DispTV.Nodes.Find("BinStock", True)
                End If

            End If

        End If

        ' Stock Reports is a second root, keyed InventoryBooks, and is independent of Stock
        ' Status. StkAcctRNodeKey is reused here, so the Stock Status lookup is no longer
        ' available after this line.
        If NewGlobalConstant.ConfUserControl.ReportDetails.InventoryBooks = True Then
            DispTV.Nodes.Add(Key:="InventoryBooks", Text:="Stock Reports", ImageIndex:=0)
            StkAcctRNodeKey = DispTV.Nodes.Find("InventoryBooks", True)
            If NewGlobalConstant.ConfUserControl.ReportDetails.StockLedger = True Then
                DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes.Add(Key:="StockLedger", Text:="Stock Ledger Reports", ImageIndex:=0)
                StkQtyRNodeKey = DispTV.Nodes.Find("StockLedger", True)
            End If

            ' Only the standard inventory registers branch is edition-gated. Stock Ledger Reports
            ' above needs nothing beyond its flag.
            If CurrentEdition >= Basic_Edition Then
                If NewGlobalConstant.ConfUserControl.ReportDetails.InventoryRegisters_Standard = True Then
                    DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes.Add(Key:="InventoryRegisters_Standard", Text:="Inventory Registers (Standard)", ImageIndex:=0)
                    StkQtyRNodeKey = DispTV.Nodes.Find("InventoryRegisters_Standard", True)

                    ' Each job work register needs its own configuration switch as well as its
                    ' report flag. The out register depends on EnableJobWorkOutSite and the in
                    ' register on EnableJobWork, so either one can appear without the other.
                    If GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
                        If NewGlobalConstant.ConfUserControl.ReportDetails.Jobworkoutreg = True Then
                            StkQtyRNodeKey(0).Nodes.Add(Key:="Jobworkoutreg", Text:="Job Work Out Register", ImageIndex:=1, SelectedImageIndex:=1)
                        End If
                    End If

                    If GlobalConstant.ConfInventoryVij.EnableJobWork = True Then
                        If NewGlobalConstant.ConfUserControl.ReportDetails.Jobworkinreg = True Then
                            StkQtyRNodeKey(0).Nodes.Add(Key:="Jobworkinreg", Text:="Job Work In Register", ImageIndex:=1, SelectedImageIndex:=1)

                        End If
                    End If
                End If

            End If
        End If

        ' The Cost Centre heading needs both the user report flag and the accounting configuration
        ' switch ConfAcctVij.CostCentres. The heading is created even if neither of its two child
        ' flags is set.
        If (NewGlobalConstant.ConfUserControl.ReportDetails.Costcentrereports = True And GlobalConstant.ConfAcctVij.CostCentres = True) Then
            DispTV.Nodes.Add(Key:="Costcentrereports", Text:="Cost Centre Reports", ImageIndex:=0)
            AcctRNodeKey = DispTV.Nodes.Find("Costcentrereports", True)

            ' Both cost centre children are image-0 nodes added directly under the heading, with
            ' no further children in this method.
            If NewGlobalConstant.ConfUserControl.ReportDetails.costcentretrial = True Then
                DispTV.Nodes(AcctRNodeKey(0).Index).Nodes.Add(Key:="costcentretrial", Text:="Cost Centre wise Trial Balance", ImageIndex:=0)
                AcctQtyRNodeKey = DispTV.Nodes.Find("costcentretrial", True)

            End If
            If NewGlobalConstant.ConfUserControl.ReportDetails.costcentresummaries = True Then
                DispTV.Nodes(AcctRNodeKey(0).Index).Nodes.Add(Key:="costcentresummaries", Text:="Cost Center Summary", ImageIndex:=0)
                AcctQtyRNodeKey = DispTV.Nodes.Find("costcentresummaries", True)
            End If
        End If


        ' The whole parameter section requires the ParameterDetails inventory switch and at least
        ' STANDARD_Edition, and it is checked before the ParameterWiseReports flag.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True And CurrentEdition >= STANDARD_Edition Then

            If NewGlobalConstant.ConfUserControl.ReportDetails.ParameterWiseReports = True Then
                DispTV.Nodes.Add(Key:="ParameterWiseReports", Text:="Parameter Wise Reports", ImageIndex:=0)
                ParamRNodeKey = DispTV.Nodes.Find("ParameterWiseReports", True)

                If NewGlobalConstant.ConfUserControl.ReportDetails.Parameterizedopeningstock = True Then

                    DispTV.Nodes(ParamRNodeKey(0).Index).Nodes.Add(Key:="Parameterizedopeningstock", Text:="Parameterized Opening Stock", ImageIndex:=0)
                    ParamOpnRNodeKey = DispTV.Nodes.Find("Parameterizedopeningstock", True)
                    ' Balance Only is a leaf entry under Parameterized Opening Stock. Columnar,
                    ' added next, is a branch one level deeper that can hold the Autoconfigured
                    ' entry.
                    If NewGlobalConstant.ConfUserControl.ReportDetails.OpBalanceOnly = True Then
                        ParamOpnRNodeKey(0).Nodes.Add(Key:="OpBalanceOnly", Text:="Balance Only", ImageIndex:=1, SelectedImageIndex:=1)

                    End If
                    ' The index path runs root, then sub-group. ParamRNodeKey is a root, so
                    ' DispTV.Nodes(ParamRNodeKey(0).Index) is valid, and ParamOpnRNodeKey(0).Index
                    ' is the sub-group's position among that root's children.
                    If NewGlobalConstant.ConfUserControl.ReportDetails.OpnStkColumnar = True Then
                        DispTV.Nodes(ParamRNodeKey(0).Index).Nodes(ParamOpnRNodeKey(0).Index).Nodes.Add(Key:="OpnStkColumnar", Text:="Columnar", ImageIndex:=0)
                        ParamQtyRNodeKey = DispTV.Nodes.Find("OpnStkColumnar", True)
                        If NewGlobalConstant.ConfUserControl.ReportDetails.OpAutoconfigured = True Then
                            ParamQtyRNodeKey(0).Nodes.Add(Key:="OpAutoconfigured", Text:="Autoconfigured", ImageIndex:=1, SelectedImageIndex:=1)
                        End If
                    End If
                End If
            End If
        End If


        ' The Inventory Summary heading depends only on its flag. Below PREMIMUM_Edition, neither
        ' child is added, so the heading appears empty.
        If NewGlobalConstant.ConfUserControl.ReportDetails.InventorySummary = True Then
            DispTV.Nodes.Add(Key:="InventorySummary", Text:="Inventory Summary", ImageIndex:=0)
            InvRNodeKey = DispTV.Nodes.Find("InventorySummary", True)

            ' Monthly and Consolidated Summary both store their lookup in InvSummRNodeKey, and the
            ' second assignment replaces the first.
            If CurrentEdition >= PREMIMUM_Edition Then
                If NewGlobalConstant.ConfUserControl.ReportDetails.MonthlySummary = True Then
                    DispTV.Nodes(InvRNodeKey(0).Index).Nodes.Add(Key:="MonthlySummary", Text:="Monthly Summary", ImageIndex:=0)
                    InvSummRNodeKey = DispTV.Nodes.Find("MonthlySummary", True)
                End If
                If NewGlobalConstant.ConfUserControl.ReportDetails.ConsolidatedSummary = True Then
                    DispTV.Nodes(InvRNodeKey(0).Index).Nodes.Add(Key:="ConsolidatedSummary", Text:="Consolidated Summary", ImageIndex:=0)
                    InvSummRNodeKey = DispTV.Nodes.Find("ConsolidatedSummary", True)
                End If
            End If

        End If


        ' The MIS heading needs Basic_Edition or higher. Its only child additionally checks
        ' CurrentEdition >= NANO_Edition, so it appears only when both edition tests and its flag
        ' pass.
        If (NewGlobalConstant.ConfUserControl.ReportDetails.MISReports = True And CurrentEdition >= Basic_Edition) Then
            DispTV.Nodes.Add(Key:="MISReports", Text:="MIS Reports", ImageIndex:=0)
            MISRNodeKey = DispTV.Nodes.Find("MISReports", True)

            If NewGlobalConstant.ConfUserControl.ReportDetails.ProfitabilityReport = True And CurrentEdition >= NANO_Edition Then
                DispTV.Nodes(MISRNodeKey(0).Index).Nodes.Add(Key:="ProfitabilityReport", Text:="Profitability Report", ImageIndex:=0)
                InvSummRNodeKey = DispTV.Nodes.Find("ProfitabilityReport", True)
            End If
        End If

        ' The Quotation heading appears when either quotation switch is on. Only the purchase
        ' quotation child is added here, so with only EnableSalePurcQuotation set the heading has
        ' no children.
        If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation = True Or GlobalConstant.ConfInventoryVij.EnablePurcQuotation Then
            If NewGlobalConstant.ConfUserControl.ReportDetails.QuotationProcessing = True Then
                DispTV.Nodes.Add(Key:="QuotationProcessing", Text:="Quotation Reports", ImageIndex:=0)
                QuotationRNodeKey = DispTV.Nodes.Find("QuotationProcessing", True)

                ' Purchase Quotations requires EnablePurcQuotation specifically, not just the
                ' combined condition that opened this section.
                If GlobalConstant.ConfInventoryVij.EnablePurcQuotation = True Then

                    If NewGlobalConstant.ConfUserControl.ReportDetails.PurcQuotations = True Then
                        DispTV.Nodes(QuotationRNodeKey(0).Index).Nodes.Add(Key:="PurcQuotations", Text:="Purchase Quotations", ImageIndex:=0)
                        InvSummRNodeKey = DispTV.Nodes.Find("PurcQuotations", True)
                    End If

                End If
            End If
        End If


        ' This comparison is strict, so CurrentEdition equal to NANO_Edition does not get Order
        ' Processing. The heading then needs at least one of the two order switches and the
        ' OrderProcessing flag.
        If CurrentEdition > NANO_Edition Then
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Or GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                If NewGlobalConstant.ConfUserControl.ReportDetails.OrderProcessing = True Then
                    DispTV.Nodes.Add(Key:="OrderProcessing", Text:="Order Processing", ImageIndex:=0)
                    OrderRNodeKey = DispTV.Nodes.Find("OrderProcessing", True)


                    ' The sale and purchase order switches are each checked twice: first for the
                    ' report branches and then for the "w/o order" entries. As a result, the two
                    ' branches come before the two entries in Order Processing's child list.
                    If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then

                        If NewGlobalConstant.ConfUserControl.ReportDetails.SaleOrderReports = True Then
                            DispTV.Nodes(OrderRNodeKey(0).Index).Nodes.Add(Key:="SaleOrderReports", Text:="Sale Order Reports", ImageIndex:=0)
                            InvSummRNodeKey = DispTV.Nodes.Find("SaleOrderReports", True)
                        End If

                    End If

                    If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                        If NewGlobalConstant.ConfUserControl.ReportDetails.PurcOrderReports = True Then
                            DispTV.Nodes(OrderRNodeKey(0).Index).Nodes.Add(Key:="PurcOrderReports", Text:="Purchase Order Reports", ImageIndex:=0)
                            InvSummRNodeKey = DispTV.Nodes.Find("PurcOrderReports", True)
                        End If
                    End If

                    ' The "w/o order" entries are leaves attached directly to the Order Processing
                    ' heading, not to the Sale or Purchase Order branches.
                    If GlobalConstant.ConfInventoryVij.EnableSalePurOrder = True Then
                        If NewGlobalConstant.ConfUserControl.ReportDetails.SalesOrderWO = True Then
                            OrderRNodeKey(0).Nodes.Add(Key:="SalesOrderWO", Text:="Sales w/o Order", ImageIndex:=1, SelectedImageIndex:=1)
                        End If
                    End If

                    If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then
                        If NewGlobalConstant.ConfUserControl.ReportDetails.PurcOrderWO = True Then
                            OrderRNodeKey(0).Nodes.Add(Key:="PurcOrderWO", Text:="Purchase w/o Order", ImageIndex:=1, SelectedImageIndex:=1)
                        End If
                    End If

                End If
            End If
        End If

        ' Physical Stock Taking and its PST Summary child depend only on the edition. No report
        ' flag is checked, so every edition at or above STANDARD_Edition shows them.
        If STANDARD_Edition <= CurrentEdition Then
            DispTV.Nodes.Add(Key:="PhysicalStockTaking", Text:="Physical Stock Taking", ImageIndex:=0)
            PhysicalStockTakingRNodeKey = DispTV.Nodes.Find("PhysicalStockTaking", True)

            ' The PST Summary lookup is stored in PurchaseRNodeKey, which the Purchase Analysis
            ' section later reassigns to its own heading.
            DispTV.Nodes(PhysicalStockTakingRNodeKey(0).Index).Nodes.Add(Key:="PSTSummary", Text:="PST Summary", ImageIndex:=0)
            PurchaseRNodeKey = DispTV.Nodes.Find("PSTSummary", True)
        End If
        ' The Job Work Reports heading appears if either job-work switch is on, and it gets no
        ' children in this method.
        If CurrentEdition >= STANDARD_Edition Then
            If GlobalConstant.ConfInventoryVij.EnableJobWork = True Or GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite = True Then
                If NewGlobalConstant.ConfUserControl.ReportDetails.Jobworkreports = True Then
                    DispTV.Nodes.Add(Key:="Jobworkreports", Text:="Job Work Reports", ImageIndex:=0)
                    JobWorkRNodeKey = DispTV.Nodes.Find("Jobworkreports", True)
                End If
            End If
        End If

        ' The comparison is strict, so the Job Card heading, keyed WorkOrderReports, is not shown
        ' at STANDARD_Edition itself, only above it.
        If GlobalConstant.ConfInventoryVij.EnableWorkOrder = True And CurrentEdition > STANDARD_Edition Then
            If NewGlobalConstant.ConfUserControl.ReportDetails.WorkOrderReports = True Then
                DispTV.Nodes.Add(Key:="WorkOrderReports", Text:="Job Card Reports", ImageIndex:=0)
                ConsumpRNodeKey = DispTV.Nodes.Find("WorkOrderReports", True)
            End If
        End If

        ' Indent Reports needs the EnableIndent switch, an edition strictly above
        ' STANDARD_Edition, and the IndentReports flag. IndentRNodeKey holds the heading, while
        ' the separately named IndendRNodeKey holds whichever child branch was added most
        ' recently.
        If GlobalConstant.ConfInventoryVij.EnableIndent = True And CurrentEdition > STANDARD_Edition Then
            If NewGlobalConstant.ConfUserControl.ReportDetails.IndentReports = True Then

                DispTV.Nodes.Add(Key:="IndentReports", Text:="Indent Reports", ImageIndex:=0)
                IndentRNodeKey = DispTV.Nodes.Find("IndentReports", True)

                ' In-House Indent needs only its report flag. Purchase Requisitions and Production
                ' Order below also check switches under udtInvIndentDet.
                If NewGlobalConstant.ConfUserControl.ReportDetails.InHouseRequisitions = True Then

                    DispTV.Nodes(IndentRNodeKey(0).Index).Nodes.Add(Key:="InHouseRequisitions", Text:="In-House Indent", ImageIndex:=0)
                    IndendRNodeKey = DispTV.Nodes.Find("InHouseRequisitions", True)

                End If

                ' The pending-requisition entry is read from IndendRNodeKey right after the
                ' Purchase Requisitions lookup. This ordering matters because the Production Order
                ' block reassigns the same variable.
                If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnablepurcRequition = True Then
                    If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseRequisitions = True Then

                        DispTV.Nodes(IndentRNodeKey(0).Index).Nodes.Add(Key:="PurchaseRequisitions", Text:="Purchase Requisitions", ImageIndex:=0)
                        IndendRNodeKey = DispTV.Nodes.Find("PurchaseRequisitions", True)

                        If NewGlobalConstant.ConfUserControl.ReportDetails.PendingIndentReportPurReq = True Then
                            IndendRNodeKey(0).Nodes.Add(Key:="PendingIndentReportPurReq", Text:="Pending Purchase Req. Report", ImageIndex:=1, SelectedImageIndex:=1)

                        End If
                    End If

                End If


                ' Same pattern as Purchase Requisitions: a branch node is found, and then its
                ' single pending entry is attached through the fresh lookup.
                If GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableProductionOrder = True Then
                    If NewGlobalConstant.ConfUserControl.ReportDetails.ProductionOrder = True Then

                        DispTV.Nodes(IndentRNodeKey(0).Index).Nodes.Add(Key:="ProductionOrder", Text:="Production Order", ImageIndex:=0)
                        IndendRNodeKey = DispTV.Nodes.Find("ProductionOrder", True)

                        If NewGlobalConstant.ConfUserControl.ReportDetails.PendingIndentReportPrdOrd = True Then
                            IndendRNodeKey(0).Nodes.Add(Key:="PendingIndentReportPrdOrd", Text:="Pending Prod. Order - Item Wise", ImageIndex:=1, SelectedImageIndex:=1)

                        End If
                    End If
                End If
            End If
        End If


        ' JobWorkRNodeKey is reused for the Challan heading. Any earlier Job Work Reports lookup
        ' is therefore lost after this assignment.
        If CurrentEdition >= STANDARD_Edition Then
            If NewGlobalConstant.ConfUserControl.ReportDetails.ChallanReports = True Then

                DispTV.Nodes.Add(Key:="ChallanReports", Text:="Challan Reports", ImageIndex:=0)
                JobWorkRNodeKey = DispTV.Nodes.Find("ChallanReports", True)

                ' Delivery and receipt note registers are leaf entries, each controlled only by
                ' its own flag.
                If NewGlobalConstant.ConfUserControl.ReportDetails.DeliveryNoteRegister = True Then

                    JobWorkRNodeKey(0).Nodes.Add(Key:="DeliveryNoteRegister", Text:="Delivery Note Register", ImageIndex:=1, SelectedImageIndex:=1)
                End If
                If NewGlobalConstant.ConfUserControl.ReportDetails.MaterialReceiptNoteRegister = True Then
                    JobWorkRNodeKey(0).Nodes.Add(Key:="MaterialReceiptNoteRegister", Text:="Material Receipt Note Register", ImageIndex:=1, SelectedImageIndex:=1)
                End If
            End If
        End If

        ' Production Reports, its Internal Challan branch and both register entries are added for
        ' any edition at or above STANDARD_Edition, with no report flag checked.
        If CurrentEdition >= STANDARD_Edition Then
            DispTV.Nodes.Add(Key:="ProductionReports", Text:="Production Reports", ImageIndex:=0)
            ProdRNodeKey = DispTV.Nodes.Find("ProductionReports", True)

            ' ConsumpRNodeKey now points at the Internal Challan branch, replacing the Job Card
            ' lookup from the earlier section.
            DispTV.Nodes(ProdRNodeKey(0).Index).Nodes.Add(Key:="InternalchallanReports", Text:="Internal Challan Reports", ImageIndex:=0)
            ConsumpRNodeKey = DispTV.Nodes.Find("InternalchallanReports", True)

            ' Both registers go under the Internal Challan branch through the Find result. The
            ' resulting path is Production Reports, then Internal Challan Reports, then the
            ' register.
            ConsumpRNodeKey(0).Nodes.Add(Key:="InternalChallanIssueRegister", Text:="Internal Challan Issue Register", ImageIndex:=1, SelectedImageIndex:=1)

            ConsumpRNodeKey(0).Nodes.Add(Key:="InternalChallanReceivedregister", Text:="Internal Challan Received register", ImageIndex:=1, SelectedImageIndex:=1)

        End If

        'Audit Reports
        If NewGlobalConstant.ConfUserControl.ReportDetails.AuditReports = True And CurrentEdition >= Basic_Edition Then
            ' The Audit heading is created only when MasterStatistic is also set. If AuditReports
            ' is on but MasterStatistic is off, no audit entry appears at all.
            If NewGlobalConstant.ConfUserControl.ReportDetails.MasterStatistic = True Then
                DispTV.Nodes.Add(Key:="AuditReports", Text:="Audit Reports", ImageIndex:=0)
                AuditreportRNodeKey = DispTV.Nodes.Find("AuditReports", True)
                ' Audit Trail also needs the general configuration switch EnableDataCheckList.
                If NewGlobalConstant.ConfUserControl.ReportDetails.AuditTrailRep = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
                    AuditreportRNodeKey(0).Nodes.Add(Key:="AuditTrailRep", Text:="Audit Trail", ImageIndex:=1, SelectedImageIndex:=1)
                End If
                ' The approval/verification entry is added whenever the Audit heading exists, with
                ' no flag of its own.
                AuditreportRNodeKey(0).Nodes.Add(Key:="AuditMasterApproval", Text:="Voucher/Master Approval/Verification", ImageIndex:=1, SelectedImageIndex:=1)
                ' Voucher Numbering is an image-0 node attached through the root index path, and
                ' it is added after the two leaf entries, so it appears below them.
                If NewGlobalConstant.ConfUserControl.ReportDetails.VoucherNumberingReports = True Then
                    DispTV.Nodes(AuditreportRNodeKey(0).Index).Nodes.Add(Key:="VoucherNumberingReports", Text:="Voucher Numbering Reports", ImageIndex:=0)
                    RptVchNumbering = DispTV.Nodes.Find("VoucherNumberingReports", True)

                End If
            End If
        End If

        'Sales Analysis
        If NewGlobalConstant.ConfUserControl.ReportDetails.SalesAnalysis = True Then
            ' The Sales Analysis heading needs both SalesAnalysis and SalesItemWisePartyWise.
            ' Without the second flag, none of the sales sub-groups appear, even if their own
            ' flags are set.
            If NewGlobalConstant.ConfUserControl.ReportDetails.SalesItemWisePartyWise = True Then
                DispTV.Nodes.Add(Key:="SalesAnalysis", Text:="Sales Analysis", ImageIndex:=0)
                StkAcctRNodeKey = DispTV.Nodes.Find("SalesAnalysis", True)

                ' The Item/Party Combination branch has no flag of its own and is always added
                ' under the Sales Analysis heading. Its index path depends on how many roots came
                ' before. For example, if only Stock Status and Stock Reports exist, Sales
                ' Analysis has Index 2 and the path is DispTV.Nodes(2).
                DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes.Add(Key:="SalesAnalysisItemPartyCombination", Text:="Item/Party Combination Wise", ImageIndex:=0)
                StkQtyRNodeKey = DispTV.Nodes.Find("SalesAnalysisItemPartyCombination", True)

                ' Entries for a single party or a single item need only their flag. The
                ' group-based variants checked next also require Basic_Edition or higher.
                If NewGlobalConstant.ConfUserControl.ReportDetails.SalesOnePartyAllItems = True Then
                    StkQtyRNodeKey(0).Nodes.Add(Key:="SalesOnePartyAllItems", Text:="One Party - All Items", ImageIndex:=1, SelectedImageIndex:=1)

                End If

                ' Because two edition blocks alternate with plain checks, the child order is: One
                ' Party - All Items, the two party group variants, One Item - All Parties, then
                ' the two item group variants.
                If CurrentEdition >= Basic_Edition Then

                    If NewGlobalConstant.ConfUserControl.ReportDetails.SalesOnePartyAllItemGroups = True Then
                        StkQtyRNodeKey(0).Nodes.Add(Key:="SalesOnePartyAllItemGroups", Text:="One Party - All Item Groups", ImageIndex:=1, SelectedImageIndex:=1)

                    End If
                    If NewGlobalConstant.ConfUserControl.ReportDetails.SalesOnePartyGroupAllItems = True Then
                        StkQtyRNodeKey(0).Nodes.Add(Key:="SalesOnePartyGroupAllItems", Text:="One Party Group - All Items", ImageIndex:=1, SelectedImageIndex:=1)

                    End If
                End If

                If NewGlobalConstant.ConfUserControl.ReportDetails.SalesOneItemAllParties = True Then
                    StkQtyRNodeKey(0).Nodes.Add(Key:="SalesOneItemAllParties", Text:="One Item - All Parties", ImageIndex:=1, SelectedImageIndex:=1)

                End If
                If CurrentEdition >= Basic_Edition Then

                    If NewGlobalConstant.ConfUserControl.ReportDetails.SalesOneItemAllPartyGroups = True Then
                        StkQtyRNodeKey(0).Nodes.Add(Key:="SalesOneItemAllPartyGroups", Text:="One Item - All Party Groups", ImageIndex:=1, SelectedImageIndex:=1)

                    End If

                    If NewGlobalConstant.ConfUserControl.ReportDetails.SalesOneItemGroupAllParties = True Then
                        StkQtyRNodeKey(0).Nodes.Add(Key:="SalesOneItemGroupAllParties", Text:="One Item Group - All Parties", ImageIndex:=1, SelectedImageIndex:=1)

                    End If
                End If

                ' ParamRNodeKey is reused from the parameter section to hold each sales sub-group
                ' in turn. Its columnar entries are attached right after each reassignment.
                If NewGlobalConstant.ConfUserControl.ReportDetails.SalesAnalysisItemWise = True Then

                    DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes.Add(Key:="SalesAnalysisItemWise", Text:="Item - Wise", ImageIndex:=0)
                    ParamRNodeKey = DispTV.Nodes.Find("SalesAnalysisItemWise", True)
                    If CurrentEdition >= Basic_Edition Then

                        If NewGlobalConstant.ConfUserControl.ReportDetails.SalesItemWiseColumnarSelfConfigured = True Then
                            ParamRNodeKey(0).Nodes.Add(Key:="SalesItemWiseColumnarSelfConfigured", Text:="Columnar (Self Configured)", ImageIndex:=1, SelectedImageIndex:=1)

                        End If

                        If NewGlobalConstant.ConfUserControl.ReportDetails.SalesItemWiseColumnarAutoconfigured = True Then
                            ParamRNodeKey(0).Nodes.Add(Key:="SalesItemWiseColumnarAutoconfigured", Text:="Columnar (Autoconfigured)", ImageIndex:=1, SelectedImageIndex:=1)


                        End If
                    End If
                End If

                ' Party-Wise follows the same shape as Item-Wise: a branch that is always added
                ' when its flag is set, with columnar entries added only at Basic_Edition or
                ' above.
                If NewGlobalConstant.ConfUserControl.ReportDetails.SalesAnalysisPartyWise = True Then
                    DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes.Add(Key:="SalesAnalysisPartyWise", Text:="Party - Wise", ImageIndex:=0)
                    ParamRNodeKey = DispTV.Nodes.Find("SalesAnalysisPartyWise", True)
                    If CurrentEdition >= Basic_Edition Then

                        If NewGlobalConstant.ConfUserControl.ReportDetails.SalesPartyWiseColumnarSelfConfigured = True Then
                            ParamRNodeKey(0).Nodes.Add(Key:="SalesPartyWiseColumnarSelfConfigured", Text:="Columnar (Self Configured)", ImageIndex:=1, SelectedImageIndex:=1)

                        End If

                        If NewGlobalConstant.ConfUserControl.ReportDetails.SalesPartyWiseColumnarAutoconfigured = True Then
                            ParamRNodeKey(0).Nodes.Add(Key:="SalesPartyWiseColumnarAutoconfigured", Text:="Columnar (Autoconfigured)", ImageIndex:=1, SelectedImageIndex:=1)

                        End If

                    End If
                End If

                ' The Item Group and Party Group branches themselves are edition-gated here, not
                ' just their entries as in the Item-Wise and Party-Wise branches.
                If CurrentEdition >= Basic_Edition Then

                    If NewGlobalConstant.ConfUserControl.ReportDetails.SalesAnalysisItemGroupWise = True Then
                        DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes.Add(Key:="SalesAnalysisItemGroupWise", Text:="Item Group - Wise", ImageIndex:=0)
                        ParamRNodeKey = DispTV.Nodes.Find("SalesAnalysisItemGroupWise", True)

                        If NewGlobalConstant.ConfUserControl.ReportDetails.SalesItemGroupWiseColumnarSelfConfigured = True Then
                            ParamRNodeKey(0).Nodes.Add(Key:="SalesItemGroupWiseColumnarSelfConfigured", Text:="Columnar (Self Configured)", ImageIndex:=1, SelectedImageIndex:=1)

                        End If

                        If NewGlobalConstant.ConfUserControl.ReportDetails.SalesItemGroupWiseColumnarAutoconfigured = True Then
                            ParamRNodeKey(0).Nodes.Add(Key:="SalesItemGroupWiseColumnarAutoconfigured", Text:="Columnar (Autoconfigured)", ImageIndex:=1, SelectedImageIndex:=1)


                        End If


                    End If

                    If NewGlobalConstant.ConfUserControl.ReportDetails.SalesAnalysisPartyGroupWise = True Then
                        DispTV.Nodes(StkAcctRNodeKey(0).Index).Nodes.Add(Key:="SalesAnalysisPartyGroupWise", Text:="Party Group - Wise", ImageIndex:=0)
                        ParamRNodeKey = DispTV.Nodes.Find("SalesAnalysisPartyGroupWise", True)

                        If NewGlobalConstant.ConfUserControl.ReportDetails.SalesPartyGroupWiseColumnarSelfConfigured = True Then
                            ParamRNodeKey(0).Nodes.Add(Key:="SalesPartyGroupWiseColumnarSelfConfigured", Text:="Columnar (Self Configured)", ImageIndex:=1, SelectedImageIndex:=1)

                        End If

                        If NewGlobalConstant.ConfUserControl.ReportDetails.SalesPartyGroupWiseColumnarAutoconfigured = True Then
                            ParamRNodeKey(0).Nodes.Add(Key:="SalesPartyGroupWiseColumnarAutoconfigured", Text:="Columnar (Autoconfigured)", ImageIndex:=1, SelectedImageIndex:=1)

                        End If
                    End If
                End If
            End If
        End If

        'Purchase Analysis
        If CurrentEdition >= Basic_Edition Then
            If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseAnalysis = True Then
                DispTV.Nodes.Add(Key:="PurchaseAnalysis", Text:="Purchase Analysis", ImageIndex:=0)
                PurchaseRNodeKey = DispTV.Nodes.Find("PurchaseAnalysis", True)

                ' As in Sales Analysis, the combination branch is always added under the heading.
                ' Here it offers only the two group-based entries.
                DispTV.Nodes(PurchaseRNodeKey(0).Index).Nodes.Add(Key:="PurchaseAnalysisItemPartyCombination", Text:="Item/Party Combination Wise", ImageIndex:=0)
                RegRNodeKey = DispTV.Nodes.Find("PurchaseAnalysisItemPartyCombination", True)

                ' RegRNodeKey holds the combination branch for these two entries and is then
                ' reused for each purchase sub-group below.
                If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseOnePartyAllItemGroups = True Then
                    RegRNodeKey(0).Nodes.Add(Key:="PurchaseOnePartyAllItemGroups", Text:="One Party - All Item Groups", ImageIndex:=1, SelectedImageIndex:=1)
                End If
                If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseOneItemAllPartyGroups = True Then
                    RegRNodeKey(0).Nodes.Add(Key:="PurchaseOneItemAllPartyGroups", Text:="One Item - All Party Groups", ImageIndex:=1, SelectedImageIndex:=1)
                End If

                ' Each sub-group is found again after it is added, and its entries are attached
                ' through that fresh lookup before RegRNodeKey is overwritten by the next
                ' sub-group.
                If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseAnalysisItemWise = True Then
                    DispTV.Nodes(PurchaseRNodeKey(0).Index).Nodes.Add(Key:="PurchaseAnalysisItemWise", Text:="Item - Wise", ImageIndex:=0)
                    RegRNodeKey = DispTV.Nodes.Find("PurchaseAnalysisItemWise", True)
                    If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseItemWiseColumnarSelfConfigured = True Then
                        RegRNodeKey(0).Nodes.Add(Key:="PurchaseItemWiseColumnarSelfConfigured", Text:="Columnar (Self Configured)", ImageIndex:=1, SelectedImageIndex:=1)
                    End If
                    If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseItemWiseColumnarAutoconfigured = True Then
                        RegRNodeKey(0).Nodes.Add(Key:="PurchaseItemWiseColumnarAutoconfigured", Text:="Columnar (Autoconfigured)", ImageIndex:=1, SelectedImageIndex:=1)
                    End If
                End If

                If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseAnalysisPartyWise = True Then
                    DispTV.Nodes(PurchaseRNodeKey(0).Index).Nodes.Add(Key:="PurchaseAnalysisPartyWise", Text:="Party - Wise", ImageIndex:=0)
                    RegRNodeKey = DispTV.Nodes.Find("PurchaseAnalysisPartyWise", True)
                    If NewGlobalConstant.ConfUserControl.ReportDetails.PurchasePartyWiseColumnarSelfConfigured = True Then
                        RegRNodeKey(0).Nodes.Add(Key:="PurchasePartyWiseColumnarSelfConfigured", Text:="Columnar (Self Configured)", ImageIndex:=1, SelectedImageIndex:=1)
                    End If
                    If NewGlobalConstant.ConfUserControl.ReportDetails.PurchasePartyWiseColumnarAutoconfigured = True Then
                        RegRNodeKey(0).Nodes.Add(Key:="PurchasePartyWiseColumnarAutoconfigured", Text:="Columnar (Autoconfigured)", ImageIndex:=1, SelectedImageIndex:=1)
                    End If
                End If

                ' Item Group-Wise has a third entry, Standard - Monthly, which is placed ahead of
                ' the two columnar entries.
                If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseAnalysisItemGroupWise = True Then
                    DispTV.Nodes(PurchaseRNodeKey(0).Index).Nodes.Add(Key:="PurchaseAnalysisItemGroupWise", Text:="Item Group - Wise", ImageIndex:=0)
                    RegRNodeKey = DispTV.Nodes.Find("PurchaseAnalysisItemGroupWise", True)
                    If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseItemGroupWiseStandardMonthly = True Then
                        RegRNodeKey(0).Nodes.Add(Key:="PurchaseItemGroupWiseStandardMonthly", Text:="Standard - Monthly", ImageIndex:=1, SelectedImageIndex:=1)
                    End If
                    If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseItemGroupWiseColumnarSelfConfigured = True Then
                        RegRNodeKey(0).Nodes.Add(Key:="PurchaseItemGroupWiseColumnarSelfConfigured", Text:="Columnar (Self Configured)", ImageIndex:=1, SelectedImageIndex:=1)
                    End If
                    If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseItemGroupWiseColumnarAutoconfigured = True Then
                        RegRNodeKey(0).Nodes.Add(Key:="PurchaseItemGroupWiseColumnarAutoconfigured", Text:="Columnar (Autoconfigured)", ImageIndex:=1, SelectedImageIndex:=1)
                    End If
                End If

                ' Party Group-Wise is the last sub-group, so its entries are the final nodes this
                ' method adds.
                If NewGlobalConstant.ConfUserControl.ReportDetails.PurchaseAnalysisPartyGroupWise = True Then
                    DispTV.Nodes(PurchaseRNodeKey(0).Index).Nodes.Add(Key:="PurchaseAnalysisPartyGroupWise", Text:="Party Group - Wise", ImageIndex:=0)
                    RegRNodeKey = DispTV.Nodes.Find("PurchaseAnalysisPartyGroupWise", True)
                    If NewGlobalConstant.ConfUserControl.ReportDetails.PurchasePartyGroupWiseColumnarSelfConfigured = True Then
                        RegRNodeKey(0).Nodes.Add(Key:="PurchasePartyGroupWiseColumnarSelfConfigured", Text:="Columnar (Self Configured)", ImageIndex:=1, SelectedImageIndex:=1)
                    End If
                    If NewGlobalConstant.ConfUserControl.ReportDetails.PurchasePartyGroupWiseColumnarAutoconfigured = True Then
                        RegRNodeKey(0).Nodes.Add(Key:="PurchasePartyGroupWiseColumnarAutoconfigured", Text:="Columnar (Autoconfigured)", ImageIndex:=1, SelectedImageIndex:=1)
                    End If
                End If
            End If
        End If

    End Sub

End Module
