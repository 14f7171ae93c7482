' Declares part of a Windows Forms form that holds packing-list entry controls: weight and
' case-count boxes, several plain text boxes, a list view and labels. It also keeps voucher state,
' configuration structures and recordsets that are shared across the form's members. A fixed table
' of integer fields maps grid column positions 0 to 41. The constructor builds the controls, and
' Dispose releases the component container.
Option Strict Off
Imports DuFusion

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVchPackingList2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base class dispose its handles even if releasing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed container
            ' is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtGrossWt As KPTextBox
    Friend WithEvents lblGrossWt As System.Windows.Forms.Label
    Friend WithEvents txtTWt As KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtNetWt As KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNOC As KPTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtItemCode As System.Windows.Forms.TextBox
    Friend WithEvents txtRefCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtParaCode1 As System.Windows.Forms.TextBox
    Friend WithEvents txtParaCode2 As System.Windows.Forms.TextBox
    Friend WithEvents txtParaCode3 As System.Windows.Forms.TextBox
    Friend WithEvents txtParaCode4 As System.Windows.Forms.TextBox
    Friend WithEvents txtParaCode5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPartyCode As System.Windows.Forms.TextBox
    Friend WithEvents PenJobRefList As System.Windows.Forms.ListView
    Friend WithEvents txtJobCardRef As System.Windows.Forms.TextBox
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents txtItm As CybeVia.KPTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label

    Dim SaveData As New GALRAZO.InventryVoucherUDT
    Private PenVchcode As Long
    Private getBal As GALRAZO.MasterService.udtStkBalance
    ''' <summary>
    ''' With VB's multi-name syntax both names get the trailing type, so both are ADODB recordsets;
    ''' SqlCmd and SqlCmdTmp below are both String.
    ''' </summary>
    Dim Record_Set, Record_SetTmp As ADODB.Recordset
    Dim SqlCmd, SqlCmdTmp As String
    Private PenRefCode As String
    Private PenVchtype As String
    Public hsize1 As Integer, hsize2 As Integer, hsize3 As Integer, hsize4 As Integer, hsize5 As Integer
#Region "Declartion"
    Private RowI As Integer
    Private RowI_Value As String
    Private firstActive As Boolean

    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    ''' <summary>
    ''' VB array bounds are upper bounds, so each of these arrays has six slots, indexed 0 through
    ''' 5.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    Public tmpItemGrp As Long
    ''' <summary>
    ''' Assigning Nothing to a Long gives its default, so ModVchCode and AutoVchNo both start at 0.
    ''' </summary>
    Public ModVchCode As Long = Nothing
    Public AutoVchNo As Long = Nothing
    Private tmpDualDate As Date
    Public tmpSeriesName As String
    Public InventryVchtype As Long
    Public tmpSeriescode As Long
    Private VchSer As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig
    Dim vchData As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
    Dim tmpR1 As Integer, tmpC1 As Integer
    Dim FormID As String
    Dim SetEditTypeTemp As Boolean

    ''' <summary>
    ''' These are instance fields declared with Dim, not Const, so each form instance carries its
    ''' own copies and code could reassign them.
    ''' </summary>
    Dim GrdTag_ItemName As Integer = 0
    Dim GrdTag_MainQty As Integer = 1
    Dim GrdTag_MainUnit As Integer = 2
    Dim GrdTag_PackingNo As Integer = 3
    Dim GrdTag_Marka As Integer = 4
    Dim GrdTag_PackedQty As Integer = 5
    Dim GrdTag_PackedUnit As Integer = 6


    ''' <summary>
    ''' Each packed quantity sits in the column just before its unit: the alternate pair is 7 and 8,
    ''' and the sub pair is 9 and 10.
    ''' </summary>
    Dim GrdTag_PackedAltQty As Integer = 7
    Dim GrdTag_PackedAltUnit As Integer = 8


    Dim GrdTag_PackedSubQty As Integer = 9
    Dim GrdTag_PackedSubUnit As Integer = 10


    ''' <summary>
    ''' Conversion columns come in type and factor pairs: 11 and 12 for the alternate unit, and 13
    ''' and 14 for the sub unit.
    ''' </summary>
    Dim GrdTag_ConFTypeAU As Integer = 11
    Dim GrdTag_ConFAU As Integer = 12


    Dim GrdTag_ConFTypeSU As Integer = 13
    Dim GrdTag_ConFSU As Integer = 14

    Dim GrdTag_GrossWeight As Integer = 15
    Dim GrdTag_Value As Integer = 16
    Dim GrdTag_Remarks As Integer = 17

    ''' <summary>
    ''' The twenty description columns are contiguous, so DescN sits at column 17 + N; for example,
    ''' Desc5 is 22 and Desc20 is 37.
    ''' </summary>
    Dim GrdTag_Desc1 As Integer = 18
    Dim GrdTag_Desc2 As Integer = 19
    Dim GrdTag_Desc3 As Integer = 20
    Dim GrdTag_Desc4 As Integer = 21
    Dim GrdTag_Desc5 As Integer = 22
    Dim GrdTag_Desc6 As Integer = 23
    Dim GrdTag_Desc7 As Integer = 24
    Dim GrdTag_Desc8 As Integer = 25
    Dim GrdTag_Desc9 As Integer = 26
    Dim GrdTag_Desc10 As Integer = 27
    Dim GrdTag_Desc11 As Integer = 28
    Dim GrdTag_Desc12 As Integer = 29
    Dim GrdTag_Desc13 As Integer = 30
    Dim GrdTag_Desc14 As Integer = 31
    Dim GrdTag_Desc15 As Integer = 32
    Dim GrdTag_Desc16 As Integer = 33
    Dim GrdTag_Desc17 As Integer = 34
    Dim GrdTag_Desc18 As Integer = 35
    Dim GrdTag_Desc19 As Integer = 36
    Dim GrdTag_Desc20 As Integer = 37

    ''' <summary>
    ''' The main alternate and sub quantity columns follow the descriptions at 38 through 41, not
    ''' next to the main quantity at 1.
    ''' </summary>
    Dim GrdTag_AltQty As Integer = 38
    Dim GrdTag_AltUnit As Integer = 39

    Dim GrdTag_SubQty As Integer = 40
    Dim GrdTag_SubUnit As Integer = 41


    ''' <summary>
    ''' The value 42 is one more than the highest column index above (41).
    ''' </summary>
    Dim tmpGrdIndex As Integer = 42

#End Region

    ''' <summary>
    ''' The controls must be created here before any member touches the WithEvents fields, which
    ''' stay Nothing until then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
