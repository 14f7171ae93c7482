' Builds the parameter-entry grid of this purchase form when the form loads, deciding which
' columns exist, what they are called and which ones the user sees. The load routine first gives
' every column a name, width and alignment, then hides them all except Main Qty. It then switches
' columns back on from the item group's parameter setup and the inventory configuration flags.
' Only after every column's visibility is final does it fill the grid through LoadGridModify, put
' the current cell on the first visible column, size the form and line the header labels up over
' their columns. It also sets shared form fields such as ItemGrpCode, tmpParaSetting and the
' barcode settings (tmpLength, tmpPrefix, tmpAlphanumeric_Type, tmpModeBarcodeSemi).
Imports CybeVia.NewGlobalConstant
Imports CybeVia.GlobalConstant.ConfInventoryVij
Imports BarcodeLib.Barcode.Linear
Partial Public Class frmBundlePurcParameter
    Inherits System.Windows.Forms.Form


#Region "Member Variable"

#End Region


#Region "Grid Tag Varibale"

#End Region

#Region "Form Events"
    ''' <summary>
    ''' Load handler that sets up the whole grid. The order of its steps matters: names and widths
    ''' first, then hide everything, then reveal columns by configuration, then load rows, then
    ''' choose the current cell, and last the layout that depends on the current row.
    ''' </summary>
    Private Sub frmItemPurchaseParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tmpItemGrpData As MasterStuctures.udtMasterItemGrp
        ' Fills the shared ConfigMisc3 before any grid work starts, using the fixed argument 7.
        ConfigMisc3 = MasterStuctures.LoadConfigMiscInfo3(7)
        ' Both date bounds start on 1 April of the current year. The year text and the "04" and
        ' "01" strings are converted to integers by the Date constructor.
        txtDate.TextDateBefore = New Date(Now.ToString("yyyy"), "04", "01")
        txtDate.TextDateEnd = New Date(Now.ToString("yyyy"), "04", "01")


        'For Amount Displaying in Tag Column Label
        lblAmount.Visible = False
        ' The grid amount label stays hidden unless row-wise price and amount is enabled further
        ' down.
        lblGrdAmt.Visible = False

        ' Every GrdTag_ index used below must be less than this count, or the Columns(...) lookups
        ' fail.
        KpGridW1.Grid.ColumnCount = 30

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
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = "Sale Price 1"
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = "Sale Price 2"
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = "Sale Price 3"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Name = "Main Price"
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Name = "Alt Price"
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Name = "Sub Price"


        ' Doubles the header band so the longer unit-suffixed captions set below have room.
        KpGridW1.Grid.ColumnHeadersHeight = KpGridW1.Grid.ColumnHeadersHeight * 2

        ' Adds the unit to the List Price caption. 0 selects MainUnit, 1 selects AltUnit and 2
        ' selects SubUnit, so with MainUnit "Box" and a value of 0 the caption is "List Price
        ' (Box)". Any other value leaves this column without a name.
        If ListPriceAppliedOn = 0 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & MainUnit & ")"
        End If
        If ListPriceAppliedOn = 1 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & AltUnit & ")"
        End If
        If ListPriceAppliedOn = 2 Then
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price (" & SubUnit & ")"
        End If

        ' Amount and GrdAmount both get the caption "Amount". They are still separate columns, and
        ' only GrdAmount is ever made visible in this routine.
        KpGridW1.Grid.Columns(GrdTag_Discount).Name = "Discount"
        KpGridW1.Grid.Columns(GrdTag_Markup).Name = "Markup"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Name = "Lot Number"
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Name = "Supplier Name"

        KpGridW1.Grid.Columns(GrdTag_Narration).Name = "Narration"
        KpGridW1.Grid.Columns(GrdTag_BCN).Name = "BCN"
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Name = "BCN"

        ' Sets the List Price caption again and also overrides the plain "Price" name given above
        ' with the same unit suffix. For a value outside 0 to 2, the price column keeps "Price".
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

        ' Parameter and barcode columns are 150 wide and the numeric columns are 100. Batch, Mfg.
        ' Date and Exp. Date keep the grid's default width.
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
        KpGridW1.Grid.Columns(GrdTag_BCN).Width = 150
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Width = 150

        ' Text parameters are left-aligned and quantities and prices are right-aligned. Alt Price,
        ' Sub Price, Main Price and Amount keep the default alignment.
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


        ' Starts from a state where every column is hidden except Main Qty. The configuration
        ' checks below only ever switch columns on, apart from the barcode and sale-price resets.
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


        ' Gives the grid a fixed 100 rows and numbers their headers from 1. Row index 0 shows "1"
        ' and index 99 shows "100".
        KpGridW1.Grid.RowCount = 100
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        ' this is for Same For Grop Only and Enter All The Values 
        tmpItemGrpData = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        ' A group with ParameterConfigType 0 is replaced by the code -1 for everything below, so
        ' the predefined-parameter lookup and LoadConfigParameter both receive -1 instead of the
        ' group's own code.
        If tmpItemGrpData.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If

        ' this is for List Parameter to check Whether the Row is Unique or not
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        tmpStartBCN = 1

        ' SrNo is used as the number of defined parameters. The form records it both as the
        ' configured count and as the item count.
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        ConfigNoOfParaDefine = ConfigParam.SrNo
        ItemNoOfParaDefine = ConfigParam.SrNo
        Dim tr As Integer = 0

        ' Shows the first SrNo parameter columns. This relies on Param1 to Param5 having
        ' consecutive GrdTag_ indexes, so that GrdTag_Param1 + Trn reaches Param(Trn+1). Only Trn
        ' 0 to 4 get a caption and a setting. With SrNo = 0 the loop does not run and all
        ' parameter columns stay hidden.
        For Trn As Integer = tr To ConfigParam.SrNo - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + Trn).Visible = True
            If Trn = 0 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + Trn).Name = ConfigParam.ParaCaption1
                ' Packs the maximum character count and the Predefine value into one string
                ' separated by "@@@@@". For example, a maximum of 10 becomes "10@@@@@" followed by
                ' the Predefine value, so a reader of tmpParaSetting has to split on that exact
                ' marker.
                tmpParaSetting(Trn) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
            End If
            If Trn = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + Trn).Name = ConfigParam.ParaCaption2
                tmpParaSetting(Trn) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
            End If
            If Trn = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + Trn).Name = ConfigParam.ParaCaption3
                tmpParaSetting(Trn) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
            End If
            If Trn = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + Trn).Name = ConfigParam.ParaCaption4
                tmpParaSetting(Trn) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
            End If
            If Trn = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + Trn).Name = ConfigParam.ParaCaption5
                tmpParaSetting(Trn) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
            End If
        Next

        ' Each of the following inventory flags only reveals its column. None of them hides a
        ' column, so a column hidden earlier stays hidden when its flag is False.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = True Then
            KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True
        End If


        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDateWise = True Then
            KpGridW1.Grid.Columns(GrdTag_Date).Visible = True
        End If
        ' Discount and Markup both depend on List Price, so either flag also reveals the List
        ' Price column.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDiscount = True Then
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMarkup = True Then
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPrice).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration = True Then
            KpGridW1.Grid.Columns(GrdTag_Narration).Visible = True
        End If


        ' Row-wise price and amount reveals both grid columns together with the amount label that
        ' is later placed over GrdAmount.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True Then
            KpGridW1.Grid.Columns(GrdTag_GrdPrice).Visible = True
            KpGridW1.Grid.Columns(GrdTag_GrdAmount).Visible = True
            lblGrdAmt.Visible = True
        End If


        ' Barcode columns are considered only in non-batch mode (ParaTypeBatch 0), when barcodes
        ' are maintained and when Vchtype is none of 13, 27, 31 or 32. Each mode below also
        ' requires that the item group has EnableBCN set.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And (Vchtype <> 13 And Vchtype <> 27 And Vchtype <> 32 And Vchtype <> 31) Then
            ' Manual mode reveals the manual BCN column and sets none of the automatic-generation
            ' fields.
            If GlobalConstant.ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And tmpItemGrpData.EnableBCN = True Then
                KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
            ElseIf GlobalConstant.ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And tmpItemGrpData.EnableBCN = True Then
                KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True
                tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                If GlobalConstant.BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                    tmpAlphanumeric_Type = True
                End If
                If GlobalConstant.BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then
                    tmpAlphanumeric_Type = False
                End If
            ElseIf GlobalConstant.ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And tmpItemGrpData.EnableBCN = True Then
                KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True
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
        End If
        ' For a non-batch group that has its own parameter setup (ParameterConfigType > 0) but BCN
        ' disabled, both barcode columns are forced hidden.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And tmpItemGrpData.EnableBCN = False And tmpItemGrpData.ParameterConfigType > 0 Then
            KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
            KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
        End If


        ' Re-hides the sale price columns so that the count below alone decides which of them
        ' appear.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            ' Reveals as many sale price columns as NumberofPriceFld, for example 2 shows Sale
            ' Price 1 and 2. A value outside 1 to 3 leaves all three hidden even when sales prices
            ' are maintained.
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


        ' The Alt Qty column appears only when the alternate unit differs from the main unit.
        ' Otherwise its header label is hidden instead.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            lblAltQty.Visible = False
        End If
        ' Sub Qty is compared with AltUnit, not MainUnit. A sub unit equal to the alternate unit
        ' hides the sub-quantity label.
        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            lblSubQty.Visible = False
        End If
        ' Batch mode (ParaTypeBatch 1) shows the batch number, and shows the manufacture and
        ' expiry dates only when each is maintained.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 Then
            KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture = True Then
                KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate = True Then
                KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True
            End If
        End If

        ' Rows are loaded only now, after every column's visibility has been decided.
        LoadGridModify(MCSrno)
        KpGridW1.Focus()

        Dim tmpField As Integer

        ' Finds the first visible column in row 0 for the starting cell. If none is visible,
        ' tmpField stays 0. The search is needed because DataGridView will not accept a hidden
        ' cell as CurrentCell.
        For tmpVar As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(tmpVar).Visible = True Then
                tmpField = tmpVar
                Exit For
            End If
        Next

        Call GridColumnSetting()

        Dim tmpSum As Int64 = 0

        For Gd As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(Gd).Visible = True Then
                tmpSum = tmpSum + KpGridW1.Grid.Columns(Gd).Width
            End If
        Next

        ' The window is sized from the grid: it is 70 wider than the grid and the item and stock
        ' labels are 50 wider. This value for the save button's position is replaced a few lines
        ' below.
        cmdSave.Left = KpGridW1.Width - 135

        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70

        ' Centres Save by its left edge. Width / 2 is a Double and is rounded back to an Integer,
        ' so a width of 970 gives 485. Quit sits 100 to its right, and the close label is flush
        ' with the right edge.
        cmdSave.Left = Me.Width / 2
        lblClose.Left = Me.Width - lblClose.Width

        cmdQuit.Left = cmdSave.Left + 100

        ' Setting the current cell must come before the label layout, because that layout reads
        ' CurrentRow.Index.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(tmpField)
        ' Places each header label over its column. GetCellDisplayRectangle gives the cell's
        ' position inside the grid, and adding KpGridW1.Left converts that to form coordinates.
        ' For a hidden column the rectangle is empty, so its label ends up with width 0 at the
        ' grid's left edge.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblGrdAmt.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblGrdAmt.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Width
        ' Recalculates totals over the loaded rows, then returns focus to the grid.
        RecalculateGrid()
        KpGridW1.Focus()
        Try
            ' Shows a picture named after the current row's BCN value from the configured barcode
            ' image folder. If loading fails for any reason, such as a missing file, the built-in
            ' item image is used instead.
            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
        Catch ex As Exception
            ItemImage.Image = My.Resources.Itm_Image
        End Try
    End Sub


#End Region


End Class
