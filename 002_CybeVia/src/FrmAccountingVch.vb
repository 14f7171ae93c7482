' Declares the controls and state of a Windows Forms voucher screen and one helper that totals it.
' The form holds text boxes, list boxes, a date control, a grid, tab pages, labels and buttons,
' plus public fields that other code can read or set. The GrdTag_ integers index columns of
' KpGridW1's grid. ReCalculate reads the debit and credit columns and writes their totals both to
' public fields and to two labels. Those column indexes must be assigned before ReCalculate runs,
' because it reads the grid only through them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmAccountingVch
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents txtNarration1 As KPTextBox
    Friend WithEvents txtNarration2 As KPTextBox
    Friend WithEvents txtVchNo As KPTextBox
    Friend WithEvents txtCurrency As KPListBox
    Friend WithEvents LbOfName4 As System.Windows.Forms.Label
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
    Friend WithEvents txtGSTNature As KPListDefault
    Friend WithEvents txtConRate As KPTextBox
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents lstDC As KPListDefault
    Friend WithEvents ListMaster As KPListBox
    Friend WithEvents ListInstType As KPListDefault
    Friend WithEvents txtDescription As KPTextBox
    Friend WithEvents txtNumber As KPTextBox
    ''' <summary>
    ''' ReCalculate reads its totals from this control's Grid, addressing each column through a
    ''' GrdTag_ index instead of a fixed position.
    ''' </summary>
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents LbOfName1 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue18 As System.Windows.Forms.Label
    Friend WithEvents LbOfName18 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue15 As System.Windows.Forms.Label
    Friend WithEvents LbOfName15 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue12 As System.Windows.Forms.Label
    Friend WithEvents LbOfName12 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue9 As System.Windows.Forms.Label
    Friend WithEvents LbOfName9 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue6 As System.Windows.Forms.Label
    Friend WithEvents LbOfName6 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue20 As System.Windows.Forms.Label
    Friend WithEvents LbOfName20 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue19 As System.Windows.Forms.Label
    Friend WithEvents LbOfName19 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue17 As System.Windows.Forms.Label
    Friend WithEvents LbOfName17 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue16 As System.Windows.Forms.Label
    Friend WithEvents LbOfName16 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue14 As System.Windows.Forms.Label
    Friend WithEvents LbOfName14 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue13 As System.Windows.Forms.Label
    Friend WithEvents LbOfName13 As System.Windows.Forms.Label
    Friend WithEvents lblOfValue11 As System.Windows.Forms.Label
    Friend WithEvents LbOfName11 As System.Windows.Forms.Label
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
    Friend WithEvents lblOfValue1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents MastList As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblConRate As System.Windows.Forms.Label
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblCurBalance As System.Windows.Forms.Label
    ''' <summary>
    ''' ReCalculate overwrites this label and lblCreditAmt on every call, so any text set here
    ''' elsewhere lasts only until the next recalculation.
    ''' </summary>
    Friend WithEvents lblDebitAmt As System.Windows.Forms.Label
    Friend WithEvents lblCreditAmt As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblVchno As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTranType As KPListDefault
    Friend WithEvents txtPDCDate As KPTextBox
    Friend WithEvents lblPdcDate As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents txtDateNepali As KPDate

    ''' <summary>
    ''' These public fields can be read or written by any code holding the form. tmpAccountAmt and
    ''' tmpAccountAmtCr are replaced, not added to, each time ReCalculate runs.
    ''' </summary>
    Public Master_Duplicate As Boolean
    Public ModVchCode As Long
    Public Vchtype As Long
    Public AutoVchNo As Long
    Public tmpAccountAmt As Double
    Public tmpAccountAmtCr As Double
    Public tmpSeriesName As String
    Public tmpSeriescode As Long


    Private ExterNalVoucherCode As Long


    ''' <summary>
    ''' Integer fields start at 0, so until each of these is assigned a column index, every one of
    ''' them addresses column 0. GrdTag_Debit and GrdTag_Credit in particular must be set before
    ''' ReCalculate is called.
    ''' </summary>
    Private GrdTag_DC As Integer
    Private GrdTag_Account As Integer
    Private GrdTag_Debit As Integer
    Private GrdTag_Credit As Integer
    Private GrdTag_InstType As Integer
    Private GrdTag_InstNO As Integer
    Private GrdTag_ShortNarr As Integer
    ''' <summary>
    ''' The salesman columns come in three parallel sets numbered 1 to 3 (name, mode, percentage,
    ''' amount, applied). A change to one set usually needs the matching change in the other two.
    ''' </summary>
    Private GrdTag_Saleman1 As Integer
    Private GrdTag_Saleman2 As Integer
    Private GrdTag_Saleman3 As Integer
    Private GrdTag_SalemanMode1 As Integer
    Private GrdTag_SalemanMode2 As Integer
    Private GrdTag_SalemanMode3 As Integer
    Private GrdTag_SalemanPer1 As Integer
    Private GrdTag_SalemanPer2 As Integer
    Private GrdTag_SalemanPer3 As Integer
    Private GrdTag_SalemanAmt1 As Integer
    Private GrdTag_SalemanAmt2 As Integer
    Private GrdTag_SalemanAmt3 As Integer
    Private GrdTag_SalemanApplied1 As Integer
    Private GrdTag_SalemanApplied2 As Integer
    Private GrdTag_SalemanApplied3 As Integer
    ' Hidden column holding the line's cost centre allocations (an array of InventryVoucherUDT.udtCostCentreAlloc).
    Private GrdTag_CostCentre As Integer

    ''' <summary>
    ''' Holds a single grid index between calls, in the same index space as the GrdTag_ fields.
    ''' </summary>
    Private tmpGrdIndex As Integer
    Private DefCrDr As String
    Private ShowExtraInfo As Boolean
    Private InstruMentEnable As Boolean

    Private firstTimeActivate As Boolean
    ''' <summary>
    ''' A structure-typed field, so it always holds a value, with its members at their defaults
    ''' until assigned.
    ''' </summary>
    Private getBal As GALRAZO.MasterService.udtAccBalance
    ''' <summary>
    ''' Declared without a size, these label arrays are Nothing until they are dimensioned or
    ''' assigned, so indexing them first would fail.
    ''' </summary>
    Private LB() As System.Windows.Forms.Label
    Private LBV() As System.Windows.Forms.Label

    ''' <summary>
    ''' Both start at 0 until set.
    ''' </summary>
    Private TempBaseCurrency As Double
    Private TempMultiCurrency As Double

    Private VchSer As MasterStuctures.udtMasterVchSeries

    ''' <summary>
    ''' Nothing until assigned, like LB and LBV.
    ''' </summary>
    Private OFld_Vch1() As String
    Private tmpGstNature As String

    Private P_FieldChange As Boolean
    Public TempFromRCMReport As Boolean
    ' Debit and credit totals of the grid, also kept as the running totals (tmpAccountAmt, tmpAccountAmtCr).
    Private Sub ReCalculate()
        ' Both totals are taken before either label is written, so the labels never show a mix of
        ' old and new totals. As an example, debit cells of 100 and 250.5 give tmpAccountAmt 350.5
        ' when GridColumnTotal adds the column's cells.
        tmpAccountAmt = GridColumnTotal(KpGridW1.Grid, GrdTag_Debit) : tmpAccountAmtCr = GridColumnTotal(KpGridW1.Grid, GrdTag_Credit)
        ' Each label is formatted from the field just computed, with 2 passed as the second
        ' argument, so the shown totals and the public fields always come from the same grid read.
        lblDebitAmt.Text = KPCurrencyFormat(tmpAccountAmt, 2)
        lblCreditAmt.Text = KPCurrencyFormat(tmpAccountAmtCr, 2)
    End Sub
End Class
