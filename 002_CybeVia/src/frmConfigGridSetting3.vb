' Holds the state of a designer-generated form for grid settings: the child controls, public
' item-option fields, and a fixed numbering of grid positions. The constructor builds the
' controls, and Dispose tears down the designer component container before the base form. The
' GrdTag fields number grid positions 0 through 85 in declaration order, with no gaps or repeats.
' Public fields let other code set or read options directly, with no property logic in between.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConfigGridSetting3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before any WithEvents control field is used, because each one
    ''' stays Nothing until it is assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if disposing the
        ' component container throws.
        Try
            ' When disposing is False (the finalizer path), managed components are left alone. A
            ' Nothing container is skipped because the form may own no designer components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clauses on event handlers are re-attached
    ''' whenever a field is assigned a new control.
    ''' </summary>
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtColHeaderHeight As CybeVia.KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button

    ''' <summary>
    ''' These fields start at their type defaults (False for Boolean, 0 for Long) until other code
    ''' assigns them.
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
    Public tmpItemDis_Acc As Long
    Public tmpItemMark_Acc As Long

    ''' <summary>
    ''' These are mutable Integer fields, not Const values. Their initializers run when the instance
    ''' is built, before InitializeComponent runs in the constructor body.
    ''' </summary>
    Private GrdTag_ItmName As Integer = 0
    Private GrdTag_Alias As Integer = 1
    Private GrdTag_AccountPost As Integer = 2
    Private GrdTag_PriceCategory As Integer = 3
    Private GrdTag_ItemGRP As Integer = 4
    Private GrdTag_MC As Integer = 5
    Private GrdTag_ItemAddFld1 As Integer = 6
    Private GrdTag_ItemAddFld2 As Integer = 7
    Private GrdTag_ItemAddFld3 As Integer = 8
    Private GrdTag_ItemMRP As Integer = 9
    Private GrdTag_Qty As Integer = 10
    Private GrdTag_Unit As Integer = 11
    Private GrdTag_MainQty As Integer = 12
    Private GrdTag_MainUnit As Integer = 13
    Private GrdTag_FreeMU As Integer = 14
    Private GrdTag_ListPriceMU As Integer = 15

    ''' <summary>
    ''' Positions 16 to 21 and 22 to 27 follow the same six-slot pattern of factor, factor type,
    ''' quantity, unit, free, and list price.
    ''' </summary>
    Private GrdTag_ConFAU As Integer = 16
    Private GrdTag_ConFTypeAU As Integer = 17
    Private GrdTag_AltQty As Integer = 18
    Private GrdTag_AltUnit As Integer = 19
    Private GrdTag_FreeAU As Integer = 20
    Private GrdTag_ListPriceAU As Integer = 21

    Private GrdTag_ConFSU As Integer = 22
    Private GrdTag_ConFTypeSU As Integer = 23
    Private GrdTag_SubQty As Integer = 24
    Private GrdTag_SubUnit As Integer = 25
    Private GrdTag_FreeSU As Integer = 26
    Private GrdTag_ListPriceSU As Integer = 27
    Private GrdTag_ListPriceAllUnit As Integer = 28

    Private GrdTag_RatePerUnit As Integer = 29

    Private GrdTag_BCN As Integer = 30
    Private GrdTag_Para1 As Integer = 31
    Private GrdTag_Para2 As Integer = 32
    Private GrdTag_Para3 As Integer = 33
    Private GrdTag_Para4 As Integer = 34
    Private GrdTag_Para5 As Integer = 35

    ''' <summary>
    ''' Each numbered discount n sits at 34+2n and its amount at 35+2n. For example, n=3 gives 40
    ''' and 41.
    ''' </summary>
    Private GrdTag_Discount1 As Integer = 36
    Private GrdTag_DisAmt1 As Integer = 37
    Private GrdTag_Discount2 As Integer = 38
    Private GrdTag_DisAmt2 As Integer = 39
    Private GrdTag_Discount3 As Integer = 40
    Private GrdTag_DisAmt3 As Integer = 41
    Private GrdTag_Discount4 As Integer = 42
    Private GrdTag_DisAmt4 As Integer = 43
    Private GrdTag_Discount5 As Integer = 44
    Private GrdTag_DisAmt5 As Integer = 45
    Private GrdTag_TotalDis As Integer = 46
    Private GrdTag_AfterDiscount As Integer = 47

    ''' <summary>
    ''' Each numbered markup n sits at 46+2n and its amount at 47+2n. For example, n=5 gives 56 and
    ''' 57.
    ''' </summary>
    Private GrdTag_Markup1 As Integer = 48
    Private GrdTag_MarkAmt1 As Integer = 49
    Private GrdTag_Markup2 As Integer = 50
    Private GrdTag_MarkAmt2 As Integer = 51
    Private GrdTag_Markup3 As Integer = 52
    Private GrdTag_MarkAmt3 As Integer = 53
    Private GrdTag_Markup4 As Integer = 54
    Private GrdTag_MarkAmt4 As Integer = 55
    Private GrdTag_Markup5 As Integer = 56
    Private GrdTag_MarkAmt5 As Integer = 57
    Private GrdTag_TotalMrk As Integer = 58
    Private GrdTag_PerUnitSelection As Integer = 59
    Private GrdTag_NetPriceAllUnit As Integer = 60

    Private GrdTag_NetPriceMU As Integer = 61
    Private GrdTag_NetPriceAU As Integer = 62
    Private GrdTag_NetPriceSU As Integer = 63
    Private GrdTag_AmtBeforTax As Integer = 64
    Private GrdTag_IGSTPer As Integer = 65
    Private GrdTag_IGSTAmt As Integer = 66
    Private GrdTag_CessIGSTPer As Integer = 67
    Private GrdTag_CessIGSTAmt As Integer = 68
    Private GrdTag_ACessIGSTPer As Integer = 69
    Private GrdTag_ACessIGSTAmt As Integer = 70
    Private GrdTag_CGSTPer As Integer = 71
    Private GrdTag_CGSTAmt As Integer = 72
    Private GrdTag_SGSTPer As Integer = 73
    Private GrdTag_SGSTAmt As Integer = 74
    Private GrdTag_TaxPer As Integer = 75
    Private GrdTag_TaxType As Integer = 76
    Private GrdTag_TaxAmt As Integer = 77
    Private GrdTag_NetAmt As Integer = 78
    Private GrdTag_HSNCode As Integer = 79
    Private GrdTag_NotionalPer As Integer = 80
    Private GrdTag_NotionalAmt As Integer = 81

    Private GrdTag_DisStructure As Integer = 82
    Private GrdTag_MarkStructure As Integer = 83
    Private GrdTag_FreeQty As Integer = 84
    Private GrdTag_FreeUnit As Integer = 85
    ''' <summary>
    ''' At 86 this is one past the highest tag, 85, so it equals the number of tag positions.
    ''' </summary>
    Private tmpGrdIndex As Integer = 86

    Private tmpGrdMaxVisible As Integer = 4

End Class
