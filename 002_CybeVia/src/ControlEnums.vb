' Settings of the KP input controls (KPTextBox, KPText, KPListBox, KPListBoxText, KPDate); the first member is each property's default.
Public Enum TextLocked : LockFalse : LockTrue : End Enum
''' <summary>
''' Members without explicit values are numbered from 0 in declaration order, so inserting or
''' reordering a member changes the stored number of every member after it.
''' </summary>
Public Enum TextListLocked : LockFalse : LockTrue : End Enum
Public Enum TextListValid : ValidFalse : ValidTrue : End Enum
Public Enum TextELocked : LockFalse : LockTrue : End Enum
''' <summary>
''' TextLoadType and TextELoadType share names but not numbers: DisountMarkup is 11 here and 9 in
''' TextELoadType, so values cannot be converted between them as integers.
''' </summary>
Public Enum TextLoadType : NormalCase : UpperCase : LowerCase : ProperCase : AlphabetOnly : NumbericOnly : NumbericOnlyWithoutComma : NumbericDeci : DateText : DateDDMMText : DateMMMYYYY : DisountMarkup : DrCr : Email : FormullaText : FormullaTextBox : VP : VchNo : YesNo : End Enum
''' <summary>
''' The debit/credit member here is CrDr with value 10, while TextLoadType has DrCr at 12.
''' </summary>
Public Enum TextELoadType : NormalCase : UpperCase : LowerCase : ProperCase : AlphabetOnly : NumbericOnly : NumbericOnlyWithoutComma : NumbericDeci : DateText : DisountMarkup : CrDr : Email : FormullaText : FormullaTextBox : YesNo : End Enum
Public Enum TextLoadNumericType : NumericQty : NumericCurrency : End Enum
Public Enum TextELoadNumericType : NumericQty : NumericCurrency : End Enum
Public Enum TextLoadDateFinYear : DateFinYear : DateAnyYear : End Enum
Public Enum TextELoadDateType : DateFinYear : DateAnyYear : End Enum
''' <summary>
''' Both date format enums give day-month-year 0 and month-day-year 1; only TextELoadDateFormat has
''' a month-year member, at 2.
''' </summary>
Public Enum TextLoadDateFormatIndian : DateFormat_DDMMYYYY : DateFormat_MMDDYYYY : End Enum
Public Enum TextELoadDateFormat : DateDDMMYYYY : DateMMDDYYYY : DateMMMYYYY : End Enum
Public Enum DateGreaterFYear : DateNotAllow : DateAllow : End Enum
Public Enum TextFromGrid : NormalText : GridText : End Enum
Public Enum TextAlign : TextAlignLeft : TextAlignRight : End Enum
Public Enum TextEAlign : TextAlignLeft : End Enum
Public Enum TextCategoryType : CategoryBoth : Category1 : Category2 : End Enum
''' <summary>
''' Series kinds are numbered in this order, from AllSeries 0 and SalesSeries 1 upward.
''' </summary>
Public Enum TextSeriesType : AllSeries : SalesSeries : PurchaseSeries : SaleReturnSeries : PurchaseReturnSeries : SaleOrderSeries : PurchaseOrderSeries : SaleQuotationSeries : PurchaseQuotationSeries : PurchaseRequisitionSeries : IndentSeries : StockTransferSeries : StockJournalSeries : ProductionSeries : UnAssembleSeries : MaterialIssueToParty : MaterialRecvFromParty : InternalChallanIssueSeries : InternalChallanReceiptSeries : JobworkTransferSeries : WorkOrderSeries : OpenJobCardSeries : PackingListSeries : PStkVerificationSeries : GatePassInSeries : GatePassOutSeries : QCMaterialInSeries : QCMaterialOutSeries : ReceiptSeries : PaymentSeries : ContraSeries : JournalSeries : DebitNoteSeries : CreditNoteSeries : End Enum
Public Enum KPDateType : DateFinYear : DateAnyYear : DateCreateCompany : End Enum
Public Enum KPDateStyle : Roman : Nepali : End Enum
''' <summary>
''' Besides locked and unlocked, ModifyTrue is a third state, with value 2.
''' </summary>
Public Enum KPDateLocked : LockFalse : LockTrue : ModifyTrue : End Enum
Public Enum KPDateLoadType : DateText : End Enum
Public Enum KPDateFormat : DateDDMMYYYY : DateMMDDYYYY : DateMMMYYYY : DateYYYYMMDD : End Enum
Public Enum KPDateAlign : TextAlignLeft : End Enum
''' <summary>
''' The only member is 2, so an unset variable of either of these types holds 0, which names no
''' member.
''' </summary>
Public Enum TextEDecimalLen : Two = 2 : End Enum
Public Enum TextEDecimalLength : LenDecimal2 = 2 : End Enum
