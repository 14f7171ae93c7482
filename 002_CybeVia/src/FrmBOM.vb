' Holds part of a Windows Forms form's state: control fields for five parameter entries, a yes/no
' list and two alternate-item pickers, plus configuration and master-item structures and
' column-index maps for two grids (consumed items and by-products). Dispose releases the
' designer's component container before the base form is disposed. The two recalculate methods
' each total the quantity column of one grid and write the formatted result to a label, using the
' inventory quantity-decimal setting.
Imports VB = Microsoft.VisualBasic
Imports System
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmBOM
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers for these controls be bound with Handles clauses.
    ''' </summary>
    Friend WithEvents lblPar5App1 As System.Windows.Forms.Label
    Friend WithEvents txtPara5Open2 As KPTextBox
    Friend WithEvents txtPara5Open3 As KPTextBox
    Friend WithEvents txtPara5Open4 As KPTextBox
    Friend WithEvents txtPara5Open5 As KPTextBox
    Friend WithEvents txtPara5Open1 As KPTextBox
    Friend WithEvents txtPara5Predine1 As KPListBox
    Friend WithEvents txtPara5Predine2 As KPListBox
    Friend WithEvents txtPara5Predine3 As KPListBox
    Friend WithEvents txtPara5Predine4 As KPListBox
    Friend WithEvents txtPara5Predine5 As KPListBox
    Friend WithEvents ListYesNo1 As KPListDefault
    Friend WithEvents Grid1Alt As KPListDefault
    Friend WithEvents Grid2Alt As KPListDefault
    Friend WithEvents txtGrid1AltItem As KPListBox
    Friend WithEvents txtGrid2AltItem As KPListBox

    ''' <summary>
    ''' These fields are public, so code outside the form can read or set them; ModMasterCode starts
    ''' at 0.
    ''' </summary>
    Public Master_F3New As Boolean
    Public ModMasterCode As Long = 0
    Public Master_Duplicate As Boolean

    Private ConfAcct As MasterStuctures.udtConfigAccount
    Private confMisc As MasterStuctures.udtConfigMisc
    Private ConfInv As MasterStuctures.udtConfigInventory
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3

    Private ItmGrp As MasterStuctures.udtMasterItemGrp
    Private Itm As MasterStuctures.udtMasterItem
    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting

    Dim ItemGrpCode As Long
    ''' <summary>
    ''' VB declares the upper bound here, so this array has six slots, indexes 0 to 5.
    ''' </summary>
    Dim tmpParaSetting(5) As String

    ''' <summary>
    ''' Column positions in the consumed-items grid run from 0 to 13; ColCount is 14, one past the
    ''' last index. The quantity column sits at index 1, which RecalculateGrid relies on.
    ''' </summary>
    Private GrdTagConsumed_ItmName As Integer = 0
    Private GrdTagConsumed_Qty As Integer = 1
    Private GrdTagConsumed_Unit As Integer = 2
    Private GrdTagConsumed_AltYN As Integer = 3
    Private GrdTagConsumed_AltItem As Integer = 4
    Private GrdTagConsumed_YN As Integer = 5
    Private GrdTagConsumed_SelectedParameter As Integer = 6
    Private GrdTagConsumed_Param1 As Integer = 7
    Private GrdTagConsumed_Param2 As Integer = 8
    Private GrdTagConsumed_Param3 As Integer = 9
    Private GrdTagConsumed_Param4 As Integer = 10
    Private GrdTagConsumed_Param5 As Integer = 11
    Private GrdTagConsumed_WastageQty As Integer = 12
    Private GrdTagConsumed_WastageUnit As Integer = 13
    Private GrdTagConsumed_ColCount As Integer = 14

    ''' <summary>
    ''' The by-product grid uses the same positions as the consumed grid, including quantity at
    ''' index 1 and a column count of 14.
    ''' </summary>
    Private GrdTagByProduct_ItmName As Integer = 0
    Private GrdTagByProduct_Qty As Integer = 1
    Private GrdTagByProduct_Unit As Integer = 2
    Private GrdTagByProduct_AltYN As Integer = 3
    Private GrdTagByProduct_AltItem As Integer = 4
    Private GrdTagByProduct_YN As Integer = 5
    Private GrdTagByProduct_SelectedParameter As Integer = 6
    Private GrdTagByProduct_Param1 As Integer = 7
    Private GrdTagByProduct_Param2 As Integer = 8
    Private GrdTagByProduct_Param3 As Integer = 9
    Private GrdTagByProduct_Param4 As Integer = 10
    Private GrdTagByProduct_Param5 As Integer = 11
    Private GrdTagByProduct_WastageQty As Integer = 12
    Private GrdTagByProduct_WastageUnit As Integer = 13
    Private GrdTagByProduct_ColCount As Integer = 14

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form's Dispose still runs even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    ' Total of the consumed items' quantity column, shown under that grid.
    Private Sub RecalculateGrid()
        ' The quantity column is passed as a literal 1 rather than GrdTagConsumed_Qty, so moving
        ' that column means changing both places.
        Label9.Text = KPQuantityFormat(GridColumnTotal(KpGridWConsume.Grid, 1), ConfInventoryVij.QtyDecimal)
    End Sub
    ' Total of the by-product items' quantity column, shown under that grid (Label10).
    Private Sub RecalculateGrid2()
        ' The literal 1 here has to match GrdTagByProduct_Qty.
        Label10.Text = KPQuantityFormat(GridColumnTotal(KpGridWByProduct.Grid, 1), ConfInventoryVij.QtyDecimal)
    End Sub
End Class
