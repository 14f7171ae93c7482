' Partial form class that declares the form's labels, text boxes, list boxes, grid and buttons,
' along with configuration and item records and working unit and conversion values. A fixed set of
' integer fields gives each grid column its index, and RecalculateGrid reads two of those columns
' to show totals under the grid. Dispose releases the designer's component container before the
' base form's own cleanup.
Imports System.Data.OleDb
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing is True), and
            ' only if the container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents txtEnableParameter As KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents txtAlias As KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtGridMode As KPListDefault
    Friend WithEvents txtGridProcess As KPListBox
    Friend WithEvents txtGridQty As KPTextBox
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtGridItem As CybeVia.KPListBox
    Friend WithEvents ListYesNo As KPListDefault
    Friend WithEvents txtUnit As KPTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtGridUnit As KPListDefault
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDate As KPText
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGridBS As CybeVia.KPListBox

    Public Master_F3New As Boolean
    ''' <summary>
    ''' Assigning Nothing to a Long gives it the value 0, so the field starts at zero.
    ''' </summary>
    Public ModMasterCode As Long = Nothing
    Public Master_Duplicate As Boolean
    Dim ConfAcct As MasterStuctures.udtConfigAccount
    Dim confMisc As MasterStuctures.udtConfigMisc
    Dim ConfInv As MasterStuctures.udtConfigInventory
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3

    Dim ItmGrp As MasterStuctures.udtMasterItemGrp
    Dim Itm As MasterStuctures.udtMasterItem
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    Dim ItemGrpCode As Long
    ''' <summary>
    ''' VB array bounds are inclusive, so this declares six slots, indexes 0 through 5.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpConFAU As Double
    Dim tmpConFSU As Double
    Dim tmpSubContype As String
    Dim tmpAltContype As String
    Dim AltUnit As String
    Dim MainUnit As String
    Dim SubUnit As String
    Dim ItemtobeProduce As Long
    ''' <summary>
    ''' These fields map grid columns to indexes 0 through 26; GrdTag_ColCount of 27 equals the
    ''' number of columns listed. For example, GrdTag_Qty = 3 is the fourth column.
    ''' </summary>
    Dim GrdTag_ProcessName As Integer = 0
    Dim GrdTag_ModeType As Integer = 1
    Dim GrdTag_Item As Integer = 2
    Dim GrdTag_Qty As Integer = 3
    Dim GrdTag_MainQty As Integer = 4
    Dim GrdTag_AltQty As Integer = 5
    Dim GrdTag_SubQty As Integer = 6
    Dim GrdTag_Unit As Integer = 7
    Dim GrdTag_Price As Integer = 8
    Dim GrdTag_Amount As Integer = 9
    Dim GrdTag_ParamYesNo As Integer = 10
    Dim GrdTag_ProcessSquence As Integer = 11
    Dim GrdTag_GridNo As Integer = 12
    Dim GrdTag_WorkArea As Integer = 13
    Dim GrdTag_MC As Integer = 14
    Dim GrdTag_Bin As Integer = 15
    Dim GrdTag_Worker As Integer = 16
    Dim GrdTag_Machine As Integer = 17
    Dim GrdTag_Wastage As Integer = 18
    Dim GrdTag_LabourCharges As Integer = 19
    Dim GrdTag_ProcessMC As Integer = 20
    Dim GrdTag_ItemType As Integer = 21
    Dim GrdTag_BaseItem As Integer = 22
    Dim GrdTag_WasteageType As Integer = 23
    Dim GrdTag_CostCal As Integer = 24
    Dim GrdTag_Remark As Integer = 25
    Dim GrdTag_Remark1 As Integer = 26
    Dim GrdTag_ColCount As Integer = 27

    ''' <summary>
    ''' InitializeComponent must run before any control declared above is used, because until then
    ''' those fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ' Totals of the quantity and amount columns shown under the grid.
    Private Sub RecalculateGrid()
        ' The quantity total uses the decimal places configured in ConfInventoryVij.QtyDecimal.
        Label9.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Qty), ConfInventoryVij.QtyDecimal)
        ' The amount total always uses two decimal places, whatever the quantity precision is.
        Label3.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
