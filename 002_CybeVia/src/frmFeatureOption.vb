#Region "Description"
' Module Name       :   frmFeatureOption
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ' The work-order tracking number choices of the feature list (udtInvWorkOrderDet.BasedOn).
    Private Const VchNo As Integer = ENUM_TRACKINGNO_BASEDON.SystemGeneratedPerForm, VchNo_ItemAlias As Integer = ENUM_TRACKINGNO_BASEDON.SystemGeneratedPerPurchase, VchNo_ItemAlias_Param1 As Integer = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam1Based, VchNo_ItemAlias_Param2 As Integer = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam2Based, VchNo_ItemAlias_Param3 As Integer = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam3Based
    Private Const VchNo_ItemAlias_Param4 As Integer = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam4Based, VchNo_ItemAlias_Param5 As Integer = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam5Based, VchNo_Param1_Param2 As Integer = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam1Param2Based, VchNo_Param1_Param3 As Integer = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam1Param3Based, VchNo_Param1_Param4 As Integer = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam1Param4Based
    Private Const VchNo_Param1_Param5 As Integer = ENUM_TRACKINGNO_BASEDON.SystemGeneratedParam1Param5Based, LotNo As Integer = ENUM_TRACKINGNO_BASEDON.LotNoBased, AutoRandom As Integer = ENUM_TRACKINGNO_BASEDON.AutoNumber, AutoContinues As Integer = ENUM_TRACKINGNO_BASEDON.FormWise
    ' The other stored choices the save writes, valued as the load (frmFeatureOption.3) reads them.
    Private Const Ask As Integer = 0, GPRatio As Integer = 1, Manually As Integer = 2, StkStuItemWise As Integer = 3, StkStuParamWise As Integer = 4, StkStuBatchWise As Integer = 5, StkStuSNWise As Integer = 6
    Private Const GSTv As Integer = 0, NonGST As Integer = 1, Regular As Integer = 0, Composition As Integer = 1, ItemGroup As Integer = 1, MaterialCentre As Integer = 2, TaxCategory As Integer = 3
    Private Const SingleVchSchemes As Integer = 0, TargetBasedSchemes As Integer = 1, BothTypeOfSchemes As Integer = 2
    Private Enum MasterTab As Integer
        CountryName = 55
        StateName = 56
    End Enum

    Friend WithEvents txtEnableSaleMarkStruc As CybeVia.KPTextBox
    Friend WithEvents Label199 As System.Windows.Forms.Label
    Friend WithEvents txtEnablePurcDiscStruc As CybeVia.KPTextBox
    Friend WithEvents Label198 As System.Windows.Forms.Label
    Friend WithEvents txtEnableSaleDiscStruc As CybeVia.KPTextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents SaleModeDiscDefMaster As System.Windows.Forms.RadioButton
    Friend WithEvents SaleSameDiscPartySameItem As System.Windows.Forms.RadioButton
    Friend WithEvents SalePartyDiscItemWise As System.Windows.Forms.RadioButton
    Friend WithEvents SaleAnyDiscPartySameItem As System.Windows.Forms.RadioButton
    Friend WithEvents Label108 As System.Windows.Forms.Label
    ''' <summary>
    ''' These six declarations name KPTextBox and KPListDefault without the CybeVia prefix. They
    ''' resolve because the class sits inside Namespace CybeVia. Moving the class out of that
    ''' namespace leaves them unresolved unless an Imports brings CybeVia into scope, while the
    ''' fully qualified declarations above keep compiling.
    ''' </summary>
    Friend WithEvents txtEnableDateWiseItmPricing As KPTextBox
    Friend WithEvents txtEnableNotional As KPTextBox
    Friend WithEvents txtPurcMarkStruc As KPListDefault
    Friend WithEvents txtSaleMarkStruc As KPListDefault
    Friend WithEvents txtPurcDiscStruc As KPListDefault
    Friend WithEvents txtSaleDiscStruc As KPListDefault

    ''' <summary>
    ''' ModMasterCode is a per-instance Public field and stays 0 until a caller assigns it. The
    ''' constants below are 1, 2 and 3, so an unassigned value matches none of them.
    ''' </summary>
    Public ModMasterCode As Integer
    ''' <summary>
    ''' FirstTimeActive starts False on every new instance. The flag belongs to one form instance,
    ''' so a value set on one instance is not seen by another.
    ''' </summary>
    Public FirstTimeActive As Boolean
    ''' <summary>
    ''' tmpCurrDecimal is a Double and holds 0.0 until assigned.
    ''' </summary>
    Public tmpCurrDecimal As Double
    ''' <summary>
    ''' tmpImpExpCode holds Nothing until assigned. Calling a String member on it first, such as
    ''' Length or Trim, throws NullReferenceException.
    ''' </summary>
    Public tmpImpExpCode As String
    ''' <summary>
    ''' tmpCurrConversionFactor starts False.
    ''' </summary>
    Public tmpCurrConversionFactor As Boolean
    ''' <summary>
    ''' Public Const values are copied into every place that uses them, including other assemblies,
    ''' so changing one of these numbers means rebuilding those callers. Keep the three values
    ''' distinct, because a Select Case or a lookup on them cannot tell two equal constants apart.
    ''' </summary>
    Public Const Item_Group As Integer = 1
    Public Const Material_Centre As Integer = 2
    Public Const Tax_Category As Integer = 3
End Class
