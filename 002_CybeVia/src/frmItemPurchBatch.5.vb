' Sets up the batch-entry grid for one item's purchase when the form loads, then fills it and
' seeds numbering for a new batch. The steps run in a fixed order. Columns are created, named,
' sized and aligned. They are then hidden or shown from the inventory batch configuration, and the
' existing batch rows are loaded. The form and total labels are sized to the grid, and the item's
' last purchase prices are shown. The method then recalculates the grid, works out the next
' automatic batch number and marks an empty grid as "New Batch". It reads and writes form-level
' state such as ItemCode, the three unit names, ListPriceAppliedOn, tmpDesSetting,
' AutomaticSerial, StartingNumber and structureName_Code.
Imports CybeVia.NewGlobalConstant
Imports GALRAZO
Imports ADODB
Partial Public Class frmItemPurchBatch
    Inherits System.Windows.Forms.Form
    ' Title             : Item Purchase Against Batch

    Private Sub frmItemPurchBatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every GrdTag_ index used below must be lower than this count, or the Columns(...)
        ' lookups raise an out-of-range error, so this has to run first.
        KpGridW1.Grid.ColumnCount = GrdTag_ColmIndex
        ' Both ends of the date control start on the same Dated value.
        txtDateB.TextDateBefore = Dated
        txtDateB.TextDateEnd = Dated
        Application.DoEvents()
        ' txtDesc is the only editor in the TB array, and it starts hidden.
        TB = New KPTextBox() {txtDesc}
        TB(0).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Method).Name = "Method"
        KpGridW1.Grid.Columns(GrdTag_Name).Name = "Batch Number"
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Name = "Mfg. Date"
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Name = "Exp. Date"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"

        ' The three sale-price column names are not fixed text; they come from the captions held
        ' in the batch configuration.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty."
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty."
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty."
        ' Header height is doubled from whatever the grid height was at this point, not set to a
        ' fixed size.
        KpGridW1.Grid.ColumnHeadersHeight = KpGridW1.Grid.ColumnHeadersHeight * 2

        ' ListPriceAppliedOn picks the unit shown in the List Price and Price names: 0 uses the
        ' main unit, 1 the alternate and 2 the sub unit. For example, a value of 1 with AltUnit
        ' "Box" gives "List Price (Box)". Any other value leaves both names unset here.
        If ListPriceAppliedOn = 0 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" + MainUnit + ")"
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" + MainUnit + ")"
        ElseIf ListPriceAppliedOn = 1 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" + AltUnit + ")"
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" + AltUnit + ")"
        ElseIf ListPriceAppliedOn = 2 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" + SubUnit + ")"
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" + SubUnit + ")"
        End If
        KpGridW1.Grid.Columns(GrdTag_Discount).Name = "Discount"
        KpGridW1.Grid.Columns(GrdTag_Markup).Name = "Markup"
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Name = "Amount"

        KpGridW1.Grid.Columns(GrdTag_ManufactureName).Name = "ManufactureName"
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Name = "SupplierName"
        KpGridW1.Grid.Columns(GrdTag_Narr).Name = "Narration"

        KpGridW1.Grid.Columns(GrdTag_Desc1).Name = "Desc1"
        KpGridW1.Grid.Columns(GrdTag_Desc2).Name = "Desc2"
        KpGridW1.Grid.Columns(GrdTag_Desc3).Name = "Desc3"
        KpGridW1.Grid.Columns(GrdTag_Desc4).Name = "Desc4"
        KpGridW1.Grid.Columns(GrdTag_Desc5).Name = "Desc5"
        KpGridW1.Grid.Columns(GrdTag_Desc6).Name = "Desc6"
        KpGridW1.Grid.Columns(GrdTag_Desc7).Name = "Desc7"
        KpGridW1.Grid.Columns(GrdTag_Desc8).Name = "Desc8"
        KpGridW1.Grid.Columns(GrdTag_Desc9).Name = "Desc9"
        KpGridW1.Grid.Columns(GrdTag_Desc10).Name = "Desc10"
        KpGridW1.Grid.Columns(GrdTag_Desc11).Name = "Desc11"
        KpGridW1.Grid.Columns(GrdTag_Desc12).Name = "Desc12"
        KpGridW1.Grid.Columns(GrdTag_Desc13).Name = "Desc13"
        KpGridW1.Grid.Columns(GrdTag_Desc14).Name = "Desc14"
        KpGridW1.Grid.Columns(GrdTag_Desc15).Name = "Desc15"
        KpGridW1.Grid.Columns(GrdTag_Desc16).Name = "Desc16"
        KpGridW1.Grid.Columns(GrdTag_Desc17).Name = "Desc17"
        KpGridW1.Grid.Columns(GrdTag_Desc18).Name = "Desc18"
        KpGridW1.Grid.Columns(GrdTag_Desc19).Name = "Desc19"
        KpGridW1.Grid.Columns(GrdTag_Desc20).Name = "Desc20"

        ' GrdTag_Amount has the same name as GrdTag_GrdAmount; this one is always hidden further
        ' down.
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_DateWise).Name = "Date"
        KpGridW1.Grid.Columns(GrdTag_DrugLic1).Name = "DrugLic1"
        KpGridW1.Grid.Columns(GrdTag_DrugLic2).Name = "DrugLic2"

        ' Widths are in pixels. Columns not listed here, such as the price, discount and amount
        ' columns, keep their default width.
        KpGridW1.Grid.Columns(GrdTag_Method).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Name).Width = 200
        KpGridW1.Grid.Columns(GrdTag_DateWise).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Narr).Width = 450
        KpGridW1.Grid.Columns(GrdTag_DrugLic1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_DrugLic2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ManufactureName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_Desc1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc4).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc5).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc6).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc7).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc8).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc9).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc10).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc11).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc12).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc13).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc14).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc15).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc16).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc17).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc18).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc19).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc20).Width = 100


        ' Text and date columns align left and numeric columns align right.
        KpGridW1.Grid.Columns(GrdTag_Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ManufDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ExpDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ListPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Discount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Markup).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Narr).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Row headers show 1-based numbers. Only rows that already exist are numbered, because the
        ' batch rows are loaded later in this method.
        For Each RowVar As DataGridViewRow In KpGridW1.Grid.Rows
            RowVar.HeaderCell.Value = String.Format("{0}", RowVar.Index + 1)
        Next
        ' The item's alias is looked up from ItemCode.
        ItemAlias = C_MS.MasterCode2Alias(ItemCode)

        If ConfInventoryVij.udtInvBatchDet.MaintainMRP = True Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        End If
        If ConfInventoryVij.udtInvBatchDet.MaintainDateWise = True Then
            KpGridW1.Grid.Columns(GrdTag_DateWise).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_DateWise).Visible = False
        End If
        ' Amount and all three sale-price columns are hidden first, so the block below only needs
        ' to turn on the ones that apply.
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        ' PriceFld gives how many sale-price columns appear, counting from the first. For example,
        ' 2 shows Sale Price 1 and 2. Any value other than 1, 2 or 3 leaves all three hidden.
        If ConfInventoryVij.udtInvBatchDet.MaintainSalePrice Then
            If ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
            ElseIf ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
            ElseIf ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True
            End If
        End If
        ' List Price shows when either discount or markup is kept; Discount and Markup each show
        ' only for their own setting.
        KpGridW1.Grid.Columns(GrdTag_Discount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Markup).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = False
        If ConfInventoryVij.udtInvBatchDet.MaintainDiscount Then
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If
        If ConfInventoryVij.udtInvBatchDet.MaintainMarkup Then
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If

        ' These checks only hide columns. When a setting is on, the column keeps the visibility it
        ' already had.
        If ConfInventoryVij.udtInvBatchDet.MaintainManuFacturingDate = False Then
            KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = False
        End If
        If ConfInventoryVij.udtInvBatchDet.MaintainExpDate = False Then
            KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = False
        End If
        If ConfInventoryVij.udtInvBatchDet.MaintainNarration = False Then
            KpGridW1.Grid.Columns(GrdTag_Narr).Visible = False
        End If
        ' Both drug licence columns are always hidden on this form.
        KpGridW1.Grid.Columns(GrdTag_DrugLic1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_DrugLic2).Visible = False
        If ConfInventoryVij.udtInvBatchDet.MaintainManufactureName = False Then
            KpGridW1.Grid.Columns(GrdTag_ManufactureName).Visible = False
        End If
        If ConfInventoryVij.udtInvBatchDet.MaintainSupplier = False Then
            KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = False
        End If
        ' Turning off row-wise amounts hides the Price column as well as the Amount column.
        If ConfInventoryVij.udtInvBatchDet.MaintainRowWiseAmt = False Then
            KpGridW1.Grid.Columns(GrdTag_GrdAmount).Visible = False
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = False
        End If


        ' Alt Qty is compared with the main unit, but Sub Qty is compared with the alternate unit.
        ' For example, if all three units are "Pcs", both columns and their total labels are
        ' hidden.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
            lblAltQty.Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            lblAltQty.Visible = False
        End If
        If SubUnit <> AltUnit Then
            lblSubQty.Visible = True
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            lblSubQty.Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        End If
        KpGridW1.Grid.Columns(GrdTag_AutoNumber).Visible = False

        ' All twenty description columns are hidden first; only the configured number of them are
        ' shown again below.
        KpGridW1.Grid.Columns(GrdTag_Desc1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc6).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc7).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc8).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc9).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc10).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc11).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc12).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc13).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc14).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc15).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc16).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc17).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc18).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc19).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc20).Visible = False
        ' The loop shows the first NoOfDescription columns, starting at GrdTag_Desc1, so it relies
        ' on the Desc indices being consecutive. Each caption becomes the column name.
        ' tmpDesSetting(i) joins DesType, MaintainDatabase and DecimalPlaces with "@@@@@" between
        ' them; for example, 1, True and 2 become "1@@@@@True@@@@@2".
        If ConfInventoryVij.udtInvBatchDet.MaintainDescription Then
            For i As Integer = 0 To ConfInventoryVij.udtInvBatchDet.NoOfDescription - 1
                KpGridW1.Grid.Columns(GrdTag_Desc1 + i).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Desc1 + i).Name = ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(i).Caption
                tmpDesSetting(i) = ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(i).DesType & "@@@@@" & ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(i).MaintainDatabase & "@@@@@" & ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(i).DecimalPlaces
            Next
        End If

        ' GridColumnSetting runs only after every visibility and name has been set.
        GridColumnSetting()
        ' Adds up the widths of the visible columns only.
        Dim tmpWidth As Long
        tmpWidth = 0
        For col As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(col).Visible = True Then
                tmpWidth = tmpWidth + KpGridW1.Grid.Columns(col).Width
            End If
        Next col

        ' This runs before the check below and before the labels are placed, because both of those
        ' read the grid's current row.
        LoadGridBatchModify(MCSrno)

        ' `And` evaluates both sides, so CurrentRow is read even when PickBatchFromVchNo is False.
        ' Batches are picked from the voucher only when the current row's main quantity is still
        ' empty.
        If PickBatchFromVchNo And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            LoadPickBatchFromVchNo()
        End If
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        ' The form is 70 pixels wider than the grid.
        Me.Width = KpGridW1.Width + 70
        ' This final assignment places the save button's left edge at the form's midpoint; for
        ' example, a form 870 wide gives 435.
        cmdSave.Left = Me.Width / 2
        ' Places the close label flush against the form's right edge.
        lblClose.Left = Me.Width - lblClose.Width
        ' Each total label is lined up under its column using the current row's cell rectangle.
        ' KpGridW1.Left is added to turn grid coordinates into form coordinates. A hidden or
        ' scrolled-off column gives an empty rectangle, so its label gets zero width.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Width
        ' The amount label is shown even when the Amount column is hidden.
        lblAmount.Visible = True
        Dim tmpRS As ADODB.Recordset


        lblLastMRP.Text = ""
        Dim tmpSql As String
        tmpRS = New ADODB.Recordset
        ' Gets the newest batch row for this item with voucher type 0 or 2. Ties on date are
        ' broken by the highest vchcode, then by the highest srno. ItemCode is placed straight
        ' into the SQL text.
        tmpSql = "select top 1 mrp,saleprice1,saleprice2,saleprice3,GrdPrice from batchdetails where mastercode2=" & ItemCode & " and vchtype in (0,2)  order by dated desc,vchcode  desc,srno  desc"
        tmpRS = C_EQ.RunSqlQueryReturn(tmpSql, 1)
        ' If no earlier purchase exists, the label stays empty.
        If tmpRS.RecordCount > 0 Then
            ' The summary always starts with the last purchase price. MRP and sale prices are
            ' added only when their columns are in use, formatted to 2 decimals.
            lblLastMRP.Text = "Last Purchase Price : " & KPCurrencyFormat(tmpRS.Fields("GrdPrice").Value, 2)
            If ConfInventoryVij.udtInvBatchDet.MaintainMRP = True Then
                lblLastMRP.Text = lblLastMRP.Text & " , Last MRP : " & KPCurrencyFormat(tmpRS.Fields("mrp").Value, 2)
            End If
            ' Shows the same number of last sale prices as sale-price columns set up above.
            If ConfInventoryVij.udtInvBatchDet.MaintainSalePrice Then
                If ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                    lblLastMRP.Text = lblLastMRP.Text & " , Last Sale Price 1 : " & KPCurrencyFormat(tmpRS.Fields("saleprice1").Value, 2)
                ElseIf ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                    lblLastMRP.Text = lblLastMRP.Text & " , Last Sale Price 1 : " & KPCurrencyFormat(tmpRS.Fields("saleprice1").Value, 2)
                    lblLastMRP.Text = lblLastMRP.Text & " , Last Sale Price 2 : " & KPCurrencyFormat(tmpRS.Fields("saleprice2").Value, 2)
                ElseIf ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                    lblLastMRP.Text = lblLastMRP.Text & " , Last Sale Price 1 : " & KPCurrencyFormat(tmpRS.Fields("saleprice1").Value, 2)
                    lblLastMRP.Text = lblLastMRP.Text & " , Last Sale Price 2 : " & KPCurrencyFormat(tmpRS.Fields("saleprice2").Value, 2)
                    lblLastMRP.Text = lblLastMRP.Text & " , Last Sale Price 3 : " & KPCurrencyFormat(tmpRS.Fields("saleprice3").Value, 2)
                End If
            End If
        End If


        ' Recalculation runs after the rows are loaded and the labels are placed.
        RecalculateGrid()

        Application.DoEvents()

        Dim rsMasterBatch As Recordset
        Dim MasterBatchSql As String
        rsMasterBatch = New Recordset
        ' Reads every MasterBatch row, and each row overwrites AutomaticSerial and StartingNumber,
        ' so the last row decides both. structureName_Code is set only by rows of type 1, so a
        ' later row of another type keeps the earlier code. An empty table leaves StartingNumber
        ' as "".
        MasterBatchSql = "SELECT *  FROM MasterBatch  "
        StartingNumber = ""
        rsMasterBatch = C_EQ.RunTmpSqlQueryExecute(MasterBatchSql, 1)
        While rsMasterBatch.EOF = False
            If rsMasterBatch.Fields("ItemBatchType").Value = 1 Then
                AutomaticSerial = True
                structureName_Code = rsMasterBatch.Fields("structureName").Value

                StartingNumber = rsMasterBatch.Fields("startingNumber").Value
            Else
                AutomaticSerial = False
                ' Non-automatic batch types reset the starting number to 0.
                StartingNumber = 0

            End If
            rsMasterBatch.MoveNext()
        End While

        ' The next automatic number is one more than the highest AutoNo found in BatchDetails and
        ' in this form's VchBatchDetails rows. For example, maxima of 40 and 45 give 46, while 40
        ' and 30 give 41. If both maxima are null, the MasterBatch starting number stays.
        If AutomaticSerial = True Then
            Dim tmpSql_AutoStart As String
            tmpSql_AutoStart = "select max(AutoNo) as tmpAutoStart from BatchDetails"
            Dim tmpAutoStartRs As Recordset
            tmpAutoStartRs = C_EQ.RunSqlQueryExecute(tmpSql_AutoStart, 1, 0, "")
            While tmpAutoStartRs.EOF = False
                If Not IsDBNull(tmpAutoStartRs.Fields("tmpAutoStart").Value) Then
                    ' A null maximum, meaning no rows, leaves the starting number unchanged.
                    StartingNumber = tmpAutoStartRs.Fields("tmpAutoStart").Value + 1
                End If
                tmpAutoStartRs.MoveNext()
            End While

            ' FormID goes into the SQL with each apostrophe doubled so it stays inside the quoted
            ' string.
            tmpAutoStartRs = C_EQ.RunTmpSqlQueryExecute("select max(AutoNo) as tmpAutoStart from VchBatchDetails where FormID ='" & Replace(FormID, "'", "''") & "' ", 1)
            While tmpAutoStartRs.EOF = False
                If Not IsDBNull(tmpAutoStartRs.Fields("tmpAutoStart").Value) Then
                    ' The `<=` test means an equal value also moves the number past the temporary
                    ' maximum.
                    If StartingNumber <= tmpAutoStartRs.Fields("tmpAutoStart").Value Then
                        StartingNumber = tmpAutoStartRs.Fields("tmpAutoStart").Value + 1

                    End If
                End If
                tmpAutoStartRs.MoveNext()
            End While
        End If

        ' The first row's Method is tested, but "New Batch" is written into the current row. A
        ' batch number is generated only when a structure code above zero was found in
        ' MasterBatch.
        If KpGridW1.Grid.Rows(0).Cells(GrdTag_Method).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Method).Value = "New Batch"
            If structureName_Code > 0 Then
                AutoGeneratenumber(structureName_Code, StartingNumber)
            End If

        End If
    End Sub

End Class
