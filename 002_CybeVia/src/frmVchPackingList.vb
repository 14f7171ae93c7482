' Declares a form's child controls, the voucher and configuration state it keeps between events,
' and a table of integer column positions for its grid. The constructor runs InitializeComponent
' as its only step. Dispose releases the shared components container before handing off to the
' base Form.
Option Explicit On

Imports GALRAZO
Imports System.Data.Sql
Imports BarcodeLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor does nothing but call InitializeComponent, so any setup that needs the
    ''' controls must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form is still disposed even if disposing the
        ' components container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True) and only if the
            ' container exists; when disposing is False, managed objects are left alone and only
            ' the base class runs.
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
    ''' WithEvents lets handlers declared with Handles attach to these fields, and assigning a new
    ''' control to a field moves those handlers onto it. Several fields use CybeVia control types
    ''' rather than standard Windows Forms ones.
    ''' </summary>
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtVchNo As CybeVia.KPTextBox
    Friend WithEvents lblVchno As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNarration1 As CybeVia.KPTextBox
    Friend WithEvents txtNarration2 As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents ListMasters As CybeVia.KPListBoxText
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents lblAllQty As System.Windows.Forms.Label
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents lblStk As System.Windows.Forms.Label
    Friend WithEvents txtParaOpen As CybeVia.KPTextBox
    Friend WithEvents txtParaPredifine As CybeVia.KPListBox
    Friend WithEvents txtDescription As CybeVia.KPTextBox
    Friend WithEvents RefListParaAdjust As System.Windows.Forms.ListBox
    Friend WithEvents txtParaAdjust As System.Windows.Forms.TextBox
    Friend WithEvents cmdDropDown As System.Windows.Forms.Button
    Friend WithEvents txtItemBarcode As CybeVia.KPTextBarcode
    Friend WithEvents RefList As System.Windows.Forms.ListBox
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents cmdPaste As System.Windows.Forms.Button
    Friend WithEvents txtDateNepali As CybeVia.KPDate
    Friend WithEvents lblType2 As System.Windows.Forms.Label
    Friend WithEvents txtType2 As CybeVia.KPListDefault
    Friend WithEvents txtMode As CybeVia.KPListBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtMatCent As CybeVia.KPListBox
    Friend WithEvents lblMC As System.Windows.Forms.Label
    Friend WithEvents txtParty As CybeVia.KPListBoxText
    Friend WithEvents lblParty As System.Windows.Forms.Label
    Friend WithEvents lblCurBalance As System.Windows.Forms.Label
    Friend WithEvents ListPackMaterial As CybeVia.KPListBox
    Friend WithEvents lblPackQty As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblGWeight As System.Windows.Forms.Label
    Friend WithEvents txtJobProcess As CybeVia.KPListBox
    Friend WithEvents lblJobProcess As System.Windows.Forms.Label
    Friend WithEvents txtMatCent2 As CybeVia.KPListBox

    ''' <summary>
    ''' SaveData is created along with the form and lives as long as it. The other state fields
    ''' start at their type defaults (0, Nothing, False) unless an initializer is given.
    ''' </summary>
    Dim SaveData As New InventryVoucherUDT
    Private getBal As GALRAZO.MasterService.udtStkBalance
    Dim PenVchcode As Long
    Dim PenRefCode As String
    Dim PenVchtype As String
    Dim RowI As Integer
    Dim RowI_Value As String
    Dim firstActive As Boolean
    Dim ConfigParam As ConfigurationInfo.udtInvParameterSetting
    ''' <summary>
    ''' Both arrays hold six elements, indexes 0 to 5, because a Visual Basic array declaration
    ''' gives the upper bound rather than the length.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    Public tmpItemGrp As Long
    ''' <summary>
    ''' ModVchCode and AutoVchNo are Public, so code outside the form can read or set them; both
    ''' start at zero.
    ''' </summary>
    Public ModVchCode As Long = 0
    Public AutoVchNo As Long = 0

    Dim tmpDualDate As Date
    Public tmpSeriesName As String
    Public InventryVchtype As Long
    Public tmpSeriescode As Long
    Dim VchSer As ConfigurationInfo.udtVoucherSeriesConfig
    Dim vchData As InventryVoucherUDT.TranSaleVchHeaderDetails
    Dim tmpR1 As Integer
    Dim tmpC1 As Integer

    Dim FormID As String

    ''' <summary>
    ''' Each GrdTag value is a fixed grid column position, numbered consecutively from 0 (ItemName)
    ''' to 41 (SubUnit). Inserting a column in the middle means renumbering every value after it.
    ''' The description columns follow a simple rule: Desc1 sits at 18, so DescN is at 17 + N, which
    ''' puts Desc20 at 37.
    ''' </summary>
    Dim GrdTag_ItemName As Integer = 0
    Dim GrdTag_MainQty As Integer = 1
    Dim GrdTag_MainUnit As Integer = 2
    Dim GrdTag_PackingNo As Integer = 3
    Dim GrdTag_Marka As Integer = 4
    Dim GrdTag_PackedQty As Integer = 5
    Dim GrdTag_PackedUnit As Integer = 6
    Dim GrdTag_PackedAltQty As Integer = 7
    Dim GrdTag_PackedAltUnit As Integer = 8
    Dim GrdTag_PackedSubQty As Integer = 9
    Dim GrdTag_PackedSubUnit As Integer = 10
    Dim GrdTag_ConFTypeAU As Integer = 11
    Dim GrdTag_ConFAU As Integer = 12
    Dim GrdTag_ConFTypeSU As Integer = 13
    Dim GrdTag_ConFSU As Integer = 14
    Dim GrdTag_GrossWeight As Integer = 15
    Dim GrdTag_Value As Integer = 16
    Dim GrdTag_Remarks As Integer = 17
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
    ''' The alternate and sub quantity and unit columns come after the twenty description columns,
    ''' not next to MainQty at 1 and MainUnit at 2.
    ''' </summary>
    Dim GrdTag_AltQty As Integer = 38
    Dim GrdTag_AltUnit As Integer = 39
    Dim GrdTag_SubQty As Integer = 40
    Dim GrdTag_SubUnit As Integer = 41
    ''' <summary>
    ''' tmpGrdIndex holds 42, one more than the highest column position above, which equals the
    ''' count of positions from 0 to 41.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 42
End Class
