' Designer-side half of a Windows Forms user form: it holds the child controls as WithEvents
' fields, a few form-level state fields, and the construction and disposal steps. The constructor
' calls InitializeComponent, so the control fields should not be touched before it returns.
' Dispose frees the component container before handing off to the base form.
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of the class bind to these controls' events with Handles clauses,
    ''' and each field stays Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtShowTransaction As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtShowReport As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtShowAdmin As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents AdminTV As System.Windows.Forms.TreeView
    Friend WithEvents txtUnderUser As CybeVia.KPListDefault
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents txtRistrictF9Grid As CybeVia.KPTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents txtDefaultPurchasePrice As CybeVia.KPListDefault
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultSalePrice As CybeVia.KPListDefault
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents AccImage As System.Windows.Forms.PictureBox
    Friend WithEvents tempPurchaseSaleprice As CybeVia.KPListDefault
    Friend WithEvents TempSalePrice As CybeVia.KPListDefault
    Friend WithEvents txtRistrictDiscMarkupStucture As CybeVia.KPTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtEnabletagMasterGrp As CybeVia.KPTextBox
    Friend WithEvents txtEnabletagSeriesGrp As CybeVia.KPTextBox
    Friend WithEvents txtMasterGrp As CybeVia.KPListBox
    Friend WithEvents txtSeriesGrp As CybeVia.KPListBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtAllowCreateFY As CybeVia.KPTextBox

    Dim tmpCol As Integer
    Dim tmpRow As Integer
    ''' <summary>
    ''' Unlike the neighbouring Dim fields, which are private, these two are Public, so code outside
    ''' the form can read or set them.
    ''' </summary>
    Public tmpUserName As String
    Public Master_Duplicate As Boolean
    Dim SuperUserConfig As String
    Dim FirstTimeActive As Boolean
    Dim MastControl1() As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone, and the Nothing check covers a container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, the base Dispose still runs if releasing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
