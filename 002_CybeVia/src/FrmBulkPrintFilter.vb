' Partial Windows Forms class for a bulk print filter dialog, declaring its designer-built labels,
' list boxes, list defaults and Export, RALBETO and e-mail buttons. It also holds the run-time
' state used alongside them: untyped-size control arrays, layout counters, send flags and a
' forty-slot string buffer. The constructor builds the controls through InitializeComponent, and
' Dispose releases the designer component container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses elsewhere in the partial class can attach to
    ''' these controls' events.
    ''' </summary>
    Friend WithEvents LD36 As KPListDefault
    Friend WithEvents LD35 As KPListDefault
    Friend WithEvents LD34 As KPListDefault
    Friend WithEvents LD33 As KPListDefault
    Friend WithEvents LD32 As KPListDefault
    Friend WithEvents LD31 As KPListDefault
    Friend WithEvents LD40 As KPListDefault
    Friend WithEvents LD39 As KPListDefault
    Friend WithEvents LD38 As KPListDefault
    Friend WithEvents LD37 As KPListDefault
    Friend WithEvents LM40 As KPListBox
    Friend WithEvents LM39 As KPListBox
    Friend WithEvents LM38 As KPListBox
    Friend WithEvents LM37 As KPListBox
    Friend WithEvents LM36 As KPListBox
    Friend WithEvents LM35 As KPListBox
    Friend WithEvents LM34 As KPListBox
    Friend WithEvents LM33 As KPListBox
    Friend WithEvents LM32 As KPListBox
    Friend WithEvents LM31 As KPListBox
    Friend WithEvents LM30 As KPListBox
    Friend WithEvents LM29 As KPListBox
    Friend WithEvents LM28 As KPListBox
    Friend WithEvents LM27 As KPListBox
    Friend WithEvents LM26 As KPListBox
    Friend WithEvents LB30 As System.Windows.Forms.Label
    Friend WithEvents LB40 As System.Windows.Forms.Label
    Friend WithEvents LB39 As System.Windows.Forms.Label
    Friend WithEvents LB38 As System.Windows.Forms.Label
    Friend WithEvents LB37 As System.Windows.Forms.Label
    Friend WithEvents LB36 As System.Windows.Forms.Label
    Friend WithEvents LB35 As System.Windows.Forms.Label
    Friend WithEvents LB34 As System.Windows.Forms.Label
    Friend WithEvents LB33 As System.Windows.Forms.Label
    Friend WithEvents LB32 As System.Windows.Forms.Label
    Friend WithEvents LB31 As System.Windows.Forms.Label
    Friend WithEvents LB29 As System.Windows.Forms.Label
    Friend WithEvents LB28 As System.Windows.Forms.Label
    Friend WithEvents LB27 As System.Windows.Forms.Label
    Friend WithEvents LB26 As System.Windows.Forms.Label
    Friend WithEvents CmdExport As System.Windows.Forms.Button
    Friend WithEvents CmdRALBETO As System.Windows.Forms.Button
    Friend WithEvents CmdEmail As System.Windows.Forms.Button

    ''' <summary>
    ''' These arrays are declared without a size, so they stay Nothing until code sizes or assigns
    ''' them, and indexing them earlier throws.
    ''' </summary>
    Dim TB() As KPTextBox
    Dim LD() As KPListDefault
    Dim LM() As KPListBox
    Dim LB() As Label
    Public NodeId As String        '-- FORM Node ID
    Private Enum MasterNo : FormatName = 105 : End Enum ' print-format master type, as the .14 twin piece passes it
    ''' <summary>
    ''' Starts as False by default because no initializer is given.
    ''' </summary>
    Dim FirstTimeActive As Boolean

    '-------------- ListBox Variables
    Dim LocationTop As Integer = 40
    ''' <summary>
    ''' Together with LocationTop at 40 and lblWidthMax at 10, these are starting values and not
    ''' fixed constants.
    ''' </summary>
    Dim CtrlIndex As Integer = 0
    Dim lblWidthMax As Integer = 10
    ''' <summary>
    ''' Both send flags start False, so nothing is sent by RALBETO or e-mail unless code sets a flag
    ''' first.
    ''' </summary>
    Dim SendRALBETO As Boolean = False
    Dim SendEmail As Boolean = False

    '---------------Variables
    Dim ss(39) As String

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because those fields are
    ''' Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' When disposing is False, the call comes from finalization, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
