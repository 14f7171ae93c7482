' Declares part of a voucher item reference form: public fields for the voucher, party, item, unit
' conversion, quantity and price context, private fields for configuration, parameters and mouse
' state, and fixed column indices for the form's grid. The column index fields tie the grid's
' layout to the code that reads it, and RecalculateGrid uses them to sum the main, alternate and
' sub quantity columns into the labels below the grid. RecalculateGrid also stores the main
' quantity total in a public field, so that value is current only after the method has run.
Imports CybeVia.ConfigurationInfo
Imports BaseFunctions.mdlGeneral
Imports BaseFunctions.FinanceFunctions
Imports CybeVia.Configuration

Imports System.Drawing.Printing
Imports System.Security.Permissions

Imports System.Net.NetworkInformation

Imports Telnenia.Dalrimex
Imports System.Data.SqlClient
Imports CybeVia.Connection


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVchItemRef
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public FormID As String
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Dim tmpMarkValue As Double
    Public JobCardNoTrack As String
    Public JobProcess As Long
    Public JobRefcode As Long
    Public JobChargesShow As Boolean         ' Petrol Pump Indent(Final)
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    ''' <summary>
    ''' In Visual Basic the declared bound is the highest index, so this array holds 10001 entries,
    ''' indices 0 through 10000.
    ''' </summary>
    Dim tmpRef(10000) As String

    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ItemNoOfParaDefine As Integer = 5
    ''' <summary>
    ''' The bound of 5 gives six slots, indices 0 to 5, one more than the default parameter counts
    ''' above.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    Dim ConfigMisc As MasterStuctures.udtConfigMisc

    ''' <summary>
    ''' A Boolean converted with CInt gives -1 for True, not 1, so code should test it as True or
    ''' False rather than against the numbers in the note.
    ''' </summary>
    Public VchMasterType As Boolean    '0 Tag Entery, 1 Direct Voucher Entry
    Public RecTypeID As Integer
    Public RectypeAdjustID As Integer

    Private MsgRefInformation As String


    Public MIRecType As Integer 'MateriaL Issue/Recept Indicator
    Public tmpMethod As Integer
    Public Dated As Date
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public PartyCode As Long
    Public ItemOpnValue As Double
    Public VchSalePriceOption As Integer
    Public tmpVchCode As Long

    Public ItemCode As Long
    Public ItemGridSrno As Integer
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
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
    Public tmpMasterPurPrice As Double
    Public tmpMasterMrp As Double
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public VchBatchType As Boolean
    Public tmpAltContype As Integer
    Public tmpSubContype As Integer

    Public ItemName As String
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    Public tmpItemGrdAmt As Double
    Public tmpItemListPrice As Double
    ' ------  Grid Tag Column ------

    Dim GrdTag_RefNo As Integer = 0
    Dim GrdTag_ItemSrno As Integer = 1
    Dim GrdTag_ItemName As Integer = 2
    ''' <summary>
    ''' The combined parameter column comes just before five separate parameter columns at indices 4
    ''' to 8, the same count as the defaults of ConfigNoOfParaDefine and ItemNoOfParaDefine.
    ''' </summary>
    Dim GrdTag_ParamAll As Integer = 3
    Dim GrdTag_Param1 As Integer = 4
    Dim GrdTag_Param2 As Integer = 5
    Dim GrdTag_Param3 As Integer = 6
    Dim GrdTag_Param4 As Integer = 7
    Dim GrdTag_Param5 As Integer = 8
    Dim GrdTag_MainQty As Integer = 9
    Dim GrdTag_AltQty As Integer = 10
    Dim GrdTag_SubQty As Integer = 11
    Dim GrdTag_Date As Integer = 12
    Dim GrdTag_ItemCode As Integer = 13 'Ref. Code From Reference Table (Not ItemCode of Item Master #
    Dim GrdTag_MCCode As Integer = 14
    Dim GrdTag_BinCode As Integer = 15
    Dim GrdTag_Srno As Integer = 16
    Dim GrdTag_Price As Integer = 17
    Dim GrdTag_Amount As Integer = 18
    Dim GrdTag_RefCode As Integer = 19
    Dim GrdTag_ParaSrno As Integer = 20
    Dim GrdTag_JobItemCode As Integer = 21  ' Petrol Pump Indent(Final)
    Dim GrdTag_JobCharges As Integer = 22
    Dim GrdTag_TrackID As Integer = 23

    ''' <summary>
    ''' The indices run from 0 to 23, so the count is 24. A new column needs its own index and a
    ''' higher count, or any loop bounded by this count will miss it.
    ''' </summary>
    Dim GrdColumnCount As Integer = 24

    Private firstActive As Boolean

    ''' <summary>
    ''' Designer controls such as KpGridW1 exist only after InitializeComponent has run, so no code
    ''' may touch them before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call, when disposing is True,
            ' and not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Totals of the grid columns shown under the grid; the main quantity total is the quantity the save checks.
    Private Sub RecalculateGrid()
        ' The raw total is stored before it is formatted, so the public field keeps the
        ' unformatted value while the label shows the text from KPQuantityFormat.
        tmpItemMainQty = GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty)
        lblMainQty.Text = KPQuantityFormat(tmpItemMainQty, ConfInventoryVij.QtyDecimal)
        ' The alternate and sub totals are only displayed, each with its own decimal setting, and
        ' are not kept in any field.
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
    End Sub
End Class
