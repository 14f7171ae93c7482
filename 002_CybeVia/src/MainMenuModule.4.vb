' Routes master-data menu choices to the matching WinForms dialog. MasterEnterClick takes a node
' key string, picks a Case, writes setup values onto the form, opens it modally and disposes it
' once it closes. Setup values include a title, a mode string or an integer master code. Most
' Modify keys share one selector form and most List keys share one list form. The integer written
' into NewMasterType, NewMasterType1 or CreateF3MasterCode tells those shared forms which master
' to work on, and the Modify and List keys of one master pass the same number. Every property must
' be written before ShowDialog, because that call blocks until the user closes the form.
Partial Module MainMenuModule

    ''' <summary>
    ''' Returns only after the chosen dialog has been closed and disposed. The forms are reached
    ''' through Visual Basic default instances: naming the form class creates an instance on first
    ''' use. After Dispose, the next reference builds a fresh one, so values set on an earlier visit
    ''' do not carry into the next. A key that matches no Case passes through the Select without
    ''' opening anything and without raising an error.
    ''' </summary>
    Sub MasterEnterClick(ByVal NodeText As String)
        ' Keys are mostly a master prefix followed by Add, Modify or List, so "ItemModify" lands
        ' on the item Modify case. A few keys break that pattern, such as "CurrencyCoversion" for
        ' adding a currency conversion, so callers must send these exact strings.
        Select Case NodeText
            'Account Master
            Case "AccAdd"
                ' Add cases for a master usually write only a title here; the record itself is
                ' built inside the form. Reading KpBackScreen1 is the first touch of the default
                ' instance, so this line is also what creates the form.
                frmAccount.KpBackScreen1.lblTitle.Text = "Add Account Master"
                frmAccount.ShowDialog()
                frmAccount.Dispose()

            Case "AccModify"
                ' frmModMaster is one selector reused by every Modify key except those for
                ' standard narration and currency conversion, and NewMasterType picks the master
                ' it loads. Code 2 here matches the 2 that AccList hands to the filter form.
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Account to Modify"
                frmModMaster.NewMasterType = 2
                frmModMaster.ShowDialog()
                ' A form shown with ShowDialog is hidden on close rather than disposed. This
                ' Dispose releases it, so the next use of frmModMaster starts from a new instance
                ' and runs its Load logic again.
                frmModMaster.Dispose()

            Case "AccList"
                ' Accounts, items and locations are listed through frmListFilter, whose code
                ' property is NewMasterType1 rather than NewMasterType. Every other List key uses
                ' frmMasterList or its own list form.
                frmListFilter.KpBackScreen1.lblTitle.Text = "List of Accounts"
                frmListFilter.NewMasterType1 = 2
                frmListFilter.ShowDialog()
                frmListFilter.Dispose()


                'Account Group Master
            Case "AccGrpAdd"
                ' Account groups get their own add form; only the title is set before it opens.
                frmAccGrp.KpBackScreen1.lblTitle.Text = "Account Group Add"
                frmAccGrp.ShowDialog()
                frmAccGrp.Dispose()

            Case "AccGrpModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Account Group to Modify"
                ' Account groups carry code 1, one below accounts. Several group and member
                ' masters sit on neighbouring codes the same way: 5 and 6 for item groups and
                ' items, 3 and 4 for cost center groups and cost centers, 10 and 11 for location
                ' categories and locations.
                frmModMaster.NewMasterType = 1
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "AccGrpList"
                ' Group masters list through frmMasterList with the group's own code, here 1,
                ' rather than through the filter form used for accounts.
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Account Groups"
                frmMasterList.NewMasterType = 1
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Item  Master
            Case "ItemAdd"
                ' Same title-then-show pattern as AccAdd, for the item add form.
                frmItem.KpBackScreen1.lblTitle.Text = "Add Item Master"
                frmItem.ShowDialog()
                frmItem.Dispose()

            Case "ItemModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Item to Modify"
                ' Worked case: "ItemModify" opens the selector titled "Select Item to Modify" with
                ' code 6. ItemList below passes the same 6 to the filter form, so changing one
                ' number without the other would make editing and listing work on different
                ' masters.
                frmModMaster.NewMasterType = 6
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "ItemList"
                frmListFilter.KpBackScreen1.lblTitle.Text = "List of Items"
                frmListFilter.NewMasterType1 = 6
                frmListFilter.ShowDialog()
                frmListFilter.Dispose()

                'Item Group Master
            Case "ItemGrpAdd"
                ' The item group add form; Modify and List for this master pass code 5.
                frmItmGrp.KpBackScreen1.lblTitle.Text = "Add Item Group"
                frmItmGrp.ShowDialog()
                frmItmGrp.Dispose()

            Case "ItemGrpModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Item Group to Modify"
                frmModMaster.NewMasterType = 5
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "ItemGrpList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Item Groups"
                frmMasterList.NewMasterType = 5
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Location  Master
            Case "MCAdd"
                ' Location keys use the MC prefix: frmMC adds a location, and Modify and List
                ' carry code 11.
                frmMC.KpBackScreen1.lblTitle.Text = "Add Location"
                frmMC.ShowDialog()
                frmMC.Dispose()

            Case "MCModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Location to Modify"
                frmModMaster.NewMasterType = 11
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "MCList"
                frmListFilter.KpBackScreen1.lblTitle.Text = "List of Locations"
                frmListFilter.NewMasterType1 = 11
                frmListFilter.ShowDialog()
                frmListFilter.Dispose()

                'Location Group Master
            Case "MCGrpAdd"
                ' Location categories are added through frmMCGrp; Modify and List carry code 10.
                frmMCGrp.KpBackScreen1.lblTitle.Text = "Add Location Catogery"
                frmMCGrp.ShowDialog()
                frmMCGrp.Dispose()

            Case "MCGrpModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Location Catogery to Modify"
                frmModMaster.NewMasterType = 10
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "MCGrpList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Location Catogery"
                frmMasterList.NewMasterType = 10
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Cost Center  Master
            Case "CostCenterAdd"
                ' Cost centers use FrmCostCenter to add and code 4 in Modify and List.
                FrmCostCenter.KpBackScreen1.lblTitle.Text = "Add Cost Center"
                FrmCostCenter.ShowDialog()
                FrmCostCenter.Dispose()

            Case "CostCenterModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Cost Center Modify"
                frmModMaster.NewMasterType = 4
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "CostCenterList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Cost Center"
                frmMasterList.NewMasterType = 4
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Cost Center Group Master
            Case "CostCenterGroupAdd"
                ' Cost center groups use FrmCostCenterGrp to add and code 3 in Modify and List.
                FrmCostCenterGrp.KpBackScreen1.lblTitle.Text = "Add Cost Center Group"
                FrmCostCenterGrp.ShowDialog()
                FrmCostCenterGrp.Dispose()

            Case "CostCenterGroupModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Cost Center Group Modify"
                frmModMaster.NewMasterType = 3
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()


            Case "CostCenterGroupList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Cost Center Group"
                frmMasterList.NewMasterType = 3
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Unit  Master
            Case "UnitAdd"
                ' No title is written before the unit form opens, unlike most Add cases. ACAdd,
                ' ICGrpAdd, StdNarrAdd and TDSCategoryAdd below also open their forms with nothing
                ' set first.
                frmUnit.ShowDialog()
                frmUnit.Dispose()

            Case "UnitModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Unit to Modify"
                ' Units use code 8 in both the selector and the list.
                frmModMaster.NewMasterType = 8
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "UnitList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Units"
                frmMasterList.NewMasterType = 8
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Unit Conversion  Master
            Case "UnitConAdd"
                ' Unit conversions use code 16 in Modify and List.
                frmUnitConver.KpBackScreen1.lblTitle.Text = "Unit Conversion - Add"
                frmUnitConver.ShowDialog()
                frmUnitConver.Dispose()

            Case "UnitConModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Unit Conversion to Modify"
                frmModMaster.NewMasterType = 16
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "UnitConList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Unit Conversions"
                frmMasterList.NewMasterType = 16
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Bill Sundry  Master
            Case "BSAdd"
                ' Bill sundries are added through frmBSundry2; Modify and List carry code 9.
                frmBSundry2.KpBackScreen1.lblTitle.Text = "Bill Sundry Master Add"
                frmBSundry2.ShowDialog()
                frmBSundry2.Dispose()

            Case "BSModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Bill Sundry to Modify"
                frmModMaster.NewMasterType = 9
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "BSList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Bill Sundries"
                frmMasterList.NewMasterType = 9
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'BOM   Master
            Case "BOMAdd"
                FrmBOM.KpBackScreen1.lblTitle.Text = "Bill Of Material Add"
                FrmBOM.ShowDialog()
                FrmBOM.Dispose()

            Case "BOMModify"
                ' BOM editing goes through the shared selector with integer code 15, while BOM
                ' listing below uses a different form.
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Bill Of Material to Modify"
                frmModMaster.NewMasterType = 15
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "BOMList"
                ' BOMList goes to frmReportLst, whose NewMasterType takes the string key "BOMList"
                ' instead of an integer code, and no title is set for it here.
                frmReportLst.NewMasterType = "BOMList"
                frmReportLst.ShowDialog()
                frmReportLst.Dispose()


                'Process Master Master
            Case "PMAdd"
                ' Process masters are added through FrmProcessMaster with only a title set.
                FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master Add"
                FrmProcessMaster.ShowDialog()
                FrmProcessMaster.Dispose()

            Case "PMModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Process Master to Modify"
                ' The production masters use codes in the 200s: 206 for process masters, 207 for
                ' process categories, 208 for process BOM, 209 for worker groups, 210 for workers
                ' and 211 for machines.
                frmModMaster.NewMasterType = 206
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "PMList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Process Master"
                frmMasterList.NewMasterType = 206
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Process Category  Master
            Case "PCateAdd"
                ' Process categories are added through frmProcessCategory; Modify and List carry
                ' code 207.
                frmProcessCategory.KpBackScreen1.lblTitle.Text = "Process Category Add"
                frmProcessCategory.ShowDialog()
                frmProcessCategory.Dispose()

            Case "PCateModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Process Category to Modify"
                frmModMaster.NewMasterType = 207
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "PCateList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Process Category"
                frmMasterList.NewMasterType = 207
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Process BOM   Master
            Case "PBOMAdd"
                ' Process BOM is added through FrmProcessBOM; the Modify case passes code 208 to
                ' the selector.
                FrmProcessBOM.KpBackScreen1.lblTitle.Text = "Process BOM Add"
                FrmProcessBOM.ShowDialog()
                FrmProcessBOM.Dispose()

            Case "PBOMModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Process BOM to Modify"
                frmModMaster.NewMasterType = 208
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "PBOMList"
                ' The same Process BOM list MasterEnterClick2 opens.
                Dim PBOMList As New frmMasterList
                ' This case builds its own frmMasterList object with New instead of using the
                ' default instance, so nothing written here reaches the frmMasterList used by the
                ' other List keys. The code comes from ConstMasters.PROCESSBOM rather than a
                ' literal, and Dispose is still needed because closing a modal form only hides it.
                PBOMList.KpBackScreen1.lblTitle.Text = "List of Process BOM"
                PBOMList.NewMasterType = ConstMasters.PROCESSBOM
                PBOMList.ShowDialog()
                PBOMList.Dispose()
                'Worker Master
            Case "WorkMastAdd"
                ' Workers are added through frmWorker; Modify and List carry code 210.
                frmWorker.KpBackScreen1.lblTitle.Text = "Worker Add"
                frmWorker.ShowDialog()
                frmWorker.Dispose()

            Case "WorkMastModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Worker to Modify"
                frmModMaster.NewMasterType = 210
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "WorkMastList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Worker Master"
                frmMasterList.NewMasterType = 210
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Worker Group Master
            Case "WorkMastGrpAdd"
                ' Worker groups are added through frmWorkerGroup; Modify and List carry code 209.
                frmWorkerGroup.KpBackScreen1.lblTitle.Text = "Worker Group Add"
                frmWorkerGroup.ShowDialog()
                frmWorkerGroup.Dispose()

            Case "WorkMastGrpModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Worker Group to Modify"
                frmModMaster.NewMasterType = 209
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "WorkMastGrpList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Worker Master Group"
                frmMasterList.NewMasterType = 209
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Machine Master
            Case "MachineMastAdd"
                ' Machines are added through frmMachine; Modify and List carry code 211.
                frmMachine.KpBackScreen1.lblTitle.Text = "Machine Master Add"
                frmMachine.ShowDialog()
                frmMachine.Dispose()

            Case "MachineMastModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Machine Master to Modify"
                frmModMaster.NewMasterType = 211
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "MachineMastList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Machine Master Group"
                frmMasterList.NewMasterType = 211
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Sale Type  Master
            Case "STAdd"
                ' Sale types and purchase types share frmSaleType2, and tmpSTPTType_Load is the
                ' only value that differs between STAdd and PTAdd. Because it is set on every
                ' visit and the form is disposed afterwards, a "SaleType" setting cannot linger
                ' into a later PTAdd.
                frmSaleType2.tmpSTPTType_Load = "SaleType"
                frmSaleType2.ShowDialog()
                frmSaleType2.Dispose()

            Case "STModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Sale Type to Modify"
                ' Sale types use code 13 in Modify and List; purchase types use 14.
                frmModMaster.NewMasterType = 13
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "STList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Sale Types"
                frmMasterList.NewMasterType = 13
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Purchase Type  Master
            Case "PTAdd"
                ' Same form as STAdd, switched to purchase types by the "PurchaseType" string.
                frmSaleType2.tmpSTPTType_Load = "PurchaseType"
                frmSaleType2.ShowDialog()
                frmSaleType2.Dispose()

            Case "PTModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Purchase Type to Modify"
                frmModMaster.NewMasterType = 14
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "PTList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Purchase Types"
                frmMasterList.NewMasterType = 14
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Tax Category  Master
            Case "TCAdd"
                ' Tax categories are added through frmTaxCategory; Modify and List carry code 25.
                frmTaxCategory.KpBackScreen1.lblTitle.Text = "Add Tax Category"
                frmTaxCategory.ShowDialog()
                frmTaxCategory.Dispose()

            Case "TCModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Tax Category to Modify"
                frmModMaster.NewMasterType = 25
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "TCList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Tax Categories"
                frmMasterList.NewMasterType = 25
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Account Category  Master
            Case "ACAdd"
                ' The account category form opens with no title or code written first; Modify and
                ' List for this master use code 101.
                frmAccCategory.ShowDialog()
                frmAccCategory.Dispose()

            Case "ACModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Account Category to Modify"
                frmModMaster.NewMasterType = 101
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "ACList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Account Categories"
                frmMasterList.NewMasterType = 101
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Account Category Group  Master
            Case "ACGrpAdd"
                ' The account category group form takes a code through its own tmpMasterType
                ' field. It is written before ShowDialog, since that call does not return until
                ' the form closes.
                frmAccCategoryGrp.tmpMasterType = 100
                frmAccCategoryGrp.ShowDialog()
                frmAccCategoryGrp.Dispose()

            Case "ACGrpModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Account Category Group to Modify"
                frmModMaster.NewMasterType = 113
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "ACGrpList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Account Group Categories"
                frmMasterList.NewMasterType = 113
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()


                'Item Category  Master
            Case "ICAdd"
                ' Item categories are added through frmItemCategory; Modify and List carry code
                ' 121.
                frmItemCategory.KpBackScreen1.lblTitle.Text = "Item Category Add"
                frmItemCategory.ShowDialog()
                frmItemCategory.Dispose()

            Case "ICModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Item Category to Modify"
                frmModMaster.NewMasterType = 121
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "ICList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Item Categories"
                frmMasterList.NewMasterType = 121
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Item Category Group  Master
            Case "ICGrpAdd"
                ' The item category group form opens with nothing set; Modify and List for this
                ' master use code 102.
                frmItemCategoryGrp.ShowDialog()
                frmItemCategoryGrp.Dispose()

            Case "ICGrpModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Item Category Group to Modify"
                frmModMaster.NewMasterType = 102
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "ICGrpList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Item Group Categories"
                frmMasterList.NewMasterType = 102
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Saleman Master
            Case "SalesmanAdd"
                ' Salesmen are added through frmSaleMan; Modify and List carry code 19.
                frmSaleMan.KpBackScreen1.lblTitle.Text = "Add Saleman Master"
                frmSaleMan.ShowDialog()
                frmSaleMan.Dispose()

            Case "SalesmanModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Saleman to Modify"
                frmModMaster.NewMasterType = 19
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "SalesmanList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Saleman"
                frmMasterList.NewMasterType = 19
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Std. Narr   Master
            Case "StdNarrAdd"
                frmStdNarration.ShowDialog()
                frmStdNarration.Dispose()

            Case "StdNarrModify"
                ' Standard narrations have no selector step: the Modify key opens the same list
                ' form, with the same code 116 and title, as StdNarrList.
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Std. Narrtion"
                frmMasterList.NewMasterType = 116
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

            Case "StdNarrList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Std. Narrtion"
                frmMasterList.NewMasterType = 116
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'TDS Category   Master
            Case "TDSCategoryAdd"
                ' TDS categories are added through frmTDS_TCS with nothing set; Modify and List
                ' carry code 201.
                frmTDS_TCS.ShowDialog()
                frmTDS_TCS.Dispose()

            Case "TDSCategoryModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select TDS Category Modify"
                frmModMaster.NewMasterType = 201
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "TDSCategoryList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of TDS Category"
                frmMasterList.NewMasterType = 201
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Contact   Master
            Case "ContactAdd"
                ' Contacts are added through frmContact and use code 109; contact groups below use
                ' frmContactGrp and code 110.
                frmContact.KpBackScreen1.lblTitle.Text = "Add Contact Master"
                frmContact.ShowDialog()
                frmContact.Dispose()

            Case "ContactModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Contact to Modify"
                frmModMaster.NewMasterType = 109
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "ContactList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Contact"
                frmMasterList.NewMasterType = 109
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Contact Group   Master
            Case "ContactGrpAdd"
                frmContactGrp.KpBackScreen1.lblTitle.Text = "Contact Group to Add"
                frmContactGrp.ShowDialog()
                frmContactGrp.Dispose()

            Case "ContactGrpModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Contact Group to Modify"
                frmModMaster.NewMasterType = 110
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "ContactGrpList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Contact Group"
                frmMasterList.NewMasterType = 110
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Currency   Master
            Case "CurrencyAdd"
                ' Currencies are added through frmCurrency; Modify and List carry code 7.
                frmCurrency.KpBackScreen1.lblTitle.Text = "Add Currency Master"
                frmCurrency.ShowDialog()
                frmCurrency.Dispose()

            Case "CurrencyModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Currency to Modify"
                frmModMaster.NewMasterType = 7
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "CurrencyList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Currency"
                frmMasterList.NewMasterType = 7
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Currency Conversion Master
            Case "CurrencyCoversion"
                ' The add key for currency conversion has no Add suffix, so "CurrencyCoversion" on
                ' its own opens this form.
                frmCurrencyConversion.KpBackScreen1.lblTitle.Text = "Add Currency Coversion Master"
                frmCurrencyConversion.ShowDialog()
                frmCurrencyConversion.Dispose()

            Case "CurrencyCoversionModify"
                ' As with narrations, modifying a currency conversion goes through the list form
                ' with code 9999, the same call CurrencyCoversionList makes.
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Currency Coversion"
                frmMasterList.NewMasterType = 9999
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

            Case "CurrencyCoversionList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Currency Coversion"
                frmMasterList.NewMasterType = 9999
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Discount Structure   Master
            Case "DisStructureAdd"
                ' Discount and markup structures share frmDisMarkupStructure. MarkupDiscountType
                ' picks the mode, and the title and lblNoOf caption are rewritten to match, all
                ' before ShowDialog. The three writes must agree, for example "Discount" with
                ' "No.Of Discount".
                frmDisMarkupStructure.MarkupDiscountType = "Discount"
                frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Add Discount Structure Master"
                frmDisMarkupStructure.lblNoOf.Text = "No.Of Discount"
                frmDisMarkupStructure.ShowDialog()
                frmDisMarkupStructure.Dispose()

            Case "DisStructureModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Discount Structure to Modify"
                ' Discount structures use code 30 in Modify and List; markup structures use 31.
                frmModMaster.NewMasterType = 30
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "DisStructureList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Discount Structure"
                frmMasterList.NewMasterType = 30
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Markup Structure   Master
            Case "MarkupStructureAdd"
                ' Same form as DisStructureAdd, switched to markup mode with the matching title
                ' and caption.
                frmDisMarkupStructure.MarkupDiscountType = "Markup"
                frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Add Markup Structure Master"
                frmDisMarkupStructure.lblNoOf.Text = "No.Of Markup"
                frmDisMarkupStructure.ShowDialog()
                frmDisMarkupStructure.Dispose()

            Case "MarkupStructureModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Markup Structure to Modify"
                frmModMaster.NewMasterType = 31
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "MarkupStructureList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Markup Structure"
                frmMasterList.NewMasterType = 31
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'State   Master
            Case "StateAdd"
                ' States, cities and countries are added through one generic frmF3DefaultMaster,
                ' whose title is a direct lblTitle rather than KpBackScreen1.lblTitle.
                ' CreateF3MasterCode carries the same code that the Modify and List keys use: 56
                ' for states, 114 for cities and 55 for countries.
                frmF3DefaultMaster.lblTitle.Text = "State Master - Add"
                frmF3DefaultMaster.CreateF3MasterCode = 56
                frmF3DefaultMaster.ShowDialog()
                frmF3DefaultMaster.Dispose()

            Case "StateModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select State to Modify"
                frmModMaster.NewMasterType = 56
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "StateList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of States"
                frmMasterList.NewMasterType = 56
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'City   Master
            Case "CityAdd"
                ' Same generic form as StateAdd, given code 114 so it creates a city.
                frmF3DefaultMaster.lblTitle.Text = "City Master - Add"
                frmF3DefaultMaster.CreateF3MasterCode = 114
                frmF3DefaultMaster.ShowDialog()
                frmF3DefaultMaster.Dispose()

            Case "CityModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select City to Modify"
                frmModMaster.NewMasterType = 114
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "CityList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of City"
                frmMasterList.NewMasterType = 114
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Country   Master
            Case "CountryAdd"
                ' Same generic form again, given code 55 so it creates a country.
                frmF3DefaultMaster.lblTitle.Text = "Country Master - Add"
                frmF3DefaultMaster.CreateF3MasterCode = 55
                frmF3DefaultMaster.ShowDialog()
                frmF3DefaultMaster.Dispose()

            Case "CountryModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Country to Modify"
                frmModMaster.NewMasterType = 55
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "CountryList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Country"
                frmMasterList.NewMasterType = 55
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

                'Transport   Master
            Case "TransportAdd"
                ' Transport has its own F3-style form with the same direct lblTitle and
                ' CreateF3MasterCode shape, using code 70, the same code as TransportModify and
                ' TransportList.
                frmF3Transport.lblTitle.Text = "Transport Master - Add"
                frmF3Transport.CreateF3MasterCode = 70
                frmF3Transport.ShowDialog()
                frmF3Transport.Dispose()

            Case "TransportModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Transport to Modify"
                frmModMaster.NewMasterType = 70
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "TransportList"
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Transport"
                frmMasterList.NewMasterType = 70
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()

            Case "BinAdd"
                ' Bins are added through FrmBin; Modify and List carry code 130.
                FrmBin.KpBackScreen1.lblTitle.Text = "Bin Master - Add"
                FrmBin.ShowDialog()
                FrmBin.Dispose()

            Case "BinModify"
                frmModMaster.KpBackScreen1.lblTitle.Text = "Select Bin to Modify"
                frmModMaster.NewMasterType = 130
                frmModMaster.ShowDialog()
                frmModMaster.Dispose()

            Case "BinList"
                ' Bin listing is the last Case. There is no Case Else after it, so any other key
                ' leaves the method without effect.
                frmMasterList.KpBackScreen1.lblTitle.Text = "List of Bin"
                frmMasterList.NewMasterType = 130
                frmMasterList.ShowDialog()
                frmMasterList.Dispose()
        End Select
     End Sub

End Module
