' A user control that wraps one bordered, bold Tahoma text box that fills the whole control, and
' exposes its text through a string property. The control also stores a set of list settings: a
' load type, a locked state, a valid state, a category, a series and several numeric codes. Each
' of these is held in a backing field and returned unchanged. Focus and load handlers reset the
' text box to black text on a white background.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class KPListBoxText
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' InitializeComponent creates TextBox1, so it must run before TextControl or either colour
    ''' handler touches the text box; otherwise they would hit a null reference.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose sits in the Finally block, so the control's own resources are released
        ' even if disposing the designer components throws.
        Try
            ' Designer components are disposed only on an explicit Dispose call, where disposing
            ' is True, and only if any were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(215, 22)
        Me.TextBox1.TabIndex = 1
        '
        'KPListBoxText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "KPListBoxText"
        Me.Size = New System.Drawing.Size(215, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents lets handlers in this class attach to TextBox1 with a Handles clause. TextBox1 is
    ''' the control's only child.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Each KPListBoxText gets its own KPListBoxInfo and KPListBoxAddress instances, created when
    ''' the control is constructed.
    ''' </summary>
    Public LBI As New KPListBoxInfo
    Public LBA As New KPListBoxAddress

    Public Event Text_KeyDown As Text_KeyDownEventHandler
    Public Event Text_GotFocus As Text_GotFocusEventHandler
    Public Event Text_KeyPress As Text_KeyPressEventHandler
    Public Event Text_Change As Text_ChangeEventHandler
    Public Event Text_Validate As Text_ValidateEventHandler
    Public Event TextLostFocus_Validate As TextLostFocus_ValidateEventHandler
    Public Event Text_BottomInfo As Text_BottomInfoEventHandler

    Private myListLoadType As ListLoadType
    Public Property ListLoadType() As ListLoadType
        Get
            Return myListLoadType
        End Get
        Set(ByVal value As ListLoadType)
            myListLoadType = value
        End Set
    End Property

    Private FirstTimeValidate As Boolean
    Private meHeight As Integer
    Private meWidth As Integer

    ''' <summary>
    ''' Reads and writes go straight through to TextBox1.Text with no copy kept, so setting a value
    ''' updates the visible text box at once.
    ''' </summary>
    Public Property TextControl() As String
        Get
            Return TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property

    Dim ValidTextbox As Boolean
    Dim ClickFocus As Boolean
    Public NoChangeList As Boolean
    Public StopValidListAfterEnter As Boolean
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so callers can compare TextListBefore without
    ''' a null check.
    ''' </summary>
    Dim MyTextListBefore As String = ""
    Public Property TextListBefore() As String
        Get
            Return MyTextListBefore
        End Get
        Set(ByVal value As String)
            MyTextListBefore = value
        End Set
    End Property

    Dim MyGridListName As String = ""
    Public Property TextGridListName() As String
        Get
            Return MyGridListName
        End Get
        Set(ByVal value As String)
            MyGridListName = value
        End Set
    End Property

    Private ListLoadType_Series As String = ""

    Private myTextListLocked As TextListLocked
    Public Property TextListLocked() As TextListLocked
        Get
            Return myTextListLocked
        End Get
        Set(ByVal value As TextListLocked)
            myTextListLocked = value
        End Set
    End Property

    Private myTextListValid As TextListValid
    Public Property TextListValid() As TextListValid
        Get
            Return myTextListValid
        End Get
        Set(ByVal value As TextListValid)
            myTextListValid = value
        End Set
    End Property

    Private myCategory As TextCategoryType
    Public Property ListTextCategoryType() As TextCategoryType
        Get
            Return myCategory
        End Get
        Set(ByVal value As TextCategoryType)
            myCategory = value
        End Set
    End Property

    Private mySeries As TextSeriesType
    Public Property ListTextSeriesType() As TextSeriesType
        Get
            Return mySeries
        End Get
        Set(ByVal value As TextSeriesType)
            mySeries = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 201 until a caller sets ListBinMC_CodeAllocate.
    ''' </summary>
    Private ListBinMCCode As Long = 201
    Public Property ListBinMC_CodeAllocate() As Long
        Get
            Return ListBinMCCode
        End Get
        Set(ByVal value As Long)
            ListBinMCCode = value
        End Set
    End Property

    Private ListSelect_MasterCode As Long = 0
    Public Property ListSelect_MasterCode_Value() As Long
        Get
            Return ListSelect_MasterCode
        End Get
        Set(ByVal value As Long)
            ListSelect_MasterCode = value
        End Set
    End Property


    Private BlockMasterType As Long = 0
    Public Property BlockMasterType_CodeAllocate() As Long
        Get
            Return BlockMasterType
        End Get
        Set(ByVal value As Long)
            BlockMasterType = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to -1, unlike the other numeric codes, which default to 0.
    ''' </summary>
    Private ListParameterGrpCode As Long = -1
    Public Property ListParameterGrpCode_CodeAllocate() As Long
        Get
            Return ListParameterGrpCode
        End Get
        Set(ByVal value As Long)
            ListParameterGrpCode = value
        End Set
    End Property


    ''' <summary>
    ''' On leaving the control, the text box returns to black on white, whatever colours it had
    ''' while it held focus.
    ''' </summary>
    Private Sub KPListBoxText_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        TextBox1.ForeColor = Color.Black
        TextBox1.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Width is copied into meWidth only once, at load, so later resizing does not change the
    ''' stored value.
    ''' </summary>
    Private Sub KPListBoxText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.BackColor = Color.White
        meWidth = Width

    End Sub

End Class
