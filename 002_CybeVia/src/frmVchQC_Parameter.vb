' Holds the controls and working state of a Windows form, split as a partial class whose other
' part supplies the behaviour. The Dispose override releases the designer's component container
' before handing off to the base form. The region of fields keeps configuration structures, unit
' names and conversion factors, and a fixed set of integer column positions for the KpGridW1 grid.
' Code that reads or writes that grid is expected to address cells through these positions rather
' than literal numbers.
Imports GALRAZO.ConfigurationInfo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVchQC_Parameter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit dispose, not during finalization, and
            ' only if a container was ever created.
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
    ''' Each control is declared WithEvents so that handler methods can attach to its events with a
    ''' Handles clause.
    ''' </summary>
    Friend WithEvents txtLotNarration As CybeVia.KPTextBox
    Friend WithEvents txtDate2 As CybeVia.KPTextBox
    Friend WithEvents ListSupplier As CybeVia.KPListBox
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents txtParaOpen As CybeVia.KPTextBox
    Friend WithEvents txtParaPredifine As CybeVia.KPListBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtDate As CybeVia.KPText
    Friend WithEvents KpText2 As CybeVia.KPText
    Friend WithEvents lblStk As System.Windows.Forms.Label
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblSub4 As System.Windows.Forms.Label
    Friend WithEvents lblSub3 As System.Windows.Forms.Label
    Friend WithEvents lblSub2 As System.Windows.Forms.Label
    Friend WithEvents lblSub1 As System.Windows.Forms.Label
    Friend WithEvents lblAlt4 As System.Windows.Forms.Label
    Friend WithEvents lblAlt3 As System.Windows.Forms.Label
    Friend WithEvents lblAlt2 As System.Windows.Forms.Label
    Friend WithEvents lblAlt1 As System.Windows.Forms.Label
    Friend WithEvents lblMain4 As System.Windows.Forms.Label
    Friend WithEvents lblMain3 As System.Windows.Forms.Label
    Friend WithEvents lblMain2 As System.Windows.Forms.Label
    Friend WithEvents lblMain1 As System.Windows.Forms.Label

#Region "Variable Declaration"
    Dim firstActive As Boolean
    ''' <summary>
    ''' Five matches the five parameter columns in the grid, at positions 1 through 5.
    ''' </summary>
    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ConfigParam As udtInvParameterSetting
    Public ItemGrpCode As Int64
    ''' <summary>
    ''' In Visual Basic an upper bound of 5 gives six slots, 0 to 5, so parameter n can sit at index
    ''' n. For example, parameter 3 goes in slot 3 and slot 0 is spare.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    Public tmpItemGrp As Int64
    ''' <summary>
    ''' Zero is the starting value before any voucher code is assigned.
    ''' </summary>
    Public ModVchCode As Int64 = 0
    Public ItemSrno As Int32
    Public AutoVchNo As Int64 = 0
    Private tmpDualDate As Date

    Public tmpSeriesName As String
    Public InventryVchtype As Int64
    Public tmpSeriescode As Int64

    Public MCCode As Int64 '' Main Unit Code
    Public MainUnitName As String
    Public AltUnitName As String
    Public SubUnitName As String
    Public ConFAU As Double
    Public ConFSU As Double
    Public ConFTypeAU As String
    Public ConFTypeSU As String

    Dim VchSer As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig
    Dim vchData As MasterStuctures.TranSaleVchHeaderDetails

    Dim tmpR1 As Integer
    Dim tmpC1 As Integer
    Public FormID As String

    '' Grid
    Dim GrdTag_BCN As Int32 = 0
    ''' <summary>
    ''' Positions 1 to 5 hold the five parameter values. 6 to 11 pair each quantity with its unit,
    ''' and 12 to 15 hold the two conversion factors and their types.
    ''' </summary>
    Dim GrdTag_Param1 As Int32 = 1      '' Parameter 1
    Dim GrdTag_Param2 As Int32 = 2      '' Parameter 2
    Dim GrdTag_Param3 As Int32 = 3      '' Parameter 3
    Dim GrdTag_Param4 As Int32 = 4      '' Parameter 4
    Dim GrdTag_Param5 As Int32 = 5      '' Parameter 5
    Dim GrdTag_MainQty As Int32 = 6     '' Main Qty
    Dim GrdTag_MainUnit As Int32 = 7    '' Main Unit
    Dim GrdTag_AltQty As Int32 = 8      '' Alternate QTY
    Dim GrdTag_AltUnit As Int32 = 9     '' Alternate Unit
    Dim GrdTag_SubQty As Int32 = 10
    Dim GrdTag_SubUnit As Int32 = 11
    Dim GrdTag_ConFAU As Int32 = 12
    Dim GrdTag_ConFSU As Int32 = 13
    Dim GrdTag_ConFTypeAU As Int32 = 14
    Dim GrdTag_ConFTypeSU As Int32 = 15
    ''' <summary>
    ''' Positions 16 to 24 form three groups of three: short, rejected and accepted. Each group
    ''' gives the main, alternate and sub unit in that order.
    ''' </summary>
    Dim GrdTag_MainShort As Int32 = 16
    Dim GrdTag_AltShort As Int32 = 17
    Dim GrdTag_SubShort As Int32 = 18
    Dim GrdTag_MainRejected As Int32 = 19
    Dim GrdTag_AltRejected As Int32 = 20
    Dim GrdTag_SubRejected As Int32 = 21
    Dim GrdTag_MainAccepted As Int32 = 22
    Dim GrdTag_AltAccepted As Int32 = 23
    Dim GrdTag_SubAccepted As Int32 = 24
    Dim GrdTag_ItemCode As Int32 = 25
    Dim GrdTag_MainUnitCode As Int32 = 26
    Dim GrdTag_AltUnitCode As Int32 = 27
    Dim GrdTag_SubUnitCode As Int32 = 28
    ''' <summary>
    ''' Each parameter's code sits 28 columns after its value. For example, parameter 3 at position
    ''' 3 has its code at 31.
    ''' </summary>
    Dim GrdTag_Param1_Code As Int32 = 29
    Dim GrdTag_Param2_Code As Int32 = 30
    Dim GrdTag_Param3_Code As Int32 = 31
    Dim GrdTag_Param4_Code As Int32 = 32
    Dim GrdTag_Param5_Code As Int32 = 33
    ''' <summary>
    ''' Set to 34, one more than the highest position, 33, so it counts the grid positions 0 to 33.
    ''' </summary>
    Dim tmpGrdIndex As Int32 = 34
#End Region

    ''' <summary>
    ''' Builds the form's controls, so the WithEvents fields refer to live controls once
    ''' construction finishes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
