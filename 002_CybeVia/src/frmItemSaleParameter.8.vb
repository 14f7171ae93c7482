' Sets up a parameter-entry grid for one item when the form loads. The handler clears the shared
' filter values, then names, sizes and aligns the grid's 32 columns. Next it hides every optional
' column and turns columns back on according to inventory configuration, voucher type (Vchtype)
' and the item group's parameter and barcode settings. After LoadGridModify and GridColumnSetting
' run, it sizes the form to the grid and places the buttons and total labels. It then calls
' RecalculateGrid and shows an image for the current row. Along the way it leaves results in form
' fields such as ItemGrpCode, ListPrice, tmpParaSetting, PNoImage and the barcode length, prefix
' and format flags.
Imports System.Data.SqlClient
Imports GALRAZO

Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

#Region "Form Events"
    ''' <summary>
    ''' Steps run in a fixed order. All column visibility is decided before LoadGridModify. The
    ''' first visible column is searched for after that call, so any visibility it changes is seen.
    ''' Width-based layout comes after GridColumnSetting, and the current cell is chosen before the
    ''' total labels are measured against the current row.
    ''' </summary>
    Private Sub frmItemSaleParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ConfigMisc3 = MasterStuctures.LoadConfigMiscInfo3(7)

        ' Every shared filter value in GlobalVariables is blanked on each load, so no filter text
        ' from an earlier use of these globals is still set while this form is open.
        GlobalVariables.ParamFilterAsOn = ""
        GlobalVariables.ParamFilterAsOn1 = ""
        GlobalVariables.ParamFilterAsOn2 = ""
        GlobalVariables.ParamFilterValue = ""
        GlobalVariables.ParamFilterValue1 = ""
        GlobalVariables.ParamFilterValue2 = ""
        GlobalVariables.ParamFilterAndOr = ""
        GlobalVariables.ParamFilter1AndOr = ""

        ' Both amount labels start hidden. Only lblGrdAmt is turned back on below, when row-wise
        ' price and amount are configured.
        lblAmount.Visible = False
        lblGrdAmt.Visible = False
        ' The column count is fixed at 32, so every GrdTag_ index used in this method must fall
        ' between 0 and 31 or the Columns lookup throws.
        KpGridW1.Grid.ColumnCount = 32

        KpGridW1.Grid.Columns(GrdTag_Batch).Name = "Batch Number"
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Name = "Mfg. Date"
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Name = "Exp. Date"
        KpGridW1.Grid.Columns(GrdTag_Date).Name = "Date"
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        ' The three sale price headers take their captions from inventory configuration, not from
        ' fixed text.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3
        ' The quantity headers are the unit names themselves. For example, with MainUnit "Box" the
        ' main quantity column is headed "Box".
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = MainUnit
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = AltUnit
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = SubUnit
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Name = "Main Price"
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Name = "Alt Price"
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Name = "Sub Price"

        KpGridW1.Grid.ColumnHeadersHeight = KpGridW1.Grid.ColumnHeadersHeight * 2

        ' ListPriceAppliedOn picks the unit shown in the list price header: 0 main, 1 alt, 2 sub.
        ' With 1 and AltUnit "Dozen", the header reads "List Price (Dozen)". Any other value
        ' leaves this header unset here.
        If ListPriceAppliedOn = 0 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & MainUnit & ")"
        End If
        If ListPriceAppliedOn = 1 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & AltUnit & ")"
        End If
        If ListPriceAppliedOn = 2 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & SubUnit & ")"
        End If

        KpGridW1.Grid.Columns(GrdTag_Discount).Name = "Discount"
        KpGridW1.Grid.Columns(GrdTag_Markup).Name = "Markup"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price"
        ' Sets the list price header again to the same text as above, and adds the same unit to
        ' the row price header. For a value outside 0 to 2, the price column keeps the plain
        ' "Price" set just before.
        If ListPriceAppliedOn = 0 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & MainUnit & ")"
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" & MainUnit & ")"
        ElseIf ListPriceAppliedOn = 1 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & AltUnit & ")"
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" & AltUnit & ")"
        ElseIf ListPriceAppliedOn = 2 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & SubUnit & ")"
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price (" & SubUnit & ")"
        End If
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Name = "Lot Number"
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Name = "Tracking No"
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Name = "Supplier Name"
        KpGridW1.Grid.Columns(GrdTag_Narration).Name = "Narration"

        ' Both barcode columns are headed "BCN". The barcode rules below show at most the manual
        ' one and keep GrdTag_BCN hidden.
        KpGridW1.Grid.Columns(GrdTag_BCN).Name = "BCN"
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Name = "BCN"
        KpGridW1.Grid.Columns(GrdTag_HSNNo).Name = "HSN"

        ' HSN gets a name but is hidden, and nothing later in this method shows it again.
        KpGridW1.Grid.Columns(GrdTag_HSNNo).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Date).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 100

        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100

        KpGridW1.Grid.Columns(GrdTag_MainPrice).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Width = 100

        KpGridW1.Grid.Columns(GrdTag_ListPrice).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Discount).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Markup).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 100
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).Width = 100
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Narration).Width = 100
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = 100
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_BCN).Width = 150
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Width = 150

        ' Parameter text is left-aligned. Prices, quantities, amounts, markup and discount are
        ' right-aligned.
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ListPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Markup).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Discount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' For voucher type 30 the tracking number is always shown. For other types it shows only
        ' when MaintainTrackingNo is on. The column is not part of the reset below, so this choice
        ' stands for the rest of the method.
        If Vchtype = 30 Then
            KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = False
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = True Then
                KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = True
            End If
        End If
        ' Baseline: every optional column is hidden and only the main quantity column is visible.
        ' The rules that follow switch columns on, and a few later rules switch them off again.
        ' Reordering those rules can change which columns end up visible.
        KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Date).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False

        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False

        KpGridW1.Grid.Columns(GrdTag_MainPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Visible = False

        KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Discount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Markup).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False

        KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Narration).Visible = False

        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
        ' In job work mode the grid has a single row and starts on its main quantity cell.
        ' Otherwise it gets 100 rows, and the starting cell is picked later as the first visible
        ' column.
        If JobWorkParameter = True Then
            KpGridW1.Grid.RowCount = 1
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_MainQty)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.RowCount = 100
        End If

        ' Row headers show 1-based numbers: row index 0 is labelled "1" and index 99 is labelled
        ' "99".
        For Each dr As DataGridViewRow In KpGridW1.Grid.Rows
            dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
        Next

        Dim pp As Integer = 0
        ' Every column is made unsortable. Clicking a header therefore cannot reorder rows away
        ' from the row numbers just written into their headers.
        For pp = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(pp).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' The dropdown toggle button is visible only when the configuration does not disable the
        ' dropdown list. Its caption is set in both cases.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.DisableDropDownList = True Then
            cmdDropDown.Visible = False
            cmdDropDown.Text = "Enable Dropdown"
        Else
            cmdDropDown.Visible = True
            cmdDropDown.Text = "Disable Dropdown"
        End If

        ' Only for voucher type 11 with record type 8: ListPrice is taken from the item master's
        ' main, alt or sub sale price according to SalePriceAppON (0, 1 or 2). Any other
        ' SalePriceAppON leaves ListPrice unchanged.
        If Vchtype = 11 And RecType = 8 Then
            Dim udtTempItemMaster As GALRAZO.NewMasterService.udtMasterItem
            udtTempItemMaster = GlobalConstant.C_NMS.LoadItemMaster(ItemCode, "", False, 0, 9, DateTime.MinValue, 0)
            If udtTempItemMaster.SalePriceAppON = 0 Then
                ListPrice = udtTempItemMaster.MainSalePrice
            ElseIf udtTempItemMaster.SalePriceAppON = 1 Then
                ListPrice = udtTempItemMaster.AltSalePrice
            ElseIf udtTempItemMaster.SalePriceAppON = 2 Then
                ListPrice = udtTempItemMaster.SubSalePrice
            End If
        End If

        Dim udtTempItemGrp As MasterStuctures.udtMasterItemGrp
        ' The item group decides whose parameter configuration applies. With ParameterConfigType
        ' 0, the ItemGrpCode field itself is overwritten with -1 before loading, so the
        ' configuration for code -1 is used. From here on, anything reading ItemGrpCode sees -1.
        udtTempItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        Dim i As Integer
        If udtTempItemGrp.ParameterConfigType = 0 Then ItemGrpCode = -1
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        ' The predefined-parameter text box gets the same group code that the configuration was
        ' loaded with, so both refer to one configuration.
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        tmpStartBCN = 1

        ' The count is captured before a group of config type 1 overrides SrNo below. The two
        ' counts can then differ: configuration 5 and group 3 leave ConfigNoOfParaDefine 5 but
        ' SrNo 3.
        ConfigNoOfParaDefine = ConfigParam.SrNo

        ' PNoImage ends up as the highest-numbered parameter with an image enabled. With images 2
        ' and 4 enabled it is 4. It stays 0 when parameter images are off in inventory
        ' configuration or when none is enabled.
        PNoImage = 0
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
            If ConfigParam.EnableImage1 = True Then PNoImage = 1
            If ConfigParam.EnableImage2 = True Then PNoImage = 2
            If ConfigParam.EnableImage3 = True Then PNoImage = 3
            If ConfigParam.EnableImage4 = True Then PNoImage = 4
            If ConfigParam.EnableImage5 = True Then PNoImage = 5
        End If

        ' For a group of config type 1, the group's own parameter count replaces the configured
        ' count. It is also kept in ItemNoOfParaDefine.
        If udtTempItemGrp.ParameterConfigType = 1 Then
            ConfigParam.SrNo = udtTempItemGrp.ParameterNoOf

            ItemNoOfParaDefine = udtTempItemGrp.ParameterNoOf

        End If

        ' Shows SrNo parameter columns starting at Param 1; with SrNo 0 none appear. For indices 0
        ' to 4 each column gets its configured caption. Its tmpParaSetting entry is the max
        ' character count and the predefine setting joined by "@@@@@". For example, a max of 20
        ' and predefine value 1 give "20@@@@@1".
        For i = 0 To ConfigParam.SrNo - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = True
            If i = 0 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption1
                tmpParaSetting(i) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
            End If
            If i = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption2
                tmpParaSetting(i) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
            End If
            If i = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption3
                tmpParaSetting(i) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
            End If
            If i = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption4
                tmpParaSetting(i) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
            End If
            If i = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption5
                tmpParaSetting(i) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
            End If
        Next i
        ' Lot number and supplier columns follow configuration. The voucher-type lines after them
        ' run later and win. Supplier is hidden for type 31, and lot number for types 12, 26, 13
        ' and 27, even when configured on.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = True Then KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = True
        If Vchtype = 31 Then KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = False
        If (Vchtype = 12) Or (Vchtype = 26) Or (Vchtype = 13) Or (Vchtype = 27) Then KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True

        ' Either discount or markup brings in the list price column, since both are shown against
        ' it.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDiscount = True Then
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMarkup = True Then
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration = True Then KpGridW1.Grid.Columns(GrdTag_Narration).Visible = True

        ' Row-wise price and amount show both grid columns and the grid amount total label.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True Then
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = True
            KpGridW1.Grid.Columns(GrdTag_GrdAmount).Visible = True
            lblGrdAmt.Visible = True
        End If
        ' Batch, date and barcode columns are hidden again, so only the barcode rules below decide
        ' them.
        KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
        ' Barcode and batch columns are considered only for voucher types 9, 2, 11, 4, 3, 10, 8, 5
        ' and 6. For every other type they stay hidden.
        If Vchtype = 9 Or Vchtype = 2 Or Vchtype = 11 Or Vchtype = 4 Or Vchtype = 3 Or Vchtype = 10 Or Vchtype = 8 Or Vchtype = 5 Or Vchtype = 6 Then
            ' ParaTypeBatch 0 uses barcodes, but only when barcodes are maintained, the group
            ' enables BCN and the group's MaintainUBCBatch is 0. A group with MaintainUBCBatch 1
            ' gets no barcode or batch column in this case.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And udtTempItemGrp.EnableBCN = True And udtTempItemGrp.MaintainUBCBatch = 0 Then
                ' Manual mode shows the manual barcode column and loads no length, prefix or
                ' format.
                If GlobalConstant.ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                    KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
                ElseIf GlobalConstant.ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                    KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    If GlobalConstant.BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = True
                    End If
                    If GlobalConstant.BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = False
                    End If
                ElseIf GlobalConstant.ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                    KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    If GlobalConstant.BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = True
                    End If
                    If GlobalConstant.BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = False
                    End If
                    tmpModeBarcodeSemi = True
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And udtTempItemGrp.EnableBCN = True And udtTempItemGrp.MaintainUBCBatch = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture = True Then KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate = True Then KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And udtTempItemGrp.EnableBCN = True Then
                If udtTempItemGrp.MaintainUBCBatch = 0 Then
                    If GlobalConstant.ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
                    ElseIf GlobalConstant.ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
                        tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                        tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                        If GlobalConstant.BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = True
                        End If
                        If GlobalConstant.BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = False
                        End If
                    ElseIf GlobalConstant.ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
                        tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                        tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                        If GlobalConstant.BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = True
                        End If
                        If GlobalConstant.BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = False
                        End If
                        tmpModeBarcodeSemi = True
                    End If
                ElseIf udtTempItemGrp.MaintainUBCBatch = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture = True Then KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate = True Then KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True

                End If
            End If
        End If
        ' Sale price columns are shown by count: NumberofPriceFld 1, 2 or 3 shows that many from
        ' the first. Any other count, or MaintainSalesPrice off, shows none.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True
            End If
        End If

        ' Unit names are compared as text. Alt quantity shows when it differs from main, and sub
        ' quantity when it differs from alt. With "Box", "Box", "Pcs", the alt column and its
        ' total label stay hidden while sub shows.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            lblAltQty.Visible = False
        End If
        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            lblSubQty.Visible = False
        End If

        ' Runs after all visibility rules, so it works against the finished column layout.
        LoadGridModify(MCSrno)

        Dim ColIdx As Integer = 0
        Dim k1 As Integer

        ' k1 becomes the first column whose row 0 cell is visible, read after LoadGridModify. If
        ' none were visible, k1 would keep its default of 0.
        For ColIdx = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(ColIdx).Visible = True Then
                k1 = ColIdx
                Exit For
            End If
        Next

        ' Column settings are applied before any width-based placement below.
        GridColumnSetting()

        Dim wid As Long = 0
        Dim ColNo As Integer = 0
        For ColNo = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(ColNo).Visible = True Then
                wid = wid + KpGridW1.Grid.Columns(ColNo).Width
            End If
        Next
        ' Save is first placed from the grid width, then moved to half the form width. With a
        ' 900-wide grid, the form is 970, Save sits at 485 and Quit at 585. The dropdown button
        ' follows Quit's width plus 10, and the close label is right-aligned.
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        cmdSave.Left = CInt((Me.Width) / 2)
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100
        cmdDropDown.Left = cmdQuit.Left + cmdQuit.Width + 10


        KpGridW1.Focus()
        ' Outside job work mode the first visible cell of row 0 becomes current. Job work mode
        ' already chose its main quantity cell above.
        If JobWorkParameter = False Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(k1)
            KpGridW1.Focus()
        End If
        ' Each total label is lined up under its column by taking the cell's display rectangle in
        ' the current row and offsetting it by KpGridW1.Left. For a column hidden or scrolled out
        ' of view, the rectangle is empty. The label then lands at KpGridW1.Left with width 0.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblGrdAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblGrdAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' After RecalculateGrid, the first visible cell is made current again, so the form opens
        ' on it whatever cell that call left current.
        RecalculateGrid()

        If JobWorkParameter = False Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(k1)
            KpGridW1.Focus()
        End If
        ' Barcode images apply only when configured, and only for whichever barcode column is
        ' visible in the current row.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                ' With VB's loose comparison, an empty cell holding Nothing also equals "", so it
                ' gets the placeholder image.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ' The file is BarcodeImagePath plus "\", the barcode value and ".jpg"; a
                        ' value "ABC123" loads "…\ABC123.jpg". Any failure, such as a missing
                        ' file, falls back to the placeholder image.
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If

        ' The parameter image block runs after the barcode image block. When both are enabled and
        ' PNoImage is 1 to 5, its image replaces the barcode one. It reads the value of parameter
        ' column PNoImage and looks in the same BarcodeImagePath folder.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
            If PNoImage = 1 Then
                ' An empty parameter value shows the placeholder. Otherwise the named .jpg is
                ' loaded, with the placeholder used if loading throws; the same pattern repeats
                ' for parameters 2 to 5.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 2 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 3 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 4 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 5 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If
    End Sub

#End Region
End Class
