' Master1.MasterType codes of the masters that the master menu opens (the same numbers MasterEnterClick passes).
Public Enum ConstMasters
    AccountGroup = 1 : Account = 2 : CostCenterGroup = 3 : CostCenter = 4 : ItemGroup = 5 : Item = 6 : Currency = 7 : Unit = 8 : BillSundry = 9
    LocationGroup = 10 : Location = 11 : SaleType = 13 : PurchaseType = 14 : BillOfMaterail = 15 : UnitConver = 16 : Saleman = 19 : TaxCategory = 25
    Discount = 30 : Markup = 31 : Country = 55 : State = 56 : Transport = 70 : ModifyAccountGroupCategory = 100 : AccountCategory = 101
    ItemGroupCategory = 102 : Contact = 109 : ContactGroup = 110 : AccountGroupCategory = 113 : City = 114 : StandardNarration = 116
    ItemCategory = 121 : Bin = 130 : TDSCategory = 201 : ProcessMaster = 206 : PROCESSCATEGORY = 207 : PROCESSBOM = 208
    WorkerMasteGroup = 209 : WorkerMaste = 210 : MachineGroupMaster = 211 : SubCurrencyExchangeMaster = 9999
End Enum

' Whether an item parameter has predefined values (ConfigParam.Predefine1..5).
Public Enum PredefineStatus : No : Yes : End Enum
