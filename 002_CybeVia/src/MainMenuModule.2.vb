' Routes a menu key string to the matching master-data screen and runs it as a modal dialog,
' covering add, modify and list screens for accounts, items, locations, cost centers, units,
' taxes, contacts, currencies, geography and more. Each branch creates a new form, configures it
' through a title label and usually a master-type property, calls ShowDialog, and disposes the
' form after the dialog closes. Modify branches mostly share one selector form, and list branches
' share a few list forms, with the master-type value telling them which kind of record to work on.
' Keys that match no branch reach an empty Case Else and open nothing.
Partial Module MainMenuModule
    ''' <summary>
    ''' NodeText is compared against the literal keys below, so the caller must pass one of these
    ''' exact strings; a Nothing or empty value matches no Case and the method returns without
    ''' opening anything. The call blocks for as long as the chosen dialog stays open, because
    ''' ShowDialog does not return until the form closes. The caller therefore resumes only after
    ''' the user leaves that screen.
    ''' </summary>
    Sub MasterEnterClick2(ByVal NodeText As String)
        ' Each Case body is its own block scope, which is why names such as frm, Frm, frmeee,
        ' CcAdd and frmList can be declared again in later branches without clashing. Under VB's
        ' default binary Option Compare, key casing must match exactly; only Option Compare Text
        ' would make the comparison ignore case.
        Select Case NodeText
            Case "AccAdd"
                ' Add branches usually set no master-type property, because the form class alone
                ' determines what is created. Only the caption is assigned before the form is
                ' shown.
                Dim AccountAdd As New frmAccount
                ' The caption is set on the lblTitle of the KpBackScreen1 control inside the form.
                ' It must be assigned before ShowDialog, because any line after that call runs
                ' only once the dialog has already closed.
                AccountAdd.KpBackScreen1.lblTitle.Text = "Add Account Master"
                ' ShowDialog blocks here until the user closes the account form. The menu code
                ' reads no result from it, so nothing the user does in the dialog changes what
                ' this method does next.
                AccountAdd.ShowDialog()
                ' A form shown with ShowDialog is hidden, not destroyed, when it closes, so this
                ' Dispose is what releases its window handle and child controls. The same create,
                ' configure, show and dispose sequence repeats in each branch below.
                AccountAdd.Dispose()
            Case "AccModify"
                ' frmModMaster is the shared pick-a-record screen for the modify keys. Across
                ' these branches only the caption and NewMasterType change, so NewMasterType is
                ' what tells the selector which kind of master to offer.
                Dim AccountModify As New frmModMaster
                AccountModify.KpBackScreen1.lblTitle.Text = "Select Account to Modify"
                ' Assigned before ShowDialog so the value is already in place when the modal
                ' dialog starts running.
                AccountModify.NewMasterType = ConstMasters.Account
                AccountModify.ShowDialog()
                AccountModify.Dispose()
            Case "AccList"
                ' Accounts, items and locations are listed through frmListFilter, while most other
                ' lists use frmMasterList. The filter form takes its master type through
                ' NewMasterType1 rather than NewMasterType, so when copying a list branch, the
                ' property name has to match the form class used.
                Dim frmList As New frmListFilter
                frmList.KpBackScreen1.lblTitle.Text = "List of Accounts"
                frmList.NewMasterType1 = ConstMasters.Account
                frmList.ShowDialog()
                frmList.Dispose()
            Case "AccGrpAdd"
                ' Account group add uses its own form class, frmAccGrp, and sets only the caption
                ' before showing it.
                Dim NewAccGrp As New frmAccGrp
                NewAccGrp.KpBackScreen1.lblTitle.Text = "Account Group Add"
                NewAccGrp.ShowDialog()
                NewAccGrp.Dispose()
            Case "AccGrpModify"
                Dim AccGrpModify As New frmModMaster
                AccGrpModify.KpBackScreen1.lblTitle.Text = "Select Account Group to Modify"
                AccGrpModify.NewMasterType = ConstMasters.AccountGroup
                AccGrpModify.ShowDialog()
                AccGrpModify.Dispose()
            Case "AccGrpList"
                ' Account groups are listed with the plain frmMasterList instead of the filtered
                ' list used for accounts. The same ConstMasters.AccountGroup value drives both the
                ' modify and list branches, keeping the selector and the list on the same master.
                Dim AccGrp As New frmMasterList
                AccGrp.KpBackScreen1.lblTitle.Text = "List of Account Groups"
                AccGrp.NewMasterType = ConstMasters.AccountGroup
                AccGrp.ShowDialog()
                AccGrp.Dispose()
            Case "ItemAdd"
                Dim ItemAdd As New frmItem
                ItemAdd.KpBackScreen1.lblTitle.Text = "Add Item Master"
                ItemAdd.ShowDialog()
                ItemAdd.Dispose()
            Case "ItemModify"
                Dim ItemModify As New frmModMaster
                ItemModify.KpBackScreen1.lblTitle.Text = "Select Item to Modify"
                ItemModify.NewMasterType = ConstMasters.Item
                ItemModify.ShowDialog()
                ItemModify.Dispose()
            Case "ItemList"
                ' Item lists, like account lists, go through frmListFilter and therefore use
                ' NewMasterType1 for the master type.
                Dim ItemList As New frmListFilter
                ItemList.KpBackScreen1.lblTitle.Text = "List of Items"
                ItemList.NewMasterType1 = ConstMasters.Item
                ItemList.ShowDialog()
                ItemList.Dispose()
            Case "ItemGrpAdd"
                ' Frm is declared here and again in several later branches; the separate scope of
                ' each Case keeps these declarations independent.
                Dim Frm As New frmItmGrp
                Frm.KpBackScreen1.lblTitle.Text = "Add Item Group"
                Frm.ShowDialog()
                Frm.Dispose()
            Case "ItemGrpModify"
                Dim ItemGrpModify As New frmModMaster
                ItemGrpModify.KpBackScreen1.lblTitle.Text = "Select Item Group to Modify"
                ItemGrpModify.NewMasterType = ConstMasters.ItemGroup
                ItemGrpModify.ShowDialog()
                ItemGrpModify.Dispose()
            Case "ItemGrpList"
                Dim ItemGrp As New frmMasterList
                ItemGrp.KpBackScreen1.lblTitle.Text = "List of Item Groups"
                ItemGrp.NewMasterType = ConstMasters.ItemGroup
                ItemGrp.ShowDialog()
                ItemGrp.Dispose()
            ' Keys starting with MC open the location screens. Their captions and their
            ' ConstMasters values (Location, LocationGroup) say "location", while the keys and
            ' form classes use MC.
            Case "MCAdd"
                Dim MCAdd As New frmMC
                MCAdd.KpBackScreen1.lblTitle.Text = "Add Location"
                MCAdd.ShowDialog()
                MCAdd.Dispose()
            Case "MCModify"
                Dim MCModify As New frmModMaster
                MCModify.KpBackScreen1.lblTitle.Text = "Select Location to Modify"
                MCModify.NewMasterType = ConstMasters.Location
                MCModify.ShowDialog()
                MCModify.Dispose()
            Case "MCList"
                ' Location lists are the third case that uses frmListFilter, so the master type
                ' again goes into NewMasterType1.
                Dim MCList As New frmListFilter
                MCList.KpBackScreen1.lblTitle.Text = "List of Locations"
                MCList.NewMasterType1 = ConstMasters.Location
                MCList.ShowDialog()
                MCList.Dispose()
            Case "MCGrpAdd"
                Dim MCGrpAdd As New frmMCGrp
                MCGrpAdd.KpBackScreen1.lblTitle.Text = "Add Location Category"
                MCGrpAdd.ShowDialog()
                MCGrpAdd.Dispose()
            Case "MCGrpModify"
                Dim MCGrpModify As New frmModMaster
                MCGrpModify.KpBackScreen1.lblTitle.Text = "Select Location Category to Modify"
                MCGrpModify.NewMasterType = ConstMasters.LocationGroup
                MCGrpModify.ShowDialog()
                MCGrpModify.Dispose()
            Case "MCGrpList"
                Dim MCGrp As New frmMasterList
                MCGrp.KpBackScreen1.lblTitle.Text = "List of Location Category"
                MCGrp.NewMasterType = ConstMasters.LocationGroup
                MCGrp.ShowDialog()
                MCGrp.Dispose()
            Case "CostCenterAdd"
                ' Cost center add uses FrmCostCenter. The modify and list branches that follow
                ' pass ConstMasters.CostCenter to the shared selector and list forms.
                Dim CcAdd As New FrmCostCenter
                CcAdd.KpBackScreen1.lblTitle.Text = "Add Cost Center"
                CcAdd.ShowDialog()
                CcAdd.Dispose()
            Case "CostCenterModify"
                Dim CcModify As New frmModMaster
                CcModify.KpBackScreen1.lblTitle.Text = "Select Cost Center Modify"
                CcModify.NewMasterType = ConstMasters.CostCenter
                CcModify.ShowDialog()
                CcModify.Dispose()
            Case "CostCenterList"
                Dim CcList As New frmMasterList
                CcList.KpBackScreen1.lblTitle.Text = "List of Cost Center"
                CcList.NewMasterType = ConstMasters.CostCenter
                CcList.ShowDialog()
                CcList.Dispose()
            Case "CostCenterGroupAdd"
                ' CcAdd, CcModify and CcList are declared again in the cost-center group branches.
                ' They reuse the names from the cost-center branches above but refer to different
                ' objects (FrmCostCenterGrp here), which compiles only because each Case body is a
                ' separate scope.
                Dim CcAdd As New FrmCostCenterGrp
                CcAdd.KpBackScreen1.lblTitle.Text = "Add Cost Center Group"
                CcAdd.ShowDialog()
                CcAdd.Dispose()
            Case "CostCenterGroupModify"
                Dim CcModify As New frmModMaster
                CcModify.KpBackScreen1.lblTitle.Text = "Select Cost Center Group Modify"
                CcModify.NewMasterType = ConstMasters.CostCenterGroup
                CcModify.ShowDialog()
                CcModify.Dispose()
            Case "CostCenterGroupList"
                Dim CcList As New frmMasterList
                CcList.KpBackScreen1.lblTitle.Text = "List of Cost Center Group"
                CcList.NewMasterType = ConstMasters.CostCenterGroup
                CcList.ShowDialog()
                CcList.Dispose()
            Case "UnitAdd"
                ' Unit add opens frmUnit without setting any caption, so the dialog shows whatever
                ' title the form provides on its own.
                Dim UnitAdd As New frmUnit
                UnitAdd.ShowDialog()
                UnitAdd.Dispose()
            Case "UnitModify"
                Dim UnitModify As New frmModMaster
                UnitModify.KpBackScreen1.lblTitle.Text = "Select Unit to Modify"
                UnitModify.NewMasterType = ConstMasters.Unit
                UnitModify.ShowDialog()
                UnitModify.Dispose()
            Case "UnitList"
                Dim UnitList As New frmMasterList
                UnitList.KpBackScreen1.lblTitle.Text = "List of Units"
                UnitList.NewMasterType = ConstMasters.Unit
                UnitList.ShowDialog()
                UnitList.Dispose()
            Case "UnitConAdd"
                ' The local is named ItemAdd but holds the unit-conversion form. The name exists
                ' only inside this branch and has no link to the item-add branch above.
                Dim ItemAdd As New frmUnitConver
                ItemAdd.KpBackScreen1.lblTitle.Text = "Unit Conversion - Add"
                ItemAdd.ShowDialog()
                ItemAdd.Dispose()
            Case "UnitConModify"
                Dim UnitModify As New frmModMaster
                UnitModify.KpBackScreen1.lblTitle.Text = "Select Unit Conversion to Modify"
                ' Unit conversions use ConstMasters.UnitConver for both modify and list, so the
                ' selector and the list work on the same master.
                UnitModify.NewMasterType = ConstMasters.UnitConver
                UnitModify.ShowDialog()
                UnitModify.Dispose()
            Case "UnitConList"
                Dim UnitList As New frmMasterList
                UnitList.KpBackScreen1.lblTitle.Text = "List of Unit Conversions"
                UnitList.NewMasterType = ConstMasters.UnitConver
                UnitList.ShowDialog()
                UnitList.Dispose()
            Case "BSAdd"
                ' Bill sundry add uses frmBSundry2. The modify and list branches pass
                ' ConstMasters.BillSundry to the shared forms.
                Dim BSAdd As New frmBSundry2
                BSAdd.KpBackScreen1.lblTitle.Text = "Bill Sundry Master Add"
                BSAdd.ShowDialog()
                BSAdd.Dispose()
            Case "BSModify"
                Dim BSModify As New frmModMaster
                BSModify.KpBackScreen1.lblTitle.Text = "Select Bill Sundry to Modify"
                BSModify.NewMasterType = ConstMasters.BillSundry
                BSModify.ShowDialog()
                BSModify.Dispose()
            Case "BSList"
                Dim BSList As New frmMasterList
                BSList.KpBackScreen1.lblTitle.Text = "List of Bill Sundries"
                BSList.NewMasterType = ConstMasters.BillSundry
                BSList.ShowDialog()
                BSList.Dispose()
            Case "BOMAdd"
                Dim BOMAdd As New FrmBOM
                BOMAdd.KpBackScreen1.lblTitle.Text = "Bill Of Material Add"
                BOMAdd.ShowDialog()
                BOMAdd.Dispose()
            Case "BOMModify"
                Dim BOMModify As New frmModMaster
                BOMModify.KpBackScreen1.lblTitle.Text = "Select Bill Of Material to Modify"
                ' The ConstMasters member is spelled BillOfMaterail and must be referenced with
                ' exactly that spelling.
                BOMModify.NewMasterType = ConstMasters.BillOfMaterail
                BOMModify.ShowDialog()
                BOMModify.Dispose()
            Case "BOMList"
                ' The BOM list is the only branch that uses frmReportLst. It is configured with
                ' the plain string "BOMList" instead of a ConstMasters value, and no caption is
                ' set here, so the caption and the content of that form depend only on that
                ' string.
                Dim BOMList As New frmReportLst
                BOMList.NewMasterType = "BOMList"
                BOMList.ShowDialog()
                BOMList.Dispose()
            Case "PMAdd"
                ' Process master add uses FrmProcessMaster; ConstMasters.ProcessMaster drives the
                ' matching modify and list branches.
                Dim PMAdd As New FrmProcessMaster
                PMAdd.KpBackScreen1.lblTitle.Text = "Process Master Add"
                PMAdd.ShowDialog()
                PMAdd.Dispose()
            Case "PMModify"
                Dim PMModify As New frmModMaster
                PMModify.KpBackScreen1.lblTitle.Text = "Select Process Master to Modify"
                PMModify.NewMasterType = ConstMasters.ProcessMaster
                PMModify.ShowDialog()
                PMModify.Dispose()
            Case "PMList"
                Dim PMList As New frmMasterList
                PMList.KpBackScreen1.lblTitle.Text = "List of Process Master"
                PMList.NewMasterType = ConstMasters.ProcessMaster
                PMList.ShowDialog()
                PMList.Dispose()
            Case "PCateAdd"
                Dim PCAdd As New frmProcessCategory
                PCAdd.KpBackScreen1.lblTitle.Text = "Process Category Add"
                PCAdd.ShowDialog()
                PCAdd.Dispose()
            Case "PCateModify"
                Dim PCModify As New frmModMaster
                PCModify.KpBackScreen1.lblTitle.Text = "Select Process Category to Modify"
                ' Process categories use ConstMasters.PROCESSCATEGORY, written in upper case as
                ' declared, for both the selector and the list.
                PCModify.NewMasterType = ConstMasters.PROCESSCATEGORY
                PCModify.ShowDialog()
                PCModify.Dispose()
            Case "PCateList"
                Dim PCList As New frmMasterList
                PCList.KpBackScreen1.lblTitle.Text = "List of Process Category"
                PCList.NewMasterType = ConstMasters.PROCESSCATEGORY
                PCList.ShowDialog()
                PCList.Dispose()
            Case "PBOMAdd"
                ' Process BOM uses its own add form, FrmProcessBOM, and ConstMasters.PROCESSBOM
                ' for modify and list. This keeps it separate from the BOM branches above, which
                ' use BillOfMaterail and frmReportLst.
                Dim PBOMAdd As New FrmProcessBOM
                PBOMAdd.KpBackScreen1.lblTitle.Text = "Process BOM Add"
                PBOMAdd.ShowDialog()
                PBOMAdd.Dispose()
            Case "PBOMModify"
                Dim PBOMModify As New frmModMaster
                PBOMModify.KpBackScreen1.lblTitle.Text = "Select Process BOM to Modify"
                PBOMModify.NewMasterType = ConstMasters.PROCESSBOM
                PBOMModify.ShowDialog()
                PBOMModify.Dispose()
            Case "PBOMList"
                Dim PBOMList As New frmMasterList
                PBOMList.KpBackScreen1.lblTitle.Text = "List of Process BOM"
                PBOMList.NewMasterType = ConstMasters.PROCESSBOM
                PBOMList.ShowDialog()
                PBOMList.Dispose()
                'WORKER MASTER
            Case "WorkMastAdd"
                ' Worker add uses frmWorker. The modify and list branches use
                ' ConstMasters.WorkerMaste, spelled exactly as declared.
                Dim frmeee As New frmWorker
                frmeee.KpBackScreen1.lblTitle.Text = "Worker Add"
                frmeee.ShowDialog()
                frmeee.Dispose()
            Case "WorkMastModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Select Worker to Modify"
                frm.NewMasterType = ConstMasters.WorkerMaste
                frm.ShowDialog()
                frm.Dispose()
            Case "WorkMastList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Worker Master"
                frm.NewMasterType = ConstMasters.WorkerMaste
                frm.ShowDialog()
                frm.Dispose()

            Case "WorkMastGrpAdd"
                ' Worker group add uses frmWorkerGroup. The selector and list branches that follow
                ' pass ConstMasters.WorkerMasteGroup.
                Dim frmeee As New frmWorkerGroup
                frmeee.KpBackScreen1.lblTitle.Text = "Worker Group Add"
                frmeee.ShowDialog()
                frmeee.Dispose()
            Case "WorkMastGrpModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Select Worker Group to Modify"
                frm.NewMasterType = ConstMasters.WorkerMasteGroup
                frm.ShowDialog()
                frm.Dispose()
            Case "WorkMastGrpList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Worker Master Group"
                frm.NewMasterType = ConstMasters.WorkerMasteGroup
                frm.ShowDialog()
                frm.Dispose()

                'MACHINE MASTER
            Case "MachineMastAdd"
                ' Machine add opens frmMachine with a caption, following the same create, show and
                ' dispose sequence as the other add branches.
                Dim frmeee As New frmMachine
                frmeee.KpBackScreen1.lblTitle.Text = "Machine Master Add"
                frmeee.ShowDialog()
                frmeee.Dispose()
            Case "MachineMastModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Select Machine Master to Modify"
                frm.NewMasterType = ConstMasters.MachineGroupMaster
                frm.ShowDialog()
                frm.Dispose()
            Case "MachineMastList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Machine Master Group"
                frm.NewMasterType = ConstMasters.MachineGroupMaster
                frm.ShowDialog()
                frm.Dispose()

            Case "STAdd"
                ' Sale-type and purchase-type adds share frmSaleType2. Assigning tmpSTPTType_Load
                ' = "SaleType" before ShowDialog is what sets this branch apart from PTAdd, which
                ' shows the same form without that assignment.
                Dim STAdd As New frmSaleType2
                STAdd.tmpSTPTType_Load = "SaleType"
                STAdd.ShowDialog()
                STAdd.Dispose()
            Case "STModify"
                Dim STModify As New frmModMaster
                STModify.KpBackScreen1.lblTitle.Text = "Select Sale Type to Modify"
                STModify.NewMasterType = ConstMasters.SaleType
                STModify.ShowDialog()
                STModify.Dispose()
            Case "STList"
                Dim STList As New frmMasterList
                STList.KpBackScreen1.lblTitle.Text = "List of Sale Types"
                STList.NewMasterType = ConstMasters.SaleType
                STList.ShowDialog()
                STList.Dispose()
            Case "PTAdd"
                Dim PTAdd As New frmSaleType2
                ' Unlike STAdd, this branch sets neither tmpSTPTType_Load nor a caption, so the
                ' form opens with its own default value for that field and its own title.
                PTAdd.ShowDialog()
                PTAdd.Dispose()
            Case "PTModify"
                Dim PTModify As New frmModMaster
                PTModify.KpBackScreen1.lblTitle.Text = "Select Purchase Type to Modify"
                PTModify.NewMasterType = ConstMasters.PurchaseType
                PTModify.ShowDialog()
                PTModify.Dispose()
            Case "PTList"
                Dim PTList As New frmMasterList
                PTList.KpBackScreen1.lblTitle.Text = "List of Purchase Types"
                PTList.NewMasterType = ConstMasters.PurchaseType
                PTList.ShowDialog()
                PTList.Dispose()
            Case "TCAdd"
                ' Tax category add uses frmTaxCategory; ConstMasters.TaxCategory drives the modify
                ' and list branches.
                Dim TCAdd As New frmTaxCategory
                TCAdd.KpBackScreen1.lblTitle.Text = "Add Tax Category"
                TCAdd.ShowDialog()
                TCAdd.Dispose()
            Case "TCModify"
                Dim TCModify As New frmModMaster
                TCModify.KpBackScreen1.lblTitle.Text = "Select Tax Category to Modify"
                TCModify.NewMasterType = ConstMasters.TaxCategory
                TCModify.ShowDialog()
                TCModify.Dispose()
            Case "TCList"
                Dim TCList As New frmMasterList
                TCList.KpBackScreen1.lblTitle.Text = "List of Tax Categories"
                TCList.NewMasterType = ConstMasters.TaxCategory
                TCList.ShowDialog()
                TCList.Dispose()
            Case "ACAdd"
                ' Account category add opens frmAccCategory with no caption set here, so the form
                ' supplies its own title.
                Dim AddAC As New frmAccCategory
                AddAC.ShowDialog()
                AddAC.Dispose()
            Case "ACModify"
                Dim ModifyAC As New frmModMaster
                ModifyAC.KpBackScreen1.lblTitle.Text = "Select Account Category to Modify"
                ModifyAC.NewMasterType = ConstMasters.AccountCategory
                ModifyAC.ShowDialog()
                ModifyAC.Dispose()
            Case "ACList"
                Dim ListAC As New frmMasterList
                ListAC.KpBackScreen1.lblTitle.Text = "List of Account Categories"
                ListAC.NewMasterType = ConstMasters.AccountCategory
                ListAC.ShowDialog()
                ListAC.Dispose()
            Case "ACGrpAdd"
                Dim AccCategoryGrp As New frmAccCategoryGrp
                ' The account category group form is configured through tmpMasterType rather than
                ' a caption, and the value is assigned before ShowDialog so it is present while
                ' the dialog runs.
                AccCategoryGrp.tmpMasterType = ConstMasters.ModifyAccountGroupCategory
                AccCategoryGrp.ShowDialog()
                AccCategoryGrp.Dispose()
            Case "ACGrpModify"
                Dim ModifyACG As New frmModMaster
                ModifyACG.KpBackScreen1.lblTitle.Text = "Select Account Category Group to Modify"
                ModifyACG.NewMasterType = ConstMasters.AccountGroupCategory
                ModifyACG.ShowDialog()
                ModifyACG.Dispose()
            Case "ACGrpList"
                Dim ListACG As New frmMasterList
                ListACG.KpBackScreen1.lblTitle.Text = "List of Account Group Categories"
                ListACG.NewMasterType = ConstMasters.AccountGroupCategory
                ListACG.ShowDialog()
                ListACG.Dispose()


            Case "ICAdd"
                ' Item category add uses frmItemCategory; ConstMasters.ItemCategory drives the
                ' modify and list branches.
                Dim AddIC As New frmItemCategory
                AddIC.KpBackScreen1.lblTitle.Text = "Item Category Add"
                AddIC.ShowDialog()
                AddIC.Dispose()
            Case "ICModify"
                Dim ModifyIC As New frmModMaster
                ModifyIC.KpBackScreen1.lblTitle.Text = "Select Item Category to Modify"
                ModifyIC.NewMasterType = ConstMasters.ItemCategory
                ModifyIC.ShowDialog()
                ModifyIC.Dispose()
            Case "ICList"
                Dim ListIC As New frmMasterList
                ListIC.KpBackScreen1.lblTitle.Text = "List of Item Categories"
                ListIC.NewMasterType = ConstMasters.ItemCategory
                ListIC.ShowDialog()
                ListIC.Dispose()
            Case "ICGrpAdd"
                ' Item category group add sets neither a caption nor a master type, and relies
                ' entirely on the defaults of frmItemCategoryGrp.
                Dim ItmCategoryGrp As New frmItemCategoryGrp
                ItmCategoryGrp.ShowDialog()
                ItmCategoryGrp.Dispose()
            Case "ICGrpModify"
                Dim ModifyICG As New frmModMaster
                ModifyICG.KpBackScreen1.lblTitle.Text = "Select Item Category Group to Modify"
                ModifyICG.NewMasterType = ConstMasters.ItemGroupCategory
                ModifyICG.ShowDialog()
                ModifyICG.Dispose()
            Case "ICGrpList"
                Dim ListICG As New frmMasterList
                ListICG.KpBackScreen1.lblTitle.Text = "List of Item Group Categories"
                ListICG.NewMasterType = ConstMasters.ItemGroupCategory
                ListICG.ShowDialog()
                ListICG.Dispose()
            Case "SalesmanAdd"
                ' The menu keys use "Salesman", while the captions and ConstMasters.Saleman use
                ' "Saleman". Callers must pass the key as written in the Case, not as the caption
                ' reads.
                Dim frmeee As New frmSaleMan
                frmeee.KpBackScreen1.lblTitle.Text = "Add Saleman Master"
                frmeee.ShowDialog()
                frmeee.Dispose()
            Case "SalesmanModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Select Saleman to Modify"
                frm.NewMasterType = ConstMasters.Saleman
                frm.ShowDialog()
                frm.Dispose()
            Case "SalesmanList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Saleman"
                frm.NewMasterType = ConstMasters.Saleman
                frm.ShowDialog()
                frm.Dispose()
            Case "StdNarrAdd"
                ' Standard narration add opens frmStdNarration with no caption set here.
                Dim frmeee As New frmStdNarration
                frmeee.ShowDialog()
                frmeee.Dispose()
            Case "StdNarrModify"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Std. Narrtion"
                frm.NewMasterType = ConstMasters.StandardNarration
                frm.ShowDialog()
                frm.Dispose()
            Case "StdNarrList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Std. Narrtion"
                frm.NewMasterType = ConstMasters.StandardNarration
                frm.ShowDialog()
                frm.Dispose()

            Case "TDSCategoryAdd"
                ' TDS category add sets no caption. Its modify and list branches use
                ' ConstMasters.TDSCategory with the shared selector and list forms.
                Dim TDSCategoryAdd As New frmTDS_TCS
                TDSCategoryAdd.ShowDialog()
                TDSCategoryAdd.Dispose()
            Case "TDSCategoryModify"
                Dim frmModify As New frmModMaster
                frmModify.KpBackScreen1.lblTitle.Text = "Select TDS Category Modify"
                frmModify.NewMasterType = ConstMasters.TDSCategory
                frmModify.ShowDialog()
                frmModify.Dispose()
            Case "TDSCategoryList"
                Dim frmList As New frmMasterList
                frmList.KpBackScreen1.lblTitle.Text = "List of TDS Category"
                frmList.NewMasterType = ConstMasters.TDSCategory
                frmList.ShowDialog()
                frmList.Dispose()

            Case "ContactAdd"
                ' Contact add uses frmContact; ConstMasters.Contact drives the modify and list
                ' branches.
                Dim ContactAdd As New frmContact
                ContactAdd.KpBackScreen1.lblTitle.Text = "Add Contact Master"
                ContactAdd.ShowDialog()
                ContactAdd.Dispose()
            Case "ContactModify"
                Dim Frm As New frmModMaster
                Frm.KpBackScreen1.lblTitle.Text = "Select Contact to Modify"
                Frm.NewMasterType = ConstMasters.Contact
                Frm.ShowDialog()
                Frm.Dispose()
            Case "ContactList"
                Dim Frm As New frmMasterList
                Frm.KpBackScreen1.lblTitle.Text = "List of Contact"
                Frm.NewMasterType = ConstMasters.Contact
                Frm.ShowDialog()
                Frm.Dispose()

            Case "ContactGrpAdd"
                ' Contact group add uses frmContactGrp; ConstMasters.ContactGroup drives the
                ' modify and list branches.
                Dim ContactGrp As New frmContactGrp
                ContactGrp.KpBackScreen1.lblTitle.Text = "Contact Group to Add"
                ContactGrp.ShowDialog()
                ContactGrp.Dispose()
            Case "ContactGrpModify"
                Dim Frm As New frmModMaster
                Frm.KpBackScreen1.lblTitle.Text = "Select Contact Group to Modify"
                Frm.NewMasterType = ConstMasters.ContactGroup
                Frm.ShowDialog()
                Frm.Dispose()
            Case "ContactGrpList"
                Dim Frm As New frmMasterList
                Frm.KpBackScreen1.lblTitle.Text = "List of Contact Group"
                Frm.NewMasterType = ConstMasters.ContactGroup
                Frm.ShowDialog()
                Frm.Dispose()
            Case "CurrencyAdd"
                ' Currency add uses frmCurrency; ConstMasters.Currency drives the modify and list
                ' branches.
                Dim Frm As New frmCurrency
                Frm.KpBackScreen1.lblTitle.Text = "Add Currency Master"
                Frm.ShowDialog()
                Frm.Dispose()
            Case "CurrencyModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Select Currency to Modify"
                frm.NewMasterType = ConstMasters.Currency
                frm.ShowDialog()
                frm.Dispose()
            Case "CurrencyList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Currency"
                frm.NewMasterType = ConstMasters.Currency
                frm.ShowDialog()
                frm.Dispose()
            Case "CurrencyCoversion"
                ' The conversion keys are spelled "CurrencyCoversion…", and a caller must send
                ' that exact spelling to reach these branches. Their list screens use
                ' ConstMasters.SubCurrencyExchangeMaster.
                Dim Frm As New frmCurrencyConversion
                Frm.KpBackScreen1.lblTitle.Text = "Add Currency Coversion Master"
                Frm.ShowDialog()
                Frm.Dispose()
            Case "CurrencyCoversionModify"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Currency Coversion"
                frm.NewMasterType = ConstMasters.SubCurrencyExchangeMaster
                frm.ShowDialog()
                frm.Dispose()
            Case "CurrencyCoversionList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Currency Coversion"
                frm.NewMasterType = ConstMasters.SubCurrencyExchangeMaster
                frm.ShowDialog()
                frm.Dispose()
            Case "DisStructureAdd"
                ' Discount and markup structures share frmDisMarkupStructure. Three settings put
                ' it in discount mode: MarkupDiscountType = "Discount", the caption, and the
                ' lblNoOf text. All three are assigned before ShowDialog so the dialog opens
                ' already configured.
                Dim frmDisAdd As New frmDisMarkupStructure
                frmDisAdd.MarkupDiscountType = "Discount"
                frmDisAdd.KpBackScreen1.lblTitle.Text = "Add Discount Structure Master"
                frmDisAdd.lblNoOf.Text = "No.Of Discount"
                frmDisAdd.ShowDialog()
                frmDisAdd.Dispose()
            Case "DisStructureModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Discount Structure to Modify"
                frm.NewMasterType = ConstMasters.Discount
                frm.ShowDialog()
                frm.Dispose()
            Case "DisStructureList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Discount Structure"
                frm.NewMasterType = ConstMasters.Discount
                frm.ShowDialog()
                frm.Dispose()

            Case "MarkupStructureAdd"
                ' This is the same form as the discount add, switched to markup by
                ' MarkupDiscountType = "Markup" and by the matching caption and lblNoOf text. The
                ' two branches differ only in these three strings.
                Dim frmmarkupAdd As New frmDisMarkupStructure
                frmmarkupAdd.MarkupDiscountType = "Markup"
                frmmarkupAdd.KpBackScreen1.lblTitle.Text = "Add Markup Structure Master"
                frmmarkupAdd.lblNoOf.Text = "No.Of Markup"
                frmmarkupAdd.ShowDialog()
                frmmarkupAdd.Dispose()
            Case "MarkupStructureModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Markup Structure to Modify"
                frm.NewMasterType = ConstMasters.Markup
                frm.ShowDialog()
                frm.Dispose()
            Case "MarkupStructureList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Markup Structure"
                frm.NewMasterType = ConstMasters.Markup
                frm.ShowDialog()
                frm.Dispose()


            Case "StateAdd"
                ' State, city and country adds all use frmF3DefaultMaster. That form exposes
                ' lblTitle directly instead of through KpBackScreen1, and it learns which master
                ' to create from CreateF3MasterCode. For example, CityAdd differs from this branch
                ' only in its caption and in ConstMasters.City.
                Dim Frm As New frmF3DefaultMaster
                Frm.lblTitle.Text = "State Master - Add"
                Frm.CreateF3MasterCode = ConstMasters.State
                Frm.ShowDialog()
                Frm.Dispose()
            Case "StateModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Select State to Modify"
                frm.NewMasterType = ConstMasters.State
                frm.ShowDialog()
                frm.Dispose()
            Case "StateList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of States"
                frm.NewMasterType = ConstMasters.State
                frm.ShowDialog()
                frm.Dispose()
            Case "CityAdd"
                Dim Frm As New frmF3DefaultMaster
                Frm.lblTitle.Text = "City Master - Add"
                Frm.CreateF3MasterCode = ConstMasters.City
                Frm.ShowDialog()
                Frm.Dispose()
            Case "CityModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Select City to Modify"
                frm.NewMasterType = ConstMasters.City
                frm.ShowDialog()
                frm.Dispose()
            Case "CityList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of City"
                frm.NewMasterType = ConstMasters.City
                frm.ShowDialog()
                frm.Dispose()
            Case "CountryAdd"
                Dim Frm As New frmF3DefaultMaster
                Frm.lblTitle.Text = "Country Master - Add"
                Frm.CreateF3MasterCode = ConstMasters.Country
                Frm.ShowDialog()
                Frm.Dispose()
            Case "CountryModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Select Country to Modify"
                frm.NewMasterType = ConstMasters.Country
                frm.ShowDialog()
                frm.Dispose()
            Case "CountryList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Country"
                frm.NewMasterType = ConstMasters.Country
                frm.ShowDialog()
                frm.Dispose()

            Case "TransportAdd"
                ' Transport add uses frmF3Transport, which is configured like frmF3DefaultMaster:
                ' lblTitle is set directly and CreateF3MasterCode is set to
                ' ConstMasters.Transport.
                Dim Frm As New frmF3Transport
                Frm.lblTitle.Text = "Transport Master - Add"
                Frm.CreateF3MasterCode = ConstMasters.Transport
                Frm.ShowDialog()
                Frm.Dispose()
            Case "TransportModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Select Transport to Modify"
                frm.NewMasterType = ConstMasters.Transport
                frm.ShowDialog()
                frm.Dispose()
            Case "TransportList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Transport"
                frm.NewMasterType = ConstMasters.Transport
                frm.ShowDialog()
                frm.Dispose()

                'BIN
            Case "BinAdd"
                ' Bin add uses FrmBin with a caption on KpBackScreen1. ConstMasters.Bin drives the
                ' modify and list branches below.
                Dim Frm As New FrmBin
                Frm.KpBackScreen1.lblTitle.Text = "Bin Master - Add"
                Frm.ShowDialog()
                Frm.Dispose()
            Case "BinModify"
                Dim frm As New frmModMaster
                frm.KpBackScreen1.lblTitle.Text = "Select Bin to Modify"
                frm.NewMasterType = ConstMasters.Bin
                frm.ShowDialog()
                frm.Dispose()
            Case "BinList"
                Dim frm As New frmMasterList
                frm.KpBackScreen1.lblTitle.Text = "List of Bin"
                frm.NewMasterType = ConstMasters.Bin
                frm.ShowDialog()
                frm.Dispose()


            ' Any key not listed above, including Nothing or an empty string, ends here. No form
            ' is created and the method returns silently, so a menu node whose text has no
            ' matching Case does nothing when it is entered.
            Case Else
        End Select
    End Sub
End Module
