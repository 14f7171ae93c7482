' Declares the fields and lifecycle code of a Windows Forms form class. The fields hold its
' buttons, labels, picture boxes, group boxes and KP-prefixed list and text controls, plus loosely
' typed state values. The constructor calls InitializeComponent, which assigns the control fields.
' Dispose releases the component container before handing off to the base form. Every WithEvents
' field stays Nothing until InitializeComponent has run, so no control can be touched before the
' constructor finishes.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmBarCodeDesigner
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the component container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone. The IsNot Nothing test covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form releases its own resources after the container, whatever happened
            ' above.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls with Handles clauses. Friend lets other code
    ''' in the same assembly reach each control directly.
    ''' </summary>
    Friend WithEvents cmdDataField As System.Windows.Forms.Button
    Friend WithEvents CmdPlainText As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents CmdNext1 As System.Windows.Forms.Button
    ''' <summary>
    ''' KPListDefault, KPTextBox and KPBackScreen are project types whose behaviour is not defined
    ''' here. These fields are wired to events the same way as the standard controls.
    ''' </summary>
    Friend WithEvents KpListDefault1 As KPListDefault
    Friend WithEvents KpListBox6 As KPListDefault
    Friend WithEvents KpListBox7 As KPListDefault
    Friend WithEvents KpListDefault2 As KPListDefault
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents KpListDefault3 As KPListDefault
    Friend WithEvents KpListDefault4 As KPListDefault
    Friend WithEvents KpTextBox6 As KPTextBox
    Friend WithEvents KpTextBox9 As KPTextBox
    Friend WithEvents KpTextBox8 As KPTextBox
    Friend WithEvents KpTextBox7 As KPTextBox
    Friend WithEvents KpTextBox5 As KPTextBox
    Friend WithEvents KpTextBox4 As KPTextBox
    Friend WithEvents KpTextBox3 As KPTextBox
    Friend WithEvents KpTextBox10 As KPTextBox
    Friend WithEvents BtnPrev3 As System.Windows.Forms.Button
    Friend WithEvents BtnPrev2 As System.Windows.Forms.Button
    Friend WithEvents BtnNext2 As System.Windows.Forms.Button
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents BarcodeConfig As System.Windows.Forms.GroupBox
    Friend WithEvents KpListBox3 As KPListDefault
    Friend WithEvents KpListBox4 As KPListDefault
    Friend WithEvents lblCompositeStruct As Label
    Friend WithEvents lblBarcodeType As Label
    Friend WithEvents lblBarLabelOnly As Label
    Friend WithEvents KpTextBox2 As KPTextBox
    Friend WithEvents txtBarCaption As KPTextBox
    Friend WithEvents txtBrWidth As KPTextBox
    Friend WithEvents lblbarcapt As Label
    Friend WithEvents lblbarwidth As Label
    ''' <summary>
    ''' Despite the txt prefix, the font name and font style fields are KPListDefault controls, not
    ''' text boxes.
    ''' </summary>
    Friend WithEvents txtFontName As KPListDefault
    Friend WithEvents txtFontStyle As KPListDefault
    Friend WithEvents PickBackColor As Button
    ''' <summary>
    ''' CmdBackColor and cmdColors are PictureBox controls rather than buttons. PickBackColor and
    ''' pickcolor are the Button controls next to them.
    ''' </summary>
    Friend WithEvents CmdBackColor As PictureBox
    Friend WithEvents lblBackColor As Label
    Friend WithEvents cmdColors As PictureBox
    Friend WithEvents pickcolor As Button
    Friend WithEvents txtFontSize As KPTextBox
    Friend WithEvents lblFontSize As Label
    Friend WithEvents txtUndrline As KPTextBox
    Friend WithEvents txtStrike As KPTextBox
    Friend WithEvents lblUnderLine As Label
    Friend WithEvents lblStrikeout As Label
    Friend WithEvents lblFontStyle As Label
    Friend WithEvents lblFontName As Label
    Friend WithEvents lblForeColor As Label
    Friend WithEvents Button11 As Button
    Friend WithEvents KpTextBox11 As KPTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Button12 As Button
    Friend WithEvents lbl_FontName As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents CmdBarCodePreview As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CmdbarcodeActualView As PictureBox
    Friend WithEvents lblZoom As Label
    Friend WithEvents lblActual As Label
    Friend WithEvents Button13 As Button
    Friend WithEvents Label27 As Label
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents CmdClearbarcode As Button

    ''' <summary>
    ''' Fields declared without an As clause are typed Object, so any member access or arithmetic on
    ''' them is late-bound and resolved at run time.
    ''' </summary>
    Public P_BaCdeType
    Public P_PickBrCde
    Private rc As ResizeableControlNew
    Private P_Margin
    ''' <summary>
    ''' Fields declared with Dim at class level are Private. These four Single values are kept per
    ''' form instance.
    ''' </summary>
    Dim m_X As Single
    Dim m_Y As Single
    Dim m_Top As Single
    Dim m_Left As Single
    Dim MoveOnThisEvent As Boolean ' alternates on each mouse move of a dragged label; only every other move shifts it
    Public P_SelectedFormat
    Public P_LblHeight
    Public P_LblWidth
    Public P_Unit
    ''' <summary>
    ''' As a class-level field, i keeps its value between method calls rather than resetting each
    ''' time a method starts.
    ''' </summary>
    Dim i As Integer

    Dim SelectedButn As Integer
    Dim P_Bool As Boolean
    Dim P_txtSTr As String
    Dim P_Count As Integer
    Dim P_First As Boolean
    ''' <summary>
    ''' This initializer runs when the form is constructed, before the constructor body calls
    ''' InitializeComponent. The field is still Object-typed because type inference does not apply
    ''' to fields.
    ''' </summary>
    Dim P_ACT22 = New KP_BarCodeBales
    Dim P_LastTop
    Dim P_LastLeft
    ''' <summary>
    ''' These three strings start as empty strings rather than Nothing, so concatenation or
    ''' comparison works before any value is assigned.
    ''' </summary>
    Dim P_Default1 As String = ""
    Dim P_Default2 As String = ""
    Dim P_LastLabelType As String = ""

    ''' <summary>
    ''' InitializeComponent must run before any control field is read, because every WithEvents
    ''' control is Nothing until it assigns them. Field initializers such as P_ACT22 have already
    ''' run by this point.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
