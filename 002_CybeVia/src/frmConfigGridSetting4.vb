' Declares the state of a Windows Forms dialog: its controls, public flags and numbers that other
' code can set on an instance, and a long run of private integer positions. The controls are
' WithEvents fields, so any handler bound to one with a Handles clause stays attached to whatever
' object that field holds. The integer positions form one unbroken numbering from 0 to 154, and
' tmpGrdIndex holds the next value after it, 155. Construction calls InitializeComponent first,
' and disposal releases the components container before handing over to the base form.
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConfigGridSetting4
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Being WithEvents, assigning a new object to any of these fields moves its Handles-bound
    ''' event handlers from the old object to the new one, and each field is Nothing until something
    ''' assigns it.
    ''' </summary>
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtColHeaderHeight As KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ListPriceOn As KPListDefault
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents KpGridV2 As KPGridV
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGrd As System.Windows.Forms.Label
    Friend WithEvents lblGridWidth As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents KpGridV1 As KPGridV
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtShowRowInGrid As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtShowRowBSunGrid As KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    ''' <summary>
    ''' Public fields that any code holding the form instance can read or write. Until assigned,
    ''' Visual Basic gives the Boolean fields False and the Long fields 0, so a flag that is never
    ''' set reads as off.
    ''' </summary>
    Public tmpSeriesCode As Long
    Public tmpItemDisc As Boolean
    Public tmpItemMarkup As Boolean
    Public tmpItemParameter As Boolean
    Public tmpItemLevelMC As Boolean
    Public tmpItemDescrption As Boolean
    Public tmpItemAddFld As Boolean
    Public tmpItemMRP As Boolean
    Public tmpItemGroup As Boolean
    Public tmpItemNotionalField As Boolean
    Public tmpItemFreeQty As Boolean
    ''' <summary>
    ''' Unlike the Boolean flags above, these two hold Long numbers and start at 0 like
    ''' tmpSeriesCode, so a zero value cannot be told apart from one that was never set.
    ''' </summary>
    Public tmpItemDis_Acc As Long
    Public tmpItemMark_Acc As Long

    ''' <summary>
    ''' Each GrdTag field holds a fixed position. The values start at 0 and rise by exactly one per
    ''' field, with no gaps or repeats, so a field's value equals the number of GrdTag fields
    ''' declared before it; for example GrdTag_Qty is the eleventh and holds 10. They are instance
    ''' variables rather than constants, so each new form gets its own copy, and code can change
    ''' them at runtime.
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

    ''' <summary>
    ''' The numbering continues across this blank line without a gap: GrdTag_ItemMultiPriceLst above
    ''' is 88 and this field is 89.
    ''' </summary>
    Dim GrdTag_ItemMultiPriceName As Integer = 89
    Dim GrdTag_RefGrp As Integer = 90
    Dim GrdTag_RefGrpCreditDays As Integer = 91
    Dim GrdTag_Saleman1 As Integer = 92
    Dim GrdTag_Saleman2 As Integer = 93
    Dim GrdTag_Saleman3 As Integer = 94
    Dim GrdTag_SalemanMode1 As Integer = 95
    Dim GrdTag_SalemanMode2 As Integer = 96
    Dim GrdTag_SalemanMode3 As Integer = 97
    Dim GrdTag_SalemanPer1 As Integer = 98
    Dim GrdTag_SalemanPer2 As Integer = 99
    Dim GrdTag_SalemanPer3 As Integer = 100
    Dim GrdTag_SalemanAmt1 As Integer = 101
    Dim GrdTag_SalemanAmt2 As Integer = 102
    Dim GrdTag_SalemanAmt3 As Integer = 103
    Dim GrdTag_SalemanApplied1 As Integer = 104
    Dim GrdTag_SalemanApplied2 As Integer = 105
    Dim GrdTag_SalemanApplied3 As Integer = 106

    ''' <summary>
    ''' Continues at 107, one past GrdTag_SalemanApplied3 at 106, so the run is still contiguous.
    ''' </summary>
    Dim GrdTag_AmtBeforTax_MultiCurr As Integer = 107
    Dim GrdTag_IGSTAmt_MultiCurr As Integer = 108
    Dim GrdTag_CessIGSTAmt_MultiCurr As Integer = 109
    Dim GrdTag_ACessIGSTAmt_MultiCurr As Integer = 110
    Dim GrdTag_CGSTAmt_MultiCurr As Integer = 111
    Dim GrdTag_SGSTAmt_MultiCurr As Integer = 112
    Dim GrdTag_TaxAmt_MultiCurr As Integer = 113
    Dim GrdTag_NetAmt_MultiCurr As Integer = 114
    Dim GrdTag_CurrencyCode As Integer = 115
    Dim GrdTag_CurrencyRate As Integer = 116
    Dim GrdTag_DiscountAccountName1 As Integer = 117
    Dim GrdTag_DiscountAccountName2 As Integer = 118
    Dim GrdTag_DiscountAccountName3 As Integer = 119
    Dim GrdTag_DiscountAccountName4 As Integer = 120
    Dim GrdTag_DiscountAccountName5 As Integer = 121
    Dim GrdTag_MarkupAccountName1 As Integer = 122
    Dim GrdTag_MarkupAccountName2 As Integer = 123
    Dim GrdTag_MarkupAccountName3 As Integer = 124
    Dim GrdTag_MarkupAccountName4 As Integer = 125
    Dim GrdTag_MarkupAccountName5 As Integer = 126
    Dim GrdTag_DiscountAmt1 As Integer = 127
    Dim GrdTag_DiscountAmt2 As Integer = 128
    Dim GrdTag_DiscountAmt3 As Integer = 129
    Dim GrdTag_DiscountAmt4 As Integer = 130
    Dim GrdTag_DiscountAmt5 As Integer = 131
    Dim GrdTag_MarkupAmt1 As Integer = 132
    Dim GrdTag_MarkupAmt2 As Integer = 133
    Dim GrdTag_MarkupAmt3 As Integer = 134
    Dim GrdTag_MarkupAmt4 As Integer = 135
    Dim GrdTag_MarkupAmt5 As Integer = 136
    Dim GrdTag_OrginalTaxCategory_IGST As Integer = 137
    Dim GrdTag_OrginalTaxCategory_CGST As Integer = 138
    Dim GrdTag_OrginalTaxCategory_SGST As Integer = 139
    Dim GrdTag_AccPostTax_IGST As Integer = 140
    Dim GrdTag_AccPostTax_CGST As Integer = 141
    Dim GrdTag_AccPostTax_SGST As Integer = 142

    ''' <summary>
    ''' 143 follows GrdTag_AccPostTax_SGST at 142, and the last field, GrdTag_TrackingID, ends the
    ''' run at 154.
    ''' </summary>
    Dim GrdTag_ItemAfterBSundryAdjustment As Integer = 143
    Dim GrdTag_ItemCostPriceBSundryAdjustment As Integer = 144
    Dim GrdTag_BillMainQty As Integer = 145
    Dim GrdTag_BillFreeMU As Integer = 146
    Dim GrdTag_BillAltQty As Integer = 147
    Dim GrdTag_BillFreeAU As Integer = 148
    Dim GrdTag_BillSubQty As Integer = 149
    Dim GrdTag_BillFreeSU As Integer = 150
    Dim GrdTag_BillMainPlusFree As Integer = 151
    Dim GrdTag_BillAltPlusFree As Integer = 152
    Dim GrdTag_BillSubPlusFree As Integer = 153
    Dim GrdTag_TrackingID As Integer = 154

    ''' <summary>
    ''' 155 is one more than the highest GrdTag value, 154, and also equals the number of GrdTag
    ''' fields, since 0 through 154 counts 155. A GrdTag field added after GrdTag_TrackingID would
    ''' take 155, so this value must be raised to stay past the end of the run.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 155
    ''' <summary>
    ''' A separate limit of 4 with no link to the GrdTag numbering. Like the other Dim fields it is
    ''' reset to 4 for every new instance of the form.
    ''' </summary>
    Dim tmpGrdMaxVisible As Integer = 4

    ''' <summary>
    ''' InitializeComponent is the first call, so the form's designer setup finishes before any
    ''' later statement in this constructor runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally ensures the base form's cleanup runs even if disposing the components
        ' container throws.
        Try
            ' Managed components are released only when disposing is True, meaning Dispose was
            ' called from code rather than from the finalizer. The null check covers a form whose
            ' components container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last so the form's own components are released before the base class tears down
            ' the window and its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
