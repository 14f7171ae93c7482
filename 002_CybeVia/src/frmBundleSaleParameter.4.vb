' Sets up the item parameter entry grid when the form loads, then sizes the form around it. Every
' column gets a caption, width and alignment, and is first hidden. Columns are then shown one by
' one according to the inventory settings in GlobalConstant.ConfInventoryVij, the parameter
' configuration of the item group, the barcode mode, the voucher type and whether the units
' differ. Existing rows are loaded next. After that the current cell, the total labels and the
' buttons are placed, and the item image is shown. The handler shares several class fields with
' other members, including ItemGrpCode, ConfigParam, tmpParaSetting and the tmp barcode settings.
Imports GALRAZO.GlobalConstant

Partial Public Class frmBundleSaleParameter
    Inherits System.Windows.Forms.Form


#Region "Configuration Variable Declaration"

    'Variable used for Auto Generate Barcode Numbers

#End Region


#Region "Grid Scrolling"

#End Region

    ''' <summary>
    ''' Column layout and visibility must be finished before LoadGridModify fills the rows. After
    ''' that, the first visible cell, the label positions and the form width can be worked out from
    ''' the grid as it now stands.
    ''' </summary>
    Private Sub frmItemSaleParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The result is kept in the shared ConfigMisc3 field for use elsewhere in the class.
        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' Both labels start hidden. lblGrdAmt is shown again further down only when row-wise price
        ' and amount are kept, while lblAmount stays hidden throughout this handler.
        lblAmount.Visible = False
        lblGrdAmt.Visible = False
        'Populate Grid Information
        With KpGridW1

            Dim ItemEx As Integer
            ' Holds the index of the first visible column, which is later used as the starting
            ' current cell.
            Dim tmpGrdFirstCol As Integer

            ' The column count is fixed at 30, so every GrdTag_ constant used below must be lower
            ' than 30 or the indexer throws.
            .Grid.ColumnCount = 30

            .Grid.Columns(GrdTag_Batch).Name = "Batch Number"
            .Grid.Columns(GrdTag_ManufDate).Name = "Mfg. Date"
            .Grid.Columns(GrdTag_ExpDate).Name = "Exp. Date"

            .Grid.Columns(GrdTag_Date).Name = "Date"
            .Grid.Columns(GrdTag_Param1).Name = "Param 1"
            .Grid.Columns(GrdTag_Param2).Name = "Param 2"
            .Grid.Columns(GrdTag_Param3).Name = "Param 3"
            .Grid.Columns(GrdTag_Param4).Name = "Param 4"
            .Grid.Columns(GrdTag_Param5).Name = "Param 5"

            .Grid.Columns(GrdTag_MRP).Name = "MRP"
            .Grid.Columns(GrdTag_SalePrice1).Name = "Sale Price 1"
            .Grid.Columns(GrdTag_SalePrice2).Name = "Sale Price 2"
            .Grid.Columns(GrdTag_SalePrice3).Name = "Sale Price 3"

            .Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
            .Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
            .Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
            .Grid.Columns(GrdTag_MainPrice).Name = "Main Price"
            .Grid.Columns(GrdTag_AltPrice).Name = "Alt Price"
            .Grid.Columns(GrdTag_SubPrice).Name = "Sub Price"

            ' Doubles whatever header height the designer set, so running this handler twice would
            ' quadruple it.
            .Grid.ColumnHeadersHeight = .Grid.ColumnHeadersHeight * 2


            ' Adds the unit that list prices apply to: 0 means MainUnit, 1 AltUnit and 2 SubUnit.
            ' Any other value leaves the list price caption unset here.
            If ListPriceAppliedOn = 0 Then
                .Grid.Columns(GrdTag_ListPrice).Name = "List Price" & " (" & MainUnit & ")"
            End If
            If ListPriceAppliedOn = 1 Then
                .Grid.Columns(GrdTag_ListPrice).Name = "List Price" & " (" & AltUnit & ")"
            End If
            If ListPriceAppliedOn = 2 Then
                .Grid.Columns(GrdTag_ListPrice).Name = "List Price" & " (" & SubUnit & ")"
            End If

            .Grid.Columns(GrdTag_Discount).Name = "Discount"
            .Grid.Columns(GrdTag_Markup).Name = "Markup"
            ' GrdTag_Amount and GrdTag_GrdAmount are separate columns that share the caption
            ' "Amount". The visibility flags further down only ever show GrdTag_GrdAmount.
            .Grid.Columns(GrdTag_Amount).Name = "Amount"
            ' The plain "Price" caption remains only when ListPriceAppliedOn is not 0, 1 or 2.
            .Grid.Columns(GrdTag_GrdPrice).Name = "Price"
            ' Gives the list price and row price columns the same unit suffix. For example, with
            ' ListPriceAppliedOn = 1 and AltUnit "Box", the captions become "List Price (Box)" and
            ' "Price (Box)".
            If ListPriceAppliedOn = 0 Then
                .Grid.Columns(GrdTag_ListPrice).Name = "List Price" & " (" & MainUnit & ")"
                .Grid.Columns(GrdTag_GrdPrice).Name = "Price" & " (" & MainUnit & ")"
            Else
                If ListPriceAppliedOn = 1 Then
                    .Grid.Columns(GrdTag_ListPrice).Name = "List Price" & " (" & AltUnit & ")"
                    .Grid.Columns(GrdTag_GrdPrice).Name = "Price" & " (" & AltUnit & ")"
                Else
                    If ListPriceAppliedOn = 2 Then
                        .Grid.Columns(GrdTag_ListPrice).Name = "List Price" & " (" & SubUnit & ")"
                        .Grid.Columns(GrdTag_GrdPrice).Name = "Price" & " (" & SubUnit & ")"
                    End If
                End If
            End If

            .Grid.Columns(GrdTag_GrdAmount).Name = "Amount"

            .Grid.Columns(GrdTag_LotNumber).Name = "Lot Number"
            .Grid.Columns(GrdTag_SupplierName).Name = "Supplier Name"
            .Grid.Columns(GrdTag_Narration).Name = "Narration"
            .Grid.Columns(GrdTag_BCN).Name = "BCN"

            ' The manual BCN column and the GrdTag_BCN column both show the caption "BCN". Only
            ' the manual one is ever made visible below, but the image lookup at the end reads the
            ' GrdTag_BCN cell.
            .Grid.Columns(GrdTag_BCN_Manual).Name = "BCN"

            ' Parameter and barcode columns get 150 pixels because they hold free text. Dates,
            ' quantities and money columns get 100.
            .Grid.Columns(GrdTag_Date).Width = 100
            .Grid.Columns(GrdTag_Param1).Width = 150
            .Grid.Columns(GrdTag_Param2).Width = 150

            .Grid.Columns(GrdTag_Param3).Width = 150
            .Grid.Columns(GrdTag_Param4).Width = 150
            .Grid.Columns(GrdTag_Param5).Width = 150

            .Grid.Columns(GrdTag_MRP).Width = 100
            .Grid.Columns(GrdTag_SalePrice1).Width = 100
            .Grid.Columns(GrdTag_SalePrice2).Width = 100

            .Grid.Columns(GrdTag_SalePrice3).Width = 100
            .Grid.Columns(GrdTag_MainQty).Width = 100
            .Grid.Columns(GrdTag_AltQty).Width = 100
            .Grid.Columns(GrdTag_SubQty).Width = 100

            .Grid.Columns(GrdTag_MainPrice).Width = 100
            .Grid.Columns(GrdTag_AltPrice).Width = 100
            .Grid.Columns(GrdTag_SubPrice).Width = 100

            .Grid.Columns(GrdTag_ListPrice).Width = 100
            .Grid.Columns(GrdTag_Discount).Width = 100
            .Grid.Columns(GrdTag_Markup).Width = 100
            .Grid.Columns(GrdTag_Amount).Width = 100

            .Grid.Columns(GrdTag_GrdPrice).Width = 100
            .Grid.Columns(GrdTag_GrdAmount).Width = 100
            .Grid.Columns(GrdTag_SupplierName).Width = 100
            .Grid.Columns(GrdTag_Narration).Width = 100
            .Grid.Columns(GrdTag_LotNumber).Width = 100
            .Grid.Columns(GrdTag_BCN).Width = 150
            .Grid.Columns(GrdTag_BCN_Manual).Width = 150

            ' Text parameters are left-aligned and numeric columns right-aligned, so figures in
            ' the money and quantity columns line up.
            .Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_ListPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            .Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Grid.Columns(GrdTag_GrdPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_GrdAmount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_Markup).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Grid.Columns(GrdTag_Discount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            ' Every column is hidden first and then switched on only by the settings checked
            ' below. MainQty is the only column this handler never hides.
            .Grid.Columns(GrdTag_Batch).Visible = False
            .Grid.Columns(GrdTag_ManufDate).Visible = False
            .Grid.Columns(GrdTag_ExpDate).Visible = False

            .Grid.Columns(GrdTag_Date).Visible = False
            .Grid.Columns(GrdTag_Param1).Visible = False
            .Grid.Columns(GrdTag_Param2).Visible = False
            .Grid.Columns(GrdTag_Param3).Visible = False

            .Grid.Columns(GrdTag_Param4).Visible = False
            .Grid.Columns(GrdTag_Param5).Visible = False
            .Grid.Columns(GrdTag_MRP).Visible = False
            .Grid.Columns(GrdTag_SalePrice1).Visible = False
            .Grid.Columns(GrdTag_SalePrice2).Visible = False
            .Grid.Columns(GrdTag_SalePrice3).Visible = False
            .Grid.Columns(GrdTag_MainQty).Visible = True
            .Grid.Columns(GrdTag_AltQty).Visible = False
            .Grid.Columns(GrdTag_SubQty).Visible = False
            .Grid.Columns(GrdTag_MainPrice).Visible = False
            .Grid.Columns(GrdTag_AltPrice).Visible = False
            .Grid.Columns(GrdTag_SubPrice).Visible = False
            .Grid.Columns(GrdTag_ListPrice).Visible = False
            .Grid.Columns(GrdTag_Discount).Visible = False
            .Grid.Columns(GrdTag_Markup).Visible = False
            .Grid.Columns(GrdTag_Amount).Visible = False
            .Grid.Columns(GrdTag_GrdPrice).Visible = False
            .Grid.Columns(GrdTag_GrdAmount).Visible = False
            .Grid.Columns(GrdTag_LotNumber).Visible = False
            .Grid.Columns(GrdTag_SupplierName).Visible = False
            .Grid.Columns(GrdTag_Narration).Visible = False
            .Grid.Columns(GrdTag_BCN).Visible = False
            .Grid.Columns(GrdTag_BCN_Manual).Visible = False


            ' The grid is given 100 fixed rows, and each row header shows its 1-based number, from
            ' 1 to 100.
            .Grid.RowCount = 100

            For Each dRow As DataGridViewRow In .Grid.Rows
                dRow.HeaderCell.Value = String.Format("{0}", dRow.Index + 1)
            Next

            'Load Item Group
            Dim IG As udtMasterItemGrp = LoadItemGrpMaster(ItemGrpCode)
            ' When the group defers to global parameters, the shared ItemGrpCode is overwritten
            ' with -1. The configuration load and the txtParaPredifine allocation below then both
            ' use the global set rather than the group's own.
            If IG.ParameterConfigType = MasterStuctures.udtMasterItemGrp_ParameterConfigType.ParameterConfiguredAtGlobal Then ItemGrpCode = -1

            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)


            txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

            tmpStartBCN = 1
            ' ConfigNoOfParaDefine is always set. ItemNoOfParaDefine is set only when parameters
            ' are configured at item group level, so otherwise it keeps its earlier value.
            ConfigNoOfParaDefine = ConfigParam.SrNo
            If IG.ParameterConfigType = MasterStuctures.udtMasterItemGrp_ParameterConfigType.ParameterConfiguredAtItemGrp Then ItemNoOfParaDefine = ConfigParam.SrNo

            ' Shows the first SrNo parameter columns. This relies on Param1 to Param5 having
            ' consecutive indices. With SrNo = 3, Param1 to Param3 are shown and captioned, and
            ' SrNo = 0 shows none. Captions and settings exist only for indices 0 to 4.
            For ItemEx = 0 To ConfigParam.SrNo - 1
                .Grid.Columns(GrdTag_Param1 + ItemEx).Visible = True

                If ItemEx = 0 Then
                    .Grid.Columns(GrdTag_Param1 + ItemEx).Name = ConfigParam.ParaCaption1
                    ' Each setting packs the maximum character count and the predefine value into
                    ' one string, split by "@@@@@". A maximum of 10, for example, gives "10@@@@@"
                    ' followed by the predefine value.
                    tmpParaSetting(ItemEx) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1

                End If
                If ItemEx = 1 Then
                    .Grid.Columns(GrdTag_Param1 + ItemEx).Name = ConfigParam.ParaCaption2
                    tmpParaSetting(ItemEx) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2

                End If
                If ItemEx = 2 Then
                    .Grid.Columns(GrdTag_Param1 + ItemEx).Name = ConfigParam.ParaCaption3
                    tmpParaSetting(ItemEx) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3

                End If

                If ItemEx = 3 Then
                    .Grid.Columns(GrdTag_Param1 + ItemEx).Name = ConfigParam.ParaCaption4
                    tmpParaSetting(ItemEx) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4

                End If
                If ItemEx = 4 Then
                    .Grid.Columns(GrdTag_Param1 + ItemEx).Name = ConfigParam.ParaCaption5
                    tmpParaSetting(ItemEx) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5

                End If
            Next
            ' Each optional column is shown when its Maintain flag is set. None of these lines
            ' hide a column, so the earlier hiding stands when a flag is off.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = True Then .Grid.Columns(GrdTag_SupplierName).Visible = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then .Grid.Columns(GrdTag_LotNumber).Visible = True

            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then .Grid.Columns(GrdTag_MRP).Visible = True

            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDateWise = True Then .Grid.Columns(GrdTag_Date).Visible = True

            ' Both discount and markup need the list price they work from, so either flag on its
            ' own also shows the list price column.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDiscount = True Then

                .Grid.Columns(GrdTag_Discount).Visible = True
                .Grid.Columns(GrdTag_ListPrice).Visible = True
            End If


            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMarkup = True Then
                .Grid.Columns(GrdTag_Markup).Visible = True
                .Grid.Columns(GrdTag_ListPrice).Visible = True
            End If

            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration = True Then .Grid.Columns(GrdTag_Narration).Visible = True

            ' Row-wise pricing shows the price and amount columns together with the amount total
            ' label that was hidden at the start.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True Then
                .Grid.Columns(GrdTag_GrdPrice).Visible = True
                .Grid.Columns(GrdTag_GrdAmount).Visible = True
                lblGrdAmt.Visible = True
            End If

            ' Barcodes apply only when batch parameter type is 0 and barcodes are maintained.
            ' Voucher types 12, 13, 26, 27, 31 and 32 are excluded. Because And is used rather
            ' than AndAlso, every comparison is evaluated.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode And Vchtype <> 26 And Vchtype <> 12 _
                                                        And Vchtype <> 27 And Vchtype <> 13 And Vchtype <> 31 And Vchtype <> 32 Then


                ' All three barcode modes show the manual BCN column, and only when the item group
                ' enables BCN. Automatic and semi-automatic modes also copy the length, prefix and
                ' format into the tmp fields, and only semi-automatic sets tmpModeBarcodeSemi.
                If ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And IG.EnableBCN = True Then
                    .Grid.Columns(GrdTag_BCN_Manual).Visible = True

                ElseIf ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And IG.EnableBCN = True Then
                    .Grid.Columns(GrdTag_BCN_Manual).Visible = True
                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    ' If the format is neither alphanumeric nor numeric, tmpAlphanumeric_Type
                    ' keeps whatever value it already had.
                    If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = True
                    End If
                    If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = False
                    End If
                ElseIf ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And IG.EnableBCN = True Then
                    .Grid.Columns(GrdTag_BCN_Manual).Visible = True
                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = True
                    End If
                    If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                        tmpAlphanumeric_Type = False
                    End If
                    tmpModeBarcodeSemi = True
                End If

            End If
            ' For a group with BCN disabled and ParameterConfigType above 0, both barcode columns
            ' are forced hidden, whatever ran before.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And IG.EnableBCN = False And IG.ParameterConfigType > 0 Then
                .Grid.Columns(GrdTag_BCN_Manual).Visible = False
                .Grid.Columns(GrdTag_BCN).Visible = False
            End If

            ' The sale price columns are hidden again so that only NumberofPriceFld of them
            ' reappear. The values 1 to 3 show that many columns, and any other value shows none.
            .Grid.Columns(GrdTag_SalePrice1).Visible = False
            .Grid.Columns(GrdTag_SalePrice2).Visible = False
            .Grid.Columns(GrdTag_SalePrice3).Visible = False


            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                    .Grid.Columns(GrdTag_SalePrice1).Visible = True

                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                    .Grid.Columns(GrdTag_SalePrice1).Visible = True
                    .Grid.Columns(GrdTag_SalePrice2).Visible = True

                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                    .Grid.Columns(GrdTag_SalePrice1).Visible = True
                    .Grid.Columns(GrdTag_SalePrice2).Visible = True
                    .Grid.Columns(GrdTag_SalePrice3).Visible = True

                End If

            End If

            ' The alternate quantity column appears only when the alternate unit differs from the
            ' main unit. If MainUnit and AltUnit are both "Box", the column stays hidden and its
            ' total label is hidden too.
            If MainUnit <> AltUnit Then
                .Grid.Columns(GrdTag_AltQty).Visible = True
            Else
                lblAltQty.Visible = False
            End If
            ' Sub quantity is compared against AltUnit, not MainUnit, so it shows whenever the sub
            ' unit differs from the alternate unit.
            If AltUnit <> SubUnit Then
                .Grid.Columns(GrdTag_SubQty).Visible = True
            Else
                lblSubQty.Visible = False
            End If

            ' Batch mode 1 shows the batch column. The manufacture and expiry date columns appear
            ' only if their own flags are also set.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 Then
                .Grid.Columns(GrdTag_Batch).Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture Then .Grid.Columns(GrdTag_ManufDate).Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate Then .Grid.Columns(GrdTag_ExpDate).Visible = True
            End If

            'Load Grid with Parameter Details if Modify
            LoadGridModify(MCSrno)

            ' Runs after the rows have been loaded. It scans the current row for the first visible
            ' cell, whose visibility depends on both its column and its row. This needs the grid
            ' to have a current row, and tmpGrdFirstCol stays 0 if no cell is visible.
            Dim x As Integer
            For x = 0 To .Grid.ColumnCount - 1
                If .Grid.Rows(.Grid.CurrentRow.Index).Cells(x).Visible = True Then
                    tmpGrdFirstCol = x
                    Exit For
                End If
            Next

            GridColumnSetting()
            Dim tmpWidth As Long = 0
            For x1 As Integer = 0 To .Grid.ColumnCount - 1
                If .Grid.Columns(x1).Visible = True Then
                    tmpWidth = tmpWidth + .Grid.Columns(x1).Width
                End If
            Next
            ' Control sizes follow the grid control's width: the item and stock labels are 50
            ' pixels wider and the title matches it exactly.
            cmdSave.Left = .Width - 135
            lblItem.Width = .Width + 50
            lblOpnStk.Width = .Width + 50

            lblTitle.Width = .Width

            ' The form is 70 pixels wider than the grid control. The buttons are then placed from
            ' the form width: with a grid width of 900, the form becomes 970, Save starts at 485,
            ' Quit at 585, and the drop-down button sits 10 pixels right of Quit.
            Me.Width = .Width + 70

            cmdSave.Left = Me.Width / 2
            ' Keeps the close label flush with the form's right edge.
            lblClose.Left = Me.Width - lblClose.Width

            cmdQuit.Left = cmdSave.Left + 100
            cmdDropDown.Left = cmdQuit.Left + cmdQuit.Width + 10
            ' Starts editing at row 0, in the first visible column found above.
            .Grid.CurrentCell = .Grid.Rows(0).Cells(tmpGrdFirstCol)

            ' Cell rectangles are relative to the grid, so adding the control's Left lines each
            ' total label up under its column on the form. A column that is hidden or scrolled off
            ' gives an empty rectangle, which puts the label at the control's left edge with zero
            ' width.
            lblMainQty.Left = .Grid.GetCellDisplayRectangle(GrdTag_MainQty, .Grid.CurrentRow.Index, False).Left + .Left
            lblMainQty.Width = .Grid.GetCellDisplayRectangle(GrdTag_MainQty, .Grid.CurrentRow.Index, False).Width
            lblAltQty.Left = .Grid.GetCellDisplayRectangle(GrdTag_AltQty, .Grid.CurrentRow.Index, False).Left + .Left
            lblAltQty.Width = .Grid.GetCellDisplayRectangle(GrdTag_AltQty, .Grid.CurrentRow.Index, False).Width

            lblSubQty.Left = .Grid.GetCellDisplayRectangle(GrdTag_SubQty, .Grid.CurrentRow.Index, False).Left + .Left
            lblSubQty.Width = .Grid.GetCellDisplayRectangle(GrdTag_SubQty, .Grid.CurrentRow.Index, False).Width
            lblGrdAmt.Left = .Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, .Grid.CurrentRow.Index, False).Left + .Left
            lblGrdAmt.Width = .Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, .Grid.CurrentRow.Index, False).Width
            ' Called only after the rows are loaded and the labels placed, so totals start from
            ' the loaded values.
            RecalculateGrid()
            .Focus()

            'Image
            Try
                ' Looks for BarcodeImagePath\<BCN>.jpg, where BCN comes from the GrdTag_BCN cell
                ' of the current row, which is row 0 at this point. A missing file or any other
                ' exception falls back to the built-in Itm_Image resource. Image.FromFile keeps
                ' the file open for as long as the image is in use.
                ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
            Catch ex As Exception
                ItemImage.Image = My.Resources.Itm_Image
            End Try



        End With


    End Sub

End Class
