' Sets up the item parameter entry form when it loads. It builds a fixed set of grid columns, then
' names, sizes and aligns them. It then shows only the columns that the inventory settings, the
' item group's parameter configuration and the current Vchtype call for. It picks where the
' sale-price calculation settings come from (item group, item master, party account or global
' defaults) and copies them into shared variables. Visibility follows a fixed order: nearly
' everything is hidden first and then switched on by rule, so later rules for Vchtype 31 and
' indent value hiding override earlier feature flags. Once the columns are settled it calls
' LoadGridModify, fits the form and its labels to the grid, calls RecalculateGrid and loads the
' current row's barcode image.
#Region "Imports"

Imports CybeVia.GlobalVariables
Imports CybeVia.GlobalConstant
Imports CybeVia.MasterStuctures

#End Region

Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

#Region "Form Event"

    ''' <summary>
    ''' Order matters in this handler. The item group record is read before ItemGrpCode may be
    ''' overwritten with -1. All column visibility must be final before LoadGridModify, the search
    ''' for the focus column and the label placement that measures displayed cells.
    ''' </summary>
    Private Sub frmItemPurchaseParameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer

        ' When Vchtype is 31 the supplier code is cleared before anything reads it. The same
        ' Vchtype later hides the supplier, BCN and batch number columns.
        If Vchtype = 31 Then SupplierCode = 0
        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' The date box takes the company's BooksFrom value and the configured date format before
        ' any date is entered.
        txtDate.TextDateBefore = CompanyInfoIxdatix.BooksFrom
        txtDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat

        ' The party and item codes are converted to their aliases through C_MS and kept in shared
        ' fields for the rest of the form.
        PartyAlias = C_MS.MasterCode2Alias(PartyCode)
        ItemAlias = C_MS.MasterCode2Alias(ItemCode)

        ' AutoNumber is fetched from GetBCNAutoNo for this FormID on every load, before the grid
        ' is built.
        AutoNumber = GetBCNAutoNo(1, FormID)

        ' Both amount labels start hidden. Only the row-wise price rule below brings lblGrdAmt
        ' back, and nothing in this handler shows lblAmount again.
        lblAmount.Visible = False
        lblGrdAmt.Visible = False
        ' The columns are created by count, so every GrdTag_ constant used below is a column
        ' index. Each must be less than colomIndex, or the Columns indexer throws
        ' ArgumentOutOfRangeException.
        KpGridW1.Grid.ColumnCount = colomIndex

        ' The manual and automatic batch columns share the caption "Batch Number", and the two BCN
        ' columns share "BCN". The barcode configuration further down shows at most one column of
        ' each pair.
        KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Name = "Batch Number"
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
        ' The three sale price captions come from the inventory parameter settings rather than
        ' fixed text.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3
        ' The quantity columns are titled with the unit names themselves, e.g. a MainUnit of "Box"
        ' gives a column headed "Box".
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = MainUnit
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = AltUnit
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = SubUnit
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Name = "Main Price"
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Name = "Alt Price"
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Name = "Sub Price"

        ' The header row height is doubled, e.g. 23 pixels becomes 46.
        KpGridW1.Grid.ColumnHeadersHeight = KpGridW1.Grid.ColumnHeadersHeight * 2

        ' ListPriceAppliedOn selects the unit the list price is quoted in: 0 main, 1 alt, 2 sub.
        ' For example, 1 with an AltUnit of "Pcs" gives "List Price (Pcs)". Any other value leaves
        ' the caption "List Price" unset here.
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
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Name = "Lot Number"
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Name = "Tracking No"
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Name = "Supplier Name"
        KpGridW1.Grid.Columns(GrdTag_Narration).Name = "Narration"
        KpGridW1.Grid.Columns(GrdTag_BCN).Name = "BCN"
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Name = "BCN"
        KpGridW1.Grid.Columns(GrdTag_HSNNo).Name = "HSN No"
        ' The HSN column is named but kept hidden, and none of the visibility rules below turn it
        ' on.
        KpGridW1.Grid.Columns(GrdTag_HSNNo).Visible = False


        ' The same unit choice is repeated so the row-wise price column also carries the unit,
        ' e.g. 2 with a SubUnit of "Gm" gives "Price (Gm)". This block runs later, so its captions
        ' are the ones that remain.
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

        ' Widths are fixed in pixels. The parameter, tracking and BCN columns get 150 and the rest
        ' get 100. These widths later feed the label placement under the grid.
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
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Width = 150
        KpGridW1.Grid.Columns(GrdTag_BCN).Width = 150
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Width = 150

        ' The free-text parameter columns align left. The price, quantity, discount and markup
        ' columns align right so figures line up by place value.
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

        ' The tracking number column is always shown for Vchtype 30 and otherwise only when
        ' MaintainTrackingNo is set. The reset block below does not touch this column, so this
        ' choice survives.
        If Vchtype = 30 Then
            KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = False
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo Then
                KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = True
            End If
        End If

        ' Reset: every optional column is hidden here and only MainQty is left visible. Each later
        ' rule then only switches on what applies, and any column that no rule enables stays
        ' hidden.
        KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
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
        KpGridW1.Grid.Columns(GrdTag_BCNBatch_AutoNo).Visible = False


        'jobwork
        If JobWorkParameter = True Then
            ' Job work opens with one row and puts the cursor on the main quantity cell; other
            ' cases get 100 blank rows. Setting CurrentCell to a cell in a hidden column throws,
            ' so this relies on the reset having left MainQty visible.
            KpGridW1.Grid.RowCount = 1
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_MainQty)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.RowCount = 100
        End If

        ' Row headers show 1-based numbers, e.g. the row at index 0 is labelled "1" and index 99
        ' is labelled "100".
        For Each GrdRow As DataGridViewRow In KpGridW1.Grid.Rows
            GrdRow.HeaderCell.Value = String.Format("{0}", GrdRow.Index + 1)
        Next

        Dim J As Integer = 0
        ' Every column is made NotSortable, so clicking a header never reorders the rows away from
        ' their header numbering.
        For J = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns.Item(J).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'sale invoice parameter

        If Vchtype = 4 And RecType = 25 Then
            ' For Vchtype 4 with RecType 25, the list price is the item master's purchase price in
            ' the unit named by SalePriceAppON: 0 main, 1 alt, 2 sub. Any other value leaves
            ' ListPrice as it was.
            Dim ListItemMSD As GALRAZO.NewMasterService.udtMasterItem
            ListItemMSD = C_NMS.LoadItemMaster(ItemCode, "", False, 0, 9, Date.MinValue, 0)
            If ListItemMSD.SalePriceAppON = 0 Then
                ListPrice = ListItemMSD.MainPurPrice
            ElseIf ListItemMSD.SalePriceAppON = 1 Then
                ListPrice = ListItemMSD.AltPurPrice
            ElseIf ListItemMSD.SalePriceAppON = 2 Then
                ListPrice = ListItemMSD.SubPurPrice
            End If
        End If

        Dim ItemGrpMSD As udtMasterItemGrp
        ' The item group record is loaded while ItemGrpCode still holds the real group code. The
        ' record drives the sale-price source, the parameter config type and the barcode and batch
        ' choices below.
        ItemGrpMSD = LoadItemGrpMaster(ItemGrpCode)

        ' The sale-price calculation settings are filled only when sale price is derived from
        ' purchase price and that calculation is not deferred until after save. Otherwise only
        ' EnableSPCalConfig is cleared, and ProfitBasis, Values and the others keep whatever they
        ' held.
        If GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice = True And GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.SalePriceCalAfterSave = False Then
            ' PickProfitValueFrom picks the source: 0 is the item group, 1 the item master, 2 the
            ' party's account master. A source is used only if its own EnableSPCalConfig is set;
            ' otherwise the global defaults apply with PurchasePriceBasis fixed at 2. A value
            ' outside 0 to 2 leaves every one of these fields unchanged.
            If GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PickProfitValueFrom = 0 Then
                If ItemGrpMSD.EnableSPCalConfig = True Then
                    EnableSPCalConfig = ItemGrpMSD.EnableSPCalConfig
                    ProfitBasis = ItemGrpMSD.ProfitBasis
                    CalcuationType = ItemGrpMSD.CalcuationType
                    PurchasePriceBasis = ItemGrpMSD.PurchasePriceBasis
                    Values = ItemGrpMSD.Values
                    Values1 = ItemGrpMSD.Values1
                    Values2 = ItemGrpMSD.Values2
                Else
                    ' On the global fallback path, EnableSPCalConfig takes CalSaleFromPurcPrice,
                    ' which is already True here. CalcuationType comes from the PriceUpdate
                    ' setting, and Values, Values1 and Values2 come from the three GP default
                    ' values.
                    EnableSPCalConfig = GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice
                    ProfitBasis = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.ProfitBasis
                    CalcuationType = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate
                    PurchasePriceBasis = 2
                    Values = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP1
                    Values1 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP2
                    Values2 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP3
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PickProfitValueFrom = 1 Then
                Dim ItemMSD As GALRAZO.NewMasterService.udtMasterItem
                ' The item master is loaded here in its own right because the earlier lookup with
                ' the same arguments only runs for Vchtype 4 with RecType 25.
                ItemMSD = C_NMS.LoadItemMaster(ItemCode, "", False, 0, 9, Date.MinValue, 0)
                If ItemMSD.EnableSPCalConfig = True Then
                    EnableSPCalConfig = ItemMSD.EnableSPCalConfig
                    ProfitBasis = ItemMSD.udtItemSPCalConfigDetails.ProfitBasis
                    CalcuationType = ItemMSD.udtItemSPCalConfigDetails.CalcuationType
                    PurchasePriceBasis = ItemMSD.udtItemSPCalConfigDetails.PurchasePriceBasis
                    Values = ItemMSD.udtItemSPCalConfigDetails.Values
                    Values1 = ItemMSD.udtItemSPCalConfigDetails.Values1
                    Values2 = ItemMSD.udtItemSPCalConfigDetails.Values2
                Else
                    EnableSPCalConfig = GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice
                    ProfitBasis = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.ProfitBasis
                    CalcuationType = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate
                    PurchasePriceBasis = 2
                    Values = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP1
                    Values1 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP2
                    Values2 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP3
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PickProfitValueFrom = 2 Then
                Dim AcMSD As udtMasterAcc
                ' With source 2, the profit settings follow the account master of PartyCode,
                ' loaded with a second argument of 0.
                AcMSD = LoadAccMaster(PartyCode, 0)

                If AcMSD.EnableSPCalConfig = True Then
                    EnableSPCalConfig = AcMSD.EnableSPCalConfig
                    ProfitBasis = AcMSD.udtAccSPCalConfigDetails.ProfitBasis
                    CalcuationType = AcMSD.udtAccSPCalConfigDetails.CalcuationType
                    PurchasePriceBasis = AcMSD.udtAccSPCalConfigDetails.PurchasePriceBasis
                    Values = AcMSD.udtAccSPCalConfigDetails.Values
                    Values1 = AcMSD.udtAccSPCalConfigDetails.Values1
                    Values2 = AcMSD.udtAccSPCalConfigDetails.Values2
                Else
                    EnableSPCalConfig = GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice
                    ProfitBasis = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.ProfitBasis
                    CalcuationType = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate
                    PurchasePriceBasis = 2
                    Values = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP1
                    Values1 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP2
                    Values2 = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP3
                End If
            End If
        Else
            EnableSPCalConfig = False
        End If

        ' When ParameterConfigType is 0, ItemGrpCode is replaced by -1 before LoadConfigParameter
        ' and txtParaPredifine receive it. The shared field keeps -1 for the rest of the form,
        ' which is why the group record was read before this point.
        If ItemGrpMSD.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If

        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' SrNo is kept as ConfigNoOfParaDefine and also bounds the caption loop below, e.g. 3
        ' shows Param1 to Param3 and 0 shows none.
        ConfigNoOfParaDefine = ConfigParam.SrNo
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        tmpStartBCN = 1

        'Code for alocating Image   
        PNoImage = 0
        ' With parameter images enabled, each EnableImageN that is set overwrites PNoImage, so the
        ' highest enabled slot wins. For example, images 2 and 4 enabled gives 4. With none
        ' enabled, or the feature off, PNoImage stays 0.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
            If ConfigParam.EnableImage1 = True Then
                PNoImage = 1
            End If
            If ConfigParam.EnableImage2 = True Then
                PNoImage = 2
            End If
            If ConfigParam.EnableImage3 = True Then
                PNoImage = 3
            End If
            If ConfigParam.EnableImage4 = True Then
                PNoImage = 4
            End If
            If ConfigParam.EnableImage5 = True Then
                PNoImage = 5
            End If
        End If

        'to define heading of parameter from config file

        For I = 0 To ConfigParam.SrNo - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + I).Visible = True
            If I = 0 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption1
                tmpParaSetting(I) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
            End If
            If I = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption2
                tmpParaSetting(I) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
            End If
            If I = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption3
                tmpParaSetting(I) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
            End If
            If I = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption4
                tmpParaSetting(I) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
            End If
            If I = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption5
                tmpParaSetting(I) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
            End If
        Next

        'Supplier Configuration

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails Then
            ' The supplier column follows MaintainSupplierDetails, but Vchtype 31 hides it
            ' regardless because that check comes second.
            KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = True
        End If
        If Vchtype = 31 Then
            KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = False
        End If

        'Lot Number Display or not

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber Then
            ' The lot number column follows MaintainLotNumber, except that Vchtype 12, 13, 26 and
            ' 27 hide it again afterwards.
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True
        End If
        If (Vchtype = 12) Or (Vchtype = 26) Or (Vchtype = 13) Or (Vchtype = 27) Then
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDiscount Then
            ' Discount and markup each switch on the list price column as well, so it appears if
            ' either setting is on.
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMarkup Then
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration Then
            KpGridW1.Grid.Columns(GrdTag_Narration).Visible = True
        End If
        ' The row-wise price and amount columns and their total label appear only when
        ' MaintainRowWisePriceAmt is set and Vchtype is not 30.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True And Vchtype <> 30 Then
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = True
            KpGridW1.Grid.Columns(GrdTag_GrdAmount).Visible = True
            lblGrdAmt.Visible = True
        End If

        ' The batch, BCN and date columns and Button1 are hidden once more, so the barcode rules
        ' below start from a known state.
        KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False
        Button1.Visible = False
        'to configure bcn and Batch    

        If Vchtype = 9 Or Vchtype = 2 Or Vchtype = 11 Or Vchtype = 4 Or Vchtype = 3 Or Vchtype = 10 Or Vchtype = 8 Or Vchtype = 5 Or Vchtype = 6 Then

            ' The barcode and batch columns apply only to the nine Vchtype values in the condition
            ' above, and only when MaintainBarcode and the group's EnableBCN are set.
            ' ParaTypeBatch 0 needs MaintainUBCBatch 0 and uses the BCN columns. ParaTypeBatch 1
            ' needs MaintainUBCBatch 1 and uses the batch columns plus dates. ParaTypeBatch 2 lets
            ' MaintainUBCBatch choose between those two layouts.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And ItemGrpMSD.EnableBCN = True And ItemGrpMSD.MaintainUBCBatch = 0 Then
                ' Manual mode shows the typed-in column and hides Button1. Automatic and
                ' semi-automatic modes show the generated column, offer Button1 only when
                ' tmpVchCode is 0 and copy the barcode length and prefix. They also map the format
                ' to tmpAlphanumeric_Type 0, 1 or 2 for alphanumeric, numeric or continuous; a
                ' format matching none leaves that value as it was.
                If ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                    'Manual BatchNo
                    KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
                    Button1.Visible = False
                ElseIf ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                    ' Automatic Batch Number
                    KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True
                    If tmpVchCode = 0 Then
                        Button1.Visible = True
                    End If
                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 0
                    End If
                    If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 1
                    End If
                    If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 2
                    End If

                ElseIf ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                    'Semi-Auto BatchNo
                    KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True
                    If tmpVchCode = 0 Then
                        Button1.Visible = True
                    End If
                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 0
                    End If
                    If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 1
                    End If
                    If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 2
                    End If
                    ' Only semi-automatic mode sets tmpModeBarcodeSemi, and this handler never
                    ' sets it back to False, so in other modes it keeps any earlier value.
                    tmpModeBarcodeSemi = True
                End If
                'Manufacture /Expiry date configuration
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And ItemGrpMSD.EnableBCN = True And ItemGrpMSD.MaintainUBCBatch = 1 Then
                If ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                    'Manual BatchNo
                    KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False
                    Button1.Visible = False
                ElseIf ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                    ' Automatic Batch Number
                    KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True

                    If tmpVchCode = 0 Then
                        Button1.Visible = True
                    End If
                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 0
                    End If
                    If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 1
                    End If
                    If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 2
                    End If

                ElseIf ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                    'Semi-Auto BatchNo
                    KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True
                    If tmpVchCode = 0 Then
                        Button1.Visible = True
                    End If
                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 0
                    End If
                    If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 1
                    End If
                    If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = 2
                    End If
                    tmpModeBarcodeSemi = True
                End If
                ' The manufacture and expiry date columns appear only with the batch layout, each
                ' behind its own setting.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture Then
                    KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True
                End If

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate Then
                    KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True
                End If

                'Sales BCN
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And ItemGrpMSD.EnableBCN = True Then
                ' Under ParaTypeBatch 2, the item group's MaintainUBCBatch decides the layout: 0
                ' gives the BCN columns and 1 gives the batch columns with optional dates. Any
                ' other value shows neither.
                If ItemGrpMSD.MaintainUBCBatch = 0 Then
                    If ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                        'Manual BatchNo
                        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
                        Button1.Visible = False
                    ElseIf ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                        ' Automatic Batch Number
                        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
                        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True
                        If tmpVchCode = 0 Then
                            Button1.Visible = True
                        End If
                        tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                        tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                        If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 0
                        End If
                        If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 1
                        End If
                        If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 2
                        End If

                    ElseIf ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                        'Semi-Auto BatchNo
                        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
                        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True
                        If tmpVchCode = 0 Then
                            Button1.Visible = True
                        End If
                        tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                        tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                        If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 0
                        End If
                        If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 1
                        End If
                        If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 2
                        End If
                        tmpModeBarcodeSemi = True
                    End If
                ElseIf ItemGrpMSD.MaintainUBCBatch = 1 Then
                    'Manufacture /Expiry date configuration
                    If ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                        'Manual BatchNo
                        KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True
                        KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False
                        Button1.Visible = False
                    ElseIf ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                        ' Automatic Batch Number
                        KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
                        KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True

                        If tmpVchCode = 0 Then
                            Button1.Visible = True
                        End If
                        tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                        tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                        If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 0
                        End If
                        If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 1
                        End If
                        If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 2
                        End If

                    ElseIf ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                        'Semi-Auto BatchNo
                        KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
                        KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True
                        If tmpVchCode = 0 Then
                            Button1.Visible = True
                        End If
                        tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                        tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                        If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 0
                        End If
                        If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 1
                        End If
                        If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                            tmpAlphanumeric_Type = 2
                        End If
                        tmpModeBarcodeSemi = True
                    End If
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture Then
                        KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True
                    End If

                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate Then
                        KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True
                    End If
                End If
            End If
        End If

        ' Vchtype 31 hides both BCN and both batch number columns and Button1, whatever the rules
        ' above enabled. The date columns are not touched here.
        If Vchtype = 31 Then
            KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
            KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False
            Button1.Visible = False
        End If


        'meant for displaying sale price in the grid
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        ' NumberofPriceFld reveals that many sale price columns, e.g. 2 shows SalePrice1 and
        ' SalePrice2. A value outside 1 to 3 shows none, and MaintainSalesPrice off keeps all
        ' three hidden.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                KpGridW1.Grid.Columns.Item(GrdTag_SalePrice1).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                KpGridW1.Grid.Columns.Item(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns.Item(GrdTag_SalePrice2).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                KpGridW1.Grid.Columns.Item(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns.Item(GrdTag_SalePrice2).Visible = True
                KpGridW1.Grid.Columns.Item(GrdTag_SalePrice3).Visible = True
            End If
        End If
        ' For Vchtype 31, with indent value hiding on and indents enabled, every sale price column
        ' and the row-wise price and amount are hidden. This runs after the rules that might have
        ' shown them.
        If Vchtype = 31 And GlobalConstant.ConfInventoryVij.udtInvIndentDet.EnableHideValue = True And GlobalConstant.ConfInventoryVij.EnableIndent = True Then
            KpGridW1.Grid.Columns.Item(GrdTag_SalePrice1).Visible = False
            KpGridW1.Grid.Columns.Item(GrdTag_SalePrice2).Visible = False
            KpGridW1.Grid.Columns.Item(GrdTag_SalePrice3).Visible = False
            KpGridW1.Grid.Columns.Item(GrdTag_GrdPrice).Visible = False
            KpGridW1.Grid.Columns.Item(GrdTag_GrdAmount).Visible = False
        End If
        'Which Quantity will be applied

        If MainUnit <> AltUnit Then
            ' A quantity column is shown only when its unit differs from the unit before it; when
            ' they match, the column stays hidden and its total label is hidden instead. For
            ' example, MainUnit and AltUnit both "Nos" hides lblAltQty. SubUnit is compared with
            ' AltUnit, not MainUnit.
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            lblAltQty.Visible = False
        End If
        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            lblSubQty.Visible = False
        End If

        ' LoadGridModify receives MCSrno only after every column's visibility is final.
        LoadGridModify(MCSrno)

        ' The first visible cell in row 0 becomes the starting cell, because setting CurrentCell
        ' to a hidden column throws InvalidOperationException. If no column is visible, 0 is kept.
        Dim FocusColoumn As Integer = 0
        For J = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(J).Visible = True Then
                FocusColoumn = J
                Exit For
            End If
        Next


        ' GridColumnSetting is called after the focus column has been found and before the form is
        ' sized.
        GridColumnSetting()

        Dim tmpLeft As Long = 0
        For J = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(J).Visible = True Then
                tmpLeft = tmpLeft + KpGridW1.Grid.Columns(J).Width
            End If
        Next
        ' The form is sized from the grid. For example, a 730-pixel grid gives item labels 780
        ' wide, a title 730 wide and a form 800 wide. Save then sits at half the form width, 400,
        ' Quit 100 pixels to its right at 500, and the close label flush right.
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        cmdSave.Left = Me.Width / 2
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100

        ' Setting the current cell also sets CurrentRow, which the label placement below reads.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(FocusColoumn)

        ' Each total label is placed under its column. GetCellDisplayRectangle gives the cell's
        ' rectangle in grid coordinates, and adding KpGridW1.Left moves it into form coordinates.
        ' A column that is hidden or off screen yields an empty rectangle, leaving the label at
        ' the grid's left edge with zero width.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblGrdAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblGrdAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' RecalculateGrid runs once the rows, columns and labels are in place, and focus then
        ' returns to the grid.
        RecalculateGrid()
        KpGridW1.Focus()

        'Load Item Image

        Try
            ' The image path is BarcodeImagePath, a backslash, the current row's BCN cell value
            ' and ".jpg". Any exception, such as a missing or unreadable file, falls back to the
            ' built-in Itm_Image resource.
            ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
        Catch ex As Exception
            ItemImage.Image = My.Resources.Itm_Image
        End Try

        ' DisableParameter acts as a one-shot request. It disables Save for this opening and is
        ' cleared at once, so the next opening starts with Save enabled.
        If GlobalVariables.DisableParameter = True Then
            cmdSave.Enabled = False
            GlobalVariables.DisableParameter = False
        End If

    End Sub

#End Region

End Class
