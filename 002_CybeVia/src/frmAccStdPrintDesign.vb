' Holds the designer-managed half of a Windows Forms form: the field for every control on its
' layout, the disposal override, and a small set of form-level state fields. The constructor calls
' InitializeComponent, which creates the controls and assigns them to these fields. The public
' fields can be set by the code that opens the form. The private Dlr-prefixed fields hold line
' counts and text pieces, and they stay at their defaults until other code assigns them.
Imports System.Data.OleDb
Imports System.Data.Odbc

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccStdPrintDesign
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form disposal still runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, so managed components
            ' must not be touched. The components field stays Nothing unless the designer created
            ' a container, which is why it is checked first.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base class releases the form's own window handle and child controls, so this
            ' call must stay last and must always run.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the form's other partial code attach event handlers to
    ''' these controls. Replacing a field's value moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents EnableTopLeft As KPTextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyDes2 As KPTextBox
    Friend WithEvents txtCompanyDes1 As KPTextBox
    Friend WithEvents txtCompanyName As KPTextBox
    Friend WithEvents txtAdd2 As KPTextBox
    Friend WithEvents txtAdd1 As KPTextBox
    Friend WithEvents txtMobile As KPTextBox
    Friend WithEvents txtStaturaryDetails As KPTextBox
    Friend WithEvents txtTopLeftCaption As KPTextBox
    Friend WithEvents txtFixedTax As KPTextBox
    Friend WithEvents txtInvcopytype As KPTextBox
    Friend WithEvents cmdCopyType As System.Windows.Forms.Button
    Friend WithEvents cmdFontStyle1 As System.Windows.Forms.Button
    Friend WithEvents txtTopLogoLeft As KPTextBox
    Friend WithEvents txtLogoPath1 As KPTextBox
    Friend WithEvents cmdLogoBrowse1 As System.Windows.Forms.Button
    Friend WithEvents txtHeightLogo1 As KPTextBox
    Friend WithEvents txtWidthLogo1 As KPTextBox
    Friend WithEvents txtTopRightLogo As KPTextBox
    Friend WithEvents txtLogoPath2 As KPTextBox
    Friend WithEvents cmdLogoBrowse2 As System.Windows.Forms.Button
    Friend WithEvents txtHeightLogo2 As KPTextBox
    Friend WithEvents txtWidthLogo2 As KPTextBox
    Friend WithEvents txtPrePrinted As KPTextBox
    Friend WithEvents txtNoLineSkip As KPTextBox
    Friend WithEvents cmdFontStyle2 As System.Windows.Forms.Button
    Friend WithEvents cmdFontStyle4 As System.Windows.Forms.Button
    Friend WithEvents cmdFontStyle5 As System.Windows.Forms.Button
    Friend WithEvents cmdFontStyle6 As System.Windows.Forms.Button
    Friend WithEvents cmdFontStyle7 As System.Windows.Forms.Button
    Friend WithEvents cmdFontStyle8 As System.Windows.Forms.Button
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents cmdFontStyle3 As System.Windows.Forms.Button
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KpGroup4 As KPGroup
    Friend WithEvents KpGroup3 As KPGroup
    Friend WithEvents KpGroup2 As KPGroup
    Friend WithEvents KpGroup5 As KPGroup
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox12 As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOuter As KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is the only field of type KPListDefault, unlike the KPTextBox, KPGroup, Label and
    ''' Button fields around it.
    ''' </summary>
    Friend WithEvents txtBillByBillLevel As KPListDefault

    ''' <summary>
    ''' As a Boolean with no initializer, this starts as False for every new form instance.
    ''' </summary>
    Private FirstTimeActive As Boolean
   
    ''' <summary>
    ''' Both fields are public Integers that start at 0, so the code opening the form must assign
    ''' them before they carry any meaning.
    ''' </summary>
    Public tmpVchType, PrintingTypeInvAccount As Integer
    Public ModMasterCode As Long
    Public MasterType As Long
    ''' <summary>
    ''' Dim at class level declares a private field, and it starts as False.
    ''' </summary>
    Dim FirstTimeInvoiceOpen As Boolean
   
    Dim tmpString As String = ""


    ''' <summary>
    ''' This field has no initializer, so it starts as Nothing, while the other Dlr string fields
    ''' start as empty strings.
    ''' </summary>
    Dim DlrItemString As String
    Dim DlrSubTotal As String = ""
    ''' <summary>
    ''' Both Integer fields are declared on one line and start at 0.
    ''' </summary>
    Dim DlrTotalHdrLines, DlrBodyHdrLines As Integer
    Dim DlrFtrLines As Integer
    Dim DlrBillSundry As String = ""
    Dim DlrFtrString As String = ""
    Dim DlrCarryOver As String = ""
    Dim DlrBroughtDown As String = ""
    Dim DlrGrandTotal As String = ""

    ''' <summary>
    ''' InitializeComponent must run before any code reads the control fields above, because until
    ''' then they are all Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
