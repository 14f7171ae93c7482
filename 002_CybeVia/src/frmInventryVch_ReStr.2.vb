' Declares the state of a Windows Forms form, along with its constructor and disposal. Most fields
' are integer positions. One gap-free run goes from 0 to 159 and ends with a next-free index of
' 160. A second run goes from 0 to 19 and ends with 20. A third run numbers header entries from 1
' to 18. Alongside these sit ADODB recordsets, price values held as doubles, and helper objects
' created together with the form. The constructor builds the designer controls before anything
' else can use them. Dispose releases the component container before handing off to the base form.
Imports System.Data.SqlClient
Imports ADODB
Imports System.Collections.Specialized
Imports GALRAZO

Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' Starts False, so each new form instance begins with this flag cleared.
    ''' </summary>
    Dim tmpPartyValidate As Boolean = False
    ''' <summary>
    ''' Created by New along with the form, so every form instance gets its own object instead of
    ''' sharing one.
    ''' </summary>
    Dim Regenrate As New InventryVchRegenrate
    Dim NewEntry As Boolean = False
    ''' <summary>
    ''' An array bound of 4 gives five slots, indices 0 to 4, the same count as the five Discount
    ''' positions numbered further down.
    ''' </summary>
    Dim tmpSpltDiscount(4) As String
    ''' <summary>
    ''' Five slots, indices 0 to 4, the same count as the five Markup positions numbered below.
    ''' </summary>
    Dim tmpSpltMarkup(4) As String
    ''' <summary>
    ''' Created along with the form, so the recordset object exists (is not Nothing) even before it
    ''' is opened.
    ''' </summary>
    Dim rssItmSrno As New ADODB.Recordset
    Dim tmptxtNumber As Double = 0
    Private SaveData As New InventryVoucherUDT
    Dim ControlLocations As New StringCollection



    ''' <summary>
    ''' A bound of 5 gives six slots, indices 0 to 5, one more than the five Para positions.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    ''' <summary>
    ''' 201 slots, indices 0 to 200, which is more than the 160 item positions below. Any index
    ''' below tmpGrdIndex therefore fits without overflowing.
    ''' </summary>
    Dim grdTypes(200) As Integer
    ''' <summary>
    ''' In VB.NET, As New with several names creates a separate Recordset for each, so these two
    ''' share no state. Recordset resolves to the ADODB type through the Imports.
    ''' </summary>
    Dim rss_vchData, rss_vchData2 As New Recordset

    ''' <summary>
    ''' MRP, three sale prices and a main quantity, held as doubles that read 0 until assigned.
    ''' </summary>
    Dim tmpCheckEditMRPPrice_MRP As Double = 0
    Dim tmpCheckEditMRPPrice_SalePrice1 As Double = 0
    Dim tmpCheckEditMRPPrice_SalePrice2 As Double = 0
    Dim tmpCheckEditMRPPrice_SalePrice3 As Double = 0
    Dim tmpCheckEditMRPPrice_MRPMainQty As Double = 0

    ''' <summary>
    ''' A parallel set of the same five values in separate fields, so assigning one set leaves the
    ''' other untouched.
    ''' </summary>
    Dim tmpCheckEditMRPPrice_Consumed_MRP As Double = 0
    Dim tmpCheckEditMRPPrice_Consumed_SalePrice1 As Double = 0
    Dim tmpCheckEditMRPPrice_Consumed_SalePrice2 As Double = 0
    Dim tmpCheckEditMRPPrice_Consumed_SalePrice3 As Double = 0
    Dim tmpCheckEditMRPPrice_Consumed_MRPMainQty As Double = 0

    ''' <summary>
    ''' Header numbering starts at 1 rather than 0 and runs without gaps to 18, so a new header
    ''' entry would take 19.
    ''' </summary>
    Dim HeaderSeries_ChangeIndex As Integer = 1
    Dim HeaderDate_ChangeIndex As Integer = 2
    Dim HeaderDualDate_ChangeIndex As Integer = 3
    Dim HeaderVchNo_ChangeIndex As Integer = 4
    Dim HeaderNarration1_ChangeIndex As Integer = 5
    Dim HeaderNarration2_ChangeIndex As Integer = 6
    Dim HeaderVchAmount_ChangeIndex As Integer = 7
    Dim HeaderVchNetAmount_ChangeIndex As Integer = 8
    Dim HeaderParty_ChangeIndex As Integer = 9
    Dim HeaderMatCentre_ChangeIndex As Integer = 10
    Dim HeaderSalePurType_ChangeIndex As Integer = 11
    Dim HeaderCashCreditOption_ChangeIndex As Integer = 12
    Dim HeaderSTPTSaleAccount_ChangeIndex As Integer = 13
    Dim HeaderCurrencyCode_ChangeIndex As Integer = 14
    Dim HeaderCurrencyRate_ChangeIndex As Integer = 15
    Dim HeaderGetAutoVchNo_ChangeIndex As Integer = 16
    Dim HeaderRCM_ChangeIndex As Integer = 17
    Dim HeaderJobWorkDate_ChangeIndex As Integer = 18



    ''' <summary>
    ''' Item positions run from 0 to 159 with no gaps or repeats, and a new position would take 160.
    ''' These are Dim fields, not Const, so they cannot appear where VB requires a constant
    ''' expression, such as a Case label matched against a constant.
    ''' </summary>
    Dim GrdTag_ItmName As Integer = 0
    Dim GrdTag_Alias As Integer = 1
    Dim GrdTag_AccountPost As Integer = 2
    Dim GrdTag_PriceCategory As Integer = 3
    Dim GrdTag_ItemGRP As Integer = 4
    Dim GrdTag_MC As Integer = 5
    Dim GrdTag_ItemAddFld1 As Integer = 6
    Dim GrdTag_ItemAddFld2 As Integer = 7
    Dim GrdTag_ItemAddFld3 As Integer = 8
    Dim GrdTag_ItemMRP As Integer = 9

    Dim GrdTag_Qty As Integer = 10
    Dim GrdTag_Unit As Integer = 11
    Dim GrdTag_MainQty As Integer = 12
    Dim GrdTag_MainUnit As Integer = 13
    Dim GrdTag_FreeMU As Integer = 14
    Dim GrdTag_ListPriceMU As Integer = 15
    Dim GrdTag_ConFAU As Integer = 16
    Dim GrdTag_ConFTypeAU As Integer = 17
    Dim GrdTag_AltQty As Integer = 18
    Dim GrdTag_AltUnit As Integer = 19
    Dim GrdTag_FreeAU As Integer = 20
    Dim GrdTag_ListPriceAU As Integer = 21
    Dim GrdTag_ConFSU As Integer = 22
    Dim GrdTag_ConFTypeSU As Integer = 23
    Dim GrdTag_SubQty As Integer = 24
    Dim GrdTag_SubUnit As Integer = 25
    Dim GrdTag_FreeSU As Integer = 26
    Dim GrdTag_ListPriceSU As Integer = 27

    Dim GrdTag_ListPriceAllUnit As Integer = 28
    Dim GrdTag_RatePerUnit As Integer = 29

    Dim GrdTag_BCN As Integer = 30
    Dim GrdTag_Para1 As Integer = 31
    Dim GrdTag_Para2 As Integer = 32
    Dim GrdTag_Para3 As Integer = 33
    Dim GrdTag_Para4 As Integer = 34
    Dim GrdTag_Para5 As Integer = 35

    ''' <summary>
    ''' Each DiscountN position is followed by its DisAmtN position, so the n-th pair sits at 34 +
    ''' 2n and 35 + 2n. For example, n = 1 gives 36 and 37, and n = 5 gives 44 and 45.
    ''' </summary>
    Dim GrdTag_Discount1 As Integer = 36
    Dim GrdTag_DisAmt1 As Integer = 37
    Dim GrdTag_Discount2 As Integer = 38
    Dim GrdTag_DisAmt2 As Integer = 39
    Dim GrdTag_Discount3 As Integer = 40
    Dim GrdTag_DisAmt3 As Integer = 41
    Dim GrdTag_Discount4 As Integer = 42
    Dim GrdTag_DisAmt4 As Integer = 43
    Dim GrdTag_Discount5 As Integer = 44
    Dim GrdTag_DisAmt5 As Integer = 45
    Dim GrdTag_TotalDis As Integer = 46
    Dim GrdTag_AfterDiscount As Integer = 47

    ''' <summary>
    ''' The markup pairs follow the same pattern, at 46 + 2n and 47 + 2n. For example, n = 1 gives
    ''' 48 and 49, and n = 5 gives 56 and 57. TotalMrk then follows at 58.
    ''' </summary>
    Dim GrdTag_Markup1 As Integer = 48
    Dim GrdTag_MarkAmt1 As Integer = 49
    Dim GrdTag_Markup2 As Integer = 50
    Dim GrdTag_MarkAmt2 As Integer = 51
    Dim GrdTag_Markup3 As Integer = 52
    Dim GrdTag_MarkAmt3 As Integer = 53
    Dim GrdTag_Markup4 As Integer = 54
    Dim GrdTag_MarkAmt4 As Integer = 55
    Dim GrdTag_Markup5 As Integer = 56
    Dim GrdTag_MarkAmt5 As Integer = 57
    Dim GrdTag_TotalMrk As Integer = 58

    Dim GrdTag_PerUnitSelection As Integer = 59

    Dim GrdTag_NetPriceAllUnit As Integer = 60
    Dim GrdTag_NetPriceMU As Integer = 61
    Dim GrdTag_NetPriceAU As Integer = 62
    Dim GrdTag_NetPriceSU As Integer = 63

    Dim GrdTag_AmtBeforTax As Integer = 64

    Dim GrdTag_IGSTPer As Integer = 65
    Dim GrdTag_IGSTAmt As Integer = 66
    Dim GrdTag_CessIGSTPer As Integer = 67
    Dim GrdTag_CessIGSTAmt As Integer = 68
    Dim GrdTag_ACessIGSTPer As Integer = 69
    Dim GrdTag_ACessIGSTAmt As Integer = 70

    Dim GrdTag_CGSTPer As Integer = 71
    Dim GrdTag_CGSTAmt As Integer = 72
    Dim GrdTag_SGSTPer As Integer = 73
    Dim GrdTag_SGSTAmt As Integer = 74
    Dim GrdTag_TaxPer As Integer = 75
    Dim GrdTag_TaxType As Integer = 76
    Dim GrdTag_TaxAmt As Integer = 77

    Dim GrdTag_NetAmt As Integer = 78
    Dim GrdTag_HSNCode As Integer = 79
    Dim GrdTag_NotionalPer As Integer = 80
    Dim GrdTag_NotionalAmt As Integer = 81

    Dim GrdTag_DisStructure As Integer = 82
    Dim GrdTag_MarkStructure As Integer = 83
    Dim GrdTag_FreeQty As Integer = 84
    Dim GrdTag_FreeUnit As Integer = 85

    Dim GrdTag_ItemMasterAlias As Integer = 86
    Dim GrdTag_ItemSrno As Integer = 87
    Dim GrdTag_ItemMultiPriceLst As Integer = 88
    Dim GrdTag_ItemMultiPriceName As Integer = 89

    Dim GrdTag_BillMainQty As Integer = 90
    Dim GrdTag_BillFreeMU As Integer = 91
    Dim GrdTag_BillAltQty As Integer = 92
    Dim GrdTag_BillFreeAU As Integer = 93
    Dim GrdTag_BillSubQty As Integer = 94
    Dim GrdTag_BillFreeSU As Integer = 95
    Dim GrdTag_BillMainPlusFree As Integer = 96
    Dim GrdTag_BillAltPlusFree As Integer = 97
    Dim GrdTag_BillSubPlusFree As Integer = 98
    Dim GrdTag_TrackingID As Integer = 99
    Dim GrdTag_RefGrp As Integer = 100
    Dim GrdTag_RefGrpCreditDays As Integer = 101
    Dim GrdTag_Saleman1 As Integer = 102
    Dim GrdTag_Saleman2 As Integer = 103
    Dim GrdTag_Saleman3 As Integer = 104
    Dim GrdTag_SalemanMode1 As Integer = 105
    Dim GrdTag_SalemanMode2 As Integer = 106
    Dim GrdTag_SalemanMode3 As Integer = 107
    Dim GrdTag_SalemanPer1 As Integer = 108
    Dim GrdTag_SalemanPer2 As Integer = 109
    Dim GrdTag_SalemanPer3 As Integer = 110
    Dim GrdTag_SalemanAmt1 As Integer = 111
    Dim GrdTag_SalemanAmt2 As Integer = 112
    Dim GrdTag_SalemanAmt3 As Integer = 113
    Dim GrdTag_SalemanApplied1 As Integer = 114
    Dim GrdTag_SalemanApplied2 As Integer = 115
    Dim GrdTag_SalemanApplied3 As Integer = 116

    Dim GrdTag_AmtBeforTax_MultiCurr As Integer = 117
    Dim GrdTag_IGSTAmt_MultiCurr As Integer = 118
    Dim GrdTag_CessIGSTAmt_MultiCurr As Integer = 119
    Dim GrdTag_ACessIGSTAmt_MultiCurr As Integer = 120
    Dim GrdTag_CGSTAmt_MultiCurr As Integer = 121
    Dim GrdTag_SGSTAmt_MultiCurr As Integer = 122
    Dim GrdTag_TaxAmt_MultiCurr As Integer = 123
    Dim GrdTag_NetAmt_MultiCurr As Integer = 124
    Dim GrdTag_CurrencyCode As Integer = 125
    Dim GrdTag_CurrencyRate As Integer = 126


    Dim GrdTag_DiscountAccountName1 As Integer = 127
    Dim GrdTag_DiscountAccountName2 As Integer = 128
    Dim GrdTag_DiscountAccountName3 As Integer = 129
    Dim GrdTag_DiscountAccountName4 As Integer = 130
    Dim GrdTag_DiscountAccountName5 As Integer = 131

    Dim GrdTag_MarkupAccountName1 As Integer = 132
    Dim GrdTag_MarkupAccountName2 As Integer = 133
    Dim GrdTag_MarkupAccountName3 As Integer = 134
    Dim GrdTag_MarkupAccountName4 As Integer = 135
    Dim GrdTag_MarkupAccountName5 As Integer = 136

    ''' <summary>
    ''' These DiscountAmt positions (137 to 141) are distinct from the DisAmt positions (37 to 45)
    ''' above, so the two sets are not interchangeable.
    ''' </summary>
    Dim GrdTag_DiscountAmt1 As Integer = 137
    Dim GrdTag_DiscountAmt2 As Integer = 138
    Dim GrdTag_DiscountAmt3 As Integer = 139
    Dim GrdTag_DiscountAmt4 As Integer = 140
    Dim GrdTag_DiscountAmt5 As Integer = 141

    Dim GrdTag_MarkupAmt1 As Integer = 142
    Dim GrdTag_MarkupAmt2 As Integer = 143
    Dim GrdTag_MarkupAmt3 As Integer = 144
    Dim GrdTag_MarkupAmt4 As Integer = 145
    Dim GrdTag_MarkupAmt5 As Integer = 146


    Dim GrdTag_OrginalTaxCategory_IGST As Integer = 147
    Dim GrdTag_OrginalTaxCategory_CGST As Integer = 148
    Dim GrdTag_OrginalTaxCategory_SGST As Integer = 149

    Dim GrdTag_AccPostTax_IGST As Integer = 150
    Dim GrdTag_AccPostTax_CGST As Integer = 151
    Dim GrdTag_AccPostTax_SGST As Integer = 152

    Dim GrdTag_ItemAfterBSundryAdjustment As Integer = 153
    Dim GrdTag_ItemCostPriceBSundryAdjustment As Integer = 154

    Dim GrdTag_QC_MainQty As Integer = 155
    Dim GrdTag_QC_AltQty As Integer = 156
    Dim GrdTag_QC_SubQty As Integer = 157

    Dim GrdTag_CessAccPost As Integer = 158
    Dim GrdTag_ACessAccPost As Integer = 159

    ''' <summary>
    ''' Sits one past the last item position (159), which also makes it the count of item positions.
    ''' Any new item position should be numbered from here, with this value moved up.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 160

    ''' <summary>
    ''' The second run restarts at 0 and overlaps the item numbers; for example, both GrdTag_BSName
    ''' and GrdTag_ItmName are 0. Each set must therefore only be used for the layout it was
    ''' numbered for.
    ''' </summary>
    Dim GrdTag_BSName As Integer = 0
    Dim GrdTag_BSAtRate As Integer = 1
    Dim GrdTag_BSPerRs As Integer = 2
    Dim GrdTag_BSAmount As Integer = 3
    Dim GrdTag_BSCalculateOn As Integer = 4
    Dim GrdTag_BSAccountPost As Integer = 5
    Dim GrdTag_BSType As Integer = 6
    Dim GrdTag_AccountPartyPost As Integer = 7

    Dim GrdTag_BSAmount_MultiCurr As Integer = 8
    Dim GrdTag_BSAmount_CurrCode As Integer = 9
    Dim GrdTag_BSAmount_CurrRate As Integer = 10

    Dim GrdTag_AfterBSundryAdjustment As Integer = 11

    ''' <summary>
    ''' Despite the different prefix, these RecIssStk_ entries continue the same second run, taking
    ''' 12 to 19.
    ''' </summary>
    Dim RecIssStk_AffectAcc As Integer = 12
    Dim RecIssStk_OtherSideHere As Integer = 13
    Dim RecIssStk_AffectHeadPost As Integer = 14
    Dim RecIssStk_AffectAmount As Integer = 15
    Dim RecIssStk_AdjustParty As Integer = 16
    Dim RecIssStk_AdjustHere As Integer = 17
    Dim RecIssStk_AdjustHeadPost As Integer = 18
    Dim RecIssStk_AdjustAmount As Integer = 19

    ''' <summary>
    ''' Sits one past the last position (19) of the second run, so it equals that run's count of 20.
    ''' </summary>
    Dim tmpBSGrdIndex As Integer = 20

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so any code that touches them must run
    ''' after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if components.Dispose throws.
        Try
            ' Components are disposed only on an explicit Dispose (disposing True) and only when
            ' the container exists. On the finalizer path, managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
