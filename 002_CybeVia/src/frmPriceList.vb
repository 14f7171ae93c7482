' A partial form class that holds the control fields, configuration fields and grid column-index
' tables for a price-list form, and releases its components when the form is disposed. The
' constructor calls InitializeComponent before anything else. The column-index groups each number
' their columns from zero and end with a count field that equals the last index plus one. The
' constructor and Dispose are the only methods in this part.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses on these fields receive the controls' events,
    ''' and re-hooks those handlers whenever a field is reassigned. Each field stays Nothing until
    ''' something assigns it.
    ''' </summary>
    Friend WithEvents txtItemDisMark As CybeVia.KPTextBox
    Friend WithEvents cmdTab2Up As System.Windows.Forms.Button
    Friend WithEvents cmdTab2Down As System.Windows.Forms.Button
    Friend WithEvents cmdTab3Up As System.Windows.Forms.Button
    Friend WithEvents cmdTab3Down As System.Windows.Forms.Button
    Friend WithEvents cmdTab4Up As System.Windows.Forms.Button
    Friend WithEvents cmdTab4Down As System.Windows.Forms.Button
    Friend WithEvents cmdTab5Up As System.Windows.Forms.Button
    Friend WithEvents cmdTab5Down As System.Windows.Forms.Button
    Friend WithEvents txtSrNumber As CybeVia.KPTextBox
    Friend WithEvents txtBatchDisMark As CybeVia.KPTextBox
    Friend WithEvents txtBatchNumber As CybeVia.KPTextBox
    Friend WithEvents txtMRPNumber As CybeVia.KPTextBox
    Friend WithEvents cmdSaveTab1 As System.Windows.Forms.Button
    Friend WithEvents cmdSaveTab2 As System.Windows.Forms.Button
    Friend WithEvents cmdSaveTab3 As System.Windows.Forms.Button
    Friend WithEvents cmdSaveTab4 As System.Windows.Forms.Button
    Friend WithEvents cmdSaveTab5 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents txtApplyOn1 As CybeVia.KPListDefault
    Friend WithEvents txtPara5Predine4 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine3 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine5 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine2 As CybeVia.KPListBox
    Friend WithEvents txtPara5Predine1 As CybeVia.KPListBox
    Friend WithEvents txtTab5MRP As CybeVia.KPTextBox
    Friend WithEvents txtTab5SalePrice As CybeVia.KPTextBox
    Friend WithEvents txtTab5Discount As CybeVia.KPTextBox
    Friend WithEvents txtTab5Markup As CybeVia.KPTextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblMainPrice5 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App5 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App4 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App3 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App2 As System.Windows.Forms.Label
    Friend WithEvents lblPar5App1 As System.Windows.Forms.Label
    Friend WithEvents txtTab5SalePrice3 As CybeVia.KPTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTab5SalePrice2 As CybeVia.KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPara5Open5 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open4 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open3 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open2 As CybeVia.KPTextBox
    Friend WithEvents txtPara5Open1 As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtUBCBatchNo As CybeVia.KPTextBox

    ''' <summary>
    ''' Public, so code outside the form can read or set it. It starts at 0.
    ''' </summary>
    Public temptype As Integer

    ''' <summary>
    ''' These configuration fields get no initial value here.
    ''' </summary>
    Private ConfInv2 As udtConfigInventory
    Private ConfMisc As udtConfigMisc
    Private ConfigMisc3 As udtConfigMisc3
    Private ConfAcct As udtConfigAccount

    'For Item Wise Grid
    Private GrdTag_I_ItemName As Int32 = 0
    Private GrdTag_I_MRP As Int32 = 1
    Private GrdTag_I_SalePrice As Int32 = 2
    Private GrdTag_I_PurchasePrice As Int32 = 3
    Private GrdTag_I_SelfEvaluationPrice As Int32 = 4
    Private GrdTag_I_MinSalesPrice As Int32 = 5
    Private GrdTag_I_CompoundDiscount As Int32 = 6
    Private GrdTag_I_CompoundMarkup As Int32 = 7
    Private GrdTag_I_NotionalField As Int32 = 8
    Private GrdTag_I_Commission As Int32 = 9
    Private GrdTag_I_ItemCode As Int32 = 10
    Private GrdTag_I_ItemGrp As Int32 = 11
    Private GrdTag_I_ColumnCount As Int32 = 12

    'For SerialNO Wise Grid
    Private GrdTag_S_ItemName As Int32 = 0
    Private GrdTag_S_SerialNo As Int32 = 1
    Private GrdTag_S_MRP As Int32 = 2
    Private GrdTag_S_SalePrice1 As Int32 = 3
    Private GrdTag_S_SalePrice2 As Int32 = 4
    Private GrdTag_S_SalePrice3 As Int32 = 5
    Private GrdTag_S_ItemCode As Int32 = 6
    Private GrdTag_S_ItemGrp As Int32 = 7
    Private GrdTag_S_ColumnCount As Int32 = 8

    'For Batch No wise Grid
    Private GrdTag_B_ItemName As Int32 = 0
    Private GrdTag_B_BatchNo As Int32 = 1
    Private GrdTag_B_MRP As Int32 = 2
    Private GrdTag_B_SalePrice1 As Int32 = 3
    Private GrdTag_B_SalePrice2 As Int32 = 4
    Private GrdTag_B_SalePrice3 As Int32 = 5
    Private GrdTag_B_CompoundDiscount As Int32 = 6
    Private GrdTag_B_CompoundMarkup As Int32 = 7
    Private GrdTag_B_ItemCode As Int32 = 8
    Private GrdTag_B_ItemGrp As Int32 = 9
    Private GrdTag_B_ColumnCount As Int32 = 10

    ''' <summary>
    ''' Int64 starts at 0.
    ''' </summary>
    Private ItemGrpCode As Int64
    ''' <summary>
    ''' A VB array bound of 5 gives six elements, indices 0 through 5, and each starts as Nothing.
    ''' </summary>
    Private tmpParaSetting(5) As String

    'For Parameter Change Price List Grid
    Private GridParameterRowCount As Int32 = 0
    ''' <summary>
    ''' Parameter grid columns run from 0 to 14, and ColumnCount is 15. Param1 to Param5 sit at
    ''' columns 1 to 5, so parameter n is column n.
    ''' </summary>
    Private GrdTag_P_ItemName As Int32 = 0
    Private GrdTag_P_Param1 As Int32 = 1
    Private GrdTag_P_Param2 As Int32 = 2
    Private GrdTag_P_Param3 As Int32 = 3
    Private GrdTag_P_Param4 As Int32 = 4
    Private GrdTag_P_Param5 As Int32 = 5
    Private GrdTag_P_MRP As Int32 = 6
    Private GrdTag_P_SalePrice1 As Int32 = 7
    Private GrdTag_P_SalePrice2 As Int32 = 8
    Private GrdTag_P_SalePrice3 As Int32 = 9
    Private GrdTag_P_CompoundDiscount As Int32 = 10
    Private GrdTag_P_CompoundMarkup As Int32 = 11
    Private GrdTag_P_ItemCode As Int32 = 12
    Private GrdTag_P_ItemGrp As Int32 = 13
    Private GrdTag_P_UBCBatch As Int32 = 14
    Private GrdTag_P_ColumnCount As Int32 = 15

    ''' <summary>
    ''' This grid has seven columns, 0 to 6, with MRP and the three sale prices in columns 1 to 4.
    ''' </summary>
    Private GrdTag_M_ItemName As Int32 = 0
    Private GrdTag_M_MRP As Int32 = 1
    Private GrdTag_M_SalePrice1 As Int32 = 2
    Private GrdTag_M_SalePrice2 As Int32 = 3
    Private GrdTag_M_SalePrice3 As Int32 = 4
    Private GrdTag_M_ItemCode As Int32 = 5
    Private GrdTag_M_ItemGrp As Int32 = 6
    Private GrdTag_M_ColumnCount As Int32 = 7

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is checked so that Dispose is not called on Nothing. The disposing flag
            ' limits this to explicit disposal.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs in Finally, so base-class cleanup still happens if components.Dispose
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
