' A Windows Form class that declares its child controls: buttons, labels, standard text and list
' boxes, and project-defined KPGroup, KPTextBox and KPListDefault controls. It also declares
' private index, flag and counter fields. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before disposing the base
' form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConfigMaster
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so event handlers in other parts of this partial class
    ''' can attach to it with Handles clauses instead of AddHandler.
    ''' </summary>
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtEnable As KPTextBox
    Friend WithEvents KpListDefault4 As KPListDefault
    Friend WithEvents KpListDefault3 As KPListDefault
    Friend WithEvents KpListDefault2 As KPListDefault
    Friend WithEvents KpListDefault1 As KPListDefault
    Friend WithEvents KpTextBox5 As KPTextBox
    Friend WithEvents KpTextBox4 As KPTextBox
    Friend WithEvents KpTextBox3 As KPTextBox
    Friend WithEvents KpTextBox2 As KPTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault5 As KPListDefault
    Friend WithEvents KpListDefault6 As KPListDefault
    Friend WithEvents KpListDefault7 As KPListDefault
    Friend WithEvents KpListDefault8 As KPListDefault
    Friend WithEvents KpTextBox6 As KPTextBox
    Friend WithEvents KpTextBox7 As KPTextBox
    Friend WithEvents KpTextBox8 As KPTextBox
    Friend WithEvents KpTextBox9 As KPTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox10 As KPTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox11 As KPTextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents KpGroup2 As KPGroup
    Friend WithEvents txtBottomAcc As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ListDefault As System.Windows.Forms.ListBox

    ''' <summary>
    ''' GrdTag_Name through GrdTag_MainDatabase hold the consecutive values 0 to 3. They are
    ''' instance fields rather than Const, so each form instance has its own modifiable copy.
    ''' </summary>
    Private GrdTag_Name As Integer = 0
    Private GrdTag_Type As Integer = 1
    Private GrdTag_Decimal As Integer = 2
    Private GrdTag_MainDatabase As Integer = 3

    ''' <summary>
    ''' The line continuation declares four Boolean flags in one statement, and each starts as
    ''' False.
    ''' </summary>
    Private tmpAlreadyAccMasterExist, tmpAlreadyItemMasterExist, _
            tmpAlreadyMCMasterExist, tmpAlreadyContactMasterExist As Boolean

    ''' <summary>
    ''' FirstTime_Active starts as False because it has no initializer.
    ''' </summary>
    Private FirstTime_Active As Boolean
    ''' <summary>
    ''' The four Integer counters start at 0.
    ''' </summary>
    Private tempAccOpnNo, tempItmOpnNo, tempMCOpnNo, tempContactOpnNo As Integer

    ''' <summary>
    ''' InitializeComponent must run first in the constructor, because the WithEvents control fields
    ''' are Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose runs even if disposing the container throws.
        Try
            ' components is disposed only when disposing is True, which is a call from Dispose()
            ' and not from the finalizer. The IsNot Nothing check skips the call when the
            ' container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
