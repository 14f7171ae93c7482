''' <summary>
''' Defines one flat enumeration of list-load selectors, and no member is given an explicit value.
''' Visual Basic therefore numbers the members from 0 upward in declaration order, with Integer as
''' the underlying type: the first member is 0, the last, ChequeFormatName, is 941, and every member
''' gets a distinct value. Blank lines between groups add nothing to the numbering. The members fall
''' into a run of single master lists, two parallel print-format runs of 31, and thirty-eight runs
''' of twenty numbered members whose starting values all land on multiples of twenty.
''' </summary>
Public Enum ListLoadType_LBT
    ''' <summary>
    ''' AccCategory is 0, which is also the value an unassigned ListLoadType_LBT variable or field
    ''' holds. Code that never sets the value therefore reads it as AccCategory rather than as "no
    ''' choice".
    ''' </summary>
    AccCategory
    AccCategory1
    AccCategory2
    AccDealerType
    AccGrpCategory
    Account
    AccountDepr
    AccountGrp
    AccountingVchPartyList
    AccountSalePurchase
    AccountSalePurGrp
    AccountSearchKey
    AccountSundryDrCr
    AccUdrStkGrp
    AccWOStkGrp
    AllSeries
    BankCashAcc
    BankCashVchAcc
    Bin
    BinAllocateMC
    BinMC_WithCurrStk
    BinMC_WithCurrStkEmpty
    BOM
    BSundry
    BSundry_CostOfProd
    ''' <summary>
    ''' Values follow position, not spelling: TargetAccGrp is 25 and BudgetAccGrp is 26. A list
    ''' sorted by value and one sorted by name will therefore not agree on this pair.
    ''' </summary>
    TargetAccGrp
    BudgetAccGrp
    City
    Contact
    ContactGrp
    ContactSearchKey
    CostofProduction
    Country
    CountryCompany
    CostCenter
    CostCenterGrp
    Currency
    Currency_BaseHide
    CurrencyConversion
    DealerType
    Department
    DiscountStruct
    F4Trasport_GRNo
    F4Trasport_Pin
    F4Trasport_Station
    F4Trasport_Vechileno
    ''' <summary>
    ''' Item is 46. If a value is ever turned into text with ToString or read back with Enum.Parse,
    ''' the member name is what travels. Renaming a member then changes that text even though its
    ''' number stays the same.
    ''' </summary>
    Item
    ItemBundle
    ItemCategory1
    ItemCategory2
    ItemCategoryBoth
    ItemDiscount
    ItemGrp
    ItemGrpCategory
    ItemMarkup
    MarkupStruct
    MC
    MC_WithCurrStk
    MCGrp
    MiscBankAccount
    Parameter1
    Parameter2
    Parameter3
    Parameter4
    Parameter5
    ProcessMaster
    ProcessCategory
    ProcessBOM

    ''' <summary>
    ''' Purc_Type comes after a blank line yet takes 68, one past ProcessBOM's 67, because blank
    ''' lines do not advance the count.
    ''' </summary>
    Purc_Type
    ReCreateList
    RefGrp
    RepAccountGrp
    RevenueGrpAcc
    Sale_Type
    SalesMan
    SalesMan1
    SalesMan2
    SalesMan3
    SerialStructureName
    Series
    State
    StateCompany
    TaxCategory
    TDS_TCS
    TDSDutiesTaxesAccount
    TradeType
    Transport
    Unit
    UnitCover
    UnitGST
    UserNames
    Worker
    WorkerGroup
    ''' <summary>
    ''' Machine is 93 and VchSeriesGroup is 94. Inserting any new member above PrintFormatPurchase
    ''' shifts every later value by one, including all of the print-format and numbered runs. Any
    ''' integer copy of these values kept outside the program would then point at a different
    ''' member.
    ''' </summary>
    Machine
    VchSeriesGroup

    ''' <summary>
    ''' The first print-format run covers 95 (PrintFormatPurchase) to 125
    ''' (PrintFormatOpenPurchaseOrder), 31 consecutive members.
    ''' </summary>
    PrintFormatPurchase
    PrintFormatStockTransfer
    PrintFormatProduction
    PrintFormatSale
    PrintFormatPurchaseReturn
    PrintFormatSaleReturn
    PrintFormatMaterialReceipt
    PrintFormatUnassemble
    PrintFormatStaockJournal
    PrintFormatMaterialIssue
    PrintFormatSaleOrder
    PrintFormatPurchaseOrder
    PrintFormatReceipt
    PrintFormatDrNote
    PrintFormatCrNote
    PrintFormatPurchaseQuotation
    PrintFormatGatePassIN
    PrintFormatIndent
    PrintFormatPurchaseRequisition
    PrintFormatPackingList
    PrintFormatPStk_Verification
    PrintFormatContra
    PrintFormatJOURNAL
    PrintFormatPayment
    PrintFormatSaleQuotation
    PrintFormatGatePassOut
    PrintFormatWorkOrder
    PrintFormatQCMaterialIn
    PrintFormatQCMaterialOut
    PrintFormatOpenSalesOrder
    PrintFormatOpenPurchaseOrder
    ''' <summary>
    ''' This run repeats the 31 names above, in the same order, with Acc appended, so each member
    ''' sits exactly 31 above its partner. For example, PrintFormatPurchase 95 pairs with
    ''' PrintFormatPurchaseAcc 126, and PrintFormatOpenPurchaseOrder 125 with
    ''' PrintFormatOpenPurchaseOrderAcc 156. That fixed gap only holds if a new format is added at
    ''' the same position in both runs.
    ''' </summary>
    PrintFormatPurchaseAcc
    PrintFormatStockTransferAcc
    PrintFormatProductionAcc
    PrintFormatSaleAcc
    PrintFormatPurchaseReturnAcc
    PrintFormatSaleReturnAcc
    PrintFormatMaterialReceiptAcc
    PrintFormatUnassembleAcc
    PrintFormatStaockJournalAcc
    PrintFormatMaterialIssueAcc
    PrintFormatSaleOrderAcc
    PrintFormatPurchaseOrderAcc
    PrintFormatReceiptAcc
    PrintFormatDrNoteAcc
    PrintFormatCrNoteAcc
    PrintFormatPurchaseQuotationAcc
    PrintFormatGatePassINAcc
    PrintFormatIndentAcc
    PrintFormatPurchaseRequisitionAcc
    PrintFormatPackingListAcc
    PrintFormatPStk_VerificationAcc
    PrintFormatContraAcc
    PrintFormatJOURNALAcc
    PrintFormatPaymentAcc
    PrintFormatSaleQuotationAcc
    PrintFormatGatePassOutAcc
    PrintFormatWorkOrderAcc
    PrintFormatQCMaterialInAcc
    PrintFormatQCMaterialOutAcc
    PrintFormatOpenSalesOrderAcc
    PrintFormatOpenPurchaseOrderAcc

    ''' <summary>
    ''' F4Description_k equals 156 + k, so F4Description_1 is 157, F4Description_10 is 166 and
    ''' F4Description_20 is 176.
    ''' </summary>
    F4Description_1
    F4Description_2
    F4Description_3
    F4Description_4
    F4Description_5
    F4Description_6
    F4Description_7
    F4Description_8
    F4Description_9
    F4Description_10
    F4Description_11
    F4Description_12
    F4Description_13
    F4Description_14
    F4Description_15
    F4Description_16
    F4Description_17
    F4Description_18
    F4Description_19
    F4Description_20
    ''' <summary>
    ''' F4AddFeild_1 to F4AddFeild_3 take 177 to 179. With these three in place, the next run begins
    ''' exactly at 180.
    ''' </summary>
    F4AddFeild_1
    F4AddFeild_2
    F4AddFeild_3

    ''' <summary>
    ''' Sale_OF1 is 180, and Sale_OFk equals 179 + k. Because the members are consecutive,
    ''' CType(ListLoadType_LBT.Sale_OF1 + (k - 1), ListLoadType_LBT) gives Sale_OFk; for k = 7 that
    ''' is 186, Sale_OF7.
    ''' </summary>
    Sale_OF1
    Sale_OF2
    Sale_OF3
    Sale_OF4
    Sale_OF5
    Sale_OF6
    Sale_OF7
    Sale_OF8
    Sale_OF9
    Sale_OF10
    Sale_OF11
    Sale_OF12
    Sale_OF13
    Sale_OF14
    Sale_OF15
    Sale_OF16
    Sale_OF17
    Sale_OF18
    Sale_OF19
    Sale_OF20

    ''' <summary>
    ''' Purchase_OF1 is 200, twenty above Sale_OF1. From here on, run number r (counting Sale_OF as
    ''' 0) starts at 180 + 20r. Adding or removing one member in any run breaks that alignment for
    ''' every run after it.
    ''' </summary>
    Purchase_OF1
    Purchase_OF2
    Purchase_OF3
    Purchase_OF4
    Purchase_OF5
    Purchase_OF6
    Purchase_OF7
    Purchase_OF8
    Purchase_OF9
    Purchase_OF10
    Purchase_OF11
    Purchase_OF12
    Purchase_OF13
    Purchase_OF14
    Purchase_OF15
    Purchase_OF16
    Purchase_OF17
    Purchase_OF18
    Purchase_OF19
    Purchase_OF20

    ''' <summary>
    ''' Purchase_Return_OF1 is 220, run 2 in that count, and Purchase_Return_OF20 is 239.
    ''' </summary>
    Purchase_Return_OF1
    Purchase_Return_OF2
    Purchase_Return_OF3
    Purchase_Return_OF4
    Purchase_Return_OF5
    Purchase_Return_OF6
    Purchase_Return_OF7
    Purchase_Return_OF8
    Purchase_Return_OF9
    Purchase_Return_OF10
    Purchase_Return_OF11
    Purchase_Return_OF12
    Purchase_Return_OF13
    Purchase_Return_OF14
    Purchase_Return_OF15
    Purchase_Return_OF16
    Purchase_Return_OF17
    Purchase_Return_OF18
    Purchase_Return_OF19
    Purchase_Return_OF20

    ''' <summary>
    ''' Sale_Return_OF1 is 240, and Sale_Return_OFk equals 239 + k.
    ''' </summary>
    Sale_Return_OF1
    Sale_Return_OF2
    Sale_Return_OF3
    Sale_Return_OF4
    Sale_Return_OF5
    Sale_Return_OF6
    Sale_Return_OF7
    Sale_Return_OF8
    Sale_Return_OF9
    Sale_Return_OF10
    Sale_Return_OF11
    Sale_Return_OF12
    Sale_Return_OF13
    Sale_Return_OF14
    Sale_Return_OF15
    Sale_Return_OF16
    Sale_Return_OF17
    Sale_Return_OF18
    Sale_Return_OF19
    Sale_Return_OF20

    ''' <summary>
    ''' Receipt_OF1 is 260 and Receipt_OF20 is 279.
    ''' </summary>
    Receipt_OF1
    Receipt_OF2
    Receipt_OF3
    Receipt_OF4
    Receipt_OF5
    Receipt_OF6
    Receipt_OF7
    Receipt_OF8
    Receipt_OF9
    Receipt_OF10
    Receipt_OF11
    Receipt_OF12
    Receipt_OF13
    Receipt_OF14
    Receipt_OF15
    Receipt_OF16
    Receipt_OF17
    Receipt_OF18
    Receipt_OF19
    Receipt_OF20

    ''' <summary>
    ''' The Acc_Contact run has no _OF in its names but still spans twenty values, 280 to 299, and
    ''' keeps the alignment.
    ''' </summary>
    Acc_Contact1
    Acc_Contact2
    Acc_Contact3
    Acc_Contact4
    Acc_Contact5
    Acc_Contact6
    Acc_Contact7
    Acc_Contact8
    Acc_Contact9
    Acc_Contact10
    Acc_Contact11
    Acc_Contact12
    Acc_Contact13
    Acc_Contact14
    Acc_Contact15
    Acc_Contact16
    Acc_Contact17
    Acc_Contact18
    Acc_Contact19
    Acc_Contact20

    ''' <summary>
    ''' Acc_OF1 is 300, so Acc_OFk equals 299 + k; Acc_OF20 is 319.
    ''' </summary>
    Acc_OF1
    Acc_OF2
    Acc_OF3
    Acc_OF4
    Acc_OF5
    Acc_OF6
    Acc_OF7
    Acc_OF8
    Acc_OF9
    Acc_OF10
    Acc_OF11
    Acc_OF12
    Acc_OF13
    Acc_OF14
    Acc_OF15
    Acc_OF16
    Acc_OF17
    Acc_OF18
    Acc_OF19
    Acc_OF20

    ''' <summary>
    ''' Itm_OF1 is 320 and Itm_OF20 is 339.
    ''' </summary>
    Itm_OF1
    Itm_OF2
    Itm_OF3
    Itm_OF4
    Itm_OF5
    Itm_OF6
    Itm_OF7
    Itm_OF8
    Itm_OF9
    Itm_OF10
    Itm_OF11
    Itm_OF12
    Itm_OF13
    Itm_OF14
    Itm_OF15
    Itm_OF16
    Itm_OF17
    Itm_OF18
    Itm_OF19
    Itm_OF20

    ''' <summary>
    ''' MC_OF1 is 340 and MC_OF20 is 359.
    ''' </summary>
    MC_OF1
    MC_OF2
    MC_OF3
    MC_OF4
    MC_OF5
    MC_OF6
    MC_OF7
    MC_OF8
    MC_OF9
    MC_OF10
    MC_OF11
    MC_OF12
    MC_OF13
    MC_OF14
    MC_OF15
    MC_OF16
    MC_OF17
    MC_OF18
    MC_OF19
    MC_OF20

    ''' <summary>
    ''' Contact_OF1 is 360 and Contact_OF20 is 379.
    ''' </summary>
    Contact_OF1
    Contact_OF2
    Contact_OF3
    Contact_OF4
    Contact_OF5
    Contact_OF6
    Contact_OF7
    Contact_OF8
    Contact_OF9
    Contact_OF10
    Contact_OF11
    Contact_OF12
    Contact_OF13
    Contact_OF14
    Contact_OF15
    Contact_OF16
    Contact_OF17
    Contact_OF18
    Contact_OF19
    Contact_OF20


    ''' <summary>
    ''' The two blank lines above leave no gap: Contact_OF20 is 379 and Payment_OF1 is 380.
    ''' </summary>
    Payment_OF1
    Payment_OF2
    Payment_OF3
    Payment_OF4
    Payment_OF5
    Payment_OF6
    Payment_OF7
    Payment_OF8
    Payment_OF9
    Payment_OF10
    Payment_OF11
    Payment_OF12
    Payment_OF13
    Payment_OF14
    Payment_OF15
    Payment_OF16
    Payment_OF17
    Payment_OF18
    Payment_OF19
    Payment_OF20

    ''' <summary>
    ''' Journal_OF1 is 400 (run 11), and Journal_OFk equals 399 + k.
    ''' </summary>
    Journal_OF1
    Journal_OF2
    Journal_OF3
    Journal_OF4
    Journal_OF5
    Journal_OF6
    Journal_OF7
    Journal_OF8
    Journal_OF9
    Journal_OF10
    Journal_OF11
    Journal_OF12
    Journal_OF13
    Journal_OF14
    Journal_OF15
    Journal_OF16
    Journal_OF17
    Journal_OF18
    Journal_OF19
    Journal_OF20

    ''' <summary>
    ''' Contra_OF1 is 420 and Contra_OF20 is 439.
    ''' </summary>
    Contra_OF1
    Contra_OF2
    Contra_OF3
    Contra_OF4
    Contra_OF5
    Contra_OF6
    Contra_OF7
    Contra_OF8
    Contra_OF9
    Contra_OF10
    Contra_OF11
    Contra_OF12
    Contra_OF13
    Contra_OF14
    Contra_OF15
    Contra_OF16
    Contra_OF17
    Contra_OF18
    Contra_OF19
    Contra_OF20

    ''' <summary>
    ''' Cr_Note_OF1 is 440. The next run, Dr_Note_OF1, follows at 460.
    ''' </summary>
    Cr_Note_OF1
    Cr_Note_OF2
    Cr_Note_OF3
    Cr_Note_OF4
    Cr_Note_OF5
    Cr_Note_OF6
    Cr_Note_OF7
    Cr_Note_OF8
    Cr_Note_OF9
    Cr_Note_OF10
    Cr_Note_OF11
    Cr_Note_OF12
    Cr_Note_OF13
    Cr_Note_OF14
    Cr_Note_OF15
    Cr_Note_OF16
    Cr_Note_OF17
    Cr_Note_OF18
    Cr_Note_OF19
    Cr_Note_OF20

    Dr_Note_OF1
    Dr_Note_OF2
    Dr_Note_OF3
    Dr_Note_OF4
    Dr_Note_OF5
    Dr_Note_OF6
    Dr_Note_OF7
    Dr_Note_OF8
    Dr_Note_OF9
    Dr_Note_OF10
    Dr_Note_OF11
    Dr_Note_OF12
    Dr_Note_OF13
    Dr_Note_OF14
    Dr_Note_OF15
    Dr_Note_OF16
    Dr_Note_OF17
    Dr_Note_OF18
    Dr_Note_OF19
    Dr_Note_OF20

    ''' <summary>
    ''' Material_Receipt_OF1 is 480 and Material_Issue_OF1 is 500, twenty apart like every
    ''' neighbouring pair of runs.
    ''' </summary>
    Material_Receipt_OF1
    Material_Receipt_OF2
    Material_Receipt_OF3
    Material_Receipt_OF4
    Material_Receipt_OF5
    Material_Receipt_OF6
    Material_Receipt_OF7
    Material_Receipt_OF8
    Material_Receipt_OF9
    Material_Receipt_OF10
    Material_Receipt_OF11
    Material_Receipt_OF12
    Material_Receipt_OF13
    Material_Receipt_OF14
    Material_Receipt_OF15
    Material_Receipt_OF16
    Material_Receipt_OF17
    Material_Receipt_OF18
    Material_Receipt_OF19
    Material_Receipt_OF20

    Material_Issue_OF1
    Material_Issue_OF2
    Material_Issue_OF3
    Material_Issue_OF4
    Material_Issue_OF5
    Material_Issue_OF6
    Material_Issue_OF7
    Material_Issue_OF8
    Material_Issue_OF9
    Material_Issue_OF10
    Material_Issue_OF11
    Material_Issue_OF12
    Material_Issue_OF13
    Material_Issue_OF14
    Material_Issue_OF15
    Material_Issue_OF16
    Material_Issue_OF17
    Material_Issue_OF18
    Material_Issue_OF19
    Material_Issue_OF20

    ''' <summary>
    ''' Sale_Order_OF1 is run 17, so its value is 180 + 20 × 17 = 520, and Sale_Order_OF20 is 539.
    ''' </summary>
    Sale_Order_OF1
    Sale_Order_OF2
    Sale_Order_OF3
    Sale_Order_OF4
    Sale_Order_OF5
    Sale_Order_OF6
    Sale_Order_OF7
    Sale_Order_OF8
    Sale_Order_OF9
    Sale_Order_OF10
    Sale_Order_OF11
    Sale_Order_OF12
    Sale_Order_OF13
    Sale_Order_OF14
    Sale_Order_OF15
    Sale_Order_OF16
    Sale_Order_OF17
    Sale_Order_OF18
    Sale_Order_OF19
    Sale_Order_OF20

    ''' <summary>
    ''' Open_Sale_Order_OF1 is 540. Its run sits directly after Sale_Order, and the purchase-order
    ''' pair below follows the same layout at 560 and 580.
    ''' </summary>
    Open_Sale_Order_OF1
    Open_Sale_Order_OF2
    Open_Sale_Order_OF3
    Open_Sale_Order_OF4
    Open_Sale_Order_OF5
    Open_Sale_Order_OF6
    Open_Sale_Order_OF7
    Open_Sale_Order_OF8
    Open_Sale_Order_OF9
    Open_Sale_Order_OF10
    Open_Sale_Order_OF11
    Open_Sale_Order_OF12
    Open_Sale_Order_OF13
    Open_Sale_Order_OF14
    Open_Sale_Order_OF15
    Open_Sale_Order_OF16
    Open_Sale_Order_OF17
    Open_Sale_Order_OF18
    Open_Sale_Order_OF19
    Open_Sale_Order_OF20

    Purchase_Order_OF1
    Purchase_Order_OF2
    Purchase_Order_OF3
    Purchase_Order_OF4
    Purchase_Order_OF5
    Purchase_Order_OF6
    Purchase_Order_OF7
    Purchase_Order_OF8
    Purchase_Order_OF9
    Purchase_Order_OF10
    Purchase_Order_OF11
    Purchase_Order_OF12
    Purchase_Order_OF13
    Purchase_Order_OF14
    Purchase_Order_OF15
    Purchase_Order_OF16
    Purchase_Order_OF17
    Purchase_Order_OF18
    Purchase_Order_OF19
    Purchase_Order_OF20

    Open_Purchase_Order_OF1
    Open_Purchase_Order_OF2
    Open_Purchase_Order_OF3
    Open_Purchase_Order_OF4
    Open_Purchase_Order_OF5
    Open_Purchase_Order_OF6
    Open_Purchase_Order_OF7
    Open_Purchase_Order_OF8
    Open_Purchase_Order_OF9
    Open_Purchase_Order_OF10
    Open_Purchase_Order_OF11
    Open_Purchase_Order_OF12
    Open_Purchase_Order_OF13
    Open_Purchase_Order_OF14
    Open_Purchase_Order_OF15
    Open_Purchase_Order_OF16
    Open_Purchase_Order_OF17
    Open_Purchase_Order_OF18
    Open_Purchase_Order_OF19
    Open_Purchase_Order_OF20

    ''' <summary>
    ''' Stock_Journal_OF1 is 600 and Stock_Transfer_OF1 is 620.
    ''' </summary>
    Stock_Journal_OF1
    Stock_Journal_OF2
    Stock_Journal_OF3
    Stock_Journal_OF4
    Stock_Journal_OF5
    Stock_Journal_OF6
    Stock_Journal_OF7
    Stock_Journal_OF8
    Stock_Journal_OF9
    Stock_Journal_OF10
    Stock_Journal_OF11
    Stock_Journal_OF12
    Stock_Journal_OF13
    Stock_Journal_OF14
    Stock_Journal_OF15
    Stock_Journal_OF16
    Stock_Journal_OF17
    Stock_Journal_OF18
    Stock_Journal_OF19
    Stock_Journal_OF20

    Stock_Transfer_OF1
    Stock_Transfer_OF2
    Stock_Transfer_OF3
    Stock_Transfer_OF4
    Stock_Transfer_OF5
    Stock_Transfer_OF6
    Stock_Transfer_OF7
    Stock_Transfer_OF8
    Stock_Transfer_OF9
    Stock_Transfer_OF10
    Stock_Transfer_OF11
    Stock_Transfer_OF12
    Stock_Transfer_OF13
    Stock_Transfer_OF14
    Stock_Transfer_OF15
    Stock_Transfer_OF16
    Stock_Transfer_OF17
    Stock_Transfer_OF18
    Stock_Transfer_OF19
    Stock_Transfer_OF20

    ''' <summary>
    ''' Sale_Quotation_OF1 is 640 and Purchase_Quotation_OF1 is 660.
    ''' </summary>
    Sale_Quotation_OF1
    Sale_Quotation_OF2
    Sale_Quotation_OF3
    Sale_Quotation_OF4
    Sale_Quotation_OF5
    Sale_Quotation_OF6
    Sale_Quotation_OF7
    Sale_Quotation_OF8
    Sale_Quotation_OF9
    Sale_Quotation_OF10
    Sale_Quotation_OF11
    Sale_Quotation_OF12
    Sale_Quotation_OF13
    Sale_Quotation_OF14
    Sale_Quotation_OF15
    Sale_Quotation_OF16
    Sale_Quotation_OF17
    Sale_Quotation_OF18
    Sale_Quotation_OF19
    Sale_Quotation_OF20

    Purchase_Quotation_OF1
    Purchase_Quotation_OF2
    Purchase_Quotation_OF3
    Purchase_Quotation_OF4
    Purchase_Quotation_OF5
    Purchase_Quotation_OF6
    Purchase_Quotation_OF7
    Purchase_Quotation_OF8
    Purchase_Quotation_OF9
    Purchase_Quotation_OF10
    Purchase_Quotation_OF11
    Purchase_Quotation_OF12
    Purchase_Quotation_OF13
    Purchase_Quotation_OF14
    Purchase_Quotation_OF15
    Purchase_Quotation_OF16
    Purchase_Quotation_OF17
    Purchase_Quotation_OF18
    Purchase_Quotation_OF19
    Purchase_Quotation_OF20

    ''' <summary>
    ''' Work_Order_OF1 is 680 and Unassemble_OF1 is 700.
    ''' </summary>
    Work_Order_OF1
    Work_Order_OF2
    Work_Order_OF3
    Work_Order_OF4
    Work_Order_OF5
    Work_Order_OF6
    Work_Order_OF7
    Work_Order_OF8
    Work_Order_OF9
    Work_Order_OF10
    Work_Order_OF11
    Work_Order_OF12
    Work_Order_OF13
    Work_Order_OF14
    Work_Order_OF15
    Work_Order_OF16
    Work_Order_OF17
    Work_Order_OF18
    Work_Order_OF19
    Work_Order_OF20

    Unassemble_OF1
    Unassemble_OF2
    Unassemble_OF3
    Unassemble_OF4
    Unassemble_OF5
    Unassemble_OF6
    Unassemble_OF7
    Unassemble_OF8
    Unassemble_OF9
    Unassemble_OF10
    Unassemble_OF11
    Unassemble_OF12
    Unassemble_OF13
    Unassemble_OF14
    Unassemble_OF15
    Unassemble_OF16
    Unassemble_OF17
    Unassemble_OF18
    Unassemble_OF19
    Unassemble_OF20

    ''' <summary>
    ''' Gate_Pass_Out_OF1 is 720 and Gate_Pass_In_OF1 is 740, ending at Gate_Pass_In_OF20 = 759.
    ''' </summary>
    Gate_Pass_Out_OF1
    Gate_Pass_Out_OF2
    Gate_Pass_Out_OF3
    Gate_Pass_Out_OF4
    Gate_Pass_Out_OF5
    Gate_Pass_Out_OF6
    Gate_Pass_Out_OF7
    Gate_Pass_Out_OF8
    Gate_Pass_Out_OF9
    Gate_Pass_Out_OF10
    Gate_Pass_Out_OF11
    Gate_Pass_Out_OF12
    Gate_Pass_Out_OF13
    Gate_Pass_Out_OF14
    Gate_Pass_Out_OF15
    Gate_Pass_Out_OF16
    Gate_Pass_Out_OF17
    Gate_Pass_Out_OF18
    Gate_Pass_Out_OF19
    Gate_Pass_Out_OF20

    Gate_Pass_In_OF1
    Gate_Pass_In_OF2
    Gate_Pass_In_OF3
    Gate_Pass_In_OF4
    Gate_Pass_In_OF5
    Gate_Pass_In_OF6
    Gate_Pass_In_OF7
    Gate_Pass_In_OF8
    Gate_Pass_In_OF9
    Gate_Pass_In_OF10
    Gate_Pass_In_OF11
    Gate_Pass_In_OF12
    Gate_Pass_In_OF13
    Gate_Pass_In_OF14
    Gate_Pass_In_OF15
    Gate_Pass_In_OF16
    Gate_Pass_In_OF17
    Gate_Pass_In_OF18
    Gate_Pass_In_OF19
    Gate_Pass_In_OF20


    ''' <summary>
    ''' The two blank lines again add nothing: QC_Material_In_OF1 is 760, directly after
    ''' Gate_Pass_In_OF20 at 759.
    ''' </summary>
    QC_Material_In_OF1
    QC_Material_In_OF2
    QC_Material_In_OF3
    QC_Material_In_OF4
    QC_Material_In_OF5
    QC_Material_In_OF6
    QC_Material_In_OF7
    QC_Material_In_OF8
    QC_Material_In_OF9
    QC_Material_In_OF10
    QC_Material_In_OF11
    QC_Material_In_OF12
    QC_Material_In_OF13
    QC_Material_In_OF14
    QC_Material_In_OF15
    QC_Material_In_OF16
    QC_Material_In_OF17
    QC_Material_In_OF18
    QC_Material_In_OF19
    QC_Material_In_OF20

    ''' <summary>
    ''' QC_Material_Out_OF1 is 780 and Production_OF1 is 800.
    ''' </summary>
    QC_Material_Out_OF1
    QC_Material_Out_OF2
    QC_Material_Out_OF3
    QC_Material_Out_OF4
    QC_Material_Out_OF5
    QC_Material_Out_OF6
    QC_Material_Out_OF7
    QC_Material_Out_OF8
    QC_Material_Out_OF9
    QC_Material_Out_OF10
    QC_Material_Out_OF11
    QC_Material_Out_OF12
    QC_Material_Out_OF13
    QC_Material_Out_OF14
    QC_Material_Out_OF15
    QC_Material_Out_OF16
    QC_Material_Out_OF17
    QC_Material_Out_OF18
    QC_Material_Out_OF19
    QC_Material_Out_OF20

    Production_OF1
    Production_OF2
    Production_OF3
    Production_OF4
    Production_OF5
    Production_OF6
    Production_OF7
    Production_OF8
    Production_OF9
    Production_OF10
    Production_OF11
    Production_OF12
    Production_OF13
    Production_OF14
    Production_OF15
    Production_OF16
    Production_OF17
    Production_OF18
    Production_OF19
    Production_OF20

    ''' <summary>
    ''' Pstk_Verification_OF1 is 820, Packing_List_OF1 is 840, Purchase_Requisition_OF1 is 860 and
    ''' Indent_OF1 is 880.
    ''' </summary>
    Pstk_Verification_OF1
    Pstk_Verification_OF2
    Pstk_Verification_OF3
    Pstk_Verification_OF4
    Pstk_Verification_OF5
    Pstk_Verification_OF6
    Pstk_Verification_OF7
    Pstk_Verification_OF8
    Pstk_Verification_OF9
    Pstk_Verification_OF10
    Pstk_Verification_OF11
    Pstk_Verification_OF12
    Pstk_Verification_OF13
    Pstk_Verification_OF14
    Pstk_Verification_OF15
    Pstk_Verification_OF16
    Pstk_Verification_OF17
    Pstk_Verification_OF18
    Pstk_Verification_OF19
    Pstk_Verification_OF20

    Packing_List_OF1
    Packing_List_OF2
    Packing_List_OF3
    Packing_List_OF4
    Packing_List_OF5
    Packing_List_OF6
    Packing_List_OF7
    Packing_List_OF8
    Packing_List_OF9
    Packing_List_OF10
    Packing_List_OF11
    Packing_List_OF12
    Packing_List_OF13
    Packing_List_OF14
    Packing_List_OF15
    Packing_List_OF16
    Packing_List_OF17
    Packing_List_OF18
    Packing_List_OF19
    Packing_List_OF20

    Purchase_Requisition_OF1
    Purchase_Requisition_OF2
    Purchase_Requisition_OF3
    Purchase_Requisition_OF4
    Purchase_Requisition_OF5
    Purchase_Requisition_OF6
    Purchase_Requisition_OF7
    Purchase_Requisition_OF8
    Purchase_Requisition_OF9
    Purchase_Requisition_OF10
    Purchase_Requisition_OF11
    Purchase_Requisition_OF12
    Purchase_Requisition_OF13
    Purchase_Requisition_OF14
    Purchase_Requisition_OF15
    Purchase_Requisition_OF16
    Purchase_Requisition_OF17
    Purchase_Requisition_OF18
    Purchase_Requisition_OF19
    Purchase_Requisition_OF20

    Indent_OF1
    Indent_OF2
    Indent_OF3
    Indent_OF4
    Indent_OF5
    Indent_OF6
    Indent_OF7
    Indent_OF8
    Indent_OF9
    Indent_OF10
    Indent_OF11
    Indent_OF12
    Indent_OF13
    Indent_OF14
    Indent_OF15
    Indent_OF16
    Indent_OF17
    Indent_OF18
    Indent_OF19
    Indent_OF20

    ''' <summary>
    ''' BatchDescription_k equals 899 + k, so BatchDescription_1 is 900 and BatchDescription_20 is
    ''' 919.
    ''' </summary>
    BatchDescription_1
    BatchDescription_2
    BatchDescription_3
    BatchDescription_4
    BatchDescription_5
    BatchDescription_6
    BatchDescription_7
    BatchDescription_8
    BatchDescription_9
    BatchDescription_10
    BatchDescription_11
    BatchDescription_12
    BatchDescription_13
    BatchDescription_14
    BatchDescription_15
    BatchDescription_16
    BatchDescription_17
    BatchDescription_18
    BatchDescription_19
    BatchDescription_20

    ''' <summary>
    ''' SerialDescription_1 to SerialDescription_20 take 920 to 939. This is the last of the
    ''' thirty-eight twenty-member runs.
    ''' </summary>
    SerialDescription_1
    SerialDescription_2
    SerialDescription_3
    SerialDescription_4
    SerialDescription_5
    SerialDescription_6
    SerialDescription_7
    SerialDescription_8
    SerialDescription_9
    SerialDescription_10
    SerialDescription_11
    SerialDescription_12
    SerialDescription_13
    SerialDescription_14
    SerialDescription_15
    SerialDescription_16
    SerialDescription_17
    SerialDescription_18
    SerialDescription_19
    SerialDescription_20

    ''' <summary>
    ''' F4PurchaseGSTDescription is 940, one past the aligned runs, so it does not belong to any
    ''' run's k-based formula.
    ''' </summary>
    F4PurchaseGSTDescription

    ''' <summary>
    ''' ChequeFormatName is 941, the highest value. A new member appended after it leaves every
    ''' existing value unchanged. CType of an Integer outside 0 to 941 to this type is not rejected
    ''' at conversion and matches no named member, which Enum.IsDefined reports as False.
    ''' </summary>
    ChequeFormatName

End Enum
