' Runs when the packing parameter form loads and builds a 30-column grid for entering per-row
' parameters, quantities, prices and barcodes. It names, sizes and aligns every column, hides all
' but Main Qty, then shows columns according to the item group's parameter setup, the inventory
' flags, whether the units differ, and the barcode and batch mode. Along the way it fills
' form-level fields (ItemGrpCode, ConfigParam, tmpParaSetting, tmpLength, tmpPrefix,
' tmpAlphanumeric_Type, tmpModeBarcodeSemi, tmpStartBCN) that the form's other handlers share.
' Column visibility must be settled before LoadGridModify fills the rows and before the first
' visible cell is chosen. Only then are the form width, the button positions and the quantity
' label positions derived from the grid. Last come RecalculateGrid, the item image, and a final
' hide of the date, sale price, list price, discount and markup columns.
Imports CybeVia.NewGlobalConstant
Imports CybeVia.NewGlobalConstant.ConfPacking
Imports All_In_The_Box
Partial Public Class frmPackingParameter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Work happens in a fixed order: grid columns and visibility, then row loading, then layout,
    ''' then totals and the image. Each later step reads what the earlier ones left on the grid.
    ''' </summary>
    Private Sub frmItemPurchaseParameter_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim LeftGrdWidth As Long
        Dim StartLinewPallet As Integer
        Dim Cnt As Integer = 0
        Dim TmpItemGrp As udtMasterItemGrp

        ' The configuration is loaded before any grid work begins.
        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' Both ends of the date range are set to the first of April of the current calendar year.
        ' Only the year is taken from Now, so the month and day never depend on the day the form
        ' opens.
        txtDate.TextDateBefore = New Date(CInt(Now.ToString("yyyy")), CInt("04"), CInt("01"))
        txtDate.TextDateEnd = New Date(CInt(Now.ToString("yyyy")), CInt("04"), CInt("01"))

        ' Both amount labels start hidden. lblGrdAmt is shown again only when row-wise price and
        ' amount are maintained.
        lblAmount.Visible = False
        lblGrdAmt.Visible = False


        ' All GrdTag_ indexes used below must be less than 30, or Columns(index) throws.
        ' GrdTag_Param1 to GrdTag_Param5 must also be consecutive, because the parameter loop
        ' reaches them as GrdTag_Param1 + Cnt.
        KpGridW1.Grid.ColumnCount = 30

        '--------Setting Headers to the Columns

        KpGridW1.Grid.Columns(GrdTag_Batch).Name = "Batch Number"
        ' The captions are set through the column Name, so these strings are also the keys for
        ' looking up a column by name.
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Name = "Mfg. Date"
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Name = "Exp. Date"
        KpGridW1.Grid.Columns(GrdTag_Date).Name = "Date"

        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"

        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = "Sale Price 1"
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = "Sale Price 2"
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = "Sale Price 3"

        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"

        KpGridW1.Grid.Columns(GrdTag_MainPrice).Name = "Main Price"
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Name = "Alt Price"
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Name = "Sub Price"

        ' Doubles whatever header height the grid already has, leaving more vertical room for the
        ' captions.
        KpGridW1.Grid.ColumnHeadersHeight = KpGridW1.Grid.ColumnHeadersHeight * 2

        ' ListPriceAppliedOn picks the unit shown in the caption: 0 gives MainUnit, 1 gives
        ' AltUnit and 2 gives SubUnit. For example, 1 with AltUnit "Box" gives "List Price (Box)".
        ' Any other value leaves this column without a caption.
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
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Name = "Supplier Name"
        KpGridW1.Grid.Columns(GrdTag_Narration).Name = "Narration"

        KpGridW1.Grid.Columns(GrdTag_BCN).Name = "BCN"
        ' Both barcode columns share the caption "BCN". The barcode-mode block below makes at most
        ' one of them visible.
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Name = "BCN"

        ' The same unit choice is applied to the row Price column, so List Price and Price always
        ' name the same unit.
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

        '--------------------------------------------------------

        '--------Setting Width of Columns 

        KpGridW1.Grid.Columns(GrdTag_Date).Width = 100
        ' Widths are in pixels. The grid's own width later drives the form's width and the button
        ' positions.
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

        KpGridW1.Grid.Columns(GrdTag_BCN).Width = 150
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Width = 150

        '----------------------------------------------------
        '-----Setting Alignment for Column

        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Parameter text is left-aligned, while quantity and money columns are right-aligned.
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

        ' Every optional column starts hidden, and Main Qty is the only column shown
        ' unconditionally. The blocks below switch columns on from configuration, and some are
        ' forced off again further down.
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

        ' The grid starts with exactly one row, and its header shows a 1-based number (index 0
        ' shows "1"). Row 0 must exist for the first-visible-cell search and the CurrentCell
        ' assignment below. The numbering here covers only the rows present at this moment.
        KpGridW1.Grid.RowCount = 1
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        ' When the item group has ParameterConfigType 0, the shared ItemGrpCode becomes -1. Both
        ' txtParaPredifine and LoadConfigParameter then receive -1 instead of the group's code.
        TmpItemGrp = LoadItemGrpMaster(ItemGrpCode)
        If TmpItemGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else

        End If

        ' The parameter box gets the same code that the parameter configuration is loaded with, so
        ' the two stay in step.
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode


        tmpStartBCN = 1

        '----Configuration Option for Parameter


        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' SrNo is the number of defined parameters, and it is stored in both counters.
        ConfigNoOfParaDefine = ConfigParam.SrNo
        ItemNoOfParaDefine = ConfigParam.SrNo

        Cnt = 0
        StartLinewPallet = 0
        ' Shows one parameter column per defined parameter and gives each its caption. For
        ' example, SrNo 3 shows Param 1 to Param 3, named ParaCaption1 to ParaCaption3. With SrNo
        ' 0 the loop does not run. Above 5, the column at GrdTag_Param1 + 5 and beyond is shown
        ' with no caption and no tmpParaSetting entry.
        For Cnt = 0 To ConfigParam.SrNo - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + Cnt).Visible = True
            If Cnt = 0 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + Cnt).Name = ConfigParam.ParaCaption1
                ' Each tmpParaSetting entry joins the maximum character count and the predefine
                ' setting with "@@@@@". For example, ParaMaxChr1 of 20 gives "20@@@@@" followed by
                ' Predefine1. Any code reading these entries must split on the same separator.
                tmpParaSetting(Cnt) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
            End If
            If Cnt = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + Cnt).Name = ConfigParam.ParaCaption2
                tmpParaSetting(Cnt) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
            End If
            If Cnt = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + Cnt).Name = ConfigParam.ParaCaption3
                tmpParaSetting(Cnt) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
            End If
            If Cnt = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + Cnt).Name = ConfigParam.ParaCaption4
                tmpParaSetting(Cnt) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
            End If
            If Cnt = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + Cnt).Name = ConfigParam.ParaCaption5
                tmpParaSetting(Cnt) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
            End If
        Next
        ' Each inventory flag shows its own column. Discount and Markup also show List Price. The
        ' Date, Discount, Markup and List Price columns are hidden again at the end, so for those
        ' columns the flags only matter while rows load and the start cell and layout are worked
        ' out.
        If ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = True Then
            KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = True
        End If
        If ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True
        End If
        If ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        End If
        If ConfInventoryVij.udtInvParameterDet.MaintainDateWise = True Then
            KpGridW1.Grid.Columns(GrdTag_Date).Visible = True
        End If
        If ConfInventoryVij.udtInvParameterDet.MaintainDiscount = True Then
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If
        If ConfInventoryVij.udtInvParameterDet.MaintainMarkup = True Then
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If
        If ConfInventoryVij.udtInvParameterDet.MaintainNarration = True Then
            KpGridW1.Grid.Columns(GrdTag_Narration).Visible = True
        End If

        ' Row-wise price and amount show both grid columns together with the amount label.
        If ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True Then
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = True
            KpGridW1.Grid.Columns(GrdTag_GrdAmount).Visible = True
            lblGrdAmt.Visible = True
        End If

        ' Barcode columns apply only when ParaTypeBatch is 0, barcodes are maintained, Vchtype is
        ' none of 13, 27, 31 or 32, and the group has EnableBCN. Manual mode shows BCN_Manual.
        ' Automatic and semi-automatic modes show BCN and copy the barcode length, prefix and
        ' format into form fields.
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And Vchtype <> 13 And Vchtype <> 27 And Vchtype <> 32 And Vchtype <> 31 Then
            If ModeBarcode_Manual = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And TmpItemGrp.EnableBCN = True Then
                KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
            ElseIf ModeBarcode_Automatic = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And TmpItemGrp.EnableBCN = True Then
                KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True
                tmpLength = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                tmpPrefix = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                ' If the format is neither alphanumeric nor numeric, tmpAlphanumeric_Type keeps
                ' whatever value it already had.
                If BarcodeFormat_AlphaNumeric = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                    tmpAlphanumeric_Type = True
                End If
                If BarcodeFormat_Numeric = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                    tmpAlphanumeric_Type = False
                End If
            ElseIf ModeBarcode_Semi_Automatic = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And TmpItemGrp.EnableBCN = True Then
                KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True
                tmpLength = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                tmpPrefix = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                If BarcodeFormat_AlphaNumeric = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                    tmpAlphanumeric_Type = True
                End If
                If BarcodeFormat_Numeric = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                    tmpAlphanumeric_Type = False
                End If
                ' Semi-automatic is the only mode that sets tmpModeBarcodeSemi. The other modes
                ' leave it unchanged.
                tmpModeBarcodeSemi = True
            End If
        End If

        ' For a group with parameters but barcodes disabled, both barcode columns are forced off
        ' whatever was decided above.
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And TmpItemGrp.EnableBCN = False And TmpItemGrp.ParameterConfigType > 0 Then
            KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
            KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
        End If

        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False

        ' NumberofPriceFld from 1 to 3 shows that many sale price columns. Any other value shows
        ' none.
        If ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            If ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True
            End If
        End If


        ' Whatever the block above decided, all three sale price columns end hidden from here on,
        ' and they are hidden again at the end.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False

        ' Alt Qty shows only when the alternate unit differs from the main unit; otherwise its
        ' total label is hidden. Sub Qty is compared with the alternate unit, not the main one.
        ' For example, with units Pcs, Box and Box, Alt Qty shows and Sub Qty does not.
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

        ' Batch mode 1 shows the batch column, plus the manufacture and expiry date columns when
        ' they are configured. The two date columns are hidden again at the end.
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 Then
            KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True
            If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture = True Then
                KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True
            End If

            If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate = True Then
                KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True
            End If
        End If

        ' Rows are loaded only after column visibility is settled, so the loaded rows meet the
        ' final set of visible columns.
        LoadGridModify(MCSrno)

        KpGridW1.Focus()


        ' Finds the lowest-index visible column in row 0, because a hidden cell cannot become the
        ' current cell. If no column is visible, StartLinewPallet stays 0.
        For varGdI As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(varGdI).Visible = True Then
                StartLinewPallet = varGdI
                Exit For
            End If
        Next

        GridColumnSetting()

        LeftGrdWidth = 0
        ' Adds up the widths of the columns visible at this point.
        For varGdI As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(varGdI).Visible = True Then
                LeftGrdWidth = LeftGrdWidth + KpGridW1.Grid.Columns(varGdI).Width
            End If
        Next

        ' cmdSave.Left is set again a few lines below from the form width.
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width

        ' The form is made 70 pixels wider than the grid. Save sits at half the form width, Quit
        ' 100 pixels to its right, and the close label flush right. For example, a grid 800 wide
        ' gives a form 870 wide, Save at 435 and Quit at 535.
        Me.Width = KpGridW1.Width + 70
        cmdSave.Left = Me.Width / 2
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100

        ' Setting the current cell to a hidden column would throw, which is why the start cell
        ' comes from the search above.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(StartLinewPallet)
        ' Each total label is lined up over its column using that column's on-screen cell
        ' rectangle in the current row, plus the grid's Left to convert to form coordinates. A
        ' column that is hidden or scrolled out of view gives an empty rectangle, so its label
        ' moves to the grid's left edge with zero width.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblGrdAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblGrdAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' Recalculation runs after the rows are loaded and the labels are placed.
        RecalculateGrid()

        KpGridW1.Focus()
        Try
            ' The image file is named after the current row's barcode inside the configured
            ' folder. For example, folder "Images" and barcode 1001 give "Images\1001.jpg".
            ' ShowImageFile shows a copy, so the file is not kept locked. Any failure, such as
            ' a missing file, an empty barcode or a bad path, shows the built-in image instead.
            ShowImageFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
        Catch Ex As Exception
            ' Any failure leaves the built-in item image showing, so a missing or bad image never
            ' stops the form from loading.
            ItemImage.Image = My.Resources.Itm_Image
        End Try
        '--Hide columns
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = False
        ' These last hides override every earlier decision, so the date, sale price, list price,
        ' discount and markup columns are always hidden once the form has loaded.
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Date).Visible = False

        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False

        KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Discount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Markup).Visible = False
    End Sub

End Class
