' Builds the navigation tree of master records (accounts, items, locations, tax and other lookup
' tables) into a TreeView handed in by the caller. Every root node and every Add, Modify or List
' child is created only when the matching per-user permission flag in
' ConfUserControl.MasterDetails is on. Many groups are also gated by company feature switches in
' GlobalConstant and CompanyInfoIxdatix, or by the current edition. Each group adds its parent and
' then looks it up again by key with TreeView.Nodes.Find. That lookup is how the later Add calls
' reach the right parent, so the order of add-then-find must be kept.
#Region "IMPORTS"

Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.IO
Imports GALRAZO 'GALRAZO is 32 Bit Cls File Required to change RegesiteryPath As Vb works on 64 Bit Env
Imports VB = Microsoft.VisualBasic
Imports System.Management 'Machinedetails
Imports System.Math
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Reflection
Imports vbPowerPack
Imports AxWBCXCLib
Imports System.Xml.XPath
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.FileIO

#End Region

Partial Module MainMenuModule


   
    ''' <summary>
    ''' Appends nodes to MasterTV and does not clear it, so the caller should pass an empty tree. If
    ''' it does not, Find searches the whole tree and may return an earlier node with the same key,
    ''' and the new children would be placed under that earlier node. Root nodes are added in a
    ''' fixed order, and that order is the order the user sees.
    ''' </summary>
    Sub LoadMasterNode(ByVal MasterTV As TreeView)
        ' Reused by most groups to hold the result of Nodes.Find. Each group overwrites it, so it
        ' only ever refers to the node most recently looked up.
        Dim FndNodes() As TreeNode
        ' Per-master permission flag. When it is off, the whole Account branch is skipped,
        ' including its children, whatever the Add/View/List flags say.
        If ConfUserControl.MasterDetails.Account = True Then
            ' The first argument is the node's key (its Name), which Find matches on; the second
            ' is the visible text; 0 is the image index used for group nodes.
            MasterTV.Nodes.Add("Account", "Account", 0)
            ' Find with True searches every level and returns an array of matches; element 0 is
            ' the node just added, because no other node uses this key. Example: with Account,
            ' Account_Add and Account_List on and Account_View off, the tree gets "Account" with
            ' children "Add" (key AccAdd) and "List" (key AccList), and no "Modify".
            FndNodes = MasterTV.Nodes.Find("Account", True)

            ' Leaf actions use image 1 for both the normal and the selected image, so the icon
            ' does not change when the node is clicked. The View permission is the one that
            ' controls the node shown as "Modify".
            If ConfUserControl.MasterDetails.Account_Add = True Then
                FndNodes(0).Nodes.Add("AccAdd", "Add", 1, 1)
            End If
            If ConfUserControl.MasterDetails.Account_View = True Then
                FndNodes(0).Nodes.Add("AccModify", "Modify", 1, 1)
            End If
            If ConfUserControl.MasterDetails.Account_List = True Then
                FndNodes(0).Nodes.Add("AccList", "List", 1, 1)
            End If
        End If

        ' Same add, find, then three optional children pattern as Account. Only the key prefix
        ' changes (AccGrp), so the Add/Modify/List leaves of different masters keep distinct keys.
        If ConfUserControl.MasterDetails.AccountGroup = True Then
            MasterTV.Nodes.Add("AccountGroup", "Account Group", 0)
            FndNodes = MasterTV.Nodes.Find("AccountGroup", True)

            If ConfUserControl.MasterDetails.AccountGroup_Add = True Then
                FndNodes(0).Nodes.Add("AccGrpAdd", "Add", 1, 1)
            End If

            If ConfUserControl.MasterDetails.AccountGroup_View = True Then
                FndNodes(0).Nodes.Add("AccGrpModify", "Modify", 1, 1)
            End If
            If ConfUserControl.MasterDetails.AccountGroup_List = True Then
                FndNodes(0).Nodes.Add("AccGrpList", "List", 1, 1)
            End If
        End If

        ' Item branch depends only on the user's permissions, with no company feature switch, like
        ' Account and Account Group above.
        If ConfUserControl.MasterDetails.Item = True Then
            MasterTV.Nodes.Add("Item", "Item", 0)
            FndNodes = MasterTV.Nodes.Find("Item", True)
            If ConfUserControl.MasterDetails.Item_Add = True Then
                FndNodes(0).Nodes.Add("ItemAdd", "Add", 1, 1)
            End If
            If ConfUserControl.MasterDetails.Item_View = True Then
                FndNodes(0).Nodes.Add("ItemModify", "Modify", 1, 1)
            End If
            If ConfUserControl.MasterDetails.Item_List = True Then
                FndNodes(0).Nodes.Add("ItemList", "List", 1, 1)
            End If
        End If

        ' Item Group children use the ItemGrp prefix. Keys must stay unique in the whole tree,
        ' because Find searches all levels.
        If ConfUserControl.MasterDetails.ItemGroup = True Then
            MasterTV.Nodes.Add("ItemGroup", "Item Group", 0)
            FndNodes = MasterTV.Nodes.Find("ItemGroup", True)

            If ConfUserControl.MasterDetails.ItemGroup_Add = True Then
                FndNodes(0).Nodes.Add("ItemGrpAdd", "Add", 1, 1)
            End If
            If ConfUserControl.MasterDetails.ItemGroup_View = True Then
                FndNodes(0).Nodes.Add("ItemGrpModify", "Modify", 1, 1)
            End If
            If ConfUserControl.MasterDetails.ItemGroup_List = True Then
                FndNodes(0).Nodes.Add("ItemGrpList", "List", 1, 1)
            End If
        End If


        ' Both location branches appear only when the inventory configuration enables multiple
        ' godowns. With that switch off, neither is built, even for a user who holds the
        ' permissions.
        If GlobalConstant.ConfInventoryVij.EnableMultiGodown = True Then
            If ConfUserControl.MasterDetails.MaterialCenter = True Then
                ' The key stays "MaterialCenter" while the user sees "Location". Any lookup must
                ' use the key, not the displayed text.
                MasterTV.Nodes.Add("MaterialCenter", "Location", 0)
                FndNodes = MasterTV.Nodes.Find("MaterialCenter", True)

                If ConfUserControl.MasterDetails.MaterialCenter_Add = True Then
                    FndNodes(0).Nodes.Add("MCAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.MaterialCenter_View = True Then
                    FndNodes(0).Nodes.Add("MCModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.MaterialCenter_List = True Then
                    FndNodes(0).Nodes.Add("MCList", "List", 1, 1)
                End If
            End If

            ' Shown as "Location Category" but keyed "MaterialCenterGroup", with MCGrp-prefixed
            ' leaves. It sits inside the same multi-godown condition as the location branch.
            If ConfUserControl.MasterDetails.MaterialCenterGroup = True Then
                MasterTV.Nodes.Add("MaterialCenterGroup", "Location Category", 0)
                FndNodes = MasterTV.Nodes.Find("MaterialCenterGroup", True)
                If ConfUserControl.MasterDetails.MaterialCenterGroup_Add = True Then
                    FndNodes(0).Nodes.Add("MCGrpAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.MaterialCenterGroup_View = True Then
                    FndNodes(0).Nodes.Add("MCGrpModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.MaterialCenterGroup_List = True Then
                    FndNodes(0).Nodes.Add("MCGrpList", "List", 1, 1)
                End If
            End If
        End If

        ' Cost Center and Cost Center Group both require the company to have cost centres enabled.
        ' After that, each is gated separately by its own permission.
        If GlobalConstant.ConfAcctVij.CostCentres = True Then
            If ConfUserControl.MasterDetails.CostCenter = True Then
                MasterTV.Nodes.Add("CostCenter", "Cost Center", 0)
                FndNodes = MasterTV.Nodes.Find("CostCenter", True)
                If ConfUserControl.MasterDetails.CostCenter_Add = True Then
                    FndNodes(0).Nodes.Add("CostCenterAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.CostCenter_View = True Then
                    FndNodes(0).Nodes.Add("CostCenterModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.CostCenter_List = True Then
                    FndNodes(0).Nodes.Add("CostCenterList", "List", 1, 1)
                End If
            End If

            If ConfUserControl.MasterDetails.CostCenterGroup = True Then
                MasterTV.Nodes.Add("CostCenterGroup", "Cost Center Group", 0)
                FndNodes = MasterTV.Nodes.Find("CostCenterGroup", True)
                If ConfUserControl.MasterDetails.CostCenterGroup_Add = True Then
                    FndNodes(0).Nodes.Add("CostCenterGroupAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.CostCenterGroup_View = True Then
                    FndNodes(0).Nodes.Add("CostCenterGroupModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.CostCenterGroup_List = True Then
                    FndNodes(0).Nodes.Add("CostCenterGroupList", "List", 1, 1)
                End If
            End If
        End If

        ' Unit branch is always considered and depends only on the user's Unit permissions.
        If ConfUserControl.MasterDetails.Unit = True Then
            MasterTV.Nodes.Add("Unit", "Unit", 0)
            FndNodes = MasterTV.Nodes.Find("Unit", True)

            If ConfUserControl.MasterDetails.Unit_Add = True Then
                FndNodes(0).Nodes.Add("UnitAdd", "Add", 1, 1)
            End If
            If ConfUserControl.MasterDetails.Unit_View = True Then
                FndNodes(0).Nodes.Add("UnitModify", "Modify", 1, 1)
            End If
            If ConfUserControl.MasterDetails.Unit_List = True Then
                FndNodes(0).Nodes.Add("UnitList", "List", 1, 1)
            End If
        End If

        ' Bill Sundry branch, keyed "BillSundry" with BS-prefixed leaves, gated only by
        ' permissions.
        If ConfUserControl.MasterDetails.BillSundry = True Then
            MasterTV.Nodes.Add("BillSundry", "Bill Sundry", 0)
            FndNodes = MasterTV.Nodes.Find("BillSundry", True)

            If ConfUserControl.MasterDetails.BillSundry_Add = True Then
                FndNodes(0).Nodes.Add("BSAdd", "Add", 1, 1)
            End If
            If ConfUserControl.MasterDetails.BillSundry_View = True Then
                FndNodes(0).Nodes.Add("BSModify", "Modify", 1, 1)
            End If
            If ConfUserControl.MasterDetails.BillSundry_List = True Then
                FndNodes(0).Nodes.Add("BSList", "List", 1, 1)
            End If
        End If
        ' The GST switch on the company record gates three branches: Sale Type, Purchase Type and
        ' Tax Category. With GST off, none of them is built.
        If CompanyInfoIxdatix.EnableGST = True Then
            If ConfUserControl.MasterDetails.SaleType = True Then
                MasterTV.Nodes.Add("SaleType", "Sale Type", 0)
                FndNodes = MasterTV.Nodes.Find("SaleType", True)
                If ConfUserControl.MasterDetails.SaleType_Add = True Then
                    FndNodes(0).Nodes.Add("STAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.SaleType_View = True Then
                    FndNodes(0).Nodes.Add("STModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.SaleType_List = True Then
                    FndNodes(0).Nodes.Add("STList", "List", 1, 1)
                End If
            End If
            ' Purchase Type also needs an edition other than NANO_Edition. And here is the
            ' non-short-circuit Boolean operator, so both sides are evaluated, but the result is
            ' the plain logical conjunction.
            If ConfUserControl.MasterDetails.PurchaseType = True And CurrentEdition <> NANO_Edition Then
                MasterTV.Nodes.Add("PurchaseType", "Purchase Type", 0)
                FndNodes = MasterTV.Nodes.Find("PurchaseType", True)
                If ConfUserControl.MasterDetails.PurchaseType_Add = True Then
                    FndNodes(0).Nodes.Add("PTAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.PurchaseType_View = True Then
                    FndNodes(0).Nodes.Add("PTModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.PurchaseType_List = True Then
                    FndNodes(0).Nodes.Add("PTList", "List", 1, 1)
                End If
            End If
            ' Tax Category leaves use the TC prefix. It is the last branch inside the GST
            ' condition.
            If ConfUserControl.MasterDetails.TaxCategory = True Then
                MasterTV.Nodes.Add("TaxCategory", "Tax Category", 0)
                FndNodes = MasterTV.Nodes.Find("TaxCategory", True)
                If ConfUserControl.MasterDetails.TaxCategory_Add = True Then
                    FndNodes(0).Nodes.Add("TCAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.TaxCategory_View = True Then
                    FndNodes(0).Nodes.Add("TCModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.TaxCategory_List = True Then
                    FndNodes(0).Nodes.Add("TCList", "List", 1, 1)
                End If
            End If
        End If
        ' Account Category depends on the accounting option that enables account categories, and
        ' then on the user's permission.
        If GlobalConstant.ConfAcctVij.AccountAddCategory = True Then
            If ConfUserControl.MasterDetails.AccountCategory = True Then
                MasterTV.Nodes.Add("AccountCategory", "Account Category", 0)
                FndNodes = MasterTV.Nodes.Find("AccountCategory", True)
                If ConfUserControl.MasterDetails.AccountCategory_Add = True Then
                    FndNodes(0).Nodes.Add("ACAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.AccountCategory_View = True Then
                    FndNodes(0).Nodes.Add("ACModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.AccountCategory_List = True Then
                    FndNodes(0).Nodes.Add("ACList", "List", 1, 1)
                End If
            End If
        End If
        ' Item Category mirrors Account Category, but uses the inventory configuration's
        ' item-category switch and IC-prefixed keys.
        If GlobalConstant.ConfInventoryVij.ItemAddCategory = True Then
            If ConfUserControl.MasterDetails.ItemCategory = True Then
                MasterTV.Nodes.Add("ItemCategory", "Item Category", 0)
                FndNodes = MasterTV.Nodes.Find("ItemCategory", True)
                If ConfUserControl.MasterDetails.ItemCategory_Add = True Then
                    FndNodes(0).Nodes.Add("ICAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.ItemCategory_View = True Then
                    FndNodes(0).Nodes.Add("ICModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.ItemCategory_List = True Then
                    FndNodes(0).Nodes.Add("ICList", "List", 1, 1)
                End If
            End If
        End If
        ' Salesman masters appear only when the salesman/broker accounting option is on.
        If GlobalConstant.ConfAcctVij.SalesManBroker = True Then
            If ConfUserControl.MasterDetails.Salesman = True Then
                MasterTV.Nodes.Add("Salesman", "Salesman", 0)
                FndNodes = MasterTV.Nodes.Find("Salesman", True)
                If ConfUserControl.MasterDetails.Salesman_Add = True Then
                    FndNodes(0).Nodes.Add("SalesmanAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.Salesman_View = True Then
                    FndNodes(0).Nodes.Add("SalesmanModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.Salesman_List = True Then
                    FndNodes(0).Nodes.Add("SalesmanList", "List", 1, 1)
                End If
            End If
        End If
        ' TDS Category requires TDS to be enabled in the TDS/TCS configuration.
        If GlobalConstant.ConfTDSTCSVij.EnableTDS = True Then
            If ConfUserControl.MasterDetails.TDSCategory = True Then
                MasterTV.Nodes.Add("TDSCategory", "TDS Category", 0)
                FndNodes = MasterTV.Nodes.Find("TDSCategory", True)
                If ConfUserControl.MasterDetails.TDSCategory_Add = True Then
                    FndNodes(0).Nodes.Add("TDSCategoryAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.TDSCategory_View = True Then
                    FndNodes(0).Nodes.Add("TDSCategoryModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.TDSCategory_List = True Then
                    FndNodes(0).Nodes.Add("TDSCategoryList", "List", 1, 1)
                End If
            End If
        End If
        ' Both the Contact and Contact Group branches sit under the multi-contacts switch; each
        ' then has its own permission flag.
        If GlobalConstant.ConfAcctVij.EnableMultiContacts = True Then
            If ConfUserControl.MasterDetails.Contact = True Then
                MasterTV.Nodes.Add("Contact", "Contact", 0)
                FndNodes = MasterTV.Nodes.Find("Contact", True)
                If ConfUserControl.MasterDetails.Contact_Add = True Then
                    FndNodes(0).Nodes.Add("ContactAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.Contact_View = True Then
                    FndNodes(0).Nodes.Add("ContactModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.Contact_List = True Then
                    FndNodes(0).Nodes.Add("ContactList", "List", 1, 1)
                End If
            End If
            ' Contact Group leaves use the ContactGrp prefix, so they do not collide with the
            ' Contact leaves added just above.
            If ConfUserControl.MasterDetails.ContactGroup = True Then
                MasterTV.Nodes.Add("ContactGroup", "Contact Group", 0)
                FndNodes = MasterTV.Nodes.Find("ContactGroup", True)
                If ConfUserControl.MasterDetails.ContactGroup_Add = True Then
                    FndNodes(0).Nodes.Add("ContactGrpAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.ContactGroup_View = True Then
                    FndNodes(0).Nodes.Add("ContactGrpModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.ContactGroup_List = True Then
                    FndNodes(0).Nodes.Add("ContactGrpList", "List", 1, 1)
                End If
            End If
        End If
        ' Currency and currency-conversion masters appear only when multi-currency is enabled.
        If GlobalConstant.ConfAcctVij.MultiCurrency = True Then
            If ConfUserControl.MasterDetails.Currency = True Then
                MasterTV.Nodes.Add("Currency", "Currency", 0)
                FndNodes = MasterTV.Nodes.Find("Currency", True)
                If ConfUserControl.MasterDetails.Currency_Add = True Then
                    FndNodes(0).Nodes.Add("CurrencyAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.Currency_View = True Then
                    FndNodes(0).Nodes.Add("CurrencyModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.Currency_List = True Then
                    FndNodes(0).Nodes.Add("CurrencyList", "List", 1, 1)
                End If
            End If
            ' Key and text keep the spelling "CurrencyCoversion" / "Currency Coversion", and any
            ' code matching this key must use that exact spelling.
            If ConfUserControl.MasterDetails.CurrencyCoversion = True Then
                MasterTV.Nodes.Add("CurrencyCoversion", "Currency Coversion", 0)
                FndNodes = MasterTV.Nodes.Find("CurrencyCoversion", True)
                If ConfUserControl.MasterDetails.CurrencyCoversion_Add = True Then
                    ' This Add child is given the same key as its parent, so a Find on
                    ' "CurrencyCoversion" made after this point matches both nodes. The lookup at
                    ' the line above runs before the child exists and returns only the parent.
                    FndNodes(0).Nodes.Add("CurrencyCoversion", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.CurrencyCoversion_View = True Then
                    FndNodes(0).Nodes.Add("CurrencyCoversionModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.CurrencyCoversion_List = True Then
                    FndNodes(0).Nodes.Add("CurrencyCoversionList", "List", 1, 1)
                End If
            End If
        End If
        ' The manufacturing group is built only when CurrentEdition compares at or above
        ' STANDARD_Edition, which relies on the edition constants being ordered numerically.
        If CurrentEdition >= STANDARD_Edition Then
            ' In VB "=" binds tighter than "And", so this reads EnableManufactureFeatures And
            ' (ManufacturingMasters = True). The group node is added only when both hold.
            If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And ConfUserControl.MasterDetails.ManufacturingMasters = True Then
                MasterTV.Nodes.Add("ManufMaster", "Manufacturing Masters", 0)
                FndNodes = MasterTV.Nodes.Find("ManufMaster", True)
                If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True Then
                    If ConfUserControl.MasterDetails.BOM = True Then
                        ' ManufMaster is a root node, so its Index is its position in
                        ' MasterTV.Nodes, and indexing the root collection by it returns that same
                        ' node. Sub-group nodes use image 0 like root groups, and their
                        ' Add/Modify/List leaves go one level deeper.
                        MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("BOM", "Bill Of Material", 0)
                        ' A separate FndSubNodes array keeps FndNodes pointing at ManufMaster, so
                        ' later sub-groups in this block still attach under it. Each Dim is scoped
                        ' to its own If block, so the name can be declared again below.
                        Dim FndSubNodes() As TreeNode
                        FndSubNodes = MasterTV.Nodes.Find("BOM", True)
                        If ConfUserControl.MasterDetails.BOM_Add = True Then
                            FndSubNodes(0).Nodes.Add("BOMAdd", "Add", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.BOM_View = True Then
                            FndSubNodes(0).Nodes.Add("BOMModify", "Modify", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.BOM_List = True Then
                            FndSubNodes(0).Nodes.Add("BOMList", "List", 1, 1)
                        End If
                    End If
                End If
                ' Process Master and Process Category need both manufacturing features and process
                ' management on. Example: with process management off, only the Bill Of Material
                ' sub-group can appear under Manufacturing Masters.
                If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
                    If ConfUserControl.MasterDetails.ProcessMaster = True Then
                        MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("ProcessMaster", "Process Master", 0)
                        Dim FndSubNodes() As TreeNode
                        FndSubNodes = MasterTV.Nodes.Find("ProcessMaster", True)
                        If ConfUserControl.MasterDetails.ProcessMaster_Add = True Then
                            FndSubNodes(0).Nodes.Add("PMAdd", "Add", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.ProcessMaster_View = True Then
                            FndSubNodes(0).Nodes.Add("PMModify", "Modify", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.ProcessMaster_List = True Then
                            FndSubNodes(0).Nodes.Add("PMList", "List", 1, 1)
                        End If
                    End If
                    If ConfUserControl.MasterDetails.ProcessCategory = True Then
                        ' Still indexes through FndNodes, not FndSubNodes, so Process Category
                        ' becomes a sibling of Process Master rather than a child of it.
                        MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("ProcessCategory", "Process Category", 0)
                        Dim FndSubNodes() As TreeNode
                        FndSubNodes = MasterTV.Nodes.Find("ProcessCategory", True)
                        If ConfUserControl.MasterDetails.ProcessCategory_Add = True Then
                            FndSubNodes(0).Nodes.Add("PCateAdd", "Add", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.ProcessCategory_View = True Then
                            FndSubNodes(0).Nodes.Add("PCateModify", "Modify", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.ProcessCategory_List = True Then
                            FndSubNodes(0).Nodes.Add("PCateList", "List", 1, 1)
                        End If
                    End If
                End If
                ' Tests the same two flags as the block above, written in the other order; And on
                ' Booleans gives the same result either way.
                If GlobalConstant.ConfInventoryVij.EnableProcessManagement And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True Then
                    If ConfUserControl.MasterDetails.ProcessBOM = True Then
                        MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("ProcessBOM", "Process BOM", 0)
                        Dim FndSubNodes() As TreeNode
                        FndSubNodes = MasterTV.Nodes.Find("ProcessBOM", True)
                        If ConfUserControl.MasterDetails.ProcessBOM_Add = True Then
                            FndSubNodes(0).Nodes.Add("PBOMAdd", "Add", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.ProcessBOM_View = True Then
                            FndSubNodes(0).Nodes.Add("PBOMModify", "Modify", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.ProcessBOM_List = True Then
                            FndSubNodes(0).Nodes.Add("PBOMList", "List", 1, 1)
                        End If
                    End If
                End If
                ' Worker branches need process management plus the worker sub-option of the
                ' process-management settings. The manufacturing switch has already been required
                ' by the enclosing condition.
                If GlobalConstant.ConfInventoryVij.EnableProcessManagement And GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableWorker = True Then
                    If ConfUserControl.MasterDetails.Worker = True Then
                        MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("WorkerMast", "Worker", 0)
                        Dim FndSubNodes() As TreeNode
                        FndSubNodes = MasterTV.Nodes.Find("WorkerMast", True)
                        If ConfUserControl.MasterDetails.Worker_Add = True Then
                            FndSubNodes(0).Nodes.Add("WorkMastAdd", "Add", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.Worker_View = True Then
                            FndSubNodes(0).Nodes.Add("WorkMastModify", "Modify", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.Worker_List = True Then
                            FndSubNodes(0).Nodes.Add("WorkMastList", "List", 1, 1)
                        End If
                    End If
                    ' Worker Group is keyed "WorkerMastGrp", and its leaves use the WorkMastGrp
                    ' prefix so they stay distinct from the Worker leaves.
                    If ConfUserControl.MasterDetails.WorkerGroup = True Then
                        MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("WorkerMastGrp", "Worker Group", 0)
                        Dim FndSubNodes() As TreeNode
                        FndSubNodes = MasterTV.Nodes.Find("WorkerMastGrp", True)
                        If ConfUserControl.MasterDetails.WorkerGroup_Add = True Then
                            FndSubNodes(0).Nodes.Add("WorkMastGrpAdd", "Add", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.WorkerGroup_View = True Then
                            FndSubNodes(0).Nodes.Add("WorkMastGrpModify", "Modify", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.WorkerGroup_List = True Then
                            FndSubNodes(0).Nodes.Add("WorkMastGrpList", "List", 1, 1)
                        End If
                    End If
                End If
                ' Machine masters need process management plus the machine sub-option; the
                ' structure is the same as the worker block.
                If GlobalConstant.ConfInventoryVij.EnableProcessManagement And GlobalConstant.ConfInventoryVij.udtInvProcessManageDet.EnableMachine = True Then
                    If ConfUserControl.MasterDetails.Machine = True Then
                        MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("MachineMast", "Machine", 0)
                        Dim FndSubNodes() As TreeNode
                        FndSubNodes = MasterTV.Nodes.Find("MachineMast", True)
                        If ConfUserControl.MasterDetails.Machine_Add = True Then
                            FndSubNodes(0).Nodes.Add("MachineMastAdd", "Add", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.Machine_View = True Then
                            FndSubNodes(0).Nodes.Add("MachineMastModify", "Modify", 1, 1)
                        End If
                        If ConfUserControl.MasterDetails.Machine_List = True Then
                            FndSubNodes(0).Nodes.Add("MachineMastList", "List", 1, 1)
                        End If
                    End If
                End If
            End If
        End If

        ' The Additional Masters root is added whenever its own permission is on, even if none of
        ' the child conditions below pass, so it can appear with no children.
        If ConfUserControl.MasterDetails.AdditionalMasters = True Then
            MasterTV.Nodes.Add("AdditionalMaster", "Additional Masters", 0)
            ' Item-wise discount must be enabled in the inventory configuration before Discount
            ' Structure is offered.
            If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount = True Then
                If ConfUserControl.MasterDetails.DiscountStructure = True Then
                    ' AdditionalMaster is looked up again in every sub-block because FndNodes is
                    ' overwritten with the child node two lines later. Example: after the State
                    ' block, FndNodes holds the State node; without this re-find, City would be
                    ' attached under State.
                    FndNodes = MasterTV.Nodes.Find("AdditionalMaster", True)
                    MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("DiscountStructure", "Discount Structure", 0)
                    ' From here on FndNodes refers to the Discount Structure node, and its leaves
                    ' are added beneath it.
                    FndNodes = MasterTV.Nodes.Find("DiscountStructure", True)
                    If ConfUserControl.MasterDetails.DiscountStructure_Add = True Then
                        FndNodes(0).Nodes.Add("DisStructureAdd", "Add", 1, 1)
                    End If
                    If ConfUserControl.MasterDetails.DiscountStructure_View = True Then
                        FndNodes(0).Nodes.Add("DisStructureModify", "Modify", 1, 1)
                    End If
                    If ConfUserControl.MasterDetails.DiscountStructure_List = True Then
                        FndNodes(0).Nodes.Add("DisStructureList", "List", 1, 1)
                    End If
                End If
            End If
            ' Markup Structure mirrors Discount Structure and is gated by the item-wise markup
            ' switch instead.
            If GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup = True Then
                If ConfUserControl.MasterDetails.MarkupStructure = True Then
                    FndNodes = MasterTV.Nodes.Find("AdditionalMaster", True)
                    MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("MarkupStructure", "Markup Structure", 0)
                    FndNodes = MasterTV.Nodes.Find("MarkupStructure", True)
                    If ConfUserControl.MasterDetails.MarkupStructure_Add = True Then
                        FndNodes(0).Nodes.Add("MarkupStructureAdd", "Add", 1, 1)
                    End If
                    If ConfUserControl.MasterDetails.MarkupStructure_View = True Then
                        FndNodes(0).Nodes.Add("MarkupStructureModify", "Modify", 1, 1)
                    End If
                    If ConfUserControl.MasterDetails.MarkupStructure_List = True Then
                        FndNodes(0).Nodes.Add("MarkupStructureList", "List", 1, 1)
                    End If
                End If
            End If

            ' State, City, Country and Transport depend only on permissions inside Additional
            ' Masters. Each repeats the re-find of the parent before adding itself.
            If ConfUserControl.MasterDetails.State = True Then
                FndNodes = MasterTV.Nodes.Find("AdditionalMaster", True)
                MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("State", "State", 0)
                FndNodes = MasterTV.Nodes.Find("State", True)
                If ConfUserControl.MasterDetails.State_Add = True Then
                    FndNodes(0).Nodes.Add("StateAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.State_View = True Then
                    FndNodes(0).Nodes.Add("StateModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.State_List = True Then
                    FndNodes(0).Nodes.Add("StateList", "List", 1, 1)
                End If

            End If

            ' Re-finds the parent because FndNodes may currently hold the State node or a leaf
            ' parent from an earlier block.
            If ConfUserControl.MasterDetails.City = True Then
                FndNodes = MasterTV.Nodes.Find("AdditionalMaster", True)
                MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("City", "City", 0)
                FndNodes = MasterTV.Nodes.Find("City", True)
                If ConfUserControl.MasterDetails.City_Add = True Then
                    FndNodes(0).Nodes.Add("CityAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.City_View = True Then
                    FndNodes(0).Nodes.Add("CityModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.City_List = True Then
                    FndNodes(0).Nodes.Add("CityList", "List", 1, 1)
                End If

            End If

            ' Country follows the same re-find, add, find-child sequence. Its leaves use the
            ' Country prefix.
            If ConfUserControl.MasterDetails.Country = True Then
                FndNodes = MasterTV.Nodes.Find("AdditionalMaster", True)
                MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("Country", "Country", 0)
                FndNodes = MasterTV.Nodes.Find("Country", True)
                If ConfUserControl.MasterDetails.Country_Add = True Then
                    FndNodes(0).Nodes.Add("CountryAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.Country_View = True Then
                    FndNodes(0).Nodes.Add("CountryModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.Country_List = True Then
                    FndNodes(0).Nodes.Add("CountryList", "List", 1, 1)
                End If
            End If

            ' Transport sub-group under Additional Masters, gated only by Transport permissions.
            If ConfUserControl.MasterDetails.Transport = True Then
                FndNodes = MasterTV.Nodes.Find("AdditionalMaster", True)
                MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("Transport", "Transport", 0)
                FndNodes = MasterTV.Nodes.Find("Transport", True)
                If ConfUserControl.MasterDetails.Transport_Add = True Then
                    FndNodes(0).Nodes.Add("TransportAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.Transport_View = True Then
                    FndNodes(0).Nodes.Add("TransportModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.Transport_List = True Then
                    FndNodes(0).Nodes.Add("TransportList", "List", 1, 1)
                End If
            End If
            ' Bin masters also need bins enabled in the inventory configuration.
            If GlobalConstant.ConfInventoryVij.EnableBin = True Then
                If ConfUserControl.MasterDetails.Bin = True Then
                    FndNodes = MasterTV.Nodes.Find("AdditionalMaster", True)
                    MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("Bin", "Bin", 0)
                    FndNodes = MasterTV.Nodes.Find("Bin", True)
                    If ConfUserControl.MasterDetails.Bin_Add = True Then
                        FndNodes(0).Nodes.Add("BinAdd", "Add", 1, 1)
                    End If
                    If ConfUserControl.MasterDetails.Bin_View = True Then
                        FndNodes(0).Nodes.Add("BinModify", "Modify", 1, 1)
                    End If
                    If ConfUserControl.MasterDetails.Bin_List = True Then
                        FndNodes(0).Nodes.Add("BinList", "List", 1, 1)
                    End If
                End If
            End If

            ' The key is "StdNarration" with no dot, while the visible text is "Std.Narration", so
            ' Find must use the key form. This is the last sub-group under Additional Masters.
            If ConfUserControl.MasterDetails.StandardNarration = True Then
                FndNodes = MasterTV.Nodes.Find("AdditionalMaster", True)
                MasterTV.Nodes(FndNodes(0).Index).Nodes.Add("StdNarration", "Std.Narration", 0)
                FndNodes = MasterTV.Nodes.Find("StdNarration", True)
                If ConfUserControl.MasterDetails.StandardNarration_Add = True Then
                    FndNodes(0).Nodes.Add("StdNarrAdd", "Add", 1, 1)
                End If
                If ConfUserControl.MasterDetails.StandardNarration_View = True Then
                    FndNodes(0).Nodes.Add("StdNarrModify", "Modify", 1, 1)
                End If
                If ConfUserControl.MasterDetails.StandardNarration_List = True Then
                    FndNodes(0).Nodes.Add("StdNarrList", "List", 1, 1)
                End If
            End If
        End If
    End Sub
End Module
