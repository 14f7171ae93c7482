' Partial form class that declares the form's input controls, its two buttons, its grid and its
' picture boxes, together with private and public state for one inventory voucher entry. The
' constructor builds the controls, and Dispose releases the designer's component container before
' the base form is disposed. The grid column index fields keep item name, quantity, unit and
' amount at columns 0 to 3, out of 4 columns in all.
Imports GALRAZO.DBMaster
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.SystemTables
Imports GALRAZO.VariousFunctionsService
Imports GALRAZO.NewMasterService
Imports GALRAZO.InventryVoucherFunction
Imports GALRAZO.MasterConfig
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGatePassInOut
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in other parts of this partial class attach to these controls with
    ''' Handles clauses; each field stays Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtMatCent As KPListBox
    Friend WithEvents lblMC As System.Windows.Forms.Label
    Friend WithEvents txtVchNo As KPTextBox
    Friend WithEvents lblVchno As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtParty As KPListBoxText
    Friend WithEvents lblParty As System.Windows.Forms.Label
    Friend WithEvents txtNarration1 As KPTextBox
    Friend WithEvents lblRemark1 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtDescription As KPTextBox
    Friend WithEvents txtDocNo As KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDocDate As KPText
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListMasters As KPListBox
    Friend WithEvents txtMode As KPListDefault
    Friend WithEvents txtDate As KPText
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDec As KPTextBox
    Friend WithEvents txtQty As KPTextBox
    Friend WithEvents txtUnit As KPListBox
    Friend WithEvents txtAmt As KPTextBox
    Friend WithEvents VchImage3 As System.Windows.Forms.PictureBox
    Friend WithEvents VchImage2 As System.Windows.Forms.PictureBox
    Friend WithEvents VchImage1 As System.Windows.Forms.PictureBox
    Friend WithEvents AccImage As System.Windows.Forms.PictureBox
    Friend WithEvents txtNarration2 As KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label

    ''' <summary>
    ''' Created with the form, so SaveData is never Nothing, even before any voucher is loaded.
    ''' </summary>
    Private SaveData As New GALRAZO.InventryVoucherUDT
    Private FormID As String


    Private tmpAdjRefcode As Long
    Private tmpAdjRefNo As String
    Private tmpJobDueDate As Date
    Private tmpJobDueDate_String As String

    ''' <summary>
    ''' Both are Public so code outside the form can set them, and both start at 0.
    ''' </summary>
    Public ModVchCode As Long = 0
    Public InventryVchtype As Long = 0
    Public tmpSeriesName As String
    Public tmpSeriescode As Long
    ''' <summary>
    ''' These are plain Dim fields, not constants. GrdTagColumnCount (4) must stay one more than the
    ''' highest index (Amount = 3), so any column added or moved needs these values changed
    ''' together.
    ''' </summary>
    Dim GrdTag_ItmName As Integer = 0
    Dim GrdTag_Qty As Integer = 1
    Dim GrdTag_Unit As Integer = 2
    Dim GrdTag_Amount As Integer = 3
    Dim GrdTagColumnCount As Integer = 4
    Dim VchSer As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig
    Dim vchData As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
    Dim Acc As GALRAZO.NewMasterService.udtMasterAcc
    Dim AccParty As GALRAZO.NewMasterService.udtMasterAcc

    ''' <summary>
    ''' InitializeComponent must run first, because every control field is Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if disposing the component container
        ' throws.
        Try
            ' Components are disposed only on an explicit Dispose call, when disposing is True,
            ' and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
