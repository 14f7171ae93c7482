' Defines a Windows Forms form whose controls are fields here and are built by the designer's
' InitializeComponent. A grid control, KpGridW1, holds rows addressed by the fixed column indices
' in the Grid Structure region. ReCalculate reads the debit and credit columns of that grid and
' writes their totals into the two amount labels. Dispose releases the designer's component
' container before the base form is disposed.
#Region " Imports "

Imports GALRAZO.MasterService
Imports GALRAZO.CONFIG
Imports GALRAZO.System_Config

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPaymentReceipt
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPGSTNature As CybeVia.KPListDefault
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtTranType As CybeVia.KPListDefault
    Friend WithEvents txtPDCDate As CybeVia.KPTextBox
    Friend WithEvents lstDC As CybeVia.KPListDefault
    Friend WithEvents ListMaster As CybeVia.KPListBox
    Friend WithEvents ListInstType As CybeVia.KPListDefault
    Friend WithEvents txtDescription As CybeVia.KPTextBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents lblDebitAmt As System.Windows.Forms.Label
    Friend WithEvents lblCreditAmt As System.Windows.Forms.Label
    Friend WithEvents lblCurBalance As System.Windows.Forms.Label
    Friend WithEvents txtDateNepali As CybeVia.KPDate

#Region " Grid Structure "

    ''' <summary>
    ''' Column indices into KpGridW1.Grid, numbered 0 to 25 with no gaps; ReCalculate totals the
    ''' columns at GrdTag_Debit (2) and GrdTag_Credit (3), so changing these numbers changes which
    ''' columns feed the labels.
    ''' </summary>
    Dim GrdTag_DC As Integer = 0
    Dim GrdTag_Account As Integer = 1
    Dim GrdTag_Debit As Integer = 2
    Dim GrdTag_Credit As Integer = 3
    Dim GrdTag_PDCType As Integer = 4
    Dim GrdTag_PDCDate As Integer = 5
    Dim GrdTag_InstType As Integer = 6
    Dim GrdTag_InstNO As Integer = 7
    Dim GrdTag_ShortNarr As Integer = 8
    Dim GrdTag_Narration1 As Integer = 9
    Dim GrdTag_Narration2 As Integer = 10
    Dim GrdTag_Saleman1 As Integer = 11
    Dim GrdTag_Saleman2 As Integer = 12
    Dim GrdTag_Saleman3 As Integer = 13
    Dim GrdTag_SalemanMode1 As Integer = 14
    Dim GrdTag_SalemanMode2 As Integer = 15
    Dim GrdTag_SalemanMode3 As Integer = 16
    Dim GrdTag_SalemanPer1 As Integer = 17
    Dim GrdTag_SalemanPer2 As Integer = 18
    Dim GrdTag_SalemanPer3 As Integer = 19
    Dim GrdTag_SalemanAmt1 As Integer = 20
    Dim GrdTag_SalemanAmt2 As Integer = 21
    Dim GrdTag_SalemanAmt3 As Integer = 22
    Dim GrdTag_SalemanApplied1 As Integer = 23
    Dim GrdTag_SalemanApplied2 As Integer = 24
    Dim GrdTag_SalemanApplied3 As Integer = 25

    ''' <summary>
    ''' Holds 26, one past the highest column index (25) defined above.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 26

#End Region

#Region "Global Constants"

    Private InstruMentEnable As Boolean
    Dim DefCrDr As String = ""

    Dim getBal As udtAccBalance 'True  ideally this shuoldn't be declared _
    ' as global but that's how I started and it works fine this way.

#End Region


#Region "Local Variable used to speed up the querring"


    'These constants are used to send currency values from local currency to base currency.

    Private TempBaseCurrency As Double = 0
    Private TempMultiCurrency As Double = 0

#End Region

    ''' <summary>
    ''' The constructor calls InitializeComponent first, which creates the controls declared above;
    ''' before that call those fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit dispose (disposing is True) and only
            ' if it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub ReCalculate()
        ' Each label gets its column's total formatted by KPCurrencyFormat with 2 as the second
        ' argument. The labels change only when this method runs, not on their own when grid cells
        ' change.
        lblDebitAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Debit), 2)
        lblCreditAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Credit), 2)
    End Sub
End Class
