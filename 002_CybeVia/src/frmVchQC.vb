' Declares the controls and the per-voucher state of a Windows Forms voucher form, which the
' designer and event code of this partial class build on. The controls are labels, a KPGridW grid,
' KP text and list boxes, and Save and Quit buttons. The fields hold voucher codes and numbers,
' the configuration parameters, five voucher series records, the header details, and integer
' positions that number the grid's columns. Dispose releases the designer's component container
' before the base form. The constructor calls InitializeComponent, so the controls declared here
' exist once construction ends.
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.vchType
Imports GALRAZO.MasterType

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVchQC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if disposing the component container
        ' throws.
        Try
            ' Components are released only on explicit disposal (disposing is True), not during
            ' finalization; the Nothing check covers a form whose designer created no container.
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
    ''' WithEvents lets methods declared with Handles clauses attach to these controls' events.
    ''' </summary>
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents lblVchno As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents ListMasters As KPListBoxText
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents lblMain1 As System.Windows.Forms.Label
    Friend WithEvents lblStk As System.Windows.Forms.Label
    Friend WithEvents txtParaOpen As KPTextBox
    Friend WithEvents txtParaPredifine As KPListBox
    Friend WithEvents txtDescription As KPTextBox
    Friend WithEvents RefListParaAdjust As System.Windows.Forms.ListBox
    Friend WithEvents txtParaAdjust As System.Windows.Forms.TextBox
    Friend WithEvents lblParty As System.Windows.Forms.Label
    Friend WithEvents lblDate2 As System.Windows.Forms.Label
    Friend WithEvents lblVchno2 As System.Windows.Forms.Label
    Friend WithEvents lblLocation2 As System.Windows.Forms.Label
    Friend WithEvents lblParty2 As System.Windows.Forms.Label
    Friend WithEvents lblMain2 As System.Windows.Forms.Label
    Friend WithEvents lblMain3 As System.Windows.Forms.Label
    Friend WithEvents lblMain4 As System.Windows.Forms.Label
    Friend WithEvents lblAlt4 As System.Windows.Forms.Label
    Friend WithEvents lblAlt3 As System.Windows.Forms.Label
    Friend WithEvents lblAlt2 As System.Windows.Forms.Label
    Friend WithEvents lblAlt1 As System.Windows.Forms.Label
    Friend WithEvents lblSub4 As System.Windows.Forms.Label
    Friend WithEvents lblSub3 As System.Windows.Forms.Label
    Friend WithEvents lblSub2 As System.Windows.Forms.Label
    Friend WithEvents lblSub1 As System.Windows.Forms.Label
    Friend WithEvents lblShortVch As System.Windows.Forms.Label
    Friend WithEvents lblRejectVch As System.Windows.Forms.Label
    Friend WithEvents lblQCDone As System.Windows.Forms.Label
    Friend WithEvents lblCreateStatus As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDate As KPText
    Friend WithEvents txtNarration1 As KPTextBox
    Friend WithEvents lblRemark1 As System.Windows.Forms.Label
    Friend WithEvents txtNarration2 As KPTextBox
    Friend WithEvents lblRemark2 As System.Windows.Forms.Label
    Friend WithEvents lblSub5 As System.Windows.Forms.Label
    Friend WithEvents lblAlt5 As System.Windows.Forms.Label
    Friend WithEvents lblMain5 As System.Windows.Forms.Label

    Dim Dated As Date
    Dim firstActive As Boolean

    Dim ConfigParam As udtInvParameterSetting

    ''' <summary>
    ''' The upper bound is 5, so each array holds six entries, indices 0 through 5.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    Public tmpItemGrp As Long
    ''' <summary>
    ''' Nothing assigned to a Long is its default value, so both of these fields start at zero.
    ''' </summary>
    Public ModVchCode As Long = Nothing
    Public AutoVchNo As Long = Nothing
    Dim tmpDualDate As Date
    Public tmpSeriesName As String
    Public InventryVchtype As Long
    Public tmpSeriescode As Long
    ''' <summary>
    ''' One general series record plus one each for the short, reject, rework and accept outcomes,
    ''' kept as separate fields on the form.
    ''' </summary>
    Dim VchSer As udtVoucherSeriesConfig
    Dim VchSer_Short As udtVoucherSeriesConfig
    Dim VchSer_Reject As udtVoucherSeriesConfig
    Dim VchSer_ReWork As udtVoucherSeriesConfig
    Dim VchSer_Accept As udtVoucherSeriesConfig

    Dim vchData As MasterStuctures.TranSaleVchHeaderDetails

    Dim tmpR1 As Integer
    Dim tmpC1 As Integer
    Dim FormID As String
    ''' <summary>
    ''' The grid positions run from 0 to 34 without gaps. Position 0 is the item, 1 to 6 are
    ''' quantity and unit for the main, alternate and sub units, and 7 to 10 are the two conversion
    ''' factors and their types. Positions 11 to 22 hold short, rejected, rework and accepted
    ''' quantities, each in main, alternate and sub units. For example, the rejected quantity in the
    ''' alternate unit is at 15. Positions 23 to 26 are the item and unit codes, and 27 to 34 hold
    ''' two descriptions per outcome.
    ''' </summary>
    Dim GrdTag_Item As Integer = 0
    Dim GrdTag_MainQty As Integer = 1
    Dim GrdTag_MainUnit As Integer = 2
    Dim GrdTag_AltQty As Integer = 3
    Dim GrdTag_AltUnit As Integer = 4
    Dim GrdTag_SubQty As Integer = 5
    Dim GrdTag_SubUnit As Integer = 6
    Dim GrdTag_ConFAU As Integer = 7
    Dim GrdTag_ConFSU As Integer = 8
    Dim GrdTag_ConFTypeAU As Integer = 9
    Dim GrdTag_ConFTypeSU As Integer = 10
    Dim GrdTag_MainShort As Integer = 11
    Dim GrdTag_AltShort As Integer = 12
    Dim GrdTag_SubShort As Integer = 13
    Dim GrdTag_MainRejected As Integer = 14
    Dim GrdTag_AltRejected As Integer = 15
    Dim GrdTag_SubRejected As Integer = 16
    Dim GrdTag_MainReWork As Integer = 17
    Dim GrdTag_AltReWork As Integer = 18
    Dim GrdTag_SubReWork As Integer = 19
    Dim GrdTag_MainAccepted As Integer = 20
    Dim GrdTag_AltAccepted As Integer = 21
    Dim GrdTag_SubAccepted As Integer = 22
    Dim GrdTag_ItemCode As Integer = 23
    Dim GrdTag_MainUnitCode As Integer = 24
    Dim GrdTag_AltUnitCode As Integer = 25
    Dim GrdTag_SubUnitCode As Integer = 26
    Dim GrdTag_DesShort1 As Integer = 27
    Dim GrdTag_DesShort2 As Integer = 28
    Dim GrdTag_DesReject1 As Integer = 29
    Dim GrdTag_DesReject2 As Integer = 30
    Dim GrdTag_DesReWork1 As Integer = 31
    Dim GrdTag_DesReWork2 As Integer = 32
    Dim GrdTag_DesAccept1 As Integer = 33
    Dim GrdTag_DesAccept2 As Integer = 34

    ''' <summary>
    ''' 35 is one past the highest grid position (34), which equals the count of positions 0 through
    ''' 34.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 35

    ''' <summary>
    ''' InitializeComponent must run here before any code touches the WithEvents controls declared
    ''' above.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
