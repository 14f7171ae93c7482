' Declares the designer-built controls for a price-discount form: a list-price box, five discount
' rows with a value box and basis, amount and price labels each, total labels, a save button and a
' list box. Public fields let other code read and write item quantities, units, conversion
' factors, prices and five discount percentages and amounts. Private arrays hold per-row values
' and label references. The constructor builds the controls, and Dispose releases them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmItemPriceDiscount
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if disposing the component container
        ' throws.
        Try
            ' The container is released only on explicit disposal, and only if the designer
            ' created it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents TopGrpBox As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtListPrice As KPTextBox
    Friend WithEvents lblPricePer As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents disc1 As System.Windows.Forms.Label
    Friend WithEvents Disc3 As System.Windows.Forms.Label
    Friend WithEvents Disc2 As System.Windows.Forms.Label
    Friend WithEvents Disc4 As System.Windows.Forms.Label
    Friend WithEvents Disc5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Disc1Value through Disc5Value are the editable inputs, one for each of the five discount
    ''' rows; the matching Basis, Amt and Price labels only display values.
    ''' </summary>
    Friend WithEvents Disc1Value As KPTextBox
    Friend WithEvents Disc1Basis As System.Windows.Forms.Label
    Friend WithEvents Disc1Amt As System.Windows.Forms.Label
    Friend WithEvents Disc4Amt As System.Windows.Forms.Label
    Friend WithEvents Disc4Basis As System.Windows.Forms.Label
    Friend WithEvents Disc3Price As System.Windows.Forms.Label
    Friend WithEvents Disc3Amt As System.Windows.Forms.Label
    Friend WithEvents Disc3Basis As System.Windows.Forms.Label
    Friend WithEvents Disc2Price As System.Windows.Forms.Label
    Friend WithEvents Disc2Amt As System.Windows.Forms.Label
    Friend WithEvents Disc2Basis As System.Windows.Forms.Label
    Friend WithEvents Disc1Price As System.Windows.Forms.Label
    Friend WithEvents Disc2Value As KPTextBox
    Friend WithEvents Disc4Price As System.Windows.Forms.Label
    ''' <summary>
    ''' DiscTotalEffPrice and DiscTotalAmt are separate labels from the per-row ones.
    ''' </summary>
    Friend WithEvents DiscTotalEffPrice As System.Windows.Forms.Label
    Friend WithEvents Disc5Amt As System.Windows.Forms.Label
    Friend WithEvents Disc5Basis As System.Windows.Forms.Label
    Friend WithEvents Disc5Price As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Disc5Value As KPTextBox
    Friend WithEvents Disc4Value As KPTextBox
    Friend WithEvents Disc3Value As KPTextBox
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents DiscTotalAmt As System.Windows.Forms.Label
    Friend WithEvents txtStructureName As KPListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Public TopGridPosition As Integer
    ''' <summary>
    ''' Numeric public fields start at 0, strings at Nothing and Booleans at False until other code
    ''' assigns them.
    ''' </summary>
    Public tmpItemCode As Long
    Public FirstTimeActive As Boolean
    Public EditText As Boolean
    Public tmpItemDiscount As Boolean
    Public LockedListText As Boolean
    Public abc As Integer
    Public tmpQty As Double
    Public tmpMainQty As Double
    Public tmpAltQty As Double
    Public tmpSubQty As Double
    Public tmpAltConFact As Double
    Public tmpSubConFact As Double
    Public tmpMarkUpListPrice As Double
    Public tmpListPrice As Double
    Public tmpMRPPrice As Double
    Public tmpUnit As String
    Public tmpMainUnit As String
    Public tmpAltUnit As String
    Public tmpSubUnit As String
    ''' <summary>
    ''' tmpStructureName is declared Long, so it holds a number rather than text.
    ''' </summary>
    Public tmpStructureName As Long
    ''' <summary>
    ''' The five percentages and five amounts pair up by suffix with the five discount rows.
    ''' </summary>
    Public tmpDisPer1 As Double
    Public tmpDisPer2 As Double
    Public tmpDisPer3 As Double
    Public tmpDisPer4 As Double
    Public tmpDisPer5 As Double
    Public tmpDisAmt1 As Double
    Public tmpDisAmt2 As Double
    Public tmpDisAmt3 As Double
    Public tmpDisAmt4 As Double
    Public tmpDisAmt5 As Double
    ''' <summary>
    ''' In Visual Basic, (4) is the upper bound, so each array has five slots, indexes 0 to 4, one
    ''' per discount row.
    ''' </summary>
    Dim CalNature(4) As String
    Dim ValueCalOn(4) As String
    Dim AffectPrice As Double
    ''' <summary>
    ''' These arrays have no size yet and stay Nothing until assigned, so indexing them earlier
    ''' raises NullReferenceException.
    ''' </summary>
    Dim tempDec() As Label
    Dim tempBasis() As Label
    Dim tempAmt() As Label
    Dim tempPrice() As Label
    Dim tempValue() As KPTextBox

    ''' <summary>
    ''' InitializeComponent must run first; until then every WithEvents control field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
