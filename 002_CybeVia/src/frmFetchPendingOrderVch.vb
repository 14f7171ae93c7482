' A Windows Forms window whose designer half declares a title area, a list view, buttons, text
' boxes, a picture box and three parallel sets of column, condition and value controls. It also
' declares the form's working fields: public ones other code may set, a shared name, and private
' state for dragging, sorting and the three control sets. Construction builds the controls through
' InitializeComponent, and Dispose releases the component container before the base form.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports BarcodeLib.Barcode
Imports ThoughtWorks.QRCode.Codec
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFetchPendingOrderVch
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets this class bind handlers to these controls' events with Handles clauses.
    ''' </summary>
    Friend WithEvents TopGrpBox As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MastList As System.Windows.Forms.ListView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtVchcode As System.Windows.Forms.TextBox
    Friend WithEvents txtRefCode As System.Windows.Forms.TextBox
    Friend WithEvents txtItemSrno As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents selectall As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtParaSrno As System.Windows.Forms.TextBox
    ''' <summary>
    ''' listcol, filterslst and fltrvalue are repeated as the 2 and 3 variants, giving three sets of
    ''' the same control types that line up with the templstcol, tempfltrcndtn and tempfltrvalue
    ''' field groups below.
    ''' </summary>
    Friend WithEvents listcol As KPListDefault
    Friend WithEvents lbfltr As System.Windows.Forms.Label
    Friend WithEvents filterslst As KPListDefault
    Friend WithEvents btnFltr As System.Windows.Forms.Button
    Friend WithEvents lblf4fltr As System.Windows.Forms.Label
    Friend WithEvents fltrvalue As KPTextBox
    Friend WithEvents btnfltrclr As System.Windows.Forms.Button
    Friend WithEvents lbrmrk As System.Windows.Forms.Label
    Friend WithEvents fltrvalue2 As KPTextBox
    Friend WithEvents filterslst2 As KPListDefault
    Friend WithEvents listcol2 As KPListDefault
    Friend WithEvents fltrvalue3 As KPTextBox
    Friend WithEvents filterslst3 As KPListDefault
    Friend WithEvents listcol3 As KPListDefault
    Friend WithEvents AndOrEnd As KPListDefault
    Friend WithEvents AndOrEnd3 As KPListDefault
    Friend WithEvents txtPreFilter3 As KPTextBox
    Friend WithEvents txtPreFilter2 As KPListDefault
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPreFilter1 As KPListDefault
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents txtMatCentre As KPListBox

    ''' <summary>
    ''' Public fields can be read or assigned by any code that holds an instance of this form.
    ''' </summary>
    Public FormID As String
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Dim temprefno As String
    Dim checkitems As Boolean
    ''' <summary>
    ''' Being Shared, tmpMCName holds one value for every instance of the form, unlike the instance
    ''' fields around it.
    ''' </summary>
    Public Shared tmpMCName As String
    Public tmpGetProcessRange As String
    Dim ConfMisc As MasterStuctures.udtConfigMisc
    Public temprectype As Long
    Public tempvchtype As Long
    Public temppartycode As Long
    Public tempMCcode As Long
    Public openVchType As Integer
    Public tmpPartyGrp As Long
    Public tmpProcess As String
    Public tmpDate As DateTime
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Dim strArr() As String
    Dim firstTimeActive As Boolean

    Dim lastcol As Integer
    Dim lastsort As String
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
    ''' In a VB declaration list with one trailing As clause, every name takes that type, so all of
    ''' these are Object.
    ''' </summary>
    Dim fltrdate, fltrrefno, fltrrefcode, fltritemcode, fltrpartycode, fltrrectype, fltrvchcode, fltrmccode, fltrpara1, fltrpara2, fltrpara3, fltrpara4, fltrpara5, fltrpndngqty, fltrduedate, fltritemname, fltrpartyname, fltritemsrno, fltrsrno, fltrv6, fltrt1, fltrt3, fltrv4, fltrtrackingId As Object
    ''' <summary>
    ''' By the same rule, all five hsize fields are Integer.
    ''' </summary>
    Public hsize1, hsize2, hsize3, hsize4, hsize5 As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose call, not during finalization,
            ' and only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
