' Declares part of a Windows Forms voucher form: designer-managed labels, a list view and a custom
' list control, configuration structures for accounts, miscellaneous settings and the voucher
' series, and integer constants naming grid column positions. ReCalculate reads the debit and
' credit columns of the form's grid through those constants and writes their formatted totals into
' two labels. Dispose releases the designer's component container before the base form tears
' itself down.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Data.SqlClient
Imports GALRAZO.MasterService
Imports GALRAZO.FrmSendMail
Imports System.Collections.Generic
Imports CybeVia.ModulRecordSetsHelper


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmReceiptVch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's disposal run even if releasing the components
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization,
            ' and only if the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblOfValue10 As System.Windows.Forms.Label
    Friend WithEvents LbOfName10 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue8 As System.Windows.Forms.Label
    Friend WithEvents LbOfName8 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue7 As System.Windows.Forms.Label
    Friend WithEvents LbOfName7 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue5 As System.Windows.Forms.Label
    Friend WithEvents LbOfName5 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue4 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue3 As System.Windows.Forms.Label
    Friend WithEvents LbOfName3 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue2 As System.Windows.Forms.Label
    Friend WithEvents LbOfName2 As System.Windows.Forms.Label
    Friend WithEvents LbOfName4 As System.Windows.Forms.Label
    Friend WithEvents LbOfName1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents MastList As System.Windows.Forms.ListView
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents ListDC As KPListDefault
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label

    Dim ConfAcct As MasterStuctures.udtConfigAccount
    Dim ConfigMisc2 As MasterStuctures.udtConfigMisc2
    Dim ConfigMisc As MasterStuctures.udtConfigMisc

    Public ModVchCode As Int64 = 0, AutoVchNo As Int64 = 0
    Public tmpAccountAmt As Double, tmpAccountAmtCr As Double
    Public tmpSeriesName As String
    Public tmpSeriescode As Int64
    Dim InstruMentEnable As Boolean
    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so this holds 21 strings, indices 0 through 20.
    ''' </summary>
    Dim OFld_Vch1(20) As String

    ''' <summary>
    ''' Column positions in the voucher grid; ReCalculate passes the debit and credit constants as
    ''' column indexes to read those columns.
    ''' </summary>
    Dim GrdTag_DC As Integer = 0
    Dim GrdTag_Account As Integer = 1
    Dim GrdTag_Debit As Integer = 2
    Dim GrdTag_Credit As Integer = 3
    Dim GrdTag_InstType As Integer = 4
    Dim GrdTag_InstNO As Integer = 5
    Dim GrdTag_ShortNarr As Integer = 6
    ''' <summary>
    ''' The three salesman slots each have a name, mode, percentage, amount and applied column,
    ''' grouped by kind so each kind starts three indices after the previous one and the slot number
    ''' adds one, for example amount slot 2 is 17 + 1 = 18.
    ''' </summary>
    Dim GrdTag_Saleman1 As Integer = 8
    Dim GrdTag_Saleman2 As Integer = 9
    Dim GrdTag_Saleman3 As Integer = 10
    Dim GrdTag_SalemanMode1 As Integer = 11
    Dim GrdTag_SalemanMode2 As Integer = 12
    Dim GrdTag_SalemanMode3 As Integer = 13
    Dim GrdTag_SalemanPer1 As Integer = 14
    Dim GrdTag_SalemanPer2 As Integer = 15
    Dim GrdTag_SalemanPer3 As Integer = 16
    Dim GrdTag_SalemanAmt1 As Integer = 17
    Dim GrdTag_SalemanAmt2 As Integer = 18
    Dim GrdTag_SalemanAmt3 As Integer = 19
    Dim GrdTag_SalemanApplied1 As Integer = 20
    Dim GrdTag_SalemanApplied2 As Integer = 21
    Dim GrdTag_SalemanApplied3 As Integer = 22

    ''' <summary>
    ''' 23 is one past the highest column constant, SalemanApplied3 at 22.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 23
    Dim DefCrDr As String = ""

    Dim ShowExtraInfo As Boolean

    Dim getBal As udtAccBalance
    Dim LB() As Label
    Dim LBV() As Label
    Dim TempBaseCurrency As Double = 0
    Dim TempMultiCurrency As Double = 0

    Dim VchSer As MasterStuctures.udtMasterVchSeries 'VoucherSeries
    Dim firstTimeActivate As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub
    ' Debit and credit totals of the grid.
    Private Sub ReCalculate()
        ' The value GridColumnTotal returns for column index 2 is formatted by KPCurrencyFormat
        ' with 2 as its second argument; the credit line repeats this for column index 3.
        lblDebitAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridV1.Grid, GrdTag_Debit), 2)
        lblCreditAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridV1.Grid, GrdTag_Credit), 2)
    End Sub
End Class
