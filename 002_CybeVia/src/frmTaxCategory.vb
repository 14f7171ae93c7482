' A Windows Forms class for a tax category master: its constructor builds the controls through
' InitializeComponent, and Dispose releases the designer's component container. Its fields hold
' the input controls, public flags and a code, and a fixed set of grid column positions.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTaxCategory
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if releasing the components throws; the
        ' container is released only on explicit disposal, when disposing is true.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtSpecifyACess As KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCessPer As KPTextBox
    Friend WithEvents txtSpecifyCess As KPTextBox
    Friend WithEvents txtGrdOperator As KPListDefault
    Friend WithEvents txtGrdPriceBasedTaxBasis As KPListDefault
    Friend WithEvents txtGrdCessAcessBasis As KPListDefault
    Friend WithEvents txtGrdYesNo As KPListDefault
    Friend WithEvents KpTextBox1 As KPTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label

    Public Master_F3New As Boolean
    Public ModMasterCode As Integer = 0
    Public Master_Duplicate As Boolean
    ''' <summary>
    ''' These positions run 0 to 20 with no gaps, so one new column means shifting the later indexes
    ''' and raising GrdColumnCount.
    ''' </summary>
    Dim GrdTag_wef As Integer = 0
    Dim GrdTag_IGSTPer As Integer = 1
    Dim GrdTag_CGSTPer As Integer = 2
    Dim GrdTag_SGSTPer As Integer = 3
    Dim GrdTag_TaxType As Integer = 4
    Dim GrdTag_CessReq As Integer = 5
    Dim GrdTag_CessPer As Integer = 6
    Dim GrdTag_CessBasis As Integer = 7
    Dim GrdTag_AcessReq As Integer = 8
    Dim GrdTag_AcessPer As Integer = 9
    Dim GrdTag_AcessBasis As Integer = 10
    Dim GrdTag_PriceBasedTax As Integer = 11
    Dim GrdTag_Basis As Integer = 12
    Dim GrdTag_Operator As Integer = 13
    Dim GrdTag_Price As Integer = 14
    Dim GrdTag_IGSTPer1 As Integer = 15
    Dim GrdTag_CGSTPer1 As Integer = 16
    Dim GrdTag_SGSTPer1 As Integer = 17
    Dim GrdTag_TaxType1 As Integer = 18
    Dim GrdTag_CessPer1 As Integer = 19
    Dim GrdTag_ACessPer1 As Integer = 20
    ''' <summary>
    ''' Equals the highest index, 20, plus one, which gives the column count.
    ''' </summary>
    Dim GrdColumnCount As Integer = 21

End Class
