Public Class frmConfigBundle
    Inherits System.Windows.Forms.Form


    Public FormID As String
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Passed with MCCode and Dated as the voucher argument of every GetStk_BalanceBudle call in
    ''' this form, both for the balance shown in lblStk and for the negative-stock check.
    ''' </summary>
    Public tmpVchCode As Long
    Public ItemGridSrno As Integer
    Dim tmpR1 As Integer
    Dim tmpC1 As Integer
    Public LotUID As String
    ''' <summary>
    ''' The three sale prices, like tmpMasterMrp and tmpMasterRemarks, are copied into their text
    ''' boxes with two decimals at the end of Load, so they must be set before the form is shown;
    ''' Load decides which of those boxes stay visible.
    ''' </summary>
    Public tmpMasterSalePrice1 As Double
    Public tmpMasterSalePrice2 As Double
    Public tmpMasterSalePrice3 As Double
    Public tmpMasterRemarks As String

    Public tmpMasterSalePrice As Double
    Public tmpMasterListPrice As Double
    ''' <summary>
    ''' Shown in txtMRP at load with two decimals; the box is hidden when BundleMaintainMRP or
    ''' MaintainUID is off, but it is filled either way.
    ''' </summary>
    Public tmpMasterMrp As Double
    Public ItemCode As Long

    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double

    ''' <summary>
    ''' Holds the last stock balance fetched; each item load and each Enter in txtNumber overwrites
    ''' it. lblStk shows its StkBalanceString, and the stock-audit check reads StkBalance and
    ''' MainStkBalance from it.
    ''' </summary>
    Dim getBal As GALRAZO.MasterService.udtStkBalanceBudle

    ''' <summary>
    ''' Filled once in Load from LoadConfigInventry(1); the decimal and bundle settings used in this
    ''' form are read from ConfInventoryVij instead of this field.
    ''' </summary>
    Dim ConfInv As MasterStuctures.udtConfigInventory

    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    Public tmpItemGrdAmt As Double

    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double

    Public ItemOpnValue As Double


    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public ItemGrpCode As Long
    ''' <summary>
    ''' Date passed to every stock-balance lookup in this form, together with MCCode and tmpVchCode.
    ''' </summary>
    Public Dated As Date
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public MCCode As Double
    Public BINCode As Double
    Public tmpAltContype As String
    Public tmpSubContype As String
    ''' <summary>
    ''' Conversion factors of the current row's item, refreshed from the item master at the start of
    ''' each GridCellEditCalculate call; within this form that method is the only one that reads
    ''' them.
    ''' </summary>
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public VchMasterType As Object
    ''' <summary>
    ''' Chooses how a new row is priced: stock audit and stock correction notes take the item's sale
    ''' price, purchase, purchase challan and purchase return take its purchase price, and other
    ''' types do not set MainPrice during the fill. StockAuditNote also enables the negative-stock
    ''' prompt when MainQty is committed.
    ''' </summary>
    Public VchType As Integer
    Public VchNo As String
    Public tmpItmDiscount As Boolean
    Public tmpItmMarkup As Boolean
    Public tmpItmDiscMaster As Long
    Public tmpItmMarkupMaster As Long
    ''' <summary>
    ''' Passed to LoadGridModify during Load, right before the first totals are computed.
    ''' </summary>
    Public MCSrno As Integer
    ''' <summary>
    ''' Column indexes into KpGridW1.Grid, one per GrdTag_ field; every fill, edit and total in this
    ''' form reaches its cells only through them, so two fields with the same value would make two
    ''' columns share one cell.
    ''' </summary>
    Private GrdTag_Name As Integer
    Private GrdTag_MRP As Integer
    Private GrdTag_MainQty As Integer
    Private GrdTag_AltQty As Integer
    Private GrdTag_SubQty As Integer
    Private GrdTag_MainUnit As Integer
    Private GrdTag_MainPrice As Integer
    Private GrdTag_AltPrice As Integer
    Private GrdTag_SubPrice As Integer
    Private GrdTag_ListPriceMU As Integer
    Private GrdTag_ListPriceAU As Integer
    Private GrdTag_ListPriceSU As Integer
    Private GrdTag_Discount As Integer
    Private GrdTag_Markup As Integer
    Private GrdTag_GrdPrice As Integer
    Private GrdTag_GrdAmount As Integer
    Private GrdTag_Narration As Integer
    Private GrdTag_Amount As Integer
    Private GrdTag_AltUnit As Integer
    Private GrdTag_SubUnit As Integer
    Private GrdTag_ConFAU As Integer
    Private GrdTag_ConFSU As Integer
    Private GrdTag_ConFTypeAU As Integer
    Private GrdTag_ConFTypeSU As Integer
    Private GrdTag_BundleID As Integer
    Private GrdTag_NotionalPer As Integer
    Private GrdTag_NotionalAmt As Integer
    ''' <summary>
    ''' Used as the column count in Load, so it must be greater than every other GrdTag_ index;
    ''' otherwise the Columns.Item calls there fail.
    ''' </summary>
    Private GrdTag_Index As Integer

    ''' <summary>
    ''' Builds the grid, applies the bundle settings to the columns and price boxes, fills the rows
    ''' and totals, and copies the caller's master values into the text boxes. The visibility steps
    ''' run in a set order: the later MaintainUID and BundleMaintainSP checks override the earlier
    ''' BundlePriceFld ones, so moving a block changes what the user sees.
    ''' </summary>
    Private Sub frmConfigBundle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ConfInv = MasterStuctures.LoadConfigInventry(1)

        'Form Load Grid Col.........

        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

        Application.DoEvents()

        'Form Load Grid Col.........


        KpGridW1.Grid.ColumnCount = GrdTag_Index
        ' Two pairs share a name: MainPrice and GrdPrice are both "Price", and Amount and
        ' GrdAmount are both "Amount". Code in this form reaches every column by index, never by
        ' name.
        KpGridW1.Grid.Columns.Item(GrdTag_Name).Name = "Item Name"
        KpGridW1.Grid.Columns.Item(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns.Item(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns.Item(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns.Item(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns.Item(GrdTag_MainUnit).Name = "Unit"
        KpGridW1.Grid.Columns.Item(GrdTag_MainPrice).Name = "Price"
        KpGridW1.Grid.Columns.Item(GrdTag_AltPrice).Name = "Alt Price"
        KpGridW1.Grid.Columns.Item(GrdTag_SubPrice).Name = "Sub Price"
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceMU).Name = "ListPrice"
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceAU).Name = "GrdTag_ListPriceAU"
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceSU).Name = "GrdTag_ListPriceSU"
        KpGridW1.Grid.Columns.Item(GrdTag_Discount).Name = "Disc."
        KpGridW1.Grid.Columns.Item(GrdTag_Markup).Name = "Mark."
        KpGridW1.Grid.Columns.Item(GrdTag_GrdPrice).Name = "Price"
        KpGridW1.Grid.Columns.Item(GrdTag_GrdAmount).Name = "Amount"
        KpGridW1.Grid.Columns.Item(GrdTag_Narration).Name = "Narration"
        KpGridW1.Grid.Columns.Item(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns.Item(GrdTag_AltUnit).Name = "AltUnit"
        KpGridW1.Grid.Columns.Item(GrdTag_SubUnit).Name = "SubUnit"
        KpGridW1.Grid.Columns.Item(GrdTag_ConFAU).Name = "GrdTag_ConFAU"
        KpGridW1.Grid.Columns.Item(GrdTag_ConFSU).Name = "GrdTag_ConFSU"
        KpGridW1.Grid.Columns.Item(GrdTag_ConFTypeAU).Name = "GrdTag_ConFTypeAU"
        KpGridW1.Grid.Columns.Item(GrdTag_ConFTypeSU).Name = "GrdTag_ConFTypeSU"
        KpGridW1.Grid.Columns.Item(GrdTag_NotionalPer).Name = "Notional"
        KpGridW1.Grid.Columns.Item(GrdTag_NotionalAmt).Name = "NotionalAmt"
        KpGridW1.Grid.Columns.Item(GrdTag_BundleID).Name = "BundleID"

        ' Widths are set only for columns that can be shown; the others keep the grid's default
        ' width.
        KpGridW1.Grid.Columns.Item(GrdTag_Name).Width = 300
        KpGridW1.Grid.Columns.Item(GrdTag_MainQty).Width = 80
        KpGridW1.Grid.Columns.Item(GrdTag_AltQty).Width = 80
        KpGridW1.Grid.Columns.Item(GrdTag_SubQty).Width = 80
        KpGridW1.Grid.Columns.Item(GrdTag_MainUnit).Width = 80
        KpGridW1.Grid.Columns.Item(GrdTag_MainPrice).Width = 80
        KpGridW1.Grid.Columns.Item(GrdTag_Amount).Width = 80
        KpGridW1.Grid.Columns.Item(GrdTag_MRP).Width = 80

        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceMU).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_Discount).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_Markup).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_NotionalAmt).Width = 100
        KpGridW1.Grid.Columns.Item(GrdTag_NotionalPer).Width = 100

        ' Name and unit are left-aligned and the quantity, price, discount, markup, notional and
        ' amount columns are right-aligned, so digits line up across rows.
        KpGridW1.Grid.Columns.Item(GrdTag_Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_MainUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns.Item(GrdTag_MainPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_Discount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_Markup).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_GrdAmount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_GrdPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_NotionalAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_NotionalPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns.Item(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' A fixed 100 rows are created up front. Row headers show 1-based numbers, so the row at
        ' index 0 is labelled 1.
        KpGridW1.Grid.RowCount = 100
        Dim r As DataGridViewRow
        For Each r In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
        ' After this list, only Name, MainQty, MainUnit, ListPriceMU, Discount, Markup, GrdPrice
        ' and GrdAmount remain visible among the named columns, and the next steps decide the last
        ' three conditional ones. The hidden cells are still filled and read by the calculations,
        ' and the next-column search after Enter skips them.
        KpGridW1.Grid.Columns.Item(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_SubQty).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_MainPrice).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_AltPrice).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_SubPrice).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_AltUnit).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_SubUnit).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_ConFAU).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_ConFSU).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_ConFTypeAU).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_ConFTypeSU).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceAU).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceSU).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_MRP).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_Amount).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_BundleID).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_NotionalPer).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_NotionalAmt).Visible = False
        KpGridW1.Grid.Columns.Item(GrdTag_Narration).Visible = False

        Dim udtConfMisc2 As MasterStuctures.udtConfigMisc2
        Dim udtConfMisc3 As MasterStuctures.udtConfigMisc3

        udtConfMisc2 = MasterStuctures.LoadConfigMiscInfo2(6)
        udtConfMisc3 = MasterStuctures.LoadConfigMiscInfo3(7)

        ' ListPriceMU is hidden first and shown again when either the discount or the markup
        ' column is turned on, since both percentages are applied to it. Each of those two columns
        ' needs MaintainUID as well as its own bundle flag.
        KpGridW1.Grid.Columns.Item(GrdTag_ListPriceMU).Visible = False
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainDiscount = True Then
            KpGridW1.Grid.Columns.Item(GrdTag_Discount).Visible = True
            KpGridW1.Grid.Columns.Item(GrdTag_ListPriceMU).Visible = True
        Else
            KpGridW1.Grid.Columns.Item(GrdTag_Discount).Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMark = True Then
            KpGridW1.Grid.Columns.Item(GrdTag_Markup).Visible = True
            KpGridW1.Grid.Columns.Item(GrdTag_ListPriceMU).Visible = True
        Else
            KpGridW1.Grid.Columns.Item(GrdTag_Markup).Visible = False
        End If

        ' With BundleMaintainMRP off the MRP box is hidden here; a later check hides it as well
        ' when MaintainUID is off.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP = False Then
            txtMRP.Visible = False
            lblMrp.Visible = False
        End If

        ' BundlePriceFld gives how many of the three sale-price boxes apply: 1 hides the second
        ' and third boxes, and 2 hides the third. These settings are applied again, with captions,
        ' after the grid is filled.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
            lblSalePrice3.Visible = False
            txtSalePrice3.Visible = False
            lblSalePrice2.Visible = False
            txtSalePrice2.Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
            lblSalePrice3.Visible = False
            txtSalePrice3.Visible = False
        End If

        ' Each total label is placed under its grid column by taking that column's cell rectangle
        ' in the current row plus the grid's own Left, so the totals line up with the columns.
        ' Only Left and Width are set here; a column that is not on screen gives an empty
        ' rectangle, which leaves its label at width 0 at the grid's left edge.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblGrdAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblGrdAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Width


        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' RecalculateGrid runs right after LoadGridModify, so the first totals under the grid
        ' reflect whatever rows that call left in the grid.
        LoadGridModify(MCSrno)
        RecalculateGrid()

        ' From here the visibility rules run a second time, after the grid is filled; with
        ' MaintainUID off the remarks and MRP boxes are hidden along with their labels.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
            txtRemarks.Visible = False
            lblRemarks.Visible = False
            lblMrp.Visible = False
            txtMRP.Visible = False
        End If

        ' Turning off either MaintainUID or BundleMaintainSP hides all three sale-price boxes, but
        ' when MaintainUID is on the BundlePriceFld blocks that follow can show them again.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Or GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = False Then
            lblSalePrice1.Visible = False
            lblSalePrice2.Visible = False
            lblSalePrice3.Visible = False
            txtSalePrice1.Visible = False
            txtSalePrice2.Visible = False
            txtSalePrice3.Visible = False
        End If

        ' With MaintainUID on, BundlePriceFld 1, 2 or 3 sets all three captions from BundleSPName1
        ' to BundleSPName3 and shows that many boxes. A value outside 1 to 3 leaves the earlier
        ' visibility as it was.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
            lblSalePrice1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName1
            lblSalePrice2.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName2
            lblSalePrice3.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName3
            lblSalePrice1.Visible = True
            lblSalePrice2.Visible = False
            lblSalePrice3.Visible = False
            txtSalePrice1.Visible = True
            txtSalePrice2.Visible = False
            txtSalePrice3.Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
            lblSalePrice1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName1
            lblSalePrice2.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName2
            lblSalePrice3.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName3
            lblSalePrice1.Visible = True
            lblSalePrice2.Visible = True
            lblSalePrice3.Visible = False
            txtSalePrice1.Visible = True
            txtSalePrice2.Visible = True
            txtSalePrice3.Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
            lblSalePrice1.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName1
            lblSalePrice2.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName2
            lblSalePrice3.Text = GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleSPName3
            lblSalePrice1.Visible = True
            lblSalePrice2.Visible = True
            lblSalePrice3.Visible = True
            txtSalePrice1.Visible = True
            txtSalePrice2.Visible = True
            txtSalePrice3.Visible = True
        End If

        ' This check must stay after the BundlePriceFld blocks, because it hides the boxes those
        ' blocks may just have shown. Example: with MaintainUID on, BundleMaintainSP off and
        ' BundlePriceFld 3, the block above shows all three boxes and this step hides them again.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = False Then
            lblSalePrice1.Visible = False
            lblSalePrice2.Visible = False
            lblSalePrice3.Visible = False
            txtSalePrice1.Visible = False
            txtSalePrice2.Visible = False
            txtSalePrice3.Visible = False
        End If


        ' The caller's master values go into the boxes whether or not the boxes are visible;
        ' prices are shown with two decimals.
        txtMRP.TextBox1.Text = KPCurrencyFormat(tmpMasterMrp, 2)
        txtSalePrice1.TextBox1.Text = KPCurrencyFormat(tmpMasterSalePrice1, 2)
        txtSalePrice2.TextBox1.Text = KPCurrencyFormat(tmpMasterSalePrice2, 2)
        txtSalePrice3.TextBox1.Text = KPCurrencyFormat(tmpMasterSalePrice3, 2)
        txtRemarks.TextBox1.Text = tmpMasterRemarks

        KpGridW1.Focus()

    End Sub

    ''' <summary>
    ''' Expands a bill of materials into consecutive grid rows starting at tmpRow. Each component's
    ''' item is written to the Name cell and the row gets the same defaults and list prices as a row
    ''' picked from ListMaster. F4Setting then receives the component quantity scaled to F4MainQty.
    ''' tmpRow is ByRef and ends one past the last row written, so the caller can continue from
    ''' there.
    ''' </summary>
    Private Sub F4BomSetting(ByRef tmpBomName As String, ByRef tmpRow As Integer, Optional ByVal F4MainQty As Double = 1)

        ' The BOM is found by name through MasterName2Code with NodeTypes.BOM; all component
        ' quantities below are taken relative to udtBOM.Qty.
        Dim udtBOM As GALRAZO.MasterConfig.udtMasterBOM = C_MConfig.LoadBOMMaster(C_MS.MasterName2Code(tmpBomName, NodeTypes.BOM, 0))


        Dim tmpNo2 As Integer

        ' The loop runs over indexes 0 to UBound - 1 of the consumed-details array, one grid row
        ' per detail.
        For tmpNo2 = 0 To UBound(udtBOM.udtMasterBOMRawConsumedDetails) - 1

            ' A zero MasterCode ends the expansion: Return leaves both the loop and the method, so
            ' that detail gets no row and no F4Setting call, and tmpRow stays at the first unused
            ' row.
            If udtBOM.udtMasterBOMRawConsumedDetails(tmpNo2).MasterCode = 0 Then
                Return
            End If

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Name).Value = C_MS.MasterCode2Name(udtBOM.udtMasterBOMRawConsumedDetails(tmpNo2).MasterCode)
            ' The popup's text box receives the same name, as it would when an item is chosen by
            ' hand.
            ListMaster.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Name).Value
            ' Making this row's name cell current is what makes the CurrentRow-based code below
            ' act on tmpRow; without it, the fill would land on whichever row was current before.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Name)

            ' The item is found again from the name just written, so each name must map back to
            ' one item code.
            Dim udtItemMaster As GALRAZO.NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, NodeTypes.Item, 0), "", False, 0, 9, Date.MinValue, 0)
            getBal = C_MS.GetStk_BalanceBudle(udtItemMaster.MasterCode, MCCode, Dated, tmpVchCode, 0, 0)

            lblStk.Text = getBal.StkBalanceString
            ' lblStk is only ever made visible here, never hidden again, so once shown it stays
            ' visible for later items that do not maintain stock.
            If udtItemMaster.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then
                lblStk.Visible = True
            End If
            ListMaster.Visible = False

            ' Defaults are written only when MainQty is empty. In VB, comparing a cell value with
            ' Nothing is also true for an empty string, so a cleared cell counts as empty. A row
            ' already holding a quantity such as "0.00" keeps its units, prices and conversion
            ' data.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
                ' Unit codes from the item master become unit names; the conversion-direction
                ' strings and the unit-equality locks in the key handler compare these names.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(udtItemMaster.MainUnit)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(udtItemMaster.AltUnit)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(udtItemMaster.SubUnit)
                ' The factors are stored as formatted text with the configured decimals in hidden
                ' cells; the calculations in this form take the factors from the item master
                ' instead.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(udtItemMaster.AltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(udtItemMaster.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' The notional columns and GrdAmount start at 0.00; Amount is left as the row held
                ' it until the sub-price branch below zeroes it.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)

                ' ConFTypeAU records the direction of the alternate-unit factor as text made from
                ' the unit names. AltConType 0 gives AltUnit/MainUnit, called "Alt/Main" below,
                ' and any other value gives "Main/Alt". Later code compares the cell with these
                ' two strings to choose between multiplying and dividing. Example: main unit Box,
                ' alternate Pcs and type 0 give "Pcs/Box". If the two unit names are equal, both
                ' strings match and the first comparison always wins.
                If udtItemMaster.AltConType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                End If


                ' Discount and markup start at 0, so GrdPrice equals the list price when the
                ' discount step first runs.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = 0

                ' MRP is reset to "0.00", then taken from the main, alternate or sub MRP according
                ' to PurPriceAppON; any other value keeps "0.00".
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = "0.00"
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration).Value = ""

                'Purchase Rate fill in Item Grid
                If udtItemMaster.PurPriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(udtItemMaster.MainMRPPrice, 2)
                ElseIf udtItemMaster.PurPriceAppON = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(udtItemMaster.AltMRPPrice, 2)
                ElseIf udtItemMaster.PurPriceAppON = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(udtItemMaster.SubMRPPrice, 2)
                End If

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(udtItemMaster.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                'Sub Qty Conversion Type
                If udtItemMaster.subConType = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                ElseIf udtItemMaster.subConType = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                ElseIf udtItemMaster.subConType = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                ElseIf udtItemMaster.subConType = 3 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                End If

                'SalePrice fill in Item Grid
                If VchType = RsVchType.StockAuditNote Or VchType = RsVchType.StockCorrectionNote Then
                    If udtItemMaster.SalePriceAppON = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.MainSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(udtItemMaster.MainSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(udtItemMaster.MainSalePrice, 2)

                    ElseIf udtItemMaster.SalePriceAppON = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.AltSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(udtItemMaster.AltSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(udtItemMaster.AltSalePrice, 2)

                    ElseIf udtItemMaster.SalePriceAppON = 2 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.SubSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(udtItemMaster.SubSalePrice, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(udtItemMaster.SubSalePrice, 2)

                    End If
                End If

                'Purchase Rate fill in Item Grid
                If VchType = RsVchType.Purchase Or VchType = RsVchType.PurchaseChallan Or VchType = RsVchType.PurchaseReturn Then
                    If udtItemMaster.PurPriceAppON = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.MainPurPrice, 2)
                    ElseIf udtItemMaster.PurPriceAppON = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice, 2)
                        If udtItemMaster.AltConType = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice * udtItemMaster.AltConFact, 2)
                        Else
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice / udtItemMaster.AltConFact, 2)
                        End If
                    ElseIf udtItemMaster.PurPriceAppON = 2 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.SubPurPrice, 2)
                    End If
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value
                End If

            End If

            'List Price Fill in Item Grid
            If udtItemMaster.PurPriceAppON = 0 Then

                'ListPriceMainUnit
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtItemMaster.MainPurPrice, 2)

                'ListPriceAltUnit
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    ' List prices are outside the empty-row test, so they are rebuilt on every
                    ' pass. With PurPriceAppON 0 the main purchase price is the base: for
                    ' "Alt/Main" the alternate price divides it by AltConFact, and for "Main/Alt"
                    ' it multiplies. Example: main price 60 with factor 12 and "Alt/Main" gives
                    ' 5.00. If ConFTypeAU matches neither string, ListPriceAU keeps its earlier
                    ' value.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtItemMaster.MainPurPrice / udtItemMaster.AltConFact, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtItemMaster.MainPurPrice * udtItemMaster.AltConFact, 2)
                End If

                'ListPriceSubUnit
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    ' The sub-unit list price is derived from the main or alternate list price
                    ' just stored, following ConFTypeSU. The Else branch covers "Sub/Alt" and
                    ' unmatched text by dividing the alternate price by SubConFact. Example:
                    ' alternate price 5.00 and SubConFact 10 with "Sub/Alt" give 0.50.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / udtItemMaster.SubConFact, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * udtItemMaster.SubConFact, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * udtItemMaster.SubConFact, 2)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / udtItemMaster.SubConFact, 2)
                End If

            ElseIf udtItemMaster.PurPriceAppON = 1 Then

                'LiatPriceAltUnit
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice, 2)

                'ListPriceMainUnit
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    ' With PurPriceAppON 1 the alternate purchase price is the base, and the main
                    ' list price is converted the opposite way: "Alt/Main" multiplies by
                    ' AltConFact and "Main/Alt" divides. Example: 5.00 with factor 12 and
                    ' "Alt/Main" gives 60.00.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice * udtItemMaster.AltConFact, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice / udtItemMaster.AltConFact, 2)
                End If

                'ListPrice SubUnit
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / udtItemMaster.SubConFact, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' This branch and the Else branch compute from the raw AltPurPrice rather than
                    ' the formatted ListPriceAU cell; the other two branches use the main list
                    ' price just stored.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice * udtItemMaster.SubConFact, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * udtItemMaster.SubConFact, 2)
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice / udtItemMaster.SubConFact, 2)
                End If

            ElseIf udtItemMaster.PurPriceAppON = 2 Then
                ' With PurPriceAppON 2 the sub purchase price is the base: ListPriceAU starts at 0
                ' and ListPriceSU takes SubPurPrice. The main and alternate prices are then worked
                ' out from the ConFTypeSU direction.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtItemMaster.SubPurPrice, 2)

                'ListPriceMainUnit
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    ' For "Sub/Main" the main price is the sub price times SubConFact. The
                    ' alternate price is not set in this branch and comes from the alternate-unit
                    ' conversion step after this block.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value * udtItemMaster.SubConFact, 2)

                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' For "Alt/Sub" the alternate price is the sub price divided by SubConFact,
                    ' and the main price follows from it in the ConFTypeAU direction. Example: sub
                    ' price 2 and SubConFact 10 give 0.20.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtItemMaster.SubPurPrice / udtItemMaster.SubConFact, 2)

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * udtItemMaster.AltConFact, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / udtItemMaster.AltConFact, 2)
                    End If

                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' For "Main/Sub" the main price is the sub price divided by SubConFact, and
                    ' ListPriceAU stays 0 until the conversion step below.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / udtItemMaster.SubConFact, 2)


                Else


                    ' The Else branch, used for "Sub/Alt" or unmatched text, multiplies the sub
                    ' price by SubConFact to get the alternate price and converts that to the main
                    ' price. Example: sub price 0.50 and SubConFact 10 give 5.00, and with
                    ' "Alt/Main" and factor 12 the main price is 60.00.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtItemMaster.SubPurPrice * udtItemMaster.SubConFact, 2)

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * udtItemMaster.AltConFact, 2)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / udtItemMaster.AltConFact, 2)
                    End If

                End If

                'conversion altunit
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    ' The alternate price is then recomputed from the main list price, replacing
                    ' whatever the branch above stored, so it can differ from that value by
                    ' rounding. When ConFTypeAU matches neither direction, the earlier value
                    ' stays.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) / udtItemMaster.AltConFact, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) * udtItemMaster.AltConFact, 2)
                End If

                ' Only in this sub-price branch is GrdPrice reset to the main list price and both
                ' amounts zeroed before the row is recalculated. With PurPriceAppON 0 or 1,
                ' GrdPrice keeps what the purchase fill or the row already held.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
                ' Passing GrdTag_MainPrice makes GridCellEditCalculate recompute Amount as
                ' MainPrice times MainQty, which for a freshly filled row is 0 because MainQty is
                ' "0.00".
                GridCellEditCalculate(GrdTag_MainPrice)
                RecalculateGrid()

            End If

            ' F4Setting receives the component quantity scaled to the requested one: F4MainQty
            ' times the detail's Qty divided by the BOM's own Qty. Example: BOM Qty 10, detail Qty
            ' 4 and F4MainQty 5 give 2. It runs while this row is current, after the row's prices
            ' are filled.
            F4Setting(F4MainQty * udtBOM.udtMasterBOMRawConsumedDetails(tmpNo2).Qty / udtBOM.Qty)

            ' DoEvents lets the grid repaint and handle pending messages between components.
            System.Windows.Forms.Application.DoEvents()

            ' The ByRef tmpRow advances once per component written, so after the loop the caller's
            ' variable points to the row after the last one filled.
            tmpRow = tmpRow + 1

        Next


    End Sub

    ''' <summary>
    ''' Handles keys in the ListMaster item popup. F3 or Alt+C opens the item master to add an item,
    ''' and Alt+M or Ctrl+M opens it to modify the item named in the text box. When the dialog hands
    ''' back a name through GlobalConstant.Master_F3 or Master_AltM, that name becomes the only list
    ''' entry and the code falls through to the same row load as Enter. Enter clears the current
    ''' row, writes the chosen name and fills units, prices and list prices from the item master;
    ''' any other key is ignored.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown

        'F3,Alt C
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            ' Without the add permission the key does nothing and the row is not touched.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub

            frmItem.Master_F3New = True
            ' Master_F3 is cleared before the dialog, so an empty value afterwards means no item
            ' was added; the new item's name is read back from it.
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            ' With no returned name the handler stops here, so cancelling the add leaves the popup
            ' and the row as they were.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""

            CompInfo.EnterKey_GridList = True

        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, NodeTypes.Item, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            ' Only when the dialog hands back a name does the edited item replace the list
            ' contents and load into the row; the shared value is then cleared for the next use.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        ElseIf e.KeyCode <> Keys.Enter Then

            ' Keys other than Enter that reach this point leave the popup open and the row
            ' unchanged.
            Exit Sub

        End If

        'Grid Next Loading...
        For CKey As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            ' Clearing covers hidden cells too, so the conversion types, list prices and amounts
            ' of the previous item are discarded before the new one is written.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CKey).Value = ""
        Next


        ' tmpColO starts at the current column and moves to the first visible column to the right.
        ' When no visible column follows, the loop runs out with Key1 equal to ColumnCount and
        ' tmpColO unchanged, which sends the final navigation step into its Else branch.
        Dim tmpColO As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim Key1 As Integer

        For Key1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Key1).Visible = True Then
                tmpColO = Key1
                Exit For
            End If
        Next

        ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
        ' The name is written to the current cell, while the item lookup below reads the
        ' GrdTag_Name cell, so this handler relies on the popup having been opened from the name
        ' column.
        KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
        KpGridW1.Focus()

        Dim udtItemMaster As GALRAZO.NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, NodeTypes.Item, 0), "", False, 0, 9, Date.MinValue, 0)
        ' The chosen item's stock balance is fetched for MCCode, Dated and tmpVchCode and kept in
        ' getBal. Its text is shown in lblStk, which is made visible only for stock items when the
        ' configuration asks for the current balance.
        getBal = C_MS.GetStk_BalanceBudle(udtItemMaster.MasterCode, MCCode, Dated, tmpVchCode, 0, 0)

        lblStk.Text = getBal.StkBalanceString
        If udtItemMaster.MaintainStk = True And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry = True Then
            lblStk.Visible = True
        End If
        ListMaster.Visible = False

        ' After the clearing loop this test always passes, so every item chosen here gets fresh
        ' units, factors, MRP and prices from the item master.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(udtItemMaster.MainUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(udtItemMaster.AltUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(udtItemMaster.SubUnit)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(udtItemMaster.AltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(udtItemMaster.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)

            ' The direction text is built from the unit-name cells written just above, so those
            ' assignments must come first.
            If udtItemMaster.AltConType = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            End If


            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value = 0
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value = 0

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = "0.00"
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Narration).Value = ""

            'Purchase Rate fill in Item Grid
            If udtItemMaster.PurPriceAppON = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(udtItemMaster.MainMRPPrice, 2)
            ElseIf udtItemMaster.PurPriceAppON = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(udtItemMaster.AltMRPPrice, 2)
            ElseIf udtItemMaster.PurPriceAppON = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(udtItemMaster.SubMRPPrice, 2)
            End If

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(udtItemMaster.SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            'Sub Qty Conversion Type
            If udtItemMaster.subConType = 0 Then
                ' Any subConType outside 0 to 3 leaves ConFTypeSU as the "" written by the
                ' clearing loop, so the Else branches of the list-price and quantity code apply to
                ' this row.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            ElseIf udtItemMaster.subConType = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            ElseIf udtItemMaster.subConType = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            ElseIf udtItemMaster.subConType = 3 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            End If

            'SalePrice fill in Item Grid
            If VchType = RsVchType.StockAuditNote Or VchType = RsVchType.StockCorrectionNote Then
                ' SalePriceAppON picks the main, alternate or sub sale price, copied unconverted
                ' into MainPrice, AltPrice and SubPrice; these sale-price branches are the only
                ' places in this form that set AltPrice and SubPrice.
                If udtItemMaster.SalePriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.MainSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(udtItemMaster.MainSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(udtItemMaster.MainSalePrice, 2)

                ElseIf udtItemMaster.SalePriceAppON = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.AltSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(udtItemMaster.AltSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(udtItemMaster.AltSalePrice, 2)

                ElseIf udtItemMaster.SalePriceAppON = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.SubSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(udtItemMaster.SubSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(udtItemMaster.SubSalePrice, 2)

                End If
            End If

            'Purchase Rate fill in Item Grid
            If VchType = RsVchType.Purchase Or VchType = RsVchType.PurchaseChallan Or VchType = RsVchType.PurchaseReturn Then
                If udtItemMaster.PurPriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.MainPurPrice, 2)
                ElseIf udtItemMaster.PurPriceAppON = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice, 2)
                    ' AltConType 0 multiplies by AltConFact, matching the "Alt/Main" direction in
                    ' which AltQty is MainQty times the factor; any other type divides. Either way
                    ' MainPrice ends up per main unit.
                    If udtItemMaster.AltConType = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice * udtItemMaster.AltConFact, 2)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice / udtItemMaster.AltConFact, 2)
                    End If
                ElseIf udtItemMaster.PurPriceAppON = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(udtItemMaster.SubPurPrice, 2)
                End If
                ' For purchase vouchers GrdPrice, the visible price, starts equal to MainPrice;
                ' for other types it is set only in the PurPriceAppON 2 branch below.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value
            End If

        End If

        'List Price Fill in Item Grid
        If udtItemMaster.PurPriceAppON = 0 Then

            'ListPriceMainUnit
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtItemMaster.MainPurPrice, 2)

            'ListPriceAltUnit
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                ' As in F4BomSetting, PurPriceAppON names the unit whose purchase price is the
                ' base for the list prices. With "Main/Alt" the alternate price is the main price
                ' times AltConFact. Example: main price 60 and factor 12 give 720.00.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtItemMaster.MainPurPrice / udtItemMaster.AltConFact, 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtItemMaster.MainPurPrice * udtItemMaster.AltConFact, 2)
            End If

            'ListPriceSubUnit
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                ' For PurPriceAppON 0 the sub-unit list price follows ConFTypeSU: "Sub/Main"
                ' divides the main price by SubConFact, "Alt/Sub" multiplies the alternate price,
                ' "Main/Sub" multiplies the main price, and any other value divides the alternate
                ' price. The formatted cell text is the operand, so it must convert back to a
                ' number.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / udtItemMaster.SubConFact, 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * udtItemMaster.SubConFact, 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * udtItemMaster.SubConFact, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / udtItemMaster.SubConFact, 2)
            End If

        ElseIf udtItemMaster.PurPriceAppON = 1 Then

            'LiatPriceAltUnit
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice, 2)

            'ListPriceMainUnit
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                ' For PurPriceAppON 1 the alternate purchase price is the base and the main price
                ' is its inverse conversion. Example: alternate price 2 with AltConFact 6 and
                ' "Alt/Main" gives 12.00.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice * udtItemMaster.AltConFact, 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice / udtItemMaster.AltConFact, 2)
            End If

            'ListPrice SubUnit
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value / udtItemMaster.SubConFact, 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                ' This branch and the Else branch use AltPurPrice directly rather than the
                ' ListPriceAU cell; the other two use the main list price just stored.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice * udtItemMaster.SubConFact, 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value * udtItemMaster.SubConFact, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtItemMaster.AltPurPrice / udtItemMaster.SubConFact, 2)
            End If

        ElseIf udtItemMaster.PurPriceAppON = 2 Then
            ' For PurPriceAppON 2, ListPriceAU is zeroed and set again only by the "Alt/Sub" and
            ' Else branches; the alternate-unit step after them then rebuilds it from the main
            ' price when ConFTypeAU matches.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(udtItemMaster.SubPurPrice, 2)

            'ListPriceMainUnit
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value * udtItemMaster.SubConFact, 2)

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                ' Example for "Alt/Sub": sub price 3 and SubConFact 6 give 0.50 for the alternate
                ' price, and with "Alt/Main" and AltConFact 4 the main price is 2.00.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtItemMaster.SubPurPrice / udtItemMaster.SubConFact, 2)

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * udtItemMaster.AltConFact, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / udtItemMaster.AltConFact, 2)
                End If

            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                ' "Main/Sub" divides the sub price by SubConFact to get the main price;
                ' ListPriceAU stays 0 until the conversion step below.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / udtItemMaster.SubConFact, 2)

            Else
                ' Example for the Else branch: sub price 0.25 and SubConFact 8 give an alternate
                ' price of 2.00; with "Main/Alt" and AltConFact 5 the main price is 0.40, and the
                ' step below turns that back into 2.00.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(udtItemMaster.SubPurPrice * udtItemMaster.SubConFact, 2)
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * udtItemMaster.AltConFact, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / udtItemMaster.AltConFact, 2)
                End If

            End If

            'conversion altunit
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                ' Whichever branch ran, the alternate price is recomputed here from the main list
                ' price; when ConFTypeAU matches neither direction, the value from the branch
                ' above stays.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) / udtItemMaster.AltConFact, 2)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) * udtItemMaster.AltConFact, 2)
            End If

            ' The visible price is reset to the main list price and both amount columns to zero;
            ' then Amount is recomputed from MainPrice and the totals are redrawn. With
            ' PurPriceAppON 0 or 1 none of this happens here.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(0, 2)
            GridCellEditCalculate(GrdTag_MainPrice)
            RecalculateGrid()

        End If

        ' This reads column differs from tmpColO And (column is not 85 Or tmpColO is above 85),
        ' so it holds only when a visible column follows. Then focus goes to column Key1 on the same row.
        ' Otherwise it moves down a row only when the current column is 0.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColO And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColO > 85) Then
            ' Key1 here is the visible column found by the search loop, which equals tmpColO
            ' whenever this branch is taken.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Key1)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Opens the overlay editor that suits the current column when a character is typed in the
    ''' grid. The editor is placed over the cell using the cell's display rectangle offset by the
    ''' grid's position, then focused and seeded with the typed character, with the caret after it
    ''' so typing continues. Tab does nothing, the alternate and sub quantities are locked when
    ''' their unit equals the next larger unit, and columns without an editor ignore the key.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        ' Character code 9 is Tab; the empty branch makes it do nothing, so Tab never opens an
        ' editor.
        If Asc(e.KeyChar) = 9 Then

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name Then

            ListMaster.TextBox1.Text = ""

            ListMaster.TextBox1.SelectionStart = 1

            ' The popup's Left, Top and Width follow the name cell's rectangle in grid coordinates
            ' plus the grid's own Left and Top, which places it correctly only when the grid and
            ' popup share a parent container.
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            ListMaster.Visible = True

            ListMaster.Focus()

            ' The typed key becomes the first character of the popup's text box.
            ListMaster.TextBox1.Text = e.KeyChar

            ListMaster.TextBox1.SelectionStart = 1

            ' A space followed by a backspace is sent to the focused popup; together they leave
            ' the text as typed while making the popup process two edits.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")

        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then

            ' When the main and alternate unit names are equal, the alternate quantity cannot be
            ' typed; it is set only by the MainQty calculation. The test compares unit-name text,
            ' so two empty unit cells also count as equal.
            Exit Sub

        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then

            ' Likewise the sub quantity cannot be typed when its unit name equals the alternate
            ' unit name. Both checks come before the numeric branch, which would otherwise open
            ' the editor for these columns.
            Exit Sub

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Or _
        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or _
        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or _
        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or _
        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainPrice Then

            ' The same txtNumber editor serves every numeric column; its Enter handler chooses the
            ' format and the follow-up calculation by the current column.
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtNumber.Visible = True

            txtNumber.Focus()

            txtNumber.TextBox1.Text = e.KeyChar

            txtNumber.TextBox1.SelectionStart = 1

            ' EnterKey_NotValid is a shared CompInfo flag; each editor opening here sets it to
            ' True, and the txtNumber Enter handler sets it again after committing.
            CompInfo.EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Or _
        KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Then

            ' MRP and the main list price use the same editor; on commit both are stored with two
            ' decimals, and a list price change resets GrdPrice to it.
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtNumber.Visible = True

            txtNumber.Focus()

            txtNumber.TextBox1.Text = e.KeyChar

            txtNumber.TextBox1.SelectionStart = 1

            CompInfo.EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalPer Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalAmt Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then

            ' Discount, markup, GrdPrice and GrdAmount commits trigger price or amount derivations
            ' in GridCellEditCalculate; the notional columns are only formatted.
            txtNumber.TextBox1.SelectionStart = 1

            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtNumber.Visible = True

            txtNumber.Focus()

            txtNumber.TextBox1.Text = e.KeyChar

            txtNumber.TextBox1.SelectionStart = 1

            CompInfo.EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Narration Then

            ' Narration gets a text editor instead of the numeric one, placed over the cell in the
            ' same way.
            txtNarration.TextBox1.SelectionStart = 1

            txtNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            txtNarration.Visible = True

            txtNarration.Focus()

            txtNarration.TextBox1.Text = e.KeyChar

            txtNarration.TextBox1.SelectionStart = 1

            CompInfo.EnterKey_NotValid = True

        Else
        End If


    End Sub
    ''' <summary>
    ''' Commits the numeric overlay editor. On Enter it turns an empty or zero entry into "0.00",
    ''' may stop a stock-audit quantity that would drive stock negative, writes the value in the
    ''' current column's format, derives the dependent cells, moves focus and redraws the totals.
    ''' Escape returns at once without touching the cell.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown

        If e.KeyCode = Keys.Escape Then Exit Sub


        ' The next visible column is searched before anything changes, while CurrentCell still
        ' points at the edited cell.
        Dim tmpColO As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim Key1 As Integer

        For Key1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Key1).Visible = True Then
                tmpColO = Key1
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then

            ' Val reads the leading number of the text, so empty text, or text without a leading
            ' number, gives 0 and becomes "0.00".
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If

            ' The stock balance is fetched for the row's item on every commit, whichever column
            ' was edited, and kept in getBal.
            getBal = C_MS.GetStk_BalanceBudle(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, NodeTypes.Item, 0), MCCode, Dated, tmpVchCode, 0, 0)

            ' The check applies only to stock audit notes and only on MainQty: the prompt appears
            ' when the balance is already negative or the entry exceeds the main-unit balance.
            ' Example: with a balance of 10, an entry of 12 prompts and an entry of 10 does not.
            If VchType = RsVchType.StockAuditNote And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty And (getBal.StkBalance < 0 Or CDbl(txtNumber.TextBox1.Text) > getBal.MainStkBalance) Then
                ' YesNoClick is reset to NotClick before the dialog, so only an explicit choice in
                ' frmMsgYesNo changes it; closing the dialog any other way counts as declining.
                YesNoClick = BtnClick.NotClick
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Stock of item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & "  is going negative. Would you like to continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                ' Declining clears the editor and reopens it over the same cell, and Exit Sub
                ' leaves the cell, the calculations and the totals unchanged.
                If YesNoClick = BtnClick.NotClick Then

                    KpGridW1.Focus()

                    txtNumber.TextBox1.Text = ""

                    txtNumber.TextBox1.SelectionStart = 1

                    txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                    txtNumber.Visible = True

                    txtNumber.Focus()

                    Exit Sub

                End If
            End If


            ' Quantities are formatted with the decimals configured for their unit (QtyDecimal,
            ' AltQtyDecimal, SubUnitDecimal); every other numeric column gets two decimals.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainPrice Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Amount Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ListPriceMU Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Discount Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Markup Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdPrice Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GrdAmount Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalPer Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_NotionalAmt Then
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            End If


            ' GridCellEditCalculate must run before focus moves, because it works on CurrentRow
            ' and the Else branch below can make the next row current.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' Handled and SuppressKeyPress stop the Enter from going on as a key press, so the
            ' text box does not act on it after the commit.
            e.Handled = True
            e.SuppressKeyPress = True

            CompInfo.EnterKey_NotValid = True

            ' As in the item list handler: column differs from tmpColO And (column is not 75 Or
            ' tmpColO is above 75). The Else branch moves to column 0 of the next
            ' row when there is one.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColO And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpColO > 75) Then
                ' Key1 is the visible column found at the top of this handler.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(Key1)
                KpGridW1.Focus()
            Else
                ' The RowCount check keeps focus on the last row instead of stepping past it.
                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
                KpGridW1.Focus()
            End If


            ' The editor is hidden only after focus has moved, and RecalculateGrid then refreshes
            ' every total with the committed value.
            txtNumber.Visible = False

            RecalculateGrid()

        End If

    End Sub
    ''' <summary>
    ''' Recomputes the cells in the current row that depend on the edited column: quantities in the
    ''' other units, Amount from MainPrice, GrdPrice from the list price, discount and markup, and
    ''' GrdAmount from GrdPrice, or a price back-derived from a typed amount. Each block tests
    ''' ColNumber separately, so one call can run several blocks. The MainQty blocks run in order so
    ''' that SubQty can use the AltQty just computed. Cell values are used directly as operands and
    ''' must hold text that VB can convert to numbers.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)

        ' The item master is reloaded from the row's name on each call, so the factors always come
        ' from the master rather than from the hidden ConFAU and ConFSU cells.
        Dim udtItemMaster As GALRAZO.NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Name).Value, NodeTypes.Item, 0), "", False, 0, 9, Date.MinValue, 0)
        tmpConFAU = udtItemMaster.AltConFact
        tmpConFSU = udtItemMaster.SubConFact


        If ColNumber = GrdTag_MainQty Then
            ' For a MainQty edit, the alternate quantity follows ConFTypeAU: "Alt/Main" multiplies
            ' by AltConFact and anything else divides. Example: 2 Box at 12 Pcs per box with
            ' "Pcs/Box" gives 24.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If

            ' The sub quantity follows ConFTypeSU, computed from either the main quantity or the
            ' alternate quantity stored just above. The Else branch, used for "Sub/Alt" or
            ' unmatched text, multiplies the alternate quantity by SubConFact. Example: 24
            ' alternate units with SubConFact 10 give 240.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If


        End If

        ' An AltQty edit recomputes only the sub quantity; MainQty is not derived back from it.
        ' With "Sub/Main" or "Main/Sub" the new sub quantity comes from MainQty, so the typed
        ' alternate quantity does not affect it.
        If ColNumber = GrdTag_AltQty Then

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

        End If

        ' Amount, the main-unit total, is MainPrice times MainQty and is refreshed when either of
        ' them is edited. Example: price 12.50 and quantity 4 give 50.00.
        If ColNumber = GrdTag_MainQty Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If

        If ColNumber = GrdTag_MainPrice Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If

        If ColNumber = GrdTag_Amount AndAlso Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
            ' Back-derives the unit price rounded to 2 places, so Price * Qty need not give back
            ' the typed amount. Example: amount 100 over quantity 3 stores 33.33 while Amount
            ' stays 100.00. A MainQty of 0 leaves the price as it was.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If

        ' GrdAmount, the visible amount, is GrdPrice times MainQty and follows edits of either.
        ' Amount and GrdAmount are kept separately and differ whenever MainPrice and GrdPrice
        ' differ.
        If ColNumber = GrdTag_MainQty Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If

        If ColNumber = GrdTag_GrdPrice Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If

        ' A list price edit sets GrdPrice to the new list price without reapplying any discount or
        ' markup already in the row; editing Discount or Markup again applies them.
        If ColNumber = GrdTag_ListPriceMU Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If

        If ColNumber = GrdTag_Discount Then

            ' The discount comes off the list price, then the markup is added to the result.
            ' Example: list 200 with discount 10 gives 180, and markup 5 then gives 189. With
            ' discount 0 the price starts from the list price, and with both at 0 GrdPrice is the
            ' list price.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) - ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) * (Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value) / 100)), 2)
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) + ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value / 100)), 2)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

        End If

        ' A markup edit repeats the discount step, so both percentages apply from the list price
        ' whichever one was edited. A markup of 0 or below leaves the discounted price, while a
        ' negative discount raises the price. Example: list 100, discount 0 and markup 20 give
        ' 120.00.
        If ColNumber = GrdTag_Markup Then

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) - ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) * (Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Discount).Value) / 100)), 2)
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value) > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) + ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value) * (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Markup).Value / 100)), 2)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If

        ' A typed GrdAmount with a non-zero MainQty back-derives GrdPrice rounded to two decimals;
        ' with MainQty 0 the price stays. Example: 50 over a quantity of 3 gives 16.67.
        If ColNumber = GrdTag_GrdAmount AndAlso Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) <> 0 Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
        End If


    End Sub
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each total is rounded with the same decimals as its column, under labels placed beneath
        ' their columns in Load. The method runs after the initial load, after each item or BOM
        ' fill and after each committed edit, so the totals follow the grid.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
        lblGrdAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_GrdAmount), 2)
    End Sub
End Class
