' Declares the controls and per-form state of a Windows Forms data-entry form built around a
' KPGridW grid, plus fixed integer positions for that grid's columns. The constructor only calls
' InitializeComponent, so the controls declared here are expected to exist once construction
' finishes. Dispose releases the designer's component container before the base form cleans up.
Imports GALRAZO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the partial class bind to these controls, and
    ''' assigning a new instance to one of these fields moves its handlers to the new control.
    ''' </summary>
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents txtVchNo As KPTextBox
    Friend WithEvents lblVchno As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtType2 As KPListDefault
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtNarration1 As KPTextBox
    Friend WithEvents txtNarration2 As KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMC As KPListBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents txtEnablebookStkDiff As KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents ListMasters As KPListBoxText
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents lblAllQty As System.Windows.Forms.Label
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents txtShowUnit As KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblStk As System.Windows.Forms.Label
    Friend WithEvents txtParaOpen As KPTextBox
    Friend WithEvents txtParaPredifine As KPListBox
    Friend WithEvents txtDescription As KPTextBox
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents cmdLoadItem As System.Windows.Forms.Button
    Friend WithEvents RefListParaAdjust As System.Windows.Forms.ListBox
    Friend WithEvents txtParaAdjust As System.Windows.Forms.TextBox
    Friend WithEvents cmdDropDown As System.Windows.Forms.Button
    Friend WithEvents txtItemBarcode As KPTextBarcode
    Friend WithEvents RefList As System.Windows.Forms.ListBox
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents cmdPaste As System.Windows.Forms.Button
    Friend WithEvents txtDateNepali As KPDate

    ''' <summary>
    ''' Created when the form is constructed, so each form instance has its own SaveData.
    ''' </summary>
    Dim SaveData As New InventryVoucherUDT
    Dim RowI As Integer, RowI_Value As String
    Dim firstActive As Boolean
    Private ConfigParam As ConfigurationInfo.udtInvParameterSetting
    ''' <summary>
    ''' In VB a bound of 5 gives six elements, indices 0 through 5, in each array.
    ''' </summary>
    Private tmpParaSetting(5) As String, tmpParaMaster(5) As String
    Public tmpItemGrp As Long
    ''' <summary>
    ''' Both start at 0; being Public, callers can set them before the form is shown.
    ''' </summary>
    Public ModVchCode As Long = 0, AutoVchNo As Long = 0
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
    ''' Column positions in the grid run from 0 to 27 with no gaps or repeats, for example
    ''' GrdTag_MainQty is 13 and GrdTag_BookStock is 19; any change must keep every value distinct.
    ''' </summary>
    Dim GrdTag_Item As Integer = 0, GrdTag_ItemGrp As Integer = 1, GrdTag_UBC As Integer = 2
    Dim GrdTag_ParaBatch As Integer = 3, GrdTag_Para1 As Integer = 4
    Dim GrdTag_Para2 As Integer = 5, GrdTag_Para3 As Integer = 6
    Dim GrdTag_Para4 As Integer = 7, GrdTag_Para5 As Integer = 8
    Dim GrdTag_Batch As Integer = 9, GrdTag_SerialNo As Integer = 10
    Dim GrdTag_MRP As Integer = 11, GrdTag_Bin As Integer = 12
    Dim GrdTag_MainQty As Integer = 13, GrdTag_AltQty As Integer = 14, GrdTag_SubQty As Integer = 15
    Dim GrdTag_MainUnit As Integer = 16, GrdTag_AltUnit As Integer = 17
    Dim GrdTag_SubUnit As Integer = 18
    Dim GrdTag_BookStock As Integer = 19, GrdTag_Diffence As Integer = 20
    Dim GrdTag_ConFAU As Integer = 21, GrdTag_ConFSU As Integer = 22
    Dim GrdTag_ConFTypeAU As Integer = 23, GrdTag_ConFTypeSU As Integer = 24
    Dim GrdTag_ItemAddFld1 As Integer = 25, GrdTag_ItemAddFld2 As Integer = 26
    Dim GrdTag_ItemAddFld3 As Integer = 27
    ''' <summary>
    ''' Set to 28, one past GrdTag_ItemAddFld3 at 27, which equals the number of positions from 0
    ''' through 27.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 28

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the components throws.
        Try
            ' disposing is False when called from finalization, so the component container is
            ' released only on an explicit Dispose, and the check skips it when components was
            ' never assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
