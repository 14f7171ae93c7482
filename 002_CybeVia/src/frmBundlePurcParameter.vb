' Shows a grid of lots for one item, with labels under it for the column totals and a way to fill
' in a barcode for a row. Callers set the many public fields before the form is used: voucher,
' party, item, unit conversions, quantities and prices. Grid columns are reached through the
' GrdTag_ index fields, so both RecalculateGrid and AutugenrateBCN depend on those indexes
' matching the real column order. The total labels reflect the grid only as of the last
' RecalculateGrid call. AutugenrateBCN carries tmpStartBCN forward from one call to the next, and
' tmpAlphanumeric_Type picks which kind of code it builds.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBundlePurcParameter
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtLotNarration As CybeVia.KPTextBox
    Friend WithEvents txtDate2 As CybeVia.KPTextBox
    Friend WithEvents ListSupplier As CybeVia.KPListBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents txtParaOpen As CybeVia.KPTextBox
    Friend WithEvents txtParaPredifine As CybeVia.KPListBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblGrdAmt As System.Windows.Forms.Label

    Friend WithEvents ItemImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblLastMRP As System.Windows.Forms.Label
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtDate As CybeVia.KPText
    Friend WithEvents KpText2 As CybeVia.KPText

    Public FormID As String
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Public ListPriceAppliedOn As Integer
    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    Private vvalidDate As Boolean
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Private ConfigNoOfParaDefine As Integer
    Private ItemNoOfParaDefine As Integer
    Private tmpParaSetting As String()
    Private tmpParaMaster As String()
    Private ConfigMisc As MasterStuctures.udtConfigMisc
    Private tmpPrefix As String
    Private tmpLength As Integer
    ''' <summary>
    ''' Next number for numeric barcodes. AutugenrateBCN reads it and adds one after each numeric
    ''' code, so it must hold the starting value before the first call.
    ''' </summary>
    Private tmpStartBCN As Long
    ''' <summary>
    ''' True makes AutugenrateBCN build random letters and digits. False makes it build a
    ''' zero-padded running number from tmpStartBCN.
    ''' </summary>
    Private tmpAlphanumeric_Type As Boolean
    Private tmpModeBarcodeSemi As Boolean
    Public VchMasterType As Boolean
    Public Dated As DateTime
    Public ManufDated As DateTime
    Public ExpDated As DateTime
    Public ManufacDays As Integer
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public PartyCode As Long
    Public ItemOpnValue As Double
    Public VchSalePriceOption As Integer
    Public tmpVchCode As Long
    Public ItemCode As Long
    Public ItemGridSrno As Integer
    Public LotGridSrno As Integer
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public ItemMasterCode As Long
    Public ItemGrpCode As Long
    Public SupplierCode As Long
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public MCSrno As Integer
    Public MCCode As Long
    Public BinSrno As Integer
    Public BinCode As Long
    Public tmpMasterSalePrice As Double
    Public tmpMasterPurPrice As Double
    Public tmpMasterMrp As Double
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public VchBatchType As Boolean
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public ItemName As String
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    Public tmpItemGrdAmt As Double
    Public tmpItemListPrice As Double
    Public tmpLotNumber As String
    ''' <summary>
    ''' Column positions in KpGridW1.Grid, used as Cells(...) indexes and as the column argument to
    ''' GridColumnTotal. A wrong value sends totals or barcodes to the wrong column.
    ''' </summary>
    Private GrdTag_BCN_Manual As Integer
    Private GrdTag_Batch As Integer
    Private GrdTag_ManufDate As Integer
    Private GrdTag_ExpDate As Integer
    Private GrdTag_Param1 As Integer
    Private GrdTag_Param2 As Integer
    Private GrdTag_Param3 As Integer
    Private GrdTag_Param4 As Integer
    Private GrdTag_Param5 As Integer
    Private GrdTag_Date As Integer
    Private GrdTag_MRP As Integer
    Private GrdTag_SalePrice1 As Integer
    Private GrdTag_SalePrice2 As Integer
    Private GrdTag_SalePrice3 As Integer
    Private GrdTag_MainQty As Integer
    Private GrdTag_AltQty As Integer
    Private GrdTag_SubQty As Integer
    Private GrdTag_MainPrice As Integer
    Private GrdTag_AltPrice As Integer
    Private GrdTag_SubPrice As Integer
    Private GrdTag_ListPrice As Integer
    Private GrdTag_Discount As Integer
    Private GrdTag_Markup As Integer
    Private GrdTag_GrdPrice As Integer
    Private GrdTag_GrdAmount As Integer
    Private GrdTag_SupplierName As Integer
    Private GrdTag_Narration As Integer
    Private GrdTag_LotNumber As Integer
    Private GrdTag_Amount As Integer
    Private GrdTag_BCN As Integer
    Private firstActive As Boolean
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity total is formatted with its own decimal count from ConfInventoryVij, so
        ' main, alternate and sub quantities can show different precision.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        ' Money totals always use two decimals rather than a configured setting.
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
        lblGrdAmt.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_GrdAmount), 2)
    End Sub

    ' A new barcode in the BCN cell of the current row, AutonumberWidth long: the prefix and random
    ' letters/digits for an alphanumeric format, else the prefix and the running number tmpStartBCN
    ' padded with zeros (which then moves on).
    Private Sub AutugenrateBCN(ByRef prefix As String, ByRef AutonumberWidth As Integer)
        Dim Code As String
        If tmpAlphanumeric_Type Then
            Dim chars() As Char = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray
            Dim r As New Random
            ' Joining an empty string turns a Nothing prefix into an empty string, so the Length
            ' check in the loop works.
            Code = prefix & ""
            ' Adds one random character per pass until the width is reached. A prefix already at
            ' or past the width is kept whole and never shortened.
            While Code.Length < AutonumberWidth
                Code &= chars(r.Next(0, chars.Length))
            End While
        Else
            ' Example: prefix "AB", width 8 and tmpStartBCN 42 pad 42 to six digits, giving
            ' AB000042. Math.Max keeps the pad width from going negative when the prefix is longer
            ' than the width, since PadLeft would throw on that. A number wider than its room is
            ' not cut, so the code can end up longer than the width.
            Code = prefix & tmpStartBCN.ToString.PadLeft(Math.Max(AutonumberWidth - Len(prefix & ""), 0), "0"c)
            ' Only the numeric branch advances the counter, so random codes made in between do not
            ' skip running numbers.
            tmpStartBCN += 1
        End If
        ' Needs a current row. With none, CurrentRow is Nothing and this line throws.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Code
    End Sub
End Class
