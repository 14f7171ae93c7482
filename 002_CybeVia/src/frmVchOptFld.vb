<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVchOptFld
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox

    ''Set this variable true from F3 PID.
    Public Master_F3New As Boolean

    ''Unique Voucher DATE
    Public tmpVchDate As String
    ''Unique voucher type
    Public tmpSeriescode As Long

    ''Text Boxes declared as array
    Private TB() As KPTextBox
    ''List Default declared as array
    Private LD() As KPListDefault
    ''List Master declared as array.
    Private LM() As KPListBox
    ''Labels declared as array.
    Private LB() As Label
    ''Unique Report ID
    Public ReportID As String
    ''Voucher Type
    Public tmpVchtype As Long

    ''Static Top Location of Lable and Text Boxes, where it must start. i.e. below to Narration Field.
    Private tmpLocationTop As Integer = 25
    ''Default Lable Maximum Length in letters
    Private tmpLabelMaxLength As Integer = 45
    ''To save the TEXTBOX ID, which is in Process Numeric
    Private tmpTxtID As Integer = 0
    ''To save the List Default ID which is used in Process Numeric
    Private tmpListDefID As Integer = 0
    ''To save the List Master ID which is used in Process Numeric.
    Private tmpListMasID As Integer = 0
    ''Tab Index, set as zero beacuse on Activate of Label
    Private tmpTabIndex As Object = 0
    ''Default Lable Width
    Private tmplblWidthMax As Integer = 10

    '''Voucher Series Structure
    Private VchSeri As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so any code added to this constructor
    ''' that uses the OT, LM or LB fields must come after this call. Until then those fields are
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are released only on an explicit Dispose call. On the finalizer
            ' path (disposing False), other managed objects may already be finalized and must not
            ' be touched. components stays Nothing when the designer added no components, hence
            ' the check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form always releases its window handle and
            ' controls, even if disposing a component throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
