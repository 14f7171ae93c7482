#Region "Description"
' Module Name       :   frmFeatureOption
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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
