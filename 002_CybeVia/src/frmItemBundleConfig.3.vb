' Sets up a grid that lists the component items of one bundle entry, fills it from saved
' MasterBundle records, and shows or hides columns and header fields according to the bundle
' settings. The Load handler loads configuration, then defines column names, widths and alignment.
' It creates 100 numbered rows, applies the visibility rules and lines up the quantity and amount
' labels with their columns. It then calls LoadGridModify to copy stored rows into the grid from
' row 0, runs RecalculateGrid on those values, and copies the shared tmpMaster values into the
' MRP, sale price and remarks boxes.
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports ADODB
Imports System.Drawing.Printing
Partial Public Class frmItemBundleConfig
    Inherits System.Windows.Forms.Form


    Private Sub frmItemBundleConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Loads configuration into the form-level ConfInv, ConfMisc2 and ConfigMisc3 before any
        ' layout work. The visibility rules further down read their flags from ConfInventoryVij.
        ConfInv = LoadConfigInventry(1)
        ConfMisc2 = LoadConfigMiscInfo2(6)
        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' The column count is the value of GrdTag_Index, so every GrdTag_ constant used as a
        ' column index below must be smaller than it, or the Columns(...) lookups throw.
        KpGridW1.Grid.ColumnCount = GrdTag_Index
        ' Several columns share a display name, such as "Price" and "Amount". The code always
        ' addresses cells by GrdTag_ index rather than by name, so the repeats do not clash.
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

        ' Only the columns set here get explicit widths. The remaining columns keep the grid's
        ' default width.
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

        ' Text columns align left and numeric columns align right, so figures of different lengths
        ' line up on their last digit.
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

        ' Fixes the grid at 100 rows. This must happen before LoadGridModify, which writes to rows
        ' 0, 1, 2 and onward by position and needs a row for each stored record.
        KpGridW1.Grid.RowCount = 100

        'Index Label
        For Each dr As DataGridViewRow In KpGridW1.Grid.Rows
            ' Row headers show one-based numbers, so the row at index 0 is labelled "1".
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next

        ' Alt and sub quantity columns follow the inventory unit flags here. The hide list that
        ' comes next sets their Visible value again.
        If ConfInventoryVij.AltUnit = True Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        End If

        If ConfInventoryVij.SubUnit = True Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        End If


        ' These columns stay hidden but still hold values. LoadGridModify fills conversion
        ' factors, unit names, prices and the bundle ID into them, and those values are kept in
        ' the grid.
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
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = False
        ' ListPriceMU was hidden just above. It becomes visible if either the discount or the
        ' markup block runs. Neither Else branch hides it again, so one block cannot undo what the
        ' other showed. For example, with MaintainUID on, discount off and markup on, the Discount
        ' column is hidden while Markup and ListPriceMU are shown.
        If ConfInventoryVij.udtInvBundleDet.MaintainUID = True And ConfInventoryVij.udtInvBundleDet.BundleMaintainDiscount = True Then
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = False

        End If
        If ConfInventoryVij.udtInvBundleDet.MaintainUID = True And ConfInventoryVij.udtInvBundleDet.BundleMaintainMark = True Then
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = False

        End If
        ' The MRP box is hidden when the bundle does not maintain MRP. The MaintainUID check
        ' further down can hide it as well.
        If ConfInventoryVij.udtInvBundleDet.BundleMaintainMRP = False Then
            txtMRP.Visible = False
            lblMrp.Visible = False
        End If

        ' BundlePriceFld gives the number of sale price fields in use. Here, 1 hides fields 2 and
        ' 3, and 2 hides field 3. The blocks after RecalculateGrid set the final state.
        If ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
            lblSalePrice3.Visible = False
            txtSalePrice3.Visible = False
            lblSalePrice2.Visible = False
            txtSalePrice2.Visible = False
        End If
        If ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
            lblSalePrice3.Visible = False
            txtSalePrice3.Visible = False
        End If


        ' Each label takes the horizontal position and width of its column's cell in the current
        ' row. The cell's Left is relative to the grid, so the grid's own Left is added to place
        ' the label in form coordinates. For a hidden column the display rectangle is empty, so
        ' the label gets width 0 at the grid's left edge.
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
        ' Saved rows are loaded first so that RecalculateGrid works on the stored quantities and
        ' prices rather than on empty rows.
        LoadGridModify(MCSrno)
        RecalculateGrid()


        ' With MaintainUID at 0, the remarks and MRP fields are hidden whatever the earlier MRP
        ' flag said.
        If ConfInventoryVij.udtInvBundleDet.MaintainUID = 0 Then
            txtRemarks.Visible = False
            lblRemarks.Visible = False
            lblMrp.Visible = False
            txtMRP.Visible = False
        End If
        ' Hides all three sale price pairs when MaintainUID or BundleMaintainSP is 0. The
        ' BundlePriceFld blocks below are checked afterwards, so with MaintainUID on they set the
        ' final visibility.
        If ConfInventoryVij.udtInvBundleDet.MaintainUID = 0 Or ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = 0 Then
            lblSalePrice1.Visible = False
            lblSalePrice2.Visible = False
            lblSalePrice3.Visible = False
            txtSalePrice1.Visible = False
            txtSalePrice2.Visible = False
            txtSalePrice3.Visible = False
        End If
        ' Each block gives all three labels their configured names but shows only the first N
        ' pairs, where N is BundlePriceFld. For example, 2 shows sale prices 1 and 2 and hides 3.
        ' A value outside 1 to 3 leaves the visibility set by the earlier checks.
        If ConfInventoryVij.udtInvBundleDet.MaintainUID = True And ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
            lblSalePrice1.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName1
            lblSalePrice2.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName2
            lblSalePrice3.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName3
            lblSalePrice1.Visible = True
            lblSalePrice2.Visible = False
            lblSalePrice3.Visible = False
            txtSalePrice1.Visible = True
            txtSalePrice2.Visible = False
            txtSalePrice3.Visible = False
        End If
        If ConfInventoryVij.udtInvBundleDet.MaintainUID = True And ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
            lblSalePrice1.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName1
            lblSalePrice2.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName2
            lblSalePrice3.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName3
            lblSalePrice1.Visible = True
            lblSalePrice2.Visible = True
            lblSalePrice3.Visible = False
            txtSalePrice1.Visible = True
            txtSalePrice2.Visible = True
            txtSalePrice3.Visible = False
        End If
        If ConfInventoryVij.udtInvBundleDet.MaintainUID = True And ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
            lblSalePrice1.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName1
            lblSalePrice2.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName2
            lblSalePrice3.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName3
            lblSalePrice1.Visible = True
            lblSalePrice2.Visible = True
            lblSalePrice3.Visible = True
            txtSalePrice1.Visible = True
            txtSalePrice2.Visible = True
            txtSalePrice3.Visible = True
        End If

        ' Copies the shared tmpMaster values into the header boxes. Prices are formatted to two
        ' decimals, while the remarks text is copied unchanged.
        txtMRP.TextBox1.Text = KPCurrencyFormat(tmpMasterMrp, 2)
        txtSalePrice1.TextBox1.Text = KPCurrencyFormat(tmpMasterSalePrice1, 2)
        txtSalePrice2.TextBox1.Text = KPCurrencyFormat(tmpMasterSalePrice2, 2)
        txtSalePrice3.TextBox1.Text = KPCurrencyFormat(tmpMasterSalePrice3, 2)
        txtRemarks.TextBox1.Text = tmpMasterRemarks
        ' Gives the grid the focus so entry starts there once the form opens.
        KpGridW1.Focus()

    End Sub

    ''' <summary>
    ''' Reads the MasterBundle records that match the current item row, grid serial, voucher type
    ''' and voucher code, and copies them into consecutive grid rows starting at row 0. Because of
    ''' the ORDER BY Srno, grid order follows Srno. Rows after the last record are left unchanged.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim ICount As Integer
        Dim objRs As New ADODB.Recordset
        Dim strsql As String

        ' Every filter value is taken from form-level fields: ItemGridSrno, MCSrno, VchType and
        ' tmpVchCode. These must be set before the form loads.
        strsql = "SELECT *  FROM MasterBundle  where  VchItemSrno = " & ItemGridSrno & " and GridSN = " & MCSrno & " and vchtype = " & VchType & " and  vchcode = " & tmpVchCode & " order by Srno "


        ICount = 0
        objRs = C_EQ.RunTmpSqlQueryExecute(strsql, 1)
        Do While objRs.EOF = False
            ' Item and unit cells store display names, converted from the stored codes through
            ' MasterCode2Name.
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_Name).Value = C_MS.MasterCode2Name(objRs.Fields("GridItemCode").Value)
            ' Quantities and MRP are formatted with Format "0.00", so a stored 5 appears as
            ' "5.00". The price-like fields go through KPCurrencyFormat with two decimals instead.
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_MRP).Value = Format(objRs.Fields("GrdTag_MRP").Value, "0.00")
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_MainQty).Value = Format(objRs.Fields("MainQty").Value, "0.00")
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_AltQty).Value = Format(objRs.Fields("AltQty").Value, "0.00")
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_SubQty).Value = Format(objRs.Fields("SubQty").Value, "0.00")
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(objRs.Fields("MainUnit").Value)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(objRs.Fields("MainPrice").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(objRs.Fields("AltPrice").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(objRs.Fields("SubPrice").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(objRs.Fields("ListPriceMU").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(objRs.Fields("ListPriceAU").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(objRs.Fields("ListPriceSU").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_Discount).Value = KPCurrencyFormat(objRs.Fields("Discount").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_Markup).Value = KPCurrencyFormat(objRs.Fields("Markup").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(objRs.Fields("GrdTag_GrdPrice").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(objRs.Fields("GrdTag_GrdAmount").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_Narration).Value = objRs.Fields("GrdTag_Narration").Value
            ' The grid's Amount column is filled from the record's v1 field.
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_Amount).Value = KPCurrencyFormat(objRs.Fields("v1").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(objRs.Fields("AltUnit").Value)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(objRs.Fields("SubUnit").Value)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_ConFAU).Value = objRs.Fields("ConFAU").Value
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_ConFSU).Value = objRs.Fields("ConFSU").Value
            ' The hidden BundleID column holds the record's LotUID value.
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_BundleID).Value = objRs.Fields("LotUID").Value
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_ConFTypeAU).Value = objRs.Fields("ConFTypeAU").Value
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_ConFTypeSU).Value = objRs.Fields("ConFTypeSU").Value
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_NotionalPer).Value = KPCurrencyFormat(objRs.Fields("NotionalPer").Value, 2)
            KpGridW1.Grid.Rows(ICount).Cells(GrdTag_NotionalAmt).Value = KPCurrencyFormat(objRs.Fields("NotionalAmt").Value, 2)
            ICount = ICount + 1
            objRs.MoveNext()
        Loop
        ' Closes the recordset once the loop reaches EOF. When no record matches, the loop body
        ' never runs and the grid stays empty.
        objRs.Close()

    End Sub


    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides ListMaster, txtUnit and txtNumber whenever a grid cell gains focus, so none of them
    ''' stays visible from an earlier cell.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ListMaster.Visible = False
        txtUnit.Visible = False
        txtNumber.Visible = False
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

End Class
