' Declares the pending-order window: a MastList list view with three sets of column, condition and
' value controls for filtering, plus the action buttons. The constructor builds all controls
' through InitializeComponent. Dispose releases the designer's component container and then lets
' the base form tear down. Public fields expose type, party, machine, date, range and item-code
' values to other code that holds the form. Private fields keep drag, sort and per-filter state
' for the rest of the partial class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPendingOrderWO
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if releasing the container throws, so
        ' the window handle and child controls are still freed.
        Try
            ' The container is released only on an explicit Dispose (disposing is True) and only
            ' when it was created; on the finalizer path or with Nothing it is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents AndOrEnd3 As KPListDefault
    Friend WithEvents AndOrEnd As KPListDefault
    Friend WithEvents fltrvalue3 As KPTextBox
    Friend WithEvents filterslst3 As KPListDefault
    Friend WithEvents listcol3 As KPListDefault
    Friend WithEvents fltrvalue2 As KPTextBox
    Friend WithEvents filterslst2 As KPListDefault
    Friend WithEvents listcol2 As KPListDefault
    Friend WithEvents lbrmrk As System.Windows.Forms.Label
    Friend WithEvents btnfltrclr As System.Windows.Forms.Button
    Friend WithEvents fltrvalue As KPTextBox
    Friend WithEvents lblf4fltr As System.Windows.Forms.Label
    Friend WithEvents btnFltr As System.Windows.Forms.Button
    Friend WithEvents filterslst As KPListDefault
    Friend WithEvents lbfltr As System.Windows.Forms.Label
    Friend WithEvents listcol As KPListDefault
    Friend WithEvents txtMatCentre As KPListDefault
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents selectall As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents MastList As System.Windows.Forms.ListView
    Friend WithEvents txtItemSrno As System.Windows.Forms.TextBox
    Friend WithEvents txtRefCode As System.Windows.Forms.TextBox
    Friend WithEvents txtVchcode As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents TopGrpBox As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtParaSrno As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProcessBOM As System.Windows.Forms.TextBox
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtbom As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtProcessBomSlashBom As System.Windows.Forms.TextBox

    Private drag As Boolean
    Private mousex As Int32
    Private mousey As Int32
    Dim temprefno As String
    Dim checkitems As Boolean
    ''' <summary>
    ''' Shared, so a single value is seen by every instance of this form and is reachable without an
    ''' instance.
    ''' </summary>
    Public Shared tmpMCName As String
    Public tmpGetProcessRange As String
    Public MRP_Voucher As Boolean
    Dim ConfMisc As MasterStuctures.udtConfigMisc
    Public temprectype As Long
    Public tempvchtype As Long
    Public temppartycode As Long
    Public tempMCcode As Long
    Public openVchType As Integer
    Public tmpPartyGrp As Long
    Public tmpProcess As String
    Public tmpDate As Date
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Dim strArr() As String
    Dim firstTimeActive As Boolean
    Dim lastcol As Integer
    Dim lastsort As String
    ''' <summary>
    ''' These cache one column, condition and value string per filter set, numbered to match the
    ''' listcol, filterslst and fltrvalue controls and their 2 and 3 counterparts.
    ''' </summary>
    Dim templstcol As String
    Dim tempfltrcndtn As String
    Dim tempfltrvalue As String
    Dim templstcol2 As String
    Dim tempfltrcndtn2 As String
    Dim tempfltrvalue2 As String
    Dim templstcol3 As String
    Dim tempfltrcndtn3 As String
    Dim tempfltrvalue3 As String
    ''' <summary>
    ''' In VB.NET one trailing As clause on a comma list types every name in it, so all of these are
    ''' Object, not only fltrv4.
    ''' </summary>
    Dim fltrdate, fltrrefno, fltrrefcode, fltritemcode, fltrpartycode, fltrrectype, fltrvchcode, fltrmccode, fltrpara1, fltrpara2, fltrpara3, fltrpara4, fltrpara5, fltrpndngqty, fltrduedate, fltritemname, fltrpartyname, fltritemsrno, fltrsrno, fltrv6, fltrt1, fltrt3, fltrv4 As Object
    Dim ItemIndex As Int32
    ''' <summary>
    ''' Likewise all five sizes are Int32, because the single As clause covers the whole list.
    ''' </summary>
    Public hsize1, hsize2, hsize3, hsize4, hsize5 As Int32
    ''' <summary>
    ''' Typed as Object, these can hold any value, including Nothing, so code that reads them has to
    ''' cast to whatever was stored.
    ''' </summary>
    Public tmpItemCodes As Object
    Public tmpStartDate As Object
    Public tmpEndate As Object
    Public TmpMcCodes As Object
End Class
