' Builds the administration and add-on navigation trees by adding keyed nodes to a TreeView passed
' in by the caller. LoadAdminNode fills the admin tree group by group. It shows each group and
' entry only when the user's admin rights in ConfUserControl.AdminDetails, the company feature
' switches in ConfInventoryVij and ConfAcctVij, and the edition checks in GlobalConstant allow it.
' It reads the UserControl table once. LoadAddOnNode fills a second tree with fixed blend entries.
' Both add a keyed node, fetch it back with Find on that key, then add children to the first
' match.
Imports System.Reflection
Imports ADODB
Imports GALRAZO
Partial Module MainMenuModule
#Region "Private WithEvents MnuBarItem1 As BarButtonItem"
    ''' <summary>
    ''' Appends the admin menu to AdminTV without clearing it first. Top-level groups come in a
    ''' fixed order: Configuration, User Setting, Data Export Import, Miscellaneous Data Entry, Bulk
    ''' Updation, Barcode Setting, GST Misc. Utilities, Chat and House Keeping. Only House Keeping
    ''' is added unconditionally. Every Find(key, True)(0) below picks the first node with that key
    ''' anywhere in the tree. So if the tree already holds nodes with these keys, for example from
    ''' an earlier call, children may land under the older nodes.
    ''' </summary>
    Sub LoadAdminNode(ByVal AdminTV As TreeView)
        ' Each array receives the result of one Find call. Its element 0 is the parent that later
        ' Add calls hang children on.
        Dim nodes, BarCodeNode, HousekeepNode, ReportNode, dataNode, GoobleNode, UserSettingNode, ParagonNode, DbaseServerNode As TreeNode()
        ' The whole Configuration group, including its nested printing, party-item, reference and
        ' scheme subgroups, depends on this one admin right.
        If ConfUserControl.AdminDetails.Configuration = True Then
            ' Group nodes use image index 0 for both normal and selected state, and leaf entries
            ' use 1. This convention is kept throughout the method.
            AdminTV.Nodes.Add("Configuration", "Configuration", 0, 0)
            ' Find runs right after the Add with the same key, so the result has at least one
            ' element and index 0 is safe.
            nodes = AdminTV.Nodes.Find("Configuration", True)
            If ConfUserControl.AdminDetails.FeatureOptions = True Then
                nodes(0).Nodes.Add("FeatureOptions", "Company Features", 1, 1)
            End If
            If ConfUserControl.AdminDetails.VoucherConfig = True Then
                ' Series Configuration needs both the voucher and the series rights; either one
                ' alone hides it.
                If ConfUserControl.AdminDetails.SeriesConfig = True Then
                    nodes(0).Nodes.Add("VoucherConfig", "Series Configuration", 1, 1)
                End If
            End If
            If ConfUserControl.AdminDetails.PrintingConfiguration = True Then
                ' Indexing AdminTV.Nodes by the Configuration node's Index reaches the same node
                ' as nodes(0). This works only because Configuration is a root node; Index is its
                ' position among the root nodes.
                AdminTV.Nodes(nodes(0).Index).Nodes.Add("PrintingConfiguration", "Printing Configuration", 0, 0)
                ReportNode = AdminTV.Nodes.Find("PrintingConfiguration", True)
                If ConfUserControl.AdminDetails.StandardDocumentSetting = True Then
                    ReportNode(0).Nodes.Add("StandardInvDocPrintConfig", "Standard Document Setting", 1, 1)
                End If
                If ConfUserControl.AdminDetails.StandardVoucherSetting = True Then
                    ReportNode(0).Nodes.Add("InvDocPrintConfig", "Standard Voucher Setting", 1, 1)
                End If
                If ConfUserControl.AdminDetails.AdvancedDocumentSetting = True Then
                    ReportNode(0).Nodes.Add("StandardAccVchPrintConfig", "Advanced Document Setting", 1, 1)
                End If
                If ConfUserControl.AdminDetails.AdvancedVoucherSetting = True Then
                    ReportNode(0).Nodes.Add("AccVchPrintConfig", "Advanced Voucher Setting", 1, 1)
                End If
            End If
            ' Editions are compared as ordered values, so this passes for the basic edition and
            ' any edition above it, provided cheque printing is enabled for accounts.
            If GlobalConstant.Basic_Edition <= GlobalConstant.CurrentEdition And ConfAcctVij.ChequePrinting = True Then
                If ConfUserControl.AdminDetails.ChequePrintSetting = True Then
                    nodes(0).Nodes.Add("ChequePrintSetting", "Cheque Print Setting", 1, 1)
                End If
            End If
            If ConfUserControl.AdminDetails.MastersConfiguration = True Then
                nodes(0).Nodes.Add("MastersConfig", "Masters Configuration", 1, 1)
            End If
            If ConfUserControl.AdminDetails.HardwareConfiguration = True Then
                nodes(0).Nodes.Add("HardwareConfig", "Hardware Configuration", 1, 1)
            End If
            If ConfUserControl.AdminDetails.WarningAlerts = True Then
                nodes(0).Nodes.Add("WarningAlarams", "Warning Alerts", 1, 1)
            End If
            If ConfUserControl.AdminDetails.BackupConfiguration = True Then
                nodes(0).Nodes.Add("BackupConfiguration", "Backup Configuration", 1, 1)
            End If
            ' VB's And does not short-circuit, so both the right and the edition comparison are
            ' evaluated. The entry appears only when both hold.
            If ConfUserControl.AdminDetails.AgeingTimeSlabsAccount = True And GlobalConstant.CurrentEdition >= GlobalConstant.Basic_Edition Then
                nodes(0).Nodes.Add("AgeSlabsAccount", "Ageing Time Slabs Account", 1, 1)
            End If
            If ConfUserControl.AdminDetails.AgeingTimeSlabsInventory = True Then
                nodes(0).Nodes.Add("AgeSlabsInventory", "Ageing Time Slabs Inventory", 1, 1)
            End If
            ' The e-mail and RALBETO entries appear only from the standard edition upward, each
            ' also needing its own right.
            If GlobalConstant.STANDARD_Edition <= GlobalConstant.CurrentEdition Then
                If ConfUserControl.AdminDetails.EMailConfiguration = True Then
                    nodes(0).Nodes.Add("EMailConfiguration", "EMail Configuration", 1, 1)
                End If
                If ConfUserControl.AdminDetails.RALBETOConfiguration = True Then
                    nodes(0).Nodes.Add("RALBETOConfiguration", "RALBETO Configuration", 1, 1)
                End If
            End If
            If ConfInventoryVij.EnableCustLoyalityPoint = True Then
                nodes(0).Nodes.Add("LoYalityProgram", "Loyality Configuration", 1, 1)
            End If
            If ConfUserControl.AdminDetails.ReportSizeFontStyle = True Then
                nodes(0).Nodes.Add("ReportSizeFont", "Config Report Size and Font Style", 1, 1)
            End If
            ' The Party-Item Price Structure group is considered when any of the six sale or
            ' purchase discount, markup or price modes is party-item-wise.
            If ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise Or ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise Or ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise Or ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise Or ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise Or ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise Then
                If ConfUserControl.AdminDetails.PartyItemPriceStructure = True Then
                    AdminTV.Nodes(nodes(0).Index).Nodes.Add("PartyItemPriceStructure", "Party-Item Price Structure", 0, 0)
                    Dim PartyItem() As TreeNode
                    PartyItem = AdminTV.Nodes.Find("PartyItemPriceStructure", True)
                    ' The sale-side check decides the Sales entry. A configuration with only
                    ' purchase modes party-item-wise therefore yields a group without Sales.
                    If ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise Or ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise Or ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise Or ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise Or ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise Then
                        If ConfUserControl.AdminDetails.PartyItemWiseSales = True Then
                            PartyItem(0).Nodes.Add("PartyItemWiseSales", "Sales", 1, 1)
                        End If
                    End If
                    If ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise Or ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise Or ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise Then
                        If ConfUserControl.AdminDetails.PartyItemWisePurchase = True Then
                            PartyItem(0).Nodes.Add("PartyItemWisePurc", "Purchase", 1, 1)
                        End If
                    End If
                    ' List Of Price Structure is added whenever the group exists, so the group is
                    ' never empty even if neither Sales nor Purchase qualifies.
                    PartyItem(0).Nodes.Add("PartyItemList", "List Of Price Structure", 1, 1)
                End If
            End If
            ' Reference Management is a subgroup of Configuration. Its two children each need
            ' their own right, so the subgroup can appear with no children.
            If ConfUserControl.AdminDetails.ReferenceManagement = True And GlobalConstant.CurrentEdition >= GlobalConstant.Basic_Edition Then
                AdminTV.Nodes(nodes(0).Index).Nodes.Add("BBBRefManagement", "Reference Management", 0, 0)
                ParagonNode = AdminTV.Nodes.Find("BBBRefManagement", True)
                If ConfUserControl.AdminDetails.ClearBBBReferences = True Then
                    ParagonNode(0).Nodes.Add("ClearBBBRef", "Clear BBB References", 1, 1)
                End If
                If ConfUserControl.AdminDetails.AutoAdjustBBBReferences = True Then
                    ParagonNode(0).Nodes.Add("AutoAdjustBBBRef", "Auto Adjust BBB References", 1, 1)
                End If
            End If
            ' Scheme Configurations appears only when schemes are enabled and the edition is
            ' standard or higher. Which children it gets depends on SchemesType below.
            If GlobalConstant.CurrentEdition >= GlobalConstant.STANDARD_Edition And ConfInventoryVij.EnableSchemes = True Then
                AdminTV.Nodes(nodes(0).Index).Nodes.Add("SchemeConfig", "Scheme Configurations", 0, 0)
                Dim Schemeconfig() As TreeNode
                Schemeconfig = AdminTV.Nodes.Find("SchemeConfig", True)
                ' SchemesType 0 gives single-voucher schemes, 1 gives target-based schemes, and 2
                ' gives both. Any other value leaves the subgroup empty.
                If ConfInventoryVij.SchemesType = 0 Then
                    Schemeconfig(0).Nodes.Add("SingleVchSchem", "Single Voucher Schemes", 1, 1)
                End If
                If ConfInventoryVij.SchemesType = 1 Then
                    Schemeconfig(0).Nodes.Add("TargetBaseSchem", "Target Based Schemes", 1, 1)
                End If
                If ConfInventoryVij.SchemesType = 2 Then
                    Schemeconfig(0).Nodes.Add("SingleVchSchem", "Single Voucher Schemes", 1, 1)
                    Schemeconfig(0).Nodes.Add("TargetBaseSchem", "Target Based Schemes", 1, 1)
                End If
            End If
        End If
        ' User Setting needs both the admin right and password security enabled for the company.
        If ConfUserControl.AdminDetails.UserSetting = True And CompInfo.SecurityPassword = True Then
            AdminTV.Nodes.Add("UserSetting", "User Setting", 0, 0)
            UserSettingNode = AdminTV.Nodes.Find("UserSetting", True)
            ' The Recordset created here is replaced by the one returned on the next line.
            Dim RsControl As New ADODB.Recordset : RsControl.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Single quotes in the user name are doubled before being placed in the SQL literal.
            ' For example, O'Neil becomes 'O''Neil', which keeps the string delimiter intact.
            RsControl = C_EQ.RunSqlQueryReturn("select * from UserControl where [Name] = '" & Replace(CompInfo.CurrentUser, "'", "''") & "'", 0)
            ' When the current user has a UserControl row, its UT column decides the offered
            ' actions. With no row, the three standard actions are offered as the rights allow.
            If RsControl.RecordCount > 0 Then
                ' A UT value of 1 limits the group to a single Modify entry, and here that entry
                ' depends on the UserAdd right.
                If RsControl.Fields("UT").Value = 1 Then
                    If ConfUserControl.AdminDetails.UserAdd = True Then
                        UserSettingNode(0).Nodes.Add("UserModify", "Modify", 1, 1)
                    End If
                Else
                    If ConfUserControl.AdminDetails.UserAdd = True Then
                        UserSettingNode(0).Nodes.Add("UserAdd", "Add", 1, 1)
                    End If
                    If ConfUserControl.AdminDetails.UserModify = True Then
                        UserSettingNode(0).Nodes.Add("UserModify", "Modify", 1, 1)
                    End If
                    If ConfUserControl.AdminDetails.UserList = True Then
                        UserSettingNode(0).Nodes.Add("UserList", "List", 1, 1)
                    End If
                End If
            Else
                ' This branch, for no matching row, offers the same three entries as the UT-not-1
                ' branch, each under its own right.
                If ConfUserControl.AdminDetails.UserAdd = True Then
                    UserSettingNode(0).Nodes.Add("UserAdd", "Add", 1, 1)
                End If
                If ConfUserControl.AdminDetails.UserModify = True Then
                    UserSettingNode(0).Nodes.Add("UserModify", "Modify", 1, 1)
                End If
                If ConfUserControl.AdminDetails.UserList = True Then
                    UserSettingNode(0).Nodes.Add("UserList", "List", 1, 1)
                End If
            End If
        End If

        ' The Import From Excel subgroup is always created inside Data Export Import. Only some of
        ' its entries depend on rights or features.
        If ConfUserControl.AdminDetails.DataExportImport = True Then
            AdminTV.Nodes.Add("DataExportImport", "Data Export Import", 0, 0)
            dataNode = AdminTV.Nodes.Find("DataExportImport", True)
            ' The new subgroup is reached through the root node's Index, the same way as in
            ' Configuration. This is valid because Data Export Import is a root node.
            AdminTV.Nodes(dataNode(0).Index).Nodes.Add("ImportFromExcel", "Import From Excel", 0, 0)
            Dim InsertNode() As TreeNode
            InsertNode = AdminTV.Nodes.Find("ImportFromExcel", True)
            If ConfUserControl.AdminDetails.ImportAccountsMasterfromExcel = True Then
                InsertNode(0).Nodes.Add("ImpAccMasterExcel", "Accounts Master", 1, 1)
            End If
            If ConfUserControl.AdminDetails.ImportItemsMasterfromExcel = True Then
                InsertNode(0).Nodes.Add("ImpItemsMasterExcel", "Items Master", 1, 1)
            End If
            ' The group-master imports and, below, the two voucher imports are added without any
            ' right or feature check.
            InsertNode(0).Nodes.Add("ImpAccGrpMasterExcel", "Accounts Group Master", 1, 1)
            InsertNode(0).Nodes.Add("ImpItemGrpMasterExcel", "Items Group Master", 1, 1)
            If ConfInventoryVij.ParameterDetails = True Then
                InsertNode(0).Nodes.Add("ImpItemParameterMasterExcel", "Items Parameter Master", 1, 1)
            End If
            If ConfInventoryVij.EnableJobCardNo = True Then
                InsertNode(0).Nodes.Add("ImpOpnJobCardRefExcel", "Open Job Card Opening Ref", 1, 1)
            End If
            InsertNode(0).Nodes.Add("ImpVchFromExcel", "Inventory Vouchers", 1, 1)
            InsertNode(0).Nodes.Add("ImpAccVchFromExcel", "Accounting Vouchers", 1, 1)
            ' The accounting model gets Import From Sql except in the nano edition, where it gets
            ' no extra import. Every other model gets Import From Access regardless of edition.
            If CompInfo.KP_Model = "Acc_Model" Then
                If GlobalConstant.CurrentEdition <> GlobalConstant.NANO_Edition Then
                    dataNode(0).Nodes.Add("ImportFromSql", "Import From Sql", 1, 1)
                End If

            Else
                dataNode(0).Nodes.Add("ImportFromAccess", "Import From Access", 1, 1)
            End If
        End If
        ' Miscellaneous Data Entry collects small maintenance entries. Update Settlement and
        ' Packing List are always present once the group itself is allowed.
        If ConfUserControl.AdminDetails.MiscellaneousDataEntry = True Then
            AdminTV.Nodes.Add("MiscellaneousDataEntry", "Miscellaneous Data Entry", 0, 0)
            HousekeepNode = AdminTV.Nodes.Find("MiscellaneousDataEntry", True)
            ' PartyItem is reused below for both the discount-rate and the interest-rate
            ' subgroups. Each use reassigns it from a fresh Find before adding children.
            Dim PartyItem() As TreeNode
            If ConfUserControl.AdminDetails.DashBoard = True And GlobalConstant.CurrentEdition >= GlobalConstant.STANDARD_Edition Then
                HousekeepNode(0).Nodes.Add("FrmDashBoard1", "DashBoard", 1, 1)
            End If
            If ConfUserControl.AdminDetails.UpdateDailyMessage = True Then
                HousekeepNode(0).Nodes.Add("UpdateDailyMessage", "Update Daily Message", 1, 1)
            End If
            If ConfUserControl.AdminDetails.ListDailyMessage = True Then
                HousekeepNode(0).Nodes.Add("DailyMessageList", "List Daily Message", 1, 1)
            End If
            If ConfUserControl.AdminDetails.UpdateTransportDetails = True Then
                HousekeepNode(0).Nodes.Add("UpdateTransportDetails", "Update Transport Details", 1, 1)
            End If
            ' Labour Charges needs process management, worker labour charges within it, and the
            ' user's right, all three at once.
            If ConfInventoryVij.EnableProcessManagement = True And ConfInventoryVij.udtInvProcessManageDet.EnableWorkerLabourCharges = True And ConfUserControl.AdminDetails.LabourCharges = True Then
                HousekeepNode(0).Nodes.Add("WorkerLabourCharges", "Labour Charges", 1, 1)
            End If
            ' These two entries are added unconditionally inside the group.
            HousekeepNode(0).Nodes.Add("UpdateSettlement", "Update Settlement", 1, 1)
            HousekeepNode(0).Nodes.Add("MisPackingList", "Packing List", 1, 1)

            If ConfInventoryVij.EnablePartywiseItems = True And ConfUserControl.AdminDetails.PartyWiseItemCode = True Then
                HousekeepNode(0).Nodes.Add("PartyWiseItmCode", "Party Wise Item Code", 1, 1)
            End If
            ' Parameter Wise Critical Level needs the critical-level option in parameter details
            ' and then the user's right.
            If ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevel = True Then
                If ConfUserControl.AdminDetails.ParameterWiseCriticalLevel = True Then
                    HousekeepNode(0).Nodes.Add("ParameterWiseCriticalLevel", "Parameter Wise Critical Level", 1, 1)
                End If
            End If

            If ConfInventoryVij.udtInvSerialNoDet.MaintainInstallationDate Or ConfInventoryVij.udtInvSerialNoDet.MaintainItemSerialWarranty = True And ConfUserControl.AdminDetails.ItemSerialNoInstallationDetail = True Then
                HousekeepNode(0).Nodes.Add("ItemSerialNoInstallDetails", "Item Serial No Installation Detail", 1, 1)
            End If

            ' Party Wise Discount Rate is a subgroup of Miscellaneous Data Entry, reached through
            ' that root node's Index. It needs account-wise discount rates and the user's right;
            ' Add and List then each need their own right.
            If ConfAcctVij.AccWiseDiscRate = True And ConfUserControl.AdminDetails.PartyWiseDiscountRate = True Then
                AdminTV.Nodes(HousekeepNode(0).Index).Nodes.Add("PartyWiseDiscountRate", "Party Wise Discount Rate", 0, 0)
                PartyItem = AdminTV.Nodes.Find("PartyWiseDiscountRate", True)
                If ConfUserControl.AdminDetails.AddPartyWiseDiscountRate = True Then
                    PartyItem(0).Nodes.Add("AddPartyWiseDiscountRate", "Add", 1, 1)
                End If
                If ConfUserControl.AdminDetails.ListPartyWiseDiscountRate = True Then
                    PartyItem(0).Nodes.Add("ListPartyWiseDiscountRate", "List", 1, 1)
                End If
            End If

            ' The interest-rate subgroup mirrors the discount-rate one, gated by account-wise
            ' interest rates and the matching rights.
            If ConfAcctVij.AccWiseIntrestRate = True And ConfUserControl.AdminDetails.PartyWiseIntrestRate = True Then
                AdminTV.Nodes(HousekeepNode(0).Index).Nodes.Add("PartyWiseIntrestRate", "Party Wise Intrest Rate", 0, 0)
                PartyItem = AdminTV.Nodes.Find("PartyWiseIntrestRate", True)
                If ConfUserControl.AdminDetails.AddPartyWiseIntrestRate = True Then
                    PartyItem(0).Nodes.Add("AddPartyWiseIntrestRate", "Add", 1, 1)
                End If
                If ConfUserControl.AdminDetails.ListPartyWiseIntrestRate = True Then
                    PartyItem(0).Nodes.Add("ListPartyWiseIntrestRate", "List", 1, 1)
                End If
            End If
        End If
        'BulkUpdate:
        If ConfUserControl.AdminDetails.BulkUpdation = True Then
            ' The root node and one of its children both use the key BulkUpdation.
            AdminTV.Nodes.Add("BulkUpdation", "Bulk Updation", 0, 0)
            Dim HouseKeepingNode1 As TreeNode()
            ' This Find runs before the same-keyed child is added, so element 0 is the root group
            ' just created.
            HouseKeepingNode1 = AdminTV.Nodes.Find("BulkUpdation", True)
            If ConfUserControl.AdminDetails.MasterBulkUpdation = True Then
                ' After this Add the tree holds two nodes keyed BulkUpdation. Any later Find on
                ' that key returns both.
                HouseKeepingNode1(0).Nodes.Add("BulkUpdation", "Master Bulk updation/Modifcation", 1, 1)
            End If
            If ConfInventoryVij.EnableDateWiseItemPricing = True Then
                If ConfUserControl.AdminDetails.DateWisePriceList = True Then
                    HouseKeepingNode1(0).Nodes.Add("ItemWisePriceList", "Date Wise Price List", 1, 1)
                End If
            End If
            ' Blocking and deactivating masters appear only from the standard edition upward, each
            ' with its own right.
            If GlobalConstant.CurrentEdition >= GlobalConstant.STANDARD_Edition Then
                If ConfUserControl.AdminDetails.BlockMaster = True Then
                    HouseKeepingNode1(0).Nodes.Add("MasterBlock", "Block Master", 1, 1)
                End If
                If ConfUserControl.AdminDetails.DeactivateMaster = True Then
                    HouseKeepingNode1(0).Nodes.Add("MasterBlockDeactive", "Deactivate Master", 1, 1)
                End If
            End If
            If ConfInventoryVij.EnableAutoAlias = True Then
                If ConfUserControl.AdminDetails.GenerateItemBulkAlias = True Then
                    HouseKeepingNode1(0).Nodes.Add("ItemAliasBulk", "Generate Item Bulk Alias", 1, 1)
                End If
            End If
            If ConfAcctVij.EnableAutoAlias = True Then
                If ConfUserControl.AdminDetails.GenerateAccountBulkAlias = True Then
                    HouseKeepingNode1(0).Nodes.Add("AccAliasBulk", "Generate Account Bulk Alias", 1, 1)
                End If
            End If
            ' The cleared job-id entries need the standard edition or higher plus the matching
            ' job-work switch; no user right is checked.
            If GlobalConstant.CurrentEdition >= GlobalConstant.STANDARD_Edition Then
                If ConfInventoryVij.EnableJobWork = True Then
                    HouseKeepingNode1(0).Nodes.Add("ClearedJobIdInRef", "Cleared Job Id In Ref.", 1, 1)
                End If
                If ConfInventoryVij.EnableJobWorkOutSite = True Then
                    HouseKeepingNode1(0).Nodes.Add("ClearedJobIdOutRef", "Cleared Job Id Out Ref.", 1, 1)
                End If
            End If
            ' Multi Master Creation and Merge are always added under Bulk Updation, with fixed
            ' children and no right checks.
            AdminTV.Nodes(HouseKeepingNode1(0).Index).Nodes.Add("MultiMasterCreation", "Multi Master Creation", 0, 0)
            Dim MaserCreateNode() As TreeNode
            MaserCreateNode = AdminTV.Nodes.Find("MultiMasterCreation", True)
            ' Two levels of indexing reach Multi Master Creation under the Bulk Updation root. The
            ' Accounts and Items keys are then found by Find across the whole tree, so they must
            ' not be used elsewhere before this point.
            AdminTV.Nodes(HouseKeepingNode1(0).Index).Nodes(MaserCreateNode(0).Index).Nodes.Add("Accounts", "Accounts", 0, 0)
            Dim SubNode() As TreeNode
            SubNode = AdminTV.Nodes.Find("Accounts", True)
            SubNode(0).Nodes.Add("AccountsAdd", "Add", 1, 1)
            SubNode(0).Nodes.Add("AccountsModify", "Modify", 1, 1)

            AdminTV.Nodes(HouseKeepingNode1(0).Index).Nodes(MaserCreateNode(0).Index).Nodes.Add("Items", "Items", 0, 0)
            SubNode = AdminTV.Nodes.Find("Items", True)
            SubNode(0).Nodes.Add("ItemsAdd", "Add", 1, 1)
            SubNode(0).Nodes.Add("ItemsModify", "Modify", 1, 1)

            AdminTV.Nodes(HouseKeepingNode1(0).Index).Nodes.Add("MergeMaster", "Merge", 0, 0)
            Dim MergeNode() As TreeNode
            MergeNode = AdminTV.Nodes.Find("MergeMaster", True)
            MergeNode(0).Nodes.Add("MergeAccounts", "Accounts", 1, 1)
            MergeNode(0).Nodes.Add("MergeItems", "Items", 1, 1)
            ' The sale-price recalculation subgroup, with its Purchase and MRN entries, exists
            ' only when sale prices are recalculated after saving incoming vouchers.
            If ConfInventoryVij.udtInvCalSaleFromPurchDet.SalePriceCalAfterSave = True Then
                AdminTV.Nodes(HouseKeepingNode1(0).Index).Nodes.Add("CalSalePriceFromIncomingVch", "Cal. Sale Price From Incoming Vch.", 0, 0)
                Dim CalPriceNode() As TreeNode
                CalPriceNode = AdminTV.Nodes.Find("CalSalePriceFromIncomingVch", True)
                CalPriceNode(0).Nodes.Add("CalSalePriceFromIncomingPurcVch", "Purchase", 1, 1)
                CalPriceNode(0).Nodes.Add("CalSalePriceFromIncomingMRNVch", "MRN", 1, 1)
            End If
        End If

        'BarCodeSetting:
        If GlobalConstant.CurrentEdition >= GlobalConstant.STANDARD_Edition Then
            ' Barcode Setting needs the standard edition or higher and the admin right. Barcode
            ' Config inside it needs a further right.
            If ConfUserControl.AdminDetails.BarcodeSetting = True Then
                AdminTV.Nodes.Add("BarcodeSetting", "Barcode Setting", 0, 0)
                BarCodeNode = AdminTV.Nodes.Find("BarcodeSetting", True)
                If ConfUserControl.AdminDetails.BarcodeConfig = True Then
                    BarCodeNode(0).Nodes.Add("BarcodeConfig", "Barcode Config", 1, 1)
                End If
            End If
        End If

        'GSTMiscUtility:
        If ConfUserControl.AdminDetails.GSTMiscUtilities = True Then
            ' Bulk E-Invoice & E-Way Bill Generation is always added once the GST group is
            ' allowed. Only the HSN/SAC description update is gated by its own right.
            AdminTV.Nodes.Add("GSTMiscUtilities", "GST Misc. Utilities", 0, 0)
            GoobleNode = AdminTV.Nodes.Find("GSTMiscUtilities", True)
            If ConfUserControl.AdminDetails.UpdateHSNSACDescription = True Then
                GoobleNode(0).Nodes.Add("UpdateHSNSACDescription", "Update HSN/SAC Description", 1, 1)
            End If
            GoobleNode(0).Nodes.Add("GeneratePrintEInvEway", "Bulk E-Invoice & E-Way Bill Generation", 1, 1)
        End If

        'Chat
        If GlobalConstant.CurrentEdition >= GlobalConstant.STANDARD_Edition Then
            ' Chat depends only on the edition being standard or higher; no user right is checked.
            AdminTV.Nodes.Add("Chat", "Chat", 0, 0)
            DbaseServerNode = AdminTV.Nodes.Find("Chat", True)
            DbaseServerNode(0).Nodes.Add("Chatcreate", "Chat Create", 1, 1)
        End If
        'Housekeeping:
        AdminTV.Nodes.Add("HouseKeeping", "House Keeping", 0, 0)
        ' House Keeping is added for every user and edition, after all conditional groups, so it
        ' is always the last root node.
        Dim HousekeepingNode() As TreeNode
        HousekeepingNode = AdminTV.Nodes.Find("HouseKeeping", True)


        ' The eight utility entries below have no right, feature or edition checks.
        HousekeepingNode(0).Nodes.Add("RegenerateDualVch", "Regenerate Dual Voucher", 1, 1)
        HousekeepingNode(0).Nodes.Add("RegenerateMCBinMisMatch", "Regenerate Pure Inventory Voucher", 1, 1)
        HousekeepingNode(0).Nodes.Add("ReIndexDatabase", "Re-Index Database", 1, 1)
        HousekeepingNode(0).Nodes.Add("UpdateVchGstSummary", "Update Voucher Gst Summary", 1, 1)
        HousekeepingNode(0).Nodes.Add("RecalItemTaxAmt", "Recalculate Item Tax Amount", 1, 1)
        HousekeepingNode(0).Nodes.Add("MismatchAccVch", "Mismatch Accounting Vch.", 1, 1)
        HousekeepingNode(0).Nodes.Add("ReGenerateItmMastStk", "Regenerate Master Files (Item)", 1, 1)
        HousekeepingNode(0).Nodes.Add("HSNUpdateUtility", "HSN Update Utility", 1, 1)


        If GlobalConstant.CurrentEdition >= GlobalConstant.STANDARD_Edition Then
            ' The Stock Value Reconcilation subgroup, with its five comparison entries, appears
            ' only from the standard edition upward.
            AdminTV.Nodes(HousekeepingNode(0).Index).Nodes.Add("StockValueReconcilation", "Stock Value Reconcilation", 0, 0)
            Dim StockValueReconcilationNode() As TreeNode
            StockValueReconcilationNode = AdminTV.Nodes.Find("StockValueReconcilation", True)
            StockValueReconcilationNode(0).Nodes.Add("ItemVsParameter", "Item v/s Parameter", 1, 1)
            StockValueReconcilationNode(0).Nodes.Add("ItemVsParameterVsBin", "Item V/s Parameter V/s Bin", 1, 1)
            StockValueReconcilationNode(0).Nodes.Add("ItemVsParameter2", "Item Vs Parameter Vch", 1, 1)
            StockValueReconcilationNode(0).Nodes.Add("ItemVsSerialNo", "Item v/s SerialNo", 1, 1)
            StockValueReconcilationNode(0).Nodes.Add("ItemVsBatch", "Item v/s Batch", 1, 1)
        End If
    End Sub
    ''' <summary>
    ''' Fills the add-on tree with two fixed groups, Blend Master and Blend Production, each holding
    ''' Add, Modify and List entries. No rights or editions are checked.
    ''' </summary>
    Sub LoadAddOnNode(ByVal AddOnTV As TreeView)
        Dim Nodes() As TreeNode
        ' This Add overload passes only an image index of 0. Each group is fetched back by key so
        ' its children can be attached to the first match.
        AddOnTV.Nodes.Add("BlendMaster", "Blend Master", 0)
        Nodes = AddOnTV.Nodes.Find("BlendMaster", True)
        Nodes(0).Nodes.Add("BlendAdd", "Add", 1, 1)
        Nodes(0).Nodes.Add("BlendModify", "Modify", 1, 1)
        Nodes(0).Nodes.Add("BlendList", "List", 1, 1)
        AddOnTV.Nodes.Add("BlendProduction", "Blend Production", 0)
        Nodes = AddOnTV.Nodes.Find("BlendProduction", True)
        Nodes(0).Nodes.Add("BlendProdAdd", "Add", 1, 1)
        Nodes(0).Nodes.Add("BlendProdModify", "Modify", 1, 1)
        Nodes(0).Nodes.Add("BlendProdList", "List", 1, 1)
    End Sub
#End Region
End Module
