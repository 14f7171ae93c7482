' Declares the designer-managed part of a contact form with twenty numbered label and text box
' pairs and twenty numbered list boxes, each declared WithEvents so that Handles clauses can
' attach event handlers to them by name. The constructor builds the controls through
' InitializeComponent. Dispose releases the designer's component container before the base form is
' torn down. Public fields expose a master code and two flags to callers.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmContact
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Explicitly starts at 0, which is also the value a Long field gets by default.
    ''' </summary>
    Public ModMasterCode As Long = 0
    Public Master_F3New As Boolean
    Dim TB() As KPTextBox
    Dim LB() As Label
    Dim LM() As KPListBox
    Public Master_Duplicate As Boolean

    Dim ImgAcFolder As String
    Dim ConfAcct As MasterStuctures.udtConfigAccount
    Dim ConfInv As MasterStuctures.udtConfigInventory
    ''' <summary>
    ''' These first-time flags start False, as Boolean fields do, so any first-time check sees False
    ''' until code sets them.
    ''' </summary>
    Dim FirstTime_Keypress As Boolean
    Dim FirstTimeActivate As Boolean

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor instead of stopping inside
    ''' it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees MyBase.Dispose runs even if disposing the container throws, so
        ' the form itself is still released.
        Try
            ' The container stays Nothing when no designer component needed it, and the disposing
            ' check confines container cleanup to explicit disposal rather than finalization.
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
    ''' The label and text box fields are declared from 20 down to 1, and declaration order does not
    ''' decide any ordering among them.
    ''' </summary>
    Friend WithEvents lblOp20 As System.Windows.Forms.Label
    Friend WithEvents lblOp19 As System.Windows.Forms.Label
    Friend WithEvents lblOp18 As System.Windows.Forms.Label
    Friend WithEvents lblOp17 As System.Windows.Forms.Label
    Friend WithEvents lblOp16 As System.Windows.Forms.Label
    Friend WithEvents lblOp15 As System.Windows.Forms.Label
    Friend WithEvents lblOp14 As System.Windows.Forms.Label
    Friend WithEvents lblOp13 As System.Windows.Forms.Label
    Friend WithEvents lblOp12 As System.Windows.Forms.Label
    Friend WithEvents lblOp11 As System.Windows.Forms.Label
    Friend WithEvents lblOp10 As System.Windows.Forms.Label
    Friend WithEvents lblOp9 As System.Windows.Forms.Label
    Friend WithEvents lblOp8 As System.Windows.Forms.Label
    Friend WithEvents lblOp7 As System.Windows.Forms.Label
    Friend WithEvents lblOp6 As System.Windows.Forms.Label
    Friend WithEvents lblOp5 As System.Windows.Forms.Label
    Friend WithEvents lblOp4 As System.Windows.Forms.Label
    Friend WithEvents lblOp3 As System.Windows.Forms.Label
    Friend WithEvents lblOp2 As System.Windows.Forms.Label
    Friend WithEvents lblOp1 As System.Windows.Forms.Label
    Friend WithEvents txtOp20 As KPTextBox
    Friend WithEvents txtOp19 As KPTextBox
    Friend WithEvents txtOp18 As KPTextBox
    Friend WithEvents txtOp17 As KPTextBox
    Friend WithEvents txtOp16 As KPTextBox
    Friend WithEvents txtOp15 As KPTextBox
    Friend WithEvents txtOp14 As KPTextBox
    Friend WithEvents txtOp13 As KPTextBox
    Friend WithEvents txtOp12 As KPTextBox
    Friend WithEvents txtOp11 As KPTextBox
    Friend WithEvents txtOp10 As KPTextBox
    Friend WithEvents txtOp9 As KPTextBox
    Friend WithEvents txtOp8 As KPTextBox
    Friend WithEvents txtOp7 As KPTextBox
    Friend WithEvents txtOp6 As KPTextBox
    Friend WithEvents txtOp5 As KPTextBox
    Friend WithEvents txtOp4 As KPTextBox
    Friend WithEvents txtOp3 As KPTextBox
    Friend WithEvents txtOp2 As KPTextBox
    Friend WithEvents txtOp1 As KPTextBox
    ''' <summary>
    ''' List boxes are declared as 11 to 20, then 1, then 10 down to 2. Code needing them in numeric
    ''' sequence must refer to them by name.
    ''' </summary>
    Friend WithEvents LM11 As KPListBox
    Friend WithEvents LM12 As KPListBox
    Friend WithEvents LM13 As KPListBox
    Friend WithEvents LM14 As KPListBox
    Friend WithEvents LM15 As KPListBox
    Friend WithEvents LM16 As KPListBox
    Friend WithEvents LM17 As KPListBox
    Friend WithEvents LM18 As KPListBox
    Friend WithEvents LM19 As KPListBox
    Friend WithEvents LM20 As KPListBox
    Friend WithEvents LM1 As KPListBox
    Friend WithEvents LM10 As KPListBox
    Friend WithEvents LM9 As KPListBox
    Friend WithEvents LM8 As KPListBox
    Friend WithEvents LM7 As KPListBox
    Friend WithEvents LM6 As KPListBox
    Friend WithEvents LM5 As KPListBox
    Friend WithEvents LM4 As KPListBox
    Friend WithEvents LM3 As KPListBox
    Friend WithEvents LM2 As KPListBox
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
End Class
