' Fills the company feature settings form when it loads. It sizes and colours the form, gives each
' drop-down its choices and a default, then copies the current values from the GlobalConstant
' configuration structures (GST, TDS/TCS, accounts, inventory, general and default info) into the
' controls. Yes/No flags pass through MasterTrueFalse2YesNo, and numeric codes become captions
' either by list index or by a fixed ladder that maps each code to a caption. Database queries
' then lock options that existing masters or vouchers already use, and user-type and country rules
' lock or hide further fields. Order matters: defaults come before stored values, and the lock and
' country steps run last so they override earlier assignments.
Imports ADODB
Imports GALRAZO
Partial Public Class frmFeatureOption
    Inherits System.Windows.Forms.Form

#Region "Form Events"

    ''' <summary>
    ''' Runs once as the Load handler, before the user sees the form, so every control already shows
    ''' the stored configuration when the form appears. Everything happens in one pass with no
    ''' return value: list items are added first, then stored values select among them, then lock
    ''' states are applied. Reordering those blocks changes what the user sees, because many later
    ''' lines rely on items or texts set earlier in this same method.
    ''' </summary>
    Private Sub frmFeatureOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hands this form to the KpBackScreen1 control before any layout or colour work on its
        ' parts.
        KpBackScreen1.frm = Me

        ' Size follows CompInfo's screen size rather than a fixed value, so a ScreenHeight of 768
        ' gives a form height of 656 (768 - 112), and the width always equals ScreenWidth.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        ' Pins the backscreen control to the form's top-left corner so it lines up with the form
        ' as sized above.
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0


        ' Every tab page is given Default_Form_BackScreen explicitly; a tab page added later keeps
        ' its designer colour unless a matching line is added here.
        TabTDSTCS.BackColor = Default_Form_BackScreen
        TabAccounts.BackColor = Default_Form_BackScreen
        TabDefault.BackColor = Default_Form_BackScreen
        TabGeneral.BackColor = Default_Form_BackScreen
        TabPage1.BackColor = Default_Form_BackScreen
        TabAdvanceInvMod.BackColor = Default_Form_BackScreen
        TabERP.BackColor = Default_Form_BackScreen
        TabPage3.BackColor = Default_Form_BackScreen
        TabPage4.BackColor = Default_Form_BackScreen
        TabPage5.BackColor = Default_Form_BackScreen
        TabPage6.BackColor = Default_Form_BackScreen
        TabPage7.BackColor = Default_Form_BackScreen
        TabPage8.BackColor = Default_Form_BackScreen

        ' The header and footer group boxes share MENUHeaderFooterBackColor, while the background,
        ' the form itself and the left group box share MENUBackColor, so the two colour settings
        ' control distinct bands of the screen.
        KpBackScreen1.TopGrpBox.BackColor = MENUHeaderFooterBackColor
        KpBackScreen1.BottomGrp.BackColor = MENUHeaderFooterBackColor

        KpBackScreen1.BackGroundScreen.BackColor = MENUBackColor
        Me.BackColor = MENUBackColor
        KpBackScreen1.LeftGrpBox.BackColor = MENUBackColor


        ' Title shown in the backscreen header for this form.
        KpBackScreen1.lblTitle.Text = "Company Features"


        'balance sheet Upadtion
        txtBSheetStkUpdate.ListBox1.Items.Add("Ask Me")
        ' Choices for balance sheet stock updation. The stored code is mapped to these captions
        ' further down by comparing the code and assigning the caption text, not by list index.
        txtBSheetStkUpdate.ListBox1.Items.Add("GP Ratio")
        txtBSheetStkUpdate.ListBox1.Items.Add("Manually")
        txtBSheetStkUpdate.ListBox1.Items.Add("Stock Status-Item Wise")

        ' Starts on "Ask Me" in both the list and the visible text box; this stays the shown value
        ' when the stored BalanceSheetStkUpdation code matches none of the mapped codes below.
        txtBSheetStkUpdate.ListBox1.SelectedIndex = 0
        txtBSheetStkUpdate.TextBox1.Text = "Ask Me"


        ' Scheme type choices. SchemesType 0, 1 and 2 are later turned into these same three
        ' captions by text, so the strings here and in that mapping have to stay identical.
        txtSchemesType.ListBox1.Items.Add("Single Voucher Schemes")
        txtSchemesType.ListBox1.Items.Add("Target Based Schemes")
        txtSchemesType.ListBox1.Items.Add("Both Type of Schemes")


        ' Default scheme type, kept when the stored SchemesType is outside 0 to 2.
        txtSchemesType.ListBox1.SelectedIndex = 0
        txtSchemesType.TextBox1.Text = "Single Voucher Schemes"

        'Image Basis


        txtImageBasis.ListBox1.Items.Add("Name")
        ' Order matters for the item image basis: ItemImageBasis is later used directly as the
        ' list index, so 0 selects "Name" and 1 selects "Alias".
        txtImageBasis.ListBox1.Items.Add("Alias")
        txtImageBasis.ListBox1.SelectedIndex = 0
        txtImageBasis.TextBox1.Text = "Name"


        txtAccImageBasis.ListBox1.Items.Add("Name")
        ' Same two choices for accounts; AccImageBasis is also used as a raw index, so the order
        ' has to match the stored codes in the same way.
        txtAccImageBasis.ListBox1.Items.Add("Alias")
        txtAccImageBasis.ListBox1.SelectedIndex = 0
        txtAccImageBasis.TextBox1.Text = "Name"
        ' Purchase Price List
        'Multi Price use in Purchase
        txtPurcMultiPriceList.ListBox1.Items.Add("All")
        ' Purchase multi-price choices. PartyPurStructureID later selects among them by caption
        ' text, not by index.
        txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Wise")
        txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Group Wise")
        txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Wise")
        txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Group Wise")
        txtPurcMultiPriceList.ListBox1.SelectedIndex = 0
        ' Selects index 0 and also sets both texts to "All", so the control reads "All" whether
        ' the code reads ListBox1 or TextBox1; this is the value left in place when the stored
        ' structure code matches no mapped case.
        txtPurcMultiPriceList.ListBox1.Text = "All"
        txtPurcMultiPriceList.TextBox1.Text = "All"
        'Multi Price use in Sale
        txtSaleMultiPriceList.ListBox1.Items.Add("All")
        ' Sale multi-price choices, in the same order as the purchase list; PartySaleStructureID
        ' later picks among them by caption.
        txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Wise")
        txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Grp Wise")
        txtSaleMultiPriceList.ListBox1.Items.Add("Party Grp-Item Wise")
        txtSaleMultiPriceList.ListBox1.Items.Add("Party Grp-Item Grp Wise")
        txtSaleMultiPriceList.ListBox1.SelectedIndex = 0
        txtSaleMultiPriceList.ListBox1.Text = "All"
        txtSaleMultiPriceList.TextBox1.Text = "All"


        ' Sale discount structure choices. SaleDiscountStructure codes 0 to 4 are later mapped to
        ' these exact captions, so any change to a caption has to be made in both places.
        txtSaleDiscStruc.ListBox1.Items.Add("All")
        txtSaleDiscStruc.ListBox1.Items.Add("Party-Item Wise")
        txtSaleDiscStruc.ListBox1.Items.Add("Party-Item Grp Wise")
        txtSaleDiscStruc.ListBox1.Items.Add("Party Grp-Item Wise")
        txtSaleDiscStruc.ListBox1.Items.Add("Party Grp-Item Grp Wise")
        txtSaleDiscStruc.ListBox1.SelectedIndex = 0
        ' Default of "All" in both parts of the control, kept when the stored structure code is
        ' outside 0 to 4.
        txtSaleDiscStruc.ListBox1.Text = "All"
        txtSaleDiscStruc.TextBox1.Text = "All"


        ' Sale markup structure choices, built exactly like the discount list and mapped later
        ' from SaleMarkupStructure by caption.
        txtSaleMarkStruc.ListBox1.Items.Add("All")
        txtSaleMarkStruc.ListBox1.Items.Add("Party-Item Wise")
        txtSaleMarkStruc.ListBox1.Items.Add("Party-Item Grp Wise")
        txtSaleMarkStruc.ListBox1.Items.Add("Party Grp-Item Wise")
        txtSaleMarkStruc.ListBox1.Items.Add("Party Grp-Item Grp Wise")
        txtSaleMarkStruc.ListBox1.SelectedIndex = 0
        txtSaleMarkStruc.ListBox1.Text = "All"
        txtSaleMarkStruc.TextBox1.Text = "All"

        ' Purchase discount structure choices, mapped later from PurchaseDiscountStructure codes 0
        ' to 4.
        txtPurcDiscStruc.ListBox1.Items.Add("All")
        txtPurcDiscStruc.ListBox1.Items.Add("Party-Item Wise")
        txtPurcDiscStruc.ListBox1.Items.Add("Party-Item Grp Wise")
        txtPurcDiscStruc.ListBox1.Items.Add("Party Grp-Item Wise")
        txtPurcDiscStruc.ListBox1.Items.Add("Party Grp-Item Grp Wise")
        txtPurcDiscStruc.ListBox1.SelectedIndex = 0
        txtPurcDiscStruc.ListBox1.Text = "All"
        txtPurcDiscStruc.TextBox1.Text = "All"

        ' Purchase markup structure choices, mapped later from PurchaseMarkupStructure codes 0 to
        ' 4.
        txtPurcMarkStruc.ListBox1.Items.Add("All")
        txtPurcMarkStruc.ListBox1.Items.Add("Party-Item Wise")
        txtPurcMarkStruc.ListBox1.Items.Add("Party-Item Grp Wise")
        txtPurcMarkStruc.ListBox1.Items.Add("Party Grp-Item Wise")
        txtPurcMarkStruc.ListBox1.Items.Add("Party Grp-Item Grp Wise")
        txtPurcMarkStruc.ListBox1.SelectedIndex = 0
        txtPurcMarkStruc.ListBox1.Text = "All"
        txtPurcMarkStruc.TextBox1.Text = "All"


        ' Payee categories for TDS/TCS. The stored PayeeCatagory is a caption, not a code, and is
        ' matched against these strings by text, so changing any caption here makes a previously
        ' saved category no longer match.
        txtCompPayeeCategory.ListBox1.Items.Add("Domestic Company")
        txtCompPayeeCategory.ListBox1.Items.Add("Partnership Firm")
        txtCompPayeeCategory.ListBox1.Items.Add("Individual -Residents")
        txtCompPayeeCategory.ListBox1.Items.Add("Individual - Non Residents")
        txtCompPayeeCategory.ListBox1.Items.Add("Co-operative Society")
        txtCompPayeeCategory.ListBox1.Items.Add("Govt.Body")
        txtCompPayeeCategory.ListBox1.Items.Add("Foreign Company")
        txtCompPayeeCategory.ListBox1.Items.Add("Body of Individuals")
        txtCompPayeeCategory.ListBox1.Items.Add("Association of Persons")
        txtCompPayeeCategory.ListBox1.Items.Add("Hindu Undivided Family")
        txtCompPayeeCategory.ListBox1.Items.Add("Trust")
        txtCompPayeeCategory.ListBox1.Items.Add("Others")


        ' Default payee category, in force until the stored category text is applied further down.
        txtCompPayeeCategory.ListBox1.SelectedIndex = 0
        txtCompPayeeCategory.TextBox1.Text = "Domestic Company"

        'Stock Evalution Method

        txtStkValue.ListBox1.Items.Add("FIFO")
        ' Stock valuation methods. StkValueMethod is used directly as the index, so the stored
        ' codes run 0 = FIFO, 1 = Last Purchase, 2 = Last Sale, 3 = Weighted Average, 4 = Last
        ' Qty. In, 5 = Self Evaluation; inserting an item shifts every later code.
        txtStkValue.ListBox1.Items.Add("Last Purchase")
        txtStkValue.ListBox1.Items.Add("Last Sale")
        txtStkValue.ListBox1.Items.Add("Weighted Average")
        txtStkValue.ListBox1.Items.Add("Last Qty. In")
        txtStkValue.ListBox1.Items.Add("Self Evaluation")
        txtStkValue.ListBox1.SelectedIndex = 0
        txtStkValue.TextBox1.Text = "Weighted Average"

        ' Options for tagging sale/purchase accounts. TagSalePurAcc is a raw index into these
        ' four, so the stored value has to lie between 0 and 3.
        txtSalePurTag.ListBox1.Items.Add("Sale/Purc Type")
        txtSalePurTag.ListBox1.Items.Add("Item")
        txtSalePurTag.ListBox1.Items.Add("Item Group")
        txtSalePurTag.ListBox1.Items.Add("Material Centre")
        txtSalePurTag.ListBox1.SelectedIndex = 0
        txtSalePurTag.TextBox1.Text = "Sale/Purc Type"

        ' Options for tagging stock accounts. The stored TagStkAccWith code is 1-based and is
        ' matched by caption further down: code 1 gives "Item Group" at index 0, code 3 gives "Tax
        ' Category" at index 2.
        txtStkAccTag.ListBox1.Items.Add("Item Group")
        txtStkAccTag.ListBox1.Items.Add("Material Centre")
        txtStkAccTag.ListBox1.Items.Add("Tax Category")
        txtStkAccTag.ListBox1.SelectedIndex = 2
        txtStkAccTag.TextBox1.Text = "Material Centre"

        ' Handling of exported files when a company is closed.
        ' MaintainDeleteExportFileOnCloseCompany later indexes this list directly: 0 Never, 1 Ask
        ' before Deletion, 2 Delete Automatically.
        KpListExportedFile.ListBox1.Items.Add("Never")
        KpListExportedFile.ListBox1.Items.Add("Ask before Deletion")
        KpListExportedFile.ListBox1.Items.Add("Delete Automatically")

        KpListExportedFile.ListBox1.SelectedIndex = 0
        KpListExportedFile.TextBox1.Text = "Never"

        ' Intelligent search levels for master lists, indexed directly by
        ' MaintainIntelligentSearchMasterList, with 0 = Not Require, 1 = Moderate and 2 = High.
        KpListIntelligentSearch.ListBox1.Items.Add("Not Require")
        KpListIntelligentSearch.ListBox1.Items.Add("Moderate")
        KpListIntelligentSearch.ListBox1.Items.Add("High")
        KpListIntelligentSearch.ListBox1.SelectedIndex = 0
        KpListIntelligentSearch.TextBox1.Text = "Not Require"

        'Currency Format
        txtCurrFormat.ListBox1.Items.Add("99,99,99,99,99,99,999.99")
        ' Currency grouping patterns: the first groups digits in twos above the thousands, the
        ' second in threes. The stored FormatCurrency is compared with the CurrencyFormat_
        ' constants rather than used as an index.
        txtCurrFormat.ListBox1.Items.Add("999,999,999,999,999.99")
        txtCurrFormat.TextBox1.Text = "99,99,99,99,99,99,999.99"
        txtCurrFormat.ListBox1.SelectedIndex = 0

        ' Time format captions. The stored TimeFormat is compared with TimeFormat_12Hours, and any
        ' other value shows "24 Hours".
        txtTimeFormat.ListBox1.Items.Add("12 Hours")
        txtTimeFormat.ListBox1.Items.Add("24 Hours")
        txtTimeFormat.TextBox1.Text = "12 Hours"
        txtTimeFormat.ListBox1.SelectedIndex = 0

        ' Date order captions. Only DateFormat_DDMMYYYY shows "DD/MM/YYYY"; any other stored value
        ' shows "MM/DD/YYYY".
        txtDateFormat.ListBox1.Items.Add("DD/MM/YYYY")
        txtDateFormat.ListBox1.Items.Add("MM/DD/YYYY")
        txtDateFormat.TextBox1.Text = "DD/MM/YYYY"
        txtDateFormat.ListBox1.SelectedIndex = 0

        ' Date separator captions. Three constants are checked later; a stored value matching none
        ' of them leaves "-" from this default.
        txtDateSeparator.ListBox1.Items.Add("-")
        txtDateSeparator.ListBox1.Items.Add("/")
        txtDateSeparator.ListBox1.Items.Add(".")
        txtDateSeparator.TextBox1.Text = "-"
        txtDateSeparator.ListBox1.SelectedIndex = 0

        ' Normal or IRD mode. IRD_Normal is later used as the index (0 = Normal, 1 = IRD), and the
        ' value 1 also locks three audit-related fields.
        txtIRDNorm.ListBox1.Items.Add("Normal")
        txtIRDNorm.ListBox1.Items.Add("IRD")
        txtIRDNorm.TextBox1.Text = "Normal"
        txtIRDNorm.ListBox1.SelectedIndex = 0

        ' Tax regime list. The text first comes from CompanyInfoIxdatix.GSTType, may be replaced
        ' from the ConfGSTVij code below, and is forced to "VAT" by the country rule at the end of
        ' the method.
        txtGSType.ListBox1.Items.Add("GST")
        txtGSType.ListBox1.Items.Add("VAT")
        txtGSType.ListBox1.Text = CompanyInfoIxdatix.GSTType
        txtGSType.TextBox1.Text = CompanyInfoIxdatix.GSTType

        ' Dealer types. Only the text box is filled here; it is overwritten from TypeofDealer a
        ' few lines below.
        txtDealer.ListBox1.Items.Add("Regular")
        txtDealer.ListBox1.Items.Add("Composition")
        txtDealer.TextBox1.Text = CompanyInfoIxdatix.TypeDealer

        ' GST flags are shown as Y/N text converted from the stored booleans; the captions for
        ' cess and additional cess are copied verbatim.
        txtEnableGST.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGSTVij.EnableGST)
        txtEnableCess.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGSTVij.EnableCess)
        txtEnableAddCess.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGSTVij.EnableAddCess)
        txtGSTIN.TextBox1.Text = GlobalConstant.ConfGSTVij.GSTIN
        txtCessCaption.TextBox1.Text = GlobalConstant.ConfGSTVij.CessCaption
        txtACessCaption.TextBox1.Text = GlobalConstant.ConfGSTVij.AddCessCaption

        txtEnableGST.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGSTVij.EnableGST)
        txtEnableCess.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGSTVij.EnableCess)
        txtEnableAddCess.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGSTVij.EnableAddCess)
        txtGSTIN.TextBox1.Text = GlobalConstant.ConfGSTVij.GSTIN
        txtTIN.TextBox1.Text = GlobalConstant.ConfGSTVij.TIN

        ' Falls back to the company record when the configured GSTIN or TIN is empty or only
        ' blanks: for "   ", Trim gives "" and Len gives 0, so CompanyInfoIxdatix.GSTIN (or .TIN)
        ' is shown instead.
        If Len(Trim(txtGSTIN.TextBox1.Text)) = 0 Then txtGSTIN.TextBox1.Text = CompanyInfoIxdatix.GSTIN
        If Len(Trim(txtTIN.TextBox1.Text)) = 0 Then txtTIN.TextBox1.Text = CompanyInfoIxdatix.TIN
        txtCessCaption.TextBox1.Text = GlobalConstant.ConfGSTVij.CessCaption
        txtACessCaption.TextBox1.Text = GlobalConstant.ConfGSTVij.AddCessCaption


        ' Code 0 shows GST and code 1 shows VAT in both parts of the control; any other code keeps
        ' the text taken from CompanyInfoIxdatix.GSTType above.
        If GlobalConstant.ConfGSTVij.GSTType = 0 Then
            txtGSType.ListBox1.Text = "GST"
            txtGSType.TextBox1.Text = "GST"
        ElseIf GlobalConstant.ConfGSTVij.GSTType = 1 Then
            txtGSType.ListBox1.Text = "VAT"
            txtGSType.TextBox1.Text = "VAT"
        End If
        ' Only 0 means Regular; every other stored value, not just 1, shows Composition.
        If GlobalConstant.ConfGSTVij.TypeofDealer = 0 Then
            txtDealer.TextBox1.Text = "Regular"
        Else
            txtDealer.TextBox1.Text = "Composition"
        End If

        ' Y/N flags for removal date, e-way bill, e-invoice and B2C QR code, taken from
        ' ConfGSTVij.
        txtEnableInvRemovalDate.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGSTVij.EnableInvRemovalDate)
        txtEnableEwaybill.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGSTVij.EnableEwayBill)
        txtEnableEInvoice.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGSTVij.EnableEInvoice)
        txtEnableB2CQRCode.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGSTVij.EnableB2CQRCode)

        txtReturnFillFeq.ListBox1.Items.Add("Monthly")
        txtReturnFillFeq.ListBox1.Items.Add("Quarterly")
        ' ReturnFillingFeq is the list index, so 0 selects Monthly and 1 Quarterly; the text box
        ' then copies whatever the list now shows, keeping both parts in step.
        txtReturnFillFeq.ListBox1.SelectedIndex = GlobalConstant.ConfGSTVij.ReturnFillingFeq
        txtReturnFillFeq.TextBox1.Text = txtReturnFillFeq.ListBox1.Text


        ' Val reads the leading numeric part of the stored value and CStr turns it back to text,
        ' so "4" shows 4, "6abc" shows 6, and an empty or non-numeric value shows 0.
        txtMinDigitHsnNo.TextBox1.Text = CStr(Val(GlobalConstant.ConfGSTVij.MinDigitHSNNo))

        ' These first put the raw state codes in place; both are replaced at 278 and 279 by the
        ' result of C_MS.MasterCode2Name for the same codes.
        txtCompState.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.State
        txtResPerState.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_State
        ' TDS/TCS switches shown as Y/N; RoundOffDutyAmt is the value behind the duty-amount
        ' field.
        txtEnableTDS.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfTDSTCSVij.EnableTDS)
        txtEnableTCS.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfTDSTCSVij.EnableTCS)
        txtEnableTDSDutyAmt.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfTDSTCSVij.RoundOffDutyAmt)
        txtEnableTDSTCSAmt.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfTDSTCSVij.EnableTDS_TCS_Amt)

        ' Replaces the state texts set a few lines above with the result of C_MS.MasterCode2Name
        ' for the stored codes.
        txtResPerState.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_State)
        txtCompState.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfTDSTCSVij.State)

        ' Selects the payee category by its stored caption and then copies the list text into the
        ' box, so the box shows exactly what the list holds after the selection attempt.
        txtCompPayeeCategory.ListBox1.Text = GlobalConstant.ConfTDSTCSVij.PayeeCatagory
        txtCompPayeeCategory.TextBox1.Text = txtCompPayeeCategory.ListBox1.Text


        txtTDSCaption.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.TDSCaption
        ' A blank or whitespace-only caption falls back to "TDS" so the field is never shown
        ' empty.
        If Len(Trim(txtTDSCaption.TextBox1.Text)) = 0 Then txtTDSCaption.TextBox1.Text = "TDS"

        ' TAN number, circle and the company's TDS address and contact fields are copied verbatim;
        ' nothing here checks their format or length.
        txtCompTANNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.TDSTANNo
        txtCompTDSCircle.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.TDSCircle

        txtCompFlatNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.FlatNo
        txtCompBuilding.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.PremisesBuilding
        txtCompLane.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.Road
        txtCompLocation.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.AreaLocation
        txtCompDistrict.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.TownCityDistrict
        txtCompPincode.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.Pincode

        txtCompSTDCode.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.STDCode
        txtCompAltSTDCode.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.AltSTDCode
        txtCompTelNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.TelNo
        txtCompAltTelNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.AltTelNo

        txtCompEmail.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.Email
        txtCompAltEmail.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.AltEmail
        txtCompMobNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.MobNo
        txtCompAltMobNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.AltMobNo


        ' Details of the responsible person are copied verbatim from ConfTDSTCSVij, in the same
        ' layout as the company's address and contact block above.
        txtResPerName.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Name
        txtResPerSOWODO.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_SoWoDo
        txtResPerDesignation.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Designation
        txtResPerPANNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_PANNo

        txtResPerFlatNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_FlatNo
        txtResPerBuilding.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_PremisesBuilding
        txtResPerLane.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Road
        txtResPerLocation.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AreaLocation
        txtResPerDistrict.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_TownCityDistrict
        txtResPerPincode.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Pincode


        txtResPerSTDCode.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_STDCode
        txtResPerAltSTDCode.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltSTDCode
        txtResPerTelNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_TelNo
        txtResPerAltTelNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltTelNo

        txtResPerEmail.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Email
        txtResPerAltEmail.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltEmail
        txtResPerMobNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_MobNo
        txtResPerAltMobNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltMobNo

        txtResPerEmail.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_Email
        txtResPerAltEmail.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltEmail
        txtResPerMobNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_MobNo
        txtResPerAltMobNo.TextBox1.Text = GlobalConstant.ConfTDSTCSVij.ResponsiblePerson_AltMobNo

        'size  1
        txtItemSizeSelect.ListBox1.Items.Add("Not Required")
        txtItemSizeSelect.ListBox1.Items.Add("Item Add. Field")
        txtItemSizeSelect.ListBox1.Items.Add("Item Desc. Field")
        txtItemSizeSelect.ListBox1.Items.Add("Both Field")
        txtItemSizeSelect.TextBox1.Text = "Not Required"


        ' Accounting feature switches from ConfAcctVij, each shown as Y/N text.
        txtEnableBillByBill.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.BillByBill)
        txtEnableCreditLimit.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.CreditLimit)
        txtEnableAccIntrestRate.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.AccWiseIntrestRate)
        txtEnableCostCentre.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.CostCentres)
        txtEnableBankRecon.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.BankReconcilation)
        txtEnablePostDateChque.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.PostDated)
        txtEnableAccCurrBalance.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.AccountCurrentBalance)
        txtEnableTillVchDate.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.AccountCurrentBalanceTillDate)
        'Balance Sheet Updation

        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 0 Then txtBSheetStkUpdate.TextBox1.Text = "Ask Me"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 1 Then txtBSheetStkUpdate.TextBox1.Text = "GP Ratio"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 2 Then txtBSheetStkUpdate.TextBox1.Text = "Manually"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 3 Then txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Item Wise"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 4 Then txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Parameter wise"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 5 Then txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Batch Wise"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 6 Then txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Serial No Wise"

        ' The same ladder again for the list part, so list and box show the same caption for codes
        ' 0 to 6.
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 0 Then txtBSheetStkUpdate.ListBox1.Text = "Ask Me"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 1 Then txtBSheetStkUpdate.ListBox1.Text = "GP Ratio"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 2 Then txtBSheetStkUpdate.ListBox1.Text = "Manually"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 3 Then txtBSheetStkUpdate.ListBox1.Text = "Stock Status-Item Wise"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 4 Then txtBSheetStkUpdate.ListBox1.Text = "Stock Status-Parameter wise"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 5 Then txtBSheetStkUpdate.ListBox1.Text = "Stock Status-Batch Wise"
        If GlobalConstant.ConfAcctVij.BalanceSheetStkUpdation = 6 Then txtBSheetStkUpdate.ListBox1.Text = "Stock Status-Serial No Wise"



        ' More accounting switches, including the multi-currency flag whose detail values are read
        ' next.
        txtEnableLedgerRec.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.LedgerReconciliation)
        txtEnableChequePrint.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.ChequePrinting)
        txtEnableSalesMan.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.SalesManBroker)
        txtEnableBudgets.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.Budgets)
        txtEnableCompActDepr.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.CompanyActDeprecition)
        txtEnableMultiCurr.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.MultiCurrency)

        ' The multi-currency decimal places and conversion factor are held in the tmp fields
        ' rather than shown in a control on this tab.
        tmpCurrDecimal = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyDecimal
        tmpCurrConversionFactor = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyConversionFactor

        txtEnableAccDiscRate.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.AccWiseDiscRate)

        ' The import/export code from the multi-currency details is kept in tmpImpExpCode
        ' alongside the two values above.
        tmpImpExpCode = GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.ImpExportCode

        txtEnableAccCate.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.AccountAddCategory)
        txtEnableAccImg.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.EnableAccImage)
        txtAccImgFloder.TextBox1.Text = GlobalConstant.ConfAcctVij.ImgAccFolder
        txtEnableMultiContacts.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.EnableMultiContacts)
        txtEnableTillVchDate.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.AccountCurrentBalanceTillDate)
        txtEnableCrBalUnderCrGrp.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.CreditBalUnderCrGrp)
        txtEnableDrBalUnderDrGrp.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.DebitBalUnderDrGrp)
        ' AccImageBasis is used as a raw index (0 Name, 1 Alias), and the box then copies the list
        ' text.
        txtAccImageBasis.ListBox1.SelectedIndex = GlobalConstant.ConfAcctVij.AccImageBasis
        txtAccImageBasis.TextBox1.Text = txtAccImageBasis.ListBox1.Text
        txtEnableSelnoviaSettNonAccVch.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.EnableSettlementNonAccVch)
        txtEnableBirthAnniversary.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.MaintainBirthAnniversary)

        EnableAccAlias.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.EnableAutoAlias)
        txtEnableFSSAINo.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.EnableFSSAILicNo)
        txtCompanyFSSAINo.TextBox1.Text = GlobalConstant.ConfAcctVij.CompanyFSSAILicNo
        ' The GP percentage is shown through KPCurrencyFormat with 2 as its second argument rather
        ' than as the raw number.
        txtGPPercent.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfAcctVij.GPPercent, 2)
        ' Resizes both multi-price line name arrays to indices 0 to 25 (26 slots), keeping the
        ' entries already present, so later code can address any of the 26 positions; an array
        ' that was longer is cut back to 26.
        ReDim Preserve GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(0 To 25)
        ReDim Preserve GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(0 To 25)
        ' Inventory feature switches from ConfInventoryVij, each shown as Y/N text.
        txtEnableAccPureInv.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.AccountingPureInventoryVch)
        txtEnableAddExpVchWise.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.AllocateAdditionalExpensesVchWise)
        txtEnableAllowPurRet.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.AllowPurcRetInPurVch)
        txtEnableAllowSRet.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.AllowSaleRetInSalesVch)
        txtEnablePendingMIRec.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.CarryPendingMI_RecToNextFY)
        txtEnableSeparateBillQty.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.MaintainSeparateBillQty)
        txtEnableDateWiseItmPricing.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableDateWiseItemPricing)

        txtEnableFreeQty.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch)
        txtEnableIndent.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableIndent)
        txtEnableJobWork.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableJobWork)
        txtEnableManufacture.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableManufactureFeatures)
        txtEnableMultiGodown.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableMultiGodown)
        txtEnableDiscount.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount)
        txtEnableMarkup.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup)
        ' These two settings are numbers rather than flags, so they are converted to text with
        ' CType instead of passing through MasterTrueFalse2YesNo.
        txtShowNumberSale.TextBox1.Text = CType(GlobalConstant.ConfInventoryVij.ShowLastSaleNumberLastVch, String)
        txtShowNumberPurchase.TextBox1.Text = CType(GlobalConstant.ConfInventoryVij.ShowLastPurchNumberLastVch, String)
        txtEnablePartyWise.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnablePartywiseItems)
        txtEnablePurPlanning.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnablePurchasePlanning)
        txtEnableSalePurChallan.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableSalePurChallan)
        txtEnableQuotation.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation)
        txtEnableSOProcess.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableSalePurOrder)
        txtEnableShowLastTransSale.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringSale)
        txtEnableMaintainDrugLic.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.MaintainDrugLicence)
        txtEnableMRPWise.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.MRPWiseDetails)
        ' This Y/N text is read again when the work-order "based on" list is built, so it has to
        ' be filled before that list is built below.
        txtEnableParameter.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.ParameterDetails)
        txtEnableStkUpdDual.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.SeparateStkUpdationInDualVch)
        txtEnableSepStkValuation.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.SeparateStkValuationMethodForItems)
        txtEnableSerialNoWise.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.SerialNoWiseDetails)
        txtEnableItmCurrBalVch.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry)
        txtEnableShowLastTransPurchase.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.ShowLastTransactionDuringPurchase)
        txtEnableSkipItmPriceMod.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.SkipItemDefaultPriceVchModification)
        txtEnableMaintanMCWiseStock.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.MaintainMCWiseStockValuation)

        ' StkValueMethod indexes the valuation list directly; for example 3 selects "Weighted
        ' Average", and the box then copies that text.
        txtStkValue.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.StkValueMethod
        txtStkValue.TextBox1.Text = txtStkValue.ListBox1.Text

        ' TagSalePurAcc indexes the tag list directly, for example 2 selects "Item Group".
        txtSalePurTag.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.TagSalePurAcc
        txtSalePurTag.TextBox1.Text = txtSalePurTag.ListBox1.Text


        ' The stock account tag is chosen by caption from a 1-based code; 0 or any value above 3
        ' matches no branch and leaves the defaults set when the list was filled.
        If 1 = GlobalConstant.ConfInventoryVij.TagStkAccWith Then
            txtStkAccTag.TextBox1.Text = "Item Group"
            txtStkAccTag.ListBox1.Text = "Item Group"

        ElseIf 2 = GlobalConstant.ConfInventoryVij.TagStkAccWith Then
            txtStkAccTag.TextBox1.Text = "Material Centre"
            txtStkAccTag.ListBox1.Text = "Material Centre"

        ElseIf 3 = GlobalConstant.ConfInventoryVij.TagStkAccWith Then
            txtStkAccTag.TextBox1.Text = "Tax Category"
            txtStkAccTag.ListBox1.Text = "Tax Category"
        End If

        ' Item category, conversion factor and image settings, with the image folder copied as a
        ' path.
        txtEnableItemCat.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.ItemAddCategory)
        txtEnableHideConFactor.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.HideConFactor)
        txtEnableItmImg.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableItmImage)
        txtEnableItmVchImg.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableItmVchImage)
        txtItmImgFloder.TextBox1.Text = GlobalConstant.ConfInventoryVij.ImgItmFolder
        ' Decimal places for quantity, alternate quantity and sub-unit are shown as plain numbers
        ' through CStr.
        txtQtyDecimal.TextBox1.Text = CStr(GlobalConstant.ConfInventoryVij.QtyDecimal)
        txtItmWiseDiscDecimalPlace.TextBox1.Text = CStr(GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        txtEnableAltUnit.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.AltUnit)
        txtAltQtyCon.TextBox1.Text = CStr(GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        txtEnableSubUnit.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.SubUnit)
        txtSubQtyDecimal.TextBox1.Text = CStr(GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ' ItemImageBasis indexes the item image list directly (0 Name, 1 Alias), and the box
        ' copies the list text.
        txtImageBasis.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.ItemImageBasis
        txtImageBasis.TextBox1.Text = txtImageBasis.ListBox1.Text


        ' Purchase-side quotation, order and challan switches; further down, the vouchers already
        ' entered decide which of these may still be changed.
        txtEnablePurchaseQuotation.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnablePurcQuotation)
        txtEnablePOProcess.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnablePurcOrder)
        txtEnablePurChallan.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnablePurcChallan)
        txtEnableJobWorkOutSide.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableJobWorkOutSite)
        txtEnableCalSaleFromPurchPrice.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice)


        ' Further inventory switches, including the gate pass and internal challan systems that
        ' are locked below when matching vouchers exist.
        txtEnableStockJournalEntry.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableStockJournalEntryInSaleVch)
        txtEnableItemWisePenDel.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableItemWisePendingRefReturnMaterial)
        txtEnableItemWisePenMRN.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableItemWisePendingRefReceiptNote)
        txtEnablePackingList.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnablePackingList)
        txtEnableQtySystem.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableQtySystem)
        txtEnableGatePassSystem.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableGatePassSystem)
        txtEnableInternalChalanSystem.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem)
        txtEnableShowBalTillVchDate.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.ShowInvBalTillVchDate)
        ' Price and discount decimal places are shown as plain numbers.
        txtPriceDecimalPlace.TextBox1.Text = CStr(GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        txtItmWiseDiscDecimalPlace.TextBox1.Text = CStr(GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
        txtEnableBatchWise.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableBatch)
        EnableItmAlias.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableAutoAlias)
        txtEnableNotional.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableNotional)
        txtEnableBundle.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableBundle)
        txtEnableBin.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableBin)
        txtEnableAllocateAddExpense.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.AllocateAddExpenseCost)
        txtEnableAddCostFactor.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.AllocateCostFactors)
        txtEnableSaleprice.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.SalePriceMode_UpdatePrice)
        txtEnablePurPrice.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.PurPriceMode_UpdatePrice)
        ' The automatic stock journal series is stored as a code and shown as the result of
        ' C_MS.MasterCode2Name for that code.
        txtStkJournalSeries.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfInventoryVij.AutoStkJournalSeries)
        TxtEnableCLP.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableCustLoyalityPoint)

        ' Clears the list before filling it, so reloading the form does not pile up duplicate
        ' entries; its contents depend on the parameter settings.
        txtBaseOn.ListBox1.Items.Clear()
        txtBaseOn.ListBox1.Items.Add("Vch No")
        txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias")
        ' Parameter entries are offered only when the parameter feature shows "Y" in the text set
        ' earlier in this method.
        If txtEnableParameter.TextBox1.Text = "Y" Then


            ' NumberofParameter decides how many parameter entries appear: for 3 it adds "Item
            ' Alias + Param 1" to "Param 3" and then "Param 1 + Param 2" and "Param 1 + Param 3",
            ' five items in all. A value outside 1 to 5 adds none.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 1")

            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 1")
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 2")
                txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 2")

            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 1")
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 2")
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 3")
                txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 2")
                txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 3")

            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 1")
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 2")
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 3")
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 4")
                txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 2")
                txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 3")
                txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 4")

            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 1")
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 2")
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 3")
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 4")
                txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 5")
                txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 2")
                txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 3")
                txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 4")
                txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 5")
            End If
            ' LotNo is offered only when parameters are on and lot numbers are maintained, since
            ' this check sits inside the parameter branch.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then
                txtBaseOn.ListBox1.Items.Add("LotNo")
            End If
        End If

        ' These two choices are added in every case and always come last in the list.
        txtBaseOn.ListBox1.Items.Add("Auto Random")
        txtBaseOn.ListBox1.Items.Add("Auto Continues")
        ' Shows whether the item tracking number is displayed for work orders.
        txtItemTrackingNo.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo)

        ' BasedOn codes are fixed numbers mapped to captions, not list positions. With two
        ' parameters, code 7 gives "Vch No + Param 1 + Param 2", which sits at index 4 of the list
        ' built above.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 0 Then txtBaseOn.ListBox1.Text = "Vch No"

        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 1 Then txtBaseOn.ListBox1.Text = "Vch No + Item Alias"

        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 2 Then txtBaseOn.ListBox1.Text = "Vch No + Item Alias + Param 1"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 3 Then txtBaseOn.ListBox1.Text = "Vch No + Item Alias + Param 2"


        ' Codes 4 to 6 name parameters 3 to 5, which the list offers only when that many
        ' parameters are configured.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 4 Then txtBaseOn.ListBox1.Text = "Vch No + Item Alias + Param 3"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 5 Then txtBaseOn.ListBox1.Text = "Vch No + Item Alias + Param 4"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 6 Then txtBaseOn.ListBox1.Text = "Vch No + Item Alias + Param 5"


        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 7 Then txtBaseOn.ListBox1.Text = "Vch No + Param 1 + Param 2"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 8 Then txtBaseOn.ListBox1.Text = "Vch No + Param 1 + Param 3"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 9 Then txtBaseOn.ListBox1.Text = "Vch No + Param 1 + Param 4"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 10 Then txtBaseOn.ListBox1.Text = "Vch No + Param 1 + Param 5"

        ' Codes 11 to 13 map to LotNo, Auto Random and Auto Continues, whichever position those
        ' items hold in the list.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 11 Then txtBaseOn.ListBox1.Text = "LotNo"

        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 12 Then txtBaseOn.ListBox1.Text = "Auto Random"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 13 Then txtBaseOn.ListBox1.Text = "Auto Continues"

        ' The same code ladder again for the visible text box, so it shows the same caption as the
        ' list for codes 0 to 13.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 0 Then txtBaseOn.TextBox1.Text = "Vch No"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 1 Then txtBaseOn.TextBox1.Text = "Vch No + Item Alias"


        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 2 Then txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 1"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 3 Then txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 2"


        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 4 Then txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 3"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 5 Then txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 4"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 6 Then txtBaseOn.TextBox1.Text = "Vch No + Item Alias + Param 5"


        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 7 Then txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 2"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 8 Then txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 3"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 9 Then txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 4"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 10 Then txtBaseOn.TextBox1.Text = "Vch No + Param 1 + Param 5"


        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 11 Then txtBaseOn.TextBox1.Text = "LotNo"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 12 Then txtBaseOn.TextBox1.Text = "Auto Random"
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 13 Then txtBaseOn.TextBox1.Text = "Auto Continues"

        ' Sale multi-price structure code to caption for the box; codes 0 to 6 are handled, and
        ' any other code keeps "All" from the default.
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 0 Then txtSaleMultiPriceList.TextBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 1 Then txtSaleMultiPriceList.TextBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 2 Then txtSaleMultiPriceList.TextBox1.Text = "Party-Item Group Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 3 Then txtSaleMultiPriceList.TextBox1.Text = "Party Group-Item Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 4 Then txtSaleMultiPriceList.TextBox1.Text = "Party Group-Item Group Wise"

        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 5 Then txtSaleMultiPriceList.TextBox1.Text = "Party-Item Parameter Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 6 Then txtSaleMultiPriceList.TextBox1.Text = "Party Group-Item Parameter  Wise"


        ' The same mapping applied to the list part of the sale multi-price control.
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 0 Then txtSaleMultiPriceList.ListBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 1 Then txtSaleMultiPriceList.ListBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 2 Then txtSaleMultiPriceList.ListBox1.Text = "Party-Item Group Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 3 Then txtSaleMultiPriceList.ListBox1.Text = "Party Group-Item Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 4 Then txtSaleMultiPriceList.ListBox1.Text = "Party Group-Item Group Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 5 Then txtSaleMultiPriceList.ListBox1.Text = "Party-Item Parameter Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartySaleStructureID = 6 Then txtSaleMultiPriceList.ListBox1.Text = "Party Group-Item Parameter  Wise"

        ' Purchase multi-price structure code to caption, first for the box and then for the list,
        ' with the same seven codes as the sale side.
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 0 Then txtPurcMultiPriceList.TextBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 1 Then txtPurcMultiPriceList.TextBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 2 Then txtPurcMultiPriceList.TextBox1.Text = "Party-Item Group Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 3 Then txtPurcMultiPriceList.TextBox1.Text = "Party Group-Item Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 4 Then txtPurcMultiPriceList.TextBox1.Text = "Party Group-Item Group Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 5 Then txtPurcMultiPriceList.TextBox1.Text = "Party-Item Parameter Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 6 Then txtPurcMultiPriceList.TextBox1.Text = "Party Group-Item Parameter  Wise"

        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 0 Then txtPurcMultiPriceList.ListBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 1 Then txtPurcMultiPriceList.ListBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 2 Then txtPurcMultiPriceList.ListBox1.Text = "Party-Item Group Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 3 Then txtPurcMultiPriceList.ListBox1.Text = "Party Group-Item Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 4 Then txtPurcMultiPriceList.ListBox1.Text = "Party Group-Item Group Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 5 Then txtPurcMultiPriceList.ListBox1.Text = "Party-Item Parameter Wise"
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PartyPurStructureID = 6 Then txtPurcMultiPriceList.ListBox1.Text = "Party Group-Item Parameter  Wise"
        ' Switches that turn the four discount and markup structures on or off; the structure
        ' codes below pick which breakdown each one uses.
        txtEnableSaleDiscStruc.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableSaleDiscountStructure)
        txtEnablePurcDiscStruc.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnablePurchaseDiscountStructure)
        txtEnableSaleMarkStruc.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableSaleMarkupStructure)
        txtEnablePurcMarkStruc.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnablePurchaseMarkupStructure)
        ' SaleDiscountStructure codes 0 to 4 map to the five captions in list order; other codes
        ' keep "All".
        If GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 0 Then txtSaleDiscStruc.TextBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 1 Then txtSaleDiscStruc.TextBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 2 Then txtSaleDiscStruc.TextBox1.Text = "Party-Item Grp Wise"
        If GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 3 Then txtSaleDiscStruc.TextBox1.Text = "Party Grp-Item Wise"
        If GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 4 Then txtSaleDiscStruc.TextBox1.Text = "Party Grp-Item Grp Wise"
        If GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 0 Then txtSaleDiscStruc.ListBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 1 Then txtSaleDiscStruc.ListBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 2 Then txtSaleDiscStruc.ListBox1.Text = "Party-Item Grp Wise"
        If GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 3 Then txtSaleDiscStruc.ListBox1.Text = "Party Grp-Item Wise"
        If GlobalConstant.ConfInventoryVij.SaleDiscountStructure = 4 Then txtSaleDiscStruc.ListBox1.Text = "Party Grp-Item Grp Wise"

        ' PurchaseDiscountStructure uses the same five captions and the same fallback to "All".
        If GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 0 Then txtPurcDiscStruc.TextBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 1 Then txtPurcDiscStruc.TextBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 2 Then txtPurcDiscStruc.TextBox1.Text = "Party-Item Grp Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 3 Then txtPurcDiscStruc.TextBox1.Text = "Party Grp-Item Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 4 Then txtPurcDiscStruc.TextBox1.Text = "Party Grp-Item Grp Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 0 Then txtPurcDiscStruc.ListBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 1 Then txtPurcDiscStruc.ListBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 2 Then txtPurcDiscStruc.ListBox1.Text = "Party-Item Grp Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 3 Then txtPurcDiscStruc.ListBox1.Text = "Party Grp-Item Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseDiscountStructure = 4 Then txtPurcDiscStruc.ListBox1.Text = "Party Grp-Item Grp Wise"

        ' SaleMarkupStructure is mapped the same way, first to the box and then to the list.
        If GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 0 Then txtSaleMarkStruc.TextBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 1 Then txtSaleMarkStruc.TextBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 2 Then txtSaleMarkStruc.TextBox1.Text = "Party-Item Grp Wise"
        If GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 3 Then txtSaleMarkStruc.TextBox1.Text = "Party Grp-Item Wise"
        If GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 4 Then txtSaleMarkStruc.TextBox1.Text = "Party Grp-Item Grp Wise"

        If GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 0 Then txtSaleMarkStruc.ListBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 1 Then txtSaleMarkStruc.ListBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 2 Then txtSaleMarkStruc.ListBox1.Text = "Party-Item Grp Wise"
        If GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 3 Then txtSaleMarkStruc.ListBox1.Text = "Party Grp-Item Wise"
        If GlobalConstant.ConfInventoryVij.SaleMarkupStructure = 4 Then txtSaleMarkStruc.ListBox1.Text = "Party Grp-Item Grp Wise"

        ' PurchaseMarkupStructure completes the four structure mappings.
        If GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 0 Then txtPurcMarkStruc.TextBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 1 Then txtPurcMarkStruc.TextBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 2 Then txtPurcMarkStruc.TextBox1.Text = "Party-Item Grp Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 3 Then txtPurcMarkStruc.TextBox1.Text = "Party Grp-Item Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 4 Then txtPurcMarkStruc.TextBox1.Text = "Party Grp-Item Grp Wise"

        If GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 0 Then txtPurcMarkStruc.ListBox1.Text = "All"
        If GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 1 Then txtPurcMarkStruc.ListBox1.Text = "Party-Item Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 2 Then txtPurcMarkStruc.ListBox1.Text = "Party-Item Grp Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 3 Then txtPurcMarkStruc.ListBox1.Text = "Party Grp-Item Wise"
        If GlobalConstant.ConfInventoryVij.PurchaseMarkupStructure = 4 Then txtPurcMarkStruc.ListBox1.Text = "Party Grp-Item Grp Wise"

        ' Each price mode flag sets one check control directly; five modes for sale and five for
        ' purchase, with no rule here tying them to one another.
        SaleModePriceDefMaster.Checked = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_DefItemMaster
        SaleSamePricePartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_SamePartySameItem
        SaleAnyPricePartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_AnyPartySameItem
        SalePartyPriceItemWise.Checked = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_PartyItemWise
        SalePriceMultpleList.Checked = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList

        PurModePriceDefMaster.Checked = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_DefItemMaster
        PurSamePricePartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_SamePartySameItem
        PurAnyPricePartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_AnyPartySameItem
        PurPartyPriceItemWise.Checked = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_PartyItemWise
        PurPriceMultpleList.Checked = GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList


        ' Markup modes have four flags per side; unlike price modes, there is no multiple list
        ' option.
        SaleModeMarkDefMaster.Checked = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_DefItemMaster
        SaleSameMarkPartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_SamePartySameItem
        SaleAnyMarkPartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_AnyPartySameItem
        SalePartyMarkItemWise.Checked = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.SaleMarkupMode_PartyItemWise
        PurModeMarkDefMaster.Checked = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_DefItemMaster
        PurSameMarkPartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_SamePartySameItem
        PurAnyMarkPartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_AnyPartySameItem
        PurPartyMarkItemWise.Checked = GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet.PurMarkupMode_PartyItemWise

        ' Discount modes mirror the markup modes with four flags per side.
        SaleModeDiscDefMaster.Checked = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_DefItemMaster
        SaleSameDiscPartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_SamePartySameItem
        SaleAnyDiscPartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_AnyPartySameItem
        SalePartyDiscItemWise.Checked = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.SaleDiscMode_PartyItemWise
        PurModeDiscDefMaster.Checked = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_DefItemMaster
        PurSameDiscPartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_SamePartySameItem
        PurAnyDiscPartySameItem.Checked = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_AnyPartySameItem
        PurPartyDiscItemWise.Checked = GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet.PurDiscMode_PartyItemWise

        ' Process management, work order, job card and scheme switches.
        txtEnableProcessManagement.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableProcessManagement)
        txtEnableWorkOrder.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableWorkOrder)
        txtJobCardNo.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableJobCardNo)
        txtEnableSchemes.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.EnableSchemes)
        ' SchemesType 0 to 2 is mapped to its caption for the box and then for the list; other
        ' values keep "Single Voucher Schemes".
        If GlobalConstant.ConfInventoryVij.SchemesType = 0 Then txtSchemesType.TextBox1.Text = "Single Voucher Schemes"
        If GlobalConstant.ConfInventoryVij.SchemesType = 1 Then txtSchemesType.TextBox1.Text = "Target Based Schemes"
        If GlobalConstant.ConfInventoryVij.SchemesType = 2 Then txtSchemesType.TextBox1.Text = "Both Type of Schemes"
        If GlobalConstant.ConfInventoryVij.SchemesType = 0 Then txtSchemesType.ListBox1.Text = "Single Voucher Schemes"
        If GlobalConstant.ConfInventoryVij.SchemesType = 1 Then txtSchemesType.ListBox1.Text = "Target Based Schemes"
        If GlobalConstant.ConfInventoryVij.SchemesType = 2 Then txtSchemesType.ListBox1.Text = "Both Type of Schemes"

        ' General settings from ConfGeneralVij. Three of them (remark, audit trail and user
        ' detail) can be locked by the IRD rule further down.
        txtEnableRemarkModCancel.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.AskRemarkModCancel)
        txtEnableMasterGrouping.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableMasterControlGrouping)
        txtEnableSeriesGrouping.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableSeriesControlGrouping)
        txtEnableMasterApproval.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableMasterApproval)

        txtEnableVchApproval.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableVoucherApproval)
        txtEnableAccVchImg.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableVchImages)
        ' Intelligent search level used as a raw index, then copied into the box.
        KpListIntelligentSearch.ListBox1.SelectedIndex = GlobalConstant.ConfGeneralVij.MaintainIntelligentSearchMasterList
        KpListIntelligentSearch.TextBox1.Text = KpListIntelligentSearch.ListBox1.Text

        ' Export file handling on company close used as a raw index, then copied into the box.
        KpListExportedFile.ListBox1.SelectedIndex = GlobalConstant.ConfGeneralVij.MaintainDeleteExportFileOnCloseCompany
        KpListExportedFile.TextBox1.Text = KpListExportedFile.ListBox1.Text

        ' Audit, tracking, printing and notes switches from ConfGeneralVij shown as Y/N text.
        txtEnableDataAuditTrial.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableDataCheckList)
        txtUserDetailVchMast.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster)
        txtEnableBindDataHDD.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableBindDataWithHDD)
        txtEnableVchAudit.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableVchAudit)
        txtEnableShowVchAudit.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableAuditDetail)
        txtEnableThoughtDay.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableThoughtOfDay)
        txtEnableUserImageSign.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableImageAndSignWithUser)
        txtEnableTrackingNo.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableTrackingInVch)
        txtEnableMastEndofList.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableEndListMasterList)
        txtEnableChangeVchCaption.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnableChangeVchtypeCaption)
        txtEnablePrintSaleDupCopy.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.EnablePrintDuplicateCopyReprint)
        txtEnableNotesVchMast.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfGeneralVij.MaintainNotes)

        ' Any value other than DateFormat_DDMMYYYY is shown as month-first.
        If GlobalConstant.ConfDefaultInfoVij.DateFormat = DateFormat_DDMMYYYY Then
            txtDateFormat.TextBox1.Text = "DD/MM/YYYY"
        Else
            txtDateFormat.TextBox1.Text = "MM/DD/YYYY"
        End If

        ' Only the three separator constants are recognised; anything else leaves "-" from the
        ' default.
        If GlobalConstant.ConfDefaultInfoVij.DateSeparator = DateSeparator_Minus Then
            txtDateSeparator.TextBox1.Text = "-"
        ElseIf GlobalConstant.ConfDefaultInfoVij.DateSeparator = DateSeparator_Slash Then
            txtDateSeparator.TextBox1.Text = "/"
        ElseIf GlobalConstant.ConfDefaultInfoVij.DateSeparator = DateSeparator_Point Then
            txtDateSeparator.TextBox1.Text = "."
        End If

        ' Currency symbol, words, sub-unit words, font and character are copied verbatim.
        txtSymbol.TextBox1.Text = GlobalConstant.ConfDefaultInfoVij.CurrencySymbol
        txtCurrency.TextBox1.Text = GlobalConstant.ConfDefaultInfoVij.CurrencyString
        txtSubCurrency.TextBox1.Text = GlobalConstant.ConfDefaultInfoVij.CurrencySubString
        txtFontcur.TextBox1.Text = GlobalConstant.ConfDefaultInfoVij.CurrencyFont
        txtCurChar.TextBox1.Text = GlobalConstant.ConfDefaultInfoVij.CurrencyChar


        ' Only the two known format constants change the shown pattern; any other stored value
        ' keeps the two-digit grouping default.
        If GlobalConstant.ConfDefaultInfoVij.FormatCurrency = CurrencyFormat_99_99 Then
            txtCurrFormat.TextBox1.Text = "99,99,99,99,99,99,999.99"
            txtCurrFormat.ListBox1.Text = "99,99,99,99,99,99,999.99"
        ElseIf GlobalConstant.ConfDefaultInfoVij.FormatCurrency = CurrencyFormat_999_999 Then
            txtCurrFormat.TextBox1.Text = "999,999,999,999,999.99"
            txtCurrFormat.ListBox1.Text = "999,999,999,999,999.99"
        End If
        txtSkipCurrencySeprator.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfDefaultInfoVij.SkipCurrency)
        ' Decimal places for currency are shown as a plain number.
        txtCurrDecPlace.TextBox1.Text = CStr(GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ' Any time format other than TimeFormat_12Hours is shown as 24 hours.
        If GlobalConstant.ConfDefaultInfoVij.TimeFormat = TimeFormat_12Hours Then
            txtTimeFormat.TextBox1.Text = "12 Hours"
        Else
            txtTimeFormat.TextBox1.Text = "24 Hours"
        End If
        ' Country and state are shown through C_MS.MasterCode2Name. The country text set here is
        ' what the country rule at the end of the method compares against.
        txtCountry.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfDefaultInfoVij.Country)
        txtState.TextBox1.Text = C_MS.MasterCode2Name(GlobalConstant.ConfDefaultInfoVij.State)
        ' Logo paths are shown as text and also drive the two image previews loaded further down.
        txtCompanyLogo.TextBox1.Text = GlobalConstant.ConfDefaultInfoVij.CompanyLogo
        txtCompanyBGLogo.TextBox1.Text = GlobalConstant.ConfDefaultInfoVij.CompanyBGLogo
        txtEnableCompLogo.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfDefaultInfoVij.EnableCompLogo)
        txtEnableBGLogo.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfDefaultInfoVij.EnableCompBGLogo)

        ' IRD_Normal is used as the index, and the box copies the list text, so 0 shows Normal and
        ' 1 shows IRD.
        txtIRDNorm.ListBox1.SelectedIndex = GlobalConstant.ConfDefaultInfoVij.IRD_Normal
        txtIRDNorm.TextBox1.Text = txtIRDNorm.ListBox1.Text

        ' In IRD mode the audit trail, user detail and remark-on-modify fields are locked; in any
        ' other mode the IRD selector and its label are hidden instead.
        If GlobalConstant.ConfDefaultInfoVij.IRD_Normal = 1 Then
            txtEnableDataAuditTrial.TextLocked = TextLocked.LockTrue
            txtUserDetailVchMast.TextLocked = TextLocked.LockTrue
            txtEnableRemarkModCancel.TextLocked = TextLocked.LockTrue
        Else
            txtIRDNorm.Visible = False
            Label197.Visible = False
        End If

        txtEnableAllPurToItem.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.AllocateExpensesPurToItem)
        ' PickItemSizeInformation indexes the item size list filled near the top of the method,
        ' and the box copies the result.
        txtItemSizeSelect.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.PickItemSizeInformation
        txtItemSizeSelect.TextBox1.Text = txtItemSizeSelect.ListBox1.Text
        ' An empty path shows the built-in NoImage picture without touching the file system.
        If txtCompanyLogo.TextBox1.Text = "" Then
            AccImage.Image = My.Resources.NoImage
        Else
            Try
                ' Any failure to load the file, such as a missing file or an unreadable image, is
                ' caught and falls back to NoImage. Image.FromFile keeps the file open for as long
                ' as the image is in use.
                AccImage.Image = Image.FromFile(txtCompanyLogo.TextBox1.Text)

            Catch ex As Exception
                AccImage.Image = My.Resources.NoImage
            End Try
        End If

        ' The background logo preview follows the same rule: empty path or a failed load shows
        ' NoImage.
        If txtCompanyBGLogo.TextBox1.Text = "" Then
            BGImage.Image = My.Resources.NoImage
        Else
            Try
                BGImage.Image = Image.FromFile(txtCompanyBGLogo.TextBox1.Text)

            Catch ex As Exception
                BGImage.Image = My.Resources.NoImage
            End Try
        End If
        Dim muCP3 As udtConfigMisc3
        Dim muCp As udtConfigMisc2
        muCP3 = LoadConfigMiscInfo3(7)
        muCp = LoadConfigMiscInfo2(6)
        ' Runs after every control is filled and before the usage checks below, so lock
        ' assignments made below on the same controls take effect after anything it sets.
        ModelWiseFeature()
        Dim strsqlq As String
        Dim mydatarec As Recordset


        ' Looks for any masterbinitem row whose mastercode2 is the code of a mastertype 130 master
        ' whose name is not also used by a mastertype 11 master; TOP 1 is enough because only
        ' existence matters.
        strsqlq = "select top 1 *  from masterbinitem where mastercode2 in " & " (select code from master1 where mastertype=130 and name not in (select name from master1 where mastertype=11))"
        mydatarec = New Recordset


        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        ' The lock decision rests on RecordCount being a real count; ADO reports -1 for cursors
        ' that cannot count, and that reads here the same as no rows.
        If mydatarec.RecordCount > 0 Then
            txtEnableBin.TextLocked = TextLocked.LockTrue
        Else
            txtEnableBin.TextLocked = TextLocked.LockFalse
        End If
        ' Unlocks again when the option is currently "N". The net rule: locked only when matching
        ' rows exist and the option is on; switching it on is never blocked here.
        If txtEnableBin.TextBox1.Text = "N" Then txtEnableBin.TextLocked = TextLocked.LockFalse


        ' A mastertype 6 master with a nonzero b5 locks the batch-wise option, with the same
        ' "unlock when N" rule. For example, rows found and text "Y" locks it; rows found and text
        ' "N" leaves it open.
        strsqlq = "select top 1 code,b5 from master1 where mastertype=6  and b5<>0"
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableBatchWise.TextLocked = TextLocked.LockTrue
        Else
            txtEnableBatchWise.TextLocked = TextLocked.LockFalse
        End If
        If txtEnableBatchWise.TextBox1.Text = "N" Then txtEnableBatchWise.TextLocked = TextLocked.LockFalse


        ' A mastertype 6 master with a nonzero b6 locks the parameter option under the same rule.
        strsqlq = "select top 1 code,b6  from master1 where mastertype=6 and b6<>0"
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableParameter.TextLocked = TextLocked.LockTrue


        Else
            txtEnableParameter.TextLocked = TextLocked.LockFalse


        End If
        If txtEnableParameter.TextBox1.Text = "N" Then txtEnableParameter.TextLocked = TextLocked.LockFalse


        ' A mastertype 6 master with a nonzero b7 locks the serial number option under the same
        ' rule.
        strsqlq = " select top 1 code,b7 from master1 where mastertype=6 and b7<>0"
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableSerialNoWise.TextLocked = TextLocked.LockTrue
        Else
            txtEnableSerialNoWise.TextLocked = TextLocked.LockFalse
        End If
        If txtEnableSerialNoWise.TextBox1.Text = "N" Then txtEnableSerialNoWise.TextLocked = TextLocked.LockFalse


        ' A mastertype 6 master with a nonzero b8 locks the MRP-wise option under the same rule.
        strsqlq = "select top 1 code,b8 from master1 where mastertype=6 and b8<>0"
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableMRPWise.TextLocked = TextLocked.LockTrue
        Else
            txtEnableMRPWise.TextLocked = TextLocked.LockFalse
        End If
        If txtEnableMRPWise.TextBox1.Text = "N" Then txtEnableMRPWise.TextLocked = TextLocked.LockFalse


        ' From here on, each check locks an option only when matching vouchers exist and has no
        ' Else, so when none are found this code leaves the option's lock state as it was.
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype=" & VoucherEntryType.Quotation & ""

        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableQuotation.TextLocked = TextLocked.LockTrue

            If txtEnableQuotation.TextBox1.Text = "N" Then txtEnableQuotation.TextLocked = TextLocked.LockFalse
        End If
        ' Purchase order vouchers lock the purchase quotation option, unless that option is
        ' currently "N".
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype=" & VoucherEntryType.PurchaseOrder & ""

        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnablePurchaseQuotation.TextLocked = TextLocked.LockTrue
            If txtEnablePurchaseQuotation.TextBox1.Text = "N" Then txtEnablePurchaseQuotation.TextLocked = TextLocked.LockFalse
        End If
        ' Sale order process vouchers lock the sale order option under the same rule.
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype=" & VoucherEntryType.SaleOrderProcess & ""

        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableSOProcess.TextLocked = TextLocked.LockTrue
            If txtEnableSOProcess.TextBox1.Text = "N" Then txtEnableSOProcess.TextLocked = TextLocked.LockFalse
        End If
        ' Purchase order process vouchers lock the purchase order option under the same rule.
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype=" & VoucherEntryType.PurchaseOrderProcess & ""
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then

            txtEnablePOProcess.TextLocked = TextLocked.LockTrue
            If txtEnablePOProcess.TextBox1.Text = "N" Then txtEnablePOProcess.TextLocked = TextLocked.LockFalse

        End If


        ' Indent note vouchers lock the indent option.
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype=" & VoucherEntryType.IndentNote & ""
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableIndent.TextLocked = TextLocked.LockTrue
            If txtEnableIndent.TextBox1.Text = "N" Then txtEnableIndent.TextLocked = TextLocked.LockFalse
        End If

        ' Work order vouchers lock the work order option.
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype=" & VoucherEntryType.WorkOrder & ""
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableWorkOrder.TextLocked = TextLocked.LockTrue
            If txtEnableWorkOrder.TextBox1.Text = "N" Then txtEnableWorkOrder.TextLocked = TextLocked.LockFalse
        End If


        ' Job allocation vouchers lock the job card number option.
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype=" & VoucherEntryType.JobAllocation & ""
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtJobCardNo.TextLocked = TextLocked.LockTrue
            If txtJobCardNo.TextBox1.Text = "N" Then txtJobCardNo.TextLocked = TextLocked.LockFalse
        End If

        ' Either gate pass voucher type locks the internal challan option; the IN list lets one
        ' query test both types.
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype in (" & VoucherEntryType.GatePass & "," & VoucherEntryType.GatePassIn & ")"
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableInternalChalanSystem.TextLocked = TextLocked.LockTrue
            If txtEnableInternalChalanSystem.TextBox1.Text = "N" Then txtEnableInternalChalanSystem.TextLocked = TextLocked.LockFalse
        End If

        ' Delivery or receipt note vouchers lock the gate pass system option.
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype in (" & VoucherEntryType.DeliveryNote & "," & VoucherEntryType.ReceiptNote & ")"
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableGatePassSystem.TextLocked = TextLocked.LockTrue
            If txtEnableGatePassSystem.TextBox1.Text = "N" Then txtEnableGatePassSystem.TextLocked = TextLocked.LockFalse
        End If

        ' A master under the Rawmaterial or Semiprocess primary group locks both the manufacture
        ' and the process management options, each unlocked again on its own if it is currently
        ' "N".
        strsqlq = "select top 1 code from master1 where mastertype in (" & MasterPrimarygroup.Rawmaterial & "," & MasterPrimarygroup.Semiprocess & ")"

        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableManufacture.TextLocked = TextLocked.LockTrue
            If txtEnableManufacture.TextBox1.Text = "N" Then txtEnableManufacture.TextLocked = TextLocked.LockFalse

            txtEnableProcessManagement.TextLocked = TextLocked.LockTrue
            If txtEnableProcessManagement.TextBox1.Text = "N" Then txtEnableProcessManagement.TextLocked = TextLocked.LockFalse

        End If
        ' OtherInflowOutFlow vouchers with RecType 8 lock the sale/purchase challan option.
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype in (" & VoucherEntryType.OtherInflowOutFlow & ") and RecType=8"
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableSalePurChallan.TextLocked = TextLocked.LockTrue
            If txtEnableSalePurChallan.TextBox1.Text = "N" Then txtEnableSalePurChallan.TextLocked = TextLocked.LockFalse
        End If

        ' OtherInflowOutFlow vouchers with RecType 11 lock the outside job work option.
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype in (" & VoucherEntryType.OtherInflowOutFlow & ") and RecType=11"
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableJobWorkOutSide.TextLocked = TextLocked.LockTrue
            If txtEnableJobWorkOutSide.TextBox1.Text = "N" Then txtEnableJobWorkOutSide.TextLocked = TextLocked.LockFalse
        End If

        ' Purchase invoice vouchers with RecType 25 lock the purchase challan option, and those
        ' with RecType 28 lock the job work option below.
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype in (" & VoucherEntryType.PurchaseInvoice & ") and RecType=25"
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnablePurChallan.TextLocked = TextLocked.LockTrue
            If txtEnablePurChallan.TextBox1.Text = "N" Then txtEnablePurChallan.TextLocked = TextLocked.LockFalse
        End If
        strsqlq = "select top 1 Vchcode from Tran1 where vchtype in (" & VoucherEntryType.PurchaseInvoice & ") and RecType=28"
        mydatarec = C_EQ.RunSqlQueryReturn(strsqlq, 1)
        If mydatarec.RecordCount > 0 Then
            txtEnableJobWork.TextLocked = TextLocked.LockTrue
            If txtEnableJobWork.TextBox1.Text = "N" Then txtEnableJobWork.TextLocked = TextLocked.LockFalse
        End If

        ' Only user types 0 and 2 may change the approval settings and use the approval buttons;
        ' every other type gets both options locked and both buttons disabled, overriding any
        ' earlier lock state on them.
        If CompInfo.UserType = 2 Or CompInfo.UserType = 0 Then
            txtEnableMasterApproval.TextLocked = TextLocked.LockFalse
            txtEnableVchApproval.TextLocked = TextLocked.LockFalse
            cmdVchApproval.Enabled = True
            cmdMasterApproval.Enabled = True
        Else
            txtEnableMasterApproval.TextLocked = TextLocked.LockTrue
            txtEnableVchApproval.TextLocked = TextLocked.LockTrue
            cmdVchApproval.Enabled = False
            cmdMasterApproval.Enabled = False
        End If

        ' The country name must match one of these strings exactly. For a listed country the form
        ' switches to VAT: the type is forced to VAT and locked, TIN replaces GSTIN, and the
        ' GST-only fields are hidden, overriding the GSTType mapping made earlier.
        If txtCountry.TextBox1.Text = "Oman" Or txtCountry.TextBox1.Text = "Bangladesh" Or txtCountry.TextBox1.Text = "Pakistan" Or txtCountry.TextBox1.Text = "Saudi(Arabia)" Or txtCountry.TextBox1.Text = "Srilanka" Or txtCountry.TextBox1.Text = "Nepal" Or txtCountry.TextBox1.Text = "United Kingdom" Or txtCountry.TextBox1.Text = "United States of America" Or txtCountry.TextBox1.Text = "United States of America" Or txtCountry.TextBox1.Text = "Dubai" Or txtCountry.TextBox1.Text = "Abu(Dhabi)" Then
            txtGSType.TextListDefLocke = KPListDefault.TextListDefLock.LockTrue
            txtGSType.TextBox1.Text = "VAT"
            txtTIN.Visible = True
            txtGSTIN.Visible = False
            ' The GSTIN text is cleared, not just hidden, so no GSTIN is on display for these
            ' countries.
            txtGSTIN.TextBox1.Text = ""
            Label104.Visible = True
            Label104.Text = "TIN"
            Label103.Visible = False
            txtDealer.Visible = False
            ' The labels of the hidden fields are only disabled, not hidden, so they stay on
            ' screen greyed out.
            Label183.Enabled = False
            txtEnableEwaybill.Visible = False
            Label184.Enabled = False
            txtEnableEInvoice.Visible = False
            Label185.Enabled = False
            txtEnableB2CQRCode.Visible = False
            Label192.Enabled = False
            txtMinDigitHsnNo.Visible = False
            Label120.Enabled = False
            txtEnableTDS.Visible = False
            Label121.Enabled = False
            txtEnableTCS.Visible = False
        Else
            ' For any other country, GSTIN is shown and TIN is hidden and cleared, the reverse of
            ' the branch above. The tax type lock and the GST-only fields are left as they were.
            txtTIN.Visible = False
            txtGSTIN.Visible = True
            txtTIN.TextBox1.Text = ""
            Label104.Visible = True
            Label104.Text = "GSTIN"

        End If
    End Sub

#End Region

End Class
