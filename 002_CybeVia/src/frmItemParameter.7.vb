' Sets up the item parameter entry form when it loads. It builds a 999-row grid, names, sizes and
' aligns its columns, and hides every column except the main quantity. It then shows only the
' columns that the global inventory settings, the item group master and the group's parameter
' configuration switch on. It reads shared form state such as ItemGrpCode, MCSrno and the three
' unit names, and it writes state that other members use later, including ConfigParam,
' tmpParaSetting, PNoImage and the barcode length, prefix, format and semi-automatic flag. Only
' once visibility is settled does it call LoadGridModify, GridColumnSetting and RecalculateGrid,
' size the form from the grid, place the total labels over their columns and try to show the
' current row's barcode image.
Partial Public Class frmItemParameter
    Inherits System.Windows.Forms.Form

    Private Sub frmItemParameter_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        txtDate.TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        ' The date box takes its display format from the default configuration, so dates follow
        ' the company setting rather than the machine's culture.
        txtDate.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat

        ' The current year is formatted as a four-digit string and, together with "04" and "01",
        ' converted implicitly to integers, so both the start and the end box open on the first
        ' day of month 4 of the current year.
        txtDate.TextDateBefore = New Date(Now.ToString("yyyy"), "04", "01")
        txtDate.TextDateEnd = New Date(Now.ToString("yyyy"), "04", "01")


        ' The auto number is fetched once per load and kept in the form-level AutoNumber field for
        ' later use by other members.
        AutoNumber = GetBCNAutoNo(0, "")

        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' Setting ColumnCount creates plain text columns numbered 0 to colomIndex - 1. Every
        ' GrdTag_ index used below must be smaller than colomIndex, or the Columns(...) lookup
        ' throws ArgumentOutOfRangeException.
        KpGridW1.Grid.ColumnCount = colomIndex

        ' Batch and Batch_Manual share one name, as do BCN and BCN_Manual. This code only reaches
        ' columns by index, and the barcode branches below never show both columns of a pair.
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
        ' The three sale-price columns take their names from the inventory parameter settings
        ' rather than fixed text. They are named again at the end of the load.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3
        ' The three quantity columns are named after the item's unit names, which are also
        ' compared further down to decide whether the alternate and sub quantities appear.
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = MainUnit
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = AltUnit
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = SubUnit
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Name = "Main Price"
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Name = "Alt Price"
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Name = "Sub Price"
        KpGridW1.Grid.Columns(GrdTag_ListPrice).Name = "List Price"
        KpGridW1.Grid.Columns(GrdTag_Discount).Name = "Discount"
        KpGridW1.Grid.Columns(GrdTag_Markup).Name = "Markup"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Name = "Lot Number"
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Name = "Supplier Name"
        KpGridW1.Grid.Columns(GrdTag_Narration).Name = "Narration"
        KpGridW1.Grid.Columns(GrdTag_BCN).Name = "BCN"
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Name = "BCN"
        KpGridW1.Grid.Columns(GrdTag_HSNNo).Name = "HSN No"

        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Name = "Tracking ID"

        ' HSN No stays hidden for the whole load, because no later step in this method turns it
        ' back on.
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

        KpGridW1.Grid.Columns(GrdTag_SupplierName).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Narration).Width = 100



        KpGridW1.Grid.Columns(GrdTag_BCN).Width = 150
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Width = 150

        KpGridW1.Grid.Columns(GrdTag_HSNNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Width = 150


        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_HSNNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' Every optional column is hidden first and then turned on one by one further down, so a
        ' column appears only if some setting explicitly enables it. At this point MainQty is the
        ' only visible column.
        KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BCNBatch_AutoNo).Visible = False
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
        KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Narration).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False

        ' The grid gets a fixed 999 rows rather than growing as the user types.
        KpGridW1.Grid.RowCount = 999

        ' Row headers show 1-based numbers: the row with Index 0 is labelled "1", and the last row
        ' is labelled "999".
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next


        Dim ParamIdx As Integer
        Dim handleName As Integer

        ' The group master is read with the original ItemGrpCode, before the code below may
        ' replace it. EnableBCN and MaintainUBCBatch used in the barcode branches therefore always
        ' come from the item's own group.
        Dim udtMasterItemGrp As udtMasterItemGrp = LoadItemGrpMaster(ItemGrpCode)

        ' When the group's ParameterConfigType is 0, the group code becomes -1. Both the parameter
        ' configuration and the predefined-list allocation below then use -1 instead of the
        ' group's own code.
        If udtMasterItemGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If

        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        tmpStartBCN = 1

        ' Both counters start at the configured number of parameters, SrNo, and both track the
        ' same value after load.
        ConfigNoOfParaDefine = ConfigParam.SrNo
        ItemNoOfParaDefine = ConfigParam.SrNo

        ' PNoImage stays 0 unless parameter images are enabled globally.
        PNoImage = 0

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then

            ' Each later true flag overwrites the earlier ones, so PNoImage ends at the highest
            ' enabled slot. For example, if Image2 and Image4 are enabled, the result is 4.
            If ConfigParam.EnableImage1 = True Then PNoImage = 1
            If ConfigParam.EnableImage2 = True Then PNoImage = 2
            If ConfigParam.EnableImage3 = True Then PNoImage = 3
            If ConfigParam.EnableImage4 = True Then PNoImage = 4
            If ConfigParam.EnableImage5 = True Then PNoImage = 5

        End If

        ' The loop reveals GrdTag_Param1 + ParamIdx, which relies on Param1 to Param5 having
        ' consecutive indices. Only ParamIdx 0 to 4 receive a caption and a setting.
        For ParamIdx = 0 To ConfigParam.SrNo - 1
            ' With SrNo = 0 the loop body never runs and all five parameter columns stay hidden.
            ' With SrNo = 3, Param1 to Param3 become visible and tmpParaSetting(0) to
            ' tmpParaSetting(2) are filled.
            KpGridW1.Grid.Columns(GrdTag_Param1 + ParamIdx).Visible = True
            If ParamIdx = 0 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + ParamIdx).Name = ConfigParam.ParaCaption1
                ' Each setting packs the maximum character count and the predefine value into one
                ' string joined by "@@@@@". A maximum of 20, for instance, gives "20@@@@@"
                ' followed by the predefine value. Any code that reads tmpParaSetting has to split
                ' on that same separator.
                tmpParaSetting(ParamIdx) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
            End If
            If ParamIdx = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + ParamIdx).Name = ConfigParam.ParaCaption2
                tmpParaSetting(ParamIdx) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
            End If
            If ParamIdx = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + ParamIdx).Name = ConfigParam.ParaCaption3
                tmpParaSetting(ParamIdx) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
            End If
            If ParamIdx = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + ParamIdx).Name = ConfigParam.ParaCaption4
                tmpParaSetting(ParamIdx) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
            End If
            If ParamIdx = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + ParamIdx).Name = ConfigParam.ParaCaption5
                tmpParaSetting(ParamIdx) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
            End If
        Next

        ' These optional columns are only ever switched on here and never off, because they were
        ' all hidden above.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = True Then
            KpGridW1.Grid.Columns(GrdTag_SupplierName).Visible = True
        End If
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True Then
            KpGridW1.Grid.Columns(GrdTag_Amount).Visible = True
        End If

        ' The image label and picture box are set twice. The later check on EnableParamterImage
        ' runs last, so it alone decides their final visibility.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            Label17.Visible = True
            ItemImage.Visible = True
        Else
            Label17.Visible = False
            ItemImage.Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage = True Then
            Label17.Visible = True
            ItemImage.Visible = True
        Else
            Label17.Visible = False
            ItemImage.Visible = False
        End If


        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then
            KpGridW1.Grid.Columns(GrdTag_LotNumber).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = True Then
            KpGridW1.Grid.Columns(GrdTag_TrackingNo).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP = True Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration = True Then
            KpGridW1.Grid.Columns(GrdTag_Narration).Visible = True
        End If



        ' Batch, date and barcode columns are hidden again right before the barcode branches, so
        ' exactly the columns chosen by the matching branch end up visible.
        KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = False

        KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False

        ' There are three branches. ParaTypeBatch 0 works with per-item barcode columns and needs
        ' the group's MaintainUBCBatch to be 0. ParaTypeBatch 1 works with batch columns and needs
        ' it to be 1. ParaTypeBatch 2 lets the group's MaintainUBCBatch choose between the two.
        ' Every branch also needs MaintainBarcode and the group's EnableBCN. Any other
        ' combination, such as ParaTypeBatch 0 with MaintainUBCBatch 1, leaves all batch and
        ' barcode columns hidden.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And udtMasterItemGrp.EnableBCN = True And udtMasterItemGrp.MaintainUBCBatch = 0 Then
            ' Manual mode shows only the hand-entered column and leaves tmpLength, tmpPrefix and
            ' tmpAlphanumeric_Type untouched.
            If ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False

            ElseIf ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then 'Automatic

                KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
                KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True

                ' Automatic mode copies the barcode length and prefix into form fields for later
                ' use. It then maps the configured format to 0 for alphanumeric, 1 for numeric or
                ' 2 for continuous mode. If the format matches none of these, tmpAlphanumeric_Type
                ' keeps the value it already had.
                tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 0
                If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 1
                If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 2

            ElseIf ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then 'Semi Automatic

                KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
                KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True

                tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 0
                If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 1
                If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 2

                ' Semi-automatic mode sets up the same length, prefix and format fields as
                ' automatic mode. The only difference is that it raises tmpModeBarcodeSemi.
                tmpModeBarcodeSemi = True

            End If

        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And udtMasterItemGrp.EnableBCN = True And udtMasterItemGrp.MaintainUBCBatch = 1 Then


            If ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False
            ElseIf ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then 'Automatic

                KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True

                tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 0
                If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 1
                If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 2

            ElseIf ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then 'Semi Automatic

                KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
                KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True

                tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 0
                If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 1
                If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 2

                tmpModeBarcodeSemi = True

            End If


            ' Manufacture and expiry date columns are offered only alongside batch columns. The
            ' per-item barcode branch never shows them.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture = True Then KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate = True Then KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True


        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And udtMasterItemGrp.EnableBCN = True Then


            ' In this branch the group's MaintainUBCBatch decides between the per-item barcode
            ' columns (0) and the batch columns (1). Any other value leaves both hidden.
            If udtMasterItemGrp.MaintainUBCBatch = 0 Then

                If ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                    KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = False
                ElseIf ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then 'Automatic

                    KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True

                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 0
                    If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 1
                    If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 2

                ElseIf ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then 'Semi Automatic

                    KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True

                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 0
                    If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 1
                    If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 2


                    tmpModeBarcodeSemi = True

                End If

            ElseIf udtMasterItemGrp.MaintainUBCBatch = 1 Then


                ' The batch side repeats the manual, automatic and semi-automatic handling of the
                ' ParaTypeBatch 1 branch, including the optional manufacture and expiry columns
                ' after it.
                If ModeBarcode_Manual = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then
                    KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False



                ElseIf ModeBarcode_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then 'Automatic

                    KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True

                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 0
                    If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 1
                    If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 2

                ElseIf ModeBarcode_Semi_Automatic = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode Then 'Semi Automatic

                    KpGridW1.Grid.Columns(GrdTag_Batch_Manual).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True

                    tmpLength = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
                    tmpPrefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
                    If BarcodeFormat_AlphaNumeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 0
                    If BarcodeFormat_Numeric = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 1
                    If BarcodeFormat_Continuous_Mode = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpAlphanumeric_Type = 2

                    tmpModeBarcodeSemi = True

                End If

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainBatchManufacture = True Then KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.MaintainExpiryDate = True Then KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True


            End If

        End If

        ' The sale-price columns are hidden again and then shown by count. NumberofPriceFld 2
        ' shows the first two, and any count outside 1 to 3 shows none even when
        ' MaintainSalesPrice is true.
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

        ' The amount total label starts hidden and is shown again further down only if the Amount
        ' column ended up visible.
        lblAmount.Visible = False

        ' The alternate quantity column appears only when its unit differs from the main unit.
        ' Otherwise its header label is hidden and the column keeps the hidden state it got above.
        If Not MainUnit = AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            lblAltQty.Visible = False
        End If

        ' The sub quantity is compared with the alternate unit, not the main unit. For example,
        ' with main "Box", alternate "Box" and sub "Pcs", the alternate column stays hidden while
        ' the sub column is shown.
        If Not AltUnit = SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            lblSubQty.Visible = False
        End If

        ' LoadGridModify runs only after every column's visibility is final, and before the focus
        ' cell is chosen and the labels are placed.
        LoadGridModify(MCSrno)

        Dim tempHandleName As Integer

        ' This searches row 0 for its first visible cell. Setting CurrentCell to a cell in a
        ' hidden column throws InvalidOperationException, so the focus cell has to be a visible
        ' one. If no cell is visible, handleName keeps its default of 0.
        For ParamIdx = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(ParamIdx).Visible = True Then
                handleName = ParamIdx
                Exit For
            End If
        Next

        GridColumnSetting()


        Dim xGrid As Long

        xGrid = 0

        For tempHandleName = 0 To KpGridW1.Grid.ColumnCount - 1
            If (KpGridW1.Grid.Columns(tempHandleName).Visible) Then
                xGrid = xGrid + KpGridW1.Grid.Columns(tempHandleName).Width
            End If
        Next

        ' The form is sized from the grid. For a grid 800 wide, the form becomes 870, lblItem and
        ' lblOpnStk become 850, and lblTitle becomes 800.
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        ' The save button ends just left of the form's centre. Me.Width / 2 is a floating division
        ' rounded when stored in Left. For an 870-wide form and a 90-wide button, Left = 435 - 95
        ' = 340, and the quit button then sits at 440.
        cmdSave.Left = (Me.Width / 2) - (cmdSave.Width + 5)
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100
        ' Selecting this cell fixes CurrentRow, whose index the label placement below and the
        ' image lookup depend on.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(handleName)

        ' Each total label is lined up over its column using that column's cell in the current
        ' row. The cell rectangle is relative to the grid, so KpGridW1.Left is added. For a column
        ' that is hidden or not on screen, GetCellDisplayRectangle returns an empty rectangle,
        ' which puts the label at KpGridW1.Left with zero width.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width


        ' The amount label is shown only when row-wise amounts made the Amount column visible.
        If KpGridW1.Grid.Columns(GrdTag_Amount).Visible = True Then
            lblAmount.Visible = True
        Else
            lblAmount.Visible = False
        End If

        ' RecalculateGrid runs after the layout, with the grid's rows loaded by LoadGridModify.
        RecalculateGrid()

        KpGridW1.Focus()

        ' The image file name is the cell's value plus ".jpg", taken from the configured barcode
        ' image folder. If both checks pass, the batch image loaded second replaces the first.
        Try
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Visible = True Then
                ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value & ".jpg")
            End If

        Catch ex As Exception
            ' Any failure in loading, such as a missing file or a path the runtime rejects, falls
            ' back to the built-in item image instead of stopping the form from loading.
            ItemImage.Image = My.Resources.Itm_Image
        End Try

        ' ConfigMisc3 is loaded again after the grid has been filled and recalculated, so it holds
        ' the value read at the end of the load.
        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' The sale-price column names are set again after LoadGridModify, GridColumnSetting and
        ' RecalculateGrid have run, so these configured names are what the columns carry once
        ' loading finishes.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3


    End Sub

End Class
