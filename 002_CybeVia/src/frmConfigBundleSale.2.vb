' Sets up the bundle sale configuration form when it loads. It reloads inventory configuration and
' builds the item grid's columns, widths, alignment and 100 numbered rows. It then chooses which
' grid columns and price fields to show from the bundle settings in
' GlobalConstant.ConfInventoryVij. Once the layout is fixed, it lines up the total labels under
' their columns, loads saved rows for MCSrno, recalculates the grid and fills the MRP, sale price
' and remarks boxes from the tmpMaster values. The grid gets GrdTag_Index columns, so every
' GrdTag_ index used must be below GrdTag_Index, and the order runs columns, then visibility, then
' labels, then rows, then recalculation, with LoadGridForLotUID last.
Partial Public Class frmConfigBundleSale
    Inherits Form

    ''' <summary>
    ''' Does the layout work first, because label placement, row loading and recalculation all index
    ''' into the columns created here.
    ''' </summary>
    Private Sub frmConfigBundle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Refreshes the form-level ConfInv from configuration set 1 each time the form loads.
        ConfInv = MasterStuctures.LoadConfigInventry(1)

        ' ColumnCount must be set before any column is addressed, and any GrdTag_ index at or
        ' above GrdTag_Index would fail when used below.
        KpGridW1.Grid.ColumnCount = GrdTag_Index
        ' Columns are always addressed by GrdTag_ index in this method, since the Name values are
        ' not unique: "Price" and "Amount" each appear twice.
        KpGridW1.Grid.Columns(GrdTag_Name).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = "Unit"
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Name = "Alt Price"
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Name = "Sub Price"
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = "ListPrice"
        KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Name = "GrdTag_ListPriceAU"
        KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Name = "GrdTag_ListPriceSU"
        KpGridW1.Grid.Columns(GrdTag_Discount).Name = "Disc."
        KpGridW1.Grid.Columns(GrdTag_Markup).Name = "Mark."
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_Narration).Name = "Narration"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = "AltUnit"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = "SubUnit"
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = "GrdTag_ConFAU"
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = "GrdTag_ConFSU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = "GrdTag_ConFTypeAU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = "GrdTag_ConFTypeSU"
        KpGridW1.Grid.Columns(GrdTag_NotionalPer).Name = "Notional"
        KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Name = "NotionalAmt"
        KpGridW1.Grid.Columns(GrdTag_BundleID).Name = "BundleID"

        ' Only the columns listed here get explicit widths, and the rest keep the grid's default
        ' width.
        KpGridW1.Grid.Columns(GrdTag_Name).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 80
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 80
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 80
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Width = 80
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Width = 80
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 80
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 80
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Discount).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Markup).Width = 100
        KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Width = 100
        KpGridW1.Grid.Columns(GrdTag_NotionalPer).Width = 100

        ' Text columns such as name and unit are left aligned, and numeric columns are right
        ' aligned so their digits line up.
        KpGridW1.Grid.Columns(GrdTag_Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Discount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Markup).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_NotionalAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_NotionalPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Creates a fixed set of 100 blank rows for entry.
        KpGridW1.Grid.RowCount = 100

        ' Numbers each row header from 1, so row index 0 shows "1" and index 99 shows "100".
        For Each dr As DataGridViewRow In KpGridW1.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next

        If GlobalConstant.ConfInventoryVij.AltUnit = True Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.SubUnit = True Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        End If

        ' Hides the working columns that hold units, conversion factors, per-unit list prices,
        ' notional values and IDs. This runs after the AltUnit and SubUnit checks above, so AltQty
        ' and SubQty end up hidden whatever those checks set.
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BundleID).Visible = False
        KpGridW1.Grid.Columns(GrdTag_NotionalPer).Visible = False
        KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Narration).Visible = False

        Dim ConfM2 As MasterStuctures.udtConfigMisc2 = MasterStuctures.LoadConfigMiscInfo2(6)
        Dim ConfM3 As MasterStuctures.udtConfigMisc3 = MasterStuctures.LoadConfigMiscInfo3(7)

        ' ListPriceMU starts hidden and is shown by either check below. For example, MaintainUID
        ' True with BundleMaintainDiscount False and BundleMaintainMark True shows Markup and
        ' ListPriceMU but hides Discount.
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = False
        ' VB's And evaluates both flags, and Discount shows only when MaintainUID and
        ' BundleMaintainDiscount are both True.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainDiscount = True Then
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMark = True Then
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = False
        End If

        ' Places each total label under its column, using the current row's cell rectangle plus
        ' the grid control's Left offset. Passing False returns the full cell even when it is
        ' partly scrolled out. This must run after column visibility is final, because a hidden
        ' column gives an empty rectangle, which leaves its label at the grid's left edge with
        ' zero width.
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

        ' Loads the stored rows for MCSrno into the prepared columns, and RecalculateGrid follows
        ' so that amounts and totals reflect the loaded rows.
        LoadGridModify(MCSrno)

        RecalculateGrid()

        ' Without MaintainUID the remarks and MRP fields are hidden, and the next check also hides
        ' MRP, so MRP shows only when MaintainUID and BundleMaintainMRP are both True.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
            txtRemarks.Visible = False
            lblRemarks.Visible = False
            lblMrp.Visible = False
            txtMRP.Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP = False Then
            lblMrp.Visible = False
            txtMRP.Visible = False
        End If
        ' Hides all three sale price fields unless MaintainUID and BundleMaintainSP are both True,
        ' and the three checks below then show the first BundlePriceFld of them.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Or GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = False Then
            lblSalePrice1.Visible = False
            lblSalePrice2.Visible = False
            lblSalePrice3.Visible = False
            txtSalePrice1.Visible = False
            txtSalePrice2.Visible = False
            txtSalePrice3.Visible = False

        End If

        ' BundlePriceFld sets how many sale price fields appear, and all three captions are set in
        ' every branch. If both flags are True but BundlePriceFld is not 1, 2 or 3, none of these
        ' branches runs and the fields keep their designer captions and visibility.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = (1) And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = True Then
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
        ' With a value of 2, fields 1 and 2 show and field 3 stays hidden.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = (2) And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = True Then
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
        ' With a value of 3, all three sale price fields and their captions show.
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = (3) And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = True Then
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

        ' Shows the stored MRP and sale prices with 2 decimals through KPCurrencyFormat, writing
        ' to each control's inner TextBox1. The tmpMaster values must be assigned before the form
        ' loads, and they are written even when their fields are hidden.
        txtMRP.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
        txtSalePrice1.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice1, 2)
        txtSalePrice2.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice2, 2)
        txtSalePrice3.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice3, 2)
        txtRemarks.TextBox1.Text = tmpMasterRemarks


        ' Puts input focus on the grid so entry starts there.
        KpGridW1.Focus()

        ' Runs last, after the rows are loaded and recalculated and the price fields are filled.
        LoadGridForLotUID()

    End Sub

End Class
