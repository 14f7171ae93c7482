' A Windows Forms dialog that shows one item's parameter rows in a KPGridW grid. Each row carries
' barcode and batch values, dates, five parameter values, prices, three quantities, an amount, a
' supplier, a narration and lot and tracking numbers. Integer fields fix the column position of
' each of these values. Public fields expose item, voucher, unit and quantity values that other
' classes can read or assign directly. RecalculateGrid sums the quantity and amount columns into
' the labels below the grid.
Imports GALRAZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemParameter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            ' The container stays Nothing when the designer added no components. When disposing is
            ' False the call comes from finalization, so managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents txtParaPredifine As KPListBox
    Friend WithEvents txtParaOpen As KPTextBox
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents ListSupplier As KPListBox
    Friend WithEvents txtDate2 As KPTextBox
    Friend WithEvents txtLotNarration As KPTextBox
    Friend WithEvents ItemImage As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtDate As KPText
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar

    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Dim vvalidDate As Boolean

    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3
    ''' <summary>
    ''' Both arrays are declared with an upper bound of 5, so each holds six elements, indices 0
    ''' through 5. This leaves room for five parameters whether they are indexed from 0 or from 1.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    ''' <summary>
    ''' Both counts start at 5, matching the five parameter columns Param1 to Param5.
    ''' </summary>
    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ItemNoOfParaDefine As Integer = 5

    Dim ConfigMisc As MasterStuctures.udtConfigMisc
    Dim ConfigParam As ConfigurationInfo.udtInvParameterSetting

    Dim tmpPrefix As String
    Dim tmpLength As Integer
    Dim tmpStartBCN As Long
    Dim tmpAlphanumeric_Type As Integer
    Dim tmpModeBarcodeSemi As Boolean

#Region "PUBLIC PROPERTIES"
    ''' <summary>
    ''' These are plain fields rather than properties, so values written here are not validated.
    ''' </summary>
    Public Opnqty As Double
    Public VchMasterType As Boolean
    Public Dated As DateTime
    Public ManufDated As DateTime
    Public ExpDated As DateTime
    Public ManufacDays As Integer
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public ItemMasterCode As Long
    Public ItemGrpCode As Long
    Public SupplierCode As Long
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public MCSrno As Integer
    Public MCCode As Long
    Public BinSrno As Integer
    Public BinCode As Long
    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public DayOfExpiry As Double
    Public VchBatchType As Boolean
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public ItemName As String
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    ''' <summary>
    ''' Unlike the fields around it, this one is declared with Dim, so it is private to the form.
    ''' </summary>
    Dim firstActive As Boolean
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
#End Region

    Private PNoImage As Integer = 0
    Private AutoNumber As Long
    ''' <summary>
    ''' The array has no size, so it is Nothing until a ReDim gives it one.
    ''' </summary>
    Dim G_RecordSet_Arry() As ADODB.Recordset
    ''' <summary>
    ''' The column positions run from 0 to 31 with no gaps, and colomIndex (32) is one past the
    ''' last. A new column must shift every later index and colomIndex. These are fields, not
    ''' constants, so code can reassign them.
    ''' </summary>
    Private GrdTag_BCN_Manual As Integer = 0
    Private GrdTag_Batch_Manual As Integer = 1
    Private GrdTag_ManufDate As Integer = 2
    Private GrdTag_ExpDate As Integer = 3
    Private GrdTag_Param1 As Integer = 4
    Private GrdTag_Param2 As Integer = 5
    Private GrdTag_Param3 As Integer = 6
    Private GrdTag_Param4 As Integer = 7
    Private GrdTag_Param5 As Integer = 8
    Private GrdTag_Date As Integer = 9
    Private GrdTag_MRP As Integer = 10
    Private GrdTag_SalePrice1 As Integer = 11
    Private GrdTag_SalePrice2 As Integer = 12
    Private GrdTag_SalePrice3 As Integer = 13
    Private GrdTag_MainQty As Integer = 14
    Private GrdTag_AltQty As Integer = 15
    Private GrdTag_SubQty As Integer = 16
    Private GrdTag_MainPrice As Integer = 17
    Private GrdTag_AltPrice As Integer = 18
    Private GrdTag_SubPrice As Integer = 19
    Private GrdTag_ListPrice As Integer = 20
    Private GrdTag_Discount As Integer = 21
    Private GrdTag_Markup As Integer = 22
    Private GrdTag_Amount As Integer = 23
    Private GrdTag_SupplierName As Integer = 24
    Private GrdTag_Narration As Integer = 25
    Private GrdTag_LotNumber As Integer = 26
    Private GrdTag_TrackingNo As Integer = 27
    Private GrdTag_BCN As Integer = 28
    Private GrdTag_Batch As Integer = 29
    Private GrdTag_BCNBatch_AutoNo As Integer = 30
    Private GrdTag_HSNNo As Integer = 31
    Private colomIndex As Integer = 32

    ''' <summary>
    ''' Controls exist only after InitializeComponent returns, so any setup that touches them must
    ''' follow this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity label is formatted with its own decimal setting: QtyDecimal for main,
        ' AltQtyDecimal for alternate and SubUnitDecimal for sub quantity. The amount always uses
        ' 2 places. For example, if GrdTag_MainQty (column 14) holds 2.5 and 1.25, the value
        ' passed for formatting is 3.75.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
