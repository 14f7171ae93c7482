' Designer-side half of a bulk item form, declaring its price text boxes, group boxes, labels and
' two radio buttons as event-bound fields, plus two public string fields. The constructor calls
' InitializeComponent, and Dispose releases the components container before handing off to the
' base form's disposal.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBulkItemFeature
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures MyBase.Dispose still runs even if disposing the components container
        ' throws.
        Try
            ' Managed components are disposed only on an explicit Dispose call; components may be
            ' Nothing, so it is checked first.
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
    ''' WithEvents lets methods with Handles clauses bind to these controls, and assigning a new
    ''' control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents lblSalePriceAlt As System.Windows.Forms.Label
    Friend WithEvents lblSelfPriceMain As System.Windows.Forms.Label
    Friend WithEvents lblMinSaleMain As System.Windows.Forms.Label
    Friend WithEvents lblMRPMain As System.Windows.Forms.Label
    Friend WithEvents lblPurPriceMain As System.Windows.Forms.Label
    Friend WithEvents lblSalePriceMain As System.Windows.Forms.Label
    ''' <summary>
    ''' The Sub, Alt and unprefixed price boxes each cover sale, purchase, MRP and minimum sale;
    ''' only the unprefixed set also has txtSelfPrice.
    ''' </summary>
    Friend WithEvents txtSubSalePrice As KPTextBox
    Friend WithEvents txtSubPurPrice As KPTextBox
    Friend WithEvents txtSubMRPPrice As KPTextBox
    Friend WithEvents txtSubMinSale As KPTextBox
    Friend WithEvents txtAltSalePrice As KPTextBox
    Friend WithEvents txtAltPurPrice As KPTextBox
    Friend WithEvents txtAltMRPPrice As KPTextBox
    Friend WithEvents txtAltMinSale As KPTextBox
    Friend WithEvents txtSalePrice As KPTextBox
    Friend WithEvents txtPurPrice As KPTextBox
    Friend WithEvents txtMRPPrice As KPTextBox
    Friend WithEvents txtMinSale As KPTextBox
    Friend WithEvents txtSelfPrice As KPTextBox
    Friend WithEvents KpGroup2 As KPGroup
    Friend WithEvents KpGroup3 As KPGroup
    Friend WithEvents KpGroup4 As KPGroup
    Friend WithEvents txtPurDisComp As KPTextBox
    Friend WithEvents txtPurCompMarkUp As KPTextBox
    Friend WithEvents txtSaleDisComp As KPTextBox
    Friend WithEvents txtSaleCompMarkUp As KPTextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Both fields are typed String by the shared As clause and stay Nothing until something
    ''' assigns them.
    ''' </summary>
    Public tmpfiltertype, tmpfilterNmae As String
End Class
