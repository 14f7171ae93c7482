' A partial Windows Form class that keeps public context fields, fixed grid column positions and
' scratch state for the finished-goods tracking screen. RecalculateGrid sums the main, alternate
' and sub quantity columns of KpGridW1's grid and writes each total to its label, so it must run
' after grid values change to keep the labels current.
Imports System.ComponentModel
Imports BarcodeLib
Imports BarcodeLib.Barcode


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public FormID As String
    Public TrackID As String
    Private firstActive As Boolean
    Public ItemMasterCode As Long
    Public MCCode As Long
    Public PickIssueReceive As Integer
    Public ProcessCode As Long
    ''' <summary>
    ''' The bound 10000 is the upper index, so this array holds 10001 strings, indexes 0 through
    ''' 10000.
    ''' </summary>
    Private tmpRef(10000) As String
    Public RectypeAdjustID As Long
    Public OpenVchType As Integer
    Public MIRecType As Integer

    Public vchcode As Long


    Public RecType As Long
    Public AdjRecType As Long
    Public SeriesCode As Long
    Public Vchtype As Long
    Public ItemGrpCode As Long

    Public RectypeID As Integer
    Public JobId As String
    Public PartyCode As Long
    Private tmpR1 As Integer
    Private tmpC1 As Integer

    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting

    ''' <summary>
    ''' Each GrdTag_ field is a grid column position, from 0 to 24. RecalculateGrid reads columns 7,
    ''' 9 and 11 through these fields, so reordering the grid's columns means changing these values
    ''' to match.
    ''' </summary>
    Private GrdTag_ItemName As Integer = 0
    Private GrdTag_ProcessName As Integer = 1
    Private GrdTag_Param1 As Integer = 2
    Private GrdTag_Param2 As Integer = 3
    Private GrdTag_Param3 As Integer = 4
    Private GrdTag_Param4 As Integer = 5
    Private GrdTag_Param5 As Integer = 6

    Private GrdTag_MainQty As Integer = 7
    Private GrdTag_MainUnit As Integer = 8
    Private GrdTag_AltQty As Integer = 9
    Private GrdTag_AltUnit As Integer = 10
    Private GrdTag_SubQty As Integer = 11
    Private GrdTag_SubUnit As Integer = 12
    Private GrdTag_ConFAU As Integer = 13
    Private GrdTag_ConFTypeAU As Integer = 14
    Private GrdTag_ConFSU As Integer = 15
    Private GrdTag_ConFTypeSU As Integer = 16
    Private GrdTag_JobId As Integer = 17

    Private GrdTag_DueDated As Integer = 18
    Private GrdTag_Refcode As Integer = 19
    Private GrdTag_LotNo As Integer = 20
    Private GrdTag_Costing As Integer = 21
    Private GrdTag_Amt As Integer = 22
    Private GrdTag_TrackID As Integer = 23
    Private GrdTag_ColIndex As Integer = 24

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the components throws. The
        ' components are disposed only when disposing is True.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity total is formatted with its own decimal count from ConfInventoryVij. The
        ' three totals are computed independently, so their order does not matter.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
    End Sub
End Class
